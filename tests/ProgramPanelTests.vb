Imports System.Diagnostics
Imports System.IO
Imports edu_arm1_vb

Public Class ProgramPanelTests
    Private Const Home As String = "B 7500 6963 9661 7500 7500 7500 7500 7500"

    Private Shared ReadOnly Property Pgm As frmPgmMode
        Get
            Return Global.edu_arm1_vb.My.Forms.frmPgmMode
        End Get
    End Property

    ''' <summary>
    ''' Connects, opens the panel and enters program mode, dropping what that sends; then it types
    ''' and runs the program and returns only the run's frames, with its messages through the ByRef
    ''' argument.
    ''' </summary>
    Private Shared Function Run(program As String, Optional ByRef messages As List(Of String) = Nothing) As List(Of String)
        Arm.Connect()
        Ui.OpenPanel()
        Arm.Sent(Sub() Ui.Click(Global.edu_arm1_vb.My.Forms.frmUtils.btnPgmMode))
        Return Arm.Sent(Sub()
                            Pgm.txtPgm.Text = program
                            Ui.Click(Pgm.btnRun)
                        End Sub, messages)
    End Function

    <Fact>
    Public Sub Opening_WithTheLinkUp_PowersOnAndMovesToThePresentAngles()
        Arm.Connect()
        Ui.OpenPanel()
        ' A new panel, as at the program's first ＰＧＭ.
        Ui.Run(Sub() Global.edu_arm1_vb.My.Forms.frmPgmMode = Nothing)
        Dim lines As List(Of String) = Arm.Sent(Sub() Ui.Click(Global.edu_arm1_vb.My.Forms.frmUtils.btnPgmMode))
        ' Joint 1 at 90° and joint 2 at −85°: 4744, and 7500 + 2556 × 85 / 90 = 9914.
        Assert.Equal({"K 1", "B 7500 4744 9914 7500 7500 7500 7500 7500"}, lines)
    End Sub

    ' Points worked out by hand from the geometry (links of 100): FEDRAT/4 gives steps of 1/4, 2/4
    ' and 1/4 of the way from home (22, 0, 10) to (100, 0, 60).
    <Fact>
    Public Sub Run_MovesInAcceleratedSteps_SwitchesTheSpindle_WaitsAndGoesHome()
        Dim messages As List(Of String) = Nothing
        Dim watch As Stopwatch = Stopwatch.StartNew()
        ' A line starting with "$", a blank line and a lower-case code all pass without a message.
        Dim lines As List(Of String) = Run(String.Join(vbCrLf, "$ comment", "", "fedrat/4", "GOHOME", "GOTO/100,0,60", "SPINDL/ON", "DLAY/1500", "SPINDL/OFF", "GOHOME"), messages)
        Assert.Empty(messages)
        ' Home, the three accelerated GOTO steps, "A 1" and "A 0" for the spindle, then home
        ' again.
        Assert.Equal({Home,
                      "B 7500 7046 9280 7500 7500 7500 7500 7500",
                      "B 7500 7417 8473 7500 7500 7500 7500 7500",
                      "B 7500 7633 8030 7500 7500 7500 7500 7500",
                      "A 1", "A 0", Home}, lines)
        ' DLAY/1500 holds the run for at least 1.5 seconds.
        Assert.True(watch.ElapsedMilliseconds >= 1500)
        ' The coordinate boxes keep the last GOTO target even after the final GOHOME.
        Ui.Run(Sub() Assert.Equal({"100.0", "0.0", "60.0"}, {Pgm.txtCooX.Text, Pgm.txtCooY.Text, Pgm.txtCooZ.Text}))
    End Sub

    <Fact>
    Public Sub Run_AnUnknownCodeACodeWithoutItsArgumentOrAPointOutsideTheLimitsOrTheReach_ShowsItsMessage()
        Dim messages As List(Of String) = Nothing
        Dim lines As List(Of String) = Run(String.Join(vbCrLf, "GOHOME", "MOVE/1,2,3", "DLAY", "FEDRAT/2", "GOTO/-100,0,60", "GOTO/300,0,60"), messages)
        Assert.Equal({"処理できない行です。" & vbCrLf & " 1 : MOVE/1,2,3", "処理できない行です。" & vbCrLf & " 2 : DLAY",
                      "エラー：入力値が関節稼働範囲を超えています", "エラー：入力値が関節稼働範囲を超えています"}, messages)
        ' Only the first GOHOME reaches the arm; a line that fails sends nothing.
        Assert.Equal({Home}, lines)
    End Sub

    <Fact>
    Public Sub SaveThenLoad_BringsTheProgramBackAndShowsItsName()
        Dim file As String = Path.Combine(Ui.WorkFolder, "saved.APT")
        IO.File.Delete(file)
        ' Leaves program mode first; what that sends is not checked.
        Arm.Sent(Sub() Ui.Click(Pgm.btnReturn))
        Ui.Run(Sub()
                   ' Mono's dialogs open where they last looked, unless they are told where.
                   Pgm.OpenFileDialog1.InitialDirectory = Ui.WorkFolder
                   Pgm.SaveFileDialog1.InitialDirectory = Ui.WorkFolder
                   Pgm.txtPgm.Text = "FEDRAT/10" & vbCrLf & "GOHOME"
                   Ui.Click(Pgm.btnSave)
               End Sub, file)
        ' The file holds the two lines with no trailing empty line.
        Assert.Equal({"FEDRAT/10", "GOHOME"}, IO.File.ReadAllLines(file))
        Ui.Run(Sub()
                   Pgm.txtPgm.Text = ""
                   Ui.Click(Pgm.btnLoad)
                   ' Lines ends with "", so the loaded text ends with a line break.
                   Assert.Equal({"FEDRAT/10", "GOHOME", ""}, Pgm.txtPgm.Lines)
                   Assert.EndsWith("saved.APT", Pgm.lblFname.Text)
               End Sub, file)
    End Sub
End Class
