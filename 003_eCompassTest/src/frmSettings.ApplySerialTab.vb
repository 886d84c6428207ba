' Pushes each changed serial-tab setting on the settings form to the connected compass and records
' every attempt in the settings log. Each control's Tag holds the last value known to be on the
' unit, so a setting is written only when the control differs from its Tag. A successful write
' moves the Tag forward; a failed one puts the control back to the Tag. Baud changes reset the
' unit, move the host link to the new rate and save the index in the XML configuration, while rate
' changes update the shared unit record and set flags for the refresh calls at the end. Sections
' run in a fixed order, and a written value of 15 jumps straight to those closing refresh steps.
Option Strict Off
Option Explicit On
Imports System.Drawing.Color
Partial Public Class frmSettings
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Each write, the unit reset and the one-second pause run in turn inside this call, so the
    ''' form waits on them. Sections run in this order: baud rates, auto-data flags, tilt-reference
    ''' reset, RS-485 multidrop, output rates, then the XDR content flags. Every path ends at the
    ''' shared refresh block except the early exit taken from the baud dialog.
    ''' </summary>
    Public Sub ApplySerialTab()
        '====================================================================================================
        ' Purpose:  Write settings for the serial port tab.
        ' Inputs:   None.
        ' Outputs:  None.
        ' Calls:    Low-level modComm functions.
        ' Assume:   Compass must be connected.
        ' Merlin:   Implemented.
        'Hyperion:  ?.?.?
        'Voyager:   5.0.4
        'Renegade:  ?.?.?
        ' Returns:  None.
        ' Notes:    Version   Date      Reason
        '           1.1.15    10/05/99  Original.
        '===================================================================================================
        mdiMain.SetMessage(False, "")
        ' The main window's message line is cleared before any write, so no text left from an
        ' earlier action stays on screen while this apply runs.
        Me.Focus()

        ' Holds the value sent by the section being applied. Each section overwrites it before its
        ' write and then tests it against 15 once the write has been handled.
        Dim lngSetting As Long 'new setting

        ' Stays True until the first setting in this call is applied. That first log entry carries
        ' the timestamp flag and later entries in the same apply do not: if HDG and XDR both
        ' change, HDG logs with True and XDR with False.
        Dim bTimesStamps As Boolean
        ' Set by any accepted NMEA rate write (CCD, HDG, HDT, HTM, NCD, RCD or XDR), not only by
        ' XDR, and it makes updRates run at the end.
        Dim bXDRRate As Boolean
        ' Set only by an accepted BIN write on gyro units; bBNRRate is the same for BNR on AV
        ' units. Each flag calls its own refresh at the end.
        Dim bBINRate As Boolean
        Dim bBNRRate As Boolean

        ' Becomes True once any baud or auto-data section has run, whether its write succeeded or
        ' failed. It gates the tilt-reference reset further down.
        Dim bSerialChanged As Boolean
        ' When True, the host link follows the RJ12 selection after a baud write. When False,
        ' bBaudR decides whether the link follows J2.
        Dim SkipBaud As Boolean

        Dim strOldSetting As String
        Dim strNewSetting As String
        Dim strTimestamp As String
        Dim strSettingName As String
        ' Passed to every LogIt call and tells whether this entry is the first one of the apply.
        Dim bHasTimeStamp As Boolean
        Dim bBaudR As Boolean

        ' 15 is magic number to say nothing changed
        bTimesStamps = True
        ' The refresh flags start cleared and are raised only by accepted writes in their own
        ' sections.
        bXDRRate = False
        bBINRate = False
        bBNRRate = False

        '------------
        '  Baud Rates
        '------------
        SkipBaud = (Not (pubUnits.IsGyro Or pubUnits.IsAV))

        ' For units that are neither gyro nor AV, SkipBaud stays True from the line above, so the
        ' host follows RJ12. bBaudR only matters on gyro and AV units.
        bBaudR = False
        bSerialChanged = False

        ' Gyro and AV units also have a J2 port, so the host side must pick a port to follow when
        ' the two ports are set to different rates.
        If pubUnits.IsGyro Or pubUnits.IsAV Then
            ' Val of an empty Tag is 0, so a combo that was never applied and shows index 0 counts
            ' as unchanged.
            If (cboBaudRJ12.SelectedIndex <> Val(cboBaudRJ12.Tag)) Or (cboBaudJ2.SelectedIndex <> Val(cboBaudJ2.Tag)) Then
                ' Example: RJ12 is stored at 3 and changed to 5 while J2 stays at 3. Since 5
                ' differs from 3, the user is asked which port the host should follow.
                If cboBaudRJ12.SelectedIndex <> cboBaudJ2.SelectedIndex Then
                    pubRes = 0
                    ' pubRes is cleared first, so a dialog closed without a choice leaves 0 and
                    ' falls to the exit case.
                    frmConfirmBaud.ShowDialog()

                    Select Case pubRes
                        ' Choice 1 keeps the host on the RJ12 selection after each baud write.
                        Case 1
                            SkipBaud = True
                            bBaudR = False
                        ' Choice 2 switches the host to the J2 selection after each baud write.
                        Case 2
                            SkipBaud = False
                            bBaudR = True
                        ' Any other result leaves the whole apply before anything is written or
                        ' logged. Every Tag keeps its old value.
                        Case Else
                            Exit Sub
                    End Select
                Else
                    ' Equal selections make either port fit. Because SkipBaud is checked before
                    ' bBaudR below, the RJ12 branch is the one taken.
                    SkipBaud = True
                    bBaudR = True
                End If
            End If
        End If

        '10/7/99:  moved
        If (cboBaudRJ12.SelectedIndex >= 0) And (cboBaudRJ12.SelectedIndex < cboBaudRJ12.Items.Count) Then
            ' RJ12 baud is written only when the selected index differs from the last applied
            ' index held in Tag.
            If cboBaudRJ12.SelectedIndex <> Val(cboBaudRJ12.Tag) Then
                ' The first applied section in this call takes the timestamp and clears
                ' bTimesStamps, so every later section logs without it. This block repeats in each
                ' section.
                If bTimesStamps Then
                    strTimestamp = Now
                    bTimesStamps = False
                    bHasTimeStamp = True
                Else
                    strTimestamp = ""
                    bHasTimeStamp = False
                End If

                ' Baud changes are logged as combo indexes, not as rate text.
                strOldSetting = CStr(cboBaudRJ12.Tag)
                strNewSetting = CStr(cboBaudRJ12.SelectedIndex)
                ' The value sent is the ItemData of the pubBaudRates entry at the same index, so
                ' the combo and pubBaudRates must list rates in the same order.
                lngSetting = pubBaudRates(cboBaudRJ12.SelectedIndex).ItemData

                ' comWriteParam returns -1 on success. Any other value is handled as a failure
                ' below.
                pubLongRes = comWriteParam(Compass.eTNT_ID.ID_cBaudIndex, "Error writing Baud Rate of RJ12 port", lngSetting)

                If pubLongRes = -1 Then
                    ' The wait cursor and the disabled tab keep the user off the tab while the
                    ' unit resets and the link changes rate.
                    Cursor.Current = Cursors.WaitCursor
                    TabSettings.Enabled = False

                    ' An empty status string marks a successful entry in LogIt; failures pass
                    ' FAILED.
                    pubSettingsLog.LogIt("Baud Rate (RJ12)", strOldSetting, strNewSetting, Now, "", pubUnits.SerialNum, bHasTimeStamp)

                    ' The reset is called before the host-side rate change below, so the host
                    ' switches rate only after the unit has been told to reset.
                    comResetUnit()
                    ' Example: on a plain unit SkipBaud is True, so the host takes the RJ12 rate.
                    ' After dialog choice 2 it takes the J2 rate instead. pubBaudIndex records
                    ' whichever index was used.
                    If SkipBaud Then
                        pubCompass.SetCommBaud(CType(cboBaudRJ12.Items(cboBaudRJ12.SelectedIndex), Compass.eBaudRates))
                        pubBaudIndex = cboBaudRJ12.SelectedIndex
                    Else
                        ' If neither flag is set, the host rate and pubBaudIndex stay as they
                        ' were, but the index is still saved below.
                        If bBaudR Then
                            pubCompass.SetCommBaud(CType(cboBaudJ2.Items(cboBaudJ2.SelectedIndex), Compass.eBaudRates))
                            pubBaudIndex = cboBaudJ2.SelectedIndex
                        End If
                    End If
                    ' Writes pubBaudIndex into the BaudIndex node and saves the whole XML file at
                    ' once, so the stored index matches the host link.
                    pubXmlApplicationNode("BaudIndex").InnerText = CStr(pubBaudIndex)
                    pubXmlFile.Save(pubXmlFileName)

                    'refresh major windows
                    updBaud(True)
                    'Need to give compass time to recalc the serial timeouts
                    utilPause(1, SPANTYPE.Seconds)

                    ' Tag advances only after the write, reset and pause have all finished, making
                    ' this index the baseline for the next apply.
                    cboBaudRJ12.Tag = cboBaudRJ12.SelectedIndex
                    Cursor.Current = Cursors.Default
                    TabSettings.Enabled = True
                Else
                    ' On failure nothing is reset and the host rate is untouched. The control goes
                    ' back to its Tag value.
                    pubSettingsLog.LogIt("Baud Rate (RJ12)", strOldSetting, strNewSetting, Now, "FAILED", pubUnits.SerialNum, bHasTimeStamp)
                    'Undo not needing to be dirty!
                    pubSkipClick = True
                    ' pubSkipClick is held True only while the selection is set back. An empty Tag
                    ' leaves the combo with no selection (-1).
                    If cboBaudRJ12.Tag <> "" Then
                        cboBaudRJ12.SelectedIndex = CInt(cboBaudRJ12.Tag)
                    Else
                        cboBaudRJ12.SelectedIndex = -1
                    End If
                    pubSkipClick = False
                    'Does not need to be dirty!
                End If

                ' The black fore colour is restored after either outcome.
                cboBaudRJ12.ForeColor = Black
                bSerialChanged = True
                ' A jump from here also skips the J2 baud, auto-data and tilt-reference steps and
                ' goes straight to the closing refresh.
                If lngSetting = 15 Then GoTo ExitApplyComm
            End If
        End If

        '----------------------
        '  J2 Serial Interface
        '----------------------
        If (pubUnits.IsGyro Or pubUnits.IsAV) Then
            '------------
            '  Baud Rates
            '------------

            If (cboBaudJ2.SelectedIndex >= 0) And (cboBaudJ2.SelectedIndex < cboBaudJ2.Items.Count) Then
                ' J2 baud follows the RJ12 pattern with its own parameter ID. If both ports
                ' changed, the unit is written, reset and paused twice.
                If cboBaudJ2.SelectedIndex <> Val(cboBaudJ2.Tag) Then
                    If bTimesStamps Then
                        strTimestamp = Now
                        bTimesStamps = False
                        bHasTimeStamp = True
                    Else
                        strTimestamp = ""
                        bHasTimeStamp = False
                    End If

                    strOldSetting = CStr(cboBaudJ2.Tag)
                    strNewSetting = CStr(cboBaudJ2.SelectedIndex)
                    lngSetting = pubBaudRates(cboBaudJ2.SelectedIndex).ItemData

                    ' Uses the J2 baud parameter ID with the same pubBaudRates lookup, so the unit
                    ' receives the ItemData at the J2 index.
                    pubLongRes = comWriteParam(Compass.eTNT_ID.ID_cBaudIndexJ2, "Error writing Baud Rate of J2 port", lngSetting)

                    If pubLongRes = -1 Then
                        Cursor.Current = Cursors.WaitCursor
                        TabSettings.Enabled = False

                        pubSettingsLog.LogIt("Baud Rate (J2)", strOldSetting, strNewSetting, Now, "", pubUnits.SerialNum, bHasTimeStamp)

                        ' As with RJ12, a successful J2 write resets the unit and reapplies the
                        ' host rate chosen by SkipBaud and bBaudR.
                        comResetUnit()
                        ' The host side follows SkipBaud and bBaudR, not simply the J2 combo. With
                        ' dialog choice 1, the link stays on the RJ12 rate even after a J2 write.
                        If SkipBaud Then
                            pubCompass.SetCommBaud(CType(cboBaudRJ12.Items(cboBaudRJ12.SelectedIndex), Compass.eBaudRates))
                            pubBaudIndex = cboBaudRJ12.SelectedIndex
                        Else
                            If bBaudR Then
                                pubCompass.SetCommBaud(CType(cboBaudJ2.Items(cboBaudJ2.SelectedIndex), Compass.eBaudRates))
                                pubBaudIndex = cboBaudJ2.SelectedIndex
                            End If
                        End If
                        pubXmlApplicationNode("BaudIndex").InnerText = CStr(pubBaudIndex)
                        pubXmlFile.Save(pubXmlFileName)

                        'refresh major windows
                        updBaud(True)
                        'Need to give compass time to recalc the serial timeouts
                        utilPause(1, SPANTYPE.Seconds)

                        ' Tag moves to the new J2 index only after the reset and the pause have
                        ' completed.
                        cboBaudJ2.Tag = cboBaudJ2.SelectedIndex
                        Cursor.Current = Cursors.Default
                        TabSettings.Enabled = True
                    Else
                        pubSettingsLog.LogIt("Baud Rate (J2)", strOldSetting, strNewSetting, Now, "FAILED", pubUnits.SerialNum, bHasTimeStamp)
                        'Undo not needing to be dirty!
                        pubSkipClick = True
                        If cboBaudJ2.Tag <> "" Then
                            cboBaudJ2.SelectedIndex = CInt(cboBaudJ2.Tag)
                        Else
                            cboBaudJ2.SelectedIndex = -1
                        End If
                        pubSkipClick = False
                        'Does not need to be dirty!
                    End If

                    cboBaudJ2.ForeColor = Black
                    bSerialChanged = True
                    If lngSetting = 15 Then GoTo ExitApplyComm
                End If
            End If

            '----------------------
            '  RJ12 Serial Interface
            '----------------------
            '03/09/06 Added J2 Auto Data
            '------------------
            '  Enable Auto Data
            '------------------
            If Val(chkAutoDataRJ12.Checked) <> Val(chkAutoDataRJ12.Tag) Then
                ' Auto-data on RJ12 is sent as 1 when checked and 0 when unchecked.
                If chkAutoDataRJ12.Checked Then
                    lngSetting = 1
                Else
                    lngSetting = 0
                End If

                If bTimesStamps Then
                    strTimestamp = Now
                    bTimesStamps = False
                    bHasTimeStamp = True
                Else
                    strTimestamp = ""
                    bHasTimeStamp = False
                End If

                strOldSetting = CStr(chkAutoDataRJ12.Tag)
                strNewSetting = CStr(chkAutoDataRJ12.Checked)
                ' The logged old and new values are the Tag and the Checked state converted to
                ' strings.
                pubLongRes = comWriteParam(Compass.eTNT_ID.ID_fEnableAutoDataOnRJ12, "Error writing Enable Auto Data on RJ12 port", lngSetting)

                If pubLongRes = -1 Then
                    ' The log name includes the RJ12 label's current text, so the entry follows
                    ' whatever that label shows.
                    pubSettingsLog.LogIt("Autodata " & lblRJ12.Text, strOldSetting, strNewSetting, Now, "", pubUnits.SerialNum, bHasTimeStamp)
                    ' Tag stores the Boolean Checked state, which the failure branch reads back
                    ' with CBool.
                    chkAutoDataRJ12.Tag = chkAutoDataRJ12.Checked
                Else
                    pubSettingsLog.LogIt("Autodata " & lblRJ12.Text, strOldSetting, strNewSetting, Now, "FAILED", pubUnits.SerialNum, bHasTimeStamp)
                    'Undo not needing to be dirty!
                    pubSkipClick = True
                    If chkAutoDataRJ12.Tag <> "" Then
                        chkAutoDataRJ12.Checked = CBool(chkAutoDataRJ12.Tag)
                    Else
                        chkAutoDataRJ12.Checked = False
                    End If
                    pubSkipClick = False
                    'Does not need to be dirty!
                End If

                ' lblAutoData serves both auto-data checkboxes, so it returns to navy only when
                ' the J2 box also matches its Tag.
                If chkAutoDataJ2.Checked = Val(chkAutoDataJ2.Tag) Then
                    lblAutoData.ForeColor = System.Drawing.Color.Navy
                End If

                bSerialChanged = True
                If lngSetting = 15 Then GoTo ExitApplyComm
            End If

            If Val(chkAutoDataJ2.Checked) <> Val(chkAutoDataJ2.Tag) Then
                If chkAutoDataJ2.Checked Then
                    lngSetting = 1
                Else
                    lngSetting = 0
                End If

                If bTimesStamps Then
                    strTimestamp = Now
                    bTimesStamps = False
                    bHasTimeStamp = True
                Else
                    strTimestamp = ""
                    bHasTimeStamp = False
                End If

                strOldSetting = CStr(chkAutoDataJ2.Tag)
                strNewSetting = CStr(chkAutoDataJ2.Checked)
                ' J2 auto-data uses its own ID. A successful write is followed by a unit reset.
                pubLongRes = comWriteParam(Compass.eTNT_ID.ID_fEnableAutoDataOnJ2, "Error writing Enable Auto Data on J2 port", lngSetting)

                If pubLongRes = -1 Then
                    pubSettingsLog.LogIt("Autodata " & lblJ2.Text, strOldSetting, strNewSetting, Now, "", pubUnits.SerialNum, bHasTimeStamp)
                    chkAutoDataJ2.Tag = chkAutoDataJ2.Checked
                    ' only J2AutoData controls communication to J2, so if we disable autodata on the J2,
                    ' we need to break communication in this application.
                    comResetUnit()
                Else
                    pubSettingsLog.LogIt("Autodata " & lblJ2.Text, strOldSetting, strNewSetting, Now, "FAILED", pubUnits.SerialNum, bHasTimeStamp)
                    'Undo not needing to be dirty!
                    pubSkipClick = True
                    If chkAutoDataJ2.Tag <> "" Then
                        chkAutoDataJ2.Checked = CBool(chkAutoDataJ2.Tag)
                    Else
                        chkAutoDataJ2.Checked = False
                    End If
                    pubSkipClick = False
                    'Does not need to be dirty!
                End If

                ' This mirrors the RJ12 case: the shared label goes navy only once RJ12 also
                ' matches its Tag.
                If chkAutoDataRJ12.Checked = Val(chkAutoDataRJ12.Tag) Then
                    lblAutoData.ForeColor = System.Drawing.Color.Navy
                End If

                bSerialChanged = True
                If lngSetting = 15 Then GoTo ExitApplyComm
            End If
        End If

        ' Runs after any baud or auto-data change, even a failed one, unless a 15 jump has already
        ' left for the refresh block.
        If bSerialChanged Then
            pubSkipResetMsg = True
            '  Must set the Serial Tilt Ref to 0.  Otherwise, the read or write of serial number
            '  will reflect serial tilt ref.  This is OK for V 2.14 or earlier.
            '  Since the string response is a fixed length, the response to serial number reflects
            '  the reflected serial tilt values.
            pubRes = comReadParam(Compass.eTNT_ID.ID_fSendTiltRef, CStr(0), pubLongRes)
            ' The send-tilt-ref state is read first so pubSendTiltRef reflects the unit before the
            ' write. It is updated only when the read reports success.
            If pubRes Then pubSendTiltRef = (pubLongRes = 1)
            pubLongRes = 0
            ' pubLongRes was set to 0 just before, so the write sends 0. pubSendTiltRef is
            ' refreshed from pubLongRes again if the write reports success.
            pubRes = comWriteParam(Compass.eTNT_ID.ID_fSendTiltRef, CStr(0), pubLongRes)
            If pubRes Then pubSendTiltRef = (pubLongRes = 1)
            ' DoEvents lets queued window messages be handled before pubSkipResetMsg is lowered
            ' again.
            Application.DoEvents()
            pubSkipResetMsg = False
        End If

        '02-02-06
        '----------------------
        '  RS485 Multidrop Mode
        '----------------------
        If lblRS485Multidrop.Visible Then
            ' Multidrop is applied only while its label is visible on the tab. A hidden label
            ' skips the whole section.
            If Val(chkRS485Multidrop.Checked) <> Val(chkRS485Multidrop.Tag) Then
                If chkRS485Multidrop.Checked Then
                    lngSetting = 1
                Else
                    lngSetting = 0
                End If

                If bTimesStamps Then
                    strTimestamp = Now
                    bTimesStamps = False
                    bHasTimeStamp = True
                Else
                    strTimestamp = ""
                    bHasTimeStamp = False
                End If

                strOldSetting = CStr(chkRS485Multidrop.Tag)
                strNewSetting = CStr(chkRS485Multidrop.Checked)
                pubLongRes = comWriteParam(Compass.eTNT_ID.ID_fRS485MultiDropMode, "Error writing RS-485 Multidrop Mode", lngSetting)

                If pubLongRes = -1 Then
                    pubSettingsLog.LogIt("RS485 MultidropMode", strOldSetting, strNewSetting, Now, "", pubUnits.SerialNum, bHasTimeStamp)
                    chkRS485Multidrop.Tag = chkRS485Multidrop.Checked
                Else
                    pubSettingsLog.LogIt("RS485 MultidropMode", strOldSetting, strNewSetting, Now, "FAILED", pubUnits.SerialNum, bHasTimeStamp)
                    pubSkipClick = True
                    If chkRS485Multidrop.Tag <> "" Then
                        chkRS485Multidrop.Checked = CBool(chkRS485Multidrop.Tag)
                    Else
                        chkRS485Multidrop.Checked = False
                    End If
                    pubSkipClick = False
                End If
                ' The label returns to navy after either outcome.
                lblRS485Multidrop.ForeColor = System.Drawing.Color.Navy
                If lngSetting = 15 Then GoTo ExitApplyComm
            End If
        End If

        '-----------
        '  CCD Rate
        '-----------
        If (cboCCDRate.SelectedIndex >= 0) And (cboCCDRate.SelectedIndex < cboCCDRate.Items.Count) Then
            ' CCD rate. The NMEA rate combos from here through XDR share this shape and log item
            ' text rather than the index.
            If cboCCDRate.SelectedIndex <> Val(cboCCDRate.Tag) Then
                If bTimesStamps Then
                    strTimestamp = Now
                    bTimesStamps = False
                    bHasTimeStamp = True
                Else
                    strTimestamp = ""
                    bHasTimeStamp = False
                End If

                ' A blank Tag means no rate was loaded, so the old value logs as empty instead of
                ' indexing Items with CInt of a blank string.
                If cboCCDRate.Tag.ToString().Trim() = "" Then
                    strOldSetting = ""
                Else
                    strOldSetting = CStr(cboCCDRate.Items(CInt(cboCCDRate.Tag)))
                End If
                strNewSetting = CStr(cboCCDRate.Items(cboCCDRate.SelectedIndex))
                ' With Option Strict Off, the selected item converts implicitly to the Long sent
                ' to the unit.
                lngSetting = cboCCDRate.Items(cboCCDRate.SelectedIndex)
                ' comWriteRate takes the NMEA sentence type and, like comWriteParam, returns -1 on
                ' success.
                pubLongRes = comWriteRate(eNmeaType.QUERY_CCD, "Error writing CCD Rate", lngSetting)

                If pubLongRes = -1 Then
                    pubSettingsLog.LogIt("CCD", strOldSetting, strNewSetting, Now, "", pubUnits.SerialNum, bHasTimeStamp)
                    cboCCDRate.Tag = cboCCDRate.SelectedIndex
                    ' The shared unit record is updated only on success, so pubUnits follows what
                    ' the unit accepted in this call.
                    pubUnits.CCDRate = cboCCDRate.Items(cboCCDRate.SelectedIndex)
                    ' Any accepted NMEA rate raises this flag, not only XDR, so updRates runs at
                    ' the end.
                    bXDRRate = True
                Else
                    pubSettingsLog.LogIt("CCD", strOldSetting, strNewSetting, Now, "FAILED", pubUnits.SerialNum, bHasTimeStamp)
                    'Undo not needing to be dirty!
                    pubSkipClick = True
                    If cboCCDRate.Tag <> "" Then
                        cboCCDRate.SelectedIndex = CInt(cboCCDRate.Tag)
                    Else
                        cboCCDRate.SelectedIndex = -1
                    End If
                    pubSkipClick = False
                    'Does not need to be dirty!
                End If

                cboCCDRate.ForeColor = Black
                If lngSetting = 15 Then GoTo ExitApplyComm
            End If
        End If

        '-----------
        '  HDG Rate
        '-----------
        If (cboHDGRate.SelectedIndex >= 0) And (cboHDGRate.SelectedIndex < cboHDGRate.Items.Count) Then
            ' HDG repeats the CCD steps with its own sentence type and unit field.
            If cboHDGRate.SelectedIndex <> Val(cboHDGRate.Tag) Then
                If bTimesStamps Then
                    strTimestamp = Now
                    bTimesStamps = False
                    bHasTimeStamp = True
                Else
                    strTimestamp = ""
                    bHasTimeStamp = False
                End If

                If cboHDGRate.Tag.ToString().Trim() = "" Then
                    strOldSetting = ""
                Else
                    strOldSetting = CStr(cboHDGRate.Items(CInt(cboHDGRate.Tag)))
                End If
                strNewSetting = CStr(cboHDGRate.Items(cboHDGRate.SelectedIndex))
                lngSetting = cboHDGRate.Items(cboHDGRate.SelectedIndex)
                pubLongRes = comWriteRate(eNmeaType.QUERY_HDG, "Error writing HDG Rate", lngSetting)

                If pubLongRes = -1 Then
                    pubSettingsLog.LogIt("HDG", strOldSetting, strNewSetting, Now, "", pubUnits.SerialNum, bHasTimeStamp)
                    cboHDGRate.Tag = cboHDGRate.SelectedIndex
                    pubUnits.HDGRate = cboHDGRate.Items(cboHDGRate.SelectedIndex)
                    bXDRRate = True
                Else
                    pubSettingsLog.LogIt("HDG", strOldSetting, strNewSetting, Now, "FAILED", pubUnits.SerialNum, bHasTimeStamp)
                    'Undo not needing to be dirty!
                    pubSkipClick = True
                    If cboHDGRate.Tag <> "" Then
                        cboHDGRate.SelectedIndex = CInt(cboHDGRate.Tag)
                    Else
                        cboHDGRate.SelectedIndex = -1
                    End If
                    pubSkipClick = False
                    'Does not need to be dirty!
                End If

                cboHDGRate.ForeColor = Black
                If lngSetting = 15 Then GoTo ExitApplyComm
            End If
        End If

        '-----------
        '  HDT Rate
        '-----------
        If (cboHDTRate.SelectedIndex >= 0) And (cboHDTRate.SelectedIndex < cboHDTRate.Items.Count) Then
            ' HDT repeats the same steps; its stored rate is converted with CLng.
            If cboHDTRate.SelectedIndex <> Val(cboHDTRate.Tag) Then
                If bTimesStamps Then
                    strTimestamp = Now
                    bTimesStamps = False
                    bHasTimeStamp = True
                Else
                    strTimestamp = ""
                    bHasTimeStamp = False
                End If

                If cboHDTRate.Tag.ToString().Trim() = "" Then
                    strOldSetting = ""
                Else
                    strOldSetting = CStr(cboHDTRate.Items(CInt(cboHDTRate.Tag)))
                End If
                strNewSetting = CStr(cboHDTRate.Items(cboHDTRate.SelectedIndex))
                lngSetting = cboHDTRate.Items(cboHDTRate.SelectedIndex)
                pubLongRes = comWriteRate(eNmeaType.QUERY_HDT, "Error writing HDT Rate", lngSetting)

                If pubLongRes = -1 Then
                    pubSettingsLog.LogIt("HDT", strOldSetting, strNewSetting, Now, "", pubUnits.SerialNum, bHasTimeStamp)
                    cboHDTRate.Tag = cboHDTRate.SelectedIndex
                    pubUnits.HDTRate = CLng(cboHDTRate.Items(cboHDTRate.SelectedIndex))
                    bXDRRate = True
                Else
                    pubSettingsLog.LogIt("HDT", strOldSetting, strNewSetting, Now, "FAILED", pubUnits.SerialNum, bHasTimeStamp)
                    'Undo not needing to be dirty!
                    pubSkipClick = True
                    If cboHDTRate.Tag <> "" Then
                        cboHDTRate.SelectedIndex = CInt(cboHDTRate.Tag)
                    Else
                        cboHDTRate.SelectedIndex = -1
                    End If
                    pubSkipClick = False
                    'Does not need to be dirty!
                End If

                cboHDTRate.ForeColor = Black
                If lngSetting = 15 Then GoTo ExitApplyComm
            End If
        End If

        '-----------
        '  HTM Rate
        '-----------
        If (cboHTMRate.SelectedIndex >= 0) And (cboHTMRate.SelectedIndex < cboHTMRate.Items.Count) Then
            ' HTM repeats the same steps. The HTM rate stored here later decides whether the
            ' compass window's query timer is set up or stopped.
            If cboHTMRate.SelectedIndex <> Val(cboHTMRate.Tag) Then
                If bTimesStamps Then
                    strTimestamp = Now
                    bTimesStamps = False
                    bHasTimeStamp = True
                Else
                    strTimestamp = ""
                    bHasTimeStamp = False
                End If

                If cboHTMRate.Tag.ToString().Trim() = "" Then
                    strOldSetting = ""
                Else
                    strOldSetting = CStr(cboHTMRate.Items(CInt(cboHTMRate.Tag)))
                End If
                strNewSetting = CStr(cboHTMRate.Items(cboHTMRate.SelectedIndex))
                lngSetting = cboHTMRate.Items(cboHTMRate.SelectedIndex)
                pubLongRes = comWriteRate(eNmeaType.QUERY_HTM, "Error writing HTM Rate", lngSetting)

                If pubLongRes = -1 Then
                    pubSettingsLog.LogIt("HTM", strOldSetting, strNewSetting, Now, "", pubUnits.SerialNum, bHasTimeStamp)
                    cboHTMRate.Tag = cboHTMRate.SelectedIndex
                    pubUnits.HTMRate = CLng(cboHTMRate.Items(cboHTMRate.SelectedIndex))
                    bXDRRate = True
                Else
                    pubSettingsLog.LogIt("HTM", strOldSetting, strNewSetting, Now, "FAILED", pubUnits.SerialNum, bHasTimeStamp)
                    'Undo not needing to be dirty!
                    pubSkipClick = True
                    If cboHTMRate.Tag <> "" Then
                        cboHTMRate.SelectedIndex = CInt(cboHTMRate.Tag)
                    Else
                        cboHTMRate.SelectedIndex = -1
                    End If
                    pubSkipClick = False
                    'Does not need to be dirty!
                End If

                cboHTMRate.ForeColor = Black
                If lngSetting = 15 Then GoTo ExitApplyComm
            End If
        End If

        '-----------
        '  NCD Rate
        '-----------
        If (cboNCDRate.SelectedIndex >= 0) And (cboNCDRate.SelectedIndex < cboNCDRate.Items.Count) Then
            ' NCD repeats the CCD steps with its own sentence type and unit field.
            If cboNCDRate.SelectedIndex <> Val(cboNCDRate.Tag) Then
                If bTimesStamps Then
                    strTimestamp = Now
                    bTimesStamps = False
                    bHasTimeStamp = True
                Else
                    strTimestamp = ""
                    bHasTimeStamp = False
                End If

                If cboNCDRate.Tag.ToString().Trim() = "" Then
                    strOldSetting = ""
                Else
                    strOldSetting = CStr(cboNCDRate.Items(CInt(cboNCDRate.Tag)))
                End If
                strNewSetting = CStr(cboNCDRate.Items(cboNCDRate.SelectedIndex))
                lngSetting = cboNCDRate.Items(cboNCDRate.SelectedIndex)
                pubLongRes = comWriteRate(eNmeaType.QUERY_NCD, "Error writing NCD Rate", lngSetting)

                If pubLongRes = -1 Then
                    pubSettingsLog.LogIt("NCD", strOldSetting, strNewSetting, Now, "", pubUnits.SerialNum, bHasTimeStamp)
                    cboNCDRate.Tag = cboNCDRate.SelectedIndex
                    pubUnits.NCDRate = cboNCDRate.Items(cboNCDRate.SelectedIndex)
                    bXDRRate = True
                Else
                    pubSettingsLog.LogIt("NCD", strOldSetting, strNewSetting, Now, "FAILED", pubUnits.SerialNum, bHasTimeStamp)
                    'Undo not needing to be dirty!
                    pubSkipClick = True
                    If cboNCDRate.Tag <> "" Then
                        cboNCDRate.SelectedIndex = CInt(cboNCDRate.Tag)
                    Else
                        cboNCDRate.SelectedIndex = -1
                    End If
                    pubSkipClick = False
                    'Does not need to be dirty!
                End If

                cboNCDRate.ForeColor = Black
                If lngSetting = 15 Then GoTo ExitApplyComm
            End If
        End If

        '-----------
        '  RCD Rate
        '-----------
        If (cboRCDRate.SelectedIndex >= 0) And (cboRCDRate.SelectedIndex < cboRCDRate.Items.Count) Then
            ' RCD repeats the same steps with its own sentence type and unit field.
            If cboRCDRate.SelectedIndex <> Val(cboRCDRate.Tag) Then
                If bTimesStamps Then
                    strTimestamp = Now
                    bTimesStamps = False
                    bHasTimeStamp = True
                Else
                    strTimestamp = ""
                    bHasTimeStamp = False
                End If

                If cboRCDRate.Tag.ToString().Trim() = "" Then
                    strOldSetting = ""
                Else
                    strOldSetting = CStr(cboRCDRate.Items(CInt(cboRCDRate.Tag)))
                End If
                strNewSetting = CStr(cboRCDRate.Items(cboRCDRate.SelectedIndex))
                lngSetting = cboRCDRate.Items(cboRCDRate.SelectedIndex)
                pubLongRes = comWriteRate(eNmeaType.QUERY_RCD, "Error writing RCD Rate", lngSetting)

                If pubLongRes = -1 Then
                    pubSettingsLog.LogIt("RCD", strOldSetting, strNewSetting, Now, "", pubUnits.SerialNum, bHasTimeStamp)
                    cboRCDRate.Tag = cboRCDRate.SelectedIndex
                    pubUnits.RCDRate = cboRCDRate.Items(cboRCDRate.SelectedIndex)
                    bXDRRate = True
                Else
                    pubSettingsLog.LogIt("RCD", strOldSetting, strNewSetting, Now, "FAILED", pubUnits.SerialNum, bHasTimeStamp)
                    'Undo not needing to be dirty!
                    pubSkipClick = True
                    If cboRCDRate.Tag <> "" Then
                        cboRCDRate.SelectedIndex = CInt(cboRCDRate.Tag)
                    Else
                        cboRCDRate.SelectedIndex = -1
                    End If
                    pubSkipClick = False
                    'Does not need to be dirty!
                End If

                cboRCDRate.ForeColor = Black
                If lngSetting = 15 Then GoTo ExitApplyComm
            End If
        End If

        '------------
        '  XDR / J1939 Rate
        '------------
        If (cboXDRRate.SelectedIndex >= 0) And (cboXDRRate.SelectedIndex < cboXDRRate.Items.Count) Then
            ' One combo serves both XDR and J1939 output. The unit's J1939 mode changes only the
            ' log name and the error text.
            If cboXDRRate.SelectedIndex <> Val(cboXDRRate.Tag) Then
                If bTimesStamps Then
                    strTimestamp = Now
                    bTimesStamps = False
                    bHasTimeStamp = True
                Else
                    strTimestamp = ""
                    bHasTimeStamp = False
                End If

                If cboXDRRate.Tag.ToString().Trim() = "" Then
                    strOldSetting = ""
                Else
                    strOldSetting = CStr(cboXDRRate.Items(CInt(cboXDRRate.Tag)))
                End If
                strNewSetting = CStr(cboXDRRate.Items(cboXDRRate.SelectedIndex))
                lngSetting = cboXDRRate.Items(cboXDRRate.SelectedIndex)

                ' Both branches send QUERY_XDR. strSettingName is set here so that success and
                ' failure log under the same name.
                If pubUnits.UsingJ1939 Then
                    pubLongRes = comWriteRate(eNmeaType.QUERY_XDR, "Error writing J1939 Rate", lngSetting)
                    strSettingName = "J1939"
                Else
                    pubLongRes = comWriteRate(eNmeaType.QUERY_XDR, "Error writing XDR Rate", lngSetting)
                    strSettingName = "XDR"
                End If

                If pubLongRes = -1 Then
                    pubSettingsLog.LogIt(strSettingName, strOldSetting, strNewSetting, Now, "", pubUnits.SerialNum, bHasTimeStamp)
                    cboXDRRate.Tag = cboXDRRate.SelectedIndex
                    pubUnits.XDRRate = cboXDRRate.Items(cboXDRRate.SelectedIndex)
                    bXDRRate = True
                Else
                    pubSettingsLog.LogIt(strSettingName, strOldSetting, strNewSetting, Now, "FAILED", pubUnits.SerialNum, bHasTimeStamp)
                    'Undo not needing to be dirty!
                    pubSkipClick = True
                    If cboXDRRate.Tag <> "" Then
                        cboXDRRate.SelectedIndex = CInt(cboXDRRate.Tag)
                    Else
                        cboXDRRate.SelectedIndex = -1
                    End If
                    pubSkipClick = False
                    'Does not need to be dirty!
                End If

                cboXDRRate.ForeColor = Black
                If lngSetting = 15 Then GoTo ExitApplyComm
            End If
        End If

        '-----------
        '  BIN Rate
        '-----------
        If pubUnits.IsGyro Then
            ' BIN is applied only on gyro units. On any other unit the combo is ignored even if it
            ' changed.
            If (cboBINRate.SelectedIndex >= 0) And (cboBINRate.SelectedIndex < cboBINRate.Items.Count) Then
                If cboBINRate.SelectedIndex <> Val(cboBINRate.Tag) Then
                    If bTimesStamps Then
                        strTimestamp = Now
                        bTimesStamps = False
                        bHasTimeStamp = True
                    Else
                        strTimestamp = ""
                        bHasTimeStamp = False
                    End If

                    ' Like baud, BIN logs indexes rather than item text.
                    strOldSetting = CStr(cboBINRate.Tag)
                    strNewSetting = CStr(cboBINRate.SelectedIndex)
                    lngSetting = cboBINRate.Items(cboBINRate.SelectedIndex)
                    pubLongRes = comWriteRate(eNmeaType.QUERY_BIN, "Error writing BIN Rate", lngSetting)

                    If pubLongRes = -1 Then
                        pubSettingsLog.LogIt("BIN", strOldSetting, strNewSetting, Now, "", pubUnits.SerialNum, bHasTimeStamp)
                        cboBINRate.Tag = cboBINRate.SelectedIndex
                        pubUnits.BINRate = CLng(cboBINRate.Items(cboBINRate.SelectedIndex))
                        ' Triggers updBINRate at the end; bXDRRate is left untouched.
                        bBINRate = True
                    Else
                        pubSettingsLog.LogIt("BIN", strOldSetting, strNewSetting, Now, "FAILED", pubUnits.SerialNum, bHasTimeStamp)
                        'Undo not needing to be dirty!
                        pubSkipClick = True
                        If cboBINRate.Tag <> "" Then
                            cboBINRate.SelectedIndex = CInt(cboBINRate.Tag)
                        Else
                            cboBINRate.SelectedIndex = -1
                        End If
                        pubSkipClick = False
                        'Does not need to be dirty!
                    End If

                    cboBINRate.ForeColor = Black
                    If lngSetting = 15 Then GoTo ExitApplyComm
                End If
            End If
        End If

        '-----------
        '  BNR Rate
        '-----------
        If pubUnits.IsAV Then
            ' BNR is applied only on AV units and mirrors the BIN section, logging indexes.
            If (cboBNRRate.SelectedIndex >= 0) And (cboBNRRate.SelectedIndex < cboBNRRate.Items.Count) Then
                If cboBNRRate.SelectedIndex <> Val(cboBNRRate.Tag) Then
                    If bTimesStamps Then
                        strTimestamp = Now
                        bTimesStamps = False
                        bHasTimeStamp = True
                    Else
                        strTimestamp = ""
                        bHasTimeStamp = False
                    End If

                    strOldSetting = CStr(cboBNRRate.Tag)
                    strNewSetting = CStr(cboBNRRate.SelectedIndex)
                    lngSetting = cboBNRRate.Items(cboBNRRate.SelectedIndex)
                    pubLongRes = comWriteRate(eNmeaType.QUERY_BNR, "Error writing BNR Rate", lngSetting)

                    If pubLongRes = -1 Then
                        pubSettingsLog.LogIt("BNR", strOldSetting, strNewSetting, Now, "", pubUnits.SerialNum, bHasTimeStamp)
                        cboBNRRate.Tag = cboBNRRate.SelectedIndex
                        pubUnits.BNRRate = CLng(cboBNRRate.Items(cboBNRRate.SelectedIndex))
                        bBNRRate = True
                    Else
                        pubSettingsLog.LogIt("BNR", strOldSetting, strNewSetting, Now, "FAILED", pubUnits.SerialNum, bHasTimeStamp)
                        'Undo not needing to be dirty!
                        pubSkipClick = True
                        If cboBNRRate.Tag <> "" Then
                            cboBNRRate.SelectedIndex = CInt(cboBNRRate.Tag)
                        Else
                            cboBNRRate.SelectedIndex = -1
                        End If
                        pubSkipClick = False
                        'Does not need to be dirty!
                    End If

                    cboBNRRate.ForeColor = Black
                    If lngSetting = 15 Then GoTo ExitApplyComm
                End If
            End If
        End If

        '-------------
        '  XDR Pitch
        '-------------
        If Val(chkXDRPitch.Checked) <> Val(chkXDRPitch.Tag) Then
            ' XDR Pitch. The five XDR content checkboxes below each write a 1 or 0 flag through
            ' comWriteParam with their own ID, on every unit type.
            If chkXDRPitch.Checked Then
                lngSetting = 1
            Else
                lngSetting = 0
            End If

            If bTimesStamps Then
                strTimestamp = Now
                bTimesStamps = False
                bHasTimeStamp = True
            Else
                strTimestamp = ""
                bHasTimeStamp = False
            End If

            strOldSetting = CStr(chkXDRPitch.Tag)
            strNewSetting = CStr(chkXDRPitch.Checked)
            pubLongRes = comWriteParam(Compass.eTNT_ID.ID_fXDRhasPitch, "Error writing XDR Has Pitch value", lngSetting)

            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("XDR Has Pitch", strOldSetting, strNewSetting, Now, "", pubUnits.SerialNum, bHasTimeStamp)
                chkXDRPitch.Tag = chkXDRPitch.Checked
            Else
                pubSettingsLog.LogIt("XDR Has Pitch", strOldSetting, strNewSetting, Now, "FAILED", pubUnits.SerialNum, bHasTimeStamp)
                'Undo not needing to be dirty!
                pubSkipClick = True
                If chkXDRPitch.Tag <> "" Then
                    chkXDRPitch.Checked = CBool(chkXDRPitch.Tag)
                Else
                    chkXDRPitch.Checked = False
                End If
                pubSkipClick = False
                'Does not need to be dirty!
            End If

            ' The checkbox text returns to navy after either outcome.
            chkXDRPitch.ForeColor = Navy
            If lngSetting = 15 Then GoTo ExitApplyComm
        End If

        '------------
        '  XDR Roll
        '------------
        If Val(chkXDRRoll.Checked) <> Val(chkXDRRoll.Tag) Then
            ' XDR Roll follows the Pitch pattern with its own ID and log name.
            If chkXDRRoll.Checked Then
                lngSetting = 1
            Else
                lngSetting = 0
            End If

            If bTimesStamps Then
                strTimestamp = Now
                bTimesStamps = False
                bHasTimeStamp = True
            Else
                strTimestamp = ""
                bHasTimeStamp = False
            End If

            strOldSetting = CStr(chkXDRRoll.Tag)
            strNewSetting = CStr(chkXDRRoll.Checked)
            pubLongRes = comWriteParam(Compass.eTNT_ID.ID_fXDRhasRoll, "Error writing XDR Has Roll value", lngSetting)

            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("XDR Has Roll", strOldSetting, strNewSetting, Now, "", pubUnits.SerialNum, bHasTimeStamp)
                chkXDRRoll.Tag = chkXDRRoll.Checked
            Else
                pubSettingsLog.LogIt("XDR Has Roll", strOldSetting, strNewSetting, Now, "FAILED", pubUnits.SerialNum, bHasTimeStamp)
                'Undo not needing to be dirty!
                pubSkipClick = True
                If chkXDRRoll.Tag <> "" Then
                    chkXDRRoll.Checked = CBool(chkXDRRoll.Tag)
                Else
                    chkXDRRoll.Checked = False
                End If
                pubSkipClick = False
                'Does not need to be dirty!
            End If

            chkXDRRoll.ForeColor = Navy
            If lngSetting = 15 Then GoTo ExitApplyComm
        End If

        '-------------
        '  XDR Mag X
        '-------------
        If Val(chkXDRMagX.Checked) <> Val(chkXDRMagX.Tag) Then
            ' XDR MagX follows the Pitch pattern with its own ID and log name.
            If chkXDRMagX.Checked Then
                lngSetting = 1
            Else
                lngSetting = 0
            End If

            If bTimesStamps Then
                strTimestamp = Now
                bTimesStamps = False
                bHasTimeStamp = True
            Else
                strTimestamp = ""
                bHasTimeStamp = False
            End If

            strOldSetting = CStr(chkXDRMagX.Tag)
            strNewSetting = CStr(chkXDRMagX.Checked)
            pubLongRes = comWriteParam(Compass.eTNT_ID.ID_fXDRhasMagX, "Error writing XDR Has MagX value", lngSetting)

            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("XDR Has MagX", strOldSetting, strNewSetting, Now, "", pubUnits.SerialNum, bHasTimeStamp)
                chkXDRMagX.Tag = chkXDRMagX.Checked
            Else
                pubSettingsLog.LogIt("XDR Has MagX", strOldSetting, strNewSetting, Now, "FAILED", pubUnits.SerialNum, bHasTimeStamp)
                'Undo not needing to be dirty!
                pubSkipClick = True
                If chkXDRMagX.Tag <> "" Then
                    chkXDRMagX.Checked = CBool(chkXDRMagX.Tag)
                Else
                    chkXDRMagX.Checked = False
                End If
                pubSkipClick = False
                'Does not need to be dirty!
            End If

            chkXDRMagX.ForeColor = Navy
            If lngSetting = 15 Then GoTo ExitApplyComm
        End If

        '-------------
        '  XDR Mag Y
        '-------------
        If Val(chkXDRMagY.Checked) <> Val(chkXDRMagY.Tag) Then
            ' XDR MagY follows the Pitch pattern with its own ID and log name.
            If chkXDRMagY.Checked Then
                lngSetting = 1
            Else
                lngSetting = 0
            End If

            If bTimesStamps Then
                strTimestamp = Now
                bTimesStamps = False
                bHasTimeStamp = True
            Else
                strTimestamp = ""
                bHasTimeStamp = False
            End If

            strOldSetting = CStr(chkXDRMagY.Tag)
            strNewSetting = CStr(chkXDRMagY.Checked)
            pubLongRes = comWriteParam(Compass.eTNT_ID.ID_fXDRhasMagY, "Error writing XDR Has MagY value", lngSetting)

            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("XDR Has MagY", strOldSetting, strNewSetting, Now, "", pubUnits.SerialNum, bHasTimeStamp)
                chkXDRMagY.Tag = chkXDRMagY.Checked
            Else
                pubSettingsLog.LogIt("XDR Has MagY", strOldSetting, strNewSetting, Now, "FAILED", pubUnits.SerialNum, bHasTimeStamp)
                'Undo not needing to be dirty!
                pubSkipClick = True
                If chkXDRMagY.Tag <> "" Then
                    chkXDRMagY.Checked = CBool(chkXDRMagY.Tag)
                Else
                    chkXDRMagY.Checked = False
                End If
                pubSkipClick = False
                'Does not need to be dirty!
            End If

            chkXDRMagY.ForeColor = Navy
            If lngSetting = 15 Then GoTo ExitApplyComm
        End If

        '-----------
        '  XDR MagZ
        '-----------
        If Val(chkXDRMagZ.Checked) <> Val(chkXDRMagZ.Tag) Then
            ' XDR MagZ follows the Pitch pattern and is the last section before the refresh block.
            If chkXDRMagZ.Checked Then
                lngSetting = 1
            Else
                lngSetting = 0
            End If

            If bTimesStamps Then
                strTimestamp = Now
                bTimesStamps = False
                bHasTimeStamp = True
            Else
                strTimestamp = ""
                bHasTimeStamp = False
            End If

            strOldSetting = CStr(chkXDRMagZ.Tag)
            strNewSetting = CStr(chkXDRMagZ.Checked)
            pubLongRes = comWriteParam(Compass.eTNT_ID.ID_fXDRhasMagZ, "Error writing XDR Has MagZ value", lngSetting)

            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("XDR Has MagZ", strOldSetting, strNewSetting, Now, "", pubUnits.SerialNum, bHasTimeStamp)
                chkXDRMagZ.Tag = chkXDRMagZ.Checked
            Else
                pubSettingsLog.LogIt("XDR Has MagZ", strOldSetting, strNewSetting, Now, "FAILED", pubUnits.SerialNum, bHasTimeStamp)
                'Undo not needing to be dirty!
                pubSkipClick = True
                If chkXDRMagZ.Tag <> "" Then
                    chkXDRMagZ.Checked = CBool(chkXDRMagZ.Tag)
                Else
                    chkXDRMagZ.Checked = False
                End If
                pubSkipClick = False
                'Does not need to be dirty!
            End If

            chkXDRMagZ.ForeColor = Navy
            If lngSetting = 15 Then GoTo ExitApplyComm
        End If

' Every path into this label, whether falling through or jumping on 15, runs the refresh calls
' below. Only the Exit Sub after the baud dialog misses them.
ExitApplyComm:
        '05-02-06: changed from ElseIf to If
        If bXDRRate Then Call updRates()
        ' BIN and BNR views are refreshed separately from the NMEA rates, each only after its own
        ' accepted write.
        If bBINRate Then
            Call updBINRate()
        End If
        If bBNRRate Then
            Call updBNRRate()
        End If

        '07/27/99
        '05/04/2002
        If (pubForms And FORM_COMPASS) = FORM_COMPASS Then
            ' pubForms is tested as a bit mask, so the compass window is touched only when its bit
            ' is set. An HTM rate of 0 sets up its query timer; any other value stops the timer.
            If (pubUnits.HTMRate = 0) Then
                Call frmCompass.SetQueryTimer()
            Else
                frmCompass.timQuery.Enabled = False
            End If
        End If

        ' With Tags advanced on success and controls reverted on failure, DirtyAll decides whether
        ' Apply stays enabled.
        btnApply.Enabled = DirtyAll()
    End Sub
End Class
