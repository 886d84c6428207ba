Option Strict Off
Option Explicit On

Imports System.IO
Imports Compass

' modComm: talks to the compass through pubCompass (CompassCom) and pubCnmea (CNmea), and records
' received sentences to the CSV files of pubRecord.
Module modComm

    ''' <summary>
    ''' Lock shared by comRecordOn, comRecordOff, comRecord and comRecordGroup. comRecordDone runs
    ''' while the lock is held and may call comRecordOff, which takes it again; SyncLock on the same
    ''' thread re-enters without blocking.
    ''' </summary>
    Private comRecordLock As New Object

    ' Opens the port (OpenPort) at pubCommPort/pubBaudIndex, hooks the log handlers to the CNmea
    ' events and reads the attached unit into pubUnits. Silent only logs the errors.
    Public Function comInit(ByVal OpenPort As Boolean, ByVal Silent As Boolean) As Boolean
        Dim res As eReqStatus
        Dim value As Long
        Dim msgType As Integer = REPORT_ERROR

        ' Silent only changes how the early port and communication failures are reported. Later
        ' reads with their own message text still report as errors.
        If Silent Then msgType = REPORT_SILENT
        Cursor.Current = Cursors.WaitCursor
        ' Cleared first so that every early Return leaves the unit marked unknown. It is set True
        ' only at the end of the function.
        pubUnits.Valid = False

        If OpenPort Then
            ' The baud rate is set only for a wired link; the port is set in both cases.
            If Not pubUsingWireless Then pubCompass.SetCommBaud(pubBaudRates(pubBaudIndex).Rate)
            pubCompass.SetCommPort(CShort(pubCommPort))
        End If
        frmLog.comGetLog(True)
        ' The port counts as open only when both a CNmea object exists and the port was set.
        ' Otherwise the function returns False with pubUnits.Valid still False.
        If pubCompass.NmeaObj Is Nothing OrElse Not pubCompass.CommPortSet Then
            mainReportError("Unable to open port COM" & CStr(pubCommPort) & ".", "", msgType)
            Return False
        End If

        ' CompassCom makes a new CNmea when its NmeaObj was cleared.
        If Not pubCnmea Is pubCompass.NmeaObj Then
            pubCnmea = pubCompass.NmeaObj
            pubHaveHandlers = False
        End If
        ' The flag keeps handlers from being attached twice to the same object, which would
        ' deliver every event to the log form twice.
        If Not pubHaveHandlers Then
            comAddHandlers()
            pubHaveHandlers = True
        End If
        ' Sentence logging is on only when the LOG_SENTENCES bit is set in pubLogCode.
        pubCompass.SetLogAll(CBool(pubLogCode And LOG_SENTENCES))

        ' In this mode the function returns True without identifying the unit, so pubUnits.Valid
        ' stays False.
        If pubCDOnly Then Return True

        ' The firmware request is the first exchange with the unit; its failure is taken to mean
        ' that no compass answers on the port.
        res = pubCompass.GetFirmwareVersion()
        frmLog.comGetLog(True)
        If res <> eReqStatus.TUNE_SUCCESS Then
            mainReportError("Unable to communicate with the compass on port COM" & CStr(pubCommPort) & ".", "Error:  " & res.ToString, msgType)
            Return False
        End If
        ' The serial number is the only parameter read whose failure aborts the function. Its
        ' message text is not empty, so comSucceeded reports it as an error even when Silent is
        ' set.
        If Not comReadParam(eTNT_ID.ID_wUnitSerialNum, "Error reading serial number of unit", value) Then Return False
        pubUnits.SerialNum = CStr(value)
        pubUnits.IDString = Trim(pubCompass.CompassName & " " & pubCompass.FirmwareID)
        pubUnits.Rev = pubCompass.FirmwareRev
        pubUnits.IsGyro = pubCompass.IsGyroType
        pubUnits.IsAV = pubCompass.IsAVtype
        pubUnits.IsExtendedTilt = pubCompass.IsExtendedTilt
        pubUnits.IMUMode = pubCnmea.IsIMUmode

        ' Preset so that a failed read shows an unknown mode. The other fields below keep their
        ' previous values when their read fails.
        pubUnits.OperatingMode = MODE_UNKNOWN
        If comReadParam(eTNT_ID.ID_fRunStop, "", value) Then pubUnits.OperatingMode = CInt(value)
        If comReadParam(eTNT_ID.ID_fDecimalHex, "", value) Then pubUnits.Radix = CInt(value)
        If comReadParam(eTNT_ID.ID_cStrobeModeCount, "", value) Then pubUnits.StrobeModeCount = value
        If comReadParam(eTNT_ID.ID_cStrobeIgnoreCount, "", value) Then pubUnits.StrobeIgnoreCount = value
        If comReadParam(eTNT_ID.ID_wMagZreference, "", value) Then pubUnits.VRef = value
        ' A flag that cannot be read counts as False; see comReadFlag.
        pubUnits.UsingJ1939 = comReadFlag(ID_UsingJ1939)
        ' These parameters are read only for gyro or AV units. For other units the fields keep
        ' whatever values they already had.
        If pubUnits.IsGyro Or pubUnits.IsAV Then
            pubUnits.GyrosInstalled = comReadFlag(eTNT_ID.ID_fGyrosInstalled)
            pubUnits.OnboardCalibration = comReadFlag(eTNT_ID.ID_fOnBoardMagCal)
            If comReadParam(eTNT_ID.ID_cBinFlags, "", value) Then pubUnits.BINFlag = value
        End If
        If pubUnits.IsAV Then
            pubUnits.GyroPRInstalled = comReadFlag(eTNT_ID.ID_fGyroPRinstalled)
            pubUnits.GyroZInstalled = comReadFlag(eTNT_ID.ID_fGyroZinstalled)
            pubUnits.AccelInstalled = comReadFlag(eTNT_ID.ID_f3DaccelInstalled)
            pubUnits.BubbleInstalled = comReadFlag(eTNT_ID.ID_fBubbleInstalled)
            pubUnits.GyrosPR_Enabled = comReadFlag(eTNT_ID.ID_fEnablePR_Gyros)
            pubUnits.GyroZ_Enabled = comReadFlag(eTNT_ID.ID_fEnableZ_Gyro)
            If comReadParam(eTNT_ID.ID_cBNRflags, "", value) Then pubUnits.BNRFlag = value
        End If
        propGetAngles()
        pubUnits.AnglesX10 = pubCompass.GetAnglesX10()
        propGetUpdateRates()
        ' Rates written as plain parameters (restore, custom settings) leave the event switches of
        ' PutNmeaRate behind, so they are set again from the rates just read.
        pubCompass.SetEnableNmeaEvent(eNmeaType.QUERY_CCD, pubUnits.CCDRate = 0)
        pubCompass.SetEnableNmeaEvent(eNmeaType.QUERY_HDG, pubUnits.HDGRate = 0)
        pubCompass.SetEnableNmeaEvent(eNmeaType.QUERY_HDT, pubUnits.HDTRate = 0)
        pubCompass.SetEnableNmeaEvent(eNmeaType.QUERY_HTM, pubUnits.HTMRate = 0)
        pubCompass.SetEnableNmeaEvent(eNmeaType.QUERY_NCD, pubUnits.NCDRate = 0)
        pubCompass.SetEnableNmeaEvent(eNmeaType.QUERY_RCD, pubUnits.RCDRate = 0)
        pubCompass.SetEnableNmeaEvent(eNmeaType.QUERY_XDR, pubUnits.XDRRate = 0)
        pubCompass.SetEnableNmeaEvent(eNmeaType.QUERY_BIN, pubUnits.BINRate = 0)
        pubCompass.SetEnableNmeaEvent(eNmeaType.QUERY_BNR, pubUnits.BNRRate = 0)
        pubVRefMaxTiltCCD = utilAngle2CCD(pubVRefMaxTilt)
        frmLog.comGetLog(True)

        ' Reached only after the port, the firmware request and the serial number all succeeded.
        pubUnits.Valid = True
        Return True
    End Function

    Private Function comReadFlag(ByVal ID As eTNT_ID) As Boolean
        Dim value As Long

        ' AndAlso tests the value only after a successful read. Any value other than 1 (for
        ' example 2) gives False, as does a failed read.
        Return comReadParam(ID, "", value) AndAlso value = 1
    End Function

    ''' <summary>
    ''' Must run once for each CNmea object; comInit guards it with pubHaveHandlers. WasReset goes
    ''' to two handlers, and each other event goes to one frmLog handler. The AV raw accel event is
    ''' routed to AV_RawTiltData.
    ''' </summary>
    Private Sub comAddHandlers()
        AddHandler pubCnmea.raise_WasReset, AddressOf frmLog.CompassWasReset
        AddHandler pubCnmea.raise_WasReset, AddressOf mdiMain.CompassWasReset
        AddHandler pubCnmea.raise_SerialAlert, AddressOf frmLog.CompassSerialAlert
        AddHandler pubCnmea.raise_Stats, AddressOf frmLog.Statistics
        AddHandler pubCnmea.raise_CCD, AddressOf frmLog.CCD
        AddHandler pubCnmea.raise_HDG, AddressOf frmLog.HDG
        AddHandler pubCnmea.raise_HDT, AddressOf frmLog.HDT
        AddHandler pubCnmea.raise_HTM, AddressOf frmLog.HTM
        AddHandler pubCnmea.raise_NCD, AddressOf frmLog.NCD
        AddHandler pubCnmea.raise_RCD, AddressOf frmLog.RCD
        AddHandler pubCnmea.raise_XDR, AddressOf frmLog.XDR
        AddHandler pubCnmea.raise_CAL, AddressOf frmLog.CAL
        AddHandler pubCnmea.raise_AngleData, AddressOf frmLog.AngleData
        AddHandler pubCnmea.raise_NormMagData, AddressOf frmLog.NormMagData
        AddHandler pubCnmea.raise_NormTiltData, AddressOf frmLog.NormTiltData
        AddHandler pubCnmea.raise_RawAccelData, AddressOf frmLog.RawAccelData
        AddHandler pubCnmea.raise_RawGyroData, AddressOf frmLog.RawGyroData
        AddHandler pubCnmea.raise_RawMagData, AddressOf frmLog.RawMagData
        AddHandler pubCnmea.raise_RawTiltData, AddressOf frmLog.RawTiltData
        AddHandler pubCnmea.raise_AV_CompassData, AddressOf frmLog.AV_CompassData
        AddHandler pubCnmea.raise_AV_IMUdata, AddressOf frmLog.AV_IMUData
        AddHandler pubCnmea.raise_AV_NormMagData, AddressOf frmLog.AV_NormMagData
        AddHandler pubCnmea.raise_AV_NormTiltData, AddressOf frmLog.AV_NormTiltData
        AddHandler pubCnmea.raise_AV_MixData, AddressOf frmLog.AV_MixData
        AddHandler pubCnmea.raise_AV_RawMagData, AddressOf frmLog.AV_RawMagData
        AddHandler pubCnmea.raise_AV_RawAccelData, AddressOf frmLog.AV_RawTiltData
        AddHandler pubCnmea.raise_AV_RawGyroData, AddressOf frmLog.AV_RawGyroData
        AddHandler pubCnmea.raise_IMU, AddressOf frmLog.IMUData
    End Sub

    ' ErrMsg "" (or "0") only logs the failure; any other text is shown with the status.
    Private Function comSucceeded(ByVal ErrMsg As String, ByVal Status As eReqStatus) As Boolean
        If Status = eReqStatus.TUNE_SUCCESS Then Return True
        ' With an empty or "0" message, failures are logged silently, so callers decide visibility
        ' by the text they pass.
        If ErrMsg = "" Or ErrMsg = "0" Then
            mainReportError("", "Compass request failed:  " & Status.ToString, REPORT_SILENT)
        Else
            mainReportError(ErrMsg, "Error:  " & Status.ToString, REPORT_ERROR)
        End If
        Return False
    End Function

    ''' <summary>
    ''' The compass returns an Integer, which is widened to Long. On failure Value is left as the
    ''' caller passed it.
    ''' </summary>
    Public Function comReadParam(ByVal ID As eTNT_ID, ByVal ErrMsg As String, ByRef Value As Long) As Boolean
        Dim intValue As Integer

        If Not comSucceeded(ErrMsg, pubCompass.GetCompassParameter(ID, intValue)) Then Return False
        Value = intValue
        Return True
    End Function

    Public Function comWriteParam(ByVal ID As eTNT_ID, ByVal ErrMsg As String, ByVal Value As Long) As Boolean
        ' CInt raises an OverflowException for a Value outside the Integer range, before any
        ' request is sent.
        Return comSucceeded(ErrMsg, pubCompass.PutCompassParameter(ID, CInt(Value)))
    End Function

    ' Rate is in sentences per minute.
    Public Function comReadRate(ByVal RateType As eNmeaType, ByVal ErrMsg As String, ByRef Rate As Long) As Boolean
        Return comSucceeded(ErrMsg, pubCompass.GetNmeaRate(RateType, Rate))
    End Function

    Public Function comWriteRate(ByVal RateType As eNmeaType, ByVal ErrMsg As String, ByVal Rate As Long) As Boolean
        ' As in comWriteParam, CInt overflows on a Rate outside the Integer range.
        Return comSucceeded(ErrMsg, pubCompass.PutNmeaRate(RateType, CInt(Rate)))
    End Function

    Public Function comWriteNMEAText(ByVal Command As String, ByVal ErrMsg As String, ByRef Response As String) As Boolean
        ' The log is collected before the status is checked, so it is gathered even when the
        ' command fails. Response is filled by PutNmeaText.
        Dim res As eReqStatus = pubCompass.PutNmeaText(Command, Response)

        frmLog.comGetLog(True)
        Return comSucceeded(ErrMsg, res)
    End Function

    Public Sub comResetUnit()
        ' The returned status is not used; a failure is still reported because the message text is
        ' not empty.
        comWriteParam(eTNT_ID.ID_fForceReset, "Error resetting unit", 1)
        frmLog.comGetLog(True)
    End Sub

    ' Sets the operating mode (MODE_STROBE or MODE_RUN) and waits Delay milliseconds for the unit.
    Public Function comSetMode(ByVal Mode As Integer, ByVal Delay As Integer, Optional ByVal ShowError As Boolean = False) As Boolean
        Dim errMsg As String = ""

        ' Without ShowError the message stays empty, so a failure is only logged (see
        ' comSucceeded).
        If ShowError Then errMsg = "Error setting operating mode"
        If Not comWriteParam(eTNT_ID.ID_fRunStop, errMsg, Mode) Then Return False
        ' A Delay of 0 or less skips the wait. The log is collected after the wait, so it includes
        ' what the unit sent while changing mode.
        If Delay > 0 Then utilPause(Delay, SPANTYPE.Milliseconds)
        frmLog.comGetLog(True)
        Return True
    End Function

    ' NMEA 0183 query for one sentence, e.g. "$TNHCQ,HDG*hh".
    Public Function comCreateQuery(ByVal Sentence As String) As String
        ' Only the body is checksummed; the start character and the "*" separator are added around
        ' it afterwards.
        Dim body As String = NMEA_TALKERID & NMEA_CARDID & NMEA_QUERY & NMEA_SEP & Sentence

        Return NMEA_SENTENCE & body & NMEA_CHECKSEP & comGetChecksum(body)
    End Function

    ' Two hex digits of the XOR of the characters (the text between the start character and "*").
    Public Function comGetChecksum(ByVal Text As String) As String
        Dim sum As Integer = 0

        For Each ch As Char In Text
            sum = sum Xor AscW(ch)
        Next
        ' And &HFF keeps the low byte, and the leading "0" pads a one-digit result. For example,
        ' "AB" gives 65 Xor 66 = 3, which becomes "03". Empty text gives "00".
        Return Right("0" & Hex(sum And &HFF), NMEA_CHECKSUMLEN)
    End Function

    Public Function comGetAnglesString(ByVal Angles As Integer) As String
        Select Case Angles
            Case ANGLES_DEGREES : Return ANGLESINDEGREES
            Case ANGLES_MILS : Return ANGLESINMILS
            Case ANGLES_MILLIRAD : Return ANGLESINMILLIRAD
            Case ANGLES_16BIT : Return ANGLESIN16BIT
        End Select
        ' Values other than the four ANGLES_* constants give an empty string.
        Return ""
    End Function

    Public Function comGeteCalibrateStateString(ByVal State As eCalibrateStates) As String
        Select Case State
            Case eCalibrateStates.CAL_SETUP_ERROR : Return "Calibration setup error"
            Case eCalibrateStates.CAL_RESTORE : Return "Restoring settings"
            Case eCalibrateStates.CAL_BAD_COMMAND : Return "Bad calibration command"
            Case eCalibrateStates.CAL_DESTROYING_OBJECT : Return "Calibration ended"
            Case eCalibrateStates.CAL_COMMAND_ASSERTED : Return "Command accepted"
            Case eCalibrateStates.CAL_FAIL : Return "Calibration failed"
            Case eCalibrateStates.CAL_NO_IO_OBJECT : Return "No calibration or port object"
            Case eCalibrateStates.CAL_THREAD_EXIT_ERROR : Return "Compass port is not open"
            Case eCalibrateStates.CAL_PORT_ACCESS_DENIED : Return "Access to the compass port denied"
            Case eCalibrateStates.CAL_READY : Return "Ready"
            Case eCalibrateStates.CAL_COLLECT : Return "Collecting data"
            Case eCalibrateStates.CAL_COLLECT_REVERSE_ROTATION : Return "Rotation reversed"
            Case eCalibrateStates.CAL_COLLECT_OVERFLOW : Return "Too many samples"
            Case eCalibrateStates.CAL_COLLECT_MAG_LOW : Return "Magnetic field too low"
            Case eCalibrateStates.CAL_COLLECT_MAG_HIGH : Return "Magnetic field too high"
            Case eCalibrateStates.CAL_COLLECT_TILT_HIGH : Return "Tilt too high"
            Case eCalibrateStates.CAL_COLLECT_IGNORE_DATA : Return "Ignoring data"
            Case eCalibrateStates.CAL_COLLECT_ACCUM_DATA : Return "Accumulating data"
            Case eCalibrateStates.CAL_COLLECT_SAVE_SAMPLE : Return "Sample saved"
            Case eCalibrateStates.CAL_COLLECT_TIMEOUT : Return "Timed out collecting data"
            Case eCalibrateStates.CAL_CHECK_OK : Return "Data check OK"
            Case eCalibrateStates.CAL_CHECK_TOO_FEW_SAMPLES : Return "Too few samples"
            Case eCalibrateStates.CAL_CHECK_RANGE_TOO_LOW : Return "Range of data too low"
            Case eCalibrateStates.CAL_CALCULATE : Return "Calculating"
            Case eCalibrateStates.CAL_SVD_CONVERGENCE_ERROR : Return "SVD did not converge"
            Case eCalibrateStates.CAL_JACOBI_ITERATION_ERROR : Return "Jacobi iteration error"
            Case eCalibrateStates.CAL_MATRIX_INVERSE_ERROR : Return "Matrix inverse error"
            Case eCalibrateStates.CAL_STDEV_INCREASING : Return "Standard deviation increasing"
            Case eCalibrateStates.CAL_MAX_ITERATIONS : Return "Maximum iterations reached"
            Case eCalibrateStates.CAL_NO_MEMORY : Return "Out of memory"
            Case eCalibrateStates.CAL_RESULTS_READY : Return "Results ready"
        End Select
        ' States not listed fall through to this text, which includes their number so unexpected
        ' states still show something.
        Return "Unknown state " & CStr(CInt(State))
    End Function

#Region "Recording"

    ' Starts recording the sentences selected in pubRecord.SentenceType. The NMEA files are opened
    ' here, the BIN and BNR group files when their first reading arrives.
    Public Sub comRecordOn()
        SyncLock comRecordLock
            ' With nothing selected, Status stays False and no file is opened.
            If pubRecord.SentenceType = RECORD_NONE Then
                mainReportError("No sentences are selected for recording.", "", REPORT_MESSAGE)
                Exit Sub
            End If
            ' comRecordDone clears bits of SentenceType as each sentence finishes. comRecordOff
            ' uses this copy to advance the series and to restore the selection.
            pubRecord.SavedSentenceType = pubRecord.SentenceType
            For i As Integer = 0 To NUMSENTENCETYPES - 1
                With pubRecord.Sentence(i)
                    .ReadCount = 0
                    ' ReDim without Preserve gives fresh zeroed counters. BIN gets indices 0 to 7,
                    ' matching the 8 entries of its Has array, and BNR gets indices 0 to 8.
                    If i = RECORD_BININDEX Then ReDim .BINReadCount(7)
                    If i = RECORD_BNRINDEX Then ReDim .BNRReadCount(8)
                    ' Only sentences below RECORD_BININDEX are plain NMEA files opened now; the
                    ' group files open lazily in comRecordGroup. A sentence counts as selected
                    ' when all bits of its ThisType are set.
                    If i < RECORD_BININDEX And (pubRecord.SentenceType And .ThisType) = .ThisType Then
                        .TheFile = comOpenRecordFile(i, 0, .FileName, .NewOrAppend)
                        If .TheFile Is Nothing Then
                            ' One failed open closes every file opened so far and leaves Status
                            ' False, so nothing is recorded.
                            comCloseRecordFiles()
                            Exit Sub
                        End If
                    End If
                End With
            Next
            ' Set only after every selected file opened.
            pubRecord.Status = True
        End SyncLock
    End Sub

    ' Stops recording, closes the files and moves each recorded sentence on to its next file of
    ' the series.
    Public Sub comRecordOff()
        SyncLock comRecordLock
            ' Cleared before the files close, so any later comRecord or comRecordGroup call drops
            ' its line.
            pubRecord.Status = False
            comCloseRecordFiles()
            For i As Integer = 0 To NUMSENTENCETYPES - 1
                With pubRecord.Sentence(i)
                    ' Only sentences recorded into new files advance their series; appended files
                    ' keep their name. The series wraps, for example with SeriesAmount 3: 3
                    ' becomes 4, then 1.
                    If (pubRecord.SavedSentenceType And .ThisType) = .ThisType And .NewOrAppend = RECORD_NEW Then
                        .SeriesNext = .SeriesNext + 1
                        If .SeriesNext > .SeriesAmount Then .SeriesNext = 1
                        .FileName = utilAppendSeries(.BaseFileName, .SeriesNext)
                        If i = RECORD_BININDEX Then
                            ' BIN group names run from 1, matching comRecordBIN, whose group 0 is
                            ' never marked as carried.
                            For j As Integer = 1 To BININDEX_ANGLE
                                .BINFileName(j) = utilAppendSeries(comGroupFileName(i, j), .SeriesNext)
                            Next
                        ElseIf i = RECORD_BNRINDEX Then
                            For j As Integer = 0 To BNRINDEX_RAWGYRO
                                .BNRFileName(j) = utilAppendSeries(comGroupFileName(i, j), .SeriesNext)
                            Next
                        End If
                        ' The next series number is kept in the XML settings under the sentence's
                        ' abbreviation, and written to disk once after the loop.
                        pubXmlRecordNode(.Abbreviation & "SeriesNext").InnerText = .SeriesNext
                    End If
                End With
            Next
            ' Restoring the selection makes the next comRecordOn record the same sentences.
            pubRecord.SentenceType = pubRecord.SavedSentenceType
            pubXmlFile.Save(pubXmlFileName)
        End SyncLock
    End Sub

    ' Writes one CSV line of an NMEA sentence (SentenceFlag RECORD_*, SentenceIndex RECORD_*INDEX).
    Public Sub comRecord(ByVal SentenceFlag As Integer, ByVal SentenceIndex As Integer, ByVal CSVLine As String)
        SyncLock comRecordLock
            With pubRecord.Sentence(SentenceIndex)
                ' Lines are dropped when recording is off or this sentence's file is closed, for
                ' example after it already reached its reading count.
                If Not pubRecord.Status Or .TheFile Is Nothing Then Exit Sub
                .TheFile.LogIt(CSVLine)
                .ReadCount = .ReadCount + 1
                ' A Readings value of 0 means no limit. With 100, the 100th line written ends this
                ' sentence's recording.
                If .Readings > 0 And .ReadCount >= .Readings Then comRecordDone(SentenceFlag, SentenceIndex)
            End With
        End SyncLock
    End Sub

    ' Writes one CSV line of a BIN group (SubIndex BININDEX_*).
    Public Sub comRecordBIN(ByVal SentenceFlag As Integer, ByVal SubIndex As Integer, ByVal CSVLine As String)
        With pubCompass.mBIN
            ' Entries line up with the BININDEX_* sub-indexes. Entry 0 is always False, so group 0
            ' never holds back completion.
            comRecordGroup(SentenceFlag, RECORD_BININDEX, SubIndex, CSVLine, New Boolean() {False, .hasRawTiltData, .hasRawMagData, .hasRawAccelData, .hasRawGyroData, .hasNormTiltData, .hasNormMagData, .hasAngleData})
        End With
    End Sub

    ' Writes one CSV line of a BNR group (SubIndex BNRINDEX_*).
    Public Sub comRecordBNR(ByVal SentenceFlag As Integer, ByVal SubIndex As Integer, ByVal CSVLine As String)
        With pubCompass.mBNR
            ' Entries line up with the BNRINDEX_* sub-indexes 0 to 7.
            comRecordGroup(SentenceFlag, RECORD_BNRINDEX, SubIndex, CSVLine, New Boolean() {.hasMixData, .hasCompassData, .hasIMUdata, .hasNormMagData, .hasNormTiltData, .hasRawMagData, .hasRawAccelData, .hasRawGyroData})
        End With
    End Sub

    ' Writes one CSV line of a BIN or BNR group to that group's file, opened at its first line. Has(j) tells whether the
    ' sentence carries group j; the sentence's recording is done once each group it carries has its readings.
    Private Sub comRecordGroup(ByVal SentenceFlag As Integer, ByVal SentenceIndex As Integer, ByVal SubIndex As Integer, ByVal CSVLine As String, ByVal Has() As Boolean)
        Dim files() As clsRecord
        Dim counts() As Long

        SyncLock comRecordLock
            If Not pubRecord.Status Then Exit Sub
            With pubRecord.Sentence(SentenceIndex)
                If SentenceIndex = RECORD_BININDEX Then
                    ' Arrays are reference types, so storing an opened file in files(SubIndex)
                    ' updates the array held in pubRecord.
                    files = .BINTheFile
                    counts = .BINReadCount
                Else
                    files = .BNRTheFile
                    counts = .BNRReadCount
                End If
                If files(SubIndex) Is Nothing Then
                    ' The file name comes from the name array of the same group type as the file
                    ' array.
                    files(SubIndex) = comOpenRecordFile(SentenceIndex, SubIndex, If(SentenceIndex = RECORD_BININDEX, .BINFileName, .BNRFileName)(SubIndex), .NewOrAppend)
                    If files(SubIndex) Is Nothing Then
                        ' A group file that cannot be opened ends the recording of the whole
                        ' sentence, not just that group.
                        comRecordDone(SentenceFlag, SentenceIndex)
                        Exit Sub
                    End If
                End If
                files(SubIndex).LogIt(CSVLine)
                counts(SubIndex) = counts(SubIndex) + 1
                If .Readings = 0 Then Exit Sub
                ' Only groups the sentence carries are checked. For example, with Readings 50 and
                ' Mix and Compass carried, counts 50 and 49 keep recording, and the next Compass
                ' line completes it.
                For j As Integer = 0 To UBound(Has)
                    If Has(j) And counts(j) < .Readings Then Exit Sub
                Next
            End With
            comRecordDone(SentenceFlag, SentenceIndex)
        End SyncLock
    End Sub

    ' One sentence has its readings: its files are closed and its bit cleared; when no sentence is
    ' left, recording stops and the forms are told.
    Private Sub comRecordDone(ByVal SentenceFlag As Integer, ByVal SentenceIndex As Integer)
        ' Called with comRecordLock held, from comRecord or comRecordGroup. Clearing the flag bits
        ' removes this sentence from the ones still pending.
        pubRecord.SentenceType = pubRecord.SentenceType And Not SentenceFlag
        comCloseSentenceFiles(SentenceIndex)
        If pubRecord.SentenceType = RECORD_NONE Then
            ' comRecordOff re-enters the lock on the same thread. It then restores SentenceType
            ' from SavedSentenceType before the forms are told.
            comRecordOff()
            mainRecordStopped()
        End If
    End Sub

    Private Function comOpenRecordFile(ByVal FileIndex As Integer, ByVal SubIndex As Integer, ByVal FileName As String, ByVal NewOrAppend As Integer) As clsRecord
        Dim rec As New clsRecord

        ' For a new file an existing one is deleted first, so the Append mode below starts an
        ' empty file. For appending, the existing content is kept.
        If NewOrAppend = RECORD_NEW And File.Exists(FileName) Then
            Try
                File.Delete(FileName)
            Catch ex As Exception
                mainReportError("Unable to create the record file:  " & FileName, "Error:  " & ex.Message, REPORT_ERROR)
                Return Nothing
            End Try
        End If
        rec.OpenTheFile(FileIndex, SubIndex, FileName, FileMode.Append)
        ' An invalid record object is returned as Nothing, which both callers treat as a failed
        ' open.
        If Not rec.Valid Then Return Nothing
        Return rec
    End Function

    ' Base name of a BIN/BNR group file, before the series number is added.
    Private Function comGroupFileName(ByVal Index As Integer, ByVal SubIndex As Integer) As String
        Dim baseName As String = pubRecord.Sentence(Index).BaseFileName

        ' For example, "C:\rec\bin.csv" gives "C:\rec", the delimiter, "bin", the group suffix,
        ' and then ".csv".
        Return Path.GetDirectoryName(baseName) & pubAppPathDelimiter & Path.GetFileNameWithoutExtension(baseName) &
               utilGetFileName(Index, SubIndex) & Path.GetExtension(baseName)
    End Function

    Private Sub comCloseSentenceFiles(ByVal Index As Integer)
        With pubRecord.Sentence(Index)
            ' The plain file and the group files are set to Nothing, so comRecordGroup reopens a
            ' group file at its next line.
            If Not .TheFile Is Nothing Then .TheFile.CloseFile()
            .TheFile = Nothing
            If Index = RECORD_BININDEX Then
                For j As Integer = 0 To UBound(.BINTheFile)
                    If Not .BINTheFile(j) Is Nothing Then .BINTheFile(j).CloseFile()
                    .BINTheFile(j) = Nothing
                Next
            ElseIf Index = RECORD_BNRINDEX Then
                For j As Integer = 0 To UBound(.BNRTheFile)
                    If Not .BNRTheFile(j) Is Nothing Then .BNRTheFile(j).CloseFile()
                    .BNRTheFile(j) = Nothing
                Next
            End If
        End With
    End Sub

    Private Sub comCloseRecordFiles()
        For i As Integer = 0 To NUMSENTENCETYPES - 1
            ' Closes the files of every sentence index, whether or not it was selected.
            comCloseSentenceFiles(i)
        Next
    End Sub

#End Region

End Module
