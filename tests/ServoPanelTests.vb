Imports System.IO
Imports System.Linq
Imports edu_arm1_vb

''' <summary>
''' Tests of the servo panel frmUtils. Its shared fields (ar_textbox, servo_st_en,
''' servo_data_present, passive_mode, first_move) keep their values between tests, so each test sets
''' the unit, the power state and the data it relies on, and restores the data files it writes.
''' </summary>
Public Class ServoPanelTests
    Private Shared ReadOnly Property Panel As frmUtils
        Get
            Return Global.edu_arm1_vb.My.Forms.frmUtils
        End Get
    End Property

    ''' <summary>
    ''' Writes exactly eight values to the boxes, joint 0 first; fewer than eight throws.
    ''' </summary>
    Private Shared Sub SetBoxes(ParamArray values As String())
        For i As Integer = 0 To 7
            frmUtils.ar_textbox(i).Text = values(i)
        Next
    End Sub

    ''' <summary>
    ''' The boxes' texts, joint 0 first, as a new array.
    ''' </summary>
    Private Shared Function Boxes() As String()
        Return frmUtils.ar_textbox.Select(Function(box) box.Text).ToArray()
    End Function

    <Fact>
    Public Sub Steps_MoveTheChosenJoint_InRawNeverBelowZero_AndInDegrees()
        Ui.OpenPanel()
        Ui.Run(Sub()
                   Panel.radioRaw.Checked = True
                   ' RadioButton2 picks joint 1, whose box is TextBox2.
                   Panel.RadioButton2.Checked = True
                   ' Joint 1 starts at 30 raw, close enough to zero to test the floor.
                   SetBoxes("7500", "30", "7500", "7500", "7500", "7500", "7500", "7500")
                   Dim steps As New List(Of String)
                   For Each button As Button In {Panel.btnUp_S, Panel.btnUp_L, Panel.btnDown_L, Panel.btnDown_S, Panel.btnDown_S, Panel.btnDown_S, Panel.btnDown_L}
                       Ui.Click(button)
                       steps.Add(Panel.TextBox2.Text)
                   Next
                   ' Small steps are 25 and large ones 250: 30 → 55 → 305 → 55 → 30 → 5. A step
                   ' that would go below zero (5 − 25, 5 − 250) is refused and leaves 5, not 0.
                   Assert.Equal({"55", "305", "55", "30", "5", "5", "5"}, steps)
                   Panel.radioDeg.Checked = True
                   ' In degrees the small step is 1 and the large one 5.
                   Panel.TextBox2.Text = "2"
                   Dim other As String = Panel.TextBox1.Text
                   steps.Clear()
                   For Each button As Button In {Panel.btnUp_S, Panel.btnUp_L, Panel.btnDown_L, Panel.btnDown_S, Panel.btnDown_L}
                       Ui.Click(button)
                       steps.Add(Panel.TextBox2.Text)
                   Next
                   ' 2 → 3 → 8 → 3 → 2 → −3: degrees may go below zero.
                   Assert.Equal({"3", "8", "3", "2", "-3"}, steps)
                   ' Only the chosen joint's box changes.
                   Assert.Equal(other, Panel.TextBox1.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub Units_EachKeepsItsOwnLastText()
        Ui.OpenPanel()
        Ui.Run(Sub()
                   Panel.radioRaw.Checked = True
                   Panel.TextBox1.Text = "1234"
                   Panel.radioDeg.Checked = True
                   Panel.TextBox1.Text = "12.5"
                   Panel.radioRaw.Checked = True
                   ' Switching units brings back the text that unit last held, rather than
                   ' converting.
                   Assert.Equal("1234", Panel.TextBox1.Text)
                   Panel.radioDeg.Checked = True
                   Assert.Equal("12.5", Panel.TextBox1.Text)
                   ' Leaves the panel in raw units for later tests.
                   Panel.radioRaw.Checked = True
               End Sub)
    End Sub

    <Fact>
    Public Sub NeutralFile_SaveThenReLoadBringsTheRawValuesBack_InEitherUnit_AndGenerateGivesTheRawForZeroDegrees()
        Dim file As String = Path.Combine(Ui.WorkFolder, "edu_arm1_joint_home.dat")
        ' The shipped home file is kept in memory and written back in Finally.
        Dim shipped As String = IO.File.ReadAllText(file)
        Dim saved As String() = {"7000", "7010", "7020", "7030", "7040", "7050", "7060", "7070"}
        Ui.OpenPanel()
        Try
            Dim messages As List(Of String) = Ui.Run(Sub()
                                                          Panel.radioRaw.Checked = True
                                                          SetBoxes(saved)
                                                          Ui.Click(Panel.btnSave)
                                                      End Sub)
            ' Saving shows one completion message.
            Assert.Equal({"edu_arm1_joint_home 出力完了"}, messages)
            Ui.Run(Sub()
                       SetBoxes("1", "1", "1", "1", "1", "1", "1", "1")
                       Panel.radioDeg.Checked = True
                       SetBoxes("12", "12", "12", "12", "12", "12", "12", "12")
                       ' The raw boxes now hold 1 and the degree boxes 12, so the check below can
                       ' tell which set the reload fills.
                       Ui.Click(Panel.btnReload)
                       ' Reloading switches to raw units and fills the raw boxes from the file.
                       Assert.True(Panel.radioRaw.Checked)
                       Assert.Equal(saved, Boxes())
                       Panel.radioDeg.Checked = True
                       ' The degree boxes keep 12: the reload does not convert the loaded raw
                       ' values.
                       Assert.Equal(Enumerable.Repeat("12", 8), Boxes())
                       ' Saved in degrees, the file still holds the raw values.
                       IO.File.Delete(file)
                       Ui.Click(Panel.btnSave)
                       ' After a header line, the file holds "joint_data_org_" with the joint's
                       ' index and its raw value, in joint order.
                       Assert.Equal(saved.Select(Function(value, i) "joint_data_org_" & i & "," & value), IO.File.ReadAllLines(file).Skip(1))
                       Panel.radioRaw.Checked = True
                       Ui.Click(Panel.btnGenerateNeutralData)
                       ' Every joint gets 7500, the mid raw of the shipped calibration.
                       Assert.Equal(Enumerable.Repeat("7500", 8), Boxes())
                   End Sub)
        Finally
            IO.File.WriteAllText(file, shipped)
        End Try
    End Sub

    <Fact>
    Public Sub ParameterFile_SaveThenLoadRoundTripsAChangedValue()
        Dim file As String = Path.Combine(Ui.WorkFolder, "edu_arm1_convtab.pal")
        Dim shipped As String = IO.File.ReadAllText(file)
        Ui.OpenPanel()
        ' The parameter file and the calibration table are both restored in Finally.
        Dim calibration As Double(,,) = CType(frmUtils.servo_st_en.Clone(), Double(,,))
        Try
            Ui.Run(Sub()
                       frmUtils.servo_st_en(0, 3, 3) = 7321
                       Ui.Click(Panel.btnPlmSave)
                       frmUtils.servo_st_en(0, 3, 3) = 0
                       ' A second entry is zeroed, so the load must rewrite more than the one
                       ' changed value.
                       frmUtils.servo_st_en(0, 0, 1) = 0
                       Ui.Click(Panel.btnPlmLoad)
                       Assert.Equal(7321.0, frmUtils.servo_st_en(0, 3, 3))
                       ' The joint's field name also comes back from the file.
                       Assert.Equal("joint3", frmUtils.servo_st_en_field_name(0, 3))
                       ' The load also reaches the editor, whose left raw box reads 10056.
                       Assert.Equal("10056", Global.edu_arm1_vb.My.Forms.frmPlmEdit.txtLeftRaw.Text)
                   End Sub)
        Finally
            IO.File.WriteAllText(file, shipped)
            frmUtils.servo_st_en = calibration
        End Try
    End Sub

    ' Worked out by hand: the target lies √(140² + 120²) = 184.39 from the shoulder, in joint 0's
    ' plane (0°). The line to it rises atan(120 / 140) = 40.60°, and with links of 100 and 100 the
    ' elbow sits acos(92.195 / 100) = 22.79° above that line, at 63.39°: joint 1 leans
    ' 90 − 63.39 = 26.61° forward (−26.6), and the lower link turns 2 × 22.79 = 45.58° down from the
    ' upper one (joint 2 = 90 − 45.58 = 44.4). Raw: 7500 + 2556 × 26.61 / 90 = 8255 and
    ' 7500 − 2756 × 44.42 / 90 = 6139.
    <Fact>
    Public Sub Test_GivesTheJointsForThePoint_InDegreesAndRaw_AndForAPointOutOfReachShowsTheRangeMessage()
        Ui.OpenPanel()
        Dim messages As List(Of String) = Ui.Run(Sub()
                                                          Panel.txtCooX.Text = "140.0"
                                                          Panel.txtCooY.Text = "0.0"
                                                          Panel.txtCooZ.Text = "120.0"
                                                          Panel.radioDeg.Checked = True
                                                          Ui.Click(Panel.btnTest)
                                                          Assert.Equal({"0.0", "-26.6", "44.4"}, Boxes().Take(3))
                                                          Panel.radioRaw.Checked = True
                                                          Ui.Click(Panel.btnTest)
                                                          ' The raw boxes may hold padded text, hence the
                                                          ' Trim.
                                                          Assert.Equal({"7500", "8255", "6139"}, Boxes().Take(3).Select(Function(box) box.Trim()))
                                                          ' 300 from the shoulder, past the two links' 200: the boxes keep what they held.
                                                          Panel.txtCooX.Text = "300.0"
                                                          Dim held As String() = Boxes()
                                                          Ui.Click(Panel.btnTest)
                                                          ' The boxes are unchanged, and the only message is
                                                          ' the range error.
                                                          Assert.Equal(held, Boxes())
                                                      End Sub)
        Assert.Equal({"エラー：入力値が関節稼働範囲を超えています"}, messages)
    End Sub

    Private Shared Sub PowerOn()
        Arm.Connect()
        Ui.OpenPanel()
        ' Clicks the power button only when the panel is passive, so the arm ends up powered; what
        ' that sends is dropped.
        Arm.Sent(Sub() If frmUtils.passive_mode Then Ui.Click(Panel.btnPassive))
    End Sub

    ''' <summary>
    ''' Powers on, fills the boxes in raw units or degrees and clicks 送信 (補間ON when slow), then
    ''' runs [then]; returns what the arm's stand-in printed.
    ''' </summary>
    Private Shared Function Send(degrees As Boolean, values As String(), Optional slow As Boolean = False,
                                 Optional ByRef messages As List(Of String) = Nothing, Optional [then] As Action = Nothing) As List(Of String)
        PowerOn()
        Return Arm.Sent(Sub()
                            ' The unit is chosen before the boxes are filled, so the values land
                            ' in that unit's boxes.
                            If degrees Then Panel.radioDeg.Checked = True Else Panel.radioRaw.Checked = True
                            Panel.chkMoveSlow.Checked = slow
                            SetBoxes(values)
                            Ui.Click(Panel.btnSendData)
                            Panel.chkMoveSlow.Checked = False
                            ' Slow mode off and raw units back, so later tests start from a known
                            ' state.
                            Panel.radioRaw.Checked = True
                            ' Runs inside Sent, so any bytes it writes are read along with the
                            ' click's.
                            If [then] IsNot Nothing Then [then]()
                        End Sub, messages)
    End Function

    <Fact>
    Public Sub Send_Raw_SendsTheBoxes_AndInterpolatedIn50FramesEndingOnTheTarget()
        ' In raw units the frame carries the boxes as typed.
        Assert.Equal({"B 7000 7100 7200 7300 7400 7500 7600 7700"}, Send(False, {"7000", "7100", "7200", "7300", "7400", "7500", "7600", "7700"}))

        ' The previous send left the arm at 7000 … 7700; joint 2's move of 323 is not a multiple
        ' of 50.
        Dim target As Integer() = {7500, 7500, 7523, 7300, 7400, 7500, 7600, 7200}
        Dim lines As List(Of String) = Send(False, target.Select(Function(value) value.ToString()).ToArray(), slow:=True)
        ' Slow mode sends exactly 50 frames, all of them moves.
        Assert.Equal(50, lines.Count)
        Assert.All(lines, Sub(line) Assert.StartsWith("B ", line))
        ' Steps of 500 / 50, 400 / 50, 323 / 50 …: the last frame is the target even where they are rounded.
        Assert.Equal("B " & String.Join(" ", target), lines.Last())
    End Sub

    <Fact>
    Public Sub Send_Degrees_SendsTheCalibratedRawValues()
        ' From the table: 7500 − 2756 / 2 = 6122 and 7500 + 2556 / 2 = 8778.
        Assert.Equal({"B 7500 6122 8778 4744 10056 7500 7500 7500"}, Send(True, {"0", "45", "-45", "90", "-90", "0", "0", "0"}))
    End Sub

    <Fact>
    Public Sub Send_DegreesOutsideTheLimits_ShowsTheRangeMessage_SendsNothingAndKeepsThePresentPositions()
        Dim messages As List(Of String) = Nothing
        PowerOn()
        ' Copies taken before the send, to show afterwards that nothing changed.
        Dim present As Integer() = CType(frmUtils.servo_data_present.Clone(), Integer())
        Dim presentDegrees As Double() = CType(frmUtils.servo_data_present_deg.Clone(), Double())
        ' 91° on joint 3 is outside its limit, so no frame is sent.
        Assert.Empty(Send(True, {"0", "0", "0", "91", "0", "0", "0", "0"}, messages:=messages))
        Assert.Equal({"エラー：入力値が関節稼働範囲を超えています"}, messages)
        ' Neither the raw nor the degree positions are partly updated.
        Assert.Equal(present, frmUtils.servo_data_present)
        Assert.Equal(presentDegrees, frmUtils.servo_data_present_deg)
    End Sub

    <Fact>
    Public Sub Send_NegativeRaw_IsRefusedAndLeftOutOfTheFrame()
        Dim messages As List(Of String) = Nothing
        ' The frame lacks joint 0's two bytes: two more complete it, so the arm reads on in step.
        Dim lines As List(Of String) = Send(False, {"-5", "7100", "7200", "7300", "7400", "7500", "7600", "7700"}, messages:=messages,
                                            [then]:=Sub() Global.edu_arm1_vb.My.Forms.frmMain.SerialPort1.Write(New Byte() {0, 0}, 0, 2))
        ' One message for the negative value.
        Assert.Equal({"write_sio_int:出力値が０未満になっています。"}, messages)
        Assert.Equal({"B 7100 7200 7300 7400 7500 7600 7700 0"}, lines)
    End Sub

    <Fact>
    Public Sub Power_FirstOnSendsTheBoxesInEitherUnitThenK1_ThenTogglesK0AndK1()
        Arm.Connect()
        Ui.OpenPanel()
        Arm.Sent(Sub()
                     If Not frmUtils.passive_mode Then Ui.Click(Panel.btnPassive)
                     ' Passive with first_move set, so the next click is a first power-on.
                     frmUtils.first_move = True
                     Panel.radioRaw.Checked = True
                     SetBoxes("7000", "7100", "7200", "7300", "7400", "7500", "7600", "7700")
                 End Sub)
        ' A first power-on sends the boxes as a frame, then "K 1".
        Assert.Equal({"B 7000 7100 7200 7300 7400 7500 7600 7700", "K 1"}, Arm.Sent(Sub() Ui.Click(Panel.btnPassive)))
        ' Sending is allowed only while powered.
        Ui.Run(Sub() Assert.True(Panel.btnSendData.Enabled))
        ' Later clicks toggle the power alone: "K 0", then "K 1".
        Assert.Equal({"K 0"}, Arm.Sent(Sub() Ui.Click(Panel.btnPassive)))
        Ui.Run(Sub() Assert.False(Panel.btnSendData.Enabled))
        Assert.Equal({"K 1"}, Arm.Sent(Sub() Ui.Click(Panel.btnPassive)))
        ' In degrees the first frame holds the angles' raw values: 45° → 6122 and 90° → 4744.
        Arm.Sent(Sub()
                     Ui.Click(Panel.btnPassive)
                     frmUtils.first_move = True
                     Panel.radioDeg.Checked = True
                     SetBoxes("0", "45", "0", "90", "0", "0", "0", "0")
                 End Sub)
        Assert.Equal({"B 7500 6122 7500 4744 7500 7500 7500 7500", "K 1"}, Arm.Sent(Sub() Ui.Click(Panel.btnPassive)))
        ' Back to raw units for later tests.
        Ui.Run(Sub() Panel.radioRaw.Checked = True)
    End Sub
End Class
