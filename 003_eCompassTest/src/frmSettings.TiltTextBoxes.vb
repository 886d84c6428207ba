Imports System.Environment
Imports System.IO.File
Imports System.math

Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

#Region " Attitude confuguration settings "

#Region " txtPitch "

  ''' <summary>
  ''' Every box in the attitude region passes SETTINGS_TILTTAB to ToggleEntry, while the alignment
  ''' boxes further down pass SETTINGS_MAGNETICTAB. When copying a handler between regions, keep the
  ''' constant matching the region.
  ''' </summary>
  Private Sub txtPitch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPitch.TextChanged
    ' While pubSkipClick is set, ToggleEntry is not called. Text written with the flag set is
    ' therefore not counted as a user edit.
    If pubSkipClick Then
    Else
      ToggleEntry(txtPitch, btnApply, SETTINGS_TILTTAB)
    End If
  End Sub
#End Region

#Region " txtRoll "

  ''' <summary>
  ''' Click and GotFocus do identical work, so a box entered by mouse or by keyboard ends up the
  ''' same way, with its text fully selected. Both do nothing while pubSkipClick is set. If either
  ''' handler changes, change its twin to match.
  ''' </summary>
  Private Sub txtRoll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRoll.Click
    If pubSkipClick Then
    Else
      ' Any status message is cleared, and the whole value is selected so the next keystroke
      ' replaces it rather than inserting into it.
      mdiMain.SetMessage(False, "")
      Me.Focus()
      txtRoll.SelectAll()
    End If
  End Sub

  ''' <summary>
  ''' Same steps as the Click handler. This one runs when the box is entered from the keyboard, for
  ''' example by the TAB that Enter sends from a neighbouring box.
  ''' </summary>
  Private Sub txtRoll_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRoll.GotFocus
    If pubSkipClick Then
    Else
      mdiMain.SetMessage(False, "")
      Me.Focus()
      txtRoll.SelectAll()
    End If
  End Sub

  ''' <summary>
  ''' The Select Case acts only on Enter and Escape. Every other character falls through with
  ''' Handled left False, so normal typing reaches the box and raises TextChanged.
  ''' </summary>
  Private Sub txtRoll_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRoll.KeyPress
    ' Enter and Escape arrive as characters 13 and 27, which match Keys.Enter and Keys.Escape.
    Dim KeyASCII As Integer = Asc(e.KeyChar)
    Select Case KeyASCII
      Case System.Windows.Forms.Keys.Enter
        ' Marking the key handled keeps the textbox from processing it further.
        e.Handled = True
        ' The entry is checked and formatted before Apply is clicked, so Apply reads the formatted
        ' text. TAB then moves focus on, as if the user had tabbed out.
        txtRoll_LostFocus(sender, e)
        ' PerformClick raises Apply's Click only if the button can be selected at this moment. If
        ' Apply is disabled, Enter still formats the entry and moves focus on, but nothing is
        ' applied.
        btnApply.PerformClick()
        ' The TAB is queued after the Apply click, so focus leaves the box only after the value
        ' has been applied. Leaving then raises LostFocus a second time on text that is already
        ' formatted. Formatting "12.3" again gives "12.3", so the second pass changes nothing.
        System.Windows.Forms.SendKeys.Send("{TAB}")
      Case System.Windows.Forms.Keys.Escape
        e.Handled = True
        ' Tag holds the value to return to. After it is restored, Apply's state comes from
        ' DirtyAll rather than from this box alone, so Apply turns off only if nothing else has
        ' changed.
        txtRoll.Text = txtRoll.Tag
        ' Any non-black color is reset to black together with the restored text, so the box looks
        ' unedited again.
        If txtRoll.ForeColor <> Color.Black Then txtRoll.ForeColor = Color.Black
        btnApply.Enabled = DirtyAll()
    End Select
  End Sub

  ''' <summary>
  ''' Runs when the box loses focus, and is also called directly from the Enter case of KeyPress.
  ''' One entry can therefore pass through here twice. There is no numeric or range check for this
  ''' box, only the unit-dependent rounding.
  ''' </summary>
  Private Sub txtRoll_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRoll.LostFocus

    ' ToggleEntry sees the text as typed, before rounding. Writing the formatted text below then
    ' raises TextChanged, which calls ToggleEntry again with the final text unless pubSkipClick is
    ' set.
    ToggleEntry(txtRoll, btnApply, SETTINGS_TILTTAB)

    ' Values get one decimal only when AnglesX10 is set and angles are in degrees; otherwise they
    ' are whole numbers. For example, 12.34 becomes "12.3" or "12". The last FormatNumber argument
    ' leaves out group separators, so 1234 stays "1234".
    If pubUnits.AnglesX10 And pubUnits.Angles = ANGLES_DEGREES Then
      txtRoll.Text = FormatNumber(Round(utilCSng(txtRoll.Text), 1), 1, TriState.UseDefault, TriState.UseDefault, TriState.False)
    Else
      ' Round uses banker's rounding, so 2.5 becomes 2 and 3.5 becomes 4.
      txtRoll.Text = FormatNumber(Round(utilCSng(txtRoll.Text), 0), 0, TriState.UseDefault, TriState.UseDefault, TriState.False)
    End If
  End Sub

  ''' <summary>
  ''' Fires on every keystroke, and also on every assignment to Text made by the handlers above.
  ''' That includes the rounding on leaving and the Tag restore on Escape.
  ''' </summary>
  Private Sub txtRoll_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRoll.TextChanged
    If pubSkipClick Then
    Else
      ToggleEntry(txtRoll, btnApply, SETTINGS_TILTTAB)
    End If

  End Sub
#End Region

#Region " txtTiltTC "

  Private Sub txtTiltTC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTiltTC.Click
    If pubSkipClick Then
    Else
      mdiMain.SetMessage(False, "")
      Me.Focus()
      txtTiltTC.SelectAll()
    End If
  End Sub

  Private Sub txtTiltTC_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTiltTC.GotFocus
    If pubSkipClick Then
    Else
      mdiMain.SetMessage(False, "")
      Me.Focus()
      txtTiltTC.SelectAll()
    End If
  End Sub

  ''' <summary>
  ''' Same Enter and Escape handling as the roll box. The one difference is that Escape here also
  ''' moves trkTiltTC to match the restored text.
  ''' </summary>
  Private Sub txtTiltTC_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTiltTC.KeyPress
    Dim KeyASCII As Integer = Asc(e.KeyChar)
    Select Case KeyASCII
      Case System.Windows.Forms.Keys.Enter
        e.Handled = True
        txtTiltTC_LostFocus(sender, e)
        btnApply.PerformClick()
        System.Windows.Forms.SendKeys.Send("{TAB}")
      Case System.Windows.Forms.Keys.Escape

        e.Handled = True
        txtTiltTC.Text = txtTiltTC.Tag
        ' Setting Value throws if the Tag value times ten falls outside the slider's Minimum and
        ' Maximum, so Tag must hold an in-range value.
        trkTiltTC.Value = txtTiltTC.Text * 10
        If txtTiltTC.ForeColor <> Color.Black Then txtTiltTC.ForeColor = Color.Black
        btnApply.Enabled = DirtyAll()
    End Select
  End Sub

  ''' <summary>
  ''' The text box and trkTiltTC hold the same setting in different units: the text shows whole
  ''' units with one decimal, and the slider counts tenths. This handler checks an edited entry and
  ''' then brings the slider back in step with the text.
  ''' </summary>
  Private Sub txtTiltTC_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTiltTC.LostFocus

    ' A non-numeric entry would make Text * 10 below throw, so text such as "abc" is left exactly
    ' as typed. It is not formatted, and the slider keeps its position.
    If Not IsNumeric(txtTiltTC.Text) Then Exit Sub

    ' ToggleEntry is reached only for numeric text. A non-numeric entry therefore leaves Apply and
    ' the box's state as they were after the last TextChanged.
    ToggleEntry(txtTiltTC, btnApply, SETTINGS_TILTTAB)

    ' The slider stores tenths, so the typed value is multiplied by 10 before the comparison: 2.5
    ' is checked as 25. The message converts the limits back, so a Minimum of 5 is shown as 0.5.
    If (txtTiltTC.Text * 10) < trkTiltTC.Minimum Then
      ' Both limit branches show the same message, so the user sees the full allowed range
      ' whichever limit was crossed. A Maximum of 300, for example, is shown as "30.0".
      mainReportError("Valid numeric value required", "Tilt Time Constant: (" & Format(trkTiltTC.Minimum * 0.1, "0.0") & " <= x <= " & Format(trkTiltTC.Maximum * 0.1, "0.0") & ")", REPORT_ERROR)
      ' An out-of-range entry is replaced by the Tag value. That value then goes through the same
      ' formatting and slider update below.
      txtTiltTC.Text = txtTiltTC.Tag
    ElseIf (txtTiltTC.Text * 10) > trkTiltTC.Maximum Then
      mainReportError("Valid numeric value required", "Tilt Time Constant: (" & Format(trkTiltTC.Minimum * 0.1, "0.0") & " <= x <= " & Format(trkTiltTC.Maximum * 0.1, "0.0") & ")", REPORT_ERROR)
      ' After falling back to Tag, execution continues into the rounding and slider update. The
      ' restored value is not checked against the limits again.
      txtTiltTC.Text = txtTiltTC.Tag
    End If

    ' Rounding to one decimal matches the slider's tenth steps. For example, 2.46 becomes "2.5"
    ' and the slider is set to 25.
    txtTiltTC.Text = FormatNumber(Round(utilCSng(txtTiltTC.Text), 1), 1, TriState.UseDefault, TriState.UseDefault, TriState.False)
    ' The Single product is rounded when it is stored in the Integer Value. This stops a small
    ' float error in the product from moving the slider by one step.
    trkTiltTC.Value = utilCSng(txtTiltTC.Text) * 10 ' this adjusts for decimal values.

  End Sub

  ''' <summary>
  ''' TextChanged keeps ToggleEntry current on every keystroke. The range check waits until the box
  ''' loses focus.
  ''' </summary>
  Private Sub txtTiltTC_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTiltTC.TextChanged
    If pubSkipClick Then
    Else
      ToggleEntry(txtTiltTC, btnApply, SETTINGS_TILTTAB)
    End If
  End Sub

#End Region

#Region " txtGyroTC "

  Private Sub txtGyroTC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGyroTC.Click
    If pubSkipClick Then
    Else
      mdiMain.SetMessage(False, "")
      Me.Focus()
      txtGyroTC.SelectAll()
    End If
  End Sub

  Private Sub txtGyroTC_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGyroTC.GotFocus
    If pubSkipClick Then
    Else
      mdiMain.SetMessage(False, "")
      Me.Focus()
      txtGyroTC.SelectAll()
    End If
  End Sub

  ''' <summary>
  ''' Mirrors the tilt time constant box. Escape restores Tag and sets trkGyroTC to Tag times ten,
  ''' so Tag must lie within this slider's range as well.
  ''' </summary>
  Private Sub txtGyroTC_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGyroTC.KeyPress
    Dim KeyASCII As Integer = Asc(e.KeyChar)
    Select Case KeyASCII
      Case System.Windows.Forms.Keys.Enter
        e.Handled = True
        txtGyroTC_LostFocus(sender, e)
        btnApply.PerformClick()
        System.Windows.Forms.SendKeys.Send("{TAB}")
      Case System.Windows.Forms.Keys.Escape
        e.Handled = True
        txtGyroTC.Text = txtGyroTC.Tag
        trkGyroTC.Value = txtGyroTC.Text * 10
        If txtGyroTC.ForeColor <> Color.Black Then txtGyroTC.ForeColor = Color.Black
        btnApply.Enabled = DirtyAll()
    End Select
  End Sub

  ''' <summary>
  ''' Same flow as the tilt time constant box, with trkGyroTC as the slider. Non-numeric text is
  ''' skipped, the entry is compared in tenths, Tag is used when out of range, and then the text is
  ''' rounded to one decimal and the slider moved.
  ''' </summary>
  Private Sub txtGyroTC_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGyroTC.LostFocus

    ' IsNumeric is False for empty text. Clearing the box and leaving it therefore exits here,
    ' with the box left blank and the slider unchanged.
    If Not IsNumeric(txtGyroTC.Text) Then Exit Sub

    ToggleEntry(txtGyroTC, btnApply, SETTINGS_TILTTAB)

    ' For example, with a Minimum of 1, an entry of 0.04 is checked as 0.4. That is below the
    ' limit, so an error is reported and the Tag value comes back.
    If (txtGyroTC.Text * 10) < trkGyroTC.Minimum Then
      ' The message takes the field name from the label text, so renaming the label changes the
      ' message.
      mainReportError("Valid numeric value required", lblGyroTC.Text & ": (" & Format(trkGyroTC.Minimum * 0.1, "0.0") & " <= x <= " & Format(trkGyroTC.Maximum * 0.1, "0.0") & ")", REPORT_ERROR)
      txtGyroTC.Text = txtGyroTC.Tag
    ElseIf (txtGyroTC.Text * 10) > trkGyroTC.Maximum Then
      mainReportError("Valid numeric value required", lblGyroTC.Text & ": (" & Format(trkGyroTC.Minimum * 0.1, "0.0") & " <= x <= " & Format(trkGyroTC.Maximum * 0.1, "0.0") & ")", REPORT_ERROR)
      txtGyroTC.Text = txtGyroTC.Tag
    End If

    txtGyroTC.Text = FormatNumber(Round(utilCSng(txtGyroTC.Text), 1), 1, TriState.UseDefault, TriState.UseDefault, TriState.False)
    ' The slider is set from the rounded text rather than from the typed value, so the slider and
    ' the text always end on the same tenth.
    trkGyroTC.Value = utilCSng(txtGyroTC.Text) * 10 ' this adjusts for decimal values.

  End Sub

  Private Sub txtGyroTC_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGyroTC.TextChanged
    If pubSkipClick Then
    Else
      ToggleEntry(txtGyroTC, btnApply, SETTINGS_TILTTAB)
    End If
  End Sub

#End Region

#Region " txtAlarm "

  ''' <summary>
  ''' Like the roll box, txtAlarm and txtWarn have no slider and no range check. Their only
  ''' processing on leaving is ToggleEntry and the unit-dependent rounding.
  ''' </summary>
  Private Sub txtAlarm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAlarm.Click
    If pubSkipClick Then
    Else
      mdiMain.SetMessage(False, "")
      Me.Focus()
      txtAlarm.SelectAll()
    End If
  End Sub

  Private Sub txtAlarm_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlarm.GotFocus
    If pubSkipClick Then
    Else
      mdiMain.SetMessage(False, "")
      Me.Focus()
      txtAlarm.SelectAll()
    End If
  End Sub

  ''' <summary>
  ''' Enter formats and applies, then tabs on. Escape restores Tag as it is stored, with no
  ''' rounding, and sets Apply from DirtyAll.
  ''' </summary>
  Private Sub txtAlarm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlarm.KeyPress
    Dim KeyASCII As Integer = Asc(e.KeyChar)
    Select Case KeyASCII
      Case System.Windows.Forms.Keys.Enter
        e.Handled = True
        txtAlarm_LostFocus(sender, e)
        btnApply.PerformClick()
        System.Windows.Forms.SendKeys.Send("{TAB}")
      Case System.Windows.Forms.Keys.Escape
        e.Handled = True
        txtAlarm.Text = txtAlarm.Tag
        If txtAlarm.ForeColor <> Color.Black Then txtAlarm.ForeColor = Color.Black
        btnApply.Enabled = DirtyAll()
    End Select
  End Sub

  ''' <summary>
  ''' The number of decimals depends on pubUnits when focus is lost. A unit setting changed
  ''' elsewhere therefore changes how roll, alarm and warning values are formatted the next time
  ''' they are left.
  ''' </summary>
  Private Sub txtAlarm_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlarm.LostFocus

    ToggleEntry(txtAlarm, btnApply, SETTINGS_TILTTAB)

    If pubUnits.AnglesX10 And pubUnits.Angles = ANGLES_DEGREES Then
      txtAlarm.Text = FormatNumber(Round(utilCSng(txtAlarm.Text), 1), 1, TriState.UseDefault, TriState.UseDefault, TriState.False)
    Else
      txtAlarm.Text = FormatNumber(Round(utilCSng(txtAlarm.Text), 0), 0, TriState.UseDefault, TriState.UseDefault, TriState.False)
    End If
  End Sub

  Private Sub txtAlarm_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAlarm.TextChanged
    If pubSkipClick Then
    Else
      ToggleEntry(txtAlarm, btnApply, SETTINGS_TILTTAB)
    End If
  End Sub

#End Region

#Region " txtWarn "

  Private Sub txtWarn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWarn.Click
    If pubSkipClick Then
    Else
      mdiMain.SetMessage(False, "")
      Me.Focus()
      txtWarn.SelectAll()
    End If
  End Sub

  Private Sub txtWarn_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWarn.GotFocus
    If pubSkipClick Then
    Else
      mdiMain.SetMessage(False, "")
      Me.Focus()
      txtWarn.SelectAll()
    End If
  End Sub

  ''' <summary>
  ''' Same Enter and Escape handling as the alarm box.
  ''' </summary>
  Private Sub txtWarn_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtWarn.KeyPress
    Dim KeyASCII As Integer = Asc(e.KeyChar)
    Select Case KeyASCII
      Case System.Windows.Forms.Keys.Enter
        e.Handled = True
        txtWarn_LostFocus(sender, e)
        btnApply.PerformClick()
        System.Windows.Forms.SendKeys.Send("{TAB}")
      Case System.Windows.Forms.Keys.Escape
        e.Handled = True
        txtWarn.Text = txtWarn.Tag
        If txtWarn.ForeColor <> Color.Black Then txtWarn.ForeColor = Color.Black
        btnApply.Enabled = DirtyAll()
    End Select
  End Sub

  ''' <summary>
  ''' Rounds exactly as the alarm and roll boxes do, so all three angle entries follow the same unit
  ''' rule.
  ''' </summary>
  Private Sub txtWarn_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWarn.LostFocus

    ToggleEntry(txtWarn, btnApply, SETTINGS_TILTTAB)

    If pubUnits.AnglesX10 And pubUnits.Angles = ANGLES_DEGREES Then
      txtWarn.Text = FormatNumber(Round(utilCSng(txtWarn.Text), 1), 1, TriState.UseDefault, TriState.UseDefault, TriState.False)
    Else
      txtWarn.Text = FormatNumber(Round(utilCSng(txtWarn.Text), 0), 0, TriState.UseDefault, TriState.UseDefault, TriState.False)
    End If

  End Sub

  Private Sub txtWarn_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWarn.TextChanged
    If pubSkipClick Then
    Else
      ToggleEntry(txtWarn, btnApply, SETTINGS_TILTTAB)
    End If
  End Sub

#End Region

#Region " txtScaleAdjust "

  Private Sub txtScaleAdjust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtScaleAdjust.Click
    If pubSkipClick Then
    Else
      mdiMain.SetMessage(False, "")
      Me.Focus()
      txtScaleAdjust.SelectAll()
    End If
  End Sub

  Private Sub txtScaleAdjust_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtScaleAdjust.GotFocus
    If pubSkipClick Then
    Else
      mdiMain.SetMessage(False, "")
      Me.Focus()
      txtScaleAdjust.SelectAll()
    End If
  End Sub

  ''' <summary>
  ''' Enter works as in the other boxes. Escape here rounds Tag to three decimals before showing it.
  ''' </summary>
  Private Sub txtScaleAdjust_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtScaleAdjust.KeyPress
    Dim KeyASCII As Integer = Asc(e.KeyChar)
    Select Case KeyASCII
      Case System.Windows.Forms.Keys.Enter
        e.Handled = True
        txtScaleAdjust_LostFocus(sender, e)
        btnApply.PerformClick()
        System.Windows.Forms.SendKeys.Send("{TAB}")
      Case System.Windows.Forms.Keys.Escape
        e.Handled = True
        ' The text shows three decimals, but the slider only holds hundredths. For example, 1.234
        ' displays as "1.234" and moves the slider to 123.
        txtScaleAdjust.Text = FormatNumber(Round(utilCSng(txtScaleAdjust.Tag), 3), 3, TriState.UseDefault, TriState.UseDefault, TriState.False)
        ' Escape does not clamp the way LostFocus does, so Tag times 100 must already lie within
        ' trkScaleAdjust's range.
        trkScaleAdjust.Value = txtScaleAdjust.Text * 100 ' this adjusts for decimal values.
        If txtScaleAdjust.ForeColor <> Color.Black Then txtScaleAdjust.ForeColor = Color.Black
        btnApply.Enabled = DirtyAll()
    End Select
  End Sub

  ''' <summary>
  ''' Unlike the time-constant boxes, this box scales by 100, keeps three decimals in the text, and
  ''' clamps the slider value as its last step.
  ''' </summary>
  Private Sub txtScaleAdjust_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtScaleAdjust.LostFocus

    If Not IsNumeric(txtScaleAdjust.Text) Then Exit Sub

    ToggleEntry(txtScaleAdjust, btnApply, SETTINGS_TILTTAB)

    ' This works in hundredths, so 1.25 is checked as 125.
    If (txtScaleAdjust.Text * 100) < trkScaleAdjust.Minimum Then
      ' The limits are shown with three decimals. A Minimum of 50, for example, is shown as
      ' "0.500".
      mainReportError("Valid numeric value required", "Scale Adjust: (" & Format(trkScaleAdjust.Minimum * 0.01, "0.000") & " <= x <= " & Format(trkScaleAdjust.Maximum * 0.01, "0.000") & ")", REPORT_ERROR)
      txtScaleAdjust.Text = txtScaleAdjust.Tag
    ElseIf (txtScaleAdjust.Text * 100) > trkScaleAdjust.Maximum Then
      mainReportError("Valid numeric value required", "Scale Adjust: (" & Format(trkScaleAdjust.Minimum * 0.01, "0.000") & " <= x <= " & Format(trkScaleAdjust.Maximum * 0.01, "0.000") & ")", REPORT_ERROR)
      txtScaleAdjust.Text = txtScaleAdjust.Tag
    End If


    ' Three decimals are kept in the text even though only two reach the slider.
    txtScaleAdjust.Text = FormatNumber(Round(utilCSng(txtScaleAdjust.Text), 3), 3, TriState.UseDefault, TriState.UseDefault, TriState.False)

    ' Clip the value to endpoints if out-of-bounds.
    Dim _ScaleAdjustX0100 As Single = utilCSng(txtScaleAdjust.Text) * 100

    ' The value is clamped before it reaches the slider because setting Value outside Minimum and
    ' Maximum throws. The range check above compares the text before rounding, and the Tag value
    ' is put back without being checked again.
    If _ScaleAdjustX0100 < trkScaleAdjust.Minimum Then
      ' Clamping moves the value to the exact limit instead of reporting a second error.
      _ScaleAdjustX0100 = trkScaleAdjust.Minimum
    ElseIf (_ScaleAdjustX0100 > trkScaleAdjust.Maximum) Then
      _ScaleAdjustX0100 = trkScaleAdjust.Maximum
    End If

    ' Assigning the Single to the Integer Value rounds to the nearest whole number, with halves
    ' going to the even number. For example, "1.234" gives 123.4 and the slider lands on 123,
    ' while "1.235" gives 123.5 and the slider lands on 124.
    trkScaleAdjust.Value = _ScaleAdjustX0100

  End Sub

  ''' <summary>
  ''' As with the other slider-backed boxes, the range check is not made while typing. It happens
  ''' only in LostFocus.
  ''' </summary>
  Private Sub txtScaleAdjust_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtScaleAdjust.TextChanged
    If pubSkipClick Then
    Else
      ToggleEntry(txtScaleAdjust, btnApply, SETTINGS_TILTTAB)
    End If
  End Sub

#End Region

#End Region

#Region " Pollux alignment settings "

#Region " txtX "

  Private Sub txtX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtX.Click
    If pubSkipClick Then
    Else
      mdiMain.SetMessage(False, "")
      Me.Focus()
      txtX.SelectAll()
    End If
  End Sub

  Private Sub txtX_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtX.GotFocus
    If pubSkipClick Then
    Else
      mdiMain.SetMessage(False, "")
      Me.Focus()
      txtX.SelectAll()
    End If
  End Sub

  ''' <summary>
  ''' Escape restores Tag as it is stored, with no rounding. The gain boxes, by contrast, round Tag
  ''' to four decimals when restoring it.
  ''' </summary>
  Private Sub txtX_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtX.KeyPress
    Dim KeyASCII As Integer = Asc(e.KeyChar)
    Select Case KeyASCII
      Case System.Windows.Forms.Keys.Enter
        e.Handled = True
        txtX_LostFocus(sender, e)
        btnApply.PerformClick()
        System.Windows.Forms.SendKeys.Send("{TAB}")
      Case System.Windows.Forms.Keys.Escape
        e.Handled = True
        txtX.Text = txtX.Tag
        If txtX.ForeColor <> Color.Black Then txtX.ForeColor = Color.Black
        btnApply.Enabled = DirtyAll()
    End Select
  End Sub

  ''' <summary>
  ''' No IsNumeric or range check is made here. Whatever utilCSng returns for the text is rounded to
  ''' a whole number and written back.
  ''' </summary>
  Private Sub txtX_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtX.LostFocus

    ' SETTINGS_MAGNETICTAB is passed here and in every alignment box below, instead of the tilt
    ' tab constant used in the attitude region.
    ToggleEntry(txtX, btnApply, SETTINGS_MAGNETICTAB)
    ' Alignment offsets are whole numbers: 12.6 becomes "13", and 2.5 becomes "2" under banker's
    ' rounding.
    txtX.Text = FormatNumber(Round(utilCSng(txtX.Text), 0), 0, TriState.UseDefault, TriState.UseDefault, TriState.False)

  End Sub

  ''' <summary>
  ''' Typing in any alignment box reports through ToggleEntry with the magnetic tab constant.
  ''' </summary>
  Private Sub txtX_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtX.TextChanged
    If pubSkipClick Then
    Else
      ToggleEntry(txtX, btnApply, SETTINGS_MAGNETICTAB)
    End If
  End Sub

#End Region

#Region " txtY "

  Private Sub txtY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtY.Click
    If pubSkipClick Then
    Else
      mdiMain.SetMessage(False, "")
      Me.Focus()
      txtY.SelectAll()
    End If
  End Sub

  Private Sub txtY_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtY.GotFocus
    If pubSkipClick Then
    Else
      mdiMain.SetMessage(False, "")
      Me.Focus()
      txtY.SelectAll()
    End If
  End Sub

  ''' <summary>
  ''' Same Enter and Escape handling as txtX.
  ''' </summary>
  Private Sub txtY_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtY.KeyPress
    Dim KeyASCII As Integer = Asc(e.KeyChar)
    Select Case KeyASCII
      Case System.Windows.Forms.Keys.Enter
        e.Handled = True
        txtY_LostFocus(sender, e)
        btnApply.PerformClick()
        System.Windows.Forms.SendKeys.Send("{TAB}")
      Case System.Windows.Forms.Keys.Escape
        e.Handled = True
        txtY.Text = txtY.Tag
        If txtY.ForeColor <> Color.Black Then txtY.ForeColor = Color.Black
        btnApply.Enabled = DirtyAll()
    End Select
  End Sub

  ''' <summary>
  ''' Same whole-number rounding as txtX. For example, "-3.7" becomes "-4".
  ''' </summary>
  Private Sub txtY_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtY.LostFocus

    ToggleEntry(txtY, btnApply, SETTINGS_MAGNETICTAB)
    txtY.Text = FormatNumber(Round(utilCSng(txtY.Text), 0), 0, TriState.UseDefault, TriState.UseDefault, TriState.False)

  End Sub

  Private Sub txtY_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtY.TextChanged
    If pubSkipClick Then
    Else
      ToggleEntry(txtY, btnApply, SETTINGS_MAGNETICTAB)
    End If
  End Sub

#End Region

#Region " txtZr "

  Private Sub txtZr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtZr.Click
    If pubSkipClick Then
    Else
      mdiMain.SetMessage(False, "")
      Me.Focus()
      txtZr.SelectAll()
    End If
  End Sub

  Private Sub txtZr_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZr.GotFocus
    If pubSkipClick Then
    Else
      mdiMain.SetMessage(False, "")
      Me.Focus()
      txtZr.SelectAll()
    End If
  End Sub

  ''' <summary>
  ''' Same Enter and Escape handling as txtX and txtY.
  ''' </summary>
  Private Sub txtZr_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtZr.KeyPress
    Dim KeyASCII As Integer = Asc(e.KeyChar)
    Select Case KeyASCII
      Case System.Windows.Forms.Keys.Enter
        e.Handled = True
        txtZr_LostFocus(sender, e)
        btnApply.PerformClick()
        System.Windows.Forms.SendKeys.Send("{TAB}")
      Case System.Windows.Forms.Keys.Escape
        e.Handled = True
        txtZr.Text = txtZr.Tag
        If txtZr.ForeColor <> Color.Black Then txtZr.ForeColor = Color.Black
        btnApply.Enabled = DirtyAll()
    End Select
  End Sub

  ''' <summary>
  ''' Rounds to a whole number like the other two offsets. The formatted write raises TextChanged,
  ''' which calls ToggleEntry once more.
  ''' </summary>
  Private Sub txtZr_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZr.LostFocus

    ToggleEntry(txtZr, btnApply, SETTINGS_MAGNETICTAB)
    txtZr.Text = FormatNumber(Round(utilCSng(txtZr.Text), 0), 0, TriState.UseDefault, TriState.UseDefault, TriState.False)

  End Sub

  Private Sub txtZr_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtZr.TextChanged
    If pubSkipClick Then
    Else
      ToggleEntry(txtZr, btnApply, SETTINGS_MAGNETICTAB)
    End If

  End Sub

#End Region

#Region " txtXGain "

  Private Sub txtXGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtXGain.Click
    If pubSkipClick Then
    Else
      mdiMain.SetMessage(False, "")
      Me.Focus()
      txtXGain.SelectAll()
    End If
  End Sub

  Private Sub txtXGain_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtXGain.GotFocus
    If pubSkipClick Then
    Else
      mdiMain.SetMessage(False, "")
      Me.Focus()
      txtXGain.SelectAll()
    End If
  End Sub

  ''' <summary>
  ''' The gain boxes differ from the offset boxes only in precision: four decimals instead of whole
  ''' numbers.
  ''' </summary>
  Private Sub txtXGain_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtXGain.KeyPress
    Dim KeyASCII As Integer = Asc(e.KeyChar)
    Select Case KeyASCII
      Case System.Windows.Forms.Keys.Enter
        e.Handled = True
        txtXGain_LostFocus(sender, e)
        btnApply.PerformClick()
        System.Windows.Forms.SendKeys.Send("{TAB}")
      Case System.Windows.Forms.Keys.Escape
        e.Handled = True
        ' Gains keep four decimals both when restored from Tag and when formatted on leaving the
        ' box. For example, 1.23456 becomes "1.2346".
        txtXGain.Text = FormatNumber(Round(utilCSng(txtXGain.Tag), 4), 4, TriState.UseDefault, TriState.UseDefault, TriState.False)
        If txtXGain.ForeColor <> Color.Black Then txtXGain.ForeColor = Color.Black
        btnApply.Enabled = DirtyAll()
    End Select
  End Sub

  ''' <summary>
  ''' ToggleEntry sees the text as typed, such as "1.23456". The formatted "1.2346" then reaches
  ''' ToggleEntry through TextChanged.
  ''' </summary>
  Private Sub txtXGain_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtXGain.LostFocus

    ToggleEntry(txtXGain, btnApply, SETTINGS_MAGNETICTAB)
    txtXGain.Text = FormatNumber(Round(utilCSng(txtXGain.Text), 4), 4, TriState.UseDefault, TriState.UseDefault, TriState.False)

  End Sub

  Private Sub txtXGain_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtXGain.TextChanged
    If pubSkipClick Then
    Else
      ToggleEntry(txtXGain, btnApply, SETTINGS_MAGNETICTAB)
    End If

  End Sub

#End Region

#Region " txtXyGain "

  Private Sub txtXyGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtXyGain.Click
    If pubSkipClick Then
    Else
      mdiMain.SetMessage(False, "")
      Me.Focus()
      txtXyGain.SelectAll()
    End If
  End Sub

  Private Sub txtXyGain_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtXyGain.GotFocus
    If pubSkipClick Then
    Else
      mdiMain.SetMessage(False, "")
      Me.Focus()
      txtXyGain.SelectAll()
    End If
  End Sub

  ''' <summary>
  ''' Same handling as txtXGain, with Escape rounding Tag to four decimals.
  ''' </summary>
  Private Sub txtXyGain_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtXyGain.KeyPress
    Dim KeyASCII As Integer = Asc(e.KeyChar)
    Select Case KeyASCII
      Case System.Windows.Forms.Keys.Enter
        e.Handled = True
        txtXyGain_LostFocus(sender, e)
        btnApply.PerformClick()
        System.Windows.Forms.SendKeys.Send("{TAB}")
      Case System.Windows.Forms.Keys.Escape
        e.Handled = True
        txtXyGain.Text = FormatNumber(Round(utilCSng(txtXyGain.Tag), 4), 4, TriState.UseDefault, TriState.UseDefault, TriState.False)
        If txtXyGain.ForeColor <> Color.Black Then txtXyGain.ForeColor = Color.Black
        btnApply.Enabled = DirtyAll()
    End Select
  End Sub

  ''' <summary>
  ''' Formats the entry to four decimals, the same precision the Escape path uses, so a restored
  ''' value and a typed value look alike.
  ''' </summary>
  Private Sub txtXyGain_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtXyGain.LostFocus

    ToggleEntry(txtXyGain, btnApply, SETTINGS_MAGNETICTAB)
    txtXyGain.Text = FormatNumber(Round(utilCSng(txtXyGain.Text), 4), 4, TriState.UseDefault, TriState.UseDefault, TriState.False)

  End Sub

  Private Sub txtXyGain_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtXyGain.TextChanged
    If pubSkipClick Then
    Else
      ToggleEntry(txtXyGain, btnApply, SETTINGS_MAGNETICTAB)
    End If

  End Sub

#End Region

#Region " txtXzGain "

  ''' <summary>
  ''' Clears any status message and selects the whole value, like every other box, unless
  ''' pubSkipClick is set.
  ''' </summary>
  Private Sub txtXzGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtXzGain.Click
    If pubSkipClick Then
    Else
      mdiMain.SetMessage(False, "")
      Me.Focus()
      txtXzGain.SelectAll()
    End If
  End Sub

  ''' <summary>
  ''' Same steps as the Click handler, reached when the box is entered from the keyboard.
  ''' </summary>
  Private Sub txtXzGain_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtXzGain.GotFocus
    If pubSkipClick Then
    Else
      mdiMain.SetMessage(False, "")
      Me.Focus()
      txtXzGain.SelectAll()
    End If
  End Sub

#End Region

#End Region

End Class
