' Pushes the tilt-tab edits of the settings form to the connected unit, one field at a time,
' treating each control's Tag as the value last confirmed on the unit and its Text or Checked as
' the value wanted. For each field that differs, the value is written through ValidateTextBox or
' comWriteParam and logged with pubSettingsLog.LogIt. On success the Tag is updated to match; on
' failure the control is reset from its Tag. Which fields are checked depends on pubUnits: AV
' units (split by Rev), gyro units, or other units, followed by the tilt time constant, alarm,
' warning and scale fields that all units share. A write result of 15 jumps to CanceledExit and
' skips the rest, and the code after that label always refreshes the special-tilt button and the
' Apply button.
Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    Public Sub ApplyTiltTab()

        'on entry, focus is lost so field data applied
        Dim Index As Integer
        Dim IsFirst As Boolean
        Dim NewX As Long
        Dim OldValue As String = "", NewValue As String = ""
        Dim SettingName As String
        Dim FirstChange As Boolean

        Dim NewUseAccelForTilt As Boolean
        Dim NewUseETiltForTilt As Boolean
        Dim NewTiltSensor As Boolean
        Dim Temp As String

        ' The status message is cleared before any write, so any message shown after this call
        ' comes from the writes below.
        mdiMain.SetMessage(False, "")
        ' Focus moves to the form before any Text is compared, so the control being edited loses
        ' focus first and its value is taken as it stands.
        Me.Focus()
        FirstChange = True 'only used when logging more than 1 setting (in case of failure and unable to log multiple settings)
        ' IsFirst is True only for the first change applied in this call and False for every later
        ' one. The first field that differs, whichever it is, marks the start of a new log entry.
        If txtPitch.Text <> txtPitch.Tag Then
            If FirstChange Then
                Temp = CStr(Now())
                FirstChange = False
                IsFirst = True
            Else
                Temp = ""
                IsFirst = False
            End If
            ' OldValue and NewValue are taken before validation, so a failed write still logs the
            ' value that was attempted.
            OldValue = CStr(txtPitch.Tag)
            NewValue = txtPitch.Text
            ' Pitch offset is accepted only in -90..90 and written to ID_wPitchOffset. A result of
            ' -1 is the only value treated as success, and 15 ends the whole apply.
            pubLongRes = ValidateTextBox(txtPitch, "Pitch", -90, 90, Compass.eTNT_ID.ID_wPitchOffset, "Error writing Pitch Offset", 1)
            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("Pitch", OldValue, NewValue, CStr(Now()), "", pubUnits.SerialNum, IsFirst)
                ' Copying Text into Tag makes this field compare equal on the next call, so it is
                ' not written again.
                txtPitch.Tag = txtPitch.Text
            Else
                pubSettingsLog.LogIt("Pitch", OldValue, NewValue, CStr(Now()), "FAILED", pubUnits.SerialNum, IsFirst)
                ' After a failed write the box shows the Tag value again, so the display keeps
                ' matching what the unit last accepted.
                txtPitch.Text = CStr(txtPitch.Tag)
            End If
            ' The colour is reset whatever the outcome, because the field is no longer pending.
            txtPitch.ForeColor = Color.Black
            ' Jumping to CanceledExit leaves every later field unwritten, with its Text still
            ' different from its Tag, so those fields stay pending.
            If pubLongRes = 15 Then
                GoTo CanceledExit
            End If
        End If
        If txtRoll.Text <> txtRoll.Tag Then
            If FirstChange Then
                Temp = CStr(Now())
                FirstChange = False
                IsFirst = True
            Else
                Temp = ""
                IsFirst = False
            End If
            OldValue = CStr(txtRoll.Tag)
            NewValue = txtRoll.Text
            ' Same steps as pitch, with the same -90..90 range, written to ID_wRollOffset.
            pubLongRes = ValidateTextBox(txtRoll, "Roll", -90, 90, Compass.eTNT_ID.ID_wRollOffset, "Error writing Roll Offset", 1)
            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("Roll", OldValue, NewValue, CStr(Now()), "", pubUnits.SerialNum, IsFirst)
                txtRoll.Tag = txtRoll.Text
            Else
                pubSettingsLog.LogIt("Roll", OldValue, NewValue, CStr(Now()), "FAILED", pubUnits.SerialNum, IsFirst)
                txtRoll.Text = CStr(txtRoll.Tag)
            End If
            txtRoll.ForeColor = Color.Black
            If pubLongRes = 15 Then
                GoTo CanceledExit
            End If
        End If
        ' AV units below Rev 725 offer two tilt sources stored in one flag. From Rev 725 on there
        ' are three choices stored in two flags.
        If pubUnits.IsAV Then
            If pubUnits.Rev < 725 Then
                'Check 'use accel/ebub for tilt'
                If Trim(optAVAccel.Tag) = "" Then NewUseAccelForTilt = False Else NewUseAccelForTilt = optAVAccel.Tag
                If Trim(optAVeTilt.Tag) = "" Then NewUseETiltForTilt = False Else NewUseETiltForTilt = optAVeTilt.Tag
                Index = (Trim(CStr(optAVAccel.Tag)) = "" And Trim(CStr(optAVeTilt.Tag)) = "")
                ' A write happens only when an option is checked that was not checked last time.
                ' For example, with Tags Accel=True and eTilt=False, checking eTilt makes the
                ' second test true.
                If (optAVAccel.Checked And optAVAccel.Checked <> NewUseAccelForTilt) Or _
                        (optAVeTilt.Checked And optAVeTilt.Checked <> NewUseETiltForTilt) Then
                    'disabled for tilt
                    If FirstChange Then
                        Temp = CStr(Now())
                        FirstChange = False
                        IsFirst = True
                    Else
                        Temp = ""
                        IsFirst = False
                    End If
                    ' OldValue names the previous flag value: "True" if Accel was stored, "False"
                    ' if eTilt was stored, and blank if neither Tag was ever set.
                    If NewUseAccelForTilt Then
                        OldValue = "True"
                    ElseIf NewUseETiltForTilt Then
                        OldValue = "False"
                    Else
                        OldValue = ""
                    End If
                    ' The single flag is 0 when eTilt is chosen and 1 otherwise. NewValue records
                    ' the same choice as text.
                    If optAVeTilt.Checked Then
                        NewX = 0
                        NewValue = CStr(False)
                    Else
                        NewX = 1
                        NewValue = CStr(True)
                    End If
                    ' The result of comWriteParam is used directly as the condition here, where
                    ' other blocks compare it with -1.
                    If comWriteParam(Compass.eTNT_ID.ID_fUseAccelForTilt, "Error setting " & "UseAccelForTilt", NewX) Then
                        ' The last LogIt argument is the literal True, not IsFirst, so this entry
                        ' is flagged the same way whatever its position in the call.
                        pubSettingsLog.LogIt("Accel for Tilt", OldValue, NewValue, CStr(Now()), "", pubUnits.SerialNum, True)
                        ' Both option Tags are refreshed together, because the pair forms one
                        ' setting.
                        optAVAccel.Tag = optAVAccel.Checked
                        optAVeTilt.Tag = optAVeTilt.Checked
                    Else
                        pubSettingsLog.LogIt("Accel for Tilt", OldValue, NewValue, CStr(Now()), "FAILED", pubUnits.SerialNum, True)
                        ' pubSkipClick is raised only while the options are reset from their Tags
                        ' by code, and lowered straight after.
                        pubSkipClick = True
                        If optAVAccel.Tag <> "" Then optAVAccel.Checked = optAVAccel.Tag Else optAVAccel.Checked = False
                        If optAVeTilt.Tag <> "" Then optAVeTilt.Checked = optAVeTilt.Tag Else optAVeTilt.Checked = False
                        pubSkipClick = False
                    End If
                    ' Navy is applied whether the write succeeded or failed.
                    optAVAccel.ForeColor = Color.Navy
                    optAVeTilt.ForeColor = Color.Navy
                    If NewX = 15 Then
                        GoTo CanceledExit
                    End If
                End If
            Else ' AV - Rev 7.25+
                'Check 'Tilt Sensor'
                If Trim(optAVAccel.Tag) = "" Then NewUseAccelForTilt = False Else NewUseAccelForTilt = optAVAccel.Tag
                If Trim(optAVeTilt.Tag) = "" Then NewUseETiltForTilt = False Else NewUseETiltForTilt = optAVeTilt.Tag
                If Trim(optAVBoth.Tag) = "" Then NewTiltSensor = False Else NewTiltSensor = optAVBoth.Tag
                Index = (Trim(CStr(optAVAccel.Tag)) = "" And Trim(CStr(optAVeTilt.Tag)) = "" And Trim(CStr(optAVBoth.Tag)) = "")
                ' As in the older branch, a write is triggered only by an option that is now
                ' checked but was not stored as checked, here across three options.
                If (optAVAccel.Checked And optAVAccel.Checked <> NewUseAccelForTilt) Or _
                        (optAVeTilt.Checked And optAVeTilt.Checked <> NewUseETiltForTilt) Or _
                        (optAVBoth.Checked And optAVBoth.Checked <> NewTiltSensor) Then
                    'disabled for tilt
                    If FirstChange Then
                        Temp = CStr(Now())
                        FirstChange = False
                        IsFirst = True
                    Else
                        Temp = ""
                        IsFirst = False
                    End If
                    ' The previous choice is named by priority: Accel, then eTilt, then Both, or
                    ' blank if no Tag was ever set.
                    If NewUseAccelForTilt Then
                        OldValue = "Accel"
                    ElseIf NewUseETiltForTilt Then
                        OldValue = "eTilt"
                    ElseIf NewTiltSensor Then
                        OldValue = "Both"
                    Else
                        OldValue = ""
                    End If
                    ' The outer condition requires one of the three options to be checked, so one
                    ' branch here always sets NewValue.
                    If optAVAccel.Checked Then
                        NewValue = "Accel"
                    ElseIf optAVeTilt.Checked Then
                        NewValue = "eTilt"
                    ElseIf optAVBoth.Checked Then
                        NewValue = "Both"
                    End If
                    ' The choice is stored in two flags. UseBubbleForTilt is 1 for eTilt or Both.
                    ' UseAccelForTilt (set further down) is 1 for Accel or Both. So Accel gives
                    ' 0/1, eTilt gives 1/0 and Both gives 1/1.
                    If optAVeTilt.Checked Or optAVBoth.Checked Then
                        NewX = 1
                    Else
                        NewX = 0
                    End If
                    ' This first write produces the "Tilt Sensor" log entry. On success all three
                    ' Tags take the current Checked states.
                    If comWriteParam(Compass.eTNT_ID.ID_fUseBubbleForTilt, "Error setting " & "UseeTiltForTilt", NewX) Then
                        pubSettingsLog.LogIt("Tilt Sensor", OldValue, NewValue, CStr(Now()), "", pubUnits.SerialNum, True)
                        optAVAccel.Tag = optAVAccel.Checked
                        optAVeTilt.Tag = optAVeTilt.Checked
                        optAVBoth.Tag = optAVBoth.Checked
                    Else
                        ' On failure the options are reset from their Tags before the second flag
                        ' is computed, so the accel flag below is then written from the restored
                        ' options.
                        pubSettingsLog.LogIt("Tilt Sensor", OldValue, NewValue, CStr(Now()), "FAILED", pubUnits.SerialNum, True)
                        pubSkipClick = True
                        If optAVAccel.Tag <> "" Then optAVAccel.Checked = optAVAccel.Tag Else optAVAccel.Checked = False
                        If optAVeTilt.Tag <> "" Then optAVeTilt.Checked = optAVeTilt.Tag Else optAVeTilt.Checked = False
                        If optAVBoth.Tag <> "" Then optAVBoth.Checked = optAVBoth.Tag Else optAVBoth.Checked = False
                        pubSkipClick = False
                    End If
                    ' NewX is recomputed from the options as they now stand, which may be the
                    ' restored ones.
                    If optAVAccel.Checked Or optAVBoth.Checked Then
                        NewX = 1
                    Else
                        NewX = 0
                    End If
                    'also do accel for tilt instead of direction sensor
                    If comWriteParam(Compass.eTNT_ID.ID_fUseAccelForTilt, "Error setting " & "UseAccelForTilt", NewX) Then
                        optAVAccel.Tag = optAVAccel.Checked
                        optAVeTilt.Tag = optAVeTilt.Checked
                        optAVBoth.Tag = optAVBoth.Checked
                    Else
                        pubSettingsLog.LogIt("TiltSensor", OldValue, NewValue, CStr(Now()), "FAILED", pubUnits.SerialNum, True)
                        pubSkipClick = True
                        If optAVAccel.Tag <> "" Then optAVAccel.Checked = optAVAccel.Tag Else optAVAccel.Checked = False
                        If optAVeTilt.Tag <> "" Then optAVeTilt.Checked = optAVeTilt.Tag Else optAVeTilt.Checked = False
                        If optAVBoth.Tag <> "" Then optAVBoth.Checked = optAVBoth.Tag Else optAVBoth.Checked = False
                        pubSkipClick = False
                    End If
                    optAVAccel.ForeColor = Color.Navy
                    optAVeTilt.ForeColor = Color.Navy
                    optAVBoth.ForeColor = Color.Navy
                    If NewX = 15 Then
                        GoTo CanceledExit
                    End If

                End If

                'enable tilt alarms
                If pubUnits.Rev > 730 Then
                    If Val(chkEnableTiltAlarms.Checked) <> Val(chkEnableTiltAlarms.Tag) Then
                        If chkEnableTiltAlarms.Checked Then
                            NewX = 1
                        Else
                            NewX = 0
                        End If
                        If FirstChange Then
                            Temp = CStr(Now())
                            FirstChange = False
                            IsFirst = True
                        Else
                            Temp = ""
                            IsFirst = False
                        End If
                        OldValue = CStr(chkEnableTiltAlarms.Tag)
                        NewValue = CStr(chkEnableTiltAlarms.Checked)
                        ' When frmOriginalSendTiltRef is not 1, SendTiltRef is set to 1 around the
                        ' alarm write and put back to frmOriginalSendTiltRef afterwards. This
                        ' happens whether or not the alarm write succeeded, and the pubRes results
                        ' are not checked.
                        If frmOriginalSendTiltRef <> 1 Then
                            pubRes = comWriteParam(Compass.eTNT_ID.ID_fSendTiltRef, "Error setting " & "SendTiltRef", 1)
                        End If
                        ' The alarm flag is 1 when the box is checked and 0 when it is not.
                        ' Success again means a result of -1.
                        pubLongRes = comWriteParam(Compass.eTNT_ID.ID_fEnableTiltAlarms, "Error writing " & "Enable Tilt Alarms", NewX)
                        If pubLongRes = -1 Then
                            pubSettingsLog.LogIt("Enable Tilt Alarms", OldValue, NewValue, CStr(Now()), "", pubUnits.SerialNum, IsFirst)
                            chkEnableTiltAlarms.Tag = chkEnableTiltAlarms.Checked
                        Else
                            pubSkipClick = True
                            pubSettingsLog.LogIt("Enable Tilt Alarms", OldValue, NewValue, CStr(Now()), "FAILED", pubUnits.SerialNum, IsFirst)
                            ' A blank Tag resets the box to unchecked. Otherwise it is reset to
                            ' the stored Checked value, with pubSkipClick raised around the
                            ' change.
                            If chkEnableTiltAlarms.Tag <> "" Then chkEnableTiltAlarms.Checked = chkEnableTiltAlarms.Tag Else chkEnableTiltAlarms.Checked = False
                            pubSkipClick = False
                        End If
                        If frmOriginalSendTiltRef <> 1 Then
                            pubRes = comWriteParam(Compass.eTNT_ID.ID_fSendTiltRef, "Error setting " & "SendTiltRef", frmOriginalSendTiltRef)
                        End If
                        chkEnableTiltAlarms.ForeColor = Color.Navy
                        If NewX = 15 Then
                            GoTo CanceledExit
                        End If
                    End If
                End If
            End If

            'check enable PR gyros checkbox
            If Val(chkPRGyrosEnabled.Checked) <> Val(chkPRGyrosEnabled.Tag) Then
                If chkPRGyrosEnabled.Checked Then
                    NewX = 1
                Else
                    NewX = 0
                End If
                If FirstChange Then
                    Temp = CStr(Now())
                    FirstChange = False
                    IsFirst = True
                Else
                    Temp = ""
                    IsFirst = False
                End If
                OldValue = CStr(chkPRGyrosEnabled.Tag)
                NewValue = CStr(chkPRGyrosEnabled.Checked)
                ' Writes 1 or 0 to ID_fEnablePR_Gyros and follows the same log, Tag and restore
                ' pattern as the other checkboxes.
                pubLongRes = comWriteParam(Compass.eTNT_ID.ID_fEnablePR_Gyros, "Error writing " & "Enable Pitch & Roll Complementary Filters", NewX)
                If pubLongRes = -1 Then
                    pubSettingsLog.LogIt("Enable P&R Comp Filters", OldValue, NewValue, CStr(Now()), "", pubUnits.SerialNum, IsFirst)
                    chkPRGyrosEnabled.Tag = chkPRGyrosEnabled.Checked
                Else
                    pubSkipClick = True
                    pubSettingsLog.LogIt("Enable P&R Comp Filters", OldValue, NewValue, CStr(Now()), "FAILED", pubUnits.SerialNum, IsFirst)
                    If chkPRGyrosEnabled.Tag <> "" Then chkPRGyrosEnabled.Checked = chkPRGyrosEnabled.Tag Else chkPRGyrosEnabled.Checked = False
                    pubSkipClick = False
                End If
                chkPRGyrosEnabled.ForeColor = Color.Navy
                If NewX = 15 Then
                    GoTo CanceledExit
                End If
            End If
            'check gyro TC
            If txtGyroTC.Text <> txtGyroTC.Tag Then
                If FirstChange Then
                    Temp = CStr(Now())
                    FirstChange = False
                    IsFirst = True
                Else
                    Temp = ""
                    IsFirst = False
                End If
                OldValue = CStr(txtGyroTC.Tag)
                NewValue = txtGyroTC.Text
                ' The setting name is the label text minus its last character. For a label reading
                ' "Gyro TC:" the name would be "Gyro TC". This name is used both in the error text
                ' and in the log.
                SettingName = Strings.Left(lblGyroTC.Text, lblGyroTC.Text.Length - 1)
                ' The AV branch writes the time constant to ID_cGyro_TC, while the gyro branch
                ' below writes the same box to ID_cGyroTC.
                pubLongRes = ValidateTextBox(txtGyroTC, SettingName, 0, 255, Compass.eTNT_ID.ID_cGyro_TC, "Error writing " & SettingName, 2)
                If pubLongRes = -1 Then
                    pubSettingsLog.LogIt(SettingName, OldValue, NewValue, CStr(Now()), "", pubUnits.SerialNum, IsFirst)
                    txtGyroTC.Tag = txtGyroTC.Text
                Else
                    pubSettingsLog.LogIt(SettingName, OldValue, NewValue, CStr(Now()), "FAILED", pubUnits.SerialNum, IsFirst)
                    txtGyroTC.Text = CStr(txtGyroTC.Tag)
                End If
                ' The slider is synced from whatever text remains, whether new or restored, at ten
                ' steps per unit, so "2.5" puts it at 25.
                trkGyroTC.Value = CDbl(txtGyroTC.Text) * 10
                txtGyroTC.ForeColor = Color.Black
                If pubLongRes = 15 Then
                    GoTo CanceledExit
                End If
            End If
            'check gyro P TC
            If txtGyroPTC.Text <> txtGyroPTC.Tag Then
                If FirstChange Then
                    Temp = CStr(Now())
                    FirstChange = False
                    IsFirst = True
                Else
                    Temp = ""
                    IsFirst = False
                End If
                OldValue = CStr(txtGyroPTC.Tag)
                NewValue = txtGyroPTC.Text
                ' Pitch crossover uses the same 0..255 range and slider scaling as the gyro time
                ' constant, written to ID_cGyroP_TC.
                pubLongRes = ValidateTextBox(txtGyroPTC, "Pitch Crossover TC", 0, 255, Compass.eTNT_ID.ID_cGyroP_TC, "Error writing GyroP Time Constant", 2)
                If pubLongRes = -1 Then
                    pubSettingsLog.LogIt("Pitch Crossover TC", OldValue, NewValue, CStr(Now()), "", pubUnits.SerialNum, IsFirst)
                    txtGyroPTC.Tag = txtGyroPTC.Text
                Else
                    pubSettingsLog.LogIt("Pitch Crossover TC", OldValue, NewValue, CStr(Now()), "FAILED", pubUnits.SerialNum, IsFirst)
                    txtGyroPTC.Text = CStr(txtGyroPTC.Tag)
                End If
                trkGyroPTC.Value = CDbl(txtGyroPTC.Text) * 10
                txtGyroPTC.ForeColor = Color.Black
                If pubLongRes = 15 Then
                    GoTo CanceledExit
                End If
            End If
            'check gyro R TC
            If txtGyroRTC.Text <> txtGyroRTC.Tag Then
                If FirstChange Then
                    Temp = CStr(Now())
                    FirstChange = False
                    IsFirst = True
                Else
                    Temp = ""
                    IsFirst = False
                End If
                OldValue = CStr(txtGyroRTC.Tag)
                NewValue = txtGyroRTC.Text
                ' Roll crossover mirrors the pitch crossover block, written to ID_cGyroR_TC.
                pubLongRes = ValidateTextBox(txtGyroRTC, "Roll Crossover TC", 0, 255, Compass.eTNT_ID.ID_cGyroR_TC, "Error writing GyroR Time Constant", 2)
                If pubLongRes = -1 Then
                    pubSettingsLog.LogIt("Roll Crossover TC", OldValue, NewValue, CStr(Now()), "", pubUnits.SerialNum, IsFirst)
                    txtGyroRTC.Tag = txtGyroRTC.Text
                Else
                    pubSettingsLog.LogIt("Roll Crossover TC", OldValue, NewValue, CStr(Now()), "FAILED", pubUnits.SerialNum, IsFirst)
                    txtGyroRTC.Text = CStr(txtGyroRTC.Tag)
                End If
                trkGyroRTC.Value = CDbl(txtGyroRTC.Text) * 10
                txtGyroRTC.ForeColor = Color.Black
                If pubLongRes = 15 Then
                    GoTo CanceledExit
                End If
            End If
        ElseIf pubUnits.IsGyro Then
            'Gyro...
            'check enable gyros checkbox
            If Val(chkEnableGyros.Checked) <> Val(chkEnableGyros.Tag) Then
                If chkEnableGyros.Checked Then
                    NewX = 1
                Else
                    NewX = 0
                End If
                If FirstChange Then
                    Temp = CStr(Now())
                    FirstChange = False
                    IsFirst = True
                Else
                    Temp = ""
                    IsFirst = False
                End If
                OldValue = CStr(chkEnableGyros.Tag)
                NewValue = CStr(chkEnableGyros.Checked)
                ' Writes 1 or 0 to ID_fEnableGyros. A -1 result updates the Tag, and anything else
                ' restores the box from its Tag.
                pubLongRes = comWriteParam(Compass.eTNT_ID.ID_fEnableGyros, "Error writing Enable Gyros", NewX)
                If pubLongRes = -1 Then
                    pubSettingsLog.LogIt("Enable Gyros", OldValue, NewValue, CStr(Now()), "", pubUnits.SerialNum, IsFirst)
                    chkEnableGyros.Tag = chkEnableGyros.Checked
                Else
                    pubSettingsLog.LogIt("Enable Gyros", OldValue, NewValue, CStr(Now()), "FAILED", pubUnits.SerialNum, IsFirst)
                    pubSkipClick = True
                    If chkEnableGyros.Tag <> "" Then chkEnableGyros.Checked = chkEnableGyros.Tag Else chkEnableGyros.Checked = False
                    pubSkipClick = False
                End If
                chkEnableGyros.ForeColor = Color.Navy
                If NewX = 15 Then
                    GoTo CanceledExit
                End If
            End If
            'check gyro TC
            If txtGyroTC.Text <> txtGyroTC.Tag Then
                If FirstChange Then
                    Temp = CStr(Now())
                    FirstChange = False
                    IsFirst = True
                Else
                    Temp = ""
                    IsFirst = False
                End If
                OldValue = CStr(txtGyroTC.Tag)
                NewValue = txtGyroTC.Text
                ' The name comes from the label with its last character dropped, as in the AV
                ' branch.
                SettingName = Strings.Left(lblGyroTC.Text, lblGyroTC.Text.Length - 1)
                pubLongRes = ValidateTextBox(txtGyroTC, SettingName, 0, 255, Compass.eTNT_ID.ID_cGyroTC, "Error writing " & SettingName, 2)
                If pubLongRes = -1 Then
                    pubSettingsLog.LogIt(SettingName, OldValue, NewValue, CStr(Now()), "", pubUnits.SerialNum, IsFirst)
                    txtGyroTC.Tag = txtGyroTC.Text
                Else
                    pubSettingsLog.LogIt(SettingName, OldValue, NewValue, CStr(Now()), "FAILED", pubUnits.SerialNum, IsFirst)
                    txtGyroTC.Text = CStr(txtGyroTC.Tag)
                End If
                ' The slider is updated at ten steps per unit from the final text, as in the AV
                ' branch.
                trkGyroTC.Value = CDbl(txtGyroTC.Text) * 10
                txtGyroTC.ForeColor = Color.Black
                If pubLongRes = 15 Then
                    GoTo CanceledExit
                End If
            End If

        Else
            'check rate limiting checkbox
            If Val(chkRateLimiting.Checked) <> Val(chkRateLimiting.Tag) Then
                If chkRateLimiting.Checked Then
                    NewX = 1
                Else
                    NewX = 0
                End If
                If FirstChange Then
                    Temp = CStr(Now())
                    FirstChange = False
                    IsFirst = True
                Else
                    Temp = ""
                    IsFirst = False
                End If
                OldValue = CStr(chkRateLimiting.Tag)
                NewValue = CStr(chkRateLimiting.Checked)
                ' Writes 1 or 0 to ID_fRateLimitTilt, with the usual -1 success test and reset
                ' from the Tag on failure.
                pubLongRes = comWriteParam(Compass.eTNT_ID.ID_fRateLimitTilt, "Error writing Enable Rate Limiting", NewX)
                If pubLongRes = -1 Then
                    pubSettingsLog.LogIt("Enable Rate Limiting", OldValue, NewValue, CStr(Now()), "", pubUnits.SerialNum, IsFirst)
                    chkRateLimiting.Tag = chkRateLimiting.Checked
                Else
                    pubSettingsLog.LogIt("Enable Rate Limiting", OldValue, NewValue, CStr(Now()), "FAILED", pubUnits.SerialNum, IsFirst)
                    pubSkipClick = True
                    If chkRateLimiting.Tag <> "" Then chkRateLimiting.Checked = chkRateLimiting.Tag Else chkRateLimiting.Checked = False
                    pubSkipClick = False
                End If
                chkRateLimiting.ForeColor = Color.Navy
                If NewX = 15 Then
                    GoTo CanceledExit
                End If
            End If
        End If
        'check tilt time const
        If txtTiltTC.Visible And (txtTiltTC.Text <> txtTiltTC.Tag) Then
            If FirstChange Then
                Temp = CStr(Now())
                FirstChange = False
                IsFirst = True
            Else
                Temp = ""
                IsFirst = False
            End If
            OldValue = CStr(txtTiltTC.Tag)
            NewValue = txtTiltTC.Text
            ' Range 0..255, written to ID_cTiltTC.
            pubLongRes = ValidateTextBox(txtTiltTC, "Tilt Time Constant", 0, 255, Compass.eTNT_ID.ID_cTiltTC, "Error writing Tilt Time Constant", 2)
            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("Tilt Time Constant", OldValue, NewValue, CStr(Now()), "", pubUnits.SerialNum, IsFirst)
                txtTiltTC.Tag = txtTiltTC.Text
            Else
                pubSettingsLog.LogIt("Tilt Time Constant", OldValue, NewValue, CStr(Now()), "FAILED", pubUnits.SerialNum, IsFirst)
                txtTiltTC.Text = CStr(txtTiltTC.Tag)
            End If
            ' The slider is set at ten steps per unit, converted with utilCSng rather than CDbl.
            trkTiltTC.Value = utilCSng(txtTiltTC.Text) * 10
            txtTiltTC.ForeColor = Color.Black
            If pubLongRes = 15 Then
                GoTo CanceledExit
            End If
        End If
        'check Alarm Threshold
        If txtAlarm.Text <> txtAlarm.Tag Then
            If FirstChange Then
                Temp = CStr(Now())
                FirstChange = False
                IsFirst = True
            Else
                Temp = ""
                IsFirst = False
            End If
            OldValue = CStr(txtAlarm.Tag)
            NewValue = txtAlarm.Text
            ' Alarm threshold accepted in 0..179.9, written to ID_wTiltMax.
            pubLongRes = ValidateTextBox(txtAlarm, "Alarm", 0, 179.9, Compass.eTNT_ID.ID_wTiltMax, "Error writing Tilt Alarm", 1)
            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("Alarm", OldValue, NewValue, CStr(Now()), "", pubUnits.SerialNum, IsFirst)
                txtAlarm.Tag = txtAlarm.Text
            Else
                pubSettingsLog.LogIt("Alarm", OldValue, NewValue, CStr(Now()), "FAILED", pubUnits.SerialNum, IsFirst)
                txtAlarm.Text = CStr(txtAlarm.Tag)
            End If
            txtAlarm.ForeColor = Color.Black
            If pubLongRes = 15 Then
                GoTo CanceledExit
            End If
        End If
        'check Warning Threshold
        If txtWarn.Text <> txtWarn.Tag Then
            If FirstChange Then
                Temp = CStr(Now())
                FirstChange = False
                IsFirst = True
            Else
                Temp = ""
                IsFirst = False
            End If
            OldValue = CStr(txtWarn.Tag)
            NewValue = txtWarn.Text
            ' Warning threshold has the same 0..179.9 range, written to ID_wTiltHigh. This method
            ' does not compare it with the alarm threshold.
            pubLongRes = ValidateTextBox(txtWarn, "Warn", 0, 179.9, Compass.eTNT_ID.ID_wTiltHigh, "Error writing Tilt Warning", 1)
            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("Warn", OldValue, NewValue, CStr(Now()), "", pubUnits.SerialNum, IsFirst)
                txtWarn.Tag = txtWarn.Text
            Else
                pubSettingsLog.LogIt("Warn", OldValue, NewValue, CStr(Now()), "FAILED", pubUnits.SerialNum, IsFirst)
                txtWarn.Text = CStr(txtWarn.Tag)
            End If
            txtWarn.ForeColor = Color.Black
            If pubLongRes = 15 Then
                GoTo CanceledExit
            End If
        End If
        'check Scale Adjust
        If txtScaleAdjust.Text <> txtScaleAdjust.Tag Then
            If FirstChange Then
                Temp = CStr(Now())
                FirstChange = False
                IsFirst = True
            Else
                Temp = ""
                IsFirst = False
            End If
            OldValue = CStr(txtScaleAdjust.Tag)
            NewValue = txtScaleAdjust.Text
            ' Scale adjust is accepted only in 15073..17695 and written to ID_wShakeMult.
            pubLongRes = ValidateTextBox(txtScaleAdjust, "Scale Adjust", 15073, 17695, Compass.eTNT_ID.ID_wShakeMult, "Error writing Scale Adjust", 3)
            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("Scale Adjust", OldValue, NewValue, CStr(Now()), "", pubUnits.SerialNum, IsFirst)
                txtScaleAdjust.Tag = txtScaleAdjust.Text
            Else
                pubSettingsLog.LogIt("Scale Adjust", OldValue, NewValue, CStr(Now()), "FAILED", pubUnits.SerialNum, IsFirst)
                ' On failure the text is rebuilt from the Tag, rounded to three decimals with no
                ' digit grouping. For example, a Tag of "16384" shows as "16384.000".
                txtScaleAdjust.Text = FormatNumber(Math.Round(utilCSng(CStr(txtScaleAdjust.Tag)), 3), 3, , , False)
            End If
            ' This slider uses a factor of 100, unlike the factor of 10 used by the time-constant
            ' sliders.
            trkScaleAdjust.Value = utilCSng(txtScaleAdjust.Text) * 100
            txtScaleAdjust.ForeColor = Color.Black
            If pubLongRes = 15 Then
                GoTo CanceledExit
            End If
        End If
' Reached after the last field or by any jump for a result of 15. The steps below run either way.
CanceledExit:

        'if av, av2, or s2 enable tilt wizard
        btnSpecialTilt.Visible = (pubUnits.IsAV And pubUnits.AccelInstalled And pubUnits.BubbleInstalled And pubUnits.Rev >= 725 And pubSpecial)
        btnSpecialTilt.Enabled = (pubUnits.IsAV And pubUnits.AccelInstalled And pubUnits.BubbleInstalled And pubUnits.Rev >= 725 And pubSpecial And optAVBoth.Checked)
        ' The tooltip is set only when Both is checked on such a unit, whatever pubSpecial is. In
        ' every other case the existing tooltip is left as it is.
        If pubUnits.IsAV And pubUnits.AccelInstalled And pubUnits.BubbleInstalled And pubUnits.Rev >= 725 And optAVBoth.Checked Then
            If pubSpecial Then
                ToolTip.SetToolTip(btnSpecialTilt, "Use both Accelerometer and Electrolytic sensors for tilt (will allow editing of" & " special tilt parameters once applied)")
            Else
                ToolTip.SetToolTip(btnSpecialTilt, "Use both Accelerometer and Electrolytic sensors for tilt")
            End If
        End If
        ' Apply stays enabled when DirtyAll reports changes, which covers fields skipped by a
        ' cancel.
        btnApply.Enabled = DirtyAll()

    End Sub

End Class
