' Runs a slash-separated motion program from a text box against a servo arm over the main form's
' serial port, and loads and saves that program as a text file. move_servo range-checks eight
' joint angles, then sends a command character followed by one converted value per joint. Both
' form load and the GOHOME code reach the arm through move_servo. Shared slowdn_on, feed_rate and
' last_coo are reset on load. GOHOME updates last_coo and frmUtils' present-position arrays before
' it moves.
Option Explicit On

Imports System.Threading
Imports System.Math
Public Class frmPgmMode
    Public Shared slowdn_on As Boolean ' スローダウン有効
    Public Shared feed_rate As Double '送り速度
    Dim fname As String
    ''' <summary>
    ''' Four slots are allocated, but only indices 0 to 2 are ever set here.
    ''' </summary>
    Public Shared last_coo() As Double = New Double(3) {} '全体座標系での最後の指令位置

    '指示位置にサーボを移動する
    Public Shared Sub move_servo(ByRef joint_ang() As Double)
        ' Any value outside frmUtils.servo_min_max shows a message and returns without writing to
        ' the port.
        Dim j, servo_data As Integer

        'サーボ角度範囲チェック
        ' Every joint is checked before anything is sent, so an out-of-range angle aborts the
        ' whole move and no partial command reaches the arm. joint_ang must hold at least 8
        ' entries.
        For j = 0 To 7
            If joint_ang(j) < frmUtils.servo_min_max(0, j, 0) Or joint_ang(j) > frmUtils.servo_min_max(0, j, 1) Then
                MsgBox("エラー：入力値が関節稼働範囲を超えています", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        Next

        ' 移動
        frmUtils.write_sio_command(Chr(&H42))
        ' One value follows the command character for each of the eight joints, in joint order, so
        ' the receiver must expect exactly eight.
        For j = 0 To 7
            servo_data = JointCalc.angle2servo(j, joint_ang(j))
            ' Format with an empty pattern gives the plain integer text, which write_sio_int then
            ' sends.
            Dim data As String = Format(servo_data, "")
            frmUtils.write_sio_int(data)
        Next
    End Sub

    Private Sub frmPgmMode_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim tx_byte As Byte() = New Byte(4) {}

        ' These are set on every load, not only the first, so reopening the form resets them.
        slowdn_on = False
        feed_rate = 30.0 ' deg / sec

        'シリアルポートが順調に開かれている場合
        If (frmMain.SerialPort1.IsOpen = True) Then
            '原点位置にもどる
            frmUtils.write_sio_command(Chr(&H4B)) ' ALL RESET
            ' A single byte follows the command character as its argument.
            tx_byte(0) = &H1
            frmMain.SerialPort1.Write(tx_byte, 0, 1)
            'サーボの現在角度を算出
            frmUtils.init_value()
            '指定位置へサーボ移動
            move_servo(frmUtils.servo_data_present_deg)
        End If
        ' The start position is set whether or not the port is open, and it matches the GOHOME
        ' values.
        last_coo(0) = 22.0 'mm
        last_coo(1) = 0.0
        last_coo(2) = 10.0
    End Sub

    Private Sub btnReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturn.Click
        frmUtils.Visible = True
        frmPlmEdit.Visible = True
        Me.Visible = False
    End Sub

    Private Sub btnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRun.Click
        Dim j, n, i As Integer
        Dim time_delay As Integer ' milli sec
        Dim tx_byte As Byte() = New Byte(4) {}
        Dim joint_ang(3) As Double
        Dim ser_data(3) As Integer
        Dim line As String
        Dim s() As String
        Dim lines() As String
        Dim f_success As Boolean

        ' The handler keeps the UI thread busy until the whole program has run, so the colour
        ' shows the run is in progress.
        btnRun.BackColor = active_button_color ' ボタン色変更
        n = txtPgm.Lines.Length
        lines = txtPgm.Lines
        For j = 0 To n - 1
            ' Upper-casing makes the codes case-insensitive, so "dlay/500" is read as "DLAY/500".
            line = lines(j).ToUpper

            ' f_success starts True and every recognised code clears it, so a line left True is
            ' reported as unprocessable, as is a code that takes an argument and has none.
            f_success = True
            ' Blank lines and lines starting with "$" are skipped silently, without the
            ' unprocessable-line message.
            If line.Length = 0 Then Continue For
            If line(0) = "$" Then Continue For

            txtPgmCurrent.Text = Str(j) + " : " + line
            s = line.Split("/"c)
            ' Explicit refreshes are needed because the loop and its sleeps block the message
            ' loop, which would otherwise stop repainting.
            txtPgmCurrent.Refresh()
            txtPgm.Refresh()
            Thread.Sleep(100)

            If s.Length > 0 Then
                'コードを識別する
                If s(0) = "DLAY" And s.Length > 1 Then
                    ' For "DLAY/500", s is {"DLAY","500"}, so the program pauses 500 ms.
                    ' Non-numeric text gives Val = 0, so there is no pause.
                    time_delay = Val(s(1))
                    Thread.Sleep(time_delay)
                    f_success = False
                End If

                If s(0) = "FEDRAT" And s.Length > 1 Then
                    feed_rate = Val(s(1))
                    f_success = False
                End If

                ' GOHOME takes no argument. Fields after the code are ignored.
                If s(0) = "GOHOME" Then
                    last_coo(0) = 22.0
                    last_coo(1) = 0.0
                    last_coo(2) = 10.0
                    'サーボ角度計算（全体座標系から全体座標系へ）
                    JointCalc.coo2servo3ax(last_coo, ser_data, joint_ang)
                    'サーボ現在位置を保存
                    For i = 0 To 2
                        ' Only the first three joints are replaced. Joints 3 to 7 keep their
                        ' present angles for the move_servo call below.
                        frmUtils.servo_data_present_deg(i) = joint_ang(i)
                        frmUtils.servo_data_present(i) = ser_data(i)
                    Next
                    '指定位置へサーボ移動
                    move_servo(frmUtils.servo_data_present_deg)
                    f_success = False
                End If

                If s(0) = "GOTO" And s.Length > 1 Then
                    ' Only s(1) is passed on, so any further slash-separated fields are dropped.
                    APT.mw_GOTO(s(1))
                    f_success = False
                End If

                If s(0) = "SLOWDN" Then
                    f_success = False
                End If

                If s(0) = "SPINDL" And s.Length > 1 Then
                    ' Any argument other than exactly "ON" turns the spindle off.
                    If s(1) = "ON" Then
                        '主軸ON
                        frmUtils.write_sio_command(Chr(&H41))
                        tx_byte(0) = &H1
                        frmMain.SerialPort1.Write(tx_byte, 0, 1)
                    Else
                        '主軸OFF
                        frmUtils.write_sio_command(Chr(&H41))
                        tx_byte(0) = &H0
                        frmMain.SerialPort1.Write(tx_byte, 0, 1)
                    End If
                    f_success = False
                End If

            Else
                f_success = False
            End If

            ' This also fires for known codes given without a required argument, such as a bare
            ' "DLAY".
            If f_success = True Then MsgBox("処理できない行です。" & vbCrLf & Str(j) + " : " + line, MsgBoxStyle.Information)

        Next
        btnRun.BackColor = org_back_color
    End Sub

    Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoad.Click
        Dim line As String
        Dim fnames() As String
        ' Clearing the name lets a cancelled dialog return "", so the If below skips loading.
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        fname = OpenFileDialog1.FileName
        If fname <> "" Then
            ' File number 1 is used by both load and save. It is closed before either handler
            ' returns.
            FileOpen(1, fname, OpenMode.Input) ' ファイルオープン

            'テキストボックス内容全削除
            txtPgm.Clear()
            '行ごとに読み込む
            Do Until EOF(1)
                line = LineInput(1)
                txtPgm.AppendText(line)
                txtPgm.AppendText(vbCrLf)
            Loop
            FileClose(1)

            fnames = fname.Split("\"c)
            ' The label shows only the part after the last backslash, and save offers it as the
            ' default name.
            lblFname.Text = fnames(fnames.Length - 1)
        End If

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim i, n As Integer
        Dim fnames() As String
        SaveFileDialog1.FileName = lblFname.Text
        SaveFileDialog1.ShowDialog()
        fname = SaveFileDialog1.FileName
        If fname <> "" Then
            'テキストボックス行数カウント
            n = txtPgm.Lines.Length
            ' OpenMode.Output overwrites any existing file. Each text-box line is written with its
            ' own line ending.
            FileOpen(1, fname, OpenMode.Output) ' ファイルオープン
            For i = 0 To n - 1
                PrintLine(1, txtPgm.Lines(i))
            Next
            FileClose(1)

            fnames = fname.Split("\"c)
            lblFname.Text = fnames(fnames.Length - 1)
        End If
    End Sub

End Class
