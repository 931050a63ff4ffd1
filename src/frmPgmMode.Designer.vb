<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPgmMode
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPgmMode))
        Me.btnReturn = New System.Windows.Forms.Button()
        Me.txtPgm = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.btnRun = New System.Windows.Forms.Button()
        Me.txtManualControl = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtCooX = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtCooY = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtCooZ = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtCooI = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtCooJ = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtCooK = New System.Windows.Forms.TextBox()
        Me.txtPgmCurrent = New System.Windows.Forms.TextBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.lblFname = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnReturn
        '
        Me.btnReturn.Location = New System.Drawing.Point(503, 295)
        Me.btnReturn.Margin = New System.Windows.Forms.Padding(4)
        Me.btnReturn.Name = "btnReturn"
        Me.btnReturn.Size = New System.Drawing.Size(66, 34)
        Me.btnReturn.TabIndex = 2
        Me.btnReturn.Text = "戻　る"
        Me.btnReturn.UseVisualStyleBackColor = True
        '
        'txtPgm
        '
        Me.txtPgm.Location = New System.Drawing.Point(12, 26)
        Me.txtPgm.Multiline = True
        Me.txtPgm.Name = "txtPgm"
        Me.txtPgm.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtPgm.Size = New System.Drawing.Size(405, 221)
        Me.txtPgm.TabIndex = 3
        Me.txtPgm.Text = resources.GetString("txtPgm.Text")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 14)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "プログラム"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(503, 26)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(66, 34)
        Me.btnSave.TabIndex = 86
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnLoad
        '
        Me.btnLoad.Location = New System.Drawing.Point(429, 26)
        Me.btnLoad.Margin = New System.Windows.Forms.Padding(4)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(66, 34)
        Me.btnLoad.TabIndex = 85
        Me.btnLoad.Text = "Load"
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'btnRun
        '
        Me.btnRun.Location = New System.Drawing.Point(12, 295)
        Me.btnRun.Margin = New System.Windows.Forms.Padding(4)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(66, 34)
        Me.btnRun.TabIndex = 87
        Me.btnRun.Text = "実行"
        Me.btnRun.UseVisualStyleBackColor = True
        '
        'txtManualControl
        '
        Me.txtManualControl.Location = New System.Drawing.Point(242, 302)
        Me.txtManualControl.Name = "txtManualControl"
        Me.txtManualControl.Size = New System.Drawing.Size(102, 21)
        Me.txtManualControl.TabIndex = 88
        Me.txtManualControl.Text = "マニュアル制御"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(351, 295)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(76, 34)
        Me.Button1.TabIndex = 89
        Me.Button1.Text = "位置取込"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtCooX
        '
        Me.txtCooX.Location = New System.Drawing.Point(450, 118)
        Me.txtCooX.Name = "txtCooX"
        Me.txtCooX.Size = New System.Drawing.Size(83, 21)
        Me.txtCooX.TabIndex = 90
        Me.txtCooX.Text = "0.0"
        Me.txtCooX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(429, 121)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(15, 14)
        Me.Label2.TabIndex = 91
        Me.Label2.Text = "X"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(429, 148)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(15, 14)
        Me.Label3.TabIndex = 93
        Me.Label3.Text = "Y"
        '
        'txtCooY
        '
        Me.txtCooY.Location = New System.Drawing.Point(450, 145)
        Me.txtCooY.Name = "txtCooY"
        Me.txtCooY.Size = New System.Drawing.Size(83, 21)
        Me.txtCooY.TabIndex = 92
        Me.txtCooY.Text = "0.0"
        Me.txtCooY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(429, 175)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(15, 14)
        Me.Label4.TabIndex = 95
        Me.Label4.Text = "Z"
        '
        'txtCooZ
        '
        Me.txtCooZ.Location = New System.Drawing.Point(450, 172)
        Me.txtCooZ.Name = "txtCooZ"
        Me.txtCooZ.Size = New System.Drawing.Size(83, 21)
        Me.txtCooZ.TabIndex = 94
        Me.txtCooZ.Text = "0.0"
        Me.txtCooZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(429, 202)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(10, 14)
        Me.Label5.TabIndex = 97
        Me.Label5.Text = "i"
        '
        'txtCooI
        '
        Me.txtCooI.Location = New System.Drawing.Point(450, 199)
        Me.txtCooI.Name = "txtCooI"
        Me.txtCooI.Size = New System.Drawing.Size(83, 21)
        Me.txtCooI.TabIndex = 96
        Me.txtCooI.Text = "0.0"
        Me.txtCooI.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(429, 229)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(10, 14)
        Me.Label6.TabIndex = 99
        Me.Label6.Text = "j"
        '
        'txtCooJ
        '
        Me.txtCooJ.Location = New System.Drawing.Point(450, 226)
        Me.txtCooJ.Name = "txtCooJ"
        Me.txtCooJ.Size = New System.Drawing.Size(83, 21)
        Me.txtCooJ.TabIndex = 98
        Me.txtCooJ.Text = "0.0"
        Me.txtCooJ.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(429, 256)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(13, 14)
        Me.Label7.TabIndex = 101
        Me.Label7.Text = "k"
        '
        'txtCooK
        '
        Me.txtCooK.Location = New System.Drawing.Point(450, 253)
        Me.txtCooK.Name = "txtCooK"
        Me.txtCooK.Size = New System.Drawing.Size(83, 21)
        Me.txtCooK.TabIndex = 100
        Me.txtCooK.Text = "0.0"
        Me.txtCooK.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPgmCurrent
        '
        Me.txtPgmCurrent.Location = New System.Drawing.Point(12, 253)
        Me.txtPgmCurrent.Name = "txtPgmCurrent"
        Me.txtPgmCurrent.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.txtPgmCurrent.Size = New System.Drawing.Size(405, 21)
        Me.txtPgmCurrent.TabIndex = 102
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "APT File(*.APT)|*.APT|全てのファイル(*.*)|*.*"
        Me.OpenFileDialog1.Title = "プログラム選択"
        '
        'SaveFileDialog1
        '
        '
        'lblFname
        '
        Me.lblFname.AutoSize = True
        Me.lblFname.Location = New System.Drawing.Point(78, 9)
        Me.lblFname.Name = "lblFname"
        Me.lblFname.Size = New System.Drawing.Size(76, 14)
        Me.lblFname.TabIndex = 103
        Me.lblFname.Text = "sample.APT"
        '
        'frmPgmMode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(586, 341)
        Me.Controls.Add(Me.lblFname)
        Me.Controls.Add(Me.txtPgmCurrent)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtCooK)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtCooJ)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtCooI)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtCooZ)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtCooY)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtCooX)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.txtManualControl)
        Me.Controls.Add(Me.btnRun)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnLoad)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtPgm)
        Me.Controls.Add(Me.btnReturn)
        Me.Name = "frmPgmMode"
        Me.Text = "プログラム　パネル"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnReturn As System.Windows.Forms.Button
    Friend WithEvents txtPgm As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents txtManualControl As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtCooX As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCooY As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCooZ As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCooI As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtCooJ As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtCooK As System.Windows.Forms.TextBox
    Friend WithEvents txtPgmCurrent As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents lblFname As System.Windows.Forms.Label
End Class
