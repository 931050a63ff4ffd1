' Converts a target point x, y, z into three joint angles in degrees and three servo values. The
' base angle is the target's bearing in the x-y plane. The rest is solved in the vertical plane
' through the target, where crcir intersects a circle round the origin with one round the target,
' their radii taken from bone_length. vector_dir_f, with rotate_1D, gives the bend between the
' links, and angle2servo turns each angle into a servo value from servo_st_en.
Imports System
Imports System.Math

Public Class JointCalc
    '3 axis version
    Public Shared Function coo2servo3ax(ByVal coo() As Double, ByRef servo_data() As Integer, ByRef joint_angle() As Double) As Integer

        ' coo holds the target, and joint_angle and servo_data receive entries 0 to 2. Worked case
        ' with both bone lengths 1 and target (1, 0, 1): length is 1, the middle joint lands at
        ' (0, 1), and all three angles come out 0.
        Dim si As Integer

        Dim x0, y0, z0 As Double
        Dim r(2) As Double
        '点データは２次元座標(x,y)として取り扱う
        Dim c(2, 2) As Double 'circle2Crs
        Dim tri(3, 2) As Double '3 points for angle2servo

        '0.座標を計算
        '1.角度を計算
        '2.各ジョイント角度から必要なサーボデータに変換
        '3.サーボデータをロボットに適用

        x0 = coo(0)
        y0 = coo(1)
        z0 = coo(2)

        '===========
        '0.座標を計算
        '軸で動いてる面の計算
        '  中心線からの距離計算
        joint_angle(0) = Math.Atan2(y0, x0) / Math.PI * 180.0


        '  X*Xとy0*y0を元に長さの計算
        Dim length As Double
        length = (x0 ^ 2 + y0 ^ 2) ^ 0.5

        '1.角度を計算
        '  中心線からの距離を半径とした円計算
        'z-x軸で見た円に時間を考慮して計算
        'x軸動いてる面の計算
        'rは固定
        r(0) = bone_length(0, 0)
        r(1) = bone_length(0, 1)
        '円の中心座標
        c(0, 0) = 0.0
        c(0, 1) = 0.0
        '座標
        c(1, 0) = length
        c(1, 1) = z0

        '円を２つの交点を求めて、中線(c(2,1))より大きい角度を交点（直径が高い）として選択
        si = crcir(c, r)
        ' A target out of the links' reach returns -1 and leaves the servo data and the angles past
        ' the base as they were.
        If si < 0 Then Return si
        ' Equal heights, as when the target sits on the base axis, pick row 1, which is then the
        ' crossing on the +x side.
        If c(0, 1) > c(1, 1) Then
            si = 0
        Else
            si = 1
        End If
        ' x1, z1 is the chosen middle joint. The angle below is measured from the +z axis, so
        ' straight up gives 0 and straight out along +x gives -90.
        Dim x1 As Double = c(si, 0)
        Dim z1 As Double = c(si, 1)

        '軸で動いてる面+y軸で動いてる面回転の計算
        joint_angle(1) = Math.Atan2(-x1, z1) / Math.PI * 180.0 'x軸方向を正とする

        '=================================
        '2.各ジョイント角度から必要なサーボデータに変換
        'ジョイント角度からサーボデータに変換

        '第２関節と第三関節とで平行であることを用いてハンドの角度を求める
        '=================================
        '2a.角度を計算
        tri(0, 0) = 0
        tri(0, 1) = 0
        tri(1, 0) = x1
        tri(1, 1) = z1
        tri(2, 0) = length
        tri(2, 1) = z0

        ' A straight arm gives 90. In the worked case the second link turns -90 degrees from the
        ' vertical first link, giving 0.
        joint_angle(2) = 90 + vector_dir_f(tri) / Math.PI * 180

        '=================================
        '2b.ジョイント角度からサーボデータに変換
        'ジョイント角度からサーボデータに変換
        Dim joint_id As Integer
        For joint_id = 0 To 2
            servo_data(joint_id) = angle2servo(joint_id, joint_angle(joint_id))
        Next joint_id
        Return 0

    End Function
    ''' <summary>
    ''' Returns, in radians between -pi and pi, how far the segment from point 1 to point 2 turns
    ''' from the segment from point 0 to point 1, and coo is only read. Example: (0,0), (0,1), (1,1)
    ''' gives -pi/2.
    ''' </summary>
    Public Shared Function vector_dir_f(ByRef coo(,) As Double) As Double

        Dim line_coo(2, 2) As Double
        Dim ang As Double

        '各ラインの傾き生成
        line_coo(0, 0) = coo(2, 0) - coo(1, 0)
        line_coo(0, 1) = coo(2, 1) - coo(1, 1)
        line_coo(1, 0) = coo(1, 0) - coo(0, 0)
        line_coo(1, 1) = coo(1, 1) - coo(0, 1)

        '2番目の座標が0,0になるように座標系を回転し
        Dim ang_z As Double
        ang_z = Atan2(line_coo(1, 1), line_coo(1, 0))
        ' With data_num 1 only row 0, the second segment, is turned by minus the first segment's
        ' direction, so its angle is then measured from the first segment.
        rotate_1D(line_coo, 0.0, 0.0, -ang_z, 1)

        '3番目の座標の量から方向を求める
        '短角を返す
        ang = Atan2(line_coo(0, 1), line_coo(0, 0))
        vector_dir_f = ang

    End Function

    '2つのサーボを接続する関節を含む部分
    Public Shared Function angle2servo(ByVal side_id As Integer, ByVal joint_id As Integer, ByVal joint_angle As Double) As Integer
        '
        'angle2servo = a*arm_angle + b
        '

        Dim i As Integer
        ' servo_st_en(side, joint, k) holds the start, centre and end angles in degrees at k 0, 2,
        ' 4 and the servo values for them at k 1, 3, 5. The line passes through the centre pair
        ' with the slope of the lower or upper half, and angles past the ends extrapolate.
        ' Example: 0/1000, 90/1500, 180/2000 maps 45 degrees to 1250 before Int rounds down.
        Dim si As Integer
        Dim in_range(3) As Double
        Dim a As Double
        Dim b As Double
        Dim servo_val As Double

        si = 0
        For i = 0 To 2
            si = i * 2
            in_range(i) = servo_st_en(side_id, joint_id, si) / 180.0 * PI
        Next i

        joint_angle = joint_angle / 180.0 * PI
        If joint_angle > in_range(1) Then
            'in between or bigger than center
            a = (servo_st_en(side_id, joint_id, 5) - servo_st_en(side_id, joint_id, 3)) / (in_range(2) - in_range(1))
        Else
            'in between or smaller than center
            a = (servo_st_en(side_id, joint_id, 3) - servo_st_en(side_id, joint_id, 1)) / (in_range(1) - in_range(0))
        End If
        b = (servo_st_en(side_id, joint_id, 3) - a * in_range(1))
        servo_val = a * joint_angle + b
        angle2servo = Int(servo_val)
    End Function
    Public Shared Function angle2servo(ByVal joint_id As Integer, ByVal joint_angle As Double) As Integer
        Dim side_id As Integer
        Dim si As Integer
        'argument may be changed
        side_id = 0
        si = joint_id
        angle2servo = angle2servo(side_id, si, joint_angle)
    End Function
    ''' <summary>
    ''' Turns rows 0 to data_num - 1 counterclockwise by direction radians about (center_x,
    ''' center_y): shift to the centre, apply the rotation matrix, shift back. Later rows stay as
    ''' they are.
    ''' </summary>
    Public Shared Sub rotate_1D(ByRef coo(,) As Double, ByVal center_x As Double, ByVal center_y As Double, ByVal direction As Double, ByVal data_num As Integer)
        Dim di As Integer
        Dim x0 As Double
        Dim y0 As Double

        For di = 0 To data_num - 1
            coo(di, 0) = coo(di, 0) - center_x
            coo(di, 1) = coo(di, 1) - center_y
        Next
        For di = 0 To data_num - 1
            x0 = coo(di, 0)
            y0 = coo(di, 1)
            coo(di, 0) = x0 * Cos(direction) - y0 * Sin(direction)
            coo(di, 1) = x0 * Sin(direction) + y0 * Cos(direction)
        Next
        For di = 0 To data_num - 1
            coo(di, 0) = coo(di, 0) + center_x
            coo(di, 1) = coo(di, 1) + center_y
        Next

    End Sub
    ''' <summary>
    ''' Intersects the circle at row 0 of coo, radius r(0), with the one at row 1, radius r(1). On
    ''' success both crossings overwrite rows 0 and 1 and 0 is returned. With no crossing it returns
    ''' -1 and leaves coo unchanged.
    ''' </summary>
    Public Shared Function crcir(ByRef coo(,) As Double, ByVal r() As Double) As Integer
        Dim i As Integer
        Dim ii As Integer

        Dim x0 As Double
        Dim y0 As Double
        Dim x1 As Double
        Dim y1 As Double
        Dim a11 As Double
        Dim c2 As Double
        Dim d As Double
        Dim X2 As Double
        Dim Y2 As Double
        Dim X As Double
        Dim Y As Double
        Dim cx As Double
        Dim cy As Double
        Dim minus_cog_x As Double
        Dim minus_cog_y As Double
        Dim k_min As Double
        Dim offset As Double

        Dim s11 As Double

        Dim a As Double
        Dim b As Double
        Dim c As Double


        Dim lvec(2) As Double
        Dim uvec(2) As Double
        Dim rvec(2) As Double

        'c(0,0)<>c(1,0)を用いる
        If coo(0, 0) = coo(1, 0) Then '接点でのラインが並行に近い状態の場合y-x座標交換
            'ある円にある点を通る接線の傾きが0に近く無限に遠い接線の2直線の接点が最低幅なら並行とする

            x0 = coo(0, 0)
            y0 = coo(0, 1)
            x1 = coo(1, 0)
            y1 = coo(1, 1)

            '2点間の幅を最小とする線分からy軸座標と円の中心までの高さは以下にて求められる
            a11 = coo(1, 1) - coo(0, 1)
            ' a11 is the height between the centres, c2 the chord's height above centre 0, and d
            ' its squared half width. Example: centres (0,0) and (0,2), radii 2: c2 = 1, d = 3,
            ' points (-1.73, 1) and (1.73, 1).
            c2 = (r(0) * r(0) - r(1) * r(1) + a11 * a11) / (2 * a11)
            d = r(0) * r(0) - c2 * c2

            If d < 0 Then
                crcir = -1
                Return -1
            End If

            cx = Math.Sqrt(d)
            coo(0, 0) = x0 - cx
            coo(0, 1) = y0 + c2
            coo(1, 0) = x0 + cx
            coo(1, 1) = y0 + c2

            Return 0
        Else
            '2円の中心と軸x,yに交点を持つ三角形を作る

            'encircle
            '極小座標を求める
            Dim min_coo As Double = 0.0
            For i = 0 To 1
                For ii = 0 To 1
                    If coo(i, ii) < min_coo Then
                        min_coo = coo(i, ii)
                    End If
                Next
            Next
            'x,y軸に接する最低の正方形の対角線セット座標を求める
            '2円の距離＝(r(0)+r(1)/2*2)
            'の座標となる位置をここにセット
            offset = (r(0) + r(1)) * 2 - min_coo

            ' The offset only moves the centres into positive coordinates, and it is taken off the
            ' results again.
            x0 = coo(0, 0) + offset
            y0 = coo(0, 1) + offset
            x1 = coo(1, 0) + offset
            y1 = coo(1, 1) + offset
            '
            a = r(0)
            b = r(1)
            c = a + b
            'ベクトル生成
            lvec(0) = x1 - x0
            lvec(1) = y1 - y0
            '
            cx = Math.Sqrt(lvec(0) * lvec(0) + lvec(1) * lvec(1)) '高さ
            ' Centres farther apart than r0+r1, or nearer than the difference of the radii, have no
            ' crossing.
            If cx > c Or cx < Abs(a - b) Then
                crcir = -1
                Return -1
            End If
            ' c2 and s11 are the cosine and sine, by the law of cosines, of the angle at centre 0
            ' between the centre line and a crossing. rvec is uvec turned 90 degrees
            ' counterclockwise, so centres (0,0) and (1,1) with radii 1 give (0,1) first, then
            ' (1,0).
            c2 = (cx * cx + a * a - b * b) / (2 * cx * a)
            s11 = Math.Sqrt(1.0 - c2 * c2)
            '正規化
            uvec(0) = lvec(0) / cx
            uvec(1) = lvec(1) / cx
            rvec(0) = -uvec(1)
            rvec(1) = uvec(0)
            '交点座標
            X = a * c2 * uvec(0) + a * s11 * rvec(0) + x0
            Y = a * c2 * uvec(1) + a * s11 * rvec(1) + y0

            '交点は求められたので交点1のセット
            coo(0, 0) = X - offset
            coo(0, 1) = Y - offset

            ' cx, cy is the foot of the perpendicular from the first point onto the centre line,
            ' a*c2 along uvec from centre 0. k_min is the distance to it.
            cx = a * c2 * uvec(0) + x0
            cy = a * c2 * uvec(1) + y0


            '交点1と交点2の中間座標を求めて方向を決める
            minus_cog_x = cx - X
            minus_cog_y = cy - Y
            k_min = Math.Sqrt(minus_cog_x * minus_cog_x + minus_cog_y * minus_cog_y)

            ' The second point mirrors the first across the centre line, stepping twice the half
            ' chord k_min back along rvec.
            X2 = -rvec(0) * 2 * k_min + X
            Y2 = -rvec(1) * 2 * k_min + Y

            coo(1, 0) = X2 - offset
            coo(1, 1) = Y2 - offset

            Return 0
        End If


    End Function
End Class
