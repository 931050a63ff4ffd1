''' <summary>
''' Holds the com switch button's starting colour and a yellow-green highlight, both set by inits.
''' </summary>
Public Class Values

    Public Shared org_back_color As System.Drawing.Color
    Public Shared active_button_color As System.Drawing.Color

    Public Shared Sub inits()
        '同期通信関連
        org_back_color = frmMain.btnComSwitch.BackColor
        active_button_color = System.Drawing.Color.YellowGreen

    End Sub
End Class
