<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.components = New System.ComponentModel.Container
        Me.Label2 = New System.Windows.Forms.Label
        Me.comboSIO1 = New System.Windows.Forms.ComboBox
        Me.btnComSwitch = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.btnUtils = New System.Windows.Forms.Button
        Me.comboBaudRate = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 29)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 14)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Main CPU"
        '
        'comboSIO1
        '
        Me.comboSIO1.AutoCompleteCustomSource.AddRange(New String() {"38400", "19200"})
        Me.comboSIO1.FormattingEnabled = True
        Me.comboSIO1.Location = New System.Drawing.Point(80, 26)
        Me.comboSIO1.Margin = New System.Windows.Forms.Padding(4)
        Me.comboSIO1.Name = "comboSIO1"
        Me.comboSIO1.Size = New System.Drawing.Size(84, 22)
        Me.comboSIO1.TabIndex = 39
        Me.comboSIO1.Text = "COM6"
        '
        'btnComSwitch
        '
        Me.btnComSwitch.Location = New System.Drawing.Point(260, 21)
        Me.btnComSwitch.Margin = New System.Windows.Forms.Padding(4)
        Me.btnComSwitch.Name = "btnComSwitch"
        Me.btnComSwitch.Size = New System.Drawing.Size(77, 28)
        Me.btnComSwitch.TabIndex = 40
        Me.btnComSwitch.Text = "接　続"
        Me.btnComSwitch.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(260, 141)
        Me.btnExit.Margin = New System.Windows.Forms.Padding(4)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(71, 36)
        Me.btnExit.TabIndex = 41
        Me.btnExit.Text = "終　了"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'SerialPort1
        '
        Me.SerialPort1.BaudRate = 921600
        Me.SerialPort1.PortName = "COM8"
        Me.SerialPort1.ReadTimeout = 1000
        '
        'btnUtils
        '
        Me.btnUtils.Location = New System.Drawing.Point(178, 140)
        Me.btnUtils.Margin = New System.Windows.Forms.Padding(4)
        Me.btnUtils.Name = "btnUtils"
        Me.btnUtils.Size = New System.Drawing.Size(74, 37)
        Me.btnUtils.TabIndex = 42
        Me.btnUtils.Text = "調　整"
        Me.btnUtils.UseVisualStyleBackColor = True
        '
        'comboBaudRate
        '
        Me.comboBaudRate.AutoCompleteCustomSource.AddRange(New String() {"38400", "19200"})
        Me.comboBaudRate.FormattingEnabled = True
        Me.comboBaudRate.Items.AddRange(New Object() {"9600", "19200", "38400", "115200"})
        Me.comboBaudRate.Location = New System.Drawing.Point(170, 26)
        Me.comboBaudRate.Margin = New System.Windows.Forms.Padding(4)
        Me.comboBaudRate.Name = "comboBaudRate"
        Me.comboBaudRate.Size = New System.Drawing.Size(84, 22)
        Me.comboBaudRate.TabIndex = 43
        Me.comboBaudRate.Text = "38400"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(354, 190)
        Me.Controls.Add(Me.comboBaudRate)
        Me.Controls.Add(Me.btnUtils)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnComSwitch)
        Me.Controls.Add(Me.comboSIO1)
        Me.Controls.Add(Me.Label2)
        Me.Name = "frmMain"
        Me.Text = "edu_arm1_vb Ver1.0"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents comboSIO1 As System.Windows.Forms.ComboBox
    Friend WithEvents btnComSwitch As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents btnUtils As System.Windows.Forms.Button
    Friend WithEvents comboBaudRate As System.Windows.Forms.ComboBox

End Class
