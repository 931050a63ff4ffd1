<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUtils
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnReturn = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnGenerateNeutralData = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnReload = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnPlmSave = New System.Windows.Forms.Button
        Me.btnPlmLoad = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtCooZ = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtCooY = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtCooX = New System.Windows.Forms.TextBox
        Me.btnTest = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnPgmMode = New System.Windows.Forms.Button
        Me.chkMoveSlow = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.radioDeg = New System.Windows.Forms.RadioButton
        Me.radioRaw = New System.Windows.Forms.RadioButton
        Me.btnPassive = New System.Windows.Forms.Button
        Me.btnSendData = New System.Windows.Forms.Button
        Me.btnDown_L = New System.Windows.Forms.Button
        Me.btnUp_L = New System.Windows.Forms.Button
        Me.btnDown_S = New System.Windows.Forms.Button
        Me.btnUp_S = New System.Windows.Forms.Button
        Me.RadioButton8 = New System.Windows.Forms.RadioButton
        Me.RadioButton7 = New System.Windows.Forms.RadioButton
        Me.RadioButton6 = New System.Windows.Forms.RadioButton
        Me.RadioButton5 = New System.Windows.Forms.RadioButton
        Me.RadioButton4 = New System.Windows.Forms.RadioButton
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.TextBox7 = New System.Windows.Forms.TextBox
        Me.TextBox8 = New System.Windows.Forms.TextBox
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnReturn
        '
        Me.btnReturn.Location = New System.Drawing.Point(479, 279)
        Me.btnReturn.Name = "btnReturn"
        Me.btnReturn.Size = New System.Drawing.Size(57, 32)
        Me.btnReturn.TabIndex = 1
        Me.btnReturn.Text = "戻　る"
        Me.btnReturn.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnGenerateNeutralData)
        Me.GroupBox2.Controls.Add(Me.btnSave)
        Me.GroupBox2.Controls.Add(Me.btnReload)
        Me.GroupBox2.Location = New System.Drawing.Point(411, 9)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(129, 90)
        Me.GroupBox2.TabIndex = 86
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "中立位置ファイル"
        '
        'btnGenerateNeutralData
        '
        Me.btnGenerateNeutralData.Location = New System.Drawing.Point(3, 51)
        Me.btnGenerateNeutralData.Name = "btnGenerateNeutralData"
        Me.btnGenerateNeutralData.Size = New System.Drawing.Size(57, 29)
        Me.btnGenerateNeutralData.TabIndex = 85
        Me.btnGenerateNeutralData.Text = "生成"
        Me.btnGenerateNeutralData.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(67, 15)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(57, 29)
        Me.btnSave.TabIndex = 84
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnReload
        '
        Me.btnReload.Location = New System.Drawing.Point(3, 15)
        Me.btnReload.Name = "btnReload"
        Me.btnReload.Size = New System.Drawing.Size(57, 29)
        Me.btnReload.TabIndex = 83
        Me.btnReload.Text = "ReLoad"
        Me.btnReload.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnPlmSave)
        Me.GroupBox3.Controls.Add(Me.btnPlmLoad)
        Me.GroupBox3.Location = New System.Drawing.Point(411, 105)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(124, 56)
        Me.GroupBox3.TabIndex = 87
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "関節パラメータファイル"
        '
        'btnPlmSave
        '
        Me.btnPlmSave.Location = New System.Drawing.Point(65, 18)
        Me.btnPlmSave.Name = "btnPlmSave"
        Me.btnPlmSave.Size = New System.Drawing.Size(57, 29)
        Me.btnPlmSave.TabIndex = 86
        Me.btnPlmSave.Text = "Save"
        Me.btnPlmSave.UseVisualStyleBackColor = True
        '
        'btnPlmLoad
        '
        Me.btnPlmLoad.Location = New System.Drawing.Point(2, 18)
        Me.btnPlmLoad.Name = "btnPlmLoad"
        Me.btnPlmLoad.Size = New System.Drawing.Size(57, 29)
        Me.btnPlmLoad.TabIndex = 85
        Me.btnPlmLoad.Text = "Load"
        Me.btnPlmLoad.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(414, 222)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(12, 12)
        Me.Label4.TabIndex = 106
        Me.Label4.Text = "Z"
        '
        'txtCooZ
        '
        Me.txtCooZ.Location = New System.Drawing.Point(432, 219)
        Me.txtCooZ.Name = "txtCooZ"
        Me.txtCooZ.Size = New System.Drawing.Size(72, 19)
        Me.txtCooZ.TabIndex = 105
        Me.txtCooZ.Text = "120.0"
        Me.txtCooZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(414, 199)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(12, 12)
        Me.Label3.TabIndex = 104
        Me.Label3.Text = "Y"
        '
        'txtCooY
        '
        Me.txtCooY.Location = New System.Drawing.Point(432, 196)
        Me.txtCooY.Name = "txtCooY"
        Me.txtCooY.Size = New System.Drawing.Size(72, 19)
        Me.txtCooY.TabIndex = 103
        Me.txtCooY.Text = "0.0"
        Me.txtCooY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(414, 176)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(12, 12)
        Me.Label2.TabIndex = 102
        Me.Label2.Text = "X"
        '
        'txtCooX
        '
        Me.txtCooX.Location = New System.Drawing.Point(432, 173)
        Me.txtCooX.Name = "txtCooX"
        Me.txtCooX.Size = New System.Drawing.Size(72, 19)
        Me.txtCooX.TabIndex = 101
        Me.txtCooX.Text = "140.0"
        Me.txtCooX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnTest
        '
        Me.btnTest.Location = New System.Drawing.Point(415, 243)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Size = New System.Drawing.Size(57, 29)
        Me.btnTest.TabIndex = 107
        Me.btnTest.Text = "Test"
        Me.btnTest.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackgroundImage = My.Resources.Resources.joint_image
        Me.GroupBox1.Controls.Add(Me.btnPgmMode)
        Me.GroupBox1.Controls.Add(Me.chkMoveSlow)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.btnPassive)
        Me.GroupBox1.Controls.Add(Me.btnSendData)
        Me.GroupBox1.Controls.Add(Me.btnDown_L)
        Me.GroupBox1.Controls.Add(Me.btnUp_L)
        Me.GroupBox1.Controls.Add(Me.btnDown_S)
        Me.GroupBox1.Controls.Add(Me.btnUp_S)
        Me.GroupBox1.Controls.Add(Me.RadioButton8)
        Me.GroupBox1.Controls.Add(Me.RadioButton7)
        Me.GroupBox1.Controls.Add(Me.RadioButton6)
        Me.GroupBox1.Controls.Add(Me.RadioButton5)
        Me.GroupBox1.Controls.Add(Me.RadioButton4)
        Me.GroupBox1.Controls.Add(Me.RadioButton3)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Controls.Add(Me.TextBox5)
        Me.GroupBox1.Controls.Add(Me.TextBox6)
        Me.GroupBox1.Controls.Add(Me.TextBox7)
        Me.GroupBox1.Controls.Add(Me.TextBox8)
        Me.GroupBox1.Controls.Add(Me.TextBox4)
        Me.GroupBox1.Controls.Add(Me.TextBox3)
        Me.GroupBox1.Controls.Add(Me.TextBox2)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(397, 298)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "サーボパネル"
        '
        'btnPgmMode
        '
        Me.btnPgmMode.Location = New System.Drawing.Point(309, 255)
        Me.btnPgmMode.Name = "btnPgmMode"
        Me.btnPgmMode.Size = New System.Drawing.Size(56, 32)
        Me.btnPgmMode.TabIndex = 108
        Me.btnPgmMode.Text = "ＰＧＭ"
        Me.btnPgmMode.UseVisualStyleBackColor = True
        '
        'chkMoveSlow
        '
        Me.chkMoveSlow.AutoSize = True
        Me.chkMoveSlow.Location = New System.Drawing.Point(145, 253)
        Me.chkMoveSlow.Name = "chkMoveSlow"
        Me.chkMoveSlow.Size = New System.Drawing.Size(64, 16)
        Me.chkMoveSlow.TabIndex = 100
        Me.chkMoveSlow.Text = "補間ON"
        Me.chkMoveSlow.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.radioDeg)
        Me.GroupBox4.Controls.Add(Me.radioRaw)
        Me.GroupBox4.Location = New System.Drawing.Point(231, 213)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(70, 72)
        Me.GroupBox4.TabIndex = 86
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "入力単位"
        '
        'radioDeg
        '
        Me.radioDeg.AutoSize = True
        Me.radioDeg.Location = New System.Drawing.Point(12, 40)
        Me.radioDeg.Name = "radioDeg"
        Me.radioDeg.Size = New System.Drawing.Size(47, 16)
        Me.radioDeg.TabIndex = 1
        Me.radioDeg.Text = "角度"
        Me.radioDeg.UseVisualStyleBackColor = True
        '
        'radioRaw
        '
        Me.radioRaw.AutoSize = True
        Me.radioRaw.Location = New System.Drawing.Point(12, 20)
        Me.radioRaw.Name = "radioRaw"
        Me.radioRaw.Size = New System.Drawing.Size(45, 16)
        Me.radioRaw.TabIndex = 0
        Me.radioRaw.Text = "Raw"
        Me.radioRaw.UseVisualStyleBackColor = True
        '
        'btnPassive
        '
        Me.btnPassive.Location = New System.Drawing.Point(245, 169)
        Me.btnPassive.Name = "btnPassive"
        Me.btnPassive.Size = New System.Drawing.Size(57, 32)
        Me.btnPassive.TabIndex = 81
        Me.btnPassive.Text = "脱　力"
        Me.btnPassive.UseVisualStyleBackColor = True
        '
        'btnSendData
        '
        Me.btnSendData.Location = New System.Drawing.Point(309, 169)
        Me.btnSendData.Name = "btnSendData"
        Me.btnSendData.Size = New System.Drawing.Size(57, 32)
        Me.btnSendData.TabIndex = 78
        Me.btnSendData.Text = "送信"
        Me.btnSendData.UseVisualStyleBackColor = True
        '
        'btnDown_L
        '
        Me.btnDown_L.Location = New System.Drawing.Point(309, 131)
        Me.btnDown_L.Name = "btnDown_L"
        Me.btnDown_L.Size = New System.Drawing.Size(57, 32)
        Me.btnDown_L.TabIndex = 76
        Me.btnDown_L.Text = "▽"
        Me.btnDown_L.UseVisualStyleBackColor = True
        '
        'btnUp_L
        '
        Me.btnUp_L.Location = New System.Drawing.Point(309, 18)
        Me.btnUp_L.Name = "btnUp_L"
        Me.btnUp_L.Size = New System.Drawing.Size(57, 32)
        Me.btnUp_L.TabIndex = 75
        Me.btnUp_L.Text = "△"
        Me.btnUp_L.UseVisualStyleBackColor = True
        '
        'btnDown_S
        '
        Me.btnDown_S.Location = New System.Drawing.Point(309, 93)
        Me.btnDown_S.Name = "btnDown_S"
        Me.btnDown_S.Size = New System.Drawing.Size(57, 32)
        Me.btnDown_S.TabIndex = 74
        Me.btnDown_S.Text = "▼"
        Me.btnDown_S.UseVisualStyleBackColor = True
        '
        'btnUp_S
        '
        Me.btnUp_S.Location = New System.Drawing.Point(309, 56)
        Me.btnUp_S.Name = "btnUp_S"
        Me.btnUp_S.Size = New System.Drawing.Size(57, 32)
        Me.btnUp_S.TabIndex = 73
        Me.btnUp_S.Text = "▲"
        Me.btnUp_S.UseVisualStyleBackColor = True
        '
        'RadioButton8
        '
        Me.RadioButton8.AutoSize = True
        Me.RadioButton8.Location = New System.Drawing.Point(68, 257)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(29, 16)
        Me.RadioButton8.TabIndex = 49
        Me.RadioButton8.Text = "7"
        Me.RadioButton8.UseVisualStyleBackColor = True
        Me.RadioButton8.Visible = False
        '
        'RadioButton7
        '
        Me.RadioButton7.AutoSize = True
        Me.RadioButton7.Location = New System.Drawing.Point(68, 232)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(29, 16)
        Me.RadioButton7.TabIndex = 48
        Me.RadioButton7.Text = "6"
        Me.RadioButton7.UseVisualStyleBackColor = True
        Me.RadioButton7.Visible = False
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Location = New System.Drawing.Point(153, 230)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(29, 16)
        Me.RadioButton6.TabIndex = 47
        Me.RadioButton6.Text = "5"
        Me.RadioButton6.UseVisualStyleBackColor = True
        Me.RadioButton6.Visible = False
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(263, 74)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(29, 16)
        Me.RadioButton5.TabIndex = 46
        Me.RadioButton5.Text = "4"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(211, 56)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(29, 16)
        Me.RadioButton4.TabIndex = 45
        Me.RadioButton4.Text = "3"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(166, 21)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(29, 16)
        Me.RadioButton3.TabIndex = 44
        Me.RadioButton3.Text = "2"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(90, 96)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(29, 16)
        Me.RadioButton2.TabIndex = 43
        Me.RadioButton2.Text = "1"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(104, 145)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(29, 16)
        Me.RadioButton1.TabIndex = 42
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "0"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(212, 74)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(46, 19)
        Me.TextBox5.TabIndex = 33
        Me.TextBox5.Text = "1720"
        Me.TextBox5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(102, 230)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(46, 19)
        Me.TextBox6.TabIndex = 34
        Me.TextBox6.Text = "1720"
        Me.TextBox6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox6.Visible = False
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(18, 232)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(46, 19)
        Me.TextBox7.TabIndex = 35
        Me.TextBox7.Text = "1720"
        Me.TextBox7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox7.Visible = False
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(18, 257)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(46, 19)
        Me.TextBox8.TabIndex = 36
        Me.TextBox8.Text = "1720"
        Me.TextBox8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox8.Visible = False
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(160, 56)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(46, 19)
        Me.TextBox4.TabIndex = 32
        Me.TextBox4.Text = "1720"
        Me.TextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(116, 21)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(46, 19)
        Me.TextBox3.TabIndex = 31
        Me.TextBox3.Text = "1720"
        Me.TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(39, 94)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(46, 19)
        Me.TextBox2.TabIndex = 30
        Me.TextBox2.Text = "1720"
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(53, 143)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(46, 19)
        Me.TextBox1.TabIndex = 29
        Me.TextBox1.Text = "1720"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'frmUtils
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(550, 322)
        Me.Controls.Add(Me.btnTest)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.txtCooZ)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.txtCooY)
        Me.Controls.Add(Me.btnReturn)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtCooX)
        Me.Name = "frmUtils"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "関節パラメータ　調整パネル"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents btnPassive As System.Windows.Forms.Button
    Friend WithEvents btnSendData As System.Windows.Forms.Button
    Friend WithEvents btnDown_L As System.Windows.Forms.Button
    Friend WithEvents btnUp_L As System.Windows.Forms.Button
    Friend WithEvents btnDown_S As System.Windows.Forms.Button
    Friend WithEvents btnUp_S As System.Windows.Forms.Button
    Friend WithEvents btnReturn As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnReload As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents radioDeg As System.Windows.Forms.RadioButton
    Friend WithEvents radioRaw As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnPlmSave As System.Windows.Forms.Button
    Friend WithEvents btnPlmLoad As System.Windows.Forms.Button
    Friend WithEvents chkMoveSlow As System.Windows.Forms.CheckBox
    Friend WithEvents btnGenerateNeutralData As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCooZ As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCooY As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCooX As System.Windows.Forms.TextBox
    Friend WithEvents btnTest As System.Windows.Forms.Button
    Friend WithEvents btnPgmMode As System.Windows.Forms.Button
End Class
