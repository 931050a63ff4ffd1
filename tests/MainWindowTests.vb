Imports System.Drawing
Imports System.IO
Imports System.IO.Ports
Imports System.Linq
Imports edu_arm1_vb

''' <summary>
''' Each test works on the default frmMain instance from My.Forms, so state such as an open port
''' carries from one test to the next; that is why the connect tests first close the port when it is
''' open.
''' </summary>
Public Class MainWindowTests
    ''' <summary>
    ''' Reads My.Forms.frmMain on every use, so once it has been set to Nothing the next read gets a
    ''' newly built form.
    ''' </summary>
    Private Shared ReadOnly Property Main As frmMain
        Get
            Return Global.edu_arm1_vb.My.Forms.frmMain
        End Get
    End Property

    <Fact>
    Public Sub Start_ListsThePortsFoundAndKeepsTheButtonColour()
        Ui.Run(Sub()
                   ' Clearing the default instance makes Main.Show build a new window, so its port
                   ' list is filled from the ports present now.
                   Global.edu_arm1_vb.My.Forms.frmMain = Nothing
                   Main.Show()
                   ' The combo must hold exactly the names SerialPort.GetPortNames reports, in the
                   ' same order.
                   Assert.Equal(SerialPort.GetPortNames(), Main.comboSIO1.Items.Cast(Of String)())
                   ' A new window's connect button has the original colour; yellow-green is what
                   ' it takes once the port opens, as the connect test checks.
                   Assert.Equal(Main.btnComSwitch.BackColor, Values.org_back_color)
                   Assert.Equal(Color.YellowGreen, Values.active_button_color)
               End Sub)
    End Sub

    <Fact>
    Public Sub Exit_EndsTheProgramStartedOnItsMainWindow()
        ' The program gets a display of its own: the tests' main window has the same title.
        Using xvfb As Process = Start("Xvfb", "-displayfd 1 -screen 0 800x600x24", Nothing)
            Try
                ' With -displayfd 1, Xvfb writes the display number it picked to its standard
                ' output, so one line plus a leading ":" gives the DISPLAY value.
                Dim display As String = ":" & xvfb.StandardOutput.ReadLine()
                ' The program is started under mono from the tests' output folder, with the path
                ' quoted in case it holds spaces.
                Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "edu_arm1_vb.exe")
                Using program As Process = Start("mono", """" & exe & """", display)
                    ' --sync waits until a visible window whose title matches exactly appears, and
                    ' the output is that window's id, used for the clicks below.
                    Dim window As String = Xdotool(display, "search --sync --onlyvisible --limit 1 --name ""^edu_arm1_vb Ver1.0$""")
                    ' Clicks 終了 until the program ends: a window can show before it takes clicks.
                    For attempt As Integer = 1 To 10
                        Xdotool(display, "mousemove --window " & window & " 295 159 click 1")
                        ' Each attempt waits up to one second, so the program gets about ten
                        ' seconds of clicks in all.
                        If program.WaitForExit(1000) Then Exit For
                    Next
                    ' Kill stops a program that ignored the clicks from outliving the test, and
                    ' the assertion then requires an exit code of 0.
                    If Not program.HasExited Then program.Kill()
                    Assert.Equal(0, program.ExitCode)
                End Using
            Finally
                ' Runs even when an assertion above throws, so the X server never outlives the
                ' test.
                xvfb.Kill()
            End Try
        End Using
    End Sub

    Private Shared Function Start(file As String, arguments As String, display As String) As Process
        ' No shell, so standard output can be redirected; every process starts in the shared work
        ' folder.
        Dim info As New ProcessStartInfo(file, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True, .WorkingDirectory = Ui.WorkFolder}
        ' DISPLAY is set only when one is given, so Xvfb itself starts with the tests' own
        ' environment.
        If display IsNot Nothing Then info.EnvironmentVariables("DISPLAY") = display
        Return Process.Start(info)
    End Function

    Private Shared Function Xdotool(display As String, arguments As String) As String
        ' timeout 30 bounds each xdotool call, so a window that never appears fails the test on
        ' the exit-code check instead of hanging it.
        Using tool As Process = Start("timeout", "30 xdotool " & arguments, display)
            ' Reading all output before WaitForExit keeps a full pipe from blocking the tool while
            ' the test waits for it.
            Dim output As String = tool.StandardOutput.ReadToEnd().Trim()
            tool.WaitForExit()
            Assert.Equal(0, tool.ExitCode)
            Return output
        End Using
    End Function

    <Fact>
    Public Sub Connect_OpensThePortAtTheChosenRate_AndASecondClickClosesIt()
        Ui.Run(Sub()
                   ' The button toggles, so an open port is closed first and the click below is
                   ' known to be an open.
                   If Main.SerialPort1.IsOpen Then Ui.Click(Main.btnComSwitch)
                   Main.comboSIO1.Text = Arm.Port
                   Main.comboBaudRate.Text = "19200"
                   Ui.Click(Main.btnComSwitch)
                   Assert.True(Main.SerialPort1.IsOpen)
                   Assert.Equal(19200, Main.SerialPort1.BaudRate)
                   ' Yellow-green marks the connected state, and the second click brings back the
                   ' original colour.
                   Assert.Equal(Color.YellowGreen, Main.btnComSwitch.BackColor)
                   Ui.Click(Main.btnComSwitch)
                   Assert.False(Main.SerialPort1.IsOpen)
                   Assert.Equal(Values.org_back_color, Main.btnComSwitch.BackColor)
               End Sub)
    End Sub

    <Fact>
    Public Sub Connect_ToAPortThatDoesNotExist_OrWithNoPortOrNoRate_ShowsTheOpenError()
        ' A path in the work folder that no test creates, so opening it must fail.
        Dim port As String = Path.Combine(Ui.WorkFolder, "no_such_port")
        Dim messages As List(Of String) = Ui.Run(Sub()
                                                      If Main.SerialPort1.IsOpen Then Ui.Click(Main.btnComSwitch)
                                                      ' A missing device, an empty port name and a rate
                                                      ' that is not a number; each click must leave the
                                                      ' port closed and the button uncoloured.
                                                      For Each choice As String() In {({port, "38400"}), ({"", "38400"}), ({Arm.Port, "fast"})}
                                                          Main.comboSIO1.Text = choice(0)
                                                          Main.comboBaudRate.Text = choice(1)
                                                          Ui.Click(Main.btnComSwitch)
                                                          Assert.False(Main.SerialPort1.IsOpen)
                                                          Assert.Equal(Values.org_back_color, Main.btnComSwitch.BackColor)
                                                      Next
                                                      ' Puts back a usable rate for later tests that reuse
                                                      ' this form.
                                                      Main.comboBaudRate.Text = "38400"
                                                  End Sub)
        ' One error per click, each naming the port text that was tried; the third names Arm.Port,
        ' so a bad rate gets the same open error.
        Assert.Equal({port, "", Arm.Port}.Select(Function(name) "エラー！シリアルポート（ロボット内蔵メインＣＰＵ通信用）" & name & "のオープンに失敗しました。"), messages)
    End Sub

    <Fact>
    Public Sub Adjust_WarnsWhenNotConnected_ThenOpensTheEditorAndThePanelFromTheDataFiles()
        ' Makes sure the link is down, so the adjust step must warn.
        Ui.Run(Sub() If Main.SerialPort1.IsOpen Then Ui.Click(Main.btnComSwitch))
        Dim messages As List(Of String) = Ui.OpenPanel()
        ' Exactly one message, the warning to connect first; the editor and panel still open, as
        ' the next block checks.
        Assert.Equal({"先に「接続」して下さい"}, messages)
        Ui.Run(Sub()
                   Dim editor As frmPlmEdit = Global.edu_arm1_vb.My.Forms.frmPlmEdit
                   Assert.True(editor.Visible)
                   Assert.True(Global.edu_arm1_vb.My.Forms.frmUtils.Visible)
                   Assert.False(Main.Visible)
                   ' The editor's joint list holds these eight names, in this order.
                   Assert.Equal({"joint0_base", "joint1_shoulder", "joint2_elbow", "joint3", "joint4", "joint5", "joint6", "joint7"},
                                editor.cmbJointSelect.Items.Cast(Of String)())
               End Sub)
    End Sub
End Class
