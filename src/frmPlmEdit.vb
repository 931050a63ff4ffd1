''' <summary>
''' Edits the per-joint calibration values held in frmUtils.servo_st_en. Choosing a joint in the
''' combo loads its six values (degree and raw for the left, middle and right points) into the text
''' boxes. The two buttons change the raw values, then reflect_st_en writes all six back. In shift
''' mode the buttons move all three raw values by one step; in proportional mode they scale the
''' chosen end point's distance from the middle.
''' </summary>
Public Class frmPlmEdit

    Private Sub btnDown_S_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown_S.Click
        'Left down
        Dim v As Double
        Dim diff As Double
        If radioShift.Checked = True Then
            diff = Val(txtShiftDiff.Text)
            ' The step is negated when left lies above middle, so "down" always moves the three
            ' values toward the left end's side: left 1000, mid 1500, step 10 gives 990; left 2000
            ' gives 2010.
            If (Val(txtLeftRaw.Text) - Val(txtMidRaw.Text)) > 0 Then
                diff = diff * -1
            End If
            txtLeftRaw.Text = Format(Val(txtLeftRaw.Text) - diff)
            txtMidRaw.Text = Format(Val(txtMidRaw.Text) - diff)
            txtRightRaw.Text = Format(Val(txtRightRaw.Text) - diff)
        Else
            If radioLeft.Checked = True Then
                v = Val(txtMidRaw.Text) - Val(txtLeftRaw.Text)  '差分
                ' Example: mid 1500, left 1000, 10 percent gives diff 50 and left 950; right 2000
                ' gives diff 50 and right 1950.
                diff = v * Val(txtProportionDiff.Text) / 100.0
                v = Val(txtLeftRaw.Text) - diff
                txtLeftRaw.Text = Format(v, "#####")
            End If
            If radioRight.Checked = True Then
                v = Val(txtRightRaw.Text) - Val(txtMidRaw.Text)  '差分
                diff = v * Val(txtProportionDiff.Text) / 100.0
                v = Val(txtRightRaw.Text) - diff
                txtRightRaw.Text = Format(v, "#####")
            End If
        End If
        reflect_st_en()
    End Sub

    Private Sub btnUp_S_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp_S.Click
        'Right Up
        Dim v As Double
        Dim diff As Double
        If radioShift.Checked = True Then
            diff = Val(txtShiftDiff.Text)
            ' This mirrors the down button: the step is negated when right lies below middle, so
            ' "up" moves the values toward the right end's side.
            If Val(txtRightRaw.Text) - Val(txtMidRaw.Text) < 0 Then
                diff = diff * -1
            End If
            txtLeftRaw.Text = Format(Val(txtLeftRaw.Text) + diff)
            txtMidRaw.Text = Format(Val(txtMidRaw.Text) + diff)
            txtRightRaw.Text = Format(Val(txtRightRaw.Text) + diff)
        Else
            If radioLeft.Checked = True Then
                v = Val(txtMidRaw.Text) - Val(txtLeftRaw.Text)  '差分
                ' With the same example, the up button gives left 1050 and right 2050.
                diff = v * Val(txtProportionDiff.Text) / 100.0
                v = Val(txtLeftRaw.Text) + diff
                txtLeftRaw.Text = Format(v, "#####")
            End If
            If radioRight.Checked = True Then
                v = Val(txtRightRaw.Text) - Val(txtMidRaw.Text)  '差分
                diff = v * Val(txtProportionDiff.Text) / 100.0
                v = Val(txtRightRaw.Text) + diff
                txtRightRaw.Text = Format(v, "#####")
            End If
        End If
        reflect_st_en()
    End Sub
    ''' <summary>
    ''' Both buttons call this after every change, so the shared array never lags behind the text
    ''' boxes; Val turns non-numeric text into 0.
    ''' </summary>
    Private Sub reflect_st_en()
        Dim rightleft As Integer
        Dim jid As Integer
        Dim bx As Integer

        jid = cmbJointSelect.SelectedIndex
        ' Combo indexes 0 to 10 are side 0 and show in the panel box of the same joint. Indexes 11
        ' and up are side 1 and show in boxes 0 to 10. Example: index 3 gives side 0, joint 3, box 3;
        ' index 14 gives side 1, joint 3, box 3.
        If jid < 11 Then
            rightleft = 0
            bx = jid
        Else
            rightleft = 1
            jid = jid - 11
            bx = jid
        End If
        ' The third index keeps this order: left degree, left raw, middle degree, middle raw,
        ' right degree, right raw.
        frmUtils.servo_st_en(rightleft, jid, 0) = Val(txtLeftDeg.Text)
        frmUtils.servo_st_en(rightleft, jid, 1) = Val(txtLeftRaw.Text)
        frmUtils.servo_st_en(rightleft, jid, 2) = Val(txtMidDeg.Text)
        frmUtils.servo_st_en(rightleft, jid, 3) = Val(txtMidRaw.Text)
        frmUtils.servo_st_en(rightleft, jid, 4) = Val(txtRightDeg.Text)
        frmUtils.servo_st_en(rightleft, jid, 5) = Val(txtRightRaw.Text)
        ' The other form's box is only updated while it shows raw values, and it gets the raw
        ' value of whichever point is selected here.
        If frmUtils.radioRaw.Checked = True Then
            If radioLeft.Checked = True Then
                frmUtils.ar_textbox(bx).Text = txtLeftRaw.Text
            End If
            If radioMid.Checked = True Then
                frmUtils.ar_textbox(bx).Text = txtMidRaw.Text
            End If
            If radioRight.Checked = True Then
                frmUtils.ar_textbox(bx).Text = txtRightRaw.Text
            End If
            frmUtils.ar_radiobutton(bx).Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Uses the same index-to-side mapping as reflect_st_en, but only loads the values into the
    ''' text boxes and writes nothing back.
    ''' </summary>
    Private Sub cmbJointSelect_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbJointSelect.TextChanged
        Dim rightleft As Integer, jid As Integer
        jid = cmbJointSelect.SelectedIndex
        If jid < 11 Then
            rightleft = 0
        Else
            rightleft = 1
            jid = jid - 11
        End If

        txtLeftDeg.Text = frmUtils.servo_st_en(rightleft, jid, 0)
        txtLeftRaw.Text = frmUtils.servo_st_en(rightleft, jid, 1)
        txtMidDeg.Text = frmUtils.servo_st_en(rightleft, jid, 2)
        txtMidRaw.Text = frmUtils.servo_st_en(rightleft, jid, 3)
        txtRightDeg.Text = frmUtils.servo_st_en(rightleft, jid, 4)
        txtRightRaw.Text = frmUtils.servo_st_en(rightleft, jid, 5)

    End Sub

    Private Sub radioProportion_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioProportion.CheckedChanged
        ' The proportional code only changes the left or right point, so the middle point can't be
        ' picked in that mode.
        radioMid.Enabled = False
    End Sub

    Private Sub radioShift_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioShift.CheckedChanged
        radioMid.Enabled = True
    End Sub

End Class
