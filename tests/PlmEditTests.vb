Imports edu_arm1_vb

''' <summary>
''' Both tests change the shared calibration table frmUtils.servo_st_en and put a cloned copy back
''' in Finally, so later tests see the shipped values; Clone copies every Double of the array.
''' </summary>
Public Class PlmEditTests
    Private Shared ReadOnly Property Editor As frmPlmEdit
        Get
            Return Global.edu_arm1_vb.My.Forms.frmPlmEdit
        End Get
    End Property

    ''' <summary>
    ''' The six boxes in the order of the table's last index: left angle, left raw, mid angle, mid
    ''' raw, right angle, right raw.
    ''' </summary>
    Private Shared Function Row() As String()
        Return {Editor.txtLeftDeg.Text, Editor.txtLeftRaw.Text, Editor.txtMidDeg.Text, Editor.txtMidRaw.Text, Editor.txtRightDeg.Text, Editor.txtRightRaw.Text}
    End Function

    <Fact>
    Public Sub ChoosingAJoint_ShowsItsRow()
        Ui.OpenPanel()
        Dim calibration As Double(,,) = CType(frmUtils.servo_st_en.Clone(), Double(,,))
        Try
            Ui.Run(Sub()
                       Dim values As Double() = {-80, 9900, 5, 7400, 85, 4800}
                       For i As Integer = 0 To 5
                           frmUtils.servo_st_en(0, 2, i) = values(i)
                       Next
                       Editor.cmbJointSelect.SelectedIndex = 0
                       ' Selecting 0 first makes the index really change, so the editor refills
                       ' its boxes from the row just written for joint 2.
                       Editor.cmbJointSelect.SelectedIndex = 2
                       Assert.Equal({"-80", "9900", "5", "7400", "85", "4800"}, Row())
                       Editor.cmbJointSelect.SelectedIndex = 1
                       ' Joint 1 keeps the shipped row: −90° → 10056, 0° → 7500, 90° → 4744.
                       Assert.Equal({"-90", "10056", "0", "7500", "90", "4744"}, Row())
                   End Sub)
        Finally
            frmUtils.servo_st_en = calibration
        End Try
    End Sub

    <Fact>
    Public Sub Arrows_ShiftOrSlope_ChangeTheCalibrationAndTheJointsPanelBox()
        Ui.OpenPanel()
        Dim calibration As Double(,,) = CType(frmUtils.servo_st_en.Clone(), Double(,,))
        Try
            Ui.Run(Sub()
                       Dim panel As frmUtils = Global.edu_arm1_vb.My.Forms.frmUtils
                       ' The panel shows raw units, so its joint box can be compared with the
                       ' table's raw values.
                       panel.radioRaw.Checked = True
                       Editor.cmbJointSelect.SelectedIndex = 0
                       ' Going through 0 forces a change to joint 1 even if it was already
                       ' selected.
                       Editor.cmbJointSelect.SelectedIndex = 1
                       Editor.radioShift.Checked = True
                       Editor.radioMid.Checked = True
                       Editor.txtShiftDiff.Text = "15"
                       ' Shift steps are 15 raw units, slope steps 2% of a side's span.
                       Editor.txtProportionDiff.Text = "2"

                       ' → moves all three toward the right raw, which is the smaller here.
                       Ui.Click(Editor.btnUp_S)
                       ' Each raw falls by 15: 10056 → 10041, 7500 → 7485, 4744 → 4729, and the
                       ' new mid raw reaches the panel's box.
                       Assert.Equal({10041.0, 7485.0, 4729.0}, {frmUtils.servo_st_en(0, 1, 1), frmUtils.servo_st_en(0, 1, 3), frmUtils.servo_st_en(0, 1, 5)})
                       Assert.Equal("7485", panel.TextBox2.Text)
                       ' The editor also selects the panel's button for the joint being edited.
                       Assert.True(panel.RadioButton2.Checked)
                       Ui.Click(Editor.btnDown_S)
                       ' ← undoes the shift, bringing back the shipped row.
                       Assert.Equal({10056.0, 7500.0, 4744.0}, {frmUtils.servo_st_en(0, 1, 1), frmUtils.servo_st_en(0, 1, 3), frmUtils.servo_st_en(0, 1, 5)})

                       ' ← steepens the left end by 2% of its span: 10056 + 2556 × 0.02.
                       Editor.radioProportion.Checked = True
                       Editor.radioLeft.Checked = True
                       Ui.Click(Editor.btnDown_S)
                       ' 10056 + 51.12 = 10107.12 is kept as the whole number 10107, which also
                       ' shows in the panel.
                       Assert.Equal(10107.0, frmUtils.servo_st_en(0, 1, 1))
                       Assert.Equal("10107", panel.TextBox2.Text)
                       ' → steepens the right end: 4744 − 2756 × 0.02.
                       Editor.radioRight.Checked = True
                       Ui.Click(Editor.btnUp_S)
                       ' 4744 − 55.12 = 4688.88 is kept as 4689, and the mid raw stays 7500: only
                       ' the chosen end moves.
                       Assert.Equal(4689.0, frmUtils.servo_st_en(0, 1, 5))
                       Assert.Equal(7500.0, frmUtils.servo_st_en(0, 1, 3))
                       Assert.Equal("4689", panel.TextBox2.Text)
                   End Sub)
        Finally
            frmUtils.servo_st_en = calibration
        End Try
    End Sub
End Class
