<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPlmEdit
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.radioShift = New System.Windows.Forms.RadioButton
        Me.radioProportion = New System.Windows.Forms.RadioButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtShiftDiff = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbJointSelect = New System.Windows.Forms.ComboBox
        Me.txtProportionDiff = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.radioRight = New System.Windows.Forms.RadioButton
        Me.radioLeft = New System.Windows.Forms.RadioButton
        Me.txtRightRaw = New System.Windows.Forms.TextBox
        Me.txtRightDeg = New System.Windows.Forms.TextBox
        Me.txtMidRaw = New System.Windows.Forms.TextBox
        Me.txtMidDeg = New System.Windows.Forms.TextBox
        Me.txtLeftRaw = New System.Windows.Forms.TextBox
        Me.txtLeftDeg = New System.Windows.Forms.TextBox
        Me.btnUp_S = New System.Windows.Forms.Button
        Me.btnDown_S = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.radioMid = New System.Windows.Forms.RadioButton
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.radioShift)
        Me.GroupBox1.Controls.Add(Me.radioProportion)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtShiftDiff)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cmbJointSelect)
        Me.GroupBox1.Controls.Add(Me.txtProportionDiff)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(240, 108)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "モード"
        '
        'radioShift
        '
        Me.radioShift.AutoSize = True
        Me.radioShift.Checked = True
        Me.radioShift.Location = New System.Drawing.Point(149, 78)
        Me.radioShift.Name = "radioShift"
        Me.radioShift.Size = New System.Drawing.Size(14, 13)
        Me.radioShift.TabIndex = 120
        Me.radioShift.TabStop = True
        Me.radioShift.UseVisualStyleBackColor = True
        '
        'radioProportion
        '
        Me.radioProportion.AutoSize = True
        Me.radioProportion.Location = New System.Drawing.Point(149, 54)
        Me.radioProportion.Name = "radioProportion"
        Me.radioProportion.Size = New System.Drawing.Size(14, 13)
        Me.radioProportion.TabIndex = 119
        Me.radioProportion.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 14)
        Me.Label4.TabIndex = 118
        Me.Label4.Text = "編集対象ＩＤ"
        '
        'txtShiftDiff
        '
        Me.txtShiftDiff.Location = New System.Drawing.Point(93, 74)
        Me.txtShiftDiff.Margin = New System.Windows.Forms.Padding(4)
        Me.txtShiftDiff.Name = "txtShiftDiff"
        Me.txtShiftDiff.Size = New System.Drawing.Size(53, 21)
        Me.txtShiftDiff.TabIndex = 116
        Me.txtShiftDiff.Text = "15"
        Me.txtShiftDiff.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 77)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(87, 14)
        Me.Label2.TabIndex = 115
        Me.Label2.Text = "シフト量（Raw)"
        '
        'cmbJointSelect
        '
        Me.cmbJointSelect.FormattingEnabled = True
        Me.cmbJointSelect.Location = New System.Drawing.Point(93, 21)
        Me.cmbJointSelect.Name = "cmbJointSelect"
        Me.cmbJointSelect.Size = New System.Drawing.Size(132, 22)
        Me.cmbJointSelect.TabIndex = 113
        '
        'txtProportionDiff
        '
        Me.txtProportionDiff.Location = New System.Drawing.Point(93, 50)
        Me.txtProportionDiff.Margin = New System.Windows.Forms.Padding(4)
        Me.txtProportionDiff.Name = "txtProportionDiff"
        Me.txtProportionDiff.Size = New System.Drawing.Size(53, 21)
        Me.txtProportionDiff.TabIndex = 112
        Me.txtProportionDiff.Text = "2"
        Me.txtProportionDiff.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 14)
        Me.Label1.TabIndex = 111
        Me.Label1.Text = "傾斜変更（%)"
        '
        'radioRight
        '
        Me.radioRight.AutoSize = True
        Me.radioRight.Location = New System.Drawing.Point(174, 77)
        Me.radioRight.Name = "radioRight"
        Me.radioRight.Size = New System.Drawing.Size(14, 13)
        Me.radioRight.TabIndex = 110
        Me.radioRight.UseVisualStyleBackColor = True
        '
        'radioLeft
        '
        Me.radioLeft.AutoSize = True
        Me.radioLeft.Location = New System.Drawing.Point(49, 77)
        Me.radioLeft.Name = "radioLeft"
        Me.radioLeft.Size = New System.Drawing.Size(14, 13)
        Me.radioLeft.TabIndex = 108
        Me.radioLeft.UseVisualStyleBackColor = True
        '
        'txtRightRaw
        '
        Me.txtRightRaw.Location = New System.Drawing.Point(150, 49)
        Me.txtRightRaw.Margin = New System.Windows.Forms.Padding(4)
        Me.txtRightRaw.Name = "txtRightRaw"
        Me.txtRightRaw.Size = New System.Drawing.Size(53, 21)
        Me.txtRightRaw.TabIndex = 107
        Me.txtRightRaw.Text = "4744"
        Me.txtRightRaw.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRightDeg
        '
        Me.txtRightDeg.Location = New System.Drawing.Point(150, 21)
        Me.txtRightDeg.Margin = New System.Windows.Forms.Padding(4)
        Me.txtRightDeg.Name = "txtRightDeg"
        Me.txtRightDeg.Size = New System.Drawing.Size(53, 21)
        Me.txtRightDeg.TabIndex = 106
        Me.txtRightDeg.Text = "90.0"
        Me.txtRightDeg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMidRaw
        '
        Me.txtMidRaw.Location = New System.Drawing.Point(89, 49)
        Me.txtMidRaw.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMidRaw.Name = "txtMidRaw"
        Me.txtMidRaw.Size = New System.Drawing.Size(53, 21)
        Me.txtMidRaw.TabIndex = 105
        Me.txtMidRaw.Text = "7500"
        Me.txtMidRaw.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMidDeg
        '
        Me.txtMidDeg.Location = New System.Drawing.Point(89, 21)
        Me.txtMidDeg.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMidDeg.Name = "txtMidDeg"
        Me.txtMidDeg.Size = New System.Drawing.Size(53, 21)
        Me.txtMidDeg.TabIndex = 104
        Me.txtMidDeg.Text = "0.0"
        Me.txtMidDeg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLeftRaw
        '
        Me.txtLeftRaw.Location = New System.Drawing.Point(28, 50)
        Me.txtLeftRaw.Margin = New System.Windows.Forms.Padding(4)
        Me.txtLeftRaw.Name = "txtLeftRaw"
        Me.txtLeftRaw.Size = New System.Drawing.Size(53, 21)
        Me.txtLeftRaw.TabIndex = 103
        Me.txtLeftRaw.Text = "10056"
        Me.txtLeftRaw.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLeftDeg
        '
        Me.txtLeftDeg.Location = New System.Drawing.Point(28, 21)
        Me.txtLeftDeg.Margin = New System.Windows.Forms.Padding(4)
        Me.txtLeftDeg.Name = "txtLeftDeg"
        Me.txtLeftDeg.Size = New System.Drawing.Size(53, 21)
        Me.txtLeftDeg.TabIndex = 102
        Me.txtLeftDeg.Text = "-90.0"
        Me.txtLeftDeg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnUp_S
        '
        Me.btnUp_S.Location = New System.Drawing.Point(123, 97)
        Me.btnUp_S.Margin = New System.Windows.Forms.Padding(4)
        Me.btnUp_S.Name = "btnUp_S"
        Me.btnUp_S.Size = New System.Drawing.Size(66, 37)
        Me.btnUp_S.TabIndex = 74
        Me.btnUp_S.Text = "→"
        Me.btnUp_S.UseVisualStyleBackColor = True
        '
        'btnDown_S
        '
        Me.btnDown_S.Location = New System.Drawing.Point(49, 97)
        Me.btnDown_S.Margin = New System.Windows.Forms.Padding(4)
        Me.btnDown_S.Name = "btnDown_S"
        Me.btnDown_S.Size = New System.Drawing.Size(66, 37)
        Me.btnDown_S.TabIndex = 75
        Me.btnDown_S.Text = "←"
        Me.btnDown_S.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtLeftDeg)
        Me.GroupBox2.Controls.Add(Me.btnUp_S)
        Me.GroupBox2.Controls.Add(Me.btnDown_S)
        Me.GroupBox2.Controls.Add(Me.txtLeftRaw)
        Me.GroupBox2.Controls.Add(Me.txtMidDeg)
        Me.GroupBox2.Controls.Add(Me.txtMidRaw)
        Me.GroupBox2.Controls.Add(Me.txtRightDeg)
        Me.GroupBox2.Controls.Add(Me.txtRightRaw)
        Me.GroupBox2.Controls.Add(Me.radioRight)
        Me.GroupBox2.Controls.Add(Me.radioLeft)
        Me.GroupBox2.Controls.Add(Me.radioMid)
        Me.GroupBox2.Location = New System.Drawing.Point(258, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(234, 161)
        Me.GroupBox2.TabIndex = 76
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "数値"
        '
        'radioMid
        '
        Me.radioMid.AutoSize = True
        Me.radioMid.Checked = True
        Me.radioMid.Location = New System.Drawing.Point(111, 77)
        Me.radioMid.Name = "radioMid"
        Me.radioMid.Size = New System.Drawing.Size(14, 13)
        Me.radioMid.TabIndex = 109
        Me.radioMid.TabStop = True
        Me.radioMid.UseVisualStyleBackColor = True
        '
        'frmPlmEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(516, 218)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmPlmEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "関節パラメータ編集"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbJointSelect As System.Windows.Forms.ComboBox
    Friend WithEvents txtProportionDiff As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents radioRight As System.Windows.Forms.RadioButton
    Friend WithEvents radioLeft As System.Windows.Forms.RadioButton
    Friend WithEvents txtRightRaw As System.Windows.Forms.TextBox
    Friend WithEvents txtRightDeg As System.Windows.Forms.TextBox
    Friend WithEvents txtMidRaw As System.Windows.Forms.TextBox
    Friend WithEvents txtMidDeg As System.Windows.Forms.TextBox
    Friend WithEvents txtLeftRaw As System.Windows.Forms.TextBox
    Friend WithEvents txtLeftDeg As System.Windows.Forms.TextBox
    Friend WithEvents btnUp_S As System.Windows.Forms.Button
    Friend WithEvents txtShiftDiff As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnDown_S As System.Windows.Forms.Button
    Friend WithEvents radioShift As System.Windows.Forms.RadioButton
    Friend WithEvents radioProportion As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents radioMid As System.Windows.Forms.RadioButton
End Class
