' Places point_num points whose x steps follow a raised cosine, small at both ends and largest
' midway. For two or more points the last x equals length.
Imports System
Imports System.Math

Public Class NumberLine
    '長さ(length)、点数(point_num)を与え
    '直線上に均等に配置する座標をつくる
    '１番目は(0,0)とする
    'データタイプ
    Public Sub New()
    End Sub

    Public Shared Sub type1b(ByRef coo(,) As Double, ByVal length As Double, ByVal point_num As Integer)
        Dim i As Integer
        Dim omega As Double
        Dim angle As Double

        omega = PI * 2 / point_num
        angle = omega
        Dim dx0 As Double = length / point_num
        Dim dist As Double

        coo(0, 0) = 0.0
        coo(0, 1) = 0.0

        For i = 1 To point_num - 1
            ' Example: length 4 and point_num 4 give x 0, 1, 3, 4 and y 0, 1, 2, 1.
            dist = -dx0 * Math.Cos(angle) + dx0
            coo(i, 0) = coo(i - 1, 0) + dist
            coo(i, 1) = dist
            angle = angle + omega
        Next

    End Sub
End Class
