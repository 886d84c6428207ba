' Keeps the onboard settings screen in step with the sensor and decides whether a gyro warning
' applies on the settings screen. propRefreshOnboard goes through seven sensor parameters in a
' fixed order. For each one it does one of three things: reads the value with comReadParam and
' updates the controls, clears the controls, or restores them from the value saved in each
' control's Tag at the last successful read. The form fields it sets, such as frmOnBoardIs3D and
' frmOnBoardIsTimed, drive the later steps that enable or relabel dependent controls. Both
' routines return early unless their form's bit is set in pubForms.
Partial Module modSettings

    ''' <summary>
    ''' Returns True only when all of these hold: the settings form is open, the unit is a gyro or
    ''' AV unit, neither auto-data checkbox is ticked, and at least one output-rate combo box has a
    ''' selection past its first entry.
    ''' </summary>
    Public Function propShowGyroWarning() As Boolean

        ' The result starts as False, so every early exit reports no warning.
        propShowGyroWarning = False
        ' FORM_SETTINGS is tested as a bit flag in pubForms, so other forms being open does not
        ' affect the result.
        If (pubForms And FORM_SETTINGS) <> FORM_SETTINGS Then Exit Function
        ' From here on, a runtime error skips to the next statement and leaves the result as
        ' whatever was last assigned.
        On Error Resume Next
        ' Only gyro and AV units go on to the rate checks; any other unit gets False.
        If pubUnits.IsGyro = False And pubUnits.IsAV = False Then Exit Function

        With My.Forms.frmSettings
            ' A ticked auto-data box, RJ12 or J2, suppresses the warning even when rates are set.
            ' This empty branch exists only to skip the rate test.
            If .chkAutoDataRJ12.Checked = True Or .chkAutoDataJ2.Checked = True Then
                'Disable the error message
            ElseIf .cboCCDRate.SelectedIndex > 0 Or .cboHDGRate.SelectedIndex > 0 Or .cboHDTRate.SelectedIndex > 0 Or .cboHTMRate.SelectedIndex > 0 _
            Or .cboNCDRate.SelectedIndex > 0 Or .cboRCDRate.SelectedIndex > 0 Or .cboXDRRate.SelectedIndex > 0 Or .cboBINRate.SelectedIndex > 0 Then
                ' Index 0 of each rate combo counts as no rate. For example, cboHDGRate at index 2
                ' with both auto-data boxes clear gives True.
                propShowGyroWarning = True
            End If
        End With

    End Function

    ''' <summary>
    ''' ReadValues picks the mode for every block below: SETTINGS_READ queries the sensor,
    ''' SETTINGS_CLEAR blanks the controls, and SETTINGS_RESET restores the values saved at the last
    ''' read. The same mode applies to all seven parameters in one call.
    ''' </summary>
    Public Sub propRefreshOnboard(ReadValues As Integer)

        ' The sub does nothing unless the FORM_ONBOARD bit is set in pubForms.
        If (pubForms And FORM_ONBOARD) <> FORM_ONBOARD Then Exit Sub
        ' A failed statement is skipped and the rest of the refresh still runs.
        On Error Resume Next

        With My.Forms.frmOnboard

            ' Each frmOnBoard flag is reset before its block, so it becomes True only after a
            ' successful read returns 1. After a CLEAR, a RESET or a failed read, it stays False.
            .frmOnBoardUseVRef = False
            Dim tmpVal As Long

            '------------------------------------------------------------------------
            '- geo offset
            '------------------------------------------------------------------------
            Select Case ReadValues
                ' When the read succeeds, controls go back to Navy and the checked state and Tags
                ' are rewritten. When it fails, only the colour turns Red, and the previous checks
                ' and Tags are kept.
                Case SETTINGS_READ
                    'read values from sensor
                    If comReadParam(Compass.eTNT_ID.ID_fOnBoardUseVref, "Error reading OnBoardUseVRef", tmpVal) Then

                        ' The colour is only written when it differs from Navy.
                        If .optGeo2D.ForeColor <> Color.Navy Then
                            .optGeo2D.ForeColor = Color.Navy
                            .optGeo2DVRef.ForeColor = Color.Navy
                        End If
                        pubSkipClick = True 'disable click events
                        ' 0 selects plain 2D and anything else selects 2D with VRef. panGeo.Tag
                        ' records the choice as "2" or "2V", and the 3D block below may overwrite
                        ' it.
                        If tmpVal = 0 Then
                            .optGeo2D.Checked = True
                            .panGeo.Tag = "2"
                        Else
                            .optGeo2DVRef.Checked = True
                            .panGeo.Tag = "2V"
                        End If
                        pubSkipClick = False
                        ' The Tags hold the checked state as read from the sensor. SETTINGS_RESET
                        ' restores from them and SETTINGS_CLEAR blanks them.
                        .optGeo2D.Tag = .optGeo2D.Checked
                        .optGeo2DVRef.Tag = .optGeo2DVRef.Checked
                        ' Only the value exactly 1 sets this flag, while any non-zero value checks
                        ' the VRef option. So a read of 2 checks optGeo2DVRef but leaves
                        ' frmOnBoardUseVRef False.
                        .frmOnBoardUseVRef = (tmpVal = 1)
                    Else
                        ' Red marks both geo options as unread without touching their checked
                        ' state.
                        If .optGeo2D.ForeColor <> Color.Red Then
                            .optGeo2D.ForeColor = Color.Red
                            .optGeo2DVRef.ForeColor = Color.Red
                        End If
                    End If
                ' The Tags are emptied too, so a later SETTINGS_RESET leaves these options
                ' unchecked until a new read.
                Case SETTINGS_CLEAR
                    'Update font
                    pubSkipClick = True 'disable click events
                    .optGeo2D.ForeColor = Color.Navy
                    .optGeo2D.Checked = False
                    .optGeo2D.Tag = ""
                    .optGeo2DVRef.ForeColor = Color.Navy
                    .optGeo2DVRef.Checked = False
                    .optGeo2DVRef.Tag = ""
                    pubSkipClick = False
                ' An empty Tag means no saved value, so the option is unchecked. Otherwise the
                ' saved Boolean is converted back with CBool.
                Case SETTINGS_RESET
                    'return to stored time value
                    pubSkipClick = True 'disable click events
                    If .optGeo2D.Tag = "" Then
                        .optGeo2D.Checked = False
                    Else
                        .optGeo2D.Checked = CBool(.optGeo2D.Tag)
                    End If
                    If .optGeo2DVRef.Tag = "" Then
                        .optGeo2DVRef.Checked = False
                    Else
                        .optGeo2DVRef.Checked = CBool(.optGeo2DVRef.Tag)
                    End If
                    .optGeo2D.ForeColor = Color.Navy
                    .optGeo2DVRef.ForeColor = Color.Navy
                    pubSkipClick = False
            End Select

            '------------------------------------------------------------------------
            '- geo offset
            '------------------------------------------------------------------------
            .frmOnBoardIs3D = False
            Select Case ReadValues
                Case SETTINGS_READ
                    'read values from sensor
                    If comReadParam(Compass.eTNT_ID.ID_fOnBoardIs3D, "Error reading OnBoardIs3D", tmpVal) Then

                        If .optGeo3D.ForeColor <> Color.Navy Then .optGeo3D.ForeColor = Color.Navy
                        pubSkipClick = True 'disable click events
                        ' Only 1 checks 3D, and then panGeo.Tag becomes "3", replacing the "2" or
                        ' "2V" written by the block above. This block must therefore stay after
                        ' the VRef block.
                        If tmpVal = 1 Then
                            .optGeo3D.Checked = True
                            .panGeo.Tag = "3"
                        Else
                            .optGeo3D.Checked = False
                        End If
                        pubSkipClick = False
                        .optGeo3D.Tag = .optGeo3D.Checked
                        ' This flag is used later to disable angle-based collection.
                        .frmOnBoardIs3D = (tmpVal = 1)
                    Else
                        If .optGeo3D.ForeColor <> Color.Red Then .optGeo3D.ForeColor = Color.Red
                    End If
                Case SETTINGS_CLEAR
                    'Update font
                    pubSkipClick = True 'disable click events
                    .optGeo3D.ForeColor = Color.Navy
                    .optGeo3D.Checked = False
                    .optGeo3D.Tag = ""
                    pubSkipClick = False
                Case SETTINGS_RESET
                    'return to stored time value
                    pubSkipClick = True 'disable click events
                    If .optGeo3D.Tag = "" Then
                        .optGeo3D.Checked = False
                    Else
                        .optGeo3D.Checked = CBool(.optGeo3D.Tag)
                    End If
                    .optGeo3D.ForeColor = Color.Navy
                    pubSkipClick = False
            End Select

            '------------------------------------------------------------------------
            '- collection mode
            '------------------------------------------------------------------------
            .frmOnBoardIsTimed = False
            Select Case ReadValues
                Case SETTINGS_READ
                    'read values from sensor
                    If comReadParam(Compass.eTNT_ID.ID_fOnBoardIsTimed, "Error reading OnBoardIsTimed", tmpVal) Then

                        If .optColContinuousAngle.ForeColor <> Color.Navy Then
                            .optColContinuousAngle.ForeColor = Color.Navy
                            .optColContinuousTime.ForeColor = Color.Navy
                        End If
                        pubSkipClick = True 'disable click events
                        ' 0 selects angle-triggered continuous collection, with panCol.Tag "R".
                        ' Any other value selects time-triggered collection, with panCol.Tag "T".
                        ' The multi-step block below may overwrite panCol.Tag with "M".
                        If tmpVal = 0 Then
                            .optColContinuousAngle.Checked = True
                            .panCol.Tag = "R"
                        Else
                            .optColContinuousTime.Checked = True
                            .panCol.Tag = "T"
                        End If
                        pubSkipClick = False
                        .optColContinuousAngle.Tag = .optColContinuousAngle.Checked
                        .optColContinuousTime.Tag = .optColContinuousTime.Checked
                        ' As with the VRef flag, only exactly 1 counts as timed. This flag later
                        ' picks the label for txtNumReadings.
                        .frmOnBoardIsTimed = (tmpVal = 1)
                    Else
                        If .optColContinuousAngle.ForeColor <> Color.Red Then
                            .optColContinuousAngle.ForeColor = Color.Red
                            .optColContinuousTime.ForeColor = Color.Red
                        End If
                    End If
                Case SETTINGS_CLEAR
                    'Update font
                    pubSkipClick = True 'disable click events
                    .optColContinuousAngle.ForeColor = Color.Navy
                    .optColContinuousAngle.Checked = False
                    .optColContinuousAngle.Tag = ""
                    .optColContinuousTime.ForeColor = Color.Navy
                    .optColContinuousTime.Checked = False
                    .optColContinuousTime.Tag = ""
                    pubSkipClick = False
                Case SETTINGS_RESET
                    'return to stored time value
                    pubSkipClick = True 'disable click events
                    If .optColContinuousAngle.Tag = "" Then
                        .optColContinuousAngle.Checked = False
                    Else
                        .optColContinuousAngle.Checked = CBool(.optColContinuousAngle.Tag)
                    End If
                    If .optColContinuousTime.Tag = "" Then
                        .optColContinuousTime.Checked = False
                    Else
                        .optColContinuousTime.Checked = CBool(.optColContinuousTime.Tag)
                    End If
                    .optColContinuousAngle.ForeColor = Color.Navy
                    .optColContinuousTime.ForeColor = Color.Navy
                    pubSkipClick = False
            End Select

            '------------------------------------------------------------------------
            '- IsMultiStep
            '------------------------------------------------------------------------
            .frmOnBoardIsMultiStep = False
            Select Case ReadValues
                Case SETTINGS_READ
                    'read values from sensor
                    If comReadParam(Compass.eTNT_ID.ID_fOnBoardIsMultiStep, "Error reading OnBoardIsMultiStep", tmpVal) Then

                        If .optColMultiStep.ForeColor <> Color.Navy Then .optColMultiStep.ForeColor = Color.Navy
                        pubSkipClick = True 'disable click events
                        ' When multi-step reads as 1, panCol.Tag becomes "M", replacing the "R" or
                        ' "T" set by the collection-mode block.
                        If tmpVal = 1 Then
                            .optColMultiStep.Checked = True
                            .panCol.Tag = "M"
                        Else
                            .optColMultiStep.Checked = False
                        End If
                        pubSkipClick = False
                        .optColMultiStep.Tag = .optColMultiStep.Checked
                        .frmOnBoardIsMultiStep = (tmpVal = 1)
                    Else
                        If .optColMultiStep.ForeColor <> Color.Red Then .optColMultiStep.ForeColor = Color.Red
                    End If
                Case SETTINGS_CLEAR
                    'Update font
                    pubSkipClick = True 'disable click events
                    .optColMultiStep.ForeColor = Color.Navy
                    .optColMultiStep.Checked = False
                    .optColMultiStep.Tag = ""
                    pubSkipClick = False
                Case SETTINGS_RESET
                    'return to stored time value
                    pubSkipClick = True 'disable click events
                    If .optColMultiStep.Tag = "" Then
                        .optColMultiStep.Checked = False
                    Else
                        .optColMultiStep.Checked = CBool(.optColMultiStep.Tag)
                    End If
                    .optColMultiStep.ForeColor = Color.Navy
                    pubSkipClick = False
            End Select

            ' 3D mode disables angle-based collection. Since frmOnBoardIs3D is only True after a
            ' successful read of 1, CLEAR and RESET always leave the angle option enabled.
            .optColContinuousAngle.Enabled = Not .frmOnBoardIs3D
            ' A checked angle option is moved to the time option. pubSkipClick is False at this
            ' point, so the change is not flagged as programmatic.
            If .frmOnBoardIs3D = True And .optColContinuousAngle.Checked = True Then
                .optColContinuousTime.Checked = True
            End If

            ' Multi-step takes priority over timed. For example, if both flags read 1, the field
            ' means readings to average. After CLEAR or RESET both flags are False, so the field
            ' is always disabled and greyed.
            If .frmOnBoardIsMultiStep Then
                .ToolTip.SetToolTip(.txtNumReadings, "Number of readings to average per captured sample")
                .lblNumReadings.Text = "Readings to average per captured sample"
                .txtNumReadings.Enabled = True
                .lblNumReadings.ForeColor = Color.Navy
            ' In timed mode the same text box holds the number of readings skipped between
            ' captures.
            ElseIf .frmOnBoardIsTimed Then
                .ToolTip.SetToolTip(.txtNumReadings, "Number of readings to skip between captures")
                .lblNumReadings.Text = "Readings [n] to skip between captures"
                .txtNumReadings.Enabled = True
                .lblNumReadings.ForeColor = Color.Navy
            Else
                .ToolTip.SetToolTip(.txtNumReadings, "")
                .lblNumReadings.Text = "Readings to average per captured sample"
                .txtNumReadings.Enabled = False
                .lblNumReadings.ForeColor = Color.DarkGray
            End If

            '------------------------------------------------------------------------
            '- sample count
            '- default count for button-based collection modes. 
            '------------------------------------------------------------------------
            .frmOnBoardSampleCount = 1
            Select Case ReadValues
                Case SETTINGS_READ
                    'read values from sensor
                    If comReadParam(Compass.eTNT_ID.ID_cOnBoardSampleCount, "Error reading OnBoardSampleCount", tmpVal) Then

                        If .txtNumReadings.ForeColor <> Color.Black Then .txtNumReadings.ForeColor = Color.Black
                        pubSkipClick = True 'disable click events
                        ' The Long read from the sensor is shown as text, and the Tag keeps that
                        ' text for SETTINGS_RESET. If the read fails, frmOnBoardSampleCount stays
                        ' at its default of 1.
                        .txtNumReadings.Text = tmpVal
                        .txtNumReadings.Tag = .txtNumReadings.Text
                        .frmOnBoardSampleCount = tmpVal
                        pubSkipClick = False
                    Else
                        ' On a failed read only the text turns Red, and the previous text and Tag
                        ' stay.
                        If .txtNumReadings.ForeColor <> Color.Red Then .txtNumReadings.ForeColor = Color.Red
                    End If
                Case SETTINGS_CLEAR
                    'Update font
                    pubSkipClick = True 'disable click events
                    .txtNumReadings.ForeColor = Color.Black
                    .txtNumReadings.Text = ""
                    ' This clears the Tag as well, so a following RESET restores an empty box.
                    .txtNumReadings.Tag = .txtNumReadings.Text
                    pubSkipClick = False
                Case SETTINGS_RESET
                    'return to stored time value
                    pubSkipClick = True 'disable click events
                    ' The saved Tag text is put back directly. There is no empty-Tag check here
                    ' because this Tag always holds text.
                    .txtNumReadings.Text = .txtNumReadings.Tag
                    .txtNumReadings.ForeColor = Color.Black
                    pubSkipClick = False
            End Select

            '------------------------------------------------------------------------
            '- NoCALMsg
            '------------------------------------------------------------------------
            .frmOnBoardNoCALMsg = False
            Select Case ReadValues
                Case SETTINGS_READ
                    'read values from sensor
                    If comReadParam(Compass.eTNT_ID.ID_fOnBoardNoCALmsg, "Error reading OnBoardNoCALMsg", tmpVal) Then

                        If .chkProgSampleCompletion.ForeColor <> Color.Navy Then .chkProgSampleCompletion.ForeColor = Color.Navy
                        pubSkipClick = True 'disable click events
                        ' The checkbox shows the opposite of the sensor flag. A read of 1 means no
                        ' CAL message, so the box is cleared and frmOnBoardNoCALMsg is True. Any
                        ' other value ticks the box and leaves the flag False.
                        .chkProgSampleCompletion.Checked = (tmpVal <> 1)
                        pubSkipClick = False
                        .chkProgSampleCompletion.Tag = .chkProgSampleCompletion.Checked
                        .frmOnBoardNoCALMsg = (tmpVal = 1)
                    Else
                        If .chkProgSampleCompletion.ForeColor <> Color.Red Then .chkProgSampleCompletion.ForeColor = Color.Red
                    End If
                Case SETTINGS_CLEAR
                    'Update font
                    pubSkipClick = True 'disable click events
                    .chkProgSampleCompletion.ForeColor = Color.Navy
                    .chkProgSampleCompletion.Checked = False
                    .chkProgSampleCompletion.Tag = ""
                    pubSkipClick = False
                Case SETTINGS_RESET
                    'return to stored time value
                    pubSkipClick = True 'disable click events
                    If .chkProgSampleCompletion.Tag = "" Then
                        .chkProgSampleCompletion.Checked = False
                    Else
                        .chkProgSampleCompletion.Checked = CBool(.chkProgSampleCompletion.Tag)
                    End If
                    .chkProgSampleCompletion.ForeColor = Color.Navy
                    pubSkipClick = False
            End Select

            '------------------------------------------------------------------------
            '- OnBoardAutoApply
            '------------------------------------------------------------------------
            .frmOnBoardAutoApply = False
            Select Case ReadValues
                Case SETTINGS_READ
                    'read values from sensor
                    If comReadParam(Compass.eTNT_ID.ID_fOnBoardAutoApply, "Error reading OnBoardAutoApply", tmpVal) Then

                        If .chkCompAuto.ForeColor <> Color.Navy Then .chkCompAuto.ForeColor = Color.Navy
                        pubSkipClick = True 'disable click events
                        ' Here the checkbox follows the flag directly: only 1 ticks it and sets
                        ' frmOnBoardAutoApply.
                        .chkCompAuto.Checked = (tmpVal = 1)
                        pubSkipClick = False
                        .chkCompAuto.Tag = .chkCompAuto.Checked
                        .frmOnBoardAutoApply = (tmpVal = 1)
                    Else
                        If .chkCompAuto.ForeColor <> Color.Red Then .chkCompAuto.ForeColor = Color.Red
                    End If
                Case SETTINGS_CLEAR
                    'Update font
                    pubSkipClick = True 'disable click events
                    .chkCompAuto.ForeColor = Color.Navy
                    .chkCompAuto.Checked = False
                    .chkCompAuto.Tag = ""
                    pubSkipClick = False
                Case SETTINGS_RESET
                    'return to stored time value
                    pubSkipClick = True 'disable click events
                    If .chkCompAuto.Tag = "" Then
                        .chkCompAuto.Checked = False
                    Else
                        .chkCompAuto.Checked = CBool(.chkCompAuto.Tag)
                    End If
                    .chkCompAuto.ForeColor = Color.Navy
                    pubSkipClick = False
            End Select

            ' VRef is checked on pubUnits after all blocks have run. Only the exact value 32767
            ' turns the VRef geo option off.
            If pubUnits.VRef <> 32767 Then
                .optGeo2DVRef.Enabled = True
            Else
                ' A checked VRef option is moved to plain 2D before it is disabled. The Tag is set
                ' to False so that a later RESET restores it unchecked. This happens with
                ' pubSkipClick False.
                If .optGeo2DVRef.Checked Then .optGeo2D.Checked = True
                .optGeo2DVRef.Enabled = False
                .optGeo2DVRef.Tag = False
            End If

            ' Apply is enabled from the form's IsDirty result, taken after every control above has
            ' been updated.
            .btnApply.Enabled = .IsDirty()

        End With

    End Sub

End Module
