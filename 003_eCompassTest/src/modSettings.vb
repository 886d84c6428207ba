' Reads and writes compass settings through comReadParam, comReadRate and comWriteRate, and
' mirrors the results into the shared pubUnits record that the settings forms display.
' propGetAngles works out the angle unit from three flag parameters. propGetUpdateRates pulls each
' sentence rate from the device, and propSetUpdateRates pushes only changed, non-negative rates
' and then calls updRates. propRefresh sends a repaint to the handler for one settings tab. Each
' routine uses On Error Resume Next, so runtime errors fall through to the next statement and
' failure is signalled only through the Boolean results.
Option Strict Off
Option Explicit On

Imports Compass

Partial Module modSettings
    Public Function propGetAngles() As Boolean

        Dim valid, invalid As String
        Dim value As Long

        On Error Resume Next

        ' 16-bit angles stay in effect when none of the three flags reads as 1.
        pubUnits.Angles = ANGLES_16BIT

        invalid = ""
        valid = ""

        ' A failed read returns False with pubUnits.Angles possibly already changed by earlier
        ' flags.
        If Not comReadParam(eTNT_ID.ID_fAnglesInMilliRad, "Error reading Angles In Millirad value", value) Then Exit Function
        If value = 1 Then
            pubUnits.Angles = ANGLES_MILLIRAD
            valid = "Millirad = 1"
        End If

        If Not comReadParam(eTNT_ID.ID_fAnglesInMils, "Error reading Angles In Mils value", value) Then Exit Function
        If value = 1 Then
            ' Flags are read in the order millirad, mils, degrees, and the last one set wins. If
            ' millirad and degrees are both 1, Angles ends as degrees, invalid is "Degrees" and
            ' valid is "Degrees = 1, Millirad = 1".
            If pubUnits.Angles <> ANGLES_16BIT Then invalid = "Mils"
            pubUnits.Angles = ANGLES_MILS
            ' Prepending lists the set flags in reverse read order, with a comma only between
            ' entries.
            If valid <> "" Then valid = ", " & valid
            valid = "Mils = 1" & valid
        End If

        If Not comReadParam(eTNT_ID.ID_fAnglesInDegrees, "Error reading Angles In Degrees value", value) Then Exit Function
        If value = 1 Then
            If pubUnits.Angles <> ANGLES_16BIT Then invalid = "Degrees"
            pubUnits.Angles = ANGLES_DEGREES
            If valid <> "" Then valid = ", " & valid
            valid = "Degrees = 1" & valid
        End If

        If invalid <> "" Then
            If (pubForms And FORM_EXTENDEDPROPERTIES) = FORM_EXTENDEDPROPERTIES Then
                ' While the extended properties form is updating angles, the conflict is accepted
                ' silently and the function still returns True.
                If frmExtendedProperties.UpdatingAngles Then
                    propGetAngles = True
                    Exit Function
                End If
            End If
            Dim temp As String
            ' Builds a two-line message, for example "Invalid Angles value:  Mils = 1, Millirad =
            ' 1" followed by "Defaulting to Mils".
            temp = "Invalid Angles value:  " & valid & vbNewLine
            temp = temp & "Defaulting to " & invalid

            mainReportError(temp, "", REPORT_ERROR)
        End If

        propGetAngles = True

    End Function

    Public Function propGetUpdateRates() As Boolean

        Dim value As Long
        Dim holdCursor As Cursor

        On Error Resume Next

        ' The cursor is saved here and restored at Leave on both the success and failure paths.
        holdCursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The first failed read jumps to Leave, leaving the result False; that rate and the later
        ' ones keep their previous pubUnits values.
        If Not comReadRate(eNmeaType.QUERY_CCD, "Error reading CCD Rate", value) Then GoTo Leave
        pubUnits.CCDRate = value

        If Not comReadRate(eNmeaType.QUERY_HDG, "Error reading HDG Rate", value) Then GoTo Leave
        pubUnits.HDGRate = value

        If Not comReadRate(eNmeaType.QUERY_HDT, "Error reading HDT Rate", value) Then GoTo Leave
        pubUnits.HDTRate = value

        If Not comReadRate(eNmeaType.QUERY_HTM, "Error reading HTM Rate", value) Then GoTo Leave
        pubUnits.HTMRate = value

        If Not comReadRate(eNmeaType.QUERY_NCD, "Error reading NCD Rate", value) Then GoTo Leave
        pubUnits.NCDRate = value

        If Not comReadRate(eNmeaType.QUERY_RCD, "Error reading RCD Rate", value) Then GoTo Leave
        pubUnits.RCDRate = value

        If Not comReadRate(eNmeaType.QUERY_XDR, "Error reading XDR Rate", value) Then GoTo Leave
        pubUnits.XDRRate = value

        ' BIN is only queried on gyro units and BNR only on AV units, so on other units those
        ' fields are not touched.
        If pubUnits.IsGyro Then
            If Not comReadRate(eNmeaType.QUERY_BIN, "Error reading BIN Rate", value) Then GoTo Leave
            pubUnits.BINRate = value
        End If

        If pubUnits.IsAV Then
            If Not comReadRate(eNmeaType.QUERY_BNR, "Error reading BNR Rate", value) Then GoTo Leave
            pubUnits.BNRRate = value
        End If

        propGetUpdateRates = True

Leave:

        System.Windows.Forms.Cursor.Current = holdCursor

    End Function

    Public Function propSetUpdateRates(ByVal CCDRate As Long, ByVal HDGRate As Long, ByVal HDTRate As Long, ByVal HTMRate As Long, ByVal NCDRate As Long, ByVal RCDRate As Long, ByVal XDRRate As Long, ByVal BINRate As Long, ByVal BNRRate As Long) As Boolean

        ' This allows us to disable certain update rates if needed.

        On Error Resume Next

        ' A negative argument leaves that rate alone, and an equal value skips the write. pubUnits
        ' changes only after a successful write, so it keeps matching the device.
        If CCDRate >= 0 And CCDRate <> pubUnits.CCDRate Then
            If comWriteRate(eNmeaType.QUERY_CCD, "Error reading CCD Rate", CCDRate) Then pubUnits.CCDRate = CCDRate
        End If

        If HDGRate >= 0 And HDGRate <> pubUnits.HDGRate Then
            If comWriteRate(eNmeaType.QUERY_HDG, "Error reading HDG Rate", HDGRate) Then pubUnits.HDGRate = HDGRate
        End If

        If HDTRate >= 0 And HDTRate <> pubUnits.HDTRate Then
            If comWriteRate(eNmeaType.QUERY_HDT, "Error reading HDT Rate", HDTRate) Then pubUnits.HDTRate = HDTRate
        End If

        If HTMRate >= 0 And HTMRate <> pubUnits.HTMRate Then
            If comWriteRate(eNmeaType.QUERY_HTM, "Error reading HTM Rate", HTMRate) Then pubUnits.HTMRate = HTMRate
        End If

        If NCDRate >= 0 And NCDRate <> pubUnits.NCDRate Then
            If comWriteRate(eNmeaType.QUERY_NCD, "Error reading NCD Rate", NCDRate) Then pubUnits.NCDRate = NCDRate
        End If

        If RCDRate >= 0 And RCDRate <> pubUnits.RCDRate Then
            If comWriteRate(eNmeaType.QUERY_RCD, "Error reading RCD Rate", RCDRate) Then pubUnits.RCDRate = RCDRate
        End If

        If XDRRate >= 0 And XDRRate <> pubUnits.XDRRate Then
            If comWriteRate(eNmeaType.QUERY_XDR, "Error reading XDR Rate", XDRRate) Then pubUnits.XDRRate = XDRRate
        End If

        ' BINRate and BNRRate are ignored unless the unit type supports them, whatever value the
        ' caller passes.
        If pubUnits.IsGyro Then
            If BINRate >= 0 And BINRate <> pubUnits.BINRate Then
                If comWriteRate(eNmeaType.QUERY_BIN, "Error reading BIN Rate", BINRate) Then pubUnits.BINRate = BINRate
            End If
        End If

        If pubUnits.IsAV Then
            If BNRRate >= 0 And BNRRate <> pubUnits.BNRRate Then
                If comWriteRate(eNmeaType.QUERY_BNR, "Error reading BNR Rate", BNRRate) Then pubUnits.BNRRate = BNRRate
            End If
        End If

        ' updRates runs even when some writes failed, and the function returns True regardless.
        updRates()

        propSetUpdateRates = True

    End Function

    Public Sub propRefresh(ByVal TabIndex As Integer, ByVal ReadValues As Integer)

        ' Repaints each of the options

        On Error Resume Next

        ' See if properties form is loaded
        If (pubForms And FORM_SETTINGS) <> FORM_SETTINGS Then Exit Sub

        ' Each known tab gets the same TabIndex and ReadValues. Any other index only produces an
        ' error report and nothing is repainted.
        Select Case TabIndex
            Case SETTINGS_GENERALTAB
                propRefreshGeneralTab(TabIndex, ReadValues)
            Case SETTINGS_TILTTAB
                propRefreshTiltTab(TabIndex, ReadValues)
            Case SETTINGS_MAGNETICTAB
                propRefreshMagneticTab(TabIndex, ReadValues)
            Case SETTINGS_SERIALTAB
                propRefreshSerialTab(TabIndex, ReadValues)
            Case Else
                mainReportError("Invalid Settings tab", "TabIndex = " & CStr(TabIndex), REPORT_ERROR)
        End Select

    End Sub

End Module
