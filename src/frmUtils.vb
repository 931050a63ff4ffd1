' Jogs, calibrates and drives an eight-joint arm over SerialPort1, in either raw servo values or
' degrees. Shared arrays tie text boxes and radio buttons to joint indices 0 to 7, and keep the
' last-sent values so the send handler can work out per-frame steps. Every transmission starts
' with a one-byte command that the robot must echo, and then the joint values follow as two-byte
' pairs. Home values come from a comma-separated file, and conversion tables are read through
' JointPlm. frmUtils_Load must run before any handler, because it fills the control arrays and
' calls init_value.
Imports System.IO

Public Class frmUtils
    ''' <summary>
    ''' Index i is joint i in every loop of this form. Both control arrays are filled in
    ''' frmUtils_Load.
    ''' </summary>
    Public Shared ar_textbox(7) As TextBox
    Public Shared ar_radiobutton(7) As RadioButton
    ''' <summary>
    ''' Home values as read from the file, refreshed by init_value and btnReload_Click.
    ''' </summary>
    Public Shared joint_data_org(7) As String
    ''' <summary>
    ''' joint_data_raw and joint_data_deg keep the box texts for whichever of Raw or Deg is not
    ''' showing. radioDeg_CheckedChanged swaps them in and out.
    ''' </summary>
    Public Shared joint_data_raw(7) As String
    Public Shared joint_data_deg(7) As String
    ''' <summary>
    ''' Jog steps are 25 and 250 in raw units, and 1 and 5 in degrees.
    ''' </summary>
    Public Shared diff_S As Integer = 25
    Public Shared diff_L As Integer = diff_S * 10

    Public Shared diff_Sdeg As Integer = 1
    Public Shared diff_Ldeg As Integer = diff_Sdeg * 5

    Public Shared passive_mode As Boolean = False
    ''' <summary>
    ''' Stays True until the first exit from passive mode has sent the starting positions.
    ''' </summary>
    Public Shared first_move As Boolean = True

    Public Shared bone_area_name(2) As String
    Public Shared bone_field_name(2, 15) As String
    Public Shared bone_length(2, 15) As Double
    Public Shared servo_st_en_area_name(2, 2) As String
    Public Shared servo_st_en_field_name(2, 11) As String
    Public Shared servo_st_en(2, 11, 6) As Double
    Public Shared servo_min_max_area_name(2, 2) As String
    Public Shared servo_min_max_field_name(2, 11) As String
    Public Shared servo_min_max(2, 11, 2) As Double
    ''' <summary>
    ''' Raw value last sent per joint, which is the start point for the per-frame steps.
    ''' servo_data_present_deg holds the matching angles for Deg mode.
    ''' </summary>
    Public Shared servo_data_present(7) As Integer
    ''' <summary>
    ''' Per-frame step for slow moves, reset to 0 after each successful send.
    ''' </summary>
    Public Shared servo_diff(7) As Integer
    Public Shared servo_data_present_deg(7) As Double

    ''' <summary>
    ''' The order matters here: the home file fills the boxes before their text is copied into the
    ''' org, raw and present arrays. The degree side starts at 0, except joints 1 and 2, which are
    ''' set to 90 and -85 as the angles of the home pose.
    ''' </summary>
    Public Sub init_value()
        joint_home_read()
        JointPlm.fread_pal("edu_arm1.pal")
        JointPlm.fread_convtab("edu_arm1_convtab.pal")
        For i% = 0 To 7
            joint_data_org(i) = ar_textbox(i).Text
            joint_data_raw(i) = ar_textbox(i).Text
            joint_data_deg(i) = "0.0"
            ' Val gives 0 for text that does not start with a number.
            servo_data_present(i) = Val(ar_textbox(i).Text)
            servo_diff(i) = 0
            servo_data_present_deg(i) = 0
        Next
        joint_data_deg(1) = "90.0"
        joint_data_deg(2) = "-85.0"
        servo_data_present_deg(1) = 90
        servo_data_present_deg(2) = -85
    End Sub

    ''' <summary>
    ''' Sends one byte and waits for the robot to echo it. A timeout or a wrong byte shows a
    ''' message, and End then stops the whole application, so callers never get a failure back.
    ''' </summary>
    Public Sub write_sio_command(ByVal command As Char)
        Dim output_buffer(64) As Byte
        Dim input_buffer(64) As Byte

        output_buffer(0) = Asc(command)
        frmMain.SerialPort1.Write(output_buffer, 0, 1)
        Try
            ' The wait is bounded by SerialPort1.ReadTimeout.
            frmMain.SerialPort1.Read(input_buffer, 0, 1)
        Catch ex As TimeoutException
            MsgBox("通信エラーです。ロボットが規定時間以内に応答しません",
                MsgBoxStyle.OkOnly)
            End
        End Try
        If output_buffer(0) <> input_buffer(0) Then
            MsgBox("通信エラーです。ロボットがコマンドに正しく応答しません",
                    MsgBoxStyle.OkOnly)
            End
        End If
    End Sub

    ''' <summary>
    ''' Sends a value as two bytes, high byte first. For example, "1500" goes out as 5 and 220,
    ''' since 1500 = 5 * 256 + 220. A negative value is reported and nothing is sent.
    ''' </summary>
    Public Sub write_sio_int(ByVal input_str As String)
        Dim output_buffer(64) As Byte
        Dim output_val As Integer = Val(input_str)


        If output_val >= 0 Then
            ' Int floors the Double quotient, which gives the high byte.
            output_buffer(0) = Int(output_val / 256)
            output_buffer(1) = output_val - Int(output_val / 256) * 256

            frmMain.SerialPort1.Write(output_buffer, 0, 2)
        Else
            MsgBox("write_sio_int:出力値が０未満になっています。", MsgBoxStyle.Critical)

        End If
    End Sub

    ''' <summary>
    ''' Same two-byte encoding, with no sign check.
    ''' </summary>
    Public Sub write_sio_int(ByVal output_val As Integer)
        Dim output_buffer(64) As Byte


        output_buffer(0) = Int(output_val / 256)
        output_buffer(1) = output_val - Int(output_val / 256) * 256

        frmMain.SerialPort1.Write(output_buffer, 0, 2)

    End Sub

    ''' <summary>
    ''' The control arrays are filled first, because init_value reads and writes through them.
    ''' </summary>
    Private Sub frmUtils_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ar_textbox(0) = TextBox1
        ar_textbox(1) = TextBox2
        ar_textbox(2) = TextBox3
        ar_textbox(3) = TextBox4
        ar_textbox(4) = TextBox5
        ar_textbox(5) = TextBox6
        ar_textbox(6) = TextBox7
        ar_textbox(7) = TextBox8

        ar_radiobutton(0) = RadioButton1
        ar_radiobutton(1) = RadioButton2
        ar_radiobutton(2) = RadioButton3
        ar_radiobutton(3) = RadioButton4
        ar_radiobutton(4) = RadioButton5
        ar_radiobutton(5) = RadioButton6
        ar_radiobutton(6) = RadioButton7
        ar_radiobutton(7) = RadioButton8

        init_value()
        Dim i% = 0
        For i1% = 0 To 7
            ' Row 0 of servo_st_en_field_name supplies the eight joint names.
            frmPlmEdit.cmbJointSelect.Items.Add(servo_st_en_field_name(i%, i1%))
        Next
        ' Raw is selected here because the boxes hold raw home values at this point.
        radioRaw.Checked = True
        frmPlmEdit.cmbJointSelect.SelectedIndex = 0
        ' The form opens in passive mode with Send disabled. The first btnPassive click powers the
        ' servos.
        passive_mode = True
        btnPassive.BackColor = active_button_color
        btnSendData.Enabled = False
    End Sub

    Private Sub btnReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturn.Click
        frmMain.Visible = True
        Me.Visible = False
        frmPlmEdit.Visible = False
    End Sub

    ''' <summary>
    ''' Only the checked joint changes. In Raw mode 1500 becomes 1525; in Deg mode the value goes up
    ''' by 1.
    ''' </summary>
    Private Sub btnUp_S_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp_S.Click
        For i% = 0 To 7
            If ar_radiobutton(i).Checked = True Then
                If radioDeg.Checked = False Then
                    ar_textbox(i).Text = Format(Val(ar_textbox(i).Text) + diff_S)
                Else
                    ar_textbox(i).Text = Format(Val(ar_textbox(i).Text) + diff_Sdeg)
                End If

            End If
        Next
    End Sub

    Private Sub btnUp_L_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp_L.Click
        For i% = 0 To 7
            If ar_radiobutton(i).Checked = True Then
                If radioDeg.Checked = False Then
                    ar_textbox(i).Text = Format(Val(ar_textbox(i).Text) + diff_L)
                Else
                    ar_textbox(i).Text = Format(Val(ar_textbox(i).Text) + diff_Ldeg)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Raw values may not go below 0. From 20, a step of 25 would give -5, so the box stays at 20.
    ''' Degree values have no floor here, and their range is checked on send.
    ''' </summary>
    Private Sub btnDown_S_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown_S.Click
        For i% = 0 To 7
            If ar_radiobutton(i).Checked = True Then
                If radioDeg.Checked = False Then
                    ' Assigning to Integer rounds any fractional text before the sign check.
                    Dim round_val As Integer = Val(ar_textbox(i).Text) - diff_S
                    If round_val >= 0 Then
                        ar_textbox(i).Text = Format(round_val)
                    End If
                Else
                    ar_textbox(i).Text = Format(Val(ar_textbox(i).Text) - diff_Sdeg)
                End If
            End If
        Next
    End Sub

    Private Sub btnDown_L_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown_L.Click
        For i% = 0 To 7
            If ar_radiobutton(i).Checked = True Then
                If radioDeg.Checked = False Then
                    Dim round_val As Integer = Val(ar_textbox(i).Text) - diff_L
                    If round_val >= 0 Then
                        ar_textbox(i).Text = Format(round_val)
                    End If
                Else
                    ar_textbox(i).Text = Format(Val(ar_textbox(i).Text) - diff_Ldeg)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds per-frame steps from the gap between each box and the last-sent value, then sends.
    ''' The boxes are recorded as the new present values only after a successful send, so a rejected
    ''' move leaves the start point unchanged.
    ''' </summary>
    Private Sub btnSendData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendData.Click
        Dim diff_d As Integer

        If radioRaw.Checked = True Then
            For i% = 0 To 7
                diff_d = Val(ar_textbox(i%).Text) - servo_data_present(i%)
                ' The division spreads the move over 50 slow frames, and assigning to Integer
                ' rounds it. For example, 1530 - 1500 = 30 gives 0.6, which rounds to 1.
                servo_diff(i) = diff_d / 50
            Next
        Else
            For i% = 0 To 7
                ' Both ends are converted to raw first, so the step is always in raw units.
                diff_d = angle2servo(i, Val(ar_textbox(i%).Text)) - angle2servo(i, servo_data_present_deg(i))
                servo_diff(i) = diff_d / 50
            Next
        End If

        ' The shared arrays are passed ByRef, and slow moves advance them in place.
        If move_all_servo(servo_data_present, servo_diff) = False Then Exit Sub

        If radioRaw.Checked = True Then
            For i% = 0 To 7
                servo_data_present(i) = Val(ar_textbox(i%).Text)
                servo_diff(i) = 0
            Next
        Else
            For i% = 0 To 7
                servo_data_present_deg(i) = Val(ar_textbox(i%).Text)
                ' Keeps the raw present value in step with the angle, for later raw-mode sends.
                servo_data_present(i) = angle2servo(i, servo_data_present_deg(i))
                servo_diff(i) = 0
            Next
        End If

    End Sub

    ''' <summary>
    ''' The ByRef parameters hide the shared fields of the same names. The slow loop advances the
    ''' passed arrays in place, one servo_diff step per frame. Each frame is "B" followed by eight
    ''' two-byte values in joint order 0 to 7. Returns False when nothing is sent for a joint out of
    ''' range.
    ''' </summary>
    Private Function move_all_servo(ByRef servo_data_present() As Integer, ByRef servo_diff() As Integer) As Boolean
        Dim i, i2 As Integer
        Dim servo_output_val As Integer
        Dim output_str As String
        Dim input_deg As Double


        ' The range check runs before any byte is sent. Index 0 and index 1 of servo_min_max(0, i,
        ' ...) act as the low and high angle of joint i. Raw mode has no such check.
        If radioDeg.Checked = True Then
            For i = 0 To 7
                input_deg = Val(ar_textbox(i).Text)
                If input_deg < servo_min_max(0, i, 0) Or input_deg > servo_min_max(0, i, 1) Then
                    MsgBox("エラー：入力値が関節稼働範囲を超えています", MsgBoxStyle.Exclamation)
                    Return False
                End If

            Next
        End If

        If radioRaw.Checked = True Then
            If chkMoveSlow.Checked = True Then
                ' 50 frames, matching the division by 50 in btnSendData_Click. The steps are
                ' rounded, so the last frame is the target itself.
                For i2 = 0 To 49
                    write_sio_command("B")
                    For i = 0 To 7
                        servo_data_present(i) = servo_data_present(i) + servo_diff(i)
                        ' With 1500 to 1530 and a step of 1, frame 48 sends 1549 and the last
                        ' frame sends 1530.
                        If i2 = 49 Then servo_data_present(i) = Val(ar_textbox(i).Text)
                        output_str = Format(servo_data_present(i))
                        write_sio_int(output_str)
                    Next
                Next
            Else
                ' A fast move sends the box text as typed, in a single frame, and leaves the
                ' present arrays to the caller.
                write_sio_command("B")
                For i = 0 To 7
                    output_str = ar_textbox(i).Text
                    write_sio_int(output_str)
                Next
            End If
        Else
            If chkMoveSlow.Checked = True Then
                For i2 = 0 To 49
                    write_sio_command("B")
                    For i = 0 To 7
                        servo_data_present(i) = servo_data_present(i) + servo_diff(i)
                        ' The last frame converts the target angle itself rather than relying on
                        ' the summed steps.
                        If i2 = 49 Then servo_data_present(i) = angle2servo(i, Val(ar_textbox(i).Text))
                        output_str = Format(servo_data_present(i))
                        write_sio_int(output_str)
                    Next
                Next
            Else
                ' Each angle is converted to raw through angle2servo before sending.
                write_sio_command("B")
                For i = 0 To 7
                    input_deg = Val(ar_textbox(i).Text)
                    servo_output_val = angle2servo(i, input_deg)
                    output_str = Format(servo_output_val)
                    write_sio_int(output_str)
                Next
            End If
        End If
        Return True

    End Function



    ''' <summary>
    ''' Toggles passive_mode. Entering it sends "K" then byte 0 and disables Send; leaving it
    ''' enables Send and ends with "K" then byte 1.
    ''' </summary>
    Private Sub btnPassive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPassive.Click
        Dim output_buffer(8) As Byte

        If passive_mode = False Then
            btnPassive.BackColor = active_button_color
            passive_mode = True
            btnSendData.Enabled = False
            write_sio_command("K")
            output_buffer(0) = 0
            frmMain.SerialPort1.Write(output_buffer, 0, 1)
        Else
            btnPassive.BackColor = org_back_color
            passive_mode = False
            btnSendData.Enabled = True
            If first_move = True Then
                ' Only on the first exit, one "B" frame with the current box values goes out
                ' before the "K" 1 pair.
                write_sio_command("B")
                Dim output_str As String
                For i% = 0 To 7
                    output_str = ar_textbox(i).Text
                    ' In degree mode the boxes hold angles, sent as their calibrated raw values.
                    If radioDeg.Checked = True Then output_str = Format(angle2servo(i, Val(output_str)))
                    write_sio_int(output_str)
                Next
                first_move = False
            End If
            write_sio_command("K")
            output_buffer(0) = 1
            frmMain.SerialPort1.Write(output_buffer, 0, 1)
        End If
    End Sub

    ''' <summary>
    ''' Each line of the file is split on commas. A line whose first field is joint_data_org_0 to
    ''' joint_data_org_7 sets that joint's box to the second field, so joint_data_org_3,1500 puts
    ''' 1500 in TextBox4. Other lines, such as the # header, are skipped, and a later line for the
    ''' same joint wins. If the file is missing, the boxes keep their text.
    ''' </summary>
    Private Sub joint_home_read()
        Dim input_line As String
        Dim input_ar() As String
        Dim current_area As String
        Dim current_data_name As String

        current_data_name = "edu_arm1_joint_home.dat"

        If File.Exists(current_data_name) Then
            FileOpen(2, current_data_name, OpenMode.Input)
            Do Until EOF(2)
                input_line = LineInput(2)
                input_ar = input_line.Split(",")

                For i% = 0 To 7
                    current_area = "joint_data_org_" & Format(i%)
                    If input_ar(0) = current_area Then
                        ar_textbox(i).Text = input_ar(1)
                    End If

                Next

            Loop
            FileClose(2)
        Else
            MsgBox("edu_arm1_joint_home.datファイルが見つかりません。", MsgBoxStyle.OkOnly)
        End If
    End Sub

    Private Sub btnReload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReload.Click
        ' When radioDeg was checked, clearing it fires radioDeg_CheckedChanged, which swaps the
        ' text box contents, so it comes before the raw values are read into them.
        radioDeg.Checked = False
        radioRaw.Checked = True
        joint_home_read()

        For i% = 0 To 7
            ' Only the home copy is refreshed; servo_data_present still holds the last-sent
            ' values.
            joint_data_org(i) = ar_textbox(i).Text
        Next

    End Sub

    ''' <summary>
    ''' Writes the format that joint_home_read parses: a # header line, then one
    ''' joint_data_org_i,value line per joint. OpenMode.Output replaces any existing file.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim current_data_name As String
        Dim current_area As String

        current_data_name = "edu_arm1_joint_home.dat"

        FileOpen(1, current_data_name, OpenMode.Output)

        PrintLine(1, "#ＲＣサーボ中立位置")
        For i% = 0 To 7
            ' In degree mode the boxes hold angles, and the raw values are those kept for Raw.
            current_area = "joint_data_org_" & Format(i%) & "," & If(radioDeg.Checked, joint_data_raw(i), ar_textbox(i).Text)
            PrintLine(1, current_area)
        Next

        FileClose(1)
        MsgBox("edu_arm1_joint_home 出力完了")
    End Sub

    ''' <summary>
    ''' Rereads the table and shows servo_st_en(0, 0, 0 to 5) in the editor, as degree and raw pairs
    ''' for the left, middle and right boxes.
    ''' </summary>
    Private Sub btnPlmLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlmLoad.Click
        Dim joint_no As Integer = 0
        Dim joint_dir As Integer = 0


        JointPlm.fread_convtab("edu_arm1_convtab.pal")
        frmPlmEdit.cmbJointSelect.SelectedIndex = 0
        frmPlmEdit.txtLeftDeg.Text = servo_st_en(joint_no, joint_dir, 0)
        frmPlmEdit.txtLeftRaw.Text = servo_st_en(joint_no, joint_dir, 1)
        frmPlmEdit.txtMidDeg.Text = servo_st_en(joint_no, joint_dir, 2)
        frmPlmEdit.txtMidRaw.Text = servo_st_en(joint_no, joint_dir, 3)
        frmPlmEdit.txtRightDeg.Text = servo_st_en(joint_no, joint_dir, 4)
        frmPlmEdit.txtRightRaw.Text = servo_st_en(joint_no, joint_dir, 5)

    End Sub

    Private Sub btnPlmSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlmSave.Click

        JointPlm.fwrite_convtab("edu_arm1_convtab.pal")

    End Sub

    ''' <summary>
    ''' Fires on both check and uncheck. Each mode keeps its own text and nothing is converted, so
    ''' typing 1600 in Raw and switching to Deg shows the last Deg text.
    ''' </summary>
    Private Sub radioDeg_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioDeg.CheckedChanged
        If radioDeg.Checked = True Then
            For i As Integer = 0 To 7
                joint_data_raw(i) = ar_textbox(i).Text
                ar_textbox(i).Text = joint_data_deg(i)
            Next

        Else
            For i As Integer = 0 To 7
                joint_data_deg(i) = ar_textbox(i).Text
                ar_textbox(i).Text = joint_data_raw(i)
            Next

        End If
    End Sub

    ''' <summary>
    ''' Fills every box with the raw value that angle2servo gives for angle 0, whichever mode is
    ''' showing.
    ''' </summary>
    Private Sub btnGenerateNeutralData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenerateNeutralData.Click
        Dim current_data As Integer

        For i% = 0 To 7
            current_data = angle2servo(i, 0)
            ar_textbox(i).Text = Format(current_data)
        Next

    End Sub

    ''' <summary>
    ''' Solves X, Y and Z with coo2servo3ax. A negative result leaves the boxes unchanged; otherwise
    ''' only joints 0 to 2 are filled.
    ''' </summary>
    Private Sub btnTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTest.Click
        Dim input_coo_ar(3) As Double
        Dim output_rad_ar(3) As Double
        Dim output_servo_ar(3) As Integer

        input_coo_ar(0) = Val(txtCooX.Text)
        input_coo_ar(1) = Val(txtCooY.Text)
        input_coo_ar(2) = Val(txtCooZ.Text)

        If coo2servo3ax(input_coo_ar, output_servo_ar, output_rad_ar) < 0 Then
            MsgBox("エラー：入力値が関節稼働範囲を超えています", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If radioRaw.Checked = True Then
            ' Str puts a leading space before non-negative numbers, and Val ignores it when the
            ' box is read back.
            TextBox1.Text = Str(output_servo_ar(0))
            TextBox2.Text = Str(output_servo_ar(1))
            TextBox3.Text = Str(output_servo_ar(2))
        Else
            TextBox1.Text = Format(output_rad_ar(0), "0.0")
            TextBox2.Text = Format(output_rad_ar(1), "0.0")
            TextBox3.Text = Format(output_rad_ar(2), "0.0")
        End If
    End Sub

    ''' <summary>
    ''' Hides this form and the editor together, as btnReturn_Click does.
    ''' </summary>
    Private Sub btnPgmMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPgmMode.Click
        frmPgmMode.Visible = True
        Me.Visible = False
        frmPlmEdit.Visible = False
    End Sub

End Class
