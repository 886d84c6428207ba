' Refreshes the Tilt tab of the settings form from the connected unit, or clears it or restores it
' to the values last read. A single routine walks every tilt setting in a fixed order: pitch and
' roll offsets, then a device-specific group (gyro units, AV units split by firmware revision, or
' gyro-free units), then tilt time constant, tilt alarms and scale adjust. Each setting keeps its
' last value read in the control's Tag, so a reset can restore it without going back to the
' device. After the values, it sets which controls are visible and enabled from the same unit
' flags and from checkbox states it has just written. Last, it clears pubNeedToReadTilt and syncs
' the Apply button with the form's dirty state.
Partial Module modSettings

#Region "   Tilt Tab Properties"
    ''' <summary>
    ''' ReadValues selects the mode: SETTINGS_READ fetches each parameter from the unit, stores it
    ''' in Text and Tag, and marks failures red; SETTINGS_CLEAR empties Text and Tag and puts
    ''' sliders at a neutral position; SETTINGS_RESET copies each Tag back into Text, which throws
    ''' away unapplied user edits. The layout pass at the end runs in every mode. Each programmatic
    ''' write to a control is wrapped by setting pubSkipClick True and then False, so code that
    ''' checks the flag can tell these writes from user edits.
    ''' </summary>
    Public Sub propRefreshTiltTab(ByVal TabIndex As Integer, ByVal ReadValues As Integer)

        ' Receives each raw integer parameter from comReadParam. It is reused for every setting in
        ' turn, so each read replaces the previous value.
        Dim lngTemp As Long
        ' Holds a value formatted for display, which goes into both Tag and Text so the two start
        ' out equal.
        Dim strTemp As String
        ' Success flags for the two tilt-sensor reads on newer AV units. Both reads must succeed
        ' before the option buttons are updated.
        Dim blnAccel As Boolean, blnBubble As Boolean
        ' Raw accelerometer and bubble flags. They are assigned only in the newer-AV read branch.
        ' On every other path they keep their default of 0, and the Special Tilt button logic near
        ' the end then evaluates to disabled.
        Dim lngAccel As Long, lngBubble As Long

        ' Leaves at once unless the FORM_SETTINGS bit is set in pubForms. Every line below touches
        ' frmSettings, so nothing runs while that form is not marked as open.
        If ((pubForms And FORM_SETTINGS) <> FORM_SETTINGS) Then Exit Sub

        ' Any runtime error from here on, such as CDbl on an empty text box or converting an empty
        ' Tag to Boolean, skips only the failing statement. The remaining settings and the layout
        ' pass still run.
        On Error Resume Next

        'Tilt Offsets
        Select Case ReadValues

            ' comReadParam returns True on success and fills lngTemp. The text passed to it is the
            ' error text for that parameter.
            Case SETTINGS_READ
                If comReadParam(Compass.eTNT_ID.ID_wPitchOffset, "Error reading Pitch Offset", lngTemp) Then
                    If frmSettings.txtPitch.ForeColor <> Color.Black Then frmSettings.txtPitch.ForeColor = Color.Black
                    pubSkipClick = True
                    ' When the unit reports angles in tenths and the units are degrees, the raw
                    ' value is divided by 10 and shown with one decimal. For example, raw 125
                    ' gives "12.5". Otherwise the raw integer is shown as is.
                    If pubUnits.AnglesX10 And (pubUnits.Angles = ANGLES_DEGREES) Then
                        strTemp = Format(System.Math.Round(lngTemp / 10, 1), "0.0")
                        frmSettings.txtPitch.Tag = strTemp
                        frmSettings.txtPitch.Text = strTemp
                    Else
                        frmSettings.txtPitch.Tag = lngTemp.ToString
                        frmSettings.txtPitch.Text = lngTemp
                    End If
                    pubSkipClick = False
                Else
                    ' On a failed read only the colour changes to red. Tag and Text keep whatever
                    ' they held before, so a later reset restores the older value.
                    If frmSettings.txtPitch.ForeColor <> Color.Red Then frmSettings.txtPitch.ForeColor = Color.Red
                End If
                ' The units label is refreshed after every read attempt, successful or not, so it
                ' follows the current pubUnits.Angles setting.
                frmSettings.lblPitchUnits.Text = comGetAnglesString(pubUnits.Angles)

            ' Clear empties Tag as well as Text. A reset after a clear therefore gives an empty
            ' box, not an old value.
            Case SETTINGS_CLEAR
                pubSkipClick = True
                frmSettings.txtPitch.ForeColor = Color.Black
                frmSettings.txtPitch.Tag = ""
                frmSettings.txtPitch.Text = ""
                pubSkipClick = False

            Case SETTINGS_RESET
                pubSkipClick = True
                ' Reset writes back the last value read and returns the colour to black, which
                ' also removes the red mark left by a failed read.
                frmSettings.txtPitch.Text = frmSettings.txtPitch.Tag
                frmSettings.txtPitch.ForeColor = Color.Black
                pubSkipClick = False

        End Select

        ' Roll offset follows exactly the same read, clear and reset rules as pitch offset,
        ' including the tenths-of-a-degree scaling.
        Select Case ReadValues

            Case SETTINGS_READ
                If comReadParam(Compass.eTNT_ID.ID_wRollOffset, "Error reading Roll Offset", lngTemp) Then
                    If frmSettings.txtRoll.ForeColor <> Color.Black Then frmSettings.txtRoll.ForeColor = Color.Black
                    pubSkipClick = True
                    ' Example: raw 35 with tenths and degrees active shows "3.5". With other angle
                    ' units it shows "35".
                    If pubUnits.AnglesX10 And (pubUnits.Angles = ANGLES_DEGREES) Then
                        strTemp = Format(System.Math.Round(lngTemp / 10, 1), "0.0")
                        frmSettings.txtRoll.Tag = strTemp
                        frmSettings.txtRoll.Text = strTemp
                    Else
                        frmSettings.txtRoll.Tag = lngTemp.ToString
                        frmSettings.txtRoll.Text = lngTemp
                    End If
                    pubSkipClick = False
                Else
                    If frmSettings.txtRoll.ForeColor <> Color.Red Then frmSettings.txtRoll.ForeColor = Color.Red
                End If
                frmSettings.lblRollUnits.Text = comGetAnglesString(pubUnits.Angles)

            Case SETTINGS_CLEAR
                pubSkipClick = True
                frmSettings.txtRoll.ForeColor = Color.Black
                frmSettings.txtRoll.Tag = ""
                frmSettings.txtRoll.Text = ""
                pubSkipClick = False

            Case SETTINGS_RESET
                pubSkipClick = True
                frmSettings.txtRoll.Text = frmSettings.txtRoll.Tag
                frmSettings.txtRoll.ForeColor = Color.Black
                pubSkipClick = False

        End Select

        'Gyro Options (if device supports gyros)
        If pubUnits.IsGyro Then

            'Enable Gyros (if gyros installed)
            If pubUnits.GyrosInstalled Then

                ' This block runs only on gyro units that report gyros installed. On other units
                ' chkEnableGyros is never read, and it is also disabled by the layout pass below.
                Select Case ReadValues

                    Case SETTINGS_READ
                        If comReadParam(Compass.eTNT_ID.ID_fEnableGyros, "Error reading Enable Gyros", lngTemp) Then
                            If frmSettings.chkEnableGyros.ForeColor <> Color.Navy Then frmSettings.chkEnableGyros.ForeColor = Color.Navy
                            pubSkipClick = True
                            ' Only a raw value of exactly 1 counts as enabled. Any other value,
                            ' including 2, leaves the box unchecked.
                            If lngTemp = 1 Then
                                ' The Tag holds a Boolean here, and reset assigns it straight back
                                ' to Checked.
                                frmSettings.chkEnableGyros.Tag = True
                                frmSettings.chkEnableGyros.Checked = True
                            Else
                                frmSettings.chkEnableGyros.Tag = False
                                frmSettings.chkEnableGyros.Checked = False
                            End If
                            pubSkipClick = False
                        Else
                            If frmSettings.chkEnableGyros.ForeColor <> Color.Red Then frmSettings.chkEnableGyros.ForeColor = Color.Red
                        End If

                    Case SETTINGS_CLEAR
                        pubSkipClick = True
                        frmSettings.chkEnableGyros.ForeColor = Color.Navy
                        ' After a clear, Tag is an empty string. On a later reset, converting ""
                        ' to Boolean raises an error, On Error Resume Next skips it, and the box
                        ' keeps its current state.
                        frmSettings.chkEnableGyros.Tag = ""
                        frmSettings.chkEnableGyros.Checked = False
                        pubSkipClick = False

                    Case SETTINGS_RESET
                        pubSkipClick = True
                        frmSettings.chkEnableGyros.Checked = frmSettings.chkEnableGyros.Tag
                        frmSettings.chkEnableGyros.ForeColor = Color.Navy
                        pubSkipClick = False

                End Select

            End If

            'Gyro Time Constant
            Select Case ReadValues

                Case SETTINGS_READ
                    ' The error text reuses the gyro TC label text minus its last character, so
                    ' "Gyro Time Constant:" becomes "Gyro Time Constant". The label text is set
                    ' further down in this routine, so a read uses whatever the label held
                    ' beforehand.
                    If comReadParam(Compass.eTNT_ID.ID_cGyroTC, "Error reading " & Left$(frmSettings.lblGyroTC.Text, frmSettings.lblGyroTC.Text.Length - 1), lngTemp) Then
                        If frmSettings.txtGyroTC.ForeColor <> Color.Black Then frmSettings.txtGyroTC.ForeColor = Color.Black
                        pubSkipClick = True
                        ' The raw count is scaled by 64/880 and rounded to one decimal. For
                        ' example, raw 110 gives 110 × 64 / 880 = 8.0, displayed as "8.0".
                        strTemp = Format(System.Math.Round(lngTemp * (64 / 880), 1), "0.0")
                        frmSettings.txtGyroTC.Tag = strTemp
                        frmSettings.txtGyroTC.Text = strTemp
                        ' The slider works in tenths of the displayed value, so "8.0" moves it to
                        ' 80. It is set from the rounded text, not the raw count, so slider and
                        ' text agree.
                        frmSettings.trkGyroTC.Value = CInt(CDbl(frmSettings.txtGyroTC.Text) * 10)
                        pubSkipClick = False
                    Else
                        If frmSettings.txtGyroTC.ForeColor <> Color.Red Then frmSettings.txtGyroTC.ForeColor = Color.Red
                        pubSkipClick = True
                        ' On a failed read the slider is still brought into step with the existing
                        ' text. If that text is empty, CDbl raises and the slider is left where it
                        ' was.
                        frmSettings.trkGyroTC.Value = CInt(CDbl(frmSettings.txtGyroTC.Text) * 10)
                        pubSkipClick = False
                    End If

                Case SETTINGS_CLEAR
                    pubSkipClick = True
                    frmSettings.txtGyroTC.ForeColor = Color.Black
                    frmSettings.txtGyroTC.Tag = ""
                    frmSettings.txtGyroTC.Text = ""
                    ' Clear puts the slider at its minimum, because there is no value to convert.
                    frmSettings.trkGyroTC.Value = frmSettings.trkGyroTC.Minimum
                    pubSkipClick = False

                Case SETTINGS_RESET
                    pubSkipClick = True
                    frmSettings.txtGyroTC.Text = frmSettings.txtGyroTC.Tag
                    frmSettings.txtGyroTC.ForeColor = Color.Black
                    ' The slider follows the restored text, for example Tag "8.0" gives 80. An
                    ' empty Tag leaves the slider unchanged.
                    frmSettings.trkGyroTC.Value = CInt(CDbl(frmSettings.txtGyroTC.Text) * 10)
                    pubSkipClick = False

            End Select

        ElseIf pubUnits.IsAV Then  'Options for gyros on AV-G1 devices

            'Older revisions with a single tilt sensor choice
            If pubUnits.Rev < 725 Then

                ' AV units below revision 725 offer only two tilt sources, accelerometer or
                ' bubble. A single flag, ID_fUseAccelForTilt, decides which option is checked.
                Select Case ReadValues

                    Case SETTINGS_READ
                        If comReadParam(Compass.eTNT_ID.ID_fUseAccelForTilt, "Error reading UseAccelForTilt", lngTemp) Then
                            ' The two option buttons are always recoloured together, so checking
                            ' optAVAccel's colour alone decides whether both need updating.
                            If frmSettings.optAVAccel.ForeColor <> Color.Navy Then
                                frmSettings.optAVAccel.ForeColor = Color.Navy
                                frmSettings.optAVeTilt.ForeColor = Color.Navy
                            End If
                            pubSkipClick = True
                            ' 1 selects the accelerometer. Any other value selects the bubble
                            ' sensor.
                            If lngTemp = &H1 Then
                                ' Option Tags are stored as the strings "-1" and "0". On reset, VB
                                ' converts "-1" to True and "0" to False when assigning them to
                                ' Checked.
                                frmSettings.optAVAccel.Tag = (-1).ToString
                                frmSettings.optAVeTilt.Tag = (0).ToString
                                frmSettings.optAVAccel.Checked = True
                            Else
                                frmSettings.optAVAccel.Tag = (0).ToString
                                frmSettings.optAVeTilt.Tag = (-1).ToString
                                frmSettings.optAVeTilt.Checked = True
                            End If
                            pubSkipClick = False
                        Else
                            If frmSettings.optAVAccel.ForeColor <> Color.Red Then
                                frmSettings.optAVAccel.ForeColor = Color.Red
                                frmSettings.optAVeTilt.ForeColor = Color.Red
                            End If
                        End If

                    Case SETTINGS_CLEAR
                        pubSkipClick = True

                        frmSettings.optAVAccel.ForeColor = Color.Navy
                        frmSettings.optAVAccel.Tag = ""
                        ' Both options are unchecked, so after a clear neither tilt source appears
                        ' selected.
                        frmSettings.optAVAccel.Checked = False
                        frmSettings.optAVeTilt.ForeColor = Color.Navy
                        frmSettings.optAVeTilt.Tag = ""
                        frmSettings.optAVeTilt.Checked = False

                        pubSkipClick = False

                    Case SETTINGS_RESET
                        pubSkipClick = True

                        ' An empty Tag, left by a clear, is tested first because converting "" to
                        ' Boolean would raise. In that case the option is simply unchecked.
                        If frmSettings.optAVAccel.Tag = "" Then
                            frmSettings.optAVAccel.Checked = False
                        Else
                            frmSettings.optAVAccel.Checked = frmSettings.optAVAccel.Tag
                        End If
                        frmSettings.optAVAccel.ForeColor = Color.Navy
                        If frmSettings.optAVeTilt.Tag = "" Then
                            frmSettings.optAVeTilt.Checked = False
                        Else
                            frmSettings.optAVeTilt.Checked = frmSettings.optAVeTilt.Tag
                        End If
                        frmSettings.optAVeTilt.ForeColor = Color.Navy

                        pubSkipClick = False

                End Select

            Else  '   Newer AVs supporting both tilt type options

                ' AV units at revision 725 or later read two separate flags. Accelerometer plus
                ' bubble maps to the third option, optAVBoth.
                Select Case ReadValues

                    Case SETTINGS_READ
                        'Use Accel & Bubble for Tilt
                        blnAccel = comReadParam(Compass.eTNT_ID.ID_fUseAccelForTilt, "Error reading UseAccelForTilt", lngAccel)
                        blnBubble = comReadParam(Compass.eTNT_ID.ID_fUseBubbleForTilt, "Error reading UsebubbleForTilt", lngBubble)
                        ' If either read fails, all three options turn red and their Tags and
                        ' checked states keep their previous values.
                        If Not (blnAccel And blnBubble) Then
                            If frmSettings.optAVAccel.ForeColor <> Color.Red Then
                                frmSettings.optAVAccel.ForeColor = Color.Red
                                frmSettings.optAVeTilt.ForeColor = Color.Red
                                frmSettings.optAVBoth.ForeColor = Color.Red
                            End If
                        Else
                            If frmSettings.optAVAccel.ForeColor <> Color.Navy Then
                                frmSettings.optAVAccel.ForeColor = Color.Navy
                                frmSettings.optAVeTilt.ForeColor = Color.Navy
                                frmSettings.optAVBoth.ForeColor = Color.Navy
                            End If
                            pubSkipClick = True
                            ' Comparisons bind tighter than And, so this tests both flags equal to
                            ' 1. Both set selects optAVBoth, and the checks below pick the single
                            ' source. If neither flag is 1, no option is checked and the Tags stay
                            ' as they were.
                            If lngAccel = 1 And lngBubble = 1 Then
                                frmSettings.optAVAccel.Tag = (0).ToString
                                frmSettings.optAVeTilt.Tag = (0).ToString
                                frmSettings.optAVBoth.Tag = (-1).ToString
                                frmSettings.optAVBoth.Checked = True
                            ElseIf lngAccel = 1 Then
                                frmSettings.optAVAccel.Tag = (-1).ToString
                                frmSettings.optAVeTilt.Tag = (0).ToString
                                frmSettings.optAVBoth.Tag = (0).ToString
                                frmSettings.optAVAccel.Checked = True
                            ElseIf lngBubble = 1 Then
                                frmSettings.optAVAccel.Tag = (0).ToString
                                frmSettings.optAVeTilt.Tag = (-1).ToString
                                frmSettings.optAVBoth.Tag = (0).ToString
                                frmSettings.optAVeTilt.Checked = True
                            End If
                            pubSkipClick = False
                        End If

                    Case SETTINGS_CLEAR
                        pubSkipClick = True

                        frmSettings.optAVAccel.ForeColor = Color.Navy
                        frmSettings.optAVAccel.Tag = ""
                        frmSettings.optAVAccel.Checked = False
                        frmSettings.optAVeTilt.ForeColor = Color.Navy
                        frmSettings.optAVeTilt.Tag = ""
                        frmSettings.optAVeTilt.Checked = False
                        frmSettings.optAVBoth.ForeColor = Color.Navy
                        frmSettings.optAVBoth.Tag = ""
                        frmSettings.optAVBoth.Checked = False

                        pubSkipClick = False

                    ' Each of the three options is restored on its own from its Tag. A Tag of ""
                    ' gives unchecked, "-1" gives checked and "0" gives unchecked.
                    Case SETTINGS_RESET
                        pubSkipClick = True

                        If frmSettings.optAVAccel.Tag = "" Then
                            frmSettings.optAVAccel.Checked = False
                        Else
                            frmSettings.optAVAccel.Checked = frmSettings.optAVAccel.Tag
                        End If
                        frmSettings.optAVAccel.ForeColor = Color.Navy
                        If frmSettings.optAVeTilt.Tag = "" Then
                            frmSettings.optAVeTilt.Checked = False
                        Else
                            frmSettings.optAVeTilt.Checked = frmSettings.optAVeTilt.Tag
                        End If
                        frmSettings.optAVeTilt.ForeColor = Color.Navy
                        If frmSettings.optAVBoth.Tag = "" Then
                            frmSettings.optAVBoth.Checked = False
                        Else
                            frmSettings.optAVBoth.Checked = frmSettings.optAVBoth.Tag
                        End If
                        frmSettings.optAVBoth.ForeColor = Color.Navy

                        pubSkipClick = False

                End Select

            End If

            'Gyro Time Constant
            Select Case ReadValues

                Case SETTINGS_READ
                    ' The AV branch reads its rotation-rate time constant through ID_cGyro_TC,
                    ' which is a different parameter ID from ID_cGyroTC used by gyro units. It
                    ' shares the same text box, slider and 64/880 scaling.
                    If comReadParam(Compass.eTNT_ID.ID_cGyro_TC, "Error reading " & Left$(frmSettings.lblGyroTC.Text, frmSettings.lblGyroTC.Text.Length - 1), lngTemp) Then
                        If frmSettings.txtGyroTC.ForeColor <> Color.Black Then frmSettings.txtGyroTC.ForeColor = Color.Black
                        pubSkipClick = True
                        strTemp = Format(System.Math.Round(lngTemp * (64 / 880), 1), "0.0")
                        frmSettings.txtGyroTC.Tag = strTemp
                        frmSettings.txtGyroTC.Text = strTemp
                        frmSettings.trkGyroTC.Value = CInt(CDbl(frmSettings.txtGyroTC.Text) * 10)
                        pubSkipClick = False
                    Else
                        If frmSettings.txtGyroTC.ForeColor <> Color.Red Then
                            frmSettings.txtGyroTC.ForeColor = Color.Red
                        End If
                        pubSkipClick = True
                        ' As in the gyro branch, a failed read still syncs the slider to the
                        ' current text when that text can be parsed.
                        frmSettings.trkGyroTC.Value = CInt(CDbl(frmSettings.txtGyroTC.Text) * 10)
                        pubSkipClick = False
                    End If

                Case SETTINGS_CLEAR
                    pubSkipClick = True
                    frmSettings.txtGyroTC.ForeColor = Color.Black
                    frmSettings.txtGyroTC.Tag = ""
                    frmSettings.txtGyroTC.Text = ""
                    frmSettings.trkGyroTC.Value = frmSettings.trkGyroTC.Minimum
                    pubSkipClick = False

                Case SETTINGS_RESET
                    pubSkipClick = True
                    frmSettings.txtGyroTC.Text = frmSettings.txtGyroTC.Tag
                    frmSettings.txtGyroTC.ForeColor = Color.Black
                    frmSettings.trkGyroTC.Value = CInt(CDbl(frmSettings.txtGyroTC.Text) * 10)
                    pubSkipClick = False

            End Select

            'Enable Pitch & Roll Complementary Filters
            Select Case ReadValues

                Case SETTINGS_READ
                    ' The pitch and roll complementary filter flag works like the other
                    ' checkboxes: exactly 1 means checked, and the Tag holds a Boolean for reset.
                    If comReadParam(Compass.eTNT_ID.ID_fEnablePR_Gyros, "Error reading Enable Pitch & Roll Complementary Filters", lngTemp) Then
                        If frmSettings.chkPRGyrosEnabled.ForeColor <> Color.Navy Then frmSettings.chkPRGyrosEnabled.ForeColor = Color.Navy
                        pubSkipClick = True
                        If lngTemp = 1 Then
                            ' The checked state written here also decides, in the layout pass
                            ' below, whether the pitch and roll crossover time constant controls
                            ' are enabled.
                            frmSettings.chkPRGyrosEnabled.Tag = True
                            frmSettings.chkPRGyrosEnabled.Checked = True
                        Else
                            frmSettings.chkPRGyrosEnabled.Tag = False
                            frmSettings.chkPRGyrosEnabled.Checked = False
                        End If
                        pubSkipClick = False
                    Else
                        If frmSettings.chkPRGyrosEnabled.ForeColor <> Color.Red Then frmSettings.chkPRGyrosEnabled.ForeColor = Color.Red
                    End If

                Case SETTINGS_CLEAR
                    pubSkipClick = True
                    frmSettings.chkPRGyrosEnabled.ForeColor = Color.Navy
                    frmSettings.chkPRGyrosEnabled.Tag = ""
                    frmSettings.chkPRGyrosEnabled.Checked = False
                    pubSkipClick = False

                Case SETTINGS_RESET
                    pubSkipClick = True
                    frmSettings.chkPRGyrosEnabled.Checked = frmSettings.chkPRGyrosEnabled.Tag
                    frmSettings.chkPRGyrosEnabled.ForeColor = Color.Navy
                    pubSkipClick = False

            End Select

            'Pitch Crossover Time Constant
            Select Case ReadValues

                Case SETTINGS_READ
                    ' The pitch crossover time constant uses the same 64/880 scaling and
                    ' tenths-based slider. For example, raw 55 gives 55 × 64 / 880 = 4.0, and the
                    ' slider goes to 40.
                    If comReadParam(Compass.eTNT_ID.ID_cGyroP_TC, "Error reading Pitch Crossover TC", lngTemp) Then
                        If frmSettings.txtGyroPTC.ForeColor <> Color.Black Then frmSettings.txtGyroPTC.ForeColor = Color.Black
                        pubSkipClick = True
                        strTemp = Format(System.Math.Round(lngTemp * (64 / 880), 1), "0.0")
                        frmSettings.txtGyroPTC.Tag = strTemp
                        frmSettings.txtGyroPTC.Text = strTemp
                        frmSettings.trkGyroPTC.Value = CInt(CDbl(frmSettings.txtGyroPTC.Text) * 10)
                        pubSkipClick = False
                    Else
                        If frmSettings.txtGyroPTC.ForeColor <> Color.Red Then
                            frmSettings.txtGyroPTC.ForeColor = Color.Red
                        End If
                        pubSkipClick = True
                        frmSettings.trkGyroPTC.Value = CInt(CDbl(frmSettings.txtGyroPTC.Text) * 10)
                        pubSkipClick = False
                    End If

                Case SETTINGS_CLEAR
                    pubSkipClick = True
                    frmSettings.txtGyroPTC.ForeColor = Color.Black
                    frmSettings.txtGyroPTC.Tag = ""
                    frmSettings.txtGyroPTC.Text = ""
                    frmSettings.trkGyroPTC.Value = frmSettings.trkGyroPTC.Minimum
                    pubSkipClick = False

                Case SETTINGS_RESET
                    pubSkipClick = True
                    frmSettings.txtGyroPTC.Text = frmSettings.txtGyroPTC.Tag
                    frmSettings.txtGyroPTC.ForeColor = Color.Black
                    frmSettings.trkGyroPTC.Value = CInt(CDbl(frmSettings.txtGyroPTC.Text) * 10)
                    pubSkipClick = False

            End Select

            ' The roll crossover time constant repeats the pitch handling for its own parameter ID
            ' and controls.
            Select Case ReadValues

                Case SETTINGS_READ
                    If comReadParam(Compass.eTNT_ID.ID_cGyroR_TC, "Error reading Roll Crossover TC", lngTemp) Then
                        If frmSettings.txtGyroRTC.ForeColor <> Color.Black Then frmSettings.txtGyroRTC.ForeColor = Color.Black
                        pubSkipClick = True
                        ' Example: raw 220 gives 220 × 64 / 880 = 16.0, and the slider goes to
                        ' 160.
                        strTemp = Format(System.Math.Round(lngTemp * (64 / 880), 1), "0.0")
                        frmSettings.txtGyroRTC.Tag = strTemp
                        frmSettings.txtGyroRTC.Text = strTemp
                        frmSettings.trkGyroRTC.Value = CInt(CDbl(frmSettings.txtGyroRTC.Text) * 10)
                        pubSkipClick = False
                    Else
                        If frmSettings.txtGyroRTC.ForeColor <> Color.Red Then
                            frmSettings.txtGyroRTC.ForeColor = Color.Red
                        End If
                        pubSkipClick = True
                        frmSettings.trkGyroRTC.Value = CInt(CDbl(frmSettings.txtGyroRTC.Text) * 10)
                        pubSkipClick = False
                    End If

                Case SETTINGS_CLEAR
                    pubSkipClick = True
                    frmSettings.txtGyroRTC.ForeColor = Color.Black
                    frmSettings.txtGyroRTC.Tag = ""
                    frmSettings.txtGyroRTC.Text = ""
                    frmSettings.trkGyroRTC.Value = frmSettings.trkGyroRTC.Minimum
                    pubSkipClick = False

                Case SETTINGS_RESET
                    pubSkipClick = True
                    frmSettings.txtGyroRTC.Text = frmSettings.txtGyroRTC.Tag
                    frmSettings.txtGyroRTC.ForeColor = Color.Black
                    frmSettings.trkGyroRTC.Value = CInt(CDbl(frmSettings.txtGyroRTC.Text) * 10)
                    pubSkipClick = False

            End Select

        Else  'Gyro Free Options

            'Enable Rate Limiting
            Select Case ReadValues

                ' Rate limiting is read only on units that are neither gyro nor AV. The layout
                ' pass below shows the checkbox only for those units too.
                Case SETTINGS_READ
                    If comReadParam(Compass.eTNT_ID.ID_fRateLimitTilt, "Error reading Enable Rate Limiting", lngTemp) Then
                        If frmSettings.chkRateLimiting.ForeColor <> Color.Navy Then frmSettings.chkRateLimiting.ForeColor = Color.Navy
                        pubSkipClick = True
                        If lngTemp = 1 Then
                            frmSettings.chkRateLimiting.Tag = True
                            frmSettings.chkRateLimiting.Checked = True
                        Else
                            frmSettings.chkRateLimiting.Tag = False
                            frmSettings.chkRateLimiting.Checked = False
                        End If
                        pubSkipClick = False
                    Else
                        If frmSettings.chkRateLimiting.ForeColor <> Color.Red Then frmSettings.chkRateLimiting.ForeColor = Color.Red
                    End If

                Case SETTINGS_CLEAR
                    pubSkipClick = True
                    frmSettings.chkRateLimiting.ForeColor = Color.Navy
                    frmSettings.chkRateLimiting.Tag = ""
                    frmSettings.chkRateLimiting.Checked = False
                    pubSkipClick = False

                Case SETTINGS_RESET
                    pubSkipClick = True
                    frmSettings.chkRateLimiting.Checked = frmSettings.chkRateLimiting.Tag
                    frmSettings.chkRateLimiting.ForeColor = Color.Navy
                    pubSkipClick = False

            End Select

        End If


        'Tilt Time Constant
        Select Case ReadValues

            ' The tilt time constant is handled for every device type with the same scaling. For
            ' example, raw 44 gives 3.2 and the slider goes to 32.
            Case SETTINGS_READ
                If comReadParam(Compass.eTNT_ID.ID_cTiltTC, "Error reading Tilt Time Constant", lngTemp) Then
                    If frmSettings.txtTiltTC.ForeColor <> Color.Black Then frmSettings.txtTiltTC.ForeColor = Color.Black
                    pubSkipClick = True
                    strTemp = Format(System.Math.Round(lngTemp * (64 / 880), 1), "0.0")
                    frmSettings.txtTiltTC.Tag = strTemp
                    frmSettings.txtTiltTC.Text = strTemp
                    frmSettings.trkTiltTC.Value = CInt(CDbl(frmSettings.txtTiltTC.Text) * 10)
                    pubSkipClick = False
                Else
                    If frmSettings.txtTiltTC.ForeColor <> Color.Red Then frmSettings.txtTiltTC.ForeColor = Color.Red
                    pubSkipClick = True
                    frmSettings.trkTiltTC.Value = CInt(CDbl(frmSettings.txtTiltTC.Text) * 10)
                    pubSkipClick = False
                End If

            Case SETTINGS_CLEAR
                pubSkipClick = True
                frmSettings.txtTiltTC.ForeColor = Color.Black
                frmSettings.txtTiltTC.Tag = ""
                frmSettings.txtTiltTC.Text = ""
                frmSettings.trkTiltTC.Value = frmSettings.trkTiltTC.Minimum
                pubSkipClick = False

            Case SETTINGS_RESET
                pubSkipClick = True
                frmSettings.txtTiltTC.Text = frmSettings.txtTiltTC.Tag
                frmSettings.txtTiltTC.ForeColor = Color.Black
                frmSettings.trkTiltTC.Value = CInt(CDbl(frmSettings.txtTiltTC.Text) * 10)
                pubSkipClick = False

        End Select

        'Enable Tilt Alarms (newer revisions only)
        If pubUnits.Rev > 730 Then

            ' The tilt alarm enable flag exists only above revision 730. On older units the
            ' checkbox is neither read nor shown.
            Select Case ReadValues

                Case SETTINGS_READ
                    If comReadParam(Compass.eTNT_ID.ID_fEnableTiltAlarms, "Error reading Enable Tilt Alarms", lngTemp) Then
                        If frmSettings.chkEnableTiltAlarms.ForeColor <> Color.Navy Then frmSettings.chkEnableTiltAlarms.ForeColor = Color.Navy
                        pubSkipClick = True
                        If lngTemp = 1 Then
                            frmSettings.chkEnableTiltAlarms.Tag = True
                            frmSettings.chkEnableTiltAlarms.Checked = True
                        Else
                            frmSettings.chkEnableTiltAlarms.Tag = False
                            frmSettings.chkEnableTiltAlarms.Checked = False
                        End If
                        pubSkipClick = False
                    Else
                        If frmSettings.chkEnableTiltAlarms.ForeColor <> Color.Red Then frmSettings.chkEnableTiltAlarms.ForeColor = Color.Red
                    End If

                Case SETTINGS_CLEAR
                    pubSkipClick = True
                    frmSettings.chkEnableTiltAlarms.ForeColor = Color.Navy
                    frmSettings.chkEnableTiltAlarms.Tag = ""
                    frmSettings.chkEnableTiltAlarms.Checked = False
                    pubSkipClick = False

                Case SETTINGS_RESET
                    pubSkipClick = True
                    frmSettings.chkEnableTiltAlarms.Checked = frmSettings.chkEnableTiltAlarms.Tag
                    frmSettings.chkEnableTiltAlarms.ForeColor = Color.Navy
                    pubSkipClick = False

            End Select

        End If

        'Tilt Alarm
        Select Case ReadValues

            Case SETTINGS_READ
                ' The tilt alarm limit uses the same angle rules as the offsets: tenths shown with
                ' one decimal when AnglesX10 is set and the units are degrees, and the raw integer
                ' otherwise.
                If comReadParam(Compass.eTNT_ID.ID_wTiltMax, "Error reading Tilt Alarm", lngTemp) Then
                    If frmSettings.txtAlarm.ForeColor <> Color.Black Then
                        frmSettings.txtAlarm.ForeColor = Color.Black
                    End If
                    pubSkipClick = True
                    If pubUnits.AnglesX10 And (pubUnits.Angles = ANGLES_DEGREES) Then
                        strTemp = Format(System.Math.Round(lngTemp / 10, 1), "0.0")
                        frmSettings.txtAlarm.Tag = strTemp
                        frmSettings.txtAlarm.Text = strTemp
                    Else
                        frmSettings.txtAlarm.Tag = lngTemp.ToString
                        frmSettings.txtAlarm.Text = lngTemp
                    End If
                    pubSkipClick = False
                Else
                    If frmSettings.txtAlarm.ForeColor <> Color.Red Then
                        frmSettings.txtAlarm.ForeColor = Color.Red
                    End If
                End If
                ' As with the offsets, the alarm units label is updated whether or not the read
                ' succeeded.
                frmSettings.lblAlarmUnits.Text = comGetAnglesString(pubUnits.Angles)

            Case SETTINGS_CLEAR
                pubSkipClick = True
                frmSettings.txtAlarm.ForeColor = Color.Black
                frmSettings.txtAlarm.Tag = ""
                frmSettings.txtAlarm.Text = ""
                pubSkipClick = False

            Case SETTINGS_RESET
                pubSkipClick = True
                frmSettings.txtAlarm.Text = frmSettings.txtAlarm.Tag
                frmSettings.txtAlarm.ForeColor = Color.Black
                pubSkipClick = False

        End Select

        Select Case ReadValues

            Case SETTINGS_READ
                ' The tilt warning limit is read and shown exactly like the alarm limit, but from
                ' ID_wTiltHigh instead of ID_wTiltMax.
                If comReadParam(Compass.eTNT_ID.ID_wTiltHigh, "Error reading Tilt Warning", lngTemp) Then
                    If frmSettings.txtWarn.ForeColor <> Color.Black Then
                        frmSettings.txtWarn.ForeColor = Color.Black
                    End If
                    pubSkipClick = True
                    If pubUnits.AnglesX10 And (pubUnits.Angles = ANGLES_DEGREES) Then
                        strTemp = Format(System.Math.Round(lngTemp / 10, 1), "0.0")
                        frmSettings.txtWarn.Tag = strTemp
                        frmSettings.txtWarn.Text = strTemp
                    Else
                        frmSettings.txtWarn.Tag = lngTemp.ToString
                        frmSettings.txtWarn.Text = lngTemp
                    End If
                    pubSkipClick = False
                Else
                    If frmSettings.txtWarn.ForeColor <> Color.Red Then
                        frmSettings.txtWarn.ForeColor = Color.Red
                    End If
                End If
                frmSettings.lblWarnUnits.Text = comGetAnglesString(pubUnits.Angles)

            Case SETTINGS_CLEAR
                pubSkipClick = True
                frmSettings.txtWarn.ForeColor = Color.Black
                frmSettings.txtWarn.Tag = ""
                frmSettings.txtWarn.Text = ""
                pubSkipClick = False

            Case SETTINGS_RESET
                pubSkipClick = True
                frmSettings.txtWarn.Text = frmSettings.txtWarn.Tag
                frmSettings.txtWarn.ForeColor = Color.Black
                pubSkipClick = False

        End Select

        'Scale Adjust
        Select Case ReadValues

            Case SETTINGS_READ
                If comReadParam(Compass.eTNT_ID.ID_wShakeMult, "Error reading Scale Adjust", lngTemp) Then
                    If frmSettings.txtScaleAdjust.ForeColor <> Color.Black Then frmSettings.txtScaleAdjust.ForeColor = Color.Black
                    pubSkipClick = True
                    ' The raw value is divided by 16384 and shown with three decimals. For
                    ' example, 16384 gives "1.000" and 8192 gives "0.500".
                    strTemp = Format(System.Math.Round(lngTemp / 16384, 3), "0.000")
                    frmSettings.txtScaleAdjust.Tag = strTemp
                    frmSettings.txtScaleAdjust.Text = strTemp
                    ' The slider works in hundredths of the displayed value, so "1.000" moves it
                    ' to 100 and "0.500" to 50.
                    frmSettings.trkScaleAdjust.Value = CInt(CDbl(frmSettings.txtScaleAdjust.Text) * 100)
                    pubSkipClick = False
                Else
                    If frmSettings.txtScaleAdjust.ForeColor <> Color.Red Then frmSettings.txtScaleAdjust.ForeColor = Color.Red
                    pubSkipClick = True
                    frmSettings.trkScaleAdjust.Value = CInt(CDbl(frmSettings.txtScaleAdjust.Text) * 100)
                    pubSkipClick = False
                End If

            Case SETTINGS_CLEAR
                pubSkipClick = True
                frmSettings.txtScaleAdjust.ForeColor = Color.Black
                frmSettings.txtScaleAdjust.Tag = ""
                frmSettings.txtScaleAdjust.Text = ""
                ' Clear centres the slider between its limits. For example, Minimum 50 and Maximum
                ' 150 give (150 − 50) / 2 + 50 = 100.
                frmSettings.trkScaleAdjust.Value = CInt((frmSettings.trkScaleAdjust.Maximum - frmSettings.trkScaleAdjust.Minimum) / 2 + frmSettings.trkScaleAdjust.Minimum)
                pubSkipClick = False

            Case SETTINGS_RESET
                pubSkipClick = True
                ' Reset parses the Tag through utilCSng, rounds it to three places, and formats it
                ' with three decimals and no digit grouping. The restored text therefore has the
                ' same "0.000" shape that a read produces.
                frmSettings.txtScaleAdjust.Text = FormatNumber(System.Math.Round(CDbl(utilCSng(CStr(frmSettings.txtScaleAdjust.Tag))), 3), 3, , , TriState.False)
                frmSettings.txtScaleAdjust.ForeColor = Color.Black
                frmSettings.trkScaleAdjust.Value = CInt(CDbl(frmSettings.txtScaleAdjust.Text) * 100)
                pubSkipClick = False

        End Select

        'ScaleAdjust Ctls Enabled only if Special mode enabled
        frmSettings.txtScaleAdjust.Enabled = pubSpecial
        ' Scale adjust is editable only while pubSpecial is set. This runs in every mode, so
        ' switching special mode and refreshing updates the controls.
        frmSettings.trkScaleAdjust.Enabled = pubSpecial

        ' The labels and slider are greyed to match the disabled state, and given normal colours
        ' when special mode is on.
        If pubSpecial Then
            frmSettings.lblScaleAdjust.ForeColor = Color.Navy
            frmSettings.trkScaleAdjust.ForeColor = Color.Navy
            frmSettings.lblScaleAdjustMin.ForeColor = Color.Black
            frmSettings.lblScaleAdjustMid.ForeColor = Color.Black
            frmSettings.lblScaleAdjustMax.ForeColor = Color.Black
        Else
            frmSettings.lblScaleAdjust.ForeColor = Color.DarkGray
            frmSettings.trkScaleAdjust.ForeColor = Color.DarkGray
            frmSettings.lblScaleAdjustMin.ForeColor = Color.DarkGray
            frmSettings.lblScaleAdjustMid.ForeColor = Color.DarkGray
            frmSettings.lblScaleAdjustMax.ForeColor = Color.DarkGray
        End If

        'Tilt Options (AV-G1)
        frmSettings.panAVSensor.Visible = (pubUnits.IsAV And pubUnits.AccelInstalled)
        ' The accelerometer option is enabled only if that sensor is installed, and the bubble
        ' option only if the bubble sensor is installed. The panel itself appears only for AV
        ' units with an accelerometer.
        frmSettings.optAVAccel.Enabled = (pubUnits.IsAV And pubUnits.AccelInstalled)
        frmSettings.optAVeTilt.Enabled = (pubUnits.IsAV And pubUnits.BubbleInstalled)
        ' optAVBoth appears only on AV units at revision 725 or later with both sensors installed.
        ' These are the same units whose read branch can check it.
        frmSettings.optAVBoth.Visible = (pubUnits.IsAV And pubUnits.AccelInstalled And pubUnits.BubbleInstalled And (pubUnits.Rev >= 725))
        frmSettings.optAVBoth.Enabled = (pubUnits.IsAV And pubUnits.AccelInstalled And pubUnits.BubbleInstalled And (pubUnits.Rev >= 725))
        frmSettings.btnSpecialTilt.Visible = (pubUnits.IsAV And pubUnits.AccelInstalled And pubUnits.BubbleInstalled And (pubUnits.Rev >= 725) And pubSpecial)
        ' CInt of a True condition is −1, with all bits set, so the bitwise And passes lngAccel
        ' And lngBubble through. For example, −1 And 1 And 1 = 1 enables the button, but if either
        ' flag is 0 the result is 0 and the button is disabled.
        frmSettings.btnSpecialTilt.Enabled = ((CInt(pubUnits.IsAV And pubUnits.AccelInstalled And pubUnits.BubbleInstalled And (pubUnits.Rev >= 725) And pubSpecial)) And lngAccel And lngBubble)
        ' The tooltip is changed only when the same hardware and flag conditions hold, without
        ' requiring special mode. Its wording depends on pubSpecial.
        If (CInt(pubUnits.IsAV And pubUnits.AccelInstalled And pubUnits.BubbleInstalled And (pubUnits.Rev >= 725)) And lngAccel And lngBubble) Then
            If pubSpecial Then
                frmSettings.ToolTip.SetToolTip(frmSettings.btnSpecialTilt, "Use both Accelerometer and Electrolytic sensors for tilt (will allow editing of special tilt parameters once applied)")
            Else
                frmSettings.ToolTip.SetToolTip(frmSettings.btnSpecialTilt, "Use both Accelerometer and Electrolytic sensors for tilt")
            End If
        End If

        'Rate Limiting Options
        frmSettings.chkRateLimiting.Visible = Not (pubUnits.IsGyro Or pubUnits.IsAV)
        ' Each checkbox is shown only for the device type whose branch above reads it. Rate
        ' limiting is for gyro-free units, chkEnableGyros for gyro units and chkPRGyrosEnabled for
        ' AV units.
        frmSettings.chkEnableGyros.Visible = pubUnits.IsGyro
        frmSettings.chkEnableGyros.Enabled = (pubUnits.IsGyro And pubUnits.GyrosInstalled)
        frmSettings.chkPRGyrosEnabled.Visible = pubUnits.IsAV
        frmSettings.chkPRGyrosEnabled.Enabled = (pubUnits.IsAV And pubUnits.GyroPRInstalled)

        'Gyro Time Constant
        frmSettings.lblGyroTC.Visible = (pubUnits.IsGyro Or pubUnits.IsAV)
        frmSettings.txtGyroTC.Visible = (pubUnits.IsGyro Or pubUnits.IsAV)
        frmSettings.trkGyroTC.Visible = (pubUnits.IsGyro Or pubUnits.IsAV)
        frmSettings.lblGyroTCMin.Visible = (pubUnits.IsGyro Or pubUnits.IsAV)
        frmSettings.lblGyroTCMax.Visible = (pubUnits.IsGyro Or pubUnits.IsAV)
        ' Gyro units need gyros installed and chkEnableGyros checked. AV units need both the Z and
        ' pitch/roll gyros installed. The checkbox state used is the one just set by the read,
        ' clear or reset above.
        frmSettings.lblGyroTC.Enabled = ((pubUnits.IsGyro And pubUnits.GyrosInstalled And frmSettings.chkEnableGyros.Checked) Or (pubUnits.IsAV And pubUnits.GyroZInstalled And pubUnits.GyroPRInstalled))
        frmSettings.txtGyroTC.Enabled = ((pubUnits.IsGyro And pubUnits.GyrosInstalled And frmSettings.chkEnableGyros.Checked) Or (pubUnits.IsAV And pubUnits.GyroZInstalled And pubUnits.GyroPRInstalled))
        frmSettings.trkGyroTC.Enabled = ((pubUnits.IsGyro And pubUnits.GyrosInstalled And frmSettings.chkEnableGyros.Checked) Or (pubUnits.IsAV And pubUnits.GyroZInstalled And pubUnits.GyroPRInstalled))
        frmSettings.lblGyroTCMin.Enabled = ((pubUnits.IsGyro And pubUnits.GyrosInstalled And frmSettings.chkEnableGyros.Checked) Or (pubUnits.IsAV And pubUnits.GyroZInstalled And pubUnits.GyroPRInstalled))
        frmSettings.lblGyroTCMax.Enabled = ((pubUnits.IsGyro And pubUnits.GyrosInstalled And frmSettings.chkEnableGyros.Checked) Or (pubUnits.IsAV And pubUnits.GyroZInstalled And pubUnits.GyroPRInstalled))
        ' The label wording depends on device type. It also feeds the error text built on the next
        ' read, minus its trailing colon.
        If pubUnits.IsGyro Then
            frmSettings.lblGyroTC.Text = "Gyro Time Constant:"
        ElseIf pubUnits.IsAV Then
            frmSettings.lblGyroTC.Text = "Rotation Rate Time Constant:"
        End If

        'Pitch Crossover Time Constant
        frmSettings.lblGyroPTC.Visible = pubUnits.IsAV
        frmSettings.txtGyroPTC.Visible = pubUnits.IsAV
        frmSettings.trkGyroPTC.Visible = pubUnits.IsAV
        frmSettings.lblGyroPTCMin.Visible = pubUnits.IsAV
        frmSettings.lblGyroPTCMax.Visible = pubUnits.IsAV
        ' The pitch crossover controls are live only on AV units with pitch/roll gyros installed
        ' and the complementary filter box checked.
        frmSettings.lblGyroPTC.Enabled = (pubUnits.IsAV And pubUnits.GyroPRInstalled And frmSettings.chkPRGyrosEnabled.Checked)
        frmSettings.txtGyroPTC.Enabled = (pubUnits.IsAV And pubUnits.GyroPRInstalled And frmSettings.chkPRGyrosEnabled.Checked)
        frmSettings.trkGyroPTC.Enabled = (pubUnits.IsAV And pubUnits.GyroPRInstalled And frmSettings.chkPRGyrosEnabled.Checked)
        frmSettings.lblGyroPTCMin.Enabled = (pubUnits.IsAV And pubUnits.GyroPRInstalled And frmSettings.chkPRGyrosEnabled.Checked)
        frmSettings.lblGyroPTCMax.Enabled = (pubUnits.IsAV And pubUnits.GyroPRInstalled And frmSettings.chkPRGyrosEnabled.Checked)

        'Roll Crossover Time Constant
        frmSettings.lblGyroRTC.Visible = pubUnits.IsAV
        frmSettings.txtGyroRTC.Visible = pubUnits.IsAV
        frmSettings.trkGyroRTC.Visible = pubUnits.IsAV
        frmSettings.lblGyroRTCMin.Visible = pubUnits.IsAV
        frmSettings.lblGyroRTCMax.Visible = pubUnits.IsAV
        ' The roll crossover controls follow the same enable rule as pitch, so the two always
        ' enable and disable together.
        frmSettings.lblGyroRTC.Enabled = (pubUnits.IsAV And pubUnits.GyroPRInstalled And frmSettings.chkPRGyrosEnabled.Checked)
        frmSettings.txtGyroRTC.Enabled = (pubUnits.IsAV And pubUnits.GyroPRInstalled And frmSettings.chkPRGyrosEnabled.Checked)
        frmSettings.trkGyroRTC.Enabled = (pubUnits.IsAV And pubUnits.GyroPRInstalled And frmSettings.chkPRGyrosEnabled.Checked)
        frmSettings.lblGyroRTCMin.Enabled = (pubUnits.IsAV And pubUnits.GyroPRInstalled And frmSettings.chkPRGyrosEnabled.Checked)
        frmSettings.lblGyroRTCMax.Enabled = (pubUnits.IsAV And pubUnits.GyroPRInstalled And frmSettings.chkPRGyrosEnabled.Checked)

        ' On gyro-free units the tilt TC text is forced to navy after the value pass, which also
        ' replaces any red mark from a failed read.
        If Not (pubUnits.IsGyro Or pubUnits.IsAV) Then frmSettings.txtTiltTC.ForeColor = Color.Navy

        'Tilt Alarms (newer revisions only)
        frmSettings.chkEnableTiltAlarms.Visible = (pubUnits.Rev > 730)
        ' On revision 730 and below the alarm and warning boxes are always editable. Above 730
        ' they are editable only while chkEnableTiltAlarms is checked.
        frmSettings.txtAlarm.Enabled = ((pubUnits.Rev <= 730) Or ((pubUnits.Rev > 730) And frmSettings.chkEnableTiltAlarms.Checked))
        frmSettings.txtWarn.Enabled = ((pubUnits.Rev <= 730) Or ((pubUnits.Rev > 730) And frmSettings.chkEnableTiltAlarms.Checked))

        ' Clearing this flag records that the tilt tab has been refreshed. It is cleared in every
        ' mode, not only after a read.
        pubNeedToReadTilt = False
        ' The Apply button follows the form's overall dirty state, which is computed after all the
        ' Text and Checked values above have been written.
        frmSettings.btnApply.Enabled = frmSettings.DirtyAll

    End Sub

#End Region

End Module
