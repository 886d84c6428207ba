''' <summary>
''' Refreshes the application's windows from shared compass state and from parsed sentences: status
''' panels on the main window, heading, pitch and roll readouts and gauges on the compass form, NMEA
''' rate labels, and the BIN and BNR data forms. The routines test their form's bit in the pubForms
''' bitmask and skip the work when that form is not open, so callers can invoke them without
''' checking first. updBIN and updBNR are dispatchers that call per-block routines according to
''' flags, and updClearViewCompass reuses updViewCompass with an empty sentence. The rate routines
''' also bring checkboxes back in line with the unit's flag words, raising pubSkipClick while they
''' do so.
''' </summary>
Module modUpdate

    ''' <summary>
    ''' Writes the compass ID panel on the main window: with a unit connected it appends
    ''' pubUnits.IDString, without one it shows only the caption.
    ''' </summary>
    Public Sub updIDString(ByVal GotUnit As Boolean)

        ' The panel lives on mdiMain, so nothing is touched unless the FORM_MAIN bit is set in
        ' pubForms. This guard runs before On Error Resume Next, so an error in the test itself is
        ' not suppressed here.
        If (pubForms And FORM_MAIN) <> FORM_MAIN Then
            Exit Sub
        End If

        ' From this point a failing statement is skipped and the next one runs, so a bad panel
        ' write leaves that panel as it was and DoEvents still runs.
        On Error Resume Next
        If GotUnit = True Then
            ' pubCDOnly blanks the whole panel, caption included, even when a unit is connected.
            If pubCDOnly = True Then
                mdiMain.panCompassID.Text = ""
            Else
                mdiMain.panCompassID.Text = "Compass ID:  " & pubUnits.IDString
            End If
        Else
            mdiMain.panCompassID.Text = "Compass ID:"
        End If '(GotUnit = True)
        ' Processes pending window messages so the new text repaints before returning; this can
        ' also run other queued event handlers, including ones that call back into these routines.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Shows the serial port in use, taken from pubCommPort, when a unit is connected, otherwise
    ''' only the caption.
    ''' </summary>
    Public Sub updPort(ByVal GotUnit As Boolean)

        If (pubForms And FORM_MAIN) <> FORM_MAIN Then
            Exit Sub
        End If

        On Error Resume Next
        If GotUnit = True Then
            mdiMain.panPort.Text = "Port:  " & pubCommPort
        Else
            mdiMain.panPort.Text = "Port:"
        End If '(GotUnit = True)
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' SignalNotLost takes priority and forces LOST whatever GotUnit is. With the signal present
    ''' and a unit connected, ON needs all three GPS conditions, and OFF is shown only when GPS
    ''' input is wanted. With no unit the panel shows the bare caption.
    ''' </summary>
    Public Sub updGPS(ByVal GotUnit As Boolean, ByVal SignalNotLost As Boolean)

        If (pubForms And FORM_MAIN) <> FORM_MAIN Then
            Exit Sub
        End If

        On Error Resume Next
        If SignalNotLost = True Then
            If GotUnit = True Then
                ' ON needs a non-negative GPS port number, GPS input requested, and the NMEA
                ' object reporting a valid port. For example pubGPSPort = -1 with input wanted
                ' falls through to the OFF branch.
                If (pubGPSPort >= 0 And pubCompass.WantGPSinput = True And pubCompass.NmeaObj.GPSportValid = True) Then
                    mdiMain.panGPS.Text = "GPS Status:  ON"
                Else
                    ' When GPS input is not wanted the panel text is left as it was before this
                    ' call.
                    If (pubCompass.WantGPSinput = True) Then
                        mdiMain.panGPS.Text = "GPS Status:  OFF"
                        ' The message and the silent error report are raised on every call that
                        ' reaches this branch, not only when the state changes.
                        mdiMain.SetGPSMessage(True, "Signal from GPS was not found.")
                        mainReportError("Signal from GPS was not found.", "", REPORT_SILENT)
                    End If
                End If                '(pubGPSPort >= 0 And pubCompass.WantGPSinput = True And pubCompass.NmeaObj.GPSportValid = True)
            Else
                mdiMain.panGPS.Text = "GPS Status:"
            End If '(GotUnit = True)
        Else
            mdiMain.panGPS.Text = "GPS Status:  LOST"
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Shows the baud rate looked up in pubBaudRates at pubBaudIndex; wireless mode replaces it
    ''' with a fixed label and ignores GotUnit.
    ''' </summary>
    Public Sub updBaud(ByVal GotUnit As Boolean)

        If (pubForms And FORM_MAIN) <> FORM_MAIN Then
            Exit Sub
        End If

        On Error Resume Next
        If pubUsingWireless = True Then
            mdiMain.panBaudRate.Text = "WIRELESS"
        Else
            If GotUnit = True Then
                ' pubBaudIndex selects the table entry; an index outside the array raises an error
                ' that Resume Next skips, leaving the previous panel text.
                mdiMain.panBaudRate.Text = "Baud Rate:  " & pubBaudRates(pubBaudIndex).Rate
            Else
                mdiMain.panBaudRate.Text = "Baud Rate:"
            End If '(GotUnit = True)
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Shows the unit serial number. Here pubCDOnly is tested before GotUnit, so the panel is blank
    ''' even when no unit is connected, unlike updIDString, which shows the caption in that case.
    ''' </summary>
    Public Sub updSerial(ByVal GotUnit As Boolean)

        If (pubForms And FORM_MAIN) <> FORM_MAIN Then
            Exit Sub
        End If

        On Error Resume Next
        If pubCDOnly = True Then
            mdiMain.panUnitID.Text = ""
        Else
            If GotUnit = True Then
                mdiMain.panUnitID.Text = "Unit ID:  " & pubUnits.SerialNum
            Else
                mdiMain.panUnitID.Text = "Unit ID:"
            End If '(GotUnit = True)
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Updates the angle-units panel and, when the settings form is open, rereads its general and
    ''' tilt tabs. The two parts are independent: the settings refresh runs even when the main form
    ''' is closed or no unit is connected.
    ''' </summary>
    Public Sub updAngles(ByVal GotUnit As Boolean)
        ' Error trapping starts before the form tests here, unlike the other panel routines in
        ' this module.
        On Error Resume Next
        If (pubForms And FORM_MAIN) = FORM_MAIN Then
            If GotUnit = True Then
                ' comGetAnglesString turns the pubUnits.Angles code into the text shown after the
                ' caption.
                mdiMain.panAngles.Text = "Angles:  " & comGetAnglesString(pubUnits.Angles)
            Else
                mdiMain.panAngles.Text = "Angles:"
            End If '(GotUnit = True)
        End If

        If (pubForms And FORM_SETTINGS) = FORM_SETTINGS Then
            modSettings.propRefresh(SETTINGS_GENERALTAB, SETTINGS_READ)      'Reset compass set up dialog box
            modSettings.propRefresh(SETTINGS_TILTTAB, SETTINGS_READ)
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Renders one HTM sentence on the compass form. Each status character becomes a severity (0
    ''' normal, 1 warning, 2 alarm); the severities choose colours and whether values are drawn; and
    ''' the X10 fields are scaled according to pubUnits.Angles before going to the labels and to the
    ''' heading and attitude gauges.
    ''' </summary>
    Public Sub updViewCompass(ByVal HTMSentence As HTM_TYPE)
        Dim MagValue As Single

        'Check and see if this form is selected to be on
        Dim tempMagStatus As Integer
        ' These severities start at 0 as Integer locals, so a status character that matches no
        ' case below counts as normal.
        Dim tempPitchStatus As Integer
        Dim tempRollStatus As Integer
        Dim tempHeadingString As String = ""

        On Error Resume Next
        'If not, turn viewCompass off
        If (pubForms And FORM_COMPASS) <> FORM_COMPASS Then
            Exit Sub
        End If

        ' Upper and lower case forms of each status letter are treated alike. Alarm codes map to
        ' 2, warning codes to 1 and the normal code to 0.
        Select Case Asc(HTMSentence.magStatus)
            Case STATUS_LOWALARM, STATUS_HIGHALARM, STATUS_lLOWALARM, STATUS_lHIGHALARM   'L, P, l, p
                tempMagStatus = 2
            Case STATUS_LOWWARNING, STATUS_HIGHWARNING, STATUS_lLOWWARNING, STATUS_lHIGHWARNING    'M, O, m, o
                tempMagStatus = 1
            Case STATUS_NORMAL, STATUS_lNORMAL   'N, n
                tempMagStatus = 0
        End Select
        Select Case Asc(HTMSentence.pitchStatus)
            Case STATUS_LOWALARM, STATUS_HIGHALARM, STATUS_lLOWALARM, STATUS_lHIGHALARM   'L, P, l, p
                tempPitchStatus = 2
            Case STATUS_LOWWARNING, STATUS_HIGHWARNING, STATUS_lLOWWARNING, STATUS_lHIGHWARNING    'M, O, m, o
                tempPitchStatus = 1
            Case STATUS_NORMAL, STATUS_lNORMAL   'N, n
                tempPitchStatus = 0
        End Select
        Select Case Asc(HTMSentence.rollStatus)
            Case STATUS_LOWALARM, STATUS_HIGHALARM, STATUS_lLOWALARM, STATUS_lHIGHALARM   'L, P, l, p
                tempRollStatus = 2
            Case STATUS_LOWWARNING, STATUS_HIGHWARNING, STATUS_lLOWWARNING, STATUS_lHIGHWARNING   'M, O, m, o
                tempRollStatus = 1
            Case STATUS_NORMAL, STATUS_lNORMAL   'N, n
                tempRollStatus = 0
        End Select

        ' A magnetic alarm replaces the heading with red asterisks and skips the heading gauge, so
        ' the gauge keeps its last value. The inner test avoids rewriting text and colours while
        ' the alarm is already shown.
        If tempMagStatus > 1 Then
            If frmCompass.lblHeading.Text <> "***" Then

                frmCompass.lblHeading.Text = "***"

                frmCompass.lblLabelHeading.ForeColor = System.Drawing.Color.Red
                frmCompass.lblHeading.ForeColor = System.Drawing.Color.Red
                frmCompass.lblHeadingDegree.ForeColor = System.Drawing.Color.Red
            End If
        Else
            'Turn into yellow text if warning was returned
            If tempMagStatus > 0 Then
                ' A warning only changes the colour; the heading value is still drawn below.
                frmCompass.lblLabelHeading.ForeColor = System.Drawing.Color.Yellow
                frmCompass.lblHeading.ForeColor = System.Drawing.Color.Yellow
                frmCompass.lblHeadingDegree.ForeColor = System.Drawing.Color.Yellow
            Else
                frmCompass.lblLabelHeading.ForeColor = System.Drawing.Color.Navy
                frmCompass.lblHeading.ForeColor = System.Drawing.Color.Navy
                frmCompass.lblHeadingDegree.ForeColor = System.Drawing.Color.Navy
            End If '(tempMagStatus > 0)

            ' The heading is drawn only when neither pitch nor roll is in alarm. Otherwise the
            ' heading label is cleared, even though the magnetic reading itself was acceptable.
            If (tempPitchStatus < 2) And (tempRollStatus < 2) Then 'Did return something
                'Show compass first
                Select Case pubUnits.Angles
                    ' Angles 0 shows the X10 value unscaled; both branches assign the same thing.
                    ' ANGLES_16BIT scales by 360/65536, so 32768 counts gives 180.0.
                    Case ANGLES_DEGREES
                        If (pubUnits.AnglesX10 = True) And (pubUnits.Radix = RADIX_DECIMAL) And (pubUnits.Angles = ANGLES_DEGREES) Then
                            tempHeadingString = HTMSentence.headingX10
                        Else
                            tempHeadingString = HTMSentence.headingX10
                        End If
                    Case ANGLES_MILS
                        ' The other modes multiply the raw field by their own factor; for example
                        ' headingX10 = 1234 in ANGLES_MILS gives 1234 × 0.05625 = 69.4125, shown
                        ' as 69.4.
                        tempHeadingString = HTMSentence.headingX10 * 0.05625

                    Case ANGLES_MILLIRAD
                        tempHeadingString = HTMSentence.headingX10 * 0.057297469361769854

                    Case ANGLES_16BIT
                        tempHeadingString = (HTMSentence.headingX10 * 0.0054931640625)
                End Select
                ' tempHeadingString holds the number as text through implicit conversion; Val
                ' turns it back into a number so Format can round it to one decimal.
                frmCompass.lblHeading.Text = Format(Val(tempHeadingString), "0.0")

                ' The string is still empty only when no Angles case matched, and then the gauge
                ' is reset to 0 instead of converting empty text.
                If (Trim(tempHeadingString) <> "") Then
                    MagValue = tempHeadingString
                    ' The gauge gets half a unit added, so 90.0 becomes 90.5; readings from 359.5
                    ' to 359.9 are passed unchanged so the addition does not carry them to
                    ' 360.0–360.4.
                    If MagValue >= 359.5 And MagValue <= 359.9 Then
                        frmCompass.AxAirHeading.Value = MagValue
                    Else
                        frmCompass.AxAirHeading.Value = MagValue + 0.5
                    End If
                Else
                    frmCompass.AxAirHeading.Value = 0
                End If '(Trim(tempHeadingString) <> "")
            Else
                ' On a pitch or roll alarm only the heading text is blanked; the colour set above
                ' stays and the gauge is not updated.
                frmCompass.lblHeading.Text = ""
            End If '(tempPitchStatus < 2) And (tempRollStatus < 2)
        End If '(tempMagStatus > 1)


        ' Pitch and roll share one severity: the worse of the two sets the colour of both sets of
        ' labels. An alarm on either shows asterisks for both and leaves the attitude gauge as it
        ' was.
        If tempPitchStatus > 1 Or tempRollStatus > 1 Then
            If frmCompass.lblPitch.Text <> "***" Then

                frmCompass.lblPitch.Text = "***"
                frmCompass.lblRoll.Text = "***"

                frmCompass.lblLabelPitch.ForeColor = System.Drawing.Color.Red
                frmCompass.lblPitch.ForeColor = System.Drawing.Color.Red
                frmCompass.lblPitchDegree.ForeColor = System.Drawing.Color.Red
                frmCompass.lblLabelRoll.ForeColor = System.Drawing.Color.Red
                frmCompass.lblRoll.ForeColor = System.Drawing.Color.Red
                frmCompass.lblRollDegree.ForeColor = System.Drawing.Color.Red

            End If
        Else
            If tempPitchStatus > 0 Or tempRollStatus > 0 Then
                frmCompass.lblLabelPitch.ForeColor = System.Drawing.Color.Yellow
                frmCompass.lblPitch.ForeColor = System.Drawing.Color.Yellow
                frmCompass.lblPitchDegree.ForeColor = System.Drawing.Color.Yellow
                frmCompass.lblLabelRoll.ForeColor = System.Drawing.Color.Yellow
                frmCompass.lblRoll.ForeColor = System.Drawing.Color.Yellow
                frmCompass.lblRollDegree.ForeColor = System.Drawing.Color.Yellow
            Else
                frmCompass.lblLabelPitch.ForeColor = System.Drawing.Color.Navy
                frmCompass.lblPitch.ForeColor = System.Drawing.Color.Navy
                frmCompass.lblPitchDegree.ForeColor = System.Drawing.Color.Navy
                frmCompass.lblLabelRoll.ForeColor = System.Drawing.Color.Navy
                frmCompass.lblRoll.ForeColor = System.Drawing.Color.Navy
                frmCompass.lblRollDegree.ForeColor = System.Drawing.Color.Navy
            End If '(tempPitchStatus > 0 Or tempRollStatus > 0)

            ' The shared string is overwritten for pitch and then for roll. When no case matches
            ' it is still empty, CDbl below fails, and Resume Next skips the assignment, so the
            ' gauge keeps its previous pitch.
            Select Case pubUnits.Angles
                Case ANGLES_DEGREES
                    If (pubUnits.AnglesX10 = True) And (pubUnits.Radix = RADIX_DECIMAL) And (pubUnits.Angles = ANGLES_DEGREES) Then
                        tempHeadingString = HTMSentence.pitchX10
                    Else
                        tempHeadingString = HTMSentence.pitchX10
                    End If
                Case ANGLES_MILS
                    tempHeadingString = HTMSentence.pitchX10 * 0.05625

                Case ANGLES_MILLIRAD
                    tempHeadingString = HTMSentence.pitchX10 * 0.057297469361769854

                Case ANGLES_16BIT
                    tempHeadingString = (HTMSentence.pitchX10 * 0.0054931640625)
            End Select
            ' The label is formatted from the gauge's AHPitch property after it is set, so label
            ' and gauge show the same number.
            frmCompass.AxAirPitchRoll.AHPitch = CDbl(tempHeadingString)
            frmCompass.lblPitch.Text = Format(frmCompass.AxAirPitchRoll.AHPitch, "0.0")

            Select Case pubUnits.Angles
                Case ANGLES_DEGREES
                    If (pubUnits.AnglesX10 = True) And (pubUnits.Radix = RADIX_DECIMAL) And (pubUnits.Angles = ANGLES_DEGREES) Then
                        tempHeadingString = HTMSentence.rollX10
                    Else
                        tempHeadingString = HTMSentence.rollX10
                    End If
                Case ANGLES_MILS
                    tempHeadingString = HTMSentence.rollX10 * 0.05625

                Case ANGLES_MILLIRAD
                    tempHeadingString = HTMSentence.rollX10 * 0.057297469361769854

                Case ANGLES_16BIT
                    tempHeadingString = (HTMSentence.rollX10 * 0.0054931640625)
            End Select

            ' Same pattern as pitch, using rollX10 and the gauge's AHRoll property.
            frmCompass.AxAirPitchRoll.AHRoll = CDbl(tempHeadingString)
            frmCompass.lblRoll.Text = Format(frmCompass.AxAirPitchRoll.AHRoll, "0.0")
        End If '(tempPitchStatus > 1 Or tempRollStatus > 1)
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Blanks the compass form by passing updViewCompass a sentence with zero readings and empty
    ''' status characters; nothing happens unless the compass form is open.
    ''' </summary>
    Public Sub updClearViewCompass()
        On Error Resume Next
        Dim HTMSentence As HTM_TYPE

        If (pubForms And FORM_COMPASS) = FORM_COMPASS Then
            HTMSentence.headingX10 = 0
            HTMSentence.magStatus = ""
            HTMSentence.pitchX10 = 0
            HTMSentence.pitchStatus = ""
            HTMSentence.rollX10 = 0
            HTMSentence.rollStatus = ""
            HTMSentence.dipX10 = 0
            HTMSentence.magH = 0
            updViewCompass(HTMSentence)
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Copies the unit's per-sentence output rates to the NMEA form. In strobe mode each rate label
    ''' shows a dash; otherwise each label is compared numerically with its rate and rewritten only
    ''' when they differ.
    ''' </summary>
    Public Sub updRates()
        If (pubForms And FORM_NMEA) <> FORM_NMEA Then
            Exit Sub
        End If

        On Error Resume Next
        If pubUnits.OperatingMode = MODE_STROBE Then
            frmNMEA.lblHDGUpdateRate.Text = "-"
            frmNMEA.lblXDRUpdateRate.Text = "-"
            frmNMEA.lblHTMUpdateRate.Text = "-"
            frmNMEA.lblRCDUpdateRate.Text = "-"
            frmNMEA.lblHDTUpdateRate.Text = "-"
            frmNMEA.lblCCDUpdateRate.Text = "-"
            frmNMEA.lblNCDUpdateRate.Text = "-"
        Else


            ' The label text is parsed with CDbl for the comparison: a label reading 10 with
            ' HDGRate = 10 is left alone, while HDGRate = 5 replaces it with 5.
            If CDbl(frmNMEA.lblHDGUpdateRate.Text) <> pubUnits.HDGRate Then
                frmNMEA.lblHDGUpdateRate.Text = CStr(pubUnits.HDGRate)
            End If

            ' When J1939 is in use the XDR label is forced to 0 without comparing it against
            ' XDRRate.
            If (pubUnits.UsingJ1939) Then
                frmNMEA.lblXDRUpdateRate.Text = "0"
            ElseIf CDbl(frmNMEA.lblXDRUpdateRate.Text) <> pubUnits.XDRRate Then
                frmNMEA.lblXDRUpdateRate.Text = CStr(pubUnits.XDRRate)
            End If

            If CDbl(frmNMEA.lblRCDUpdateRate.Text) <> pubUnits.RCDRate Then
                frmNMEA.lblRCDUpdateRate.Text = CStr(pubUnits.RCDRate)
            End If

            If CDbl(frmNMEA.lblHDTUpdateRate.Text) <> pubUnits.HDTRate Then
                frmNMEA.lblHDTUpdateRate.Text = CStr(pubUnits.HDTRate)
            End If

            If CDbl(frmNMEA.lblHTMUpdateRate.Text) <> pubUnits.HTMRate Then
                frmNMEA.lblHTMUpdateRate.Text = CStr(pubUnits.HTMRate)
            End If

            If CDbl(frmNMEA.lblCCDUpdateRate.Text) <> pubUnits.CCDRate Then
                frmNMEA.lblCCDUpdateRate.Text = CStr(pubUnits.CCDRate)
            End If

            If CDbl(frmNMEA.lblNCDUpdateRate.Text) <> pubUnits.NCDRate Then
                frmNMEA.lblNCDUpdateRate.Text = CStr(pubUnits.NCDRate)
            End If
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Dispatches one BIN sentence to the block routines whose bits are set in pubUnits.BINFlag, in
    ''' a fixed order: raw tilt, raw mag, raw accel, raw gyro, normalised tilt, normalised mag,
    ''' angles. Several bits may be set at once, and every selected block is drawn from the same
    ''' sentence.
    ''' </summary>
    Public Sub updBIN(ByVal BINSentence As BIN_TYPE)
        On Error Resume Next
        If (pubForms And FORM_BIN) = FORM_BIN Then
            If (pubUnits.BINFlag And BIN_RAWTILT) = BIN_RAWTILT Then
                updBINRawTilt(BINSentence)
            End If
            If (pubUnits.BINFlag And BIN_RAWMAG) = BIN_RAWMAG Then
                updBINRawMag(BINSentence)
            End If
            If (pubUnits.BINFlag And BIN_RAWACCEL) = BIN_RAWACCEL Then
                updBINRawAccel(BINSentence)
            End If
            If (pubUnits.BINFlag And BIN_RAWGYRO) = BIN_RAWGYRO Then
                updBINRawGyro(BINSentence)
            End If
            If (pubUnits.BINFlag And BIN_NORMTILT) = BIN_NORMTILT Then
                updBINNormTilt(BINSentence)
            End If
            If (pubUnits.BINFlag And BIN_NORMMAG) = BIN_NORMMAG Then
                updBINNormMag(BINSentence)
            End If
            If (pubUnits.BINFlag And BIN_ANGLE) = BIN_ANGLE Then
                updBINAngle(BINSentence)
            End If
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Shows the angle block of a BIN sentence. When pubBINAnglesInDegrees is set the angle counts
    ''' are scaled and shown to two decimals, so AngleHeading = 16384 gives about 90.00; otherwise
    ''' the raw counts are shown. MagH and input voltage are always raw, and the ambient temperature
    ''' is divided by 10, so 235 shows as 23.5.
    ''' </summary>
    Public Sub updBINAngle(ByVal BINSentence As BIN_TYPE)
        '8.67 Gauss = 65536, 1 G = 7560
        On Error Resume Next
        Dim ANGLE_MULTIPLIER As Single = 0.005493164    '360 / 65536

        If (pubForms And FORM_BIN) = FORM_BIN Then
            If pubBINAnglesInDegrees = True Then
                frmBIN.lblAngleHeading.Text = Format(BINSentence.AngleHeading * ANGLE_MULTIPLIER, "0.00")
                frmBIN.lblAnglePitch.Text = Format(BINSentence.AnglePitch * ANGLE_MULTIPLIER, "0.00")
                frmBIN.lblAngleRoll.Text = Format(BINSentence.AngleRoll * ANGLE_MULTIPLIER, "0.00")
                frmBIN.lblAngleDip.Text = Format(BINSentence.AngleDip * ANGLE_MULTIPLIER, "0.00")
            Else
                frmBIN.lblAngleHeading.Text = BINSentence.AngleHeading
                frmBIN.lblAnglePitch.Text = BINSentence.AnglePitch
                frmBIN.lblAngleRoll.Text = BINSentence.AngleRoll
                frmBIN.lblAngleDip.Text = BINSentence.AngleDip
            End If
            frmBIN.lblAngleMagH.Text = BINSentence.AngleMagH
            frmBIN.lblAngleInputMv.Text = BINSentence.AngleInputMv
            frmBIN.lblAngleAmbientTemp.Text = Format(BINSentence.AngleAmbientTemp / 10, "0.0")

        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Copies the normalised magnetic values of a BIN sentence to their labels with no scaling.
    ''' </summary>
    Public Sub updBINNormMag(ByVal BINSentence As BIN_TYPE)
        On Error Resume Next
        If (pubForms And FORM_BIN) = FORM_BIN Then
            frmBIN.lblNormMagTiltX.Text = BINSentence.NormMagTiltX
            frmBIN.lblNormMagTiltY.Text = BINSentence.NormMagTiltY
            frmBIN.lblNormMagX.Text = BINSentence.NormMagX
            frmBIN.lblNormMagY.Text = BINSentence.NormMagY
            frmBIN.lblNormMagZ.Text = BINSentence.NormMagZ
            frmBIN.lblNormMagN.Text = BINSentence.NormMagN
            frmBIN.lblNormMagE.Text = BINSentence.NormMagE
            frmBIN.lblNormMagV.Text = BINSentence.NormMagV
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub


    ''' <summary>
    ''' Shows normalised tilt values, scaled by MULTIPLIER when pubBINAnglesInDegrees is set; for
    ''' example NormTiltA = 16384 gives 16384 × 0.001373291 ≈ 22.50. The bridge measurement is never
    ''' scaled.
    ''' </summary>
    Public Sub updBINNormTilt(ByVal BINSentence As BIN_TYPE)
        On Error Resume Next
        Dim MULTIPLIER As Single = 0.001373291  ' 90 / (65536/4)

        If (pubForms And FORM_BIN) = FORM_BIN Then
            If pubBINAnglesInDegrees = True Then
                frmBIN.lblNormTiltA.Text = Format(BINSentence.NormTiltA * MULTIPLIER, "0.00")
                frmBIN.lblNormTiltB.Text = Format(BINSentence.NormTiltB * MULTIPLIER, "0.00")
                frmBIN.lblNormTiltGyroA.Text = Format(BINSentence.NormTiltGyroA * MULTIPLIER, "0.00")
                frmBIN.lblNormTiltGyroB.Text = Format(BINSentence.NormTiltGyroB * MULTIPLIER, "0.00")
            Else
                frmBIN.lblNormTiltA.Text = BINSentence.NormTiltA
                frmBIN.lblNormTiltB.Text = BINSentence.NormTiltB
                frmBIN.lblNormTiltGyroA.Text = BINSentence.NormTiltGyroA
                frmBIN.lblNormTiltGyroB.Text = BINSentence.NormTiltGyroB
            End If
            frmBIN.lblNormTiltBridgeMeas.Text = BINSentence.NormTiltBridgeMeas
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Public Sub updBINRawAccel(ByVal BINSentence As BIN_TYPE)
        On Error Resume Next
    End Sub

    ''' <summary>
    ''' Copies the raw gyro fields to the BIN form. This routine has no DoEvents of its own; when
    ''' called from updBIN, the repaint comes from the DoEvents at the end of the dispatch.
    ''' </summary>
    Public Sub updBINRawGyro(ByVal BINSentence As BIN_TYPE)
        On Error Resume Next
        If (pubForms And FORM_BIN) = FORM_BIN Then
            frmBIN.lblRawGyroA.Text = BINSentence.RawGyroA
            frmBIN.lblRawGyroB.Text = BINSentence.RawGyroB
            frmBIN.lblRawGyroAvref.Text = BINSentence.RawGyroAvref
            frmBIN.lblRawGyroBvref.Text = BINSentence.RawGyroBvref
            frmBIN.lblRawGyroAtemp.Text = BINSentence.RawGyroATemp
            frmBIN.lblRawGyroBtemp.Text = BINSentence.RawGyroBTemp
        End If
    End Sub

    ''' <summary>
    ''' Copies the raw magnetic channels, their per-axis sums and the bridge voltage unchanged to
    ''' the BIN form.
    ''' </summary>
    Public Sub updBINRawMag(ByVal BINSentence As BIN_TYPE)
        On Error Resume Next
        If (pubForms And FORM_BIN) = FORM_BIN Then
            frmBIN.lblRawMagA.Text = BINSentence.RawMagA
            frmBIN.lblRawMagB.Text = BINSentence.RawMagB
            frmBIN.lblRawMagC.Text = BINSentence.RawMagC
            frmBIN.lblRawMagSumA.Text = BINSentence.RawMagSumA
            frmBIN.lblRawMagSumB.Text = BINSentence.RawMagSumB
            frmBIN.lblRawMagSumC.Text = BINSentence.RawMagSumC
            frmBIN.lblRawMagBridgeVoltage.Text = BINSentence.RawMagBridgeVolts
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Copies the raw tilt readings and their reference values unchanged to the BIN form.
    ''' </summary>
    Public Sub updBINRawTilt(ByVal BINSentence As BIN_TYPE)
        On Error Resume Next
        If (pubForms And FORM_BIN) = FORM_BIN Then
            frmBIN.lblRawTiltAp.Text = BINSentence.RawTiltAp
            frmBIN.lblRawTiltAm.Text = BINSentence.RawTiltAm
            frmBIN.lblRawTiltBp.Text = BINSentence.RawTiltBp
            frmBIN.lblRawTiltBm.Text = BINSentence.RawTiltBm
            frmBIN.lblRawTiltRefAp.Text = BINSentence.RawTiltRefAp
            frmBIN.lblRawTiltRefAm.Text = BINSentence.RawTiltRefAm
            frmBIN.lblRawTiltRefBp.Text = BINSentence.RawTiltRefBp
            frmBIN.lblRawTiltRefBm.Text = BINSentence.RawTiltRefBm

        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Brings the BIN form in line with the unit: the rate label is rewritten only when it differs
    ''' from BINRate, and each block checkbox is set to match its bit in BINFlag.
    ''' </summary>
    Public Sub updBINRate()

        If (pubForms And FORM_BIN) <> FORM_BIN Then
            Exit Sub
        End If

        On Error Resume Next
        ' CDbl parses the label, so a label showing 10 with BINRate = 10 is left as it is.
        If CDbl(frmBIN.lblUpdateRate.Text) <> pubUnits.BINRate Then
            frmBIN.lblUpdateRate.Text = CStr(pubUnits.BINRate)
        End If

        ' pubSkipClick stays True while the checkboxes are changed in code and is cleared after
        ' the last one, so other code can tell these changes from user clicks. With Resume Next
        ' active, a failing line in between does not stop the flag from being reset.
        pubSkipClick = True

        If (pubUnits.BINFlag And BIN_RAWTILT) = BIN_RAWTILT Then
            frmBIN.chkRawTilt.Checked = True
        Else
            frmBIN.chkRawTilt.Checked = False
        End If
        ' Tag keeps the state just applied from BINFlag, next to the live Checked property.
        frmBIN.chkRawTilt.Tag = frmBIN.chkRawTilt.Checked

        If (pubUnits.BINFlag And BIN_RAWMAG) = BIN_RAWMAG Then
            frmBIN.chkRawMag.Checked = True
        Else
            frmBIN.chkRawMag.Checked = False
        End If
        frmBIN.chkRawMag.Tag = frmBIN.chkRawMag.Checked

        If (pubUnits.BINFlag And BIN_RAWGYRO) = BIN_RAWGYRO Then
            frmBIN.chkRawGyro.Checked = True
        Else
            frmBIN.chkRawGyro.Checked = False
        End If
        frmBIN.chkRawGyro.Tag = frmBIN.chkRawGyro.Checked

        If (pubUnits.BINFlag And BIN_NORMTILT) = BIN_NORMTILT Then
            frmBIN.chkNormTilt.Checked = True
        Else
            frmBIN.chkNormTilt.Checked = False
        End If
        frmBIN.chkNormTilt.Tag = frmBIN.chkNormTilt.Checked

        If (pubUnits.BINFlag And BIN_NORMMAG) = BIN_NORMMAG Then
            frmBIN.chkNormMag.Checked = True
        Else
            frmBIN.chkNormMag.Checked = False
        End If
        frmBIN.chkNormMag.Tag = frmBIN.chkNormMag.Checked

        If (pubUnits.BINFlag And BIN_ANGLE) = BIN_ANGLE Then
            frmBIN.chkAngle.Checked = True
        Else
            frmBIN.chkAngle.Checked = False
        End If
        frmBIN.chkAngle.Tag = frmBIN.chkAngle.Checked
        pubSkipClick = False

        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Dispatches a BNR sentence. Unlike updBIN, the blocks are chosen by the has* properties of
    ''' pubCompass.mBNR, not by pubUnits.BNRFlag, which updBNRRate uses for the checkboxes.
    ''' </summary>
    Public Sub updBNR(ByVal BNRSentence As BNR_TYPE)
        On Error Resume Next
        If (pubForms And FORM_BNR) = FORM_BNR Then
            If pubCompass.mBNR.hasMixData Then
                updBNRMixData(BNRSentence)
            End If
            If pubCompass.mBNR.hasRawGyroData Then
                updBNRRawGyro(BNRSentence)
            End If
            If pubCompass.mBNR.hasRawAccelData Then
                ' Raw accelerometer data goes through the raw tilt routine, whose labels include
                ' the accelerometer axes.
                updBNRRawTilt(BNRSentence)
            End If
            If pubCompass.mBNR.hasRawMagData Then
                updBNRRawMag(BNRSentence)
            End If
            If pubCompass.mBNR.hasNormTiltData Then
                updBNRNormTilt(BNRSentence)
            End If
            If pubCompass.mBNR.hasNormMagData Then
                updBNRNormMag(BNRSentence)
            End If
            If pubCompass.mBNR.hasIMUdata Then
                updBNRIMU(BNRSentence)
            End If
            If pubCompass.mBNR.hasCompassData Then
                updBNRCompass(BNRSentence)
            End If
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Copies the IMU block's current accelerometer, magnetometer, gyro and tilt values to labels
    ''' without scaling.
    ''' </summary>
    Public Sub updBNRIMU(ByVal BNRSentence As BNR_TYPE)
        On Error Resume Next
        If (pubForms And FORM_BNR) = FORM_BNR Then
            frmBNR.lblIMUAccelXNow.Text = BNRSentence.IMUAccelXNow
            frmBNR.lblIMUAccelYNow.Text = BNRSentence.IMUAccelYNow
            frmBNR.lblIMUAccelZNow.Text = BNRSentence.IMUAccelZNow

            frmBNR.lblIMUMagXNow.Text = BNRSentence.IMUMagXNow
            frmBNR.lblIMUMagYNow.Text = BNRSentence.IMUMagYNow
            frmBNR.lblIMUMagZNow.Text = BNRSentence.IMUMagZNow

            frmBNR.lblIMUGyroXNow.Text = BNRSentence.IMUGyroXNow
            frmBNR.lblIMUGyroYNow.Text = BNRSentence.IMUGyroYNow
            frmBNR.lblIMUGyroZNow.Text = BNRSentence.IMUGyroZNow


            frmBNR.lblIMUeTiltXNow.Text = BNRSentence.IMUeTiltXNow
            frmBNR.lblIMUeTiltYNow.Text = BNRSentence.IMUeTiltYNow

        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Shows the normalised tilt block. Only the three angles are scaled when pubBNRAnglesInDegrees
    ''' is set, so NormTiltAnglePNow = -8192 gives about -45.00; the accelerometer, gyro and tilt
    ''' values are always raw.
    ''' </summary>
    Public Sub updBNRNormTilt(ByVal BNRSentence As BNR_TYPE)
        On Error Resume Next

        Dim ANGLE_MULTIPLIER As Single = 0.005493164 '360 / 65536

        If (pubForms And FORM_BNR) = FORM_BNR Then

            frmBNR.lblNormTiltAccelXNow.Text = BNRSentence.NormTiltAccelXNow
            frmBNR.lblNormTiltAccelYNow.Text = BNRSentence.NormTiltAccelYNow
            frmBNR.lblNormTiltAccelZNow.Text = BNRSentence.NormTiltAccelZNow

            frmBNR.lblNormTiltGyroXNow.Text = BNRSentence.NormTiltGyroXNow
            frmBNR.lblNormTiltGyroYNow.Text = BNRSentence.NormTiltGyroYNow
            frmBNR.lblNormTiltGyroZNow.Text = BNRSentence.NormTiltGyroZNow


            If pubBNRAnglesInDegrees Then
                frmBNR.lblNormTiltAnglePNow.Text = Format(BNRSentence.NormTiltAnglePNow * ANGLE_MULTIPLIER, "0.00")
                frmBNR.lblNormTiltAngleRNow.Text = Format(BNRSentence.NormTiltAngleRNow * ANGLE_MULTIPLIER, "0.00")
                frmBNR.lblNormTiltAngleHNow.Text = Format(BNRSentence.NormTiltAngleHNow * ANGLE_MULTIPLIER, "0.00")
            Else
                frmBNR.lblNormTiltAnglePNow.Text = BNRSentence.NormTiltAnglePNow
                frmBNR.lblNormTiltAngleRNow.Text = BNRSentence.NormTiltAngleRNow
                frmBNR.lblNormTiltAngleHNow.Text = BNRSentence.NormTiltAngleHNow
            End If

            frmBNR.lblNormTilteTiltXNow.Text = BNRSentence.NormTilteTiltXNow
            frmBNR.lblNormTilteTiltYNow.Text = BNRSentence.NormTilteTiltYNow

        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Same pattern for the normalised magnetic block: the vector components stay raw, and only the
    ''' pitch, roll and heading angles are scaled in degrees mode.
    ''' </summary>
    Public Sub updBNRNormMag(ByVal BNRSentence As BNR_TYPE)
        On Error Resume Next

        Dim ANGLE_MULTIPLIER As Single = 0.005493164 '360 / 65536

        If (pubForms And FORM_BNR) = FORM_BNR Then


            frmBNR.lblNormMagX.Text = BNRSentence.NormMagX
            frmBNR.lblNormMagY.Text = BNRSentence.NormMagY
            frmBNR.lblNormMagZ.Text = BNRSentence.NormMagZ

            frmBNR.lblNormMagN.Text = BNRSentence.NormMagN
            frmBNR.lblNormMagE.Text = BNRSentence.NormMagE
            frmBNR.lblNormMagV.Text = BNRSentence.NormMagV

            If pubBNRAnglesInDegrees Then
                frmBNR.lblNormMagAngleP.Text = Format(BNRSentence.NormMagAngleP * ANGLE_MULTIPLIER, "0.00")
                frmBNR.lblNormMagAngleR.Text = Format(BNRSentence.NormMagAngleR * ANGLE_MULTIPLIER, "0.00")
                frmBNR.lblNormMagAngleH.Text = Format(BNRSentence.NormMagAngleH * ANGLE_MULTIPLIER, "0.00")
            Else
                frmBNR.lblNormMagAngleP.Text = BNRSentence.NormMagAngleP
                frmBNR.lblNormMagAngleR.Text = BNRSentence.NormMagAngleR
                frmBNR.lblNormMagAngleH.Text = BNRSentence.NormMagAngleH
            End If
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub


    ''' <summary>
    ''' Copies the raw magnetic channels, their sums and the bridge measurement unchanged to the BNR
    ''' form.
    ''' </summary>
    Public Sub updBNRRawMag(ByVal BNRSentence As BNR_TYPE)
        On Error Resume Next
        If (pubForms And FORM_BNR) = FORM_BNR Then

            frmBNR.lblRawMagA.Text = BNRSentence.RawMagA
            frmBNR.lblRawMagB.Text = BNRSentence.RawMagB
            frmBNR.lblRawMagC.Text = BNRSentence.RawMagC

            frmBNR.lblRawMagSumA.Text = BNRSentence.RawMagSumA
            frmBNR.lblRawMagSumB.Text = BNRSentence.RawMagSumB
            frmBNR.lblRawMagSumC.Text = BNRSentence.RawMagSumC
            frmBNR.lblRawMagBridgeMeas.Text = BNRSentence.RawMagBridgeMeas

        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub


    ''' <summary>
    ''' Copies raw gyro values, per-axis temperatures, current readings and the bridge value
    ''' unchanged.
    ''' </summary>
    Public Sub updBNRRawGyro(ByVal BNRSentence As BNR_TYPE)
        On Error Resume Next
        If (pubForms And FORM_BNR) = FORM_BNR Then

            frmBNR.lblRawGyroA.Text = BNRSentence.RawGyroA
            frmBNR.lblRawGyroB.Text = BNRSentence.RawGyroB
            frmBNR.lblRawGyroC.Text = BNRSentence.RawGyroC

            frmBNR.lblRawGyroATemp.Text = BNRSentence.RawGyroATemp
            frmBNR.lblRawGyroBTemp.Text = BNRSentence.RawGyroBTemp
            frmBNR.lblRawGyroCTemp.Text = BNRSentence.RawGyroCTemp

            frmBNR.lblRawGyroANow.Text = BNRSentence.RawGyroANow
            frmBNR.lblRawGyroBNow.Text = BNRSentence.RawGyroBNow
            frmBNR.lblRawGyroCNow.Text = BNRSentence.RawGyroCNow
            frmBNR.lblRawGyroBridge.Text = BNRSentence.RawGyroBridge
        End If

        System.Windows.Forms.Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Copies the raw accelerometer axes and temperature, then the raw tilt and reference readings,
    ''' bridge and temperature gain, all unchanged.
    ''' </summary>
    Public Sub updBNRRawTilt(ByVal BNRSentence As BNR_TYPE)
        On Error Resume Next
        If (pubForms And FORM_BNR) = FORM_BNR Then

            frmBNR.lblRawTiltAccelA.Text = BNRSentence.RawTiltAccelA
            frmBNR.lblRawTiltAccelB.Text = BNRSentence.RawTiltAccelB
            frmBNR.lblRawTiltAccelC.Text = BNRSentence.RawTiltAccelC
            frmBNR.lblRawTiltAccelTemp.Text = BNRSentence.RawTiltAccelTemp

            frmBNR.lblRawTiltAp.Text = BNRSentence.RawTiltAp
            frmBNR.lblRawTiltAm.Text = BNRSentence.RawTiltAm
            frmBNR.lblRawTiltBp.Text = BNRSentence.RawTiltBp
            frmBNR.lblRawTiltBm.Text = BNRSentence.RawTiltBm
            frmBNR.lblRawTiltRefAp.Text = BNRSentence.RawTiltRefAp
            frmBNR.lblRawTiltRefAm.Text = BNRSentence.RawTiltRefAm
            frmBNR.lblRawTiltRefBp.Text = BNRSentence.RawTiltRefBp
            frmBNR.lblRawTiltRefBm.Text = BNRSentence.RawTiltRefBm
            frmBNR.lblRawTiltBridge.Text = BNRSentence.RawTiltBridge
            frmBNR.lblRawTiltTempGain.Text = BNRSentence.RawTiltTempGain
        End If

        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Shows the mixed-data block grouped by axis: tilt, accelerometer and gyro values go out raw,
    ''' and the pitch, roll and heading angles are scaled to degrees only when pubBNRAnglesInDegrees
    ''' is set.
    ''' </summary>
    Public Sub updBNRMixData(ByVal BNRSentence As BNR_TYPE)
        On Error Resume Next

        Dim ANGLE_MULTIPLIER As Single = 0.005493164 '360/65536

        If (pubForms And FORM_BNR) = FORM_BNR Then

            frmBNR.lblMixDataeTiltXNow.Text = BNRSentence.MixDataeTiltXNow
            frmBNR.lblMixDataAccelX.Text = BNRSentence.MixDataAccelX
            frmBNR.lblMixDataGyroXNow.Text = BNRSentence.MixDataGyroXNow
            frmBNR.lblMixDataGyroP.Text = BNRSentence.MixDataGyroP

            If pubBNRAnglesInDegrees Then
                frmBNR.lblMixDataAnglePNow.Text = Format(BNRSentence.MixDataAngleP * ANGLE_MULTIPLIER, "0.00")
            Else
                frmBNR.lblMixDataAnglePNow.Text = BNRSentence.MixDataAngleP
            End If

            frmBNR.lblMixDataeTiltYNow.Text = BNRSentence.MixDataeTiltYNow
            frmBNR.lblMixDataAccelY.Text = BNRSentence.MixDataAccelY
            frmBNR.lblMixDataGyroYNow.Text = BNRSentence.MixDataGyroYNow
            frmBNR.lblMixDataGyroR.Text = BNRSentence.MixDataGyroR

            If pubBNRAnglesInDegrees Then
                frmBNR.lblMixDataAngleRNow.Text = Format(BNRSentence.MixDataAngleR * ANGLE_MULTIPLIER, "0.00")
            Else
                frmBNR.lblMixDataAngleRNow.Text = BNRSentence.MixDataAngleR
            End If
            frmBNR.lblMixDataAngleR.Text = BNRSentence.MixDataeTiltY
            frmBNR.lblMixDataAccelZ.Text = BNRSentence.MixDataAccelZ
            frmBNR.lblMixDataGyroZNow.Text = BNRSentence.MixDataGyroZNow
            frmBNR.lblMixDataGyroZ.Text = BNRSentence.MixDataGyroH
            If pubBNRAnglesInDegrees Then
                frmBNR.lblMixDataHeading.Text = Format(BNRSentence.MixDataAngleH * ANGLE_MULTIPLIER, "0.00")
            Else
                frmBNR.lblMixDataHeading.Text = BNRSentence.MixDataAngleH
            End If
            frmBNR.lblMixDataStatusFlags.Text = BNRSentence.MixDataStatusFlags

        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Shows the compass block. Heading, pitch, roll, incline and dip are scaled in degrees mode,
    ''' so CompassHeading = 32768 gives about 180.00. The magnitudes, input voltage, temperature and
    ''' gyro values are always shown raw.
    ''' </summary>
    Public Sub updBNRCompass(ByVal BNRSentence As BNR_TYPE)
        On Error Resume Next
        Dim ANGLE_MULTIPLIER As Single = 0.005493164 '360 x (1/65536)

        If (pubForms And FORM_BNR) = FORM_BNR Then

            If pubBNRAnglesInDegrees = True Then
                frmBNR.lblCompassHeading.Text = Format(BNRSentence.CompassHeading * ANGLE_MULTIPLIER, "0.00")
                frmBNR.lblCompassPitch.Text = Format(BNRSentence.CompassPitch * ANGLE_MULTIPLIER, "0.00")
                frmBNR.lblCompassRoll.Text = Format(BNRSentence.CompassRoll * ANGLE_MULTIPLIER, "0.00")
                frmBNR.lblCompassIncline.Text = Format(BNRSentence.CompassIncline * ANGLE_MULTIPLIER, "0.00")
                frmBNR.lblCompassDip.Text = Format(BNRSentence.CompassDip * ANGLE_MULTIPLIER, "0.00")
            Else
                frmBNR.lblCompassHeading.Text = BNRSentence.CompassHeading
                frmBNR.lblCompassPitch.Text = BNRSentence.CompassPitch
                frmBNR.lblCompassRoll.Text = BNRSentence.CompassRoll
                frmBNR.lblCompassIncline.Text = BNRSentence.CompassIncline
                frmBNR.lblCompassDip.Text = BNRSentence.CompassDip
            End If

            frmBNR.lblCompassMagH.Text = BNRSentence.CompassMagH
            frmBNR.lblCompassMagTotal.Text = BNRSentence.CompassMagTotal
            frmBNR.lblCompassAccelTotal.Text = BNRSentence.CompassAccelTotal
            frmBNR.lblCompassInput_mV.Text = BNRSentence.CompassInput_mV
            frmBNR.lblCompassAmbientTemp.Text = BNRSentence.CompassAmbientTemp
            frmBNR.lblCompassGyroP.Text = BNRSentence.CompassGyroP
            frmBNR.lblCompassGyroR.Text = BNRSentence.CompassGyroR
            frmBNR.lblCompassGyroH.Text = BNRSentence.CompassGyroH

        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Works like updBINRate for the BNR form: the rate label is compared with BNRRate, and eight
    ''' checkboxes are set from the BNRFlag bits, with pubSkipClick raised during the changes and
    ''' each Tag recording the applied state.
    ''' </summary>
    Public Sub updBNRRate()
        If (pubForms And FORM_BNR) <> FORM_BNR Then
            Exit Sub
        End If

        On Error Resume Next
        If CDbl(frmBNR.lblUpdateRate.Text) <> pubUnits.BNRRate Then
            frmBNR.lblUpdateRate.Text = CStr(pubUnits.BNRRate)
        End If

        pubSkipClick = True
        If (pubUnits.BNRFlag And BNR_COMPASS) = BNR_COMPASS Then
            frmBNR.chkCompass.Checked = True
        Else
            frmBNR.chkCompass.Checked = False
        End If
        frmBNR.chkCompass.Tag = frmBNR.chkCompass.Checked

        If (pubUnits.BNRFlag And BNR_IMU) = BNR_IMU Then
            frmBNR.chkIMU.Checked = True
        Else
            frmBNR.chkIMU.Checked = False
        End If
        frmBNR.chkIMU.Tag = frmBNR.chkIMU.Checked

        If (pubUnits.BNRFlag And BNR_NORMMAG) = BNR_NORMMAG Then
            frmBNR.chkNormMag.Checked = True
        Else
            frmBNR.chkNormMag.Checked = False
        End If
        frmBNR.chkNormMag.Tag = frmBNR.chkNormMag.Checked

        If (pubUnits.BNRFlag And BNR_NORMTILT) = BNR_NORMTILT Then
            frmBNR.chkNormTilt.Checked = True
        Else
            frmBNR.chkNormTilt.Checked = False
        End If
        frmBNR.chkNormTilt.Tag = frmBNR.chkNormTilt.Checked


        If (pubUnits.BNRFlag And BNR_RAWMAG) = BNR_RAWMAG Then
            frmBNR.chkRawMag.Checked = True
        Else
            frmBNR.chkRawMag.Checked = False
        End If
        frmBNR.chkRawMag.Tag = frmBNR.chkRawMag.Checked

        If (pubUnits.BNRFlag And BNR_RAWTILT) = BNR_RAWTILT Then
            frmBNR.chkRawTilt.Checked = True
        Else
            frmBNR.chkRawTilt.Checked = False
        End If
        frmBNR.chkRawTilt.Tag = frmBNR.chkRawTilt.Checked

        If (pubUnits.BNRFlag And BNR_RAWGYRO) = BNR_RAWGYRO Then
            frmBNR.chkRawGyro.Checked = True
        Else
            frmBNR.chkRawGyro.Checked = False
        End If
        frmBNR.chkRawGyro.Tag = frmBNR.chkRawGyro.Checked

        If (pubUnits.BNRFlag And BNR_MIXDATA) = BNR_MIXDATA Then
            frmBNR.chkMixData.Checked = True
        Else
            frmBNR.chkMixData.Checked = False
        End If
        frmBNR.chkMixData.Tag = frmBNR.chkMixData.Checked
        pubSkipClick = False

        System.Windows.Forms.Application.DoEvents()
    End Sub

End Module
