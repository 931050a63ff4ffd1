' Lists the machine's serial ports, opens or closes one shared SerialPort from the chosen port
' name and baud-rate text, and hands control to two other forms. inits runs before the port scan
' on load. The toggle button's colour follows whether SerialPort1 ends up open. The utilities
' button only warns when the port is closed, and still shows frmPlmEdit and frmUtils and hides
' this form either way.
Imports System.IO   '※ファイル入出力を行う場合、必要
Imports System.IO.Ports 　'※シリアル入出力を行う場合、必要
Public Class frmMain

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '初期化処理
        Dim intport As Integer
        ' The 33-slot array is replaced by the array GetPortNames returns, so its size puts no
        ' limit on how many ports are listed.
        Dim names(32) As String

        Call inits()    '各種変数およびコントロール初期化

        'COMポートのスキャン
        names = SerialPort.GetPortNames()
        ' With no ports found, Length is 0 and the loop from 0 to -1 adds nothing.
        For intport = 0 To names.Length - 1
            comboSIO1.Items.Add(names(intport))
        Next

    End Sub

    ''' <summary>
    ''' End stops the process at once, without raising the usual form-closing events.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click

        'プログラムの終了
        End

    End Sub

    Private Sub btnUtils_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUtils.Click

        'シリアル接続チェック
        If SerialPort1.IsOpen = False Then
            '「接続前チェック」のイベントプロシージャを実行するよう警告する
            MsgBox("先に「接続」して下さい")
        Else
            'シリアル入力バッファをすべて破棄する
            SerialPort1.DiscardInBuffer()
        End If

        '動作選択フォームでのリターンに対応
        '再度、動作編集フォームを初期状態でコントロール
        frmPlmEdit.Visible = True
        '再度、プログラム内容フォームを初期状態でコントロール
        frmUtils.Visible = True

        'テスト処理用フォーム終了
        Me.Visible = False

    End Sub

    Private Sub btnComSwitch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComSwitch.Click

        Dim buf(64) As Byte                         'シリアル書込みバッファ
        Dim ans As MsgBoxResult                     '警告応答

        'COMポートをオープンする
        If SerialPort1.IsOpen = False Then
            '＊＊＊ COMポートオープン %%%
            With SerialPort1
                ' Both settings are made before Open. "9600" becomes 9600 bps, while empty or
                ' non-numeric baud text fails in CInt and is caught by the filtered handler below.
                ' Any failure leaves the port closed.
                Try
                    .BaudRate = CInt(comboBaudRate.Text)      'ﾎﾞｰﾚｰﾄ=x bpsに設定
                    .PortName = comboSIO1.Text            'COMポート名を設定
                    .Open()                             'COMポートをオープン
                Catch ex As IOException
                    'オープンに失敗した場合のエラー処理を記述
                    ans = MsgBox("エラー！シリアルポート（ロボット内蔵メインＣＰＵ通信用）" & comboSIO1.Text & "のオープンに失敗しました。", MsgBoxStyle.Information)
                Catch ex As UnauthorizedAccessException
                    'アクセス権がない場合のエラー処理を記述
                    ans = MsgBox("エラー！シリアルポート（ロボット内蔵メインＣＰＵ通信用）" & comboSIO1.Text & "のオープンに失敗しました。", MsgBoxStyle.Information)
                Catch ex As Exception When TypeOf ex Is ArgumentException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
                    ' No port name, or a baud rate text that is not a positive Integer
                    ans = MsgBox("エラー！シリアルポート（ロボット内蔵メインＣＰＵ通信用）" & comboSIO1.Text & "のオープンに失敗しました。", MsgBoxStyle.Information)
                End Try

            End With                            'COMポートに関する処理の終了

            'シリアルポートがオープンされたら
            If SerialPort1.IsOpen = True Then
                ' The colour changes only when Open really succeeded, so a failed attempt leaves
                ' the button as it was.
                btnComSwitch.BackColor = active_button_color
            End If
        Else
            '＊＊＊ COMポートクローズ %%%
            With SerialPort1
                Try
                    ' If Close fails, IsOpen stays True, so the colour below is not reset.
                    .Close()
                Catch ex As IOException
                    'クローズに失敗した場合のエラー処理を記述
                    ans = MsgBox("エラー！シリアルポート（ロボット内蔵メインＣＰＵ通信用）" & comboSIO1.Text & "のクローズに失敗しました。", MsgBoxStyle.Information)
                End Try
            End With                            'COMポートに関する処理の終了

            'シリアルポートがクローズされたら
            If SerialPort1.IsOpen = False Then
                btnComSwitch.BackColor = org_back_color
            End If
        End If

    End Sub

End Class
