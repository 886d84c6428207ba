Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    '--------------------------------------------------------------------------------
    ' SUB: txtAlarmLimit_KeyPress
    '
    ' DESC: Send the desired Keys to initiate state changes
    '
    ' PASSED: enter, escape
    '
    ' RETURNED: void
    '
    '--------------------------------------------------------------------------------
    Private Sub txtAlarmLimit_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAlarmLimit.KeyPress
        ' KeyChar codes 13 and 27 are Enter and Escape. Every other key falls through to the
        ' TextBox unchanged.
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            ' Marking the key handled keeps the TextBox from processing the Enter itself.
            eventArgs.Handled = True
            ' The LostFocus handler is called directly so the entry is rounded and re-checked
            ' before Apply is clicked. PerformClick does nothing while Apply is disabled, so
            ' Enter applies only when Apply has been left enabled. The real LostFocus fires
            ' again when the TAB below moves focus, and it repeats the same formatting on an
            ' already whole number.
            txtAlarmLimit_LostFocus(sender, eventArgs)
            ' we're stopping processing here.  We need to tell MS Windows to ignore this keystroke.
            btnApply.PerformClick()

            ' SendKeys queues the TAB, so focus leaves the box only after this handler
            ' returns, once Apply's click has already run.
            System.Windows.Forms.SendKeys.Send("{TAB}")
        ElseIf KeyAscii = 27 Then
            eventArgs.Handled = True
            ' we're stopping processing here.  We need to tell MS Windows to ignore this keystroke.
            txtAlarmLimit.Text = CStr(txtAlarmLimit.Tag)
            ' Escape puts back the text kept in Tag and then forces black so the entry shows
            ' as unchanged. Restoring the text fires TextChanged, and its ToggleEntry call
            ' runs before this colour reset.
            If txtAlarmLimit.ForeColor <> Color.Black Then
                txtAlarmLimit.ForeColor = Color.Black
            End If
            ' Apply is not simply disabled here; its state comes from DirtyAll, so reverting
            ' one entry leaves Apply on while DirtyAll still reports other changes.
            btnApply.Enabled = DirtyAll()
        End If
    End Sub

    '--------------------------------------------------------------------------------
    ' SUB: txtAlarmLimit_LostFocus
    '
    ' DESC: Toggle the color of the window and format txtAlarmLimit
    ' when the entry changes
    '
    '--------------------------------------------------------------------------------
    Private Sub txtAlarmLimit_LostFocus(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles txtAlarmLimit.LostFocus
        ' ToggleEntry sees the text as typed, before rounding. The rounded text is checked
        ' again through TextChanged, unless pubSkipClick is True.
        ToggleEntry(txtAlarmLimit, btnApply, SETTINGS_MAGNETICTAB)

        ' Rounds to a whole number with midpoints going to the even neighbour, then formats
        ' with no digit grouping. So "1234.5" becomes "1234", "1235.5" becomes "1236", and
        ' "12345" stays "12345" rather than "12,345". When the new text differs from the old,
        ' TextChanged fires and ToggleEntry runs again on the formatted text.
        txtAlarmLimit.Text = FormatNumber(Math.Round(utilCSng(txtAlarmLimit.Text), 0), 0, , , TriState.False)
    End Sub

    '--------------------------------------------------------------------------------
    ' SUB: txtAlarmLimit_TextChanged
    '
    ' DESC: Toggle the color of the window if the entry changes
    '
    '--------------------------------------------------------------------------------
    Private Sub txtAlarmLimit_TextChanged(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles txtAlarmLimit.TextChanged
        ' While pubSkipClick is True, text written into the box leaves the highlight and Apply
        ' untouched.
        If pubSkipClick = True Then
            Exit Sub
        End If
        ToggleEntry(txtAlarmLimit, btnApply, SETTINGS_MAGNETICTAB)
    End Sub

    '--------------------------------------------------------------------------------
    ' SUB: txtXxxxReadings_GotFocus
    '
    ' DESC: Clear the message area, highlight the text, set the focus, and make a copy
    ' of the text
    ' Xxxx represents 8 possible modes (NCD, HDG, XDR, BIN, HDT, RCD, CCD and HTM)
    '
    '--------------------------------------------------------------------------------
    Private Sub txtRecCCDReadings_GotFocus(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles txtRecCCDReadings.GotFocus
        mdiMain.SetMessage(False, "")

        Me.Focus()

        txtRecCCDReadings.SelectAll()
        ' Tag keeps the text as it stood when focus arrived. These boxes have no Escape
        ' branch, so nothing here reads it back.
        txtRecCCDReadings.Tag = txtRecCCDReadings.Text
    End Sub

    Private Sub txtRecBINReadings_GotFocus(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles txtRecBINReadings.GotFocus
        mdiMain.SetMessage(False, "")

        Me.Focus()

        txtRecBINReadings.SelectAll()
        txtRecBINReadings.Tag = txtRecBINReadings.Text
    End Sub

    Private Sub txtRecHDGReadings_GotFocus(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles txtRecHDGReadings.GotFocus
        mdiMain.SetMessage(False, "")

        Me.Focus()

        txtRecHDGReadings.SelectAll()
        txtRecHDGReadings.Tag = txtRecHDGReadings.Text
    End Sub

    Private Sub txtRecHDTReadings_GotFocus(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles txtRecHDTReadings.GotFocus
        mdiMain.SetMessage(False, "")

        Me.Focus()

        txtRecHDTReadings.SelectAll()
        txtRecHDTReadings.Tag = txtRecHDTReadings.Text
    End Sub

    Private Sub txtRecHTMReadings_GotFocus(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles txtRecHTMReadings.GotFocus
        mdiMain.SetMessage(False, "")

        Me.Focus()

        txtRecHTMReadings.SelectAll()
        txtRecHTMReadings.Tag = txtRecHTMReadings.Text
    End Sub

    Private Sub txtRecNCDReadings_GotFocus(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles txtRecNCDReadings.GotFocus
        mdiMain.SetMessage(False, "")

        Me.Focus()

        txtRecNCDReadings.SelectAll()
        txtRecNCDReadings.Tag = txtRecNCDReadings.Text
    End Sub

    Private Sub txtRecRCDReadings_GotFocus(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles txtRecRCDReadings.GotFocus
        mdiMain.SetMessage(False, "")

        Me.Focus()

        txtRecRCDReadings.SelectAll()
        txtRecRCDReadings.Tag = txtRecRCDReadings.Text
    End Sub

    Private Sub txtRecXDRReadings_GotFocus(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles txtRecXDRReadings.GotFocus
        mdiMain.SetMessage(False, "")

        Me.Focus()

        txtRecXDRReadings.SelectAll()
        txtRecXDRReadings.Tag = txtRecXDRReadings.Text
    End Sub

    '--------------------------------------------------------------------------------
    ' SUB: txtXxxxReadings_KeyPress
    '
    ' DESC: Send the desired Keys to initiate state changes
    '
    ' PASSED: enter
    ' Xxxx represents 8 possible modes (NCD, HDG, XDR, BIN, HDT, RCD, CCD and HTM)
    '
    ' RETURNED: void
    '
    '--------------------------------------------------------------------------------
    Private Sub txtRecCCDReadings_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRecCCDReadings.KeyPress
        ' Only Enter is intercepted; Escape and all other keys reach the TextBox. Enter here
        ' only moves focus on and does not click Apply, unlike the alarm limit and the slider
        ' entries.
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            eventArgs.Handled = True

            ' we're stopping processing here.  We need to tell MS Windows to ignore this keystroke.
            System.Windows.Forms.SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub txtRecBINReadings_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRecBINReadings.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            eventArgs.Handled = True

            ' we're stopping processing here.  We need to tell MS Windows to ignore this keystroke.
            System.Windows.Forms.SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub txtRecHDGReadings_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRecHDGReadings.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            eventArgs.Handled = True

            ' we're stopping processing here.  We need to tell MS Windows to ignore this keystroke.
            System.Windows.Forms.SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub txtRecHDTReadings_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRecHDTReadings.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            eventArgs.Handled = True

            ' we're stopping processing here.  We need to tell MS Windows to ignore this keystroke.
            System.Windows.Forms.SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub txtRecHTMReadings_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRecHTMReadings.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            eventArgs.Handled = True

            ' we're stopping processing here.  We need to tell MS Windows to ignore this keystroke.
            System.Windows.Forms.SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub txtRecNCDReadings_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRecNCDReadings.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            eventArgs.Handled = True

            ' we're stopping processing here.  We need to tell MS Windows to ignore this keystroke.
            System.Windows.Forms.SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub txtRecRCDReadings_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRecRCDReadings.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            eventArgs.Handled = True

            ' we're stopping processing here.  We need to tell MS Windows to ignore this keystroke.
            System.Windows.Forms.SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub txtRecXDRReadings_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRecXDRReadings.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            eventArgs.Handled = True

            ' we're stopping processing here.  We need to tell MS Windows to ignore this keystroke.
            System.Windows.Forms.SendKeys.Send("{TAB}")
        End If
    End Sub

    '--------------------------------------------------------------------------------
    ' SUB: trkSample_KeyPress
    '
    ' DESC: Send the desired Keys to initiate state changes
    '
    ' PASSED: up/down arrows, PageUp/PageDown, Home/End, enter, escape
    '
    ' RETURNED: void
    '
    '--------------------------------------------------------------------------------
    Private Sub trkSample_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles trkSample.KeyPress
        ' KeyPress fires only for character keys, so only Enter and Escape are acted on here.
        ' Arrow, page and Home/End keys move the slider through the TrackBar's own key
        ' handling. SetMessage and Focus still run for every character key.
        mdiMain.SetMessage(False, "")

        Me.Focus()

        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            eventArgs.Handled = True
            ' The slider stores tenths: Value 25 gives 25 / 10 = 2.5, shown as "2.5".
            txtSample.Text = FormatNumber(Math.Round(trkSample.Value / 10, 1), 1, , , TriState.False)
            ToggleEntry(txtSample, btnApply, SETTINGS_GENERALTAB)
            ' we're stopping processing here.  We need to tell MS Windows to ignore this keystroke.
            btnApply.PerformClick()

            ' The TAB is sent after Apply's click, so focus moves on only after the applied
            ' value is in place.
            System.Windows.Forms.SendKeys.Send("{TAB}")
        ElseIf KeyAscii = 27 Then
            eventArgs.Handled = True
            ' we're stopping processing here.  We need to tell MS Windows to ignore this keystroke.
            txtSample.Text = FormatNumber(Math.Round(utilCSng(CStr(txtSample.Tag)), 1), 1, , , TriState.False)
            ' Converts the restored text back to slider steps, so "2.5" * 10 gives 25. The
            ' scaled value must lie within the slider's Minimum to Maximum, or setting Value
            ' throws ArgumentOutOfRangeException. CDbl reads the text with the current
            ' culture, the same culture FormatNumber wrote it with.
            trkSample.Value = CInt(CDbl(txtSample.Text) * 10)
            If txtSample.ForeColor <> Color.Black Then
                txtSample.ForeColor = Color.Black
            End If
            btnApply.Enabled = DirtyAll()
        End If
    End Sub

    Private Sub trkSample_MouseUp(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles trkSample.MouseUp
        txtSample.Text = FormatNumber(Math.Round(trkSample.Value / 10, 1), 1, , , TriState.False)
        ToggleEntry(txtSample, btnApply, SETTINGS_GENERALTAB)
    End Sub

    '--------------------------------------------------------------------------------
    ' SUB: trkDiffGain_KeyPress
    '
    ' DESC: Send the desired Keys to initiate state changes
    '
    ' PASSED: up/down arrows, PageUp/PageDown, Home/End, enter, escape
    '
    ' RETURNED: void
    '
    '--------------------------------------------------------------------------------
    Private Sub trkDiffGain_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles trkDiffGain.KeyPress
        mdiMain.SetMessage(False, "")

        Me.Focus()

        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            eventArgs.Handled = True
            ' The slider holds 10000 steps per unit, shown with four decimals: Value 125 gives
            ' 0.0125.
            txtDiffGain.Text = FormatNumber(Math.Round(trkDiffGain.Value / 10000, 4), 4, , , TriState.False)
            ToggleEntry(txtDiffGain, btnApply, SETTINGS_GENERALTAB)
            ' we're stopping processing here.  We need to tell MS Windows to ignore this keystroke.
            btnApply.PerformClick()

            System.Windows.Forms.SendKeys.Send("{TAB}")
        ElseIf KeyAscii = 27 Then
            eventArgs.Handled = True
            ' we're stopping processing here.  We need to tell MS Windows to ignore this keystroke.
            txtDiffGain.Text = FormatNumber(Math.Round(utilCSng(CStr(txtDiffGain.Tag)), 4), 4, , , TriState.False)
            ' "0.0125" * 10000 gives 125 and restores the slider. The same range rule as the
            ' other sliders applies to the scaled value.
            trkDiffGain.Value = CInt(CDbl(txtDiffGain.Text) * 10000)
            ' While Knee reads 0 the gain is greyed and its tooltip says it has no effect;
            ' otherwise the gain is black with the plain tooltip. Each tooltip is rewritten
            ' only when the colour actually changes, so colour and tooltip stay in step only
            ' if they are always set together.
            If utilCSng(txtKnee.Text) = 0 Then
                If txtDiffGain.ForeColor <> Color.DarkGray Then
                    txtDiffGain.ForeColor = Color.DarkGray
                    ToolTip.SetToolTip(txtDiffGain, "When D is above this angle, reset IIR filters (0 to disable)(Irrelevant while Knee = 0)")
                End If
            Else
                If txtDiffGain.ForeColor <> Color.Black Then
                    txtDiffGain.ForeColor = Color.Black
                    ToolTip.SetToolTip(txtDiffGain, "When D is above this angle, reset IIR filters (0 to disable)")
                End If
            End If
            btnApply.Enabled = DirtyAll()
        End If
    End Sub

    ''' <summary>
    ''' The text and highlight are refreshed from the slider when the mouse button is released.
    ''' </summary>
    Private Sub trkDiffGain_MouseUp(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles trkDiffGain.MouseUp

        txtDiffGain.Text = FormatNumber(Math.Round(trkDiffGain.Value / 10000, 4), 4, , , TriState.False)
        ToggleEntry(txtDiffGain, btnApply, SETTINGS_GENERALTAB)
    End Sub

    '--------------------------------------------------------------------------------
    ' SUB: trkTiltTC_KeyPress
    '
    ' DESC: Send the desired Keys to initiate state changes
    '
    ' PASSED: up/down arrows, PageUp/PageDown, Home/End, enter, escape
    '
    ' RETURNED: void
    '
    '--------------------------------------------------------------------------------
    Private Sub trkTiltTC_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles trkTiltTC.KeyPress
        mdiMain.SetMessage(False, "")

        Me.Focus()

        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            eventArgs.Handled = True
            txtTiltTC.Text = FormatNumber(Math.Round(trkTiltTC.Value / 10, 1), 1, , , TriState.False)
            ToggleEntry(txtTiltTC, btnApply, SETTINGS_GENERALTAB)
            ' we're stopping processing here.  We need to tell MS Windows to ignore this keystroke.
            btnApply.PerformClick()

            System.Windows.Forms.SendKeys.Send("{TAB}")
        ElseIf KeyAscii = 27 Then
            eventArgs.Handled = True
            ' we're stopping processing here.  We need to tell MS Windows to ignore this keystroke.
            txtTiltTC.Text = FormatNumber(Math.Round(utilCSng(CStr(txtTiltTC.Tag)), 1), 1, , , TriState.False)
            trkTiltTC.Value = CInt(CDbl(txtTiltTC.Text) * 10)
            If txtTiltTC.ForeColor <> Color.Black Then
                txtTiltTC.ForeColor = Color.Black
            End If
            btnApply.Enabled = DirtyAll()
        End If
    End Sub

    Private Sub trkTiltTC_MouseUp(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles trkTiltTC.MouseUp
        txtTiltTC.Text = FormatNumber(Math.Round(trkTiltTC.Value / 10, 1), 1, , , TriState.False)
        ToggleEntry(txtTiltTC, btnApply, SETTINGS_TILTTAB)
    End Sub

    '--------------------------------------------------------------------------------
    ' SUB: trkGyroTC_KeyPress
    '
    ' DESC: Send the desired Keys to initiate state changes
    '
    ' PASSED: up/down arrows, PageUp/PageDown, Home/End, enter, escape
    '
    ' RETURNED: void
    '
    '--------------------------------------------------------------------------------
    Private Sub trkGyroTC_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles trkGyroTC.KeyPress
        mdiMain.SetMessage(False, "")

        Me.Focus()

        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            eventArgs.Handled = True
            txtGyroTC.Text = FormatNumber(Math.Round(trkGyroTC.Value / 10, 1), 1, , , TriState.False)
            ToggleEntry(txtGyroTC, btnApply, SETTINGS_GENERALTAB)
            ' we're stopping processing here.  We need to tell MS Windows to ignore this keystroke.
            btnApply.PerformClick()

            System.Windows.Forms.SendKeys.Send("{TAB}")
        ElseIf KeyAscii = 27 Then
            eventArgs.Handled = True
            ' we're stopping processing here.  We need to tell MS Windows to ignore this keystroke.
            txtGyroTC.Text = FormatNumber(Math.Round(utilCSng(CStr(txtGyroTC.Tag)), 1), 1, , , TriState.False)
            trkGyroTC.Value = CInt(CDbl(txtGyroTC.Text) * 10)
            If txtGyroTC.ForeColor <> Color.Black Then
                txtGyroTC.ForeColor = Color.Black
            End If
            btnApply.Enabled = DirtyAll()
        End If
    End Sub

    Private Sub trkGyroTC_MouseUp(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles trkGyroTC.MouseUp
        txtGyroTC.Text = FormatNumber(Math.Round(trkGyroTC.Value / 10, 1), 1, , , TriState.False)
        ToggleEntry(txtGyroTC, btnApply, SETTINGS_TILTTAB)
    End Sub

    '--------------------------------------------------------------------------------
    ' SUB: trkScaleAdjust_KeyPress
    '
    ' DESC: Send the desired Keys to initiate state changes
    '
    ' PASSED: up/down arrows, PageUp/PageDown, Home/End, enter, escape
    '
    ' RETURNED: void
    '
    '--------------------------------------------------------------------------------
    Private Sub trkScaleAdjust_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles trkScaleAdjust.KeyPress
        mdiMain.SetMessage(False, "")

        Me.Focus()

        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            eventArgs.Handled = True
            ' The slider stores hundredths, shown with three decimals: Value 105 gives 1.05,
            ' shown as "1.050".
            txtScaleAdjust.Text = FormatNumber(Math.Round(trkScaleAdjust.Value / 100, 3), 3, , , TriState.False)
            ' Writing the slider back from the text round-trips the value. 1.05 * 100 comes
            ' out just above 105 in floating point, and CInt rounds it to exactly 105.
            trkScaleAdjust.Value = CInt(CDbl(txtScaleAdjust.Text) * 100)
            ToggleEntry(txtScaleAdjust, btnApply, SETTINGS_GENERALTAB)
            ' we're stopping processing here.  We need to tell MS Windows to ignore this keystroke.
            btnApply.PerformClick()

            System.Windows.Forms.SendKeys.Send("{TAB}")
        ElseIf KeyAscii = 27 Then
            eventArgs.Handled = True
            ' we're stopping processing here.  We need to tell MS Windows to ignore this keystroke.
            txtScaleAdjust.Text = FormatNumber(Math.Round(utilCSng(CStr(txtScaleAdjust.Tag)), 3), 3, , , TriState.False)
            trkScaleAdjust.Value = CInt(CDbl(txtScaleAdjust.Text) * 100)
            If txtScaleAdjust.ForeColor <> Color.Black Then
                txtScaleAdjust.ForeColor = Color.Black
            End If
            btnApply.Enabled = DirtyAll()
        End If
    End Sub

    Private Sub trkScaleAdjust_MouseUp(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles trkScaleAdjust.MouseUp
        txtScaleAdjust.Text = FormatNumber(Math.Round(trkScaleAdjust.Value / 100, 3), 3, , , TriState.False)
        trkScaleAdjust.Value = CInt(CDbl(txtScaleAdjust.Text) * 100)
    End Sub

    '--------------------------------------------------------------------------------
    ' SUB: trkMagTC_KeyPress
    '
    ' DESC: Send the desired Keys to initiate state changes
    '
    ' PASSED: up/down arrows, PageUp/PageDown, Home/End, enter, escape
    '
    ' RETURNED: void
    '
    '--------------------------------------------------------------------------------
    Private Sub trkMagTC_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles trkMagTC.KeyPress
        mdiMain.SetMessage(False, "")

        Me.Focus()

        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            eventArgs.Handled = True
            txtMagTC.Text = FormatNumber(Math.Round(trkMagTC.Value / 10, 1), 1, , , TriState.False)
            ToggleEntry(txtMagTC, btnApply, SETTINGS_GENERALTAB)
            ' we're stopping processing here.  We need to tell MS Windows to ignore this keystroke.
            btnApply.PerformClick()

            System.Windows.Forms.SendKeys.Send("{TAB}")
        ElseIf KeyAscii = 27 Then
            eventArgs.Handled = True
            ' we're stopping processing here.  We need to tell MS Windows to ignore this keystroke.
            txtMagTC.Text = FormatNumber(Math.Round(utilCSng(CStr(txtMagTC.Tag)), 1), 1, , , TriState.False)
            trkMagTC.Value = CInt(CDbl(txtMagTC.Text) * 10)
            If txtMagTC.ForeColor <> Color.Black Then
                txtMagTC.ForeColor = Color.Black
            End If
            btnApply.Enabled = DirtyAll()
        End If
    End Sub

    Private Sub trkMagTC_MouseUp(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles trkMagTC.MouseUp
        txtMagTC.Text = FormatNumber(Math.Round(trkMagTC.Value / 10, 1), 1, , , TriState.False)
        ToggleEntry(txtMagTC, btnApply, SETTINGS_MAGNETICTAB)
    End Sub

    '--------------------------------------------------------------------------------
    ' SUB: trkAlarmTC_KeyPress
    '
    ' DESC: Send the desired Keys to initiate state changes
    '
    ' PASSED: up/down arrows, PageUp/PageDown, Home/End, enter, escape
    '
    ' RETURNED: void
    '
    '--------------------------------------------------------------------------------
    Private Sub trkAlarmTC_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles trkAlarmTC.KeyPress
        mdiMain.SetMessage(False, "")

        Me.Focus()

        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            eventArgs.Handled = True
            txtAlarmTC.Text = FormatNumber(Math.Round(trkAlarmTC.Value / 10, 1), 1, , , TriState.False)
            ToggleEntry(txtAlarmTC, btnApply, SETTINGS_GENERALTAB)
            ' we're stopping processing here.  We need to tell MS Windows to ignore this keystroke.
            btnApply.PerformClick()

            System.Windows.Forms.SendKeys.Send("{TAB}")
        ElseIf KeyAscii = 27 Then
            eventArgs.Handled = True
            ' we're stopping processing here.  We need to tell MS Windows to ignore this keystroke.
            txtAlarmTC.Text = FormatNumber(Math.Round(utilCSng(CStr(txtAlarmTC.Tag)), 1), 1, , , TriState.False)
            trkAlarmTC.Value = CInt(CDbl(txtAlarmTC.Text) * 10)
            If txtAlarmTC.ForeColor <> Color.Black Then
                txtAlarmTC.ForeColor = Color.Black
            End If
            btnApply.Enabled = DirtyAll()
        End If
    End Sub

    Private Sub trkAlarmTC_MouseUp(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles trkAlarmTC.MouseUp
        txtAlarmTC.Text = FormatNumber(Math.Round(trkAlarmTC.Value / 10, 1), 1, , , TriState.False)
        ToggleEntry(txtAlarmTC, btnApply, SETTINGS_MAGNETICTAB)
    End Sub

    '--------------------------------------------------------------------------------
    ' SUB: trkAcquireTime_KeyPress
    '
    ' DESC: Send the desired Keys to initiate state changes
    '
    ' PASSED: up/down arrows, PageUp/PageDown, Home/End, enter, escape
    '
    ' RETURNED: void
    '
    '--------------------------------------------------------------------------------
    Private Sub trkAcquireTime_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles trkAcquireTime.KeyPress
        mdiMain.SetMessage(False, "")

        Me.Focus()

        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            eventArgs.Handled = True
            txtAcquireTime.Text = FormatNumber(Math.Round(trkAcquireTime.Value / 10, 1), 1, , , TriState.False)
            ' Same round trip in tenths: Value 37 gives "3.7", and "3.7" * 10 gives 37 again.
            trkAcquireTime.Value = CInt(CDbl(txtAcquireTime.Text) * 10)
            ToggleEntry(txtAcquireTime, btnApply, SETTINGS_GENERALTAB)
            ' we're stopping processing here.  We need to tell MS Windows to ignore this keystroke.
            btnApply.PerformClick()

            System.Windows.Forms.SendKeys.Send("{TAB}")
        ElseIf KeyAscii = 27 Then
            eventArgs.Handled = True
            ' we're stopping processing here.  We need to tell MS Windows to ignore this keystroke.
            txtAcquireTime.Text = FormatNumber(Math.Round(utilCSng(CStr(txtAcquireTime.Tag)), 1), 1, , , TriState.False)
            trkAcquireTime.Value = CInt(CDbl(txtAcquireTime.Text) * 10)
            If txtAcquireTime.ForeColor <> Color.Black Then
                txtAcquireTime.ForeColor = Color.Black
            End If
            btnApply.Enabled = DirtyAll()
        End If
    End Sub

    Private Sub trkAcquireTime_MouseUp(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles trkAcquireTime.MouseUp
        txtAcquireTime.Text = FormatNumber(Math.Round(trkAcquireTime.Value / 10, 1), 1, , , TriState.False)
        trkAcquireTime.Value = CInt(CDbl(txtAcquireTime.Text) * 10)
    End Sub

    '--------------------------------------------------------------------------------
    ' SUB: chkEnableLED_CheckedChanged
    '
    ' DESC: Toggle the color of the checkbox if the entry changes
    '
    '--------------------------------------------------------------------------------
    Private Sub chkEnableLED_CheckedChanged(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles chkEnableLED.CheckedChanged
        mdiMain.SetMessage(False, "")

        Me.Focus()

        ' SetMessage and Focus run before this check, so they happen even while pubSkipClick
        ' suppresses the highlight.
        If pubSkipClick = True Then
            Exit Sub
        End If

        ' Checked.ToString gives "True" or "False", so Tag must hold one of those strings for
        ' the stored state. Blue marks a change from it and Navy the stored state. Under
        ' Option Strict Off, an unset Tag compares as an empty string, so every state then
        ' counts as changed.
        If chkEnableLED.Checked.ToString <> chkEnableLED.Tag Then
            If chkEnableLED.ForeColor <> Color.Blue Then
                chkEnableLED.ForeColor = Color.Blue
            End If
            ' A change on this box alone is enough to enable Apply. Going back to the stored
            ' state leaves the decision to DirtyAll, so other pending entries can keep Apply
            ' enabled.
            btnApply.Enabled = True
        Else
            If chkEnableLED.ForeColor <> Color.Navy Then
                chkEnableLED.ForeColor = Color.Navy
            End If
            btnApply.Enabled = DirtyAll()
        End If
    End Sub

    '--------------------------------------------------------------------------------
    ' SUB: chkSendHTMonWakeup_CheckedChanged
    '
    ' DESC: Toggle the color of the checkbox if the entry changes
    '
    '--------------------------------------------------------------------------------
    Private Sub chkSendHTMonWakeup_CheckedChanged(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles chkSendHTMonWakeup.CheckedChanged
        mdiMain.SetMessage(False, "")

        Me.Focus()

        If pubSkipClick = True Then
            Exit Sub
        End If

        If chkSendHTMonWakeup.Checked.ToString <> chkSendHTMonWakeup.Tag Then
            If chkSendHTMonWakeup.ForeColor <> Color.Blue Then
                chkSendHTMonWakeup.ForeColor = Color.Blue
            End If
            btnApply.Enabled = True
        Else
            If chkSendHTMonWakeup.ForeColor <> Color.Navy Then
                chkSendHTMonWakeup.ForeColor = Color.Navy
            End If
            btnApply.Enabled = DirtyAll()
        End If
    End Sub

    '--------------------------------------------------------------------------------
    ' SUB: chkRateLimiting_CheckedChanged
    '
    ' DESC: Toggle the color of the checkbox if the entry changes
    '
    '--------------------------------------------------------------------------------
    Private Sub chkRateLimiting_CheckedChanged(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles chkRateLimiting.CheckedChanged
        mdiMain.SetMessage(False, "")

        Me.Focus()

        If pubSkipClick = True Then
            Exit Sub
        End If

        If chkRateLimiting.Checked.ToString <> chkRateLimiting.Tag Then
            If chkRateLimiting.ForeColor <> Color.Blue Then
                chkRateLimiting.ForeColor = Color.Blue
            End If
            btnApply.Enabled = True
        Else
            If chkRateLimiting.ForeColor <> Color.Navy Then
                chkRateLimiting.ForeColor = Color.Navy
            End If
            btnApply.Enabled = DirtyAll()
        End If
    End Sub

    '--------------------------------------------------------------------------------
    ' SUB: chkEnableGyros_CheckedChanged
    '
    ' DESC: update related window visibility and enability if the checkbox changed
    '
    '--------------------------------------------------------------------------------
    Private Sub chkEnableGyros_CheckedChanged(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles chkEnableGyros.CheckedChanged
        mdiMain.SetMessage(False, "")

        Me.Focus()

        If pubSkipClick = True Then
            Exit Sub
        End If

        If chkEnableGyros.Checked.ToString <> chkEnableGyros.Tag Then
            If chkEnableGyros.ForeColor <> Color.Blue Then
                chkEnableGyros.ForeColor = Color.Blue
            End If
            btnApply.Enabled = True
        Else
            If chkEnableGyros.ForeColor <> Color.Navy Then
                chkEnableGyros.ForeColor = Color.Navy
            End If
            btnApply.Enabled = DirtyAll()
        End If
        'the gyro time constant controls are visible when the unit is an eGyro

        'they are enabled only when the unit is an eGyro, has gyros installed
        'and chkEnableGyros is checked
        txtGyroTC.Visible = pubUnits.IsGyro
        ' This block and the one below are skipped when pubSkipClick is True. Toggling
        ' chkEnableGyros with that flag set leaves the gyro controls visible and enabled as
        ' they were.
        trkGyroTC.Visible = pubUnits.IsGyro
        lblGyroTC.Visible = pubUnits.IsGyro
        lblGyroTCMin.Visible = pubUnits.IsGyro
        lblGyroTCMax.Visible = pubUnits.IsGyro


        ' Visibility needs only IsGyro, but Enabled also needs GyrosInstalled and the box
        ' ticked. And evaluates all three operands every time.
        txtGyroTC.Enabled = pubUnits.IsGyro And pubUnits.GyrosInstalled And chkEnableGyros.Checked
        trkGyroTC.Enabled = pubUnits.IsGyro And pubUnits.GyrosInstalled And chkEnableGyros.Checked
        lblGyroTC.Enabled = pubUnits.IsGyro And pubUnits.GyrosInstalled And chkEnableGyros.Checked
        lblGyroTCMin.Enabled = pubUnits.IsGyro And pubUnits.GyrosInstalled And chkEnableGyros.Checked
        lblGyroTCMax.Enabled = pubUnits.IsGyro And pubUnits.GyrosInstalled And chkEnableGyros.Checked

    End Sub

    '--------------------------------------------------------------------------------
    ' SUB: chkPitch_CheckedChanged
    '
    ' DESC: update related button enability if the checkbox changed
    '
    '--------------------------------------------------------------------------------
    Private Sub chkPitch_CheckedChanged(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles chkPitch.CheckedChanged

        'make enable = chkPitch.checked OR chkRoll.checked
        btnAutoZero.Enabled = chkPitch.Checked Or chkRoll.Checked

        ' Pitch and Roll have no pubSkipClick check and no colour or Apply logic. They only
        ' gate btnAutoZero and btnRevert, which are on when either box is ticked.
        btnRevert.Enabled = chkPitch.Checked Or chkRoll.Checked

    End Sub

    ''' <summary>
    ''' Same rule as chkPitch_CheckedChanged; both handlers must compute it identically, or the
    ''' buttons depend on which box changed last.
    ''' </summary>
    Private Sub chkRoll_CheckedChanged(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles chkRoll.CheckedChanged

        'make enable = chkPitch.checked OR chkRoll.checked
        btnAutoZero.Enabled = chkPitch.Checked Or chkRoll.Checked

        btnRevert.Enabled = chkPitch.Checked Or chkRoll.Checked

    End Sub

    '--------------------------------------------------------------------------------
    ' SUB: chk3DSoftIron_CheckedChanged
    '
    ' DESC: Toggle the color of the checkbox if the entry changes
    '
    '--------------------------------------------------------------------------------
    Private Sub chk3DSoftIron_CheckedChanged(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles chk3DSoftIron.CheckedChanged
        mdiMain.SetMessage(False, "")

        Me.Focus()

        If pubSkipClick = True Then
            Exit Sub
        End If

        If chk3DSoftIron.Checked.ToString <> chk3DSoftIron.Tag Then
            If chk3DSoftIron.ForeColor <> Color.Blue Then
                chk3DSoftIron.ForeColor = Color.Blue
            End If
            btnApply.Enabled = True
        Else
            If chk3DSoftIron.ForeColor <> Color.Navy Then
                chk3DSoftIron.ForeColor = Color.Navy
            End If
            btnApply.Enabled = DirtyAll()
        End If
    End Sub
End Class
