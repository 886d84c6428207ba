' Handles user edits on the gyro time-constant, AV sensor, heading gyro and tilt alarm controls of
' the settings form. Each control's Tag holds its last applied value. An edit is compared against
' that Tag: a changed check box or option turns Blue and enables btnApply, and a match turns it
' Navy and lets DirtyAll decide whether Apply stays enabled. Each time-constant text box is paired
' with a trackbar whose integer Value is ten times the shown number, giving 0.1 steps. In the text
' and check box handlers, Enter validates, clicks Apply and tabs on, and Escape restores the Tag;
' while pubSkipClick is set, most handlers return early, so controls can be filled without being
' marked edited.
Imports System.Math

Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

#Region "Gyro Related"
    ''' <summary>
    ''' Dragging the pitch trackbar only clears the status message and refocuses the form; nothing
    ''' here copies its Value into txtGyroPTC.
    ''' </summary>
    Private Sub trkGyroPTC_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trkGyroPTC.Scroll
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub
    Private Sub txtGyroPTC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGyroPTC.Click
        ' The exit comes first, so no message clearing, focus change or selection happens while
        ' pubSkipClick is set.
        If pubSkipClick Then Exit Sub
        mdiMain.SetMessage(False, "")
        Me.Focus()
        ' Selecting the whole value lets the next keystroke replace it rather than insert into it.
        txtGyroPTC.SelectAll()
    End Sub
    Private Sub txtGyroRTC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGyroRTC.Click
        If pubSkipClick Then Exit Sub
        mdiMain.SetMessage(False, "")
        Me.Focus()
        txtGyroRTC.SelectAll()
    End Sub
    Private Sub txtGyroPTC_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGyroPTC.KeyPress
        'Apply entry if Enter/Return was hit in text. 
        'Leave focus on control as set by LostFocus 
        'or SetFocus prior to firing ApplyDataEntry.
        Const RETURN_KEY As Integer = 13
        Const ESCAPE_KEY As Integer = 27
        ' Asc gives the character code, so 13 is carriage return (Enter) and 27 is Escape; every
        ' other key falls through and is typed normally.
        Select Case Asc(e.KeyChar)
            Case RETURN_KEY
                'Remove Ding and shift focus.
                e.Handled = True
                ' Focus has not left the box yet, so the LostFocus handler is called directly to
                ' range-check, round and sync the trackbar before Apply is clicked. Apply
                ' therefore sees normalized text.
                txtGyroPTC_LostFocus(sender, e)
                btnApply.PerformClick()
                ' Tabbing moves focus to the next control, which raises LostFocus once more on
                ' text that is already normalized.
                SendKeys.Send("{TAB}")
            Case ESCAPE_KEY
                'Restore data on control not applied and reset focus.
                e.Handled = True
                ' Tag holds the last applied text, so Escape discards anything typed since then.
                txtGyroPTC.Text = CType(txtGyroPTC.Tag, String)
                ' The trackbar counts tenths: a Tag of "2.5" gives Value 25. Tag must hold numeric
                ' text inside the trackbar range for this conversion and assignment to succeed.
                trkGyroPTC.Value = txtGyroPTC.Text * 10
                ' Black is the unchanged color for these text boxes; the restored value matches
                ' Tag, so any edit coloring is cleared.
                If txtGyroPTC.ForeColor <> Color.Black Then
                    txtGyroPTC.ForeColor = Color.Black
                End If
                ' Other controls may still hold unapplied edits, so DirtyAll decides Apply rather
                ' than disabling it outright.
                btnApply.Enabled = DirtyAll()
        End Select
    End Sub
    Private Sub txtGyroPTC_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGyroPTC.LostFocus
        ' Enter numeric floating-point or integer values in increments of 0.1 with no wrap.
        Const DB_TYPE As Integer = 1                   '_SINGLE(Integer values internally treated as Single)
        ' Non-numeric text is left in place with no message, no rounding and no trackbar sync.
        If IsNumeric(Me.txtGyroPTC.Text) = False Then Exit Sub
        ' The third argument here is 1, while the TextChanged handler passes SETTINGS_TILTTAB for
        ' the same box.
        ToggleEntry(txtGyroPTC, btnApply, DB_TYPE)
        Dim szSection_Parameter As String = "Pitch Crossover Time Constant"
        ' The range check works in tenths. Typing 0.3 gives 3, and with a Minimum of 5 the message
        ' would read "(0.5 <= x <= ...)" and the text would revert to Tag.
        If txtGyroPTC.Text * 10 < trkGyroPTC.Minimum Then
            mainReportError("Valid numeric value required", szSection_Parameter & ": (" & Format(trkGyroPTC.Minimum * 0.1, "0.0") & " <= x <= " & Format(trkGyroPTC.Maximum * 0.1, "0.0") & ")", REPORT_ERROR)
            ' After a revert, the rounding below runs on the restored Tag text, so Tag must itself
            ' be numeric.
            txtGyroPTC.Text = CType(txtGyroPTC.Tag, String)
        ElseIf txtGyroPTC.Text * 10 > trkGyroPTC.Maximum Then
            mainReportError("Valid numeric value required", szSection_Parameter & ": (" & Format(trkGyroPTC.Minimum * 0.1, "0.0") & " <= x <= " & Format(trkGyroPTC.Maximum * 0.1, "0.0") & ")", REPORT_ERROR)
            txtGyroPTC.Text = CType(txtGyroPTC.Tag, String)
        End If
        ' The value is rounded to one decimal and shown with one decimal and no digit grouping:
        ' 2.46 becomes "2.5". Math.Round rounds halves to even, so 2.25 shows as "2.2".
        txtGyroPTC.Text = FormatNumber(Math.Round(utilCSng(txtGyroPTC.Text), 1), 1, , , TriState.False)
        ' The trackbar is kept in step with the rounded text: "2.5" sets Value 25.
        trkGyroPTC.Value = utilCSng(txtGyroPTC.Text) * 10
    End Sub
    Private Sub txtGyroPTC_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGyroPTC.TextChanged
        If pubSkipClick Then Exit Sub
        ' This runs on every keystroke, so the box is re-marked while typing, before any
        ' validation happens on LostFocus.
        ToggleEntry(txtGyroPTC, btnApply, SETTINGS_TILTTAB)
    End Sub

    Private Sub txtGyroRTC_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGyroRTC.KeyPress
        'Apply entry if Enter/Return was hit in text. 
        'Leave focus on control as set by LostFocus 
        'or SetFocus prior to firing ApplyDataEntry.
        Const RETURN_KEY As Integer = 13
        Const ESCAPE_KEY As Integer = 27
        Select Case Asc(e.KeyChar)
            Case RETURN_KEY
                'Remove Ding and shift focus.
                e.Handled = True
                ' Mirrors the pitch handler: validation runs first, so Apply sees the rounded roll
                ' value.
                txtGyroRTC_LostFocus(sender, e)
                btnApply.PerformClick()
                SendKeys.Send("{TAB}")
            Case ESCAPE_KEY
                'Restore data on control not applied and reset focus.
                e.Handled = True
                ' Restores the roll text from Tag and moves the trackbar to Tag×10.
                txtGyroRTC.Text = CType(txtGyroRTC.Tag, String)
                trkGyroRTC.Value = txtGyroRTC.Text * 10
                If txtGyroRTC.ForeColor <> Color.Black Then
                    txtGyroRTC.ForeColor = Color.Black
                End If
                btnApply.Enabled = DirtyAll()
        End Select
    End Sub
    Private Sub txtGyroRTC_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGyroRTC.LostFocus
        ' Enter numeric floating-point or integer values in increments of 0.1 with no wrap.
        Const DB_TYPE As Integer = 1                   '_SINGLE(Integer values internally treated as Single)
        ' Roll uses the same 0.1-step rules as pitch: non-numeric input is ignored, out-of-range
        ' input reverts to Tag, and the value is rounded to one decimal.
        If IsNumeric(Me.txtGyroRTC.Text) = False Then Exit Sub
        ToggleEntry(txtGyroRTC, btnApply, DB_TYPE)
        Dim szSection_Parameter As String = "Roll Crossover Time Constant"
        If txtGyroRTC.Text * 10 < trkGyroRTC.Minimum Then
            mainReportError("Valid numeric value required", szSection_Parameter & ": (" & Format(trkGyroRTC.Minimum * 0.1, "0.0") & " <= x <= " & Format(trkGyroRTC.Maximum * 0.1, "0.0") & ")", REPORT_ERROR)
            txtGyroRTC.Text = CType(txtGyroRTC.Tag, String)
        ElseIf txtGyroRTC.Text * 10 > trkGyroRTC.Maximum Then
            mainReportError("Valid numeric value required", szSection_Parameter & ": (" & Format(trkGyroRTC.Minimum * 0.1, "0.0") & " <= x <= " & Format(trkGyroRTC.Maximum * 0.1, "0.0") & ")", REPORT_ERROR)
            txtGyroRTC.Text = CType(txtGyroRTC.Tag, String)
        End If
        ' For example, "1.04" becomes "1.0" and sets trkGyroRTC to 10.
        txtGyroRTC.Text = FormatNumber(Math.Round(utilCSng(txtGyroRTC.Text), 1), 1, , , TriState.False)
        trkGyroRTC.Value = utilCSng(txtGyroRTC.Text) * 10
    End Sub
    Private Sub txtGyroRTC_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGyroRTC.TextChanged
        If pubSkipClick Then Exit Sub
        ' Uses the same tab argument as the pitch box.
        ToggleEntry(txtGyroRTC, btnApply, SETTINGS_TILTTAB)
    End Sub
    Private Sub chkPRGyrosEnabled_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkPRGyrosEnabled.KeyPress
        'Apply entry if Enter/Return was hit in text. 
        'Leave focus on control as set by LostFocus 
        'or SetFocus prior to firing ApplyDataEntry.
        Const RETURN_KEY As Integer = 13
        Const ESCAPE_KEY As Integer = 27
        ' Only Enter and Escape are intercepted; other keys, including space, keep their normal
        ' check box behavior.
        Select Case Asc(e.KeyChar)
            Case RETURN_KEY
                'Remove Ding and shift focus.
                e.Handled = True
                btnApply.PerformClick()
                SendKeys.Send("{TAB}")
            Case ESCAPE_KEY
                'Restore data on control not applied and reset focus.
                e.Handled = True
                ' Tag must hold Boolean text such as "True" for this conversion.
                chkPRGyrosEnabled.Checked = CType(chkPRGyrosEnabled.Tag, Boolean)
                ' Navy is the unchanged color for check boxes and option buttons, while Blue marks
                ' an edit.
                If chkPRGyrosEnabled.ForeColor <> Color.Navy Then
                    chkPRGyrosEnabled.ForeColor = Color.Navy
                End If
                btnApply.Enabled = DirtyAll()
        End Select
    End Sub
#End Region

#Region "Tilt Related"
    ''' <summary>
    ''' Clicking the panel or its label takes focus from any text box, which raises that box's
    ''' LostFocus validation.
    ''' </summary>
    Private Sub panAVSensor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles panAVSensor.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub
    Private Sub lblAVSelectSensor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblAVSelectSensor.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Each AV option button keeps its own applied Checked state in Tag. When a different option is
    ''' picked, both the newly checked and the newly cleared buttons raise this kind of event, and
    ''' each compares itself with its own Tag.
    ''' </summary>
    Private Sub optAVAccel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAVAccel.CheckedChanged
        mdiMain.SetMessage(False, "")
        ' The message clearing and refocus run even while pubSkipClick is set, unlike the text box
        ' click handlers.
        Me.Focus()
        If pubSkipClick Then Exit Sub
        Dim blnTagState As Boolean
        ' An empty Tag is treated as the opposite of the current state, so with no applied value
        ' any change counts as an edit.
        If Trim(CType(optAVAccel.Tag, String) & "") = "" Then
            blnTagState = Not (optAVAccel.Checked)
        Else
            blnTagState = CType(optAVAccel.Tag, Boolean)
        End If
        ' For example, if Accel was applied (Tag "True") and the user picks eTilt, Accel is now
        ' False against True and the group turns Blue. Picking Accel again restores a match and
        ' returns the group to Navy.
        If optAVAccel.Checked <> blnTagState Then
            ' All three options share one color because they form one setting.
            If optAVAccel.ForeColor <> Color.Blue Then
                optAVAccel.ForeColor = Color.Blue
                optAVeTilt.ForeColor = Color.Blue
                optAVBoth.ForeColor = Color.Blue
            End If
            btnApply.Enabled = True
        Else
            If optAVAccel.ForeColor <> Color.Navy Then
                optAVAccel.ForeColor = Color.Navy
                optAVeTilt.ForeColor = Color.Navy
                optAVBoth.ForeColor = Color.Navy
            End If
            ' A match with Tag only clears this group's coloring; other edited controls can still
            ' keep Apply enabled through DirtyAll.
            btnApply.Enabled = DirtyAll()
        End If
    End Sub
    Private Sub optAVAccel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles optAVAccel.KeyPress
        'Apply entry if Enter/Return was hit in text. 
        'Leave focus on control as set by LostFocus 
        'or SetFocus prior to setting ApplyDataEntry.
        Const RETURN_KEY As Integer = 13
        ' Option buttons handle only Enter; there is no Escape restore for this group.
        Select Case Asc(e.KeyChar)
            Case RETURN_KEY
                'Remove Ding and shift focus.
                e.Handled = True
                btnApply.PerformClick()
                SendKeys.Send("{TAB}")
        End Select
    End Sub

    Private Sub optAVeTilt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAVeTilt.CheckedChanged
        mdiMain.SetMessage(False, "")
        Me.Focus()
        If pubSkipClick Then Exit Sub
        Dim blnTagState As Boolean
        ' Same Tag rule as optAVAccel: an empty Tag makes any state count as changed.
        If Trim(CType(optAVeTilt.Tag, String) & "") = "" Then
            blnTagState = Not (optAVeTilt.Checked)
        Else
            blnTagState = CType(optAVeTilt.Tag, Boolean)
        End If
        ' Recolors the whole AV group from this button's comparison alone.
        If optAVeTilt.Checked <> blnTagState Then
            If optAVeTilt.ForeColor <> Color.Blue Then
                optAVeTilt.ForeColor = Color.Blue
                optAVAccel.ForeColor = Color.Blue
                optAVBoth.ForeColor = Color.Blue
            End If
            btnApply.Enabled = True
        Else
            If optAVeTilt.ForeColor <> Color.Navy Then
                optAVeTilt.ForeColor = Color.Navy
                optAVAccel.ForeColor = Color.Navy
                optAVBoth.ForeColor = Color.Navy
            End If
            btnApply.Enabled = DirtyAll()
        End If
    End Sub
    Private Sub optAVeTilt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles optAVeTilt.KeyPress
        'Apply entry if Enter/Return was hit in text.
        'Leave focus on control as set by LostFocus 
        'or SetFocus prior to setting ApplyDataEntry.
        Const RETURN_KEY As Integer = 13
        ' Enter applies and moves on, the same as for the other option buttons.
        Select Case Asc(e.KeyChar)
            Case RETURN_KEY
                'Remove Ding and shift focus.
                e.Handled = True
                btnApply.PerformClick()
                SendKeys.Send("{TAB}")
        End Select
    End Sub
#End Region

#Region "Heading Related"
    Private Sub chkHGyroEnabled_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHGyroEnabled.CheckedChanged
        mdiMain.SetMessage(False, "")
        Me.Focus()
        If pubSkipClick Then Exit Sub
        ' Tag is compared as text, so it must be exactly "True" or "False" to match
        ' Checked.ToString().
        If chkHGyroEnabled.Checked.ToString() <> chkHGyroEnabled.Tag Then
            If chkHGyroEnabled.ForeColor <> Color.Blue Then
                chkHGyroEnabled.ForeColor = Color.Blue
            End If
            btnApply.Enabled = True
        Else
            If chkHGyroEnabled.ForeColor <> Color.Navy Then
                chkHGyroEnabled.ForeColor = Color.Navy
            End If
            btnApply.Enabled = DirtyAll()
        End If
        ' The heading time-constant controls are shown only when pubUnits.GyroZInstalled is True,
        ' whatever the check box says.
        txtGyroHTC.Visible = pubUnits.GyroZInstalled
        trkGyroHTC.Visible = pubUnits.GyroZInstalled
        lblGyroHTC.Visible = pubUnits.GyroZInstalled
        lblGyroHTCMin.Visible = pubUnits.GyroZInstalled
        lblGyroHTCMax.Visible = pubUnits.GyroZInstalled
        ' They are enabled only when the Z gyro is installed and heading gyro use is checked.
        ' These lines run only when pubSkipClick is clear, so filling the box with the flag set
        ' leaves them unchanged.
        txtGyroHTC.Enabled = (pubUnits.GyroZInstalled And chkHGyroEnabled.Checked)
        trkGyroHTC.Enabled = (pubUnits.GyroZInstalled And chkHGyroEnabled.Checked)
        lblGyroHTC.Enabled = (pubUnits.GyroZInstalled And chkHGyroEnabled.Checked)
        lblGyroHTCMin.Enabled = (pubUnits.GyroZInstalled And chkHGyroEnabled.Checked)
        lblGyroHTCMax.Enabled = (pubUnits.GyroZInstalled And chkHGyroEnabled.Checked)
    End Sub
    Private Sub chkHGyroEnabled_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkHGyroEnabled.KeyPress
        'Apply entry if Enter/Return was hit in text. 
        'Leave focus on control as set by LostFocus 
        'or SetFocus prior to firing ApplyDataEntry.
        Const RETURN_KEY As Integer = 13
        Const ESCAPE_KEY As Integer = 27
        Select Case Asc(e.KeyChar)
            Case RETURN_KEY
                'Remove Ding and shift focus.
                e.Handled = True
                btnApply.PerformClick()
                SendKeys.Send("{TAB}")
            Case ESCAPE_KEY
                'Restore data on control not applied and reset focus.
                e.Handled = True
                ' Setting Checked from Tag raises CheckedChanged, which recomputes coloring and
                ' the heading control visibility from the restored state.
                chkHGyroEnabled.Checked = CType(chkHGyroEnabled.Tag, Boolean)
                If chkHGyroEnabled.ForeColor <> Color.Navy Then
                    chkHGyroEnabled.ForeColor = Color.Navy
                End If
                btnApply.Enabled = DirtyAll()
        End Select
    End Sub

    Private Sub lblGyroHTC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblGyroHTC.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub
    Private Sub txtGyroHTC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGyroHTC.Click
        If pubSkipClick Then Exit Sub
        mdiMain.SetMessage(False, "")
        Me.Focus()
        txtGyroHTC.SelectAll()
    End Sub
    Private Sub txtGyroHTC_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGyroHTC.KeyPress
        'Apply entry if Enter/Return was hit in text. 
        'Leave focus on control as set by LostFocus 
        'or SetFocus prior to firing ApplyDataEntry.
        Const RETURN_KEY As Integer = 13
        Const ESCAPE_KEY As Integer = 27
        Select Case Asc(e.KeyChar)
            Case RETURN_KEY
                'Remove Ding and shift focus.
                e.Handled = True
                ' Validates and rounds the heading value before Apply is clicked, as in the pitch
                ' box.
                txtGyroHTC_LostFocus(sender, e)
                btnApply.PerformClick()
                SendKeys.Send("{TAB}")
            Case ESCAPE_KEY
                'Restore data on control not applied and reset focus.
                e.Handled = True
                txtGyroHTC.Text = CType(txtGyroHTC.Tag, String)
                ' Restores the heading trackbar to Tag×10, for example "4.0" gives 40.
                trkGyroHTC.Value = txtGyroHTC.Text * 10
                If txtGyroHTC.ForeColor <> Color.Black Then
                    txtGyroHTC.ForeColor = Color.Black
                End If
                btnApply.Enabled = DirtyAll()
        End Select
    End Sub
    ''' <summary>
    ''' The heading box passes 0 to ToggleEntry here, where pitch and roll pass 1.
    ''' </summary>
    Private Sub txtGyroHTC_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGyroHTC.LostFocus
        ' Enter numeric floating-point or integer values in increments of 0.1 with no wrap.
        Const DB_TYPE As Integer = 0
        If IsNumeric(Me.txtGyroHTC.Text) = False Then Exit Sub
        ToggleEntry(txtGyroHTC, btnApply, DB_TYPE)
        Dim szSection_Parameter As String = "Heading Crossover Time Constant"
        ' Same tenths range check as pitch: input below Minimum/10 or above Maximum/10 is reported
        ' and reverted to Tag.
        If txtGyroHTC.Text * 10 < trkGyroHTC.Minimum Then
            mainReportError("Valid numeric value required", szSection_Parameter & ": (" & Format(trkGyroHTC.Minimum * 0.1, "0.0") & " <= x <= " & Format(trkGyroHTC.Maximum * 0.1, "0.0") & ")", REPORT_ERROR)
            txtGyroHTC.Text = CType(txtGyroHTC.Tag, String)
        ElseIf txtGyroHTC.Text * 10 > trkGyroHTC.Maximum Then
            mainReportError("Valid numeric value required", szSection_Parameter & ": (" & Format(trkGyroHTC.Minimum * 0.1, "0.0") & " <= x <= " & Format(trkGyroHTC.Maximum * 0.1, "0.0") & ")", REPORT_ERROR)
            txtGyroHTC.Text = CType(txtGyroHTC.Tag, String)
        End If
        txtGyroHTC.Text = FormatNumber(Math.Round(utilCSng(txtGyroHTC.Text), 1), 1, , , TriState.False)
        trkGyroHTC.Value = utilCSng(txtGyroHTC.Text) * 10
    End Sub
    Private Sub txtGyroHTC_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGyroHTC.TextChanged
        If pubSkipClick Then Exit Sub
        ' The heading box is marked with the general tab argument, not the tilt one.
        ToggleEntry(txtGyroHTC, btnApply, SETTINGS_GENERALTAB)
    End Sub

    Private Sub lblGyroHTCMin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblGyroHTCMin.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub
    Private Sub lblGyroHTCMax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblGyroHTCMax.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub
    ''' <summary>
    ''' When the trackbar has focus, Enter copies its position into the text box and applies it, and
    ''' Escape returns both to Tag.
    ''' </summary>
    Private Sub trkGyroHTC_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles trkGyroHTC.KeyPress
        mdiMain.SetMessage(False, "")
        Me.Focus()
        'Apply entry if Enter/Return was hit in text. 
        'Leave focus on control as set by LostFocus 
        'or SetFocus prior to firing ApplyDataEntry.
        Const RETURN_KEY As Integer = 13
        Const ESCAPE_KEY As Integer = 27
        Select Case Asc(e.KeyChar)
            Case RETURN_KEY
                'Remove Ding and shift focus.
                e.Handled = True
                ' Division by 10 is floating-point here, so Value 37 becomes "3.7".
                txtGyroHTC.Text = FormatNumber(Math.Round(trkGyroHTC.Value / 10, 1), 1, , , TriState.False)
                ToggleEntry(txtGyroHTC, btnApply, SETTINGS_GENERALTAB)
                btnApply.PerformClick()
                SendKeys.Send("{TAB}")
            Case ESCAPE_KEY
                'Restore data on control not applied and reset focus.
                e.Handled = True
                ' Unlike the text box's Escape, Tag is first rounded and reformatted, so a Tag
                ' like "3.75" shows one decimal before the trackbar is set.
                txtGyroHTC.Text = FormatNumber(Math.Round(utilCSng(CType(txtGyroHTC.Tag, String)), 1), 1, , , TriState.False)
                trkGyroHTC.Value = txtGyroHTC.Text * 10
                If txtGyroHTC.ForeColor <> Color.Black Then
                    txtGyroHTC.ForeColor = Color.Black
                End If
                btnApply.Enabled = DirtyAll()
        End Select
    End Sub
    ''' <summary>
    ''' The text box is updated only when the mouse is released, not while dragging. Arrow-key moves
    ''' on the trackbar are synced only when Enter is pressed.
    ''' </summary>
    Private Sub trkGyroHTC_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trkGyroHTC.MouseUp
        txtGyroHTC.Text = FormatNumber(Math.Round(trkGyroHTC.Value / 10, 1), 1, , , TriState.False)
        ' Marks the heading box after a drag so the change can be applied.
        ToggleEntry(txtGyroHTC, btnApply, SETTINGS_GENERALTAB)
    End Sub
    ''' <summary>
    ''' Scrolling only clears the message and refocuses the form; the text sync happens in MouseUp
    ''' or on Enter.
    ''' </summary>
    Private Sub trkGyroHTC_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trkGyroHTC.Scroll
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub optAVBoth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAVBoth.CheckedChanged
        mdiMain.SetMessage(False, "")
        Me.Focus()
        If pubSkipClick Then Exit Sub
        Dim blnTagState As Boolean
        ' Same empty-Tag rule as the other AV options.
        If Trim(CType(optAVBoth.Tag, String) & "") = "" Then
            blnTagState = Not (optAVBoth.Checked)
        Else
            blnTagState = CType(optAVBoth.Tag, Boolean)
        End If
        If optAVBoth.Checked <> blnTagState Then
            If optAVBoth.ForeColor <> Color.Blue Then
                optAVBoth.ForeColor = Color.Blue
                optAVAccel.ForeColor = Color.Blue
                optAVeTilt.ForeColor = Color.Blue
            End If
            btnApply.Enabled = True
        Else
            If optAVBoth.ForeColor <> Color.Navy Then
                optAVBoth.ForeColor = Color.Navy
                optAVAccel.ForeColor = Color.Navy
                optAVeTilt.ForeColor = Color.Navy
            End If
            btnApply.Enabled = DirtyAll()
        End If
    End Sub
    Private Sub optAVBoth_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles optAVBoth.KeyPress
        'Apply entry if Enter/Return was hit in text. 
        'Leave focus on control as set by LostFocus 
        'or SetFocus prior to setting ApplyDataEntry.
        Const RETURN_KEY As Integer = 13
        ' Enter applies and tabs on, the same as for the other AV options.
        Select Case Asc(e.KeyChar)
            Case RETURN_KEY
                'Remove Ding and shift focus.
                e.Handled = True
                btnApply.PerformClick()
                SendKeys.Send("{TAB}")
        End Select
    End Sub
#End Region

    ''' <summary>
    ''' ShowDialog blocks until the sub-form is closed, so this handler returns only afterward.
    ''' </summary>
    Private Sub btnSpecialTilt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSpecialTilt.Click
        'Show the customized AV tilt related settings sub-form.
        frmAVTiltSettings.ShowDialog()
    End Sub

    Private Sub frmSettings_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Runs when the form is first displayed.
        NetResize.Refresh()
    End Sub

    Private Sub chkEnableTiltAlarms_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableTiltAlarms.CheckedChanged
        mdiMain.SetMessage(False, "")
        Me.Focus()
        If pubSkipClick Then Exit Sub
        ' Like the heading gyro box, Tag must hold the exact text of Checked.ToString() to count
        ' as unchanged.
        If chkEnableTiltAlarms.Checked.ToString() <> chkEnableTiltAlarms.Tag Then
            If chkEnableTiltAlarms.ForeColor <> Color.Blue Then
                chkEnableTiltAlarms.ForeColor = Color.Blue
            End If
            btnApply.Enabled = True
        Else
            If chkEnableTiltAlarms.ForeColor <> Color.Navy Then
                chkEnableTiltAlarms.ForeColor = Color.Navy
            End If
            btnApply.Enabled = DirtyAll()
        End If

        ' The alarm and warning fields follow the current check state, whether or not it has been
        ' applied.
        lblAlarm.Enabled = chkEnableTiltAlarms.Checked
        txtAlarm.Enabled = chkEnableTiltAlarms.Checked
        lblAlarmUnits.Enabled = chkEnableTiltAlarms.Checked
        lblWarn.Enabled = chkEnableTiltAlarms.Checked
        txtWarn.Enabled = chkEnableTiltAlarms.Checked
        lblWarnUnits.Enabled = chkEnableTiltAlarms.Checked
    End Sub
    Private Sub chkEnableTiltAlarms_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkEnableTiltAlarms.KeyPress
        'Apply entry if Enter/Return was hit in text. 
        'Leave focus on control as set by LostFocus 
        'or SetFocus prior to firing ApplyDataEntry.
        Const RETURN_KEY As Integer = 13
        Const ESCAPE_KEY As Integer = 27
        Select Case Asc(e.KeyChar)
            Case RETURN_KEY
                'Remove Ding and shift focus.
                e.Handled = True
                btnApply.PerformClick()
                SendKeys.Send("{TAB}")
            Case ESCAPE_KEY
                'Restore data on control not applied and reset focus.
                e.Handled = True
                ' Assigning Checked raises CheckedChanged, which re-enables or disables the alarm
                ' and warning fields to match the restored state.
                chkEnableTiltAlarms.Checked = CType(chkEnableTiltAlarms.Tag, Boolean)
                If chkEnableTiltAlarms.ForeColor <> Color.Navy Then
                    chkEnableTiltAlarms.ForeColor = Color.Navy
                End If
                btnApply.Enabled = DirtyAll()
        End Select
    End Sub

    ''' <summary>
    ''' Declares a Sub signature with no parameters, so any parameterless method can be wrapped in
    ''' it.
    ''' </summary>
    Public Delegate Sub SettingsDelegate()

End Class
