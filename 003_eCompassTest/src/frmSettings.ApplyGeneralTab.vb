' Applies every edited setting on the General tab of the settings form to the connected compass
' and records each attempt in the settings log. Each control's Tag holds the last value recorded
' for the device. A setting is written only when the control's Text or Checked differs from its
' Tag; on success the new value is copied into the Tag, and on failure the Tag value is put back
' into the control. Numeric boxes go through ValidateTextBox with a range, and on/off flags go
' through comWriteParam as 1 or 0. The angle unit comes last, and a unit change triggers a refresh
' of the angle-dependent display before the Apply button's state is recalculated.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Compass
Partial Public Class frmSettings
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Takes no arguments. Its inputs are the controls with their Tags and the shared pubUnits,
	''' pubCompass and pubSettingsLog. Settings are visited in a fixed order: deviation, variation,
	''' LED, the IsAV-only group, sample, HTM on wakeup, knee, reset level, difference gain, then
	''' angle unit. A jump to exitApply therefore leaves every later setting unwritten and still
	''' showing its edited value.
	''' </summary>
	Sub ApplyGeneralTab()
		
		Dim NewValue As String
		Dim OldValue As String
		' res, res1 and res2 are the three statuses the 16-bit angle branch combines to decide
		' success. The other angle branches assign res as well, but their decision comes from
		' comWriteParam.
		Dim res As Compass.eReqStatus
		Dim res1 As Compass.eReqStatus
		Dim res2 As Compass.eReqStatus
		Dim OldMillirad As Boolean
		Dim OldDegrees As Boolean
		Dim OldMils As Boolean
		Dim TimeNow As String
		' FirstWrite starts True and is cleared by the first block that finds a change. Only that
		' block's log entry gets IsFirstEntry = True, and every later entry in the same call gets
		' False.
		Dim IsFirstEntry As Boolean
		Dim FirstWrite As Boolean
		Dim AnglesChanged As Boolean
		Dim PriorChecked As Boolean
		Dim anglesValue As Integer
		Dim ParamValue As Long
		
		
		mdiMain.SetMessage(False, "")
		' Focus moves to the form itself before any control value is compared with its Tag.
		Me.Focus()
		'check each of the messages
		FirstWrite = True
		
		'Deviation
        If txtDeviation.Enabled And (txtDeviation.Text <> txtDeviation.Tag) Then
            ' The same first-entry bookkeeping is repeated at the top of every block below, so
            ' whichever changed setting comes first in the order above is the one flagged.
            If FirstWrite Then
                TimeNow = VB.Now
                FirstWrite = False
                IsFirstEntry = True
            Else
                TimeNow = ""
                IsFirstEntry = False
            End If
            ' LogIt receives the old (Tag) value before the new text.
            OldValue = txtDeviation.Tag
            NewValue = txtDeviation.Text
            ' The code treats a return of -1 as success and anything else as failure. A return of
            ' 15 also stops the apply after this block. Deviation is compared and written only
            ' while its box is enabled.
            pubLongRes = ValidateTextBox(txtDeviation, "Deviation", -179.9, 179.9, eTNT_ID.ID_wDeviation, "Error writing Deviation", 1)
            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("Deviation", OldValue, NewValue, VB.Now, "", pubUnits.SerialNum, IsFirstEntry)
                txtDeviation.Tag = txtDeviation.Text
            Else
                pubSettingsLog.LogIt("Deviation", OldValue, NewValue, VB.Now, "FAILED", pubUnits.SerialNum, IsFirstEntry)
                ' On failure the edit is discarded. The text reverts to the Tag, so the box again
                ' matches the recorded device value and no longer differs from its Tag.
                txtDeviation.Text = txtDeviation.Tag
            End If
            txtDeviation.ForeColor = System.Drawing.Color.Black
            ' Stopping here leaves Variation and every later setting as edited and unlogged; they
            ' will be compared again on the next apply.
            If pubLongRes = 15 Then GoTo exitApply
        End If

        'Variation
        If txtVariation.Text <> txtVariation.Tag Then
            If FirstWrite Then
                TimeNow = VB.Now
                FirstWrite = False
                IsFirstEntry = True
            Else
                TimeNow = ""
                IsFirstEntry = False
            End If
            OldValue = txtVariation.Tag
            NewValue = txtVariation.Text
            ' Unlike Deviation, Variation is applied whether or not its box is enabled. It uses
            ' the same range of -179.9 to 179.9.
            pubLongRes = ValidateTextBox(txtVariation, "Variation", -179.9, 179.9, eTNT_ID.ID_wVariation, "Error writing Variation", 1)
            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("Variation", OldValue, NewValue, VB.Now, "", pubUnits.SerialNum, IsFirstEntry)
                txtVariation.Tag = txtVariation.Text
            Else
                pubSettingsLog.LogIt("Variation", OldValue, NewValue, VB.Now, "FAILED", pubUnits.SerialNum, IsFirstEntry)
                txtVariation.Text = txtVariation.Tag
            End If
            txtVariation.ForeColor = System.Drawing.Color.Black
            If pubLongRes = 15 Then GoTo exitApply
        End If

        'Enable LED
        If VB.Val(chkEnableLED.Checked) <> VB.Val(chkEnableLED.Tag) Then
            ' The flag goes to the compass as 1 for checked and 0 for unchecked. The log instead
            ' records the Tag text and the Boolean Checked value.
            If chkEnableLED.Checked Then
                ParamValue = 1
            Else
                ParamValue = 0
            End If
            If FirstWrite Then
                TimeNow = VB.Now
                FirstWrite = False
                IsFirstEntry = True
            Else
                TimeNow = ""
                IsFirstEntry = False
            End If
            OldValue = chkEnableLED.Tag
            NewValue = chkEnableLED.Checked
            ' Flags bypass ValidateTextBox because there is no range to check; comWriteParam
            ' writes the 0 or 1 directly under the given parameter ID.
            pubLongRes = comWriteParam(eTNT_ID.ID_fLEDEnable, "Error writing Enable LED", ParamValue)
            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("Enable LED", OldValue, NewValue, VB.Now, "", pubUnits.SerialNum, IsFirstEntry)
                chkEnableLED.Tag = chkEnableLED.Checked
            Else
                ' pubSkipClick is True only for the span in which Checked is set from code below,
                ' and is cleared again before the block ends.
                pubSkipClick = True
                pubSettingsLog.LogIt("Enable LED", OldValue, NewValue, VB.Now, "FAILED", pubUnits.SerialNum, IsFirstEntry)
                ' An empty Tag means no value was ever recorded for the box. In that case the box
                ' is unchecked instead of converting the empty text to a Boolean.
                If chkEnableLED.Tag <> "" Then
                    chkEnableLED.Checked = chkEnableLED.Tag
                Else
                    chkEnableLED.Checked = False
                End If
                pubSkipClick = False
            End If
            chkEnableLED.ForeColor = System.Drawing.Color.Navy
            If ParamValue = 15 Then GoTo exitApply
        End If

        ' The vertical-mount flag, the heading complementary filter flag and its crossover time
        ' constant are compared only when pubUnits.IsAV is set. Otherwise edits to them are left
        ' untouched and unlogged.
        If pubUnits.IsAV Then
            'Mounted Vertically
            If VB.Val(chkVerticalMount.Checked) <> VB.Val(chkVerticalMount.Tag) Then
                If chkVerticalMount.Checked Then
                    ParamValue = 1
                Else
                    ParamValue = 0
                End If
                If FirstWrite Then
                    TimeNow = VB.Now
                    FirstWrite = False
                    IsFirstEntry = True
                Else
                    TimeNow = ""
                    IsFirstEntry = False
                End If
                OldValue = chkVerticalMount.Tag
                NewValue = chkVerticalMount.Checked
                pubLongRes = comWriteParam(eTNT_ID.ID_fVerticalMount, "Error writing Mounted Vertically", ParamValue)
                If pubLongRes = -1 Then
                    pubSettingsLog.LogIt("Mounted Vertically", OldValue, NewValue, VB.Now, "", pubUnits.SerialNum, IsFirstEntry)
                    chkVerticalMount.Tag = chkVerticalMount.Checked
                Else
                    pubSkipClick = True
                    pubSettingsLog.LogIt("Mounted Vertically", OldValue, NewValue, VB.Now, "FAILED", pubUnits.SerialNum, IsFirstEntry)
                    If chkVerticalMount.Tag <> "" Then
                        chkVerticalMount.Checked = chkVerticalMount.Tag
                    Else
                        chkVerticalMount.Checked = False
                    End If
                    pubSkipClick = False
                End If
                chkVerticalMount.ForeColor = System.Drawing.Color.Navy
                If ParamValue = 15 Then GoTo exitApply
            End If

            'Heading Complementary Filter On / Off
            If VB.Val(chkHGyroEnabled.Checked) <> VB.Val(chkHGyroEnabled.Tag) Then
                If chkHGyroEnabled.Checked Then
                    ParamValue = 1
                Else
                    ParamValue = 0
                End If
                If FirstWrite Then
                    TimeNow = VB.Now
                    FirstWrite = False
                    IsFirstEntry = True
                Else
                    TimeNow = ""
                    IsFirstEntry = False
                End If
                OldValue = chkHGyroEnabled.Tag
                NewValue = chkHGyroEnabled.Checked
                pubLongRes = comWriteParam(eTNT_ID.ID_fEnableZ_Gyro, "Error writing Enable Heading Complementary Filter", ParamValue)
                If pubLongRes = -1 Then
                    pubSettingsLog.LogIt("Enable H Comp Filter", OldValue, NewValue, VB.Now, "", pubUnits.SerialNum, IsFirstEntry)
                    chkHGyroEnabled.Tag = chkHGyroEnabled.Checked
                Else
                    pubSkipClick = True
                    pubSettingsLog.LogIt("Enable H Comp Filter", OldValue, NewValue, VB.Now, "FAILED", pubUnits.SerialNum, IsFirstEntry)
                    If chkHGyroEnabled.Tag <> "" Then
                        chkHGyroEnabled.Checked = chkHGyroEnabled.Tag
                    Else
                        chkHGyroEnabled.Checked = False
                    End If
                    pubSkipClick = False
                End If
                chkHGyroEnabled.ForeColor = System.Drawing.Color.Navy
                If ParamValue = 15 Then GoTo exitApply
            End If

            If txtGyroHTC.Text <> txtGyroHTC.Tag Then
                If FirstWrite Then
                    TimeNow = VB.Now
                    FirstWrite = False
                    IsFirstEntry = True
                Else
                    TimeNow = ""
                    IsFirstEntry = False
                End If
                OldValue = txtGyroHTC.Tag
                NewValue = txtGyroHTC.Text
                ' Accepted range is 0 to 255 for the heading crossover time constant.
                pubLongRes = ValidateTextBox(txtGyroHTC, "Heading Crossover TC", 0, 255, eTNT_ID.ID_cGyroH_TC, "Error writing GyroH Time Constant", 2)
                If pubLongRes = -1 Then
                    pubSettingsLog.LogIt("H Crossover TC", OldValue, NewValue, VB.Now, "", pubUnits.SerialNum, IsFirstEntry)
                    txtGyroHTC.Tag = txtGyroHTC.Text
                Else
                    pubSettingsLog.LogIt("H Crossover TC", OldValue, NewValue, VB.Now, "FAILED", pubUnits.SerialNum, IsFirstEntry)
                    txtGyroHTC.Text = txtGyroHTC.Tag
                End If
                ' The slider works in tenths, so it is synced from the text after either outcome.
                ' For example, "12.5" sets it to 125, and after a failure the restored Tag text is
                ' used the same way.
                trkGyroHTC.Value = CDbl(txtGyroHTC.Text) * 10
                txtGyroHTC.ForeColor = System.Drawing.Color.Black
                If pubLongRes = 15 Then GoTo exitApply
            End If

        End If

        'Sample
        If txtSample.Text <> txtSample.Tag Then
            If FirstWrite Then
                TimeNow = VB.Now
                FirstWrite = False
                IsFirstEntry = True
            Else
                TimeNow = ""
                IsFirstEntry = False
            End If
            OldValue = txtSample.Tag
            NewValue = txtSample.Text
            ' Sample uses the same 0 to 255 range and the same tenths slider scaling as the
            ' crossover time constant.
            pubLongRes = ValidateTextBox(txtSample, "Sample", 0, 255, eTNT_ID.ID_cStrobeModeCount, "Error writing Sample", 2)
            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("Sample", OldValue, NewValue, VB.Now, "", pubUnits.SerialNum, IsFirstEntry)
                txtSample.Tag = txtSample.Text
            Else
                pubSettingsLog.LogIt("Sample", OldValue, NewValue, VB.Now, "FAILED", pubUnits.SerialNum, IsFirstEntry)
                txtSample.Text = txtSample.Tag
            End If
            ' The slider is resynced from whatever text remains, so a failed write moves it back
            ' to the Tag value times 10.
            trkSample.Value = CDbl(txtSample.Text) * 10
            txtSample.ForeColor = System.Drawing.Color.Black
            If pubLongRes = 15 Then GoTo exitApply
        End If

        'Send HTM on wakeup
        If VB.Val(chkSendHTMonWakeup.Checked) <> VB.Val(chkSendHTMonWakeup.Tag) Then
            If chkSendHTMonWakeup.Checked Then
                ParamValue = 1
            Else
                ParamValue = 0
            End If
            If FirstWrite Then
                TimeNow = VB.Now
                FirstWrite = False
                IsFirstEntry = True
            Else
                TimeNow = ""
                IsFirstEntry = False
            End If
            OldValue = chkSendHTMonWakeup.Tag
            NewValue = chkSendHTMonWakeup.Checked
            pubLongRes = comWriteParam(eTNT_ID.ID_fSendHTMonWakeUp, "Error writing Send HTM on Wakeup", ParamValue)
            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("Send HTM on Wakeup", OldValue, NewValue, VB.Now, "", pubUnits.SerialNum, IsFirstEntry)
                chkSendHTMonWakeup.Tag = chkSendHTMonWakeup.Checked
            Else
                pubSkipClick = True
                pubSettingsLog.LogIt("Send HTM on Wakeup", OldValue, NewValue, VB.Now, "FAILED", pubUnits.SerialNum, IsFirstEntry)
                If chkSendHTMonWakeup.Tag <> "" Then
                    chkSendHTMonWakeup.Checked = chkSendHTMonWakeup.Tag
                Else
                    ' For this flag an empty Tag restores the box to checked. Every other flag in
                    ' this method falls back to unchecked instead.
                    chkSendHTMonWakeup.Checked = True
                End If
                pubSkipClick = False
            End If
            chkSendHTMonWakeup.ForeColor = System.Drawing.Color.Navy
            If ParamValue = 15 Then GoTo exitApply
        End If

        'Knee
        If txtKnee.Text <> txtKnee.Tag Then
            If FirstWrite Then
                TimeNow = VB.Now
                FirstWrite = False
                IsFirstEntry = True
            Else
                TimeNow = ""
                IsFirstEntry = False
            End If
            OldValue = txtKnee.Tag
            NewValue = txtKnee.Text
            ' Knee is accepted from 0 to 65535. Its value also decides how the two following
            ' settings are shown.
            pubLongRes = ValidateTextBox(txtKnee, "Knee", 0, 65535, eTNT_ID.ID_wL, "Error writing Difference Knee", 1)
            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("Knee", OldValue, NewValue, VB.Now, "", pubUnits.SerialNum, IsFirstEntry)
                txtKnee.Tag = txtKnee.Text
            Else
                pubSettingsLog.LogIt("Knee", OldValue, NewValue, VB.Now, "FAILED", pubUnits.SerialNum, IsFirstEntry)
                txtKnee.Text = txtKnee.Tag
            End If
            txtKnee.ForeColor = System.Drawing.Color.Black
            ' The test reads the Knee text after any restore. A failed write therefore shows the
            ' look for the old value: with Knee at 0, Reset Level and Difference Gain are greyed
            ' and their tooltips say they are irrelevant; with any other value they are black with
            ' the plain tooltips.
            If utilCSng(txtKnee.Text) = 0 Then
                txtResetLevel.ForeColor = System.Drawing.Color.DarkGray
                ToolTip.SetToolTip(txtResetLevel, "When D is above this angle, reset IIR filters (0 to disable) (Irrelevant while Knee = 0)")
                txtDiffGain.ForeColor = System.Drawing.Color.DarkGray
                ToolTip.SetToolTip(txtDiffGain, "Smoothing amount for sL filter (0=disable, max=0.999985) (Irrelevant while Knee = 0)")
            Else
                txtResetLevel.ForeColor = System.Drawing.Color.Black
                ToolTip.SetToolTip(txtResetLevel, "When D is above this angle, reset IIR filters (0 to disable)")
                txtDiffGain.ForeColor = System.Drawing.Color.Black
                ToolTip.SetToolTip(txtDiffGain, "Smoothing amount for sL filter (0=disable, max=0.999985)")
            End If
            If pubLongRes = 15 Then GoTo exitApply
        End If

        'Reset Level
        If txtResetLevel.Text <> txtResetLevel.Tag Then
            If FirstWrite Then
                TimeNow = VB.Now
                FirstWrite = False
                IsFirstEntry = True
            Else
                TimeNow = ""
                IsFirstEntry = False
            End If
            OldValue = txtResetLevel.Tag
            NewValue = txtResetLevel.Text
            pubLongRes = ValidateTextBox(txtResetLevel, "Reset Level", 0, 65535, eTNT_ID.ID_wSLResetDiff, "Error writing Reset Level", 1)
            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("Reset Level", OldValue, NewValue, VB.Now, "", pubUnits.SerialNum, IsFirstEntry)
                txtResetLevel.Tag = txtResetLevel.Text
            Else
                pubSettingsLog.LogIt("Reset Level", OldValue, NewValue, VB.Now, "FAILED", pubUnits.SerialNum, IsFirstEntry)
                txtResetLevel.Text = txtResetLevel.Tag
            End If
            ' The greying here follows the Knee text, not the Reset Level value, so the box keeps
            ' the look the Knee rule requires whatever happened to this write.
            If utilCSng(txtKnee.Text) = 0 Then
                txtResetLevel.ForeColor = System.Drawing.Color.DarkGray
                ToolTip.SetToolTip(txtResetLevel, "When D is above this angle, reset IIR filters (0 to disable) (Irrelevant while Knee = 0)")
            Else
                txtResetLevel.ForeColor = System.Drawing.Color.Black
                ToolTip.SetToolTip(txtResetLevel, "When D is above this angle, reset IIR filters (0 to disable)")
            End If
            If pubLongRes = 15 Then GoTo exitApply
        End If

        'Difference Gain
        If txtDiffGain.Text <> txtDiffGain.Tag Then
            If FirstWrite Then
                TimeNow = VB.Now
                FirstWrite = False
                IsFirstEntry = True
            Else
                TimeNow = ""
                IsFirstEntry = False
            End If
            OldValue = txtDiffGain.Tag
            NewValue = txtDiffGain.Text
            ' Accepted range is 0 to 655360, with 5 as the last argument where the other boxes
            ' pass 1 or 2.
            pubLongRes = ValidateTextBox(txtDiffGain, "Difference Gain", 0, 655360, eTNT_ID.ID_wS, "Error writing Difference Gain", 5)
            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("Difference Gain", OldValue, NewValue, VB.Now, "", pubUnits.SerialNum, IsFirstEntry)
                txtDiffGain.Tag = txtDiffGain.Text
            Else
                pubSettingsLog.LogIt("Difference Gain", OldValue, NewValue, VB.Now, "FAILED", pubUnits.SerialNum, IsFirstEntry)
                ' On failure the Tag value is rounded to four decimals and formatted without digit
                ' grouping. For example, a Tag of "0.5" comes back as "0.5000".
                txtDiffGain.Text = VB.FormatNumber(Math.Round(utilCSng(txtDiffGain.Tag), 4), 4, , , TriState.False)
            End If
            ' The slider works in ten-thousandths, so "0.5000" sets it to 5000. The same
            ' conversion runs on restored text.
            trkDiffGain.Value = CDbl(txtDiffGain.Text) * 10000
            ' Difference Gain follows the same Knee-based greying as Reset Level, again judged
            ' from the Knee text as it now stands.
            If utilCSng(txtKnee.Text) = 0 Then
                txtDiffGain.ForeColor = System.Drawing.Color.DarkGray
                ToolTip.SetToolTip(txtDiffGain, "Smoothing amount for sL filter (0=disable, max=0.999985) (Irrelevant while Knee = 0)")
            Else
                txtDiffGain.ForeColor = System.Drawing.Color.Black
                ToolTip.SetToolTip(txtDiffGain, "Smoothing amount for sL filter (0=disable, max=0.999985)")
            End If
            If pubLongRes = 15 Then GoTo exitApply
        End If

        'now do angles...
        If Trim(optDegrees.Tag) = "" Then
            ' A blank Tag makes the recorded state the opposite of Checked. If Degrees is checked
            ' and has never been tagged, OldDegrees is False and the Degrees branch below is
            ' entered; an unchecked option never is, because each branch also requires Checked.
            OldDegrees = Not optDegrees.Checked
        Else
            OldDegrees = optDegrees.Tag
        End If
        If Trim(optMils.Tag) = "" Then
            OldMils = Not optMils.Checked
        Else
            OldMils = optMils.Tag
        End If
        If Trim(optMillirad.Tag) = "" Then
            OldMillirad = Not optMillirad.Checked
        Else
            OldMillirad = optMillirad.Tag
        End If
        If Trim(opt16Bit.Tag) = "" Then
            PriorChecked = Not opt16Bit.Checked
        Else
            PriorChecked = opt16Bit.Tag
        End If
        ' A Boolean True converts to -1 and False to 0. anglesValue is therefore -1 only when none
        ' of the four unit options has a Tag yet, and that non-zero value forces the write in
        ' whichever branch runs.
        anglesValue = (Trim(optDegrees.Tag) = "" And Trim(optMils.Tag) = "" And Trim(optMillirad.Tag) = "" And Trim(opt16Bit.Tag) = "")
        ' The angle step consumes FirstWrite even when no unit is written, so it is flagged as the
        ' first entry only when no earlier setting changed.
        If FirstWrite Then
            TimeNow = VB.Now
            FirstWrite = False
            IsFirstEntry = True
        Else
            TimeNow = ""
            IsFirstEntry = False
        End If
        ' OldValue is the unit string for the unit the compass is currently recorded as using. Each
        ' branch below writes only if the chosen unit's string differs from it, or on a first
        ' apply.
        OldValue = comGetAnglesString(pubUnits.Angles)
        ' AnglesChanged is set only by a successful unit write. It alone decides whether the
        ' refresh at exitApply runs.
        AnglesChanged = False
        ' Each unit branch needs its option to be checked and its checked state to differ from the
        ' recorded one. Reselecting the unit already recorded writes nothing.
        If optDegrees.Checked And optDegrees.Checked <> OldDegrees Then
            ' comGetAnglesString is called with 0 for degrees, 2 for mils, 1 for millirad and 3
            ' for 16-bit; these codes must match the branch.
            NewValue = comGetAnglesString(0)
            If (OldValue <> NewValue) Or anglesValue Then
                'must turn off the other angle units before setting the new angle
                res = pubCompass.PutCompassParameter(eTNT_ID.ID_fAnglesInMils, 0)
                frmLog.comGetLog(True) 'will update the row and column headings
                res = pubCompass.PutCompassParameter(eTNT_ID.ID_fAnglesInMilliRad, 0)
                frmLog.comGetLog(True) 'will update the row and column headings
                '**************Check Angles in Degrees********************************************************
                ParamValue = 1
                ' The result is used directly as the condition, so any non-zero return, -1
                ' included, takes the success branch.
                If comWriteParam(eTNT_ID.ID_fAnglesInDegrees, "Error writing Angles In Degrees value", ParamValue) Then
                    pubSettingsLog.LogIt("Angles in", OldValue, NewValue, VB.Now, "", pubUnits.SerialNum, IsFirstEntry)
                    ' All four Tags are copied from the current Checked states, so none of the
                    ' options reads as changed on the next apply. The shared pubUnits.Angles is
                    ' updated to the new unit.
                    optDegrees.Tag = optDegrees.Checked
                    optMils.Tag = optMils.Checked
                    optMillirad.Tag = optMillirad.Checked
                    opt16Bit.Tag = opt16Bit.Checked
                    pubUnits.Angles = ANGLES_DEGREES
                    AnglesChanged = True
                Else
                    pubSettingsLog.LogIt("Angles in", OldValue, NewValue, VB.Now, "FAILED", pubUnits.SerialNum, IsFirstEntry)
                    ' On failure all four options are put back from their Tags, with untagged ones
                    ' unchecked, inside the pubSkipClick span.
                    pubSkipClick = True
                    If optDegrees.Tag <> "" Then
                        optDegrees.Checked = optDegrees.Tag
                    Else
                        optDegrees.Checked = False
                    End If
                    If optMils.Tag <> "" Then
                        optMils.Checked = optMils.Tag
                    Else
                        optMils.Checked = False
                    End If
                    If optMillirad.Tag <> "" Then
                        optMillirad.Checked = optMillirad.Tag
                    Else
                        optMillirad.Checked = False
                    End If
                    If opt16Bit.Tag <> "" Then
                        opt16Bit.Checked = opt16Bit.Tag
                    Else
                        opt16Bit.Checked = False
                    End If
                    lblAngles.ForeColor = System.Drawing.Color.Navy
                    pubSkipClick = False
                End If
                If ParamValue = 15 Then GoTo exitApply
            End If
        End If
        ' The mils branch clears the degrees and millirad flags before setting its own, mirroring
        ' the degrees branch.
        If optMils.Checked And optMils.Checked <> OldMils Then
            NewValue = comGetAnglesString(2)
            If (OldValue <> NewValue) Or anglesValue Then
                'must turn off the other angle units before setting the new angle
                res = pubCompass.PutCompassParameter(eTNT_ID.ID_fAnglesInDegrees, 0)
                frmLog.comGetLog(True) 'will update the row and column headings
                res = pubCompass.PutCompassParameter(eTNT_ID.ID_fAnglesInMilliRad, 0)
                frmLog.comGetLog(True) 'will update the row and column headings
                '**************Check Angles in Mils********************************************************
                ParamValue = 1
                If comWriteParam(eTNT_ID.ID_fAnglesInMils, "Error writing Angles In Mils value", ParamValue) Then
                    pubSettingsLog.LogIt("Angles in ", OldValue, NewValue, VB.Now, "", pubUnits.SerialNum, IsFirstEntry)
                    optDegrees.Tag = optDegrees.Checked
                    optMils.Tag = optMils.Checked
                    optMillirad.Tag = optMillirad.Checked
                    opt16Bit.Tag = opt16Bit.Checked
                    pubUnits.Angles = ANGLES_MILS
                    AnglesChanged = True
                Else
                    pubSettingsLog.LogIt("Angles in ", OldValue, NewValue, VB.Now, "FAILED", pubUnits.SerialNum, IsFirstEntry)
                    pubSkipClick = True
                    If optDegrees.Tag <> "" Then
                        optDegrees.Checked = optDegrees.Tag
                    Else
                        optDegrees.Checked = False
                    End If
                    If optMils.Tag <> "" Then
                        optMils.Checked = optMils.Tag
                    Else
                        optMils.Checked = False
                    End If
                    If optMillirad.Tag <> "" Then
                        optMillirad.Checked = optMillirad.Tag
                    Else
                        optMillirad.Checked = False
                    End If
                    If opt16Bit.Tag <> "" Then
                        opt16Bit.Checked = opt16Bit.Tag
                    Else
                        opt16Bit.Checked = False
                    End If
                    lblAngles.ForeColor = System.Drawing.Color.Navy
                    pubSkipClick = False
                End If
                If ParamValue = 15 Then GoTo exitApply
            End If
        End If
        ' The millirad branch clears the degrees and mils flags before setting its own.
        If optMillirad.Checked And optMillirad.Checked <> OldMillirad Then
            NewValue = comGetAnglesString(1)
            If (OldValue <> NewValue) Or anglesValue Then
                'must turn off the other angle units before setting the new angle
                res = pubCompass.PutCompassParameter(eTNT_ID.ID_fAnglesInDegrees, 0)
                frmLog.comGetLog(True) 'will update the row and column headings
                res = pubCompass.PutCompassParameter(eTNT_ID.ID_fAnglesInMils, 0)
                frmLog.comGetLog(True) 'will update the row and column headings
                '**************Check Angles in Millirad********************************************************
                ParamValue = 1
                If comWriteParam(eTNT_ID.ID_fAnglesInMilliRad, "Error writing Angles In Millirad value", ParamValue) Then
                    pubSettingsLog.LogIt("Angles in ", OldValue, NewValue, VB.Now, "", pubUnits.SerialNum, IsFirstEntry)
                    optDegrees.Tag = optDegrees.Checked
                    optMils.Tag = optMils.Checked
                    optMillirad.Tag = optMillirad.Checked
                    opt16Bit.Tag = opt16Bit.Checked
                    pubUnits.Angles = ANGLES_MILLIRAD
                    AnglesChanged = True
                Else
                    pubSettingsLog.LogIt("Angles in ", OldValue, NewValue, VB.Now, "FAILED", pubUnits.SerialNum, IsFirstEntry)
                    pubSkipClick = True
                    If optDegrees.Tag <> "" Then
                        optDegrees.Checked = optDegrees.Tag
                    Else
                        optDegrees.Checked = False
                    End If
                    If optMils.Tag <> "" Then
                        optMils.Checked = optMils.Tag
                    Else
                        optMils.Checked = False
                    End If
                    If optMillirad.Tag <> "" Then
                        optMillirad.Checked = optMillirad.Tag
                    Else
                        optMillirad.Checked = False
                    End If
                    If opt16Bit.Tag <> "" Then
                        opt16Bit.Checked = opt16Bit.Tag
                    Else
                        opt16Bit.Checked = False
                    End If
                    lblAngles.ForeColor = System.Drawing.Color.Navy
                    pubSkipClick = False
                End If
                If ParamValue = 15 Then GoTo exitApply
            End If
        End If
        ' 16-bit has no flag of its own; it is selected by clearing all three unit flags. After
        ' degrees and mils are cleared, the millirad flag is therefore written as 0 instead of 1.
        If opt16Bit.Checked And opt16Bit.Checked <> PriorChecked Then
            NewValue = comGetAnglesString(3)
            If (OldValue <> NewValue) Or anglesValue Then
                'must turn off the other angle units before setting the new angle
                res = pubCompass.PutCompassParameter(eTNT_ID.ID_fAnglesInDegrees, 0)
                frmLog.comGetLog(True) 'will update the row and column headings
                res1 = pubCompass.PutCompassParameter(eTNT_ID.ID_fAnglesInMils, 0)
                frmLog.comGetLog(True) 'will update the row and column headings
                '**************Check Angles********************************************************
                ParamValue = 0
                ' pubLongRes receives this call's return, but the outcome below is judged from
                ' res, res1 and res2.
                pubLongRes = comWriteParam(eTNT_ID.ID_fAnglesInMilliRad, "Error writing Angles value", ParamValue)
                ' The third status is taken from ParamValue as it stands after the call, converted
                ' to eReqStatus, and not from the return value.
                res2 = CType(ParamValue, eReqStatus)
                ' The 16-bit choice counts as failed only when all three results are
                ' eReqStatus.TUNE_WRITE. Any other combination is logged as success and the new
                ' unit is kept.
                If res = eReqStatus.TUNE_WRITE And res1 = eReqStatus.TUNE_WRITE And res2 = eReqStatus.TUNE_WRITE Then
                    pubSettingsLog.LogIt("Angles in ", OldValue, NewValue, VB.Now, "FAILED", pubUnits.SerialNum, IsFirstEntry)
                    pubSkipClick = True
                    If optDegrees.Tag <> "" Then
                        optDegrees.Checked = optDegrees.Tag
                    Else
                        optDegrees.Checked = False
                    End If
                    If optMils.Tag <> "" Then
                        optMils.Checked = optMils.Tag
                    Else
                        optMils.Checked = False
                    End If
                    If optMillirad.Tag <> "" Then
                        optMillirad.Checked = optMillirad.Tag
                    Else
                        optMillirad.Checked = False
                    End If
                    If opt16Bit.Tag <> "" Then
                        opt16Bit.Checked = opt16Bit.Tag
                    Else
                        opt16Bit.Checked = False
                    End If
                    lblAngles.ForeColor = System.Drawing.Color.Navy
                    pubSkipClick = False
                Else
                    pubSettingsLog.LogIt("Angles in ", OldValue, NewValue, VB.Now, "", pubUnits.SerialNum, IsFirstEntry)
                    optDegrees.Tag = optDegrees.Checked
                    optMils.Tag = optMils.Checked
                    optMillirad.Tag = optMillirad.Checked
                    opt16Bit.Tag = opt16Bit.Checked
                    pubUnits.Angles = ANGLES_16BIT
                    AnglesChanged = True
                End If
            End If
        End If
' Both normal completion and every early jump arrive here, so the refresh and the Apply button
' update run on each path.
exitApply: 
        If AnglesChanged Then
            ' After a unit change, AnglesX10 is read back from the compass into pubUnits before
            ' updAngles and the tab refresh use the new unit.
            pubUnits.AnglesX10 = pubCompass.GetAnglesX10
            updAngles(True)
            propRefreshGeneralTab(0, 0)
        End If
        ' Apply stays enabled only while DirtyAll reports remaining differences, such as settings
        ' skipped by an early jump.
        btnApply.Enabled = DirtyAll
	End Sub
End Class
