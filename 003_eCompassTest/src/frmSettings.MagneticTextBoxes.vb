' Handles edits on the magnetic settings tab: the cross-axis and axis gain boxes, the VRef box,
' three time-constant boxes tied to trackbars, and the alarm-limit box. Each box repeats one
' cycle. Click or GotFocus clears the status message and selects the text. TextChanged and
' LostFocus call ToggleEntry against btnApply. Enter runs the LostFocus handler, clicks btnApply
' and tabs on. Escape restores the value kept in the box's Tag and recomputes btnApply.Enabled
' from DirtyAll. The shared flag pubSkipClick silences the Click, GotFocus and TextChanged
' handlers, but the LostFocus handlers do not check it.
Option Strict On
Option Explicit On

Imports Ionic.Zip
Imports System.Diagnostics.FileVersionInfo
Imports System.Math

Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

#Region "01.    Whenever User Changes the Field Calibration Constants"


    ''' <summary>
    ''' Only Enter and Escape are handled; any other key falls through to normal TextBox editing
    ''' because e.Handled stays False.
    ''' </summary>
    Private Sub txtXzGain_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtXzGain.KeyPress
        Select Case Asc(e.KeyChar)
            Case Keys.Return
                e.Handled = True
                ' The LostFocus handler is called directly, so the entry is checked and rounded
                ' before btnApply is clicked and the apply step sees the formatted text rather
                ' than the raw keystrokes.
                Call txtXzGain_LostFocus(sender, e)
                btnApply.PerformClick()
                ' Moving focus with Tab raises the real LostFocus later, which runs the same
                ' formatting again on text that is already formatted.
                SendKeys.Send("{TAB}")
            Case Keys.Escape
                e.Handled = True
                ' Escape rebuilds the box from Tag with the same four-decimal format LostFocus
                ' uses, so the restored text looks like a freshly applied value.
                txtXzGain.Text = FormatNumber(Math.Round(utilCSng(CStr(txtXzGain.Tag)), 4), 4, , , TriState.False)
                If txtXzGain.ForeColor <> Color.Black Then
                    txtXzGain.ForeColor = Color.Black
                End If
                ' Restoring one box may leave others edited, so btnApply's state comes from
                ' DirtyAll across the form rather than from this box alone.
                btnApply.Enabled = DirtyAll()
        End Select
    End Sub

    ''' <summary>
    ''' ToggleEntry runs on the text as typed, and the four-decimal rounding follows it. Assigning
    ''' the rounded text then raises TextChanged, which calls ToggleEntry again unless pubSkipClick
    ''' is set.
    ''' </summary>
    Private Sub txtXzGain_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtXzGain.LostFocus
        Call ToggleEntry(txtXzGain, btnApply, SETTINGS_MAGNETICTAB)
        ' GroupDigits is False, so no thousands separator is inserted. For example, 1234.56789
        ' becomes 1234.5679 and is shown as "1234.5679", not "1,234.5679".
        txtXzGain.Text = FormatNumber(Math.Round(utilCSng(txtXzGain.Text), 4), 4, , , TriState.False)
    End Sub

    ''' <summary>
    ''' Runs on every keystroke, so the box and btnApply reflect the edit before the user leaves the
    ''' field. pubSkipClick lets code fill the boxes without triggering this.
    ''' </summary>
    Private Sub txtXzGain_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtXzGain.TextChanged
        'verify
        If pubSkipClick Then Exit Sub

        Call ToggleEntry(txtXzGain, btnApply, SETTINGS_MAGNETICTAB)
    End Sub

    ''' <summary>
    ''' A click clears any message left on the main window, then selects all the text so the next
    ''' keystroke replaces the whole value.
    ''' </summary>
    Private Sub txtYxGain_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtYxGain.Click
        If pubSkipClick Then Exit Sub

        mdiMain.SetMessage(False, "")

        ' The form is focused before SelectAll, and the text box is then selected as a whole.
        Call Me.Focus()
        txtYxGain.SelectAll()
    End Sub

    ''' <summary>
    ''' Same as the click handler, so arriving by Tab also clears the message and selects the value.
    ''' </summary>
    Private Sub txtYxGain_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtYxGain.GotFocus
        If pubSkipClick Then Exit Sub

        mdiMain.SetMessage(False, "")

        Call Me.Focus()
        txtYxGain.SelectAll()
    End Sub

    ''' <summary>
    ''' Identical Enter/Escape cycle to the XzGain box, applied to YxGain.
    ''' </summary>
    Private Sub txtYxGain_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtYxGain.KeyPress
        Select Case Asc(e.KeyChar)
            Case Keys.Return
                e.Handled = True
                ' Validation and formatting must come before PerformClick so that the applied
                ' value is the rounded one.
                Call txtYxGain_LostFocus(sender, e)
                btnApply.PerformClick()
                SendKeys.Send("{TAB}")
            Case Keys.Escape
                e.Handled = True
                ' The Tag text passes through utilCSng and is rounded again, so a Tag with more
                ' than four decimals is shown trimmed to four.
                txtYxGain.Text = FormatNumber(Math.Round(utilCSng(CStr(txtYxGain.Tag)), 4), 4, , , TriState.False)
                If txtYxGain.ForeColor <> Color.Black Then
                    txtYxGain.ForeColor = Color.Black
                End If
                btnApply.Enabled = DirtyAll()
        End Select
    End Sub

    ''' <summary>
    ''' Also called directly from the KeyPress handler on Enter, so it can run twice for one edit.
    ''' Reformatting is idempotent: "0.5000" rounds back to "0.5000".
    ''' </summary>
    Private Sub txtYxGain_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtYxGain.LostFocus
        '
        ' validate and reformat the entry
        '
        Call ToggleEntry(txtYxGain, btnApply, SETTINGS_MAGNETICTAB)
        ' An entry such as "2" becomes "2.0000", keeping every gain box at a fixed four decimals.
        txtYxGain.Text = FormatNumber(Math.Round(utilCSng(txtYxGain.Text), 4), 4, , , TriState.False)
    End Sub

    ''' <summary>
    ''' Keeps the dirty state of YxGain current while the user types.
    ''' </summary>
    Private Sub txtYxGain_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtYxGain.TextChanged
        '
        'verify
        '
        If pubSkipClick Then Exit Sub

        Call ToggleEntry(txtYxGain, btnApply, SETTINGS_MAGNETICTAB)
    End Sub


    ''' <summary>
    ''' Click handler for the Y gain box; it follows the same message-clear and select-all pattern.
    ''' </summary>
    Private Sub txtYGain_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtYGain.Click
        If pubSkipClick Then Exit Sub

        mdiMain.SetMessage(False, "")

        Call Me.Focus()
        txtYGain.SelectAll()
    End Sub

    ''' <summary>
    ''' Covers focus arriving by keyboard for the Y gain box.
    ''' </summary>
    Private Sub txtYGain_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtYGain.GotFocus
        If pubSkipClick Then Exit Sub

        mdiMain.SetMessage(False, "")

        Call Me.Focus()
        txtYGain.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter commits the Y gain through validation and btnApply; Escape reverts it to the Tag
    ''' value.
    ''' </summary>
    Private Sub txtYGain_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtYGain.KeyPress
        Select Case Asc(e.KeyChar)
            Case Keys.Return
                e.Handled = True
                ' Runs the validation and formatting synchronously before the apply click.
                Call txtYGain_LostFocus(sender, e)
                btnApply.PerformClick()
                SendKeys.Send("{TAB}")
            Case Keys.Escape
                e.Handled = True
                ' The Tag value is reformatted but not passed through ToggleEntry here; the colour
                ' reset on the next line and DirtyAll stand in for that.
                txtYGain.Text = FormatNumber(Math.Round(utilCSng(CStr(txtYGain.Tag)), 4), 4, , , TriState.False)
                If txtYGain.ForeColor <> Color.Black Then
                    txtYGain.ForeColor = Color.Black
                End If
                btnApply.Enabled = DirtyAll()
        End Select
    End Sub

    ''' <summary>
    ''' Validation first, then rounding to four places, the same order as the other gain boxes.
    ''' </summary>
    Private Sub txtYGain_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtYGain.LostFocus
        '
        ' validate and reformat the entry
        '
        Call ToggleEntry(txtYGain, btnApply, SETTINGS_MAGNETICTAB)
        ' Math.Round uses round-half-to-even by default, which only matters for exact midpoints at
        ' the fifth decimal.
        txtYGain.Text = FormatNumber(Math.Round(utilCSng(txtYGain.Text), 4), 4, , , TriState.False)
    End Sub

    ''' <summary>
    ''' Re-evaluates the Y gain entry on each change unless pubSkipClick is set.
    ''' </summary>
    Private Sub txtYGain_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtYGain.TextChanged
        '
        'verify
        '
        If pubSkipClick Then Exit Sub

        Call ToggleEntry(txtYGain, btnApply, SETTINGS_MAGNETICTAB)
    End Sub


    ''' <summary>
    ''' Click handler for the YZ cross-axis gain box.
    ''' </summary>
    Private Sub txtYzGain_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtYzGain.Click
        If pubSkipClick Then Exit Sub

        mdiMain.SetMessage(False, "")

        Call Me.Focus()
        txtYzGain.SelectAll()
    End Sub

    ''' <summary>
    ''' Focus arriving by Tab gets the same clear-and-select treatment as a click.
    ''' </summary>
    Private Sub txtYzGain_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtYzGain.GotFocus
        If pubSkipClick Then Exit Sub

        mdiMain.SetMessage(False, "")

        Call Me.Focus()
        txtYzGain.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter/Escape cycle for the YZ gain box, the same as the other gain boxes.
    ''' </summary>
    Private Sub txtYzGain_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtYzGain.KeyPress
        Select Case Asc(e.KeyChar)
            Case Keys.Return
                e.Handled = True
                ' Running LostFocus here means a value typed and committed with Enter is formatted
                ' even if focus never leaves.
                Call txtYzGain_LostFocus(sender, e)
                btnApply.PerformClick()
                SendKeys.Send("{TAB}")
            Case Keys.Escape
                e.Handled = True
                txtYzGain.Text = FormatNumber(Math.Round(utilCSng(CStr(txtYzGain.Tag)), 4), 4, , , TriState.False)
                If txtYzGain.ForeColor <> Color.Black Then
                    txtYzGain.ForeColor = Color.Black
                End If
                btnApply.Enabled = DirtyAll()
        End Select
    End Sub

    ''' <summary>
    ''' Formats the YZ gain to four decimals after ToggleEntry has judged the raw entry.
    ''' </summary>
    Private Sub txtYzGain_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtYzGain.LostFocus
        '
        ' validate and reformat the entry
        '
        Call ToggleEntry(txtYzGain, btnApply, SETTINGS_MAGNETICTAB)
        ' Writing Text raises TextChanged when the string actually changes, for example "1.5"
        ' becoming "1.5000".
        txtYzGain.Text = FormatNumber(Math.Round(utilCSng(txtYzGain.Text), 4), 4, , , TriState.False)
    End Sub

    ''' <summary>
    ''' Keystroke-level dirty tracking for the YZ gain box.
    ''' </summary>
    Private Sub txtYzGain_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtYzGain.TextChanged
        '
        'verify
        '
        If pubSkipClick Then Exit Sub

        Call ToggleEntry(txtYzGain, btnApply, SETTINGS_MAGNETICTAB)
    End Sub


    ''' <summary>
    ''' Click handler for the ZX cross-axis gain box.
    ''' </summary>
    Private Sub txtZxGain_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZxGain.Click
        If pubSkipClick Then Exit Sub

        mdiMain.SetMessage(False, "")

        Call Me.Focus()
        txtZxGain.SelectAll()
    End Sub

    ''' <summary>
    ''' Same message-clear and select-all steps for keyboard focus on ZX gain.
    ''' </summary>
    Private Sub txtZxGain_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZxGain.GotFocus
        If pubSkipClick Then Exit Sub

        mdiMain.SetMessage(False, "")

        Call Me.Focus()
        txtZxGain.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter commits and Escape reverts the ZX gain, following the shared pattern.
    ''' </summary>
    Private Sub txtZxGain_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtZxGain.KeyPress
        Select Case Asc(e.KeyChar)
            Case Keys.Return
                e.Handled = True
                Call txtZxGain_LostFocus(sender, e)
                btnApply.PerformClick()
                SendKeys.Send("{TAB}")
            Case Keys.Escape
                e.Handled = True
                ' Reverting uses the Tag value, which holds the value shown before editing began.
                txtZxGain.Text = FormatNumber(Math.Round(utilCSng(CStr(txtZxGain.Tag)), 4), 4, , , TriState.False)
                If txtZxGain.ForeColor <> Color.Black Then
                    txtZxGain.ForeColor = Color.Black
                End If
                btnApply.Enabled = DirtyAll()
        End Select
    End Sub

    ''' <summary>
    ''' ToggleEntry is passed SETTINGS_MAGNETICTAB, the same tab identifier every box in this file
    ''' uses.
    ''' </summary>
    Private Sub txtZxGain_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZxGain.LostFocus
        '
        ' validate and reformat the entry
        '
        Call ToggleEntry(txtZxGain, btnApply, SETTINGS_MAGNETICTAB)
        ' Four-decimal fixed output without grouping, matching the other gain boxes.
        txtZxGain.Text = FormatNumber(Math.Round(utilCSng(txtZxGain.Text), 4), 4, , , TriState.False)
    End Sub

    ''' <summary>
    ''' Guarded by pubSkipClick so programmatic text loads do not count as user edits.
    ''' </summary>
    Private Sub txtZxGain_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtZxGain.TextChanged
        '
        'verify
        '
        If pubSkipClick Then Exit Sub

        Call ToggleEntry(txtZxGain, btnApply, SETTINGS_MAGNETICTAB)
    End Sub


    ''' <summary>
    ''' Click handler for the ZY cross-axis gain box.
    ''' </summary>
    Private Sub txtZyGain_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZyGain.Click
        If pubSkipClick Then Exit Sub

        mdiMain.SetMessage(False, "")

        Call Me.Focus()
        txtZyGain.SelectAll()
    End Sub

    ''' <summary>
    ''' Keyboard-focus counterpart of the ZY click handler.
    ''' </summary>
    Private Sub txtZyGain_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZyGain.GotFocus
        If pubSkipClick Then Exit Sub

        mdiMain.SetMessage(False, "")

        Call Me.Focus()
        txtZyGain.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter/Escape handling for the ZY gain box.
    ''' </summary>
    Private Sub txtZyGain_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtZyGain.KeyPress
        Select Case Asc(e.KeyChar)
            Case Keys.Return
                e.Handled = True
                Call txtZyGain_LostFocus(sender, e)
                btnApply.PerformClick()
                SendKeys.Send("{TAB}")
            Case Keys.Escape
                e.Handled = True
                ' The black foreground after Escape is set explicitly below; the Tag text alone
                ' does not reset the colour.
                txtZyGain.Text = FormatNumber(Math.Round(utilCSng(CStr(txtZyGain.Tag)), 4), 4, , , TriState.False)
                If txtZyGain.ForeColor <> Color.Black Then
                    txtZyGain.ForeColor = Color.Black
                End If
                btnApply.Enabled = DirtyAll()
        End Select
    End Sub

    ''' <summary>
    ''' Validates and then formats the ZY gain to four places.
    ''' </summary>
    Private Sub txtZyGain_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZyGain.LostFocus
        '
        ' validate and reformat the entry
        '
        Call ToggleEntry(txtZyGain, btnApply, SETTINGS_MAGNETICTAB)
        ' For example, "-0.123456" rounds to -0.1235 and is displayed as "-0.1235".
        txtZyGain.Text = FormatNumber(Math.Round(utilCSng(txtZyGain.Text), 4), 4, , , TriState.False)
    End Sub

    ''' <summary>
    ''' Tracks ZY gain edits as they happen.
    ''' </summary>
    Private Sub txtZyGain_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtZyGain.TextChanged
        '
        'verify
        '
        If pubSkipClick Then Exit Sub

        Call ToggleEntry(txtZyGain, btnApply, SETTINGS_MAGNETICTAB)
    End Sub


    ''' <summary>
    ''' Click handler for the Z gain box.
    ''' </summary>
    Private Sub txtZGain_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZGain.Click
        If pubSkipClick Then Exit Sub

        mdiMain.SetMessage(False, "")

        Call Me.Focus()
        txtZGain.SelectAll()
    End Sub

    ''' <summary>
    ''' Keyboard-focus handler for Z gain, identical in effect to the click handler.
    ''' </summary>
    Private Sub txtZGain_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZGain.GotFocus
        If pubSkipClick Then Exit Sub

        mdiMain.SetMessage(False, "")

        Call Me.Focus()
        txtZGain.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter/Escape cycle for the Z gain box.
    ''' </summary>
    Private Sub txtZGain_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtZGain.KeyPress
        Select Case Asc(e.KeyChar)
            Case Keys.Return
                e.Handled = True
                Call txtZGain_LostFocus(sender, e)
                btnApply.PerformClick()
                SendKeys.Send("{TAB}")
            Case Keys.Escape
                e.Handled = True
                ' The restored Z gain text is rebuilt through the same rounding as LostFocus.
                txtZGain.Text = FormatNumber(Math.Round(utilCSng(CStr(txtZGain.Tag)), 4), 4, , , TriState.False)
                If txtZGain.ForeColor <> Color.Black Then
                    txtZGain.ForeColor = Color.Black
                End If
                btnApply.Enabled = DirtyAll()
        End Select
    End Sub

    ''' <summary>
    ''' Last gain box in the group; same validate-then-format order.
    ''' </summary>
    Private Sub txtZGain_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZGain.LostFocus
        '
        ' validate and reformat the entry
        '
        Call ToggleEntry(txtZGain, btnApply, SETTINGS_MAGNETICTAB)
        ' Fixed four-decimal display keeps all gain boxes aligned in width and precision.
        txtZGain.Text = FormatNumber(Math.Round(utilCSng(txtZGain.Text), 4), 4, , , TriState.False)
    End Sub

    ''' <summary>
    ''' Re-evaluates Z gain on every change unless pubSkipClick is set.
    ''' </summary>
    Private Sub txtZGain_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtZGain.TextChanged
        '
        'verify
        '
        If pubSkipClick Then Exit Sub

        Call ToggleEntry(txtZGain, btnApply, SETTINGS_MAGNETICTAB)
    End Sub


    ''' <summary>
    ''' Click handler for the VRef box.
    ''' </summary>
    Private Sub txtVRef_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVRef.Click
        If pubSkipClick Then Exit Sub

        mdiMain.SetMessage(False, "")

        Call Me.Focus()
        txtVRef.SelectAll()
    End Sub

    ''' <summary>
    ''' VRef differs from the gain boxes on Escape: the Tag text is restored exactly as stored, with
    ''' no rounding or formatting.
    ''' </summary>
    Private Sub txtVRef_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVRef.KeyPress
        Select Case Asc(e.KeyChar)
            Case Keys.Return
                e.Handled = True
                Call txtVRef_LostFocus(sender, e)
                btnApply.PerformClick()
                SendKeys.Send("{TAB}")
            Case Keys.Escape
                e.Handled = True
                ' Because it is not reformatted, whatever string Tag holds, including "- - - ",
                ' reappears unchanged.
                txtVRef.Text = CStr(txtVRef.Tag)
                If txtVRef.ForeColor <> Color.Black Then
                    txtVRef.ForeColor = Color.Black
                End If
                btnApply.Enabled = DirtyAll()
        End Select
    End Sub

    ''' <summary>
    ''' VRef is shown as a whole number rather than with four decimals.
    ''' </summary>
    Private Sub txtVRef_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVRef.LostFocus
        '
        ' validate and reformat the entry
        '
        Call ToggleEntry(txtVRef, btnApply, SETTINGS_MAGNETICTAB)
        ' The text "- - - " is left alone; anything else is rounded to zero decimals with
        ' round-half-to-even, so 2.5 shows "2", 3.5 shows "4", and 12345.4 shows "12345" without a
        ' separator.
        If txtVRef.Text <> "- - - " Then txtVRef.Text = FormatNumber(Math.Round(utilCSng(txtVRef.Text), 0), 0, , , TriState.False)
    End Sub

    ''' <summary>
    ''' Keystroke-level dirty tracking for VRef.
    ''' </summary>
    Private Sub txtVRef_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVRef.TextChanged
        '
        'verify
        '
        If pubSkipClick Then Exit Sub

        Call ToggleEntry(txtVRef, btnApply, SETTINGS_MAGNETICTAB)
    End Sub


#End Region

#Region "01.    Whenever User Changes the Temperature Calibration Constants"

    ''' <summary>
    ''' Click handler for the magnetic time-constant box, whose value is mirrored by trkMagTC.
    ''' </summary>
    Private Sub txtMagTC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMagTC.Click
        If pubSkipClick Then Exit Sub

        mdiMain.SetMessage(False, "")

        Call Me.Focus()
        txtMagTC.SelectAll()
    End Sub

    ''' <summary>
    ''' Keyboard-focus version of the same clear-and-select step.
    ''' </summary>
    Private Sub txtMagTC_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMagTC.GotFocus
        If pubSkipClick Then Exit Sub

        mdiMain.SetMessage(False, "")

        Call Me.Focus()
        txtMagTC.SelectAll()
    End Sub

    ''' <summary>
    ''' Like the gain boxes, but Escape also moves the trackbar back to match the restored text.
    ''' </summary>
    Private Sub txtMagTC_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMagTC.KeyPress
        Select Case Asc(e.KeyChar)
            Case Keys.Return
                e.Handled = True
                Call txtMagTC_LostFocus(sender, e)
                btnApply.PerformClick()
                SendKeys.Send("{TAB}")
            Case Keys.Escape
                e.Handled = True
                txtMagTC.Text = CStr(txtMagTC.Tag)
                ' The trackbar holds tenths, so a Tag of "2.5" sets Value to 25. Tag must hold
                ' numeric text within the trackbar range, because CDbl and the TrackBar.Value
                ' setter throw otherwise.
                trkMagTC.Value = CInt(CDbl(txtMagTC.Text) * 10)
                If txtMagTC.ForeColor <> Color.Black Then
                    txtMagTC.ForeColor = Color.Black
                End If
                btnApply.Enabled = DirtyAll()
        End Select

    End Sub

    ''' <summary>
    ''' Non-numeric text leaves the handler at once, so neither ToggleEntry, the range check nor the
    ''' trackbar sees it. A numeric entry is compared in tenths against the trackbar limits,
    ''' reverted to Tag if out of range, then rounded to one decimal and copied to the trackbar.
    ''' </summary>
    Private Sub txtMagTC_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMagTC.LostFocus
        '
        ' Force the entry into the trackbar's acceptable value range,
        ' in increments of 1/10 each.
        ' the displayed value is always set to 1 decimal digit
        '
        If Not (IsNumeric(txtMagTC.Text)) Then Exit Sub
        '
        ' validate the entry
        '
        Call ToggleEntry(txtMagTC, btnApply, SETTINGS_MAGNETICTAB)
        '
        'issue the user a notice when the limit is exceeded!
        '
        If (CDbl(txtMagTC.Text) * 10) < trkMagTC.Minimum Then
            ' The message shows the limits converted back from tenths; if Minimum were 5 and
            ' Maximum 100 it would read "(0.5 <= x <= 10.0)".
            Call mainReportError("Valid numeric value required", "Mag Time Constant: (" & Format(trkMagTC.Minimum * 0.1, "0.0") & " <= x <= " & Format(trkMagTC.Maximum * 0.1, "0.0") & ")", REPORT_ERROR)
            ' Reverting to Tag means the rounding and trackbar steps below run on the previous
            ' value rather than the rejected one.
            txtMagTC.Text = CStr(txtMagTC.Tag)
        ElseIf (CDbl(txtMagTC.Text) * 10) > trkMagTC.Maximum Then
            Call mainReportError("Valid numeric value required", "Mag Time Constant: (" & Format(trkMagTC.Minimum * 0.1, "0.0") & " <= x <= " & Format(trkMagTC.Maximum * 0.1, "0.0") & ")", REPORT_ERROR)
            txtMagTC.Text = CStr(txtMagTC.Tag)
        End If
        '
        'set the text format and move the thumb
        '
        txtMagTC.Text = FormatNumber(Math.Round(utilCSng(txtMagTC.Text), 1), 1, , , TriState.False)
        ' The trackbar bounds are whole tenths, so an in-range entry still lies within them after
        ' rounding to one decimal. For example, 9.96 is 99.6 tenths, at most 100, and rounds to
        ' 10.0, giving Value 100.
        trkMagTC.Value = CInt(utilCSng(txtMagTC.Text) * 10)

    End Sub

    ''' <summary>
    ''' Text changes, including those made by the trackbar sync, re-run ToggleEntry unless
    ''' pubSkipClick is set.
    ''' </summary>
    Private Sub txtMagTC_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMagTC.TextChanged
        '
        'verify
        '
        If pubSkipClick Then Exit Sub

        Call ToggleEntry(txtMagTC, btnApply, SETTINGS_MAGNETICTAB)
    End Sub

    ''' <summary>
    ''' Click handler for the alarm time-constant box paired with trkAlarmTC.
    ''' </summary>
    Private Sub txtAlarmTC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlarmTC.Click
        If pubSkipClick Then Exit Sub

        mdiMain.SetMessage(False, "")

        Call Me.Focus()
        txtAlarmTC.SelectAll()
    End Sub

    ''' <summary>
    ''' Keyboard-focus counterpart for the alarm time constant.
    ''' </summary>
    Private Sub txtAlarmTC_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlarmTC.GotFocus
        If pubSkipClick Then Exit Sub

        mdiMain.SetMessage(False, "")

        Call Me.Focus()
        txtAlarmTC.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter validates and applies the value; Escape restores both the text and trkAlarmTC from
    ''' Tag.
    ''' </summary>
    Private Sub txtAlarmTC_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlarmTC.KeyPress
        Select Case Asc(e.KeyChar)
            Case Keys.Return
                e.Handled = True
                Call txtAlarmTC_LostFocus(sender, e)
                btnApply.PerformClick()
                SendKeys.Send("{TAB}")
            Case Keys.Escape
                e.Handled = True
                txtAlarmTC.Text = CStr(txtAlarmTC.Tag)
                ' The same tenths scaling as the magnetic time constant: "1.0" in Tag puts the
                ' thumb at 10.
                trkAlarmTC.Value = CInt(CDbl(txtAlarmTC.Text) * 10)
                If txtAlarmTC.ForeColor <> Color.Black Then
                    txtAlarmTC.ForeColor = Color.Black
                End If
                btnApply.Enabled = DirtyAll()
        End Select
    End Sub

    ''' <summary>
    ''' The same steps as the magnetic time constant, checked against trkAlarmTC's limits.
    ''' </summary>
    Private Sub txtAlarmTC_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlarmTC.LostFocus
        '
        ' validate and reformat the entry
        '
        ' Force the entry into the trackbar's acceptable value range,
        ' in increments of 1/10 each.
        ' the displayed value is always set to 1 decimal digit
        '
        If Not (IsNumeric(txtAlarmTC.Text)) Then Exit Sub
        '
        ' validate the entry
        '
        Call ToggleEntry(txtAlarmTC, btnApply, SETTINGS_MAGNETICTAB)
        '
        'issue the user a notice when the limit is exceeded!
        '
        If (CDbl(txtAlarmTC.Text) * 10) < trkAlarmTC.Minimum Then
            ' Both out-of-range branches report the same message, which quotes the full allowed
            ' range rather than the limit that was crossed.
            Call mainReportError("Valid numeric value required", "Alarm Time Constant: (" & Format(trkAlarmTC.Minimum * 0.1, "0.0") & " <= x <= " & Format(trkAlarmTC.Maximum * 0.1, "0.0") & ")", REPORT_ERROR)
            txtAlarmTC.Text = CStr(txtAlarmTC.Tag)
        ElseIf (CDbl(txtAlarmTC.Text) * 10) > trkAlarmTC.Maximum Then
            Call mainReportError("Valid numeric value required", "Alarm Time Constant: (" & Format(trkAlarmTC.Minimum * 0.1, "0.0") & " <= x <= " & Format(trkAlarmTC.Maximum * 0.1, "0.0") & ")", REPORT_ERROR)
            txtAlarmTC.Text = CStr(txtAlarmTC.Tag)
        End If

        'set the text format and move the thumb
        '
        txtAlarmTC.Text = FormatNumber(Math.Round(utilCSng(txtAlarmTC.Text), 1), 1, , , TriState.False)
        ' An entry of "3.27" passes the check as 32.7 tenths, displays as "3.3", and moves the
        ' thumb to 33.
        trkAlarmTC.Value = CInt(utilCSng(txtAlarmTC.Text) * 10)

    End Sub

    ''' <summary>
    ''' Dirty tracking for the alarm time constant while typing.
    ''' </summary>
    Private Sub txtAlarmTC_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAlarmTC.TextChanged
        '
        'verify
        '
        If pubSkipClick Then Exit Sub

        Call ToggleEntry(txtAlarmTC, btnApply, SETTINGS_MAGNETICTAB)
    End Sub

    ''' <summary>
    ''' Click handler for the acquire-time box paired with trkAcquireTime.
    ''' </summary>
    Private Sub txtAcquireTime_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAcquireTime.Click
        If pubSkipClick Then Exit Sub

        mdiMain.SetMessage(False, "")

        Call Me.Focus()
        txtAcquireTime.SelectAll()
    End Sub

    ''' <summary>
    ''' Keyboard-focus handler for acquire time.
    ''' </summary>
    Private Sub txtAcquireTime_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAcquireTime.GotFocus
        If pubSkipClick Then Exit Sub

        mdiMain.SetMessage(False, "")

        Call Me.Focus()
        txtAcquireTime.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter and Escape for acquire time, including the trackbar resync on Escape.
    ''' </summary>
    Private Sub txtAcquireTime_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAcquireTime.KeyPress
        Select Case Asc(e.KeyChar)
            Case Keys.Return
                e.Handled = True
                Call txtAcquireTime_LostFocus(sender, e)
                btnApply.PerformClick()
                SendKeys.Send("{TAB}")
            Case Keys.Escape
                e.Handled = True
                txtAcquireTime.Text = CStr(txtAcquireTime.Tag)
                ' Tenths scaling again: a Tag of "0.5" gives trackbar Value 5.
                trkAcquireTime.Value = CInt(CDbl(txtAcquireTime.Text) * 10)
                If txtAcquireTime.ForeColor <> Color.Black Then
                    txtAcquireTime.ForeColor = Color.Black
                End If
                btnApply.Enabled = DirtyAll()
        End Select
    End Sub

    ''' <summary>
    ''' Validation follows the two other trackbar-backed boxes, using trkAcquireTime's Minimum and
    ''' Maximum.
    ''' </summary>
    Private Sub txtAcquireTime_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAcquireTime.LostFocus
        '
        ' validate and reformat the entry
        '
        ' Force the entry into the trackbar's acceptable value range,
        ' in increments of 1/10 each.
        ' the displayed value is always set to 1 decimal digit
        '
        If Not (IsNumeric(txtAcquireTime.Text)) Then Exit Sub
        '
        ' validate the entry
        '
        Call ToggleEntry(txtAcquireTime, btnApply, SETTINGS_MAGNETICTAB)
        '
        'issue the user a notice when the limit is exceeded!
        '
        If (CDbl(txtAcquireTime.Text) * 10) < trkAcquireTime.Minimum Then
            ' The error text converts the trackbar limits from tenths back to seconds-style
            ' decimals with one digit.
            Call mainReportError("Valid numeric value required", "Acquire Time Constant: (" & Format(trkAcquireTime.Minimum * 0.1, "0.0") & " <= x <= " & Format(trkAcquireTime.Maximum * 0.1, "0.0") & ")", REPORT_ERROR)
            txtAcquireTime.Text = CStr(txtAcquireTime.Tag)
        ElseIf (CDbl(txtAcquireTime.Text) * 10) > trkAcquireTime.Maximum Then
            Call mainReportError("Valid numeric value required", "Acquire Time Constant: (" & Format(trkAcquireTime.Minimum * 0.1, "0.0") & " <= x <= " & Format(trkAcquireTime.Maximum * 0.1, "0.0") & ")", REPORT_ERROR)
            txtAcquireTime.Text = CStr(txtAcquireTime.Tag)
        End If
        '
        'set the text format and move the thumb
        '
        txtAcquireTime.Text = FormatNumber(Math.Round(utilCSng(txtAcquireTime.Text), 1), 1, , , TriState.False)
        ' The text is already rounded to one decimal, so multiplying by 10 and converting with
        ' CInt gives the whole tenth count the trackbar expects.
        trkAcquireTime.Value = CInt(utilCSng(txtAcquireTime.Text) * 10)

    End Sub

    ''' <summary>
    ''' Keeps acquire-time edits reflected in the dirty state on each change.
    ''' </summary>
    Private Sub txtAcquireTime_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAcquireTime.TextChanged
        '
        'verify
        '
        If pubSkipClick Then Exit Sub

        Call ToggleEntry(txtAcquireTime, btnApply, SETTINGS_MAGNETICTAB)
    End Sub


#End Region


#Region "01.    Whenever User Changes the Alarm Thresholds"
    ''' <summary>
    ''' The alarm-limit box gets the same click behaviour: the message is cleared and the text is
    ''' selected for replacement.
    ''' </summary>
    Private Sub txtAlarmLimit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlarmLimit.Click
        If pubSkipClick Then Exit Sub

        mdiMain.SetMessage(False, "")

        Call Me.Focus()
        txtAlarmLimit.SelectAll()
    End Sub

    ''' <summary>
    ''' Tabbing into the alarm-limit box clears the message and selects its text, as a click does.
    ''' </summary>
    Private Sub txtAlarmLimit_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlarmLimit.GotFocus
        If pubSkipClick Then Exit Sub

        mdiMain.SetMessage(False, "")

        Call Me.Focus()
        txtAlarmLimit.SelectAll()
    End Sub
#End Region

End Class
