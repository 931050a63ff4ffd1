' Sends and receives 16-bit integers over frmMain.SerialPort1 as two bytes, high byte first. It
' also maps joint angles to servo values for the two sides of servo_st_en.
Imports System.Math

Public Class RoboIo
    '
    Public Shared Sub write_sio_int(ByVal input_str As String)
        Dim value As Integer
        Dim sio(64) As Byte '2進数データを格納する配列を宣言
        '入力データを一旦数値にする
        value = Val(input_str)
        ' Example: 1500 sends the bytes 5 and 220. Values below 0 or above 65535 do not fit the
        ' Byte slots and raise an overflow.
        sio(0) = Int(value / 256) '上位数値の抜き出し
        sio(1) = value - Int(value / 256) * 256 '下位数値の抜き出し
        frmMain.SerialPort1.Write(sio, 0, 2) '2byteのデータをシリアル出力
    End Sub
    Public Shared Sub write_sio_int(ByVal output_val As Integer)
        Dim sio(64) As Byte '2進数データを格納する配列を宣言
        sio(0) = Int(output_val / 256) '上位数値の抜き出し
        sio(1) = output_val - Int(output_val / 256) * 256 '下位数値の抜き出し
        frmMain.SerialPort1.Write(sio, 0, 2) '2byteのデータをシリアル出力
    End Sub
    Public Shared Function read_sio_int() As Integer
        Dim rd As Integer
        Dim sio(64) As Byte

        ' Reads one byte at a time, high byte first, matching write_sio_int.
        frmMain.SerialPort1.Read(sio, 0, 1)
        rd = sio(0) * 256
        frmMain.SerialPort1.Read(sio, 0, 1)
        rd = rd + sio(0)
        read_sio_int = rd
    End Function
    Public Shared Function read_sio_int_a() As Char
        Dim read_data As Integer
        Dim output_data As Char

        read_data = read_sio_int()
        ' Assigning the formatted text to a Char keeps only its first character, so 1500 yields
        ' "1".
        output_data = Format(read_data)

        read_sio_int_a = output_data


    End Function

    'supports only servo
    Public Shared Function angle2servo(ByVal side_id As Integer, ByVal joint_id As Integer, ByVal joint_angle As Double) As Double
        '
        'angle2servo = a*arm_angle + b
        '

        Dim i As Integer
        ' Uses the same piecewise mapping as JointCalc.angle2servo, with the whole-number result
        ' returned as a Double.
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
        angle2servo = CInt(Int(servo_val))
    End Function
    Public Shared Function angle2servo(ByVal joint_id As Integer, ByVal joint_angle As Double) As Double
        Dim side_id As Integer
        Dim si As Integer
        ' Joint ids below 11 use side 1 with the id unchanged. From 11 on they use side 0, so
        ' joint 13 reads side 0, row 2.
        If joint_id < 11 Then
            'argument may be changed
            side_id = 1
            si = joint_id
        Else
            side_id = 0
            si = joint_id - 11
        End If
        angle2servo = CInt(angle2servo(side_id, si, joint_angle))
    End Function
End Class
