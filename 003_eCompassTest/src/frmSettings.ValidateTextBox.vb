' Validates numeric text boxes against limits, converts accepted entries to device units and
' writes them with comWriteParam, fills the baud and update-rate combo boxes by unit revision, and
' handles editing of the variation, sample, reset level, diff gain, knee and pitch boxes. Each
' text box's Tag holds its last accepted value. ValidateTextBox skips a box whose text still
' equals Tag, puts Tag back on a range error and updates Tag after a nonzero write result, and
' each Escape handler restores Tag. The editing handlers follow one pattern: Click and GotFocus
' select the text, TextChanged and LostFocus call ToggleEntry, and Enter runs the LostFocus logic
' before clicking btnApply. While pubSkipClick is set, the handlers that check it do nothing, and
' the knee value decides whether the reset level and diff gain boxes are shown gray.
Option Strict Off
Option Explicit On

Imports System.IO.Ports

Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

#Region "Utility"

    ''' <summary>
    ''' Returns 0 when the text equals Tag or fails validation, and -1 when it passes but is not
    ''' written. Otherwise it returns comWriteParam's result, with a zero result turned into 15 when
    ''' SendVal is 15. ValidateCode picks how the typed text is scaled into SendVal before the range
    ''' check against LowerLimit and UpperLimit. On failure the limits are scaled back for the error
    ''' message.
    ''' </summary>
    Public Function ValidateTextBox(ByRef TheTextBox As TextBox, _
                                    ByVal TheName As String, _
                                    ByVal LowerLimit As Single, _
                                    ByVal UpperLimit As Single, _
                                    ByVal TntID As eTNT_ID, _
                                    ByVal ErrorStr As String, _
                                    ByVal ValidateCode As Integer) As Long

        Dim SendVal As Single
        Dim Low As Single
        Dim High As Single
        Dim ValueOK As Boolean

        ' Default result, kept by the early exit below and by the failure path.
        ValidateTextBox = 0

        ' An unchanged value is neither checked nor written; with Option Strict Off the Object Tag
        ' is compared late-bound with the text.
        If TheTextBox.Text = TheTextBox.Tag Then
            Exit Function
        End If

        ' Working copies, because some codes scale the limits for the comparison and again for the
        ' message.
        Low = LowerLimit
        High = UpperLimit

        ValueOK = False
        ' Blank or non-numeric text leaves ValueOK False and falls through to the error path.
        If Trim$(TheTextBox.Text) <> "" Then
            If IsNumeric(TheTextBox.Text) Then
                Select Case ValidateCode
                    Case VALIDATE_NORMAL
                        SendVal = utilCSng(TheTextBox.Text)
                    Case VALIDATE_X10
                        ' And is evaluated after =, so this tests AnglesX10 together with Angles
                        ' being degrees. In that mode tenths are sent: typing 12.3 sends 123, and
                        ' limits 0..180 become 0..1800.
                        If (pubUnits.AnglesX10 And pubUnits.Angles = ANGLES_DEGREES) Then
                            SendVal = utilCSng(TheTextBox.Text * 10)
                            High = High * 10
                            Low = Low * 10
                        Else
                            ' In the other angle modes only the limits are multiplied and rounded
                            ' with CLng, while SendVal stays the number as typed. Example: limits
                            ' 0..180 become 0..3200 for mils and 0..32768 in the Case Else branch.
                            SendVal = TheTextBox.Text
                            Select Case pubUnits.Angles
                                Case ANGLES_DEGREES
                                    SendVal = utilCSng(TheTextBox.Text)
                                Case ANGLES_MILS
                                    High = CLng(High * 17.77777777777778)
                                    Low = CLng(Low * 17.77777777777778)
                                Case ANGLES_MILLIRAD
                                    High = CLng(High * 17.45277777777778)
                                    Low = CLng(Low * 17.45277777777778)
                                Case Else
                                    High = CLng(High * 182.04444444444445)
                                    Low = CLng(Low * 182.04444444444445)
                            End Select
                            SendVal = utilCSng(TheTextBox.Text)
                        End If
                    Case VALIDATE_SECONDS
                        ' For this code and the ones below, the limits are compared unscaled, so
                        ' callers pass them in device units. Example: 1.0 here gives 13.75, and
                        ' for VALIDATE_SECONDSFASTCOMPASS 1.0 gives 27.5.
                        SendVal = utilCSng(TheTextBox.Text / 0.07272727272727272)
                    Case VALIDATE_SECONDSFASTCOMPASS
                        SendVal = utilCSng(TheTextBox.Text / 0.03636363636363636)
                    Case VALIDATE_SCALEADJUST
                        ' Example: 1.5 gives 24576, and for VALIDATE_ALARMLIMIT 25 gives 16383.75.
                        SendVal = utilCSng(TheTextBox.Text * 16384.0)
                    Case VALIDATE_ALARMLIMIT
                        SendVal = utilCSng(TheTextBox.Text * 655.35)
                    Case VALIDATE_DIFFGAIN
                        ' A gain of 1 or more is rewritten in the box as 0.9999 and scaled from
                        ' there, so it is clamped instead of rejected.
                        If Val(TheTextBox.Text) >= 1 Then TheTextBox.Text = Val("0.9999")
                        ' Negative gains are compared unscaled; others are multiplied by 65536, so
                        ' 0.5 gives 32768 and the clamped 0.9999 gives about 65529.4.
                        If Val(TheTextBox.Text) < 0 Then
                            SendVal = utilCSng(TheTextBox.Text)
                        Else
                            SendVal = Math.Abs(utilCSng(TheTextBox.Text * 65536.0))
                        End If
                End Select

                ' For the wMagZreference parameter, exactly &H7FFF (32767) passes even when it
                ' lies outside Low..High.
                If TntID = eTNT_ID.ID_wMagZreference And SendVal = &H7FFF Then
                    ValueOK = True
                ElseIf SendVal >= Low And SendVal <= High Then
                    ValueOK = True
                End If
            End If
        End If

        '--- Did we fail a range test ???
        If Not ValueOK Then

            ' Converts the limits back toward the units the user types, so the message can match
            ' the entry; VALIDATE_NORMAL limits are shown as passed.
            Select Case ValidateCode
                Case VALIDATE_NORMAL
                Case VALIDATE_X10
                    If (pubUnits.AnglesX10 And pubUnits.Angles = ANGLES_DEGREES) Then
                        High = High / 10
                        Low = Low / 10
                    End If
                Case VALIDATE_SECONDS
                    ' The limits here are in device units. Example: High 1375 gives 100.0, kept to
                    ' one decimal through Format$ and Val, and Low 14 gives CLng(1.018) = 1.
                    High = Val(Format$(High * 0.07272727272727272, "0.0"))
                    Low = CLng(Low * 0.07272727272727272)
                Case VALIDATE_SECONDSFASTCOMPASS
                    High = Val(Format$(High * 0.03636363636363636, "0.0"))
                    Low = CLng(Low * 0.03636363636363636)
                Case VALIDATE_SCALEADJUST
                    ' wShakeMult limits keep three decimals, while other scale limits keep one
                    ' decimal for High and a whole number for Low; High 24576 shows as 1.5 either
                    ' way.
                    If TntID = eTNT_ID.ID_wShakeMult Then
                        High = Val(Format$(High / 16384, "0.000"))
                        Low = Val(Format$(Low / 16384, "0.000"))
                    Else
                        High = Val(Format$(High / 16384, "0.0"))
                        Low = CLng(Low / 16384)
                    End If
                Case VALIDATE_ALARMLIMIT
                    ' Example: High 65535 gives CLng(99.992) = 100.
                    High = CLng(High / 655.4)
                    Low = CLng(Low / 655.4)
                Case VALIDATE_DIFFGAIN
                    ' Example: 65536 gives 1, while 32768 gives CLng(0.5) = 0 because CLng rounds
                    ' halves to even.
                    Low = Math.Abs(CLng(Low / 65536))
                    High = Math.Abs(CLng(High / 65536))
            End Select

            ' The name label is left out of the message when TheName is blank.
            If Trim$(TheName) = "" Then
                mainReportError("Valid numeric value required", "(" & CStr(Low) & " <= x <= " & CStr(High) & ")", REPORT_ERROR)
            Else
                mainReportError("Valid numeric value required", TheName & ": (" & CStr(Low) & " <= x <= " & CStr(High) & ")", REPORT_ERROR)
            End If

            ' Restores the last accepted value and keeps focus in the box so the user can enter it
            ' again; the result stays 0.
            TheTextBox.Text = CStr(TheTextBox.Tag)
            TheTextBox.Focus()

        Else
            ' -1 is what the caller gets when the value passes but the write condition below is
            ' not met.
            pubLongRes = -1

            ' Only IDs at or above eTNT_ID.ID_fDoSoftIron with a non-empty ErrorStr are written to
            ' the device.
            If TntID >= eTNT_ID.ID_fDoSoftIron AndAlso ErrorStr <> "" Then
                ' CLng rounds SendVal to a whole number before sending, so the scaled 65529.4 goes
                ' out as 65529.
                pubLongRes = CLng(comWriteParam(TntID, ErrorStr, CLng(SendVal)))
                ' Only a nonzero result makes the typed text the new Tag; otherwise the text still
                ' differs from Tag, so the next call checks and writes it again.
                If pubLongRes <> 0 Then
                    TheTextBox.Tag = TheTextBox.Text
                Else
                    ' A zero result with SendVal exactly 15 is passed to the caller as 15 instead
                    ' of 0.
                    If SendVal = 15 Then pubLongRes = 15
                End If
            End If

            ValidateTextBox = pubLongRes
        End If

    End Function

    ''' <summary>
    ''' Fills both port baud combos from pubBaudRates and the nine update-rate combos from
    ''' pubUpdateRates, filtered by pubUnits.Rev. Items are appended to whatever the combos already
    ''' hold.
    ''' </summary>
    Public Sub GetCombos()
        Dim i As Integer
        Dim HeldBackCount As Integer
        Dim LastBaudIndex As Integer

        HeldBackCount = 0
        ' UBound gives the top index, not the count.
        LastBaudIndex = UBound(pubBaudRates)

        ' When the last baud entry is 115200 it is held back. Example: with 6 entries,
        ' LastBaudIndex = 5 and HeldBackCount = 1, so the loop covers 0..3, index 4 is added only
        ' below, and index 5 is never listed.
        If LastBaudIndex >= 0 Then
            If pubBaudRates(LastBaudIndex).Rate = 115200 Then
                HeldBackCount = 1
            End If
        End If

        ' A rate is listed only when the unit revision is at least its MinRev, and both ports get
        ' the same list.
        For i = 0 To LastBaudIndex - 1 - HeldBackCount
            If pubUnits.Rev >= pubBaudRates(i).MinRev Then
                cboBaudRJ12.Items.Add(pubBaudRates(i).Rate)
                cboBaudJ2.Items.Add(pubBaudRates(i).Rate)
            End If
        Next i

        ' Gyro and AV units also get the entry just below the held-back one, or the last entry
        ' when none is held back, with no MinRev check.
        If pubUnits.IsGyro Or pubUnits.IsAV Then
            cboBaudRJ12.Items.Add(pubBaudRates(LastBaudIndex - HeldBackCount).Rate)
            cboBaudJ2.Items.Add(pubBaudRates(LastBaudIndex - HeldBackCount).Rate)
        End If

        For i = 0 To UBound(pubUpdateRates)
            ' MinRev is inclusive and MaxRev exclusive, so a rate with MinRev 2 and MaxRev 5
            ' appears for revisions 2 up to but not including 5. All nine combos get the same
            ' list.
            If pubUnits.Rev >= pubUpdateRates(i).MinRev And pubUnits.Rev < pubUpdateRates(i).MaxRev Then
                cboCCDRate.Items.Add(pubUpdateRates(i).Rate)
                cboHDGRate.Items.Add(pubUpdateRates(i).Rate)
                cboHDTRate.Items.Add(pubUpdateRates(i).Rate)
                cboHTMRate.Items.Add(pubUpdateRates(i).Rate)
                cboNCDRate.Items.Add(pubUpdateRates(i).Rate)
                cboRCDRate.Items.Add(pubUpdateRates(i).Rate)
                cboXDRRate.Items.Add(pubUpdateRates(i).Rate)
                cboBINRate.Items.Add(pubUpdateRates(i).Rate)
                cboBNRRate.Items.Add(pubUpdateRates(i).Rate)
            End If
        Next

    End Sub

#End Region

#Region "CALIBRATION"

    ''' <summary>
    ''' Clears the status message and selects all the text, so typing replaces the value.
    ''' </summary>
    Private Sub txtVariation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVariation.Click
        If pubSkipClick Then
            Exit Sub
        End If

        ' When user mouse clicks on this text box, select all of the text
        mdiMain.SetMessage(False, "")
        Me.Focus()
        txtVariation.SelectAll()

    End Sub

    ''' <summary>
    ''' Same select-all behaviour when the box gets focus from the keyboard.
    ''' </summary>
    Private Sub txtVariation_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVariation.GotFocus
        If pubSkipClick Then
            Exit Sub
        End If

        ' When user selects this text box, select all of the text in the box
        mdiMain.SetMessage(False, "")
        Me.Focus()
        txtVariation.SelectAll()

    End Sub

    ''' <summary>
    ''' Asc(KeyChar) is compared with Keys.Enter (13) and Keys.Escape (27), and e.Handled stops the
    ''' key from reaching the box. Enter runs the LostFocus formatting first, then clicks Apply,
    ''' then sends Tab to move focus on. Escape restores Tag, resets the color and lets DirtyAll
    ''' decide whether Apply stays enabled.
    ''' </summary>
    Private Sub txtVariation_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVariation.KeyPress
        Select Case Asc(e.KeyChar)
            Case Keys.Enter
                e.Handled = True
                txtVariation_LostFocus(sender, e)
                Me.btnApply.PerformClick()
                SendKeys.Send("{TAB}")
            Case Keys.Escape
                e.Handled = True
                txtVariation.Text = txtVariation.Tag
                If Me.txtVariation.ForeColor <> Color.Black Then
                    Me.txtVariation.ForeColor = Color.Black
                End If
                Me.btnApply.Enabled = DirtyAll()
        End Select
    End Sub

    ''' <summary>
    ''' ToggleEntry runs before the text is reformatted. The text is rounded to one decimal in x10
    ''' degrees mode and to a whole number otherwise, without digit grouping, so 12.36 becomes 12.4
    ''' or 12. Setting Text raises TextChanged, which calls ToggleEntry again.
    ''' </summary>
    Private Sub txtVariation_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVariation.LostFocus
        ToggleEntry(txtVariation, btnApply, SETTINGS_GENERALTAB)
        If (pubUnits.AnglesX10 And pubUnits.Angles = ANGLES_DEGREES) Then
            txtVariation.Text = FormatNumber(Math.Round(utilCSng(txtVariation.Text), 1), 1, , , vbFalse)
        Else
            txtVariation.Text = FormatNumber(Math.Round(utilCSng(txtVariation.Text), 0), 0, , , vbFalse)
        End If
    End Sub

    ''' <summary>
    ''' Every edit goes through ToggleEntry for the general tab.
    ''' </summary>
    Private Sub txtVariation_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVariation.TextChanged
        If pubSkipClick Then
            Exit Sub
        End If

        ToggleEntry(txtVariation, btnApply, SETTINGS_GENERALTAB)
    End Sub

#End Region

#Region "Smoothing"

    ''' <summary>
    ''' Same select-all behaviour as the variation box.
    ''' </summary>
    Private Sub txtSample_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSample.Click
        If pubSkipClick Then
            Exit Sub
        End If

        mdiMain.SetMessage(False, "")
        Me.Focus()
        txtSample.SelectAll()

    End Sub

    Private Sub txtSample_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSample.GotFocus
        If pubSkipClick Then
            Exit Sub
        End If

        mdiMain.SetMessage(False, "")
        Me.Focus()
        txtSample.SelectAll()

    End Sub

    ''' <summary>
    ''' Escape also moves the trackbar, which holds ten times the sample value, so a restored 2.5
    ''' sets it to 25.
    ''' </summary>
    Private Sub txtSample_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSample.KeyPress
        Select Case Asc(e.KeyChar)
            Case Keys.Enter
                e.Handled = True
                txtSample_LostFocus(sender, e)
                Me.btnApply.PerformClick()
                SendKeys.Send("{TAB}")
            Case System.Windows.Forms.Keys.Escape
                e.Handled = True
                txtSample.Text = CStr(txtSample.Tag)
                trkSample.Value = CInt(CDbl(txtSample.Text) * 10.0)
                If Me.txtSample.ForeColor <> Color.Black Then
                    Me.txtSample.ForeColor = Color.Black
                End If
                Me.btnApply.Enabled = DirtyAll()
        End Select
    End Sub

    ''' <summary>
    ''' Non-numeric text is left as typed, with no ToggleEntry call and no formatting.
    ''' </summary>
    Private Sub txtSample_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSample.LostFocus

        If Not IsNumeric(txtSample.Text) Then
            Exit Sub
        End If

        ToggleEntry(txtSample, btnApply, SETTINGS_GENERALTAB)

        ' The trackbar range in tenths is the allowed range: with Minimum 1 and Maximum 100,
        ' values from 0.1 to 10.0 pass. Out-of-range text is reported and replaced by Tag before
        ' the formatting below.
        If CDbl(txtSample.Text) * 10.0 < trkSample.Minimum Then
            mainReportError("Valid numeric value required", "Sample: (" & Format$(trkSample.Minimum * 0.1, "0.0") & " <= x <= " & Format$(trkSample.Maximum * 0.1, "0.0") & ")", REPORT_ERROR)
            txtSample.Text = CStr(txtSample.Tag)
        ElseIf CDbl(txtSample.Text) * 10.0 > trkSample.Maximum Then
            mainReportError("Valid numeric value required", "Sample: (" & Format$(trkSample.Minimum * 0.1, "0.0") & " <= x <= " & Format$(trkSample.Maximum * 0.1, "0.0") & ")", REPORT_ERROR)
            txtSample.Text = CStr(txtSample.Tag)
        End If

        ' Rounds to one decimal and copies the value to the trackbar, so 2.46 shows as 2.5 and
        ' sets 25.
        txtSample.Text = FormatNumber(Math.Round(utilCSng(txtSample.Text), 1), 1, , , vbFalse)
        trkSample.Value = CInt(utilCSng(txtSample.Text) * 10)

    End Sub

    Private Sub txtSample_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSample.TextChanged
        If pubSkipClick Then
            Exit Sub
        End If

        ToggleEntry(txtSample, btnApply, SETTINGS_GENERALTAB)
    End Sub

    ''' <summary>
    ''' Same select-all behaviour as the other boxes.
    ''' </summary>
    Private Sub txtResetLevel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtResetLevel.Click
        If pubSkipClick Then
            Exit Sub
        End If

        mdiMain.SetMessage(False, "")
        Me.Focus()
        txtResetLevel.SelectAll()

    End Sub

    Private Sub txtResetLevel_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtResetLevel.GotFocus
        If pubSkipClick Then
            Exit Sub
        End If

        mdiMain.SetMessage(False, "")
        Me.Focus()
        txtResetLevel.SelectAll()

    End Sub

    ''' <summary>
    ''' Escape restores Tag, then uses the knee value to show the box either gray with the
    ''' "Irrelevant while Knee = 0" tooltip or black with the plain one. The color and tooltip are
    ''' set only when the color differs.
    ''' </summary>
    Private Sub txtResetLevel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtResetLevel.KeyPress
        Select Case Asc(e.KeyChar)
            Case Keys.Enter
                e.Handled = True
                txtResetLevel_LostFocus(sender, e)
                Me.btnApply.PerformClick()
                SendKeys.Send("{TAB}")
            Case Keys.Escape
                e.Handled = True
                txtResetLevel.Text = CStr(txtResetLevel.Tag)
                If utilCSng(txtKnee.Text) = 0 Then
                    If Me.txtResetLevel.ForeColor <> Color.DarkGray Then
                        Me.txtResetLevel.ForeColor = Color.DarkGray
                        ToolTip.SetToolTip(txtResetLevel, "When D is above this angle, reset IIR filters (0 to disable)(Irrelevant while Knee = 0)")
                    End If
                Else
                    If Me.txtResetLevel.ForeColor <> Color.Black Then
                        Me.txtResetLevel.ForeColor = Color.Black
                        ToolTip.SetToolTip(txtResetLevel, "When D is above this angle, reset IIR filters (0 to disable)")
                    End If
                End If
                Me.btnApply.Enabled = DirtyAll()
        End Select
    End Sub

    ''' <summary>
    ''' Rounds like the variation box, then grays the box when Knee is 0. This happens only if the
    ''' box is currently black, so any other color set elsewhere is kept.
    ''' </summary>
    Private Sub txtResetLevel_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtResetLevel.LostFocus
        ToggleEntry(txtResetLevel, btnApply, SETTINGS_GENERALTAB)
        If (pubUnits.AnglesX10 And pubUnits.Angles = ANGLES_DEGREES) Then
            txtResetLevel.Text = FormatNumber(Math.Round(utilCSng(txtResetLevel.Text), 1), 1, , , vbFalse)
        Else
            txtResetLevel.Text = FormatNumber(Math.Round(utilCSng(txtResetLevel.Text), 0), 0, , , vbFalse)
        End If

        If IsNumeric(txtKnee.Text) Then
            If txtResetLevel.ForeColor = Color.Black Then
                If utilCSng(txtKnee.Text) = 0 Then
                    Me.txtResetLevel.ForeColor = Color.DarkGray
                    ToolTip.SetToolTip(txtResetLevel, "When D is above this angle, reset IIR filters (0 to disable) (Irrelevant while Knee = 0)")
                End If
            End If
        End If

    End Sub

    Private Sub txtResetLevel_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtResetLevel.TextChanged
        If pubSkipClick Then
            Exit Sub
        End If

        ToggleEntry(txtResetLevel, btnApply, SETTINGS_GENERALTAB)
    End Sub

    ''' <summary>
    ''' Same select-all behaviour as the other boxes.
    ''' </summary>
    Private Sub txtDiffGain_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiffGain.Click
        If pubSkipClick Then
            Exit Sub
        End If

        mdiMain.SetMessage(False, "")
        Me.Focus()
        txtDiffGain.SelectAll()

    End Sub

    Private Sub txtDiffGain_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiffGain.GotFocus
        If pubSkipClick Then
            Exit Sub
        End If

        mdiMain.SetMessage(False, "")
        Me.Focus()
        txtDiffGain.SelectAll()

    End Sub

    ''' <summary>
    ''' Escape restores Tag formatted to four decimals, then grays or blackens the box by the knee
    ''' value, as the reset level box does.
    ''' </summary>
    Private Sub txtDiffGain_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDiffGain.KeyPress
        Select Case Asc(e.KeyChar)
            Case Keys.Enter
                e.Handled = True
                txtDiffGain_LostFocus(sender, e)
                Me.btnApply.PerformClick()
                SendKeys.Send("{TAB}")
            Case Keys.Escape
                e.Handled = True
                txtDiffGain.Text = FormatNumber(Math.Round(utilCSng(CStr(txtDiffGain.Tag)), 4), 4, , , vbFalse)
                If utilCSng(txtKnee.Text) = 0 Then
                    If Me.txtDiffGain.ForeColor <> Color.DarkGray Then
                        Me.txtDiffGain.ForeColor = Color.DarkGray
                        ToolTip.SetToolTip(txtDiffGain, "Smoothing amount for sL filter (0=disable, max=0.999985) (Irrelevant while Knee = 0)")
                    End If
                Else
                    If Me.txtDiffGain.ForeColor <> Color.Black Then
                        Me.txtDiffGain.ForeColor = Color.Black
                        ToolTip.SetToolTip(txtDiffGain, "Smoothing amount for sL filter (0=disable, max=0.999985)")
                    End If
                End If
                Me.btnApply.Enabled = DirtyAll()
        End Select
    End Sub

    ''' <summary>
    ''' Mirrors txtSample_LostFocus with a trackbar scale of 10000, so 0.25 sets trkDiffGain to
    ''' 2500. The range message formats the limits to one decimal, so a Maximum of 9999 appears as
    ''' 1.0.
    ''' </summary>
    Private Sub txtDiffGain_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiffGain.LostFocus

        If Not IsNumeric(txtDiffGain.Text) Then
            Exit Sub
        End If

        ToggleEntry(txtDiffGain, btnApply, SETTINGS_GENERALTAB)

        If CDbl(txtDiffGain.Text) * 10000.0 < trkDiffGain.Minimum Then
            mainReportError("Valid numeric value required", "Diff Gain: (" & Format$(trkDiffGain.Minimum / 10000.0, "0.0") & " <= x <= " & Format$(trkDiffGain.Maximum / 10000.0, "0.0") & ")", REPORT_ERROR)
            txtDiffGain.Text = CStr(txtDiffGain.Tag)
        ElseIf CDbl(txtDiffGain.Text) * 10000.0 > trkDiffGain.Maximum Then
            mainReportError("Valid numeric value required", "Diff Gain: (" & Format$(trkDiffGain.Minimum / 10000.0, "0.0") & " <= x <= " & Format$(trkDiffGain.Maximum / 10000.0, "0.0") & ")", REPORT_ERROR)
            txtDiffGain.Text = CStr(txtDiffGain.Tag)
        End If

        txtDiffGain.Text = FormatNumber(Math.Round(utilCSng(txtDiffGain.Text), 4), 4, , , vbFalse)
        trkDiffGain.Value = CInt(utilCSng(txtDiffGain.Text) * 10000)

        ' After formatting, a black box turns gray when Knee is 0.
        If txtDiffGain.ForeColor = Color.Black Then
            If utilCSng(txtKnee.Text) = 0 Then
                Me.txtDiffGain.ForeColor = Color.DarkGray
                ToolTip.SetToolTip(txtDiffGain, "Smoothing amount for sL filter (0=disable, max=0.999985) (Irrelevant while Knee = 0)")
            End If
        End If

    End Sub

    Private Sub txtDiffGain_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiffGain.TextChanged
        If pubSkipClick Then
            Exit Sub
        End If

        ToggleEntry(txtDiffGain, btnApply, SETTINGS_GENERALTAB)
    End Sub

#End Region

#Region "Axis Tneterface"

    ''' <summary>
    ''' Same select-all behaviour as the other boxes.
    ''' </summary>
    Private Sub txtKnee_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKnee.Click
        If pubSkipClick Then
            Exit Sub
        End If

        mdiMain.SetMessage(False, "")
        Me.Focus()
        txtKnee.SelectAll()

    End Sub

    Private Sub txtKnee_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKnee.GotFocus
        If pubSkipClick Then
            Exit Sub
        End If

        mdiMain.SetMessage(False, "")
        Me.Focus()
        txtKnee.SelectAll()

    End Sub

    ''' <summary>
    ''' Escape restores only the knee text and color; the reset level and diff gain boxes are
    ''' recolored by txtKnee_TextChanged when the restored text differs.
    ''' </summary>
    Private Sub txtKnee_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtKnee.KeyPress
        Select Case Asc(e.KeyChar)
            Case Keys.Enter
                e.Handled = True
                txtKnee_LostFocus(sender, e)
                Me.btnApply.PerformClick()
                SendKeys.Send("{TAB}")
            Case Keys.Escape
                e.Handled = True
                txtKnee.Text = CStr(txtKnee.Tag)
                If Me.txtKnee.ForeColor <> Color.Black Then
                    Me.txtKnee.ForeColor = Color.Black
                End If
                Me.btnApply.Enabled = DirtyAll()
        End Select
    End Sub

    Private Sub txtKnee_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKnee.LostFocus
        ToggleEntry(txtKnee, btnApply, SETTINGS_GENERALTAB)
        If (pubUnits.AnglesX10 And pubUnits.Angles = ANGLES_DEGREES) Then
            txtKnee.Text = FormatNumber(Math.Round(utilCSng(txtKnee.Text), 1), 1, , , vbFalse)
        Else
            txtKnee.Text = FormatNumber(Math.Round(utilCSng(txtKnee.Text), 0), 0, , , vbFalse)
        End If
    End Sub

    ''' <summary>
    ''' A knee of 0 makes the reset level and diff gain boxes gray with the "Irrelevant" tooltips,
    ''' and any other number makes them black. A box that is blue keeps its color, but its tooltip
    ''' is still replaced. Non-numeric knee text changes neither box.
    ''' </summary>
    Private Sub txtKnee_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKnee.TextChanged
        If pubSkipClick Then
            Exit Sub
        End If

        ToggleEntry(txtKnee, btnApply, SETTINGS_GENERALTAB)

        If IsNumeric(txtKnee.Text) Then

            If utilCSng(txtKnee.Text) = 0 Then

                If Me.txtResetLevel.ForeColor <> Color.Blue Then Me.txtResetLevel.ForeColor = Color.DarkGray
                Me.ToolTip.SetToolTip(txtResetLevel, "When D is above this angle, reset IIR filters (0 to disable) (Irrelevant while Knee = 0)")

                If Me.txtDiffGain.ForeColor <> Color.Blue Then Me.txtDiffGain.ForeColor = Color.DarkGray
                Me.ToolTip.SetToolTip(txtDiffGain, "Smoothing amount for sL filter (0=disable, max=0.999985) (Irrelevant while Knee = 0)")

            Else

                If Me.txtResetLevel.ForeColor <> Color.Blue Then Me.txtResetLevel.ForeColor = Color.Black
                Me.ToolTip.SetToolTip(txtResetLevel, "When D is above this angle, reset IIR filters (0 to disable)")

                If Me.txtDiffGain.ForeColor <> Color.Blue Then Me.txtDiffGain.ForeColor = Color.Black
                Me.ToolTip.SetToolTip(txtDiffGain, "Smoothing amount for sL filter (0=disable, max=0.999985)")

            End If

        End If
    End Sub

    ''' <summary>
    ''' Same select-all behaviour as the other boxes.
    ''' </summary>
    Private Sub txtPitch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPitch.Click
        If pubSkipClick Then
            Exit Sub
        End If

        mdiMain.SetMessage(False, "")
        Me.Focus()
        txtPitch.SelectAll()

    End Sub

    Private Sub txtPitch_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPitch.GotFocus
        If pubSkipClick Then
            Exit Sub
        End If

        mdiMain.SetMessage(False, "")
        Me.Focus()
        txtPitch.SelectAll()

    End Sub

    ''' <summary>
    ''' Enter and Escape work as in the variation box.
    ''' </summary>
    Private Sub txtPitch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPitch.KeyPress
        Select Case Asc(e.KeyChar)
            Case Keys.Enter
                e.Handled = True
                txtPitch_LostFocus(sender, e)
                Me.btnApply.PerformClick()
                SendKeys.Send("{TAB}")
            Case Keys.Escape
                e.Handled = True
                txtPitch.Text = CStr(txtPitch.Tag)
                If Me.txtPitch.ForeColor <> Color.Black Then
                    Me.txtPitch.ForeColor = Color.Black
                End If
                Me.btnApply.Enabled = DirtyAll()
        End Select
    End Sub

    ''' <summary>
    ''' Rounds like the other angle boxes, but reports to ToggleEntry under the tilt tab instead of
    ''' the general tab.
    ''' </summary>
    Private Sub txtPitch_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPitch.LostFocus
        ToggleEntry(txtPitch, btnApply, SETTINGS_TILTTAB)
        If (pubUnits.AnglesX10 And pubUnits.Angles = ANGLES_DEGREES) Then
            txtPitch.Text = FormatNumber(Math.Round(utilCSng(txtPitch.Text), 1), 1, , , vbFalse)
        Else
            txtPitch.Text = FormatNumber(Math.Round(utilCSng(txtPitch.Text), 0), 0, , , vbFalse)
        End If
    End Sub

#End Region

End Class
