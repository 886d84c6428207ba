' Fills the General tab of the settings form from device parameters, blanks it, or puts back the
' last values read, depending on ReadValues. Each setting has its own Select Case block, and the
' blocks run in a fixed order. In a READ, the block calls comReadParam, converts the raw integer
' for display and copies the same text into the control's Tag. CLEAR empties the text and the Tag,
' and RESET copies the Tag back into the control. Low-power and AV settings are handled only when
' pubUnits reports those features. After the blocks, visibility, enabled state,
' pubNeedToReadGeneral and the Apply button are updated in every mode.
Option Strict Off
Option Explicit On
Imports Compass

Partial Module modSettings
    ''' <summary>
    ''' ReadValues picks SETTINGS_READ, SETTINGS_CLEAR or SETTINGS_RESET. Any other value matches no
    ''' Case in any block, so only the final visibility, enabled and Apply updates run. Each
    ''' control's Tag holds the last value read, so RESET only brings back a value that an earlier
    ''' READ stored.
    ''' </summary>
    Public Sub propRefreshGeneralTab(ByVal TabIndex As Integer, ByVal ReadValues As Integer)

        ' Every READ block reuses this variable for its raw result, so its content belongs only to
        ' the block that has just called comReadParam.
        Dim lngValue As Long
        ' Color picked for the reset level and difference gain fields, which are greyed when the
        ' knee value is zero.
        Dim textColor As System.Drawing.Color

        ' pubForms is tested as a bit set. If the FORM_SETTINGS bit is clear, the method returns
        ' before touching any control, and pubNeedToReadGeneral is left as it was.
        If (pubForms And FORM_SETTINGS) <> FORM_SETTINGS Then Exit Sub

        ' From here on, any statement that raises is skipped and the next one runs. For example,
        ' CDbl on empty text leaves that trackbar unchanged, and the following pubSkipClick =
        ' False still executes.
        On Error Resume Next

        ' Deviation block: the text-field pattern that the later angle fields repeat.
        Select Case ReadValues
            Case SETTINGS_READ '---READ VALUE---
                ' When comReadParam returns True, lngValue is used as the raw parameter value. The
                ' message text and the parameter ID are passed together.
                If comReadParam(eTNT_ID.ID_wDeviation, "Error reading Deviation", lngValue) Then
                    If frmSettings.txtDeviation.ForeColor <> System.Drawing.Color.Black Then frmSettings.txtDeviation.ForeColor = System.Drawing.Color.Black
                    ' pubSkipClick is True only while this code writes control values and is
                    ' lowered straight after. The True window covers exactly the programmatic
                    ' changes.
                    pubSkipClick = True
                    ' '=' binds tighter than And, so this reads AnglesX10 And (Angles =
                    ' ANGLES_DEGREES), and tenths scaling applies only in degrees. A raw 123 shows
                    ' as 12.3 in that case. In any other unit it shows as 123.
                    If (pubUnits.AnglesX10 And pubUnits.Angles = ANGLES_DEGREES) Then
                        Dim s As String = Format(System.Math.Round(lngValue / 10, 1), "0.0")
                        ' Tag keeps the text exactly as displayed, so RESET can restore it
                        ' unchanged.
                        frmSettings.txtDeviation.Tag = s
                        frmSettings.txtDeviation.Text = s
                    Else
                        frmSettings.txtDeviation.Tag = lngValue.ToString
                        frmSettings.txtDeviation.Text = lngValue
                    End If
                    pubSkipClick = False
                Else
                    ' A failed read keeps whatever text was there and marks it red instead of
                    ' blanking it.
                    If frmSettings.txtDeviation.ForeColor <> Color.Red Then frmSettings.txtDeviation.ForeColor = Color.Red
                End If
                ' The units label is set whether or not the read succeeded, so it always follows
                ' pubUnits.Angles.
                frmSettings.lblDeviationUnits.Text = comGetAnglesString(pubUnits.Angles)
            Case SETTINGS_CLEAR '---CLEAR VALUE---
                pubSkipClick = True
                frmSettings.txtDeviation.ForeColor = Color.Black
                frmSettings.txtDeviation.Tag = ""
                frmSettings.txtDeviation.Text = ""
                pubSkipClick = False
            Case SETTINGS_RESET '---RESTORE VALUE---
                pubSkipClick = True
                ' Puts back the last read text. After a CLEAR the Tag is empty, so this yields
                ' empty text.
                frmSettings.txtDeviation.Text = CStr(frmSettings.txtDeviation.Tag)
                frmSettings.txtDeviation.ForeColor = Color.Black
                pubSkipClick = False
        End Select
        ' Variation block: same tenths-in-degrees rule, Tag handling and red-on-failure as
        ' deviation.
        Select Case ReadValues
            Case SETTINGS_READ '---READ VALUE---
                If comReadParam(eTNT_ID.ID_wVariation, "Error reading Variation", lngValue) Then
                    If frmSettings.txtVariation.ForeColor <> System.Drawing.Color.Black Then frmSettings.txtVariation.ForeColor = System.Drawing.Color.Black
                    pubSkipClick = True
                    If (pubUnits.AnglesX10 And pubUnits.Angles = ANGLES_DEGREES) Then
                        Dim s As String = Format(System.Math.Round(lngValue / 10, 1), "0.0")
                        frmSettings.txtVariation.Tag = s
                        frmSettings.txtVariation.Text = s
                    Else
                        frmSettings.txtVariation.Tag = lngValue.ToString
                        frmSettings.txtVariation.Text = lngValue
                    End If
                    pubSkipClick = False
                Else
                    If frmSettings.txtVariation.ForeColor <> Color.Red Then frmSettings.txtVariation.ForeColor = Color.Red
                End If
                frmSettings.lblVariationUnits.Text = comGetAnglesString(pubUnits.Angles)
            Case SETTINGS_CLEAR '---CLEAR VALUE---
                pubSkipClick = True
                frmSettings.txtVariation.ForeColor = Color.Black
                frmSettings.txtVariation.Tag = ""
                frmSettings.txtVariation.Text = ""
                pubSkipClick = False
            Case SETTINGS_RESET '---RESTORE VALUE---
                pubSkipClick = True
                frmSettings.txtVariation.Text = CStr(frmSettings.txtVariation.Tag)
                frmSettings.txtVariation.ForeColor = Color.Black
                pubSkipClick = False
        End Select
        Select Case ReadValues
            Case SETTINGS_READ '---READ VALUE---
                ' The option chosen below follows pubUnits.Angles as it stands after propGetAngles
                ' returns True.
                If propGetAngles() Then

                    If frmSettings.lblAngles.ForeColor <> Color.Navy Then frmSettings.lblAngles.ForeColor = Color.Navy

                    pubSkipClick = True
                    Select Case pubUnits.Angles
                        Case ANGLES_DEGREES
                            ' In Visual Basic, CType(True, Int32) is -1. The selected option's Tag
                            ' therefore becomes "-1" and the other three become "0". CBool turns
                            ' these back into True and False on RESET.
                            frmSettings.optDegrees.Tag = CType(True, Int32).ToString
                            frmSettings.optMils.Tag = CType(False, Int32).ToString
                            frmSettings.optMillirad.Tag = CType(False, Int32).ToString
                            frmSettings.opt16Bit.Tag = CType(False, Int32).ToString
                            ' All four Tags are written before Checked is set on the matching
                            ' option.
                            frmSettings.optDegrees.Checked = True
                        Case ANGLES_MILS
                            frmSettings.optMils.Tag = CType(True, Int32).ToString
                            frmSettings.optDegrees.Tag = CType(False, Int32).ToString
                            frmSettings.optMillirad.Tag = CType(False, Int32).ToString
                            frmSettings.opt16Bit.Tag = CType(False, Int32).ToString
                            frmSettings.optMils.Checked = True
                        Case ANGLES_MILLIRAD
                            frmSettings.optMillirad.Tag = CType(True, Int32).ToString
                            frmSettings.optDegrees.Tag = CType(False, Int32).ToString
                            frmSettings.optMils.Tag = CType(False, Int32).ToString
                            frmSettings.opt16Bit.Tag = CType(False, Int32).ToString
                            frmSettings.optMillirad.Checked = True
                        ' Any unit value other than the three named ones selects the 16-bit
                        ' option.
                        Case Else
                            frmSettings.opt16Bit.Tag = CType(True, Int32).ToString
                            frmSettings.optDegrees.Tag = CType(False, Int32).ToString
                            frmSettings.optMils.Tag = CType(False, Int32).ToString
                            frmSettings.optMillirad.Tag = CType(False, Int32).ToString
                            frmSettings.opt16Bit.Checked = True
                    End Select
                    pubSkipClick = False
                Else
                    ' On a failed read the options keep their current state; only the group label
                    ' turns red.
                    If frmSettings.lblAngles.ForeColor <> Color.Red Then frmSettings.lblAngles.ForeColor = Color.Red
                End If
            ' CLEAR empties all four Tags and unchecks every option, so no unit remains selected.
            Case SETTINGS_CLEAR '---CLEAR VALUE---
                pubSkipClick = True
                frmSettings.lblAngles.ForeColor = Color.Navy
                frmSettings.optDegrees.Tag = ""
                frmSettings.optDegrees.Checked = False
                frmSettings.optMils.Tag = ""
                frmSettings.optMils.Checked = False
                frmSettings.optMillirad.Tag = ""
                frmSettings.optMillirad.Checked = False
                frmSettings.opt16Bit.Tag = ""
                frmSettings.opt16Bit.Checked = False
                pubSkipClick = False
            Case SETTINGS_RESET '---RESTORE VALUE---
                pubSkipClick = True
                ' An empty Tag, as left by CLEAR, unchecks the option directly instead of passing
                ' "" to CBool.
                If frmSettings.optDegrees.Tag = "" Then
                    frmSettings.optDegrees.Checked = False
                Else
                    frmSettings.optDegrees.Checked = CBool(frmSettings.optDegrees.Tag)
                End If
                If frmSettings.optMils.Tag = "" Then
                    frmSettings.optMils.Checked = False
                Else
                    frmSettings.optMils.Checked = CBool(frmSettings.optMils.Tag)
                End If
                If frmSettings.optMillirad.Tag = "" Then
                    frmSettings.optMillirad.Checked = False
                Else
                    frmSettings.optMillirad.Checked = CBool(frmSettings.optMillirad.Tag)
                End If
                If frmSettings.opt16Bit.Tag = "" Then
                    frmSettings.opt16Bit.Checked = False
                Else
                    frmSettings.opt16Bit.Checked = CBool(frmSettings.opt16Bit.Tag)
                End If
                ' The label returns to Navy, its normal color for this group, once the options are
                ' restored.
                frmSettings.lblAngles.ForeColor = Color.Navy
                pubSkipClick = False
        End Select

        Select Case ReadValues
            Case SETTINGS_READ '---READ VALUE---
                ' LED flag. Only a raw value of exactly 1 checks the box. Any other value, such as
                ' 0, 2 or -1, leaves it unchecked.
                If comReadParam(eTNT_ID.ID_fLEDEnable, "Error reading Enable LED", lngValue) Then
                    If frmSettings.chkEnableLED.ForeColor <> System.Drawing.Color.Navy Then frmSettings.chkEnableLED.ForeColor = System.Drawing.Color.Navy
                    pubSkipClick = True
                    If lngValue = 1 Then
                        ' Here the Tag stores a Boolean rather than text, and CBool reads it back
                        ' directly on RESET.
                        frmSettings.chkEnableLED.Tag = True
                        frmSettings.chkEnableLED.Checked = True
                    Else
                        frmSettings.chkEnableLED.Tag = False
                        frmSettings.chkEnableLED.Checked = False
                    End If
                    pubSkipClick = False
                Else
                    If frmSettings.chkEnableLED.ForeColor <> Color.Red Then frmSettings.chkEnableLED.ForeColor = Color.Red
                End If
            Case SETTINGS_CLEAR '---CLEAR VALUE---
                pubSkipClick = True
                frmSettings.chkEnableLED.ForeColor = Color.Navy
                frmSettings.chkEnableLED.Tag = ""
                frmSettings.chkEnableLED.Checked = False
                pubSkipClick = False
            Case SETTINGS_RESET '---RESTORE VALUE---
                pubSkipClick = True
                ' Restores the Boolean stored by the last READ.
                frmSettings.chkEnableLED.Checked = CBool(frmSettings.chkEnableLED.Tag)
                frmSettings.chkEnableLED.ForeColor = Color.Navy
                pubSkipClick = False
        End Select
        ' Send-HTM-on-wakeup is read, cleared or reset only for low-power units. On other units
        ' the control keeps its state and is hidden further down.
        If pubUnits.IsLowPower Then
            Select Case ReadValues
                Case SETTINGS_READ '---READ VALUE---
                    ' Same rule as the LED flag: only a raw 1 means checked.
                    If comReadParam(eTNT_ID.ID_fSendHTMonWakeUp, "Error reading Send HTM on Wakeup", lngValue) Then
                        If frmSettings.chkSendHTMonWakeup.ForeColor <> System.Drawing.Color.Navy Then frmSettings.chkSendHTMonWakeup.ForeColor = System.Drawing.Color.Navy
                        pubSkipClick = True
                        If lngValue = 1 Then
                            frmSettings.chkSendHTMonWakeup.Tag = True
                            frmSettings.chkSendHTMonWakeup.Checked = True
                        Else
                            frmSettings.chkSendHTMonWakeup.Tag = False
                            frmSettings.chkSendHTMonWakeup.Checked = False
                        End If
                        pubSkipClick = False
                    Else
                        If frmSettings.chkSendHTMonWakeup.ForeColor <> Color.Red Then frmSettings.chkSendHTMonWakeup.ForeColor = Color.Red
                    End If
                Case SETTINGS_CLEAR '---CLEAR VALUE---
                    pubSkipClick = True
                    frmSettings.chkSendHTMonWakeup.ForeColor = Color.Navy
                    frmSettings.chkSendHTMonWakeup.Tag = ""
                    frmSettings.chkSendHTMonWakeup.Checked = False
                    pubSkipClick = False
                Case SETTINGS_RESET '---RESTORE VALUE---
                    pubSkipClick = True
                    frmSettings.chkSendHTMonWakeup.Checked = CBool(frmSettings.chkSendHTMonWakeup.Tag)
                    frmSettings.chkSendHTMonWakeup.ForeColor = Color.Navy
                    pubSkipClick = False
            End Select
        End If

        ' Vertical mount, heading filter enable and heading crossover are touched only on AV
        ' units. On other units these blocks are skipped entirely.
        If (pubUnits.IsAV) Then

            Select Case ReadValues
                Case SETTINGS_READ '---READ VALUE---
                    ' Only a raw 1 checks vertical mount.
                    If comReadParam(eTNT_ID.ID_fVerticalMount, "Error reading Vertical Mount", lngValue) Then
                        If frmSettings.chkVerticalMount.ForeColor <> System.Drawing.Color.Navy Then frmSettings.chkVerticalMount.ForeColor = System.Drawing.Color.Navy
                        pubSkipClick = True
                        If lngValue = 1 Then
                            frmSettings.chkVerticalMount.Tag = True
                            frmSettings.chkVerticalMount.Checked = True
                        Else
                            frmSettings.chkVerticalMount.Tag = False
                            frmSettings.chkVerticalMount.Checked = False
                        End If
                        pubSkipClick = False
                    Else
                        If frmSettings.chkVerticalMount.ForeColor <> Color.Red Then frmSettings.chkVerticalMount.ForeColor = Color.Red
                    End If
                Case SETTINGS_CLEAR '---CLEAR VALUE---
                    pubSkipClick = True
                    frmSettings.chkVerticalMount.ForeColor = Color.Navy
                    frmSettings.chkVerticalMount.Tag = ""
                    frmSettings.chkVerticalMount.Checked = False
                    pubSkipClick = False
                Case SETTINGS_RESET '---RESTORE VALUE---
                    pubSkipClick = True
                    frmSettings.chkVerticalMount.Checked = CBool(frmSettings.chkVerticalMount.Tag)
                    frmSettings.chkVerticalMount.ForeColor = Color.Navy
                    pubSkipClick = False
            End Select

            Select Case ReadValues
                Case SETTINGS_READ '---READ VALUE---
                    ' Only a raw 1 checks the heading filter. Its Checked state later decides
                    ' whether the crossover controls are enabled.
                    If comReadParam(eTNT_ID.ID_fEnableZ_Gyro, "Error reading Enable Heading Complementary Filter", lngValue) Then
                        If frmSettings.chkHGyroEnabled.ForeColor <> System.Drawing.Color.Navy Then frmSettings.chkHGyroEnabled.ForeColor = System.Drawing.Color.Navy
                        pubSkipClick = True
                        If lngValue = 1 Then
                            frmSettings.chkHGyroEnabled.Tag = True
                            frmSettings.chkHGyroEnabled.Checked = True
                        Else
                            frmSettings.chkHGyroEnabled.Tag = False
                            frmSettings.chkHGyroEnabled.Checked = False
                        End If
                        pubSkipClick = False
                    Else
                        If frmSettings.chkHGyroEnabled.ForeColor <> Color.Red Then frmSettings.chkHGyroEnabled.ForeColor = Color.Red
                    End If
                Case SETTINGS_CLEAR '---CLEAR VALUE---
                    pubSkipClick = True
                    frmSettings.chkHGyroEnabled.ForeColor = Color.Navy
                    frmSettings.chkHGyroEnabled.Tag = ""
                    frmSettings.chkHGyroEnabled.Checked = False
                    pubSkipClick = False
                Case SETTINGS_RESET '---RESTORE VALUE---
                    pubSkipClick = True
                    frmSettings.chkHGyroEnabled.Checked = CBool(frmSettings.chkHGyroEnabled.Tag)
                    frmSettings.chkHGyroEnabled.ForeColor = Color.Navy
                    pubSkipClick = False
            End Select

            Select Case ReadValues

                Case SETTINGS_READ '---READ VALUE---
                    If comReadParam(eTNT_ID.ID_cGyroH_TC, "Error reading Heading Crossover TC", lngValue) Then
                        If frmSettings.txtGyroHTC.ForeColor <> System.Drawing.Color.Black Then frmSettings.txtGyroHTC.ForeColor = System.Drawing.Color.Black
                        pubSkipClick = True
                        ' The raw count is scaled by 60/825 and rounded to one decimal. For
                        ' example, 825 gives 60.0, and 412 gives 29.96…, shown as 30.0.
                        Dim s As String = Format(System.Math.Round(lngValue * (60 / 825), 1), "0.0")
                        frmSettings.txtGyroHTC.Tag = s
                        frmSettings.txtGyroHTC.Text = s
                        ' The trackbar works in tenths of the displayed value, so 60.0 sets it to
                        ' 600. It is set from the rounded text rather than from lngValue, so bar
                        ' and text agree. A value outside the bar's Minimum–Maximum raises, and
                        ' the bar keeps its old position.
                        frmSettings.trkGyroHTC.Value = CDbl(frmSettings.txtGyroHTC.Text) * 10
                        pubSkipClick = False
                    Else
                        If frmSettings.txtGyroHTC.ForeColor <> Color.Red Then frmSettings.txtGyroHTC.ForeColor = Color.Red
                        ' On a failed read the bar is resynced from whatever text remains in the
                        ' box. If that text is empty, the conversion raises and the bar does not
                        ' move.
                        pubSkipClick = True
                        frmSettings.trkGyroHTC.Value = CDbl(frmSettings.txtGyroHTC.Text) * 10
                        pubSkipClick = False
                    End If
                Case SETTINGS_CLEAR '---CLEAR VALUE---
                    pubSkipClick = True
                    frmSettings.txtGyroHTC.ForeColor = Color.Black
                    frmSettings.txtGyroHTC.Tag = ""
                    frmSettings.txtGyroHTC.Text = ""
                    ' A cleared field has no number, so the bar is parked at its minimum.
                    frmSettings.trkGyroHTC.Value = frmSettings.trkGyroHTC.Minimum
                    pubSkipClick = False
                Case SETTINGS_RESET '---RESTORE VALUE---
                    pubSkipClick = True
                    frmSettings.txtGyroHTC.Text = CStr(frmSettings.txtGyroHTC.Tag)
                    frmSettings.txtGyroHTC.ForeColor = Color.Black
                    ' RESET rebuilds the bar from the restored text, again in tenths.
                    frmSettings.trkGyroHTC.Value = CDbl(frmSettings.txtGyroHTC.Text) * 10
                    pubSkipClick = False
            End Select
        End If
        ' Sample mode count uses the same 60/825 factor, one-decimal text and tenths trackbar as
        ' the heading crossover. Unlike the crossover, it is handled for every unit type.
        Select Case ReadValues
            Case SETTINGS_READ '---READ VALUE---
                If comReadParam(eTNT_ID.ID_cStrobeModeCount, "Error reading Sample Mode Count", lngValue) Then
                    If frmSettings.txtSample.ForeColor <> System.Drawing.Color.Black Then frmSettings.txtSample.ForeColor = System.Drawing.Color.Black
                    pubSkipClick = True
                    Dim s As String = Format(System.Math.Round(lngValue * (60 / 825), 1), "0.0")
                    frmSettings.txtSample.Tag = s
                    frmSettings.txtSample.Text = s
                    ' Set from the formatted text, so a raw 825 puts the bar at 600.
                    frmSettings.trkSample.Value = CDbl(frmSettings.txtSample.Text) * 10
                    pubSkipClick = False
                Else
                    If frmSettings.txtSample.ForeColor <> Color.Red Then frmSettings.txtSample.ForeColor = Color.Red
                    pubSkipClick = True
                    frmSettings.trkSample.Value = CDbl(frmSettings.txtSample.Text) * 10
                    pubSkipClick = False
                End If
            Case SETTINGS_CLEAR '---CLEAR VALUE---
                pubSkipClick = True
                frmSettings.txtSample.ForeColor = Color.Black
                frmSettings.txtSample.Tag = ""
                frmSettings.txtSample.Text = ""
                frmSettings.trkSample.Value = frmSettings.trkSample.Minimum
                pubSkipClick = False
            Case SETTINGS_RESET '---RESTORE VALUE---
                pubSkipClick = True
                frmSettings.txtSample.Text = CStr(frmSettings.txtSample.Tag)
                frmSettings.txtSample.ForeColor = Color.Black
                frmSettings.trkSample.Value = CDbl(frmSettings.txtSample.Text) * 10
                pubSkipClick = False
        End Select
        Select Case ReadValues
            Case SETTINGS_READ '---READ VALUE---
                ' The knee is read before the reset level and the difference gain because both
                ' later blocks color themselves from txtKnee.Text. Moving this block after them
                ' would grey them against the previous knee value.
                If comReadParam(eTNT_ID.ID_wL, "Error reading Difference Knee", lngValue) Then
                    If frmSettings.txtKnee.ForeColor <> System.Drawing.Color.Black Then frmSettings.txtKnee.ForeColor = System.Drawing.Color.Black
                    pubSkipClick = True
                    If (pubUnits.AnglesX10 And pubUnits.Angles = ANGLES_DEGREES) Then
                        Dim s As String = Format(System.Math.Round(lngValue / 10, 1), "0.0")
                        frmSettings.txtKnee.Tag = s
                        frmSettings.txtKnee.Text = s
                    Else
                        frmSettings.txtKnee.Tag = lngValue.ToString
                        frmSettings.txtKnee.Text = lngValue
                    End If
                    pubSkipClick = False
                Else
                    If frmSettings.txtKnee.ForeColor <> Color.Red Then frmSettings.txtKnee.ForeColor = Color.Red
                End If
                ' Units label refreshed regardless of the read result, as for deviation.
                frmSettings.lblKneeUnits.Text = comGetAnglesString(pubUnits.Angles)
            Case SETTINGS_CLEAR '---CLEAR VALUE---
                pubSkipClick = True
                frmSettings.txtKnee.ForeColor = Color.Black
                ' Unlike the other fields, CLEAR first moves the current knee text into Tag and
                ' then blanks it. A RESET after a CLEAR therefore brings back the text shown
                ' before the clear.
                frmSettings.txtKnee.Tag = frmSettings.txtKnee.Text
                frmSettings.txtKnee.Text = ""
                pubSkipClick = False
            Case SETTINGS_RESET '---RESTORE VALUE---
                pubSkipClick = True
                frmSettings.txtKnee.Text = CStr(frmSettings.txtKnee.Tag)
                frmSettings.txtKnee.ForeColor = Color.Black
                pubSkipClick = False
        End Select

        Select Case ReadValues

            Case SETTINGS_READ '---READ VALUE---
                ' Reset level uses the same tenths-in-degrees scaling as the other angle fields.
                If comReadParam(eTNT_ID.ID_wSLResetDiff, "Error reading Reset Level", lngValue) Then
                    ' When utilCSng of the knee text is 0, the reset level is greyed and its
                    ' tooltip says it is irrelevant. Otherwise it is black with the plain tooltip.
                    If utilCSng(frmSettings.txtKnee.Text) = 0 Then
                        textColor = System.Drawing.Color.DarkGray
                        frmSettings.ToolTip.SetToolTip(frmSettings.txtResetLevel, _
                                                       "When D is above this angle, reset IIR filters (0 to disable) (Irrelevant while Knee = 0)")
                    Else
                        textColor = System.Drawing.Color.Black
                        frmSettings.ToolTip.SetToolTip(frmSettings.txtResetLevel, _
                                                       "When D is above this angle, reset IIR filters (0 to disable)")
                    End If
                    ' On a successful read the text color is the knee-dependent one chosen above,
                    ' not always black.
                    If frmSettings.txtResetLevel.ForeColor <> textColor Then frmSettings.txtResetLevel.ForeColor = textColor
                    pubSkipClick = True
                    If (pubUnits.AnglesX10 And pubUnits.Angles = ANGLES_DEGREES) Then
                        Dim s As String = Format(System.Math.Round(lngValue / 10, 1), "0.0")
                        frmSettings.txtResetLevel.Tag = s
                        frmSettings.txtResetLevel.Text = s
                    Else
                        frmSettings.txtResetLevel.Tag = lngValue.ToString
                        frmSettings.txtResetLevel.Text = lngValue
                    End If
                    pubSkipClick = False
                Else
                    ' A failed read turns the field red, overriding the knee-based grey.
                    If frmSettings.txtResetLevel.ForeColor <> Color.Red Then frmSettings.txtResetLevel.ForeColor = Color.Red
                End If
                frmSettings.lblResetLevelUnits.Text = comGetAnglesString(pubUnits.Angles)
            Case SETTINGS_CLEAR '---CLEAR VALUE---
                pubSkipClick = True
                frmSettings.txtResetLevel.ForeColor = Color.Black
                frmSettings.txtResetLevel.Tag = ""
                frmSettings.txtResetLevel.Text = ""
                pubSkipClick = False
            Case SETTINGS_RESET '---RESTORE VALUE---
                pubSkipClick = True
                frmSettings.txtResetLevel.Text = CStr(frmSettings.txtResetLevel.Tag)
                ' RESET recomputes the grey or black state from the knee text, which the knee
                ' block has already restored in this same call.
                If utilCSng(frmSettings.txtKnee.Text) = 0 Then
                    textColor = System.Drawing.Color.DarkGray
                    frmSettings.ToolTip.SetToolTip(frmSettings.txtResetLevel, _
                                                   "When D is above this angle, reset IIR filters (0 to disable) (Irrelevant while Knee = 0)")
                Else
                    textColor = System.Drawing.Color.Black
                    frmSettings.ToolTip.SetToolTip(frmSettings.txtResetLevel, _
                                                   "When D is above this angle, reset IIR filters (0 to disable)")
                End If
                frmSettings.txtResetLevel.ForeColor = textColor
                pubSkipClick = False
        End Select
        Select Case ReadValues
            Case SETTINGS_READ '---READ VALUE---
                ' Difference gain follows the same knee-dependent grey rule and tooltip switch as
                ' the reset level.
                If comReadParam(eTNT_ID.ID_wS, "Error reading Difference Gain", lngValue) Then
                    If utilCSng(frmSettings.txtKnee.Text) = 0 Then
                        textColor = System.Drawing.Color.DarkGray
                        frmSettings.ToolTip.SetToolTip(frmSettings.txtDiffGain, _
                                                       "Smoothing amount for sL filter (0=disable, max=0.999985) (Irrelevant while Knee = 0)")
                    Else
                        textColor = System.Drawing.Color.Black
                        frmSettings.ToolTip.SetToolTip(frmSettings.txtDiffGain, _
                                                       "Smoothing amount for sL filter (0=disable, max=0.999985)")
                    End If
                    If frmSettings.txtDiffGain.ForeColor <> textColor Then frmSettings.txtDiffGain.ForeColor = textColor
                    pubSkipClick = True
                    Dim s As String
                    ' The raw value is a fraction scaled by 65536. A negative raw value becomes 1
                    ' − |v|/65536, which equals (v + 65536)/65536. For example, -16384 gives
                    ' 0.7500, and -1 gives 0.99998…, shown as 1.0000.
                    If (lngValue < 0) Then
                        s = Format(System.Math.[Round]((0.5 - System.Math.Abs(lngValue) / 65536) + 0.5, 4), "0.0000")
                        frmSettings.txtDiffGain.Tag = s
                        frmSettings.txtDiffGain.Text = s
                    Else
                        ' Non-negative values divide straight through: 32768 gives 0.5000, and 0
                        ' gives 0.0000.
                        s = Format(System.Math.[Round]((lngValue / 65536), 4), "0.0000")
                        frmSettings.txtDiffGain.Tag = s
                        frmSettings.txtDiffGain.Text = s
                    End If
                    ' The trackbar works in units of 0.0001, so 0.7500 sets it to 7500. The value
                    ' again comes from the rounded text.
                    frmSettings.trkDiffGain.Value = CDbl(frmSettings.txtDiffGain.Text) * 10000
                    pubSkipClick = False
                Else
                    If frmSettings.txtDiffGain.ForeColor <> Color.Red Then frmSettings.txtDiffGain.ForeColor = Color.Red
                    pubSkipClick = True
                    ' On a failed read the bar is resynced from the text left in the box, as for
                    ' the crossover and sample fields.
                    frmSettings.trkDiffGain.Value = CDbl(frmSettings.txtDiffGain.Text) * 10000
                    pubSkipClick = False
                End If
            Case SETTINGS_CLEAR '---CLEAR VALUE---
                pubSkipClick = True
                frmSettings.txtDiffGain.ForeColor = Color.Black
                frmSettings.txtDiffGain.Tag = ""
                frmSettings.txtDiffGain.Text = ""
                ' A cleared gain has no number, so the bar goes to its minimum.
                frmSettings.trkDiffGain.Value = frmSettings.trkDiffGain.Minimum
                pubSkipClick = False
            Case SETTINGS_RESET '---RESTORE VALUE---
                pubSkipClick = True
                ' With Option Strict Off, Round converts the Tag text to a number. The result is
                ' reformatted to four decimals before it becomes the displayed text.
                frmSettings.txtDiffGain.Text = Format(System.Math.[Round](frmSettings.txtDiffGain.Tag, 4), "0.0000")
                If utilCSng(frmSettings.txtKnee.Text) = 0 Then
                    textColor = System.Drawing.Color.DarkGray
                    frmSettings.ToolTip.SetToolTip(frmSettings.txtDiffGain, _
                                                   "Smoothing amount for sL filter (0=disable, max=0.999985) (Irrelevant while Knee = 0)")
                Else
                    textColor = System.Drawing.Color.Black
                    frmSettings.ToolTip.SetToolTip(frmSettings.txtDiffGain, _
                                                   "Smoothing amount for sL filter (0=disable, max=0.999985)")
                End If
                ' The color is assigned unconditionally here. RESET always replaces an earlier red
                ' with the knee-based color.
                frmSettings.txtDiffGain.ForeColor = textColor
                ' The bar is rebuilt from the restored text in units of 0.0001.
                frmSettings.trkDiffGain.Value = CDbl(frmSettings.txtDiffGain.Text) * 10000
                pubSkipClick = False
        End Select

        ' The LED checkbox can be changed only when pubSpecial is set, whatever value was read.
        frmSettings.chkEnableLED.Enabled = pubSpecial

        ' Visibility follows IsLowPower in every mode, matching the low-power block that was
        ' skipped or run above.
        frmSettings.chkSendHTMonWakeup.Visible = pubUnits.IsLowPower

        ' Vertical mount needs pubInHouse as well as an AV unit to be shown. The other heading
        ' controls need only AV.
        frmSettings.chkVerticalMount.Visible = pubInHouse And pubUnits.IsAV
        frmSettings.chkHGyroEnabled.Visible = pubUnits.IsAV
        frmSettings.lblGyroHTC.Visible = pubUnits.IsAV
        frmSettings.txtGyroHTC.Visible = pubUnits.IsAV
        frmSettings.trkGyroHTC.Visible = pubUnits.IsAV
        frmSettings.lblGyroHTCMin.Visible = pubUnits.IsAV
        frmSettings.lblGyroHTCMax.Visible = pubUnits.IsAV
        frmSettings.trkGyroHTC.Visible = pubUnits.IsAV

        ' The filter checkbox is enabled only on AV units with GyroZInstalled. The crossover
        ' controls are assigned twice below. The later assignments, which also require the
        ' checkbox to be checked, are the values that remain.
        frmSettings.chkHGyroEnabled.Enabled = pubUnits.IsAV And pubUnits.GyroZInstalled
        frmSettings.lblGyroHTC.Enabled = pubUnits.IsAV And pubUnits.GyroZInstalled
        frmSettings.txtGyroHTC.Enabled = pubUnits.IsAV And pubUnits.GyroZInstalled
        frmSettings.trkGyroHTC.Enabled = pubUnits.IsAV And pubUnits.GyroZInstalled
        frmSettings.trkGyroHTC.Enabled = pubUnits.IsAV And pubUnits.GyroZInstalled
        frmSettings.lblGyroHTCMin.Enabled = pubUnits.IsAV And pubUnits.GyroZInstalled
        ' Uses chkHGyroEnabled.Checked as left by the blocks above. A READ or RESET that unchecks
        ' the filter disables the crossover controls in the same call.
        frmSettings.lblGyroHTC.Enabled = pubUnits.IsAV And pubUnits.GyroZInstalled And frmSettings.chkHGyroEnabled.Checked
        frmSettings.txtGyroHTC.Enabled = pubUnits.IsAV And pubUnits.GyroZInstalled And frmSettings.chkHGyroEnabled.Checked
        frmSettings.trkGyroHTC.Enabled = pubUnits.IsAV And pubUnits.GyroZInstalled And frmSettings.chkHGyroEnabled.Checked
        frmSettings.lblGyroHTCMin.Enabled = pubUnits.IsAV And pubUnits.GyroZInstalled And frmSettings.chkHGyroEnabled.Checked
        frmSettings.lblGyroHTCMax.Enabled = pubUnits.IsAV And pubUnits.GyroZInstalled And frmSettings.chkHGyroEnabled.Checked


        ' Cleared in every mode, CLEAR and RESET included, not only after a READ.
        pubNeedToReadGeneral = False
        ' Apply is enabled from frmSettings.DirtyAll, evaluated after every field on the tab has
        ' been written.
        frmSettings.btnApply.Enabled = frmSettings.DirtyAll


    End Sub

End Module
