Public Class APT

    ''' <summary>
    ''' Moves in a straight line from last_coo to the "x,y,z" target, driving the servos at each
    ''' step before returning.
    ''' </summary>
    Public Shared Sub mw_GOTO(input_str As String)
        Dim n As Integer
        Dim acc As Integer
        Dim input_split As String() = input_str.Split(","c)
        Dim x_to, y_to, z_to, x_now, y_now, z_now, x_del As Double
        Dim y_del, z_del, del, x_dir, y_dir, z_dir As Double
        Dim xyz_target(3), rot_base_deg(3) As Double
        Dim servo_data_move(256, 2) As Double
        Dim servo_data_present(3) As Integer

        ' Val returns 0 for non-numeric text; fewer than three fields throws.
        x_to = Val(input_split(0))
        y_to = Val(input_split(1))
        z_to = Val(input_split(2))

        x_now = frmPgmMode.last_coo(0)
        y_now = frmPgmMode.last_coo(1)
        z_now = frmPgmMode.last_coo(2)

        '   Determine move vector
        x_del = x_to - x_now
        y_del = y_to - y_now
        z_del = z_to - z_now

        ' Example: (0,0,0) to (30,40,0) gives del = 50 and direction (0.6, 0.8, 0).
        del = (x_del ^ 2 + y_del ^ 2 + z_del ^ 2) ^ 0.5

        '   Already at the destination: nothing to move
        If del = 0 Then Exit Sub

        '   Normalize command direction
        x_dir = x_del / del
        y_dir = y_del / del
        z_dir = z_del / del

        '   Calculate how many steps on line
        acc = CInt(frmPgmMode.feed_rate)
        '   Calculate accelerated number line based on total distance and feed rate
        NumberLine.type1b(servo_data_move, del, acc)

        '   Calculate target coordinates on line
        '   increment n on accelerated line
        For n = 1 To (acc - 1)
            ' servo_data_move(n, 0) is a distance along the line; in the example, 10 gives (6, 8,
            ' 0).
            xyz_target(0) = x_now + x_dir * servo_data_move(n, 0)
            xyz_target(1) = y_now + y_dir * servo_data_move(n, 0)
            xyz_target(2) = z_now + z_dir * servo_data_move(n, 0)

            '   Translate movement in COO to angles
            ' A point out of reach ends the move where the arm is.
            If JointCalc.coo2servo3ax(xyz_target, servo_data_present, rot_base_deg) < 0 Then
                MsgBox("エラー：入力値が関節稼働範囲を超えています", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            '   Assign new angle data to output variable
            For i As Integer = 0 To 2
                frmUtils.servo_data_present_deg(i) = rot_base_deg(i)
                frmUtils.servo_data_present(i) = servo_data_present(i)
                ' Stored every step, so the next move starts from the last point reached.
                frmPgmMode.last_coo(i) = xyz_target(i)
            Next

            Dim xyz_out As String
            xyz_out = Format(xyz_target(0), "0.0")
            frmPgmMode.txtCooX.Text = xyz_out
            xyz_out = Format(xyz_target(1), "0.0")
            frmPgmMode.txtCooY.Text = xyz_out
            xyz_out = Format(xyz_target(2), "0.0")
            frmPgmMode.txtCooZ.Text = xyz_out

            '   Refresh to re-draw
            frmPgmMode.txtCooX.Refresh()
            frmPgmMode.txtCooY.Refresh()
            frmPgmMode.txtCooZ.Refresh()

            '   Make move
            frmPgmMode.move_servo(frmUtils.servo_data_present_deg)
        Next

    End Sub

End Class
