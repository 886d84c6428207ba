
''' <summary>
''' Restores a compass's settings from a saved file and offers a way back to the settings the unit
''' had before. btnOK_Click runs DoRestoreSettings. That method loads the file and then calls, in
''' order, SaveSettings (through ReadSettingsToFiles) to back up the unit's current values into a
''' revert file, WriteSettings to send the file's sentences, and VerifySettings to read them back
''' and compare. If the user cancels or gives up while writing or verifying, RevertSettings replays
''' the revert file through the same WriteSettings and VerifySettings pair. A cancel request travels
''' through the shared pubCancel flag, and the revert file name travels through frmRevertFileSpec.
''' </summary>
Public Class frmRestore
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Design size that RestoreForm puts the form back to; the same values are used when centering
    ''' the form.
    ''' </summary>
    Public Const ORIGINAL_HEIGHT As Integer = 308
    Public Const ORIGINAL_WIDTH As Integer = 545

    ''' <summary>
    ''' Declared without a type, so it is an Object; timResize_Tick converts it with CStr when it
    ''' finally sets the caption.
    ''' </summary>
    Public FORM_CAPTION = "Restore Compass Settings"   'form caption
    ''' <summary>
    ''' Assigned by ReadSettingsToFiles to the revert file it is about to write. RevertSettings
    ''' reads and decodes that file. DoRestoreSettings or RevertSettings deletes it once the unit
    ''' has reached a verified state.
    ''' </summary>
    Public frmRevertFileSpec As String  'used to let the frmRestore object know about the backup file that can be used to revert back to original settings

    ''' <summary>
    ''' Centers the form in the MDI client area, leaving out the menu strip, tool strip and status
    ''' panel heights from the vertical space. For example, a client width of 1000 gives Left =
    ''' (1000 - 545) \ 2 = 227; integer division keeps the position whole.
    ''' </summary>
    Public Sub RestoreForm()
        Me.Width = ORIGINAL_WIDTH
        Me.Height = ORIGINAL_HEIGHT
        Me.Left = (mdiMain.ClientSize.Width - ORIGINAL_WIDTH) \ 2
        Me.Top = (mdiMain.ClientSize.Height - _
                  mdiMain.MenuStrip.Height - _
                  mdiMain.ToolStrip.Height - _
                  mdiMain.panStatus.Height - _
                  ORIGINAL_HEIGHT) \ 2
    End Sub

    ''' <summary>
    ''' Keeps this form's Windows menu entry checked while the form is active; the Nothing check
    ''' skips the update when no menu item has been assigned.
    ''' </summary>
    Private Sub frmRestore_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If Not IsNothing(pubMnuItem_Restore) Then
            pubMnuItem_Restore.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Clicking empty form area clears the main window's message and takes focus. The panel, label
    ''' and progress bar click handlers further down repeat this same pair of calls.
    ''' </summary>
    Private Sub frmRestore_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        pubMnuItem_Restore.Checked = True
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Unchecks the Windows menu entry when another window becomes active, the counterpart of the
    ''' Activated and GotFocus handlers.
    ''' </summary>
    Private Sub frmRestore_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        pubMnuItem_Restore.Checked = False
    End Sub

    ''' <summary>
    ''' Undoes what was registered for the open form: it detaches the menu click handler, removes
    ''' the entry from the Windows menu, and clears the FORM_RESTORE bit that frmRestore_Load set in
    ''' pubForms. The second separator stays visible only while more than seven drop-down items
    ''' remain.
    ''' </summary>
    Private Sub frmRestore_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        RemoveHandler pubMnuItem_Restore.Click, AddressOf MenuClick
        mdiMain.mnuWindows.DropDownItems.Remove(pubMnuItem_Restore)
        mdiMain.mnuWindowsSep2.Visible = (mdiMain.mnuWindows.DropDownItems.Count > 7)
        pubForms = pubForms And Not FORM_RESTORE
    End Sub

    ''' <summary>
    ''' Closing depends on the Cancel button. While it is disabled (the last stage of
    ''' DoRestoreSettings and all of RevertSettings), a user close is refused with a beep. While it
    ''' reads "&amp;Cancel" (a restore is running), a confirmed Yes only sets pubCancel. The close
    ''' itself is cancelled either way, so the running operation can see the flag at its next check
    ''' and stop or revert. Otherwise the form closes normally.
    ''' </summary>
    Private Sub frmRestore_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'prevent the user from clicking the Close Box (X) on this form
        If Not btnCancel.Enabled Then
            If e.CloseReason = CloseReason.UserClosing Then
                Beep()
                e.Cancel = True
            End If
        ElseIf btnCancel.Text = "&Cancel" Then
            pubDialogRes = MessageBox.Show("Are you sure you want to cancel the restore operation?" & vbCrLf & vbCrLf & _
                "NOTE:  Any settings that have been restored will revert to their original values.", _
                Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If pubDialogRes = Windows.Forms.DialogResult.Yes Then pubCancel = True
            ' The close is cancelled even after Yes, because btnOK_Click closes the form itself
            ' once DoRestoreSettings returns and the button text has gone back to "&No".
            e.Cancel = True
        End If 'canceling
    End Sub

    Private Sub frmRestore_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        If Not IsNothing(pubMnuItem_Restore) Then
            pubMnuItem_Restore.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Enter is swallowed by replacing it with a null character. Escape is swallowed the same way
    ''' and sent to TheCancelButton, so it goes through the same close checks as the close box.
    ''' </summary>
    Private Sub frmRestore_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Select Case e.KeyChar
            Case ChrW(Keys.Enter)
                e.KeyChar = ChrW(0)
            Case ChrW(Keys.Escape)
                e.KeyChar = ChrW(0)
                TheCancelButton()
        End Select
    End Sub

    ''' <summary>
    ''' Turns on double-buffered user painting, marks this form as open in the pubForms bit set, and
    ''' takes the help file path from frmHidden. It also shows pubRestoreFileSpec in lblLine1, so
    ''' that name must already be set when the form loads.
    ''' </summary>
    Private Sub frmRestore_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint, True)
        pubForms = pubForms Or FORM_RESTORE

        HelpProvider.HelpNamespace = frmHidden.HelpProvider.HelpNamespace

        lblLine1.Text = pubRestoreFileSpec  'show the name of the file being used for the restore operation
    End Sub

    ''' <summary>
    ''' Closing goes through frmRestore_FormClosing, so while a restore is running this becomes a
    ''' cancel request instead of a close.
    ''' </summary>
    Public Sub TheCancelButton()
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
        TheCancelButton()
    End Sub

    ''' <summary>
    ''' Runs one full restore and then closes the form. During DoRestoreSettings the OK button is
    ''' disabled and Cancel reads "&amp;Cancel", so a close attempt asks for confirmation and sets
    ''' pubCancel. On success, the settings log records the restore file's name, size and last write
    ''' time, and a two-second pause follows. The Cancel button goes back to "&amp;No" before
    ''' Me.Close, so the final close is not intercepted.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
        lblStatus.Text = ""
        Cursor.Current = Cursors.WaitCursor
        btnOK.Enabled = False
        btnCancel.Text = "&Cancel"
        ' Cleared here so that a cancel request left over from an earlier run cannot stop this one
        ' before it starts.
        pubCancel = False
        If DoRestoreSettings() Then
            lblStatus.Text = "Compass settings have been restored"
            ' Size and last write time are read from disk at logging time; DoRestoreSettings
            ' closed the file before returning.
            pubSettingsLog.LogIt("Settings restored from " & pubRestoreFileSpec, _
                                 "File Size:  " & My.Computer.FileSystem.GetFileInfo(pubRestoreFileSpec).Length, _
                                 "File Date:  " & My.Computer.FileSystem.GetFileInfo(pubRestoreFileSpec).LastWriteTime, _
                                 Now(), _
                                 "", _
                                 pubUnits.SerialNum, _
                                 True)
            Cursor.Current = Cursors.WaitCursor
            utilPause(2, SPANTYPE.Seconds)
        End If

        btnOK.Enabled = True
        btnCancel.Text = "&No"
        btnCancel.Enabled = True
        btnCancel.Focus()
        Cursor.Current = Cursors.Default
        ' Runs after success, failure or cancel alike. The button text has just been set back to
        ' "&No", so frmRestore_FormClosing lets this close through.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Top-level restore sequence; returns True only if every stage passes. Order: load the file
    ''' and decode it if it is a .bin file; check the serial number; back up the unit's current
    ''' values; write the file's sentences; match the PC baud rate; verify; set run mode and baud
    ''' index; reset; read key values back into pubUnits; flag the views to reload. A cancel or a No
    ''' while writing or verifying calls RevertSettings. Every exit passes through ExitRestore.
    ''' </summary>
    Public Function DoRestoreSettings() As Boolean
        Dim TempLong As Long

        Dim Success As Boolean
        Dim BinaryMode As Boolean   'True if the settings are stored in a binary (.bin) file
        Dim Flood As Single
        Dim FloodInc As Single
        Dim I As Integer
        Dim J As Integer
        Dim PrevFlood As Single
        Dim TextFile As System.IO.StreamReader
        Dim TempLine As String
        Dim TempSerialNum As String
        Dim TempBaudRate As String
        Dim TheMode As String
        Dim TmpSize As Integer

        TempSerialNum = ""
        TempBaudRate = ""
        TheMode = ""
        Success = False
        ' Starting capacity of the line buffer. It doubles as lines are read and is trimmed to the
        ' exact count afterwards, so TmpSize is then the number of setting lines used by every
        ' later stage.
        TmpSize = 50

        Dim TmpStringArray2(TmpSize - 1) As String
        Dim SavedCount As Integer 'used to count how many setting lines are saved in Restore setings file
        ' -1 means no setting line has been read yet. It is increased before each store, so it
        ' ends as the index of the last line stored.
        SavedCount = -1

        'load saved settings from restore (.dat or .bin) file into string array

        Try 'to open the file
            ' Each kind of open failure is reported and jumps to ExitRestore, so the function
            ' returns False before anything is sent to the unit.
            TextFile = New System.IO.StreamReader(pubRestoreFileSpec)   'open file for Input read-only
        Catch ex As System.IO.FileNotFoundException
            mainReportError("File " & pubRestoreFileSpec & " does not exist", "Error:  " & ex.Message, REPORT_ERROR)
            GoTo ExitRestore
        Catch ex As System.UnauthorizedAccessException
            mainReportError("File " & pubRestoreFileSpec & " is already in use", "Error:  " & ex.Message, REPORT_ERROR)
            GoTo ExitRestore
        Catch ex As Exception
            mainReportError("An error has occurred while reading the settings file", "Error:  " & ex.Message, REPORT_ERROR)
            GoTo ExitRestore
        End Try

        ' File layout: an optional "S/N:  " line with the serial number, then the baud index line,
        ' then the operating mode line, then one setting sentence per line. If the first line
        ' lacks the serial prefix, it is taken as the baud index and TempSerialNum stays empty,
        ' which later skips the serial check.
        If TextFile.Peek > -1 Then  'check to see if there is anything in the file

            'We have something in the file, so let's get it.
            TempSerialNum = ""
            TempLine = TextFile.ReadLine.Trim
            ' Requires more than six characters so that something follows the six-character "S/N:
            ' " prefix; the rest of the line, trimmed, is the serial number.
            If Len(TempLine) > 6 And Strings.Left(TempLine, 6) = "S/N:  " Then
                TempSerialNum = Trim(Strings.Right(TempLine, Len(TempLine) - 6))
                TempBaudRate = TextFile.ReadLine.Trim  'moving down one line 
            Else    'if not serial number
                TempBaudRate = TempLine
            End If
            TheMode = TextFile.ReadLine.Trim   'get operating mode

            Do While TextFile.Peek > -1
                Application.DoEvents()      'allow other processes to occur
                SavedCount = SavedCount + 1
                ' The array grows before the store, once the index reaches TmpSize - 1. With 50
                ' slots, the 50th line (SavedCount 49) doubles the array to 100. A file with 60
                ' setting lines ends with SavedCount 59 and is trimmed to 60.
                If SavedCount >= TmpSize - 1 Then
                    TmpSize = TmpSize * 2
                    ReDim Preserve TmpStringArray2(TmpSize - 1)
                End If
                TmpStringArray2(SavedCount) = TextFile.ReadLine.Trim 'moving down one line 
            Loop   'read to end of data array

            ' Trims the array to the lines actually read, but only when at least one setting line
            ' followed the header.
            If SavedCount >= 0 Then
                TmpSize = SavedCount + 1
                ReDim Preserve TmpStringArray2(TmpSize - 1)
            End If
        End If

        TextFile.Close()    'close the file

        ' A .bin file is recognised by its last three characters, in any case. Only its setting
        ' lines are encoded; the three header lines are plain text.
        BinaryMode = (UCase(Strings.Right(pubRestoreFileSpec, 3)) = "BIN")
        If BinaryMode Then
            'decode binary file
            For I = 0 To TmpSize - 1
                TempLine = ""
                For J = 1 To Len(TmpStringArray2(I))
                    TempLine = TempLine & Chr(Asc(Mid(TmpStringArray2(I), J, 1)) Xor 123)
                Next
                TmpStringArray2(I) = TempLine
            Next
        End If

        ' The warning appears only when the file carries a serial number, that number differs from
        ' the connected unit's, and the unit's number is none of the three listed values.
        ' Answering No returns False before anything is written.
        If TempSerialNum <> pubUnits.SerialNum And _
            TempSerialNum <> "" And _
            pubUnits.SerialNum <> "65535" And _
            pubUnits.SerialNum <> "57082" And _
            pubUnits.SerialNum <> "0" Then

            TempLine = "WARNING:  Serial Number of unit does not match serial number in file of saved settings." & vbCrLf & vbCrLf
            TempLine = TempLine & "Serial Number of unit:  " & pubUnits.SerialNum & vbCrLf
            TempLine = TempLine & "Serial Number in file:  " & TempSerialNum & vbCrLf & vbCrLf
            TempLine = TempLine & "Do you still wish to restore settings from this file to this compass?"

            pubDialogRes = MessageBox.Show(TempLine, Application.ProductName, _
                                           MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, _
                                           MessageBoxDefaultButton.Button2)
            If pubDialogRes = Windows.Forms.DialogResult.No Then
                GoTo ExitRestore
            End If
        End If

        Flood = 0.0#
        ' SaveSettings, WriteSettings and VerifySettings each advance Flood by FloodInc once per
        ' setting line, so three passes plus about ten single steps fill the bar. For 30 lines,
        ' FloodInc = 100 / (30 * 3 + 10) = 1.
        FloodInc = 100 / (TmpSize * 3 + 10)
        pbrProgressBar.Value = CInt(Flood)
        Application.DoEvents()

        PrevFlood = Flood

        ' The file read loop calls Application.DoEvents, so a cancel confirmed during loading
        ' stops the restore here, before the backup is taken.
        If pubCancel Then GoTo ExitRestore

        ' The backup must return 0 before any setting sentence is written. A cancel (2) or a
        ' failure (1) leaves the function with no revert needed, because the unit's settings have
        ' not been changed yet.
        pubRes = SaveSettings(TmpStringArray2, TmpSize, Flood, FloodInc, TheMode, BinaryMode)
        If pubRes <> 0 Then GoTo ExitRestore

        PrevFlood = Flood
        ' Called with all nine arguments set to zero just before the write loop; the rates are
        ' read back later through propGetUpdateRates.
        pubRes = propSetUpdateRates(0, 0, 0, 0, 0, 0, 0, 0, 0)
        ' Retry loop for the write pass. A cancel (2), or a No after a failure, reverts the unit
        ' from the backup and returns False. A Yes rewinds the progress to where this pass started
        ' and writes every sentence again. Reverting is False here, so WriteSettings honours
        ' pubCancel.
        Do
            pubRes = WriteSettings(TmpStringArray2, TmpSize, Flood, FloodInc, TheMode, BinaryMode, False, TempBaudRate)
            If pubRes = 2 Then
                'actually, not a problem - user clicked the Cancel button
                RevertSettings()
                GoTo ExitRestore
            ElseIf pubRes = 1 Then
                'Error Occurred
                pubDialogRes = MessageBox.Show("Settings have not been restored properly for unit " & pubUnits.SerialNum & "." & vbCrLf & vbCrLf & _
                            "Would you like to try again?" & vbCrLf & vbCrLf, _
                            Application.ProductName & "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                Select Case pubDialogRes
                    Case Windows.Forms.DialogResult.Yes
                        ' Rewinding to PrevFlood makes the retried pass refill the same stretch of
                        ' the bar instead of running past its end.
                        Flood = PrevFlood
                        If Flood > 100 Then Flood = 100
                        pbrProgressBar.Value = CInt(Flood)
                        Application.DoEvents()
                    Case Windows.Forms.DialogResult.No
                        lblStatus.Text = "Settings have NOT been restored!"
                        RevertSettings()
                        GoTo ExitRestore
                    Case Else
                        Exit Do
                End Select
            Else    'no error occurred
                Exit Do
            End If
        Loop

        ' When the PC's port speed differs from the rate for the baud index stored in the file,
        ' the PC side switches to that rate. The index is then saved to the XML application
        ' settings and shown on screen, and after a one-second pause the unit is reset.
        If pubCompass.CommBaud <> pubBaudRates(CInt(TempBaudRate)).Rate Then
            pubCompass.SetCommBaud(CType(pubBaudRates(CInt(TempBaudRate)).Rate, Compass.eBaudRates))
            pubBaudIndex = CInt(TempBaudRate)
            pubXmlApplicationNode.Item("BaudIndex").InnerText = CStr(pubBaudIndex)
            pubXmlFile.Save(pubXmlFileName)
            updBaud(True)           'update the screen
            utilPause(1, SPANTYPE.Seconds) 'wait for the compass to reset itself (and possibly change the baud rate)
            comResetUnit()
        End If

        ' The serial number is read back after the write pass and replaces pubUnits.SerialNum, so
        ' the verify messages and later log entries use the number the unit now reports.
        pubRes = comReadParam(Compass.eTNT_ID.ID_wUnitSerialNum, "Error reading serial number of unit", pubLongRes)
        pubUnits.SerialNum = CStr(pubLongRes)
        updSerial(True)
        PrevFlood = Flood
        ' Uses the same retry pattern as the write loop. On Yes or No, the PC port is first set
        ' back to the restore file's baud rate if it no longer matches, so the next verify pass or
        ' the revert talks to the unit at that speed.
        Do
            pubRes = VerifySettings(TmpStringArray2, TmpSize, Flood, FloodInc, TheMode, False)
            If pubRes = 2 Then
                'actually, not a problem - user clicked the Cancel button
                RevertSettings()
                GoTo ExitRestore
            ElseIf pubRes = 1 Then
                'Error Occurred
                pubDialogRes = MessageBox.Show("There has been a problem verifying settings for unit " & pubUnits.SerialNum & "." & vbCrLf & vbCrLf & _
                          "Would you like to try again?" & vbCrLf & vbCrLf, _
                          Application.ProductName & "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                Select Case pubDialogRes
                    Case Windows.Forms.DialogResult.Yes
                        Flood = PrevFlood
                        If Flood > 100 Then Flood = 100
                        pbrProgressBar.Value = CInt(Flood)
                        Application.DoEvents()
                        If pubCompass.GetCommBaud <> pubBaudRates(CInt(TempBaudRate)).Rate Then
                            pubCompass.SetCommBaud(CType(pubBaudRates(CInt(TempBaudRate)).Rate, Compass.eBaudRates))
                        End If
                    Case Windows.Forms.DialogResult.No
                        lblStatus.Text = "Settings have NOT been verified!"
                        If pubCompass.GetCommBaud <> pubBaudRates(CInt(TempBaudRate)).Rate Then
                            pubCompass.SetCommBaud(CType(pubBaudRates(CInt(TempBaudRate)).Rate, Compass.eBaudRates))
                        End If
                        RevertSettings()
                        GoTo ExitRestore
                    Case Else
                        Exit Do
                End Select
            Else    'no error occurred
                Exit Do
            End If
        Loop

        lblStatus.Text = "Adjusting baud rate and operating mode..."
        lblStatus.Refresh()
        ' From here on nothing can be cancelled; frmRestore_FormClosing also refuses a user close
        ' while this button is disabled.
        btnCancel.Enabled = False       'don't let user cancel it now, because it will complicate things

        'set the operating mode if in 32 point mode
        If pubRunMode = MODE_RUN Then
            ' WriteSettings set pubRunMode from the run mode bit of the @B00 or @W00 sentence. In
            ' run mode, the config flags are written as 1, the unit is reset, and the value is
            ' read back. A value that differs from pubRunMode only triggers a warning; the restore
            ' goes on.
            TempLong = 1
            pubBoolRes = comWriteParam(Compass.eTNT_ID.ID_cConfigFlags, "Error setting Operating Mode", TempLong)
            pubSkipResetMsg = True
            comResetUnit()
            pubSkipResetMsg = False
            If comReadParam(Compass.eTNT_ID.ID_cConfigFlags, "Error reading Operating Mode", TempLong) Then
                If TempLong <> pubRunMode Then
                    MessageBox.Show("Operating mode has not been restored properly for unit " & _
                    pubUnits.SerialNum & ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        End If

        'set the baud rate to the restored baud rate unless using wireless (in which case, leave it alone!)
        If Not pubAllowWireless Then
            ' The baud index is written to the unit using the ItemData of the restore file's
            ' pubBaudRates entry. A failure ends the restore with False and without calling
            ' RevertSettings. On success the index is stored in the XML settings and the display
            ' is updated.
            If Not comWriteParam(Compass.eTNT_ID.ID_cBaudIndex, "Error writing baud rate", pubBaudRates(CInt(TempBaudRate)).ItemData) Then
                lblStatus.Text = "Settings have NOT been verified!"
                GoTo ExitRestore
            End If
            pubBaudIndex = CInt(TempBaudRate)
            pubXmlApplicationNode.Item("BaudIndex").InnerText = CStr(pubBaudIndex)
            pubXmlFile.Save(pubXmlFileName)
            updBaud(True)           'update the screen
            Flood = Flood + FloodInc
            If Flood > 100 Then Flood = 100
            pbrProgressBar.Value = CInt(Flood)
            Application.DoEvents()
        End If

        'turn off the prompt and reset the unit
        lblStatus.Text = "Resetting compass..."
        lblStatus.Refresh()

        ' pubSkipResetMsg is set only around this reset and cleared right after, so the flag does
        ' not carry over into later calls.
        pubSkipResetMsg = True
        comResetUnit()              'reset the compass and wait for unit to come back on
        pubSkipResetMsg = False

        ' Each fixed step after the three passes adds one FloodInc, capped at 100. These are the
        ' roughly ten extra steps counted in FloodInc.
        Flood = Flood + FloodInc
        If Flood > 100 Then Flood = 100
        pbrProgressBar.Value = CInt(Flood)
        Application.DoEvents()

        'set the baud rate to the same baud rate (TempBaudRate) we used to restore the settings
        pubCompass.CommBaud = CType(pubBaudRates(CInt(TempBaudRate)).Rate, Compass.eBaudRates)
        Flood = Flood + FloodInc
        If Flood > 100 Then Flood = 100
        pbrProgressBar.Value = CInt(Flood)

        ' A one-second pause after the PC baud rate is switched, before the first reads at the new
        ' speed.
        utilPause(1, SPANTYPE.Seconds)
        Application.DoEvents()

        'read settings from compass back into memory and screen

        'update the units object
        lblStatus.Text = "Adjusting settings..."
        lblStatus.Refresh()

        ' Reads values back into pubUnits in a fixed order: radix, angles, sample counts, update
        ' rates, then the gyro-specific or AV-specific flags. Any failed read ends the restore
        ' with False, and the revert file is then left on disk.
        If Not comReadParam(Compass.eTNT_ID.ID_fDecimalHex, "Error reading Radix", pubLongRes) Then GoTo ExitRestore
        pubUnits.Radix = CInt(pubLongRes)

        If Not propGetAngles() Then GoTo ExitRestore

        updAngles(True)

        ' Taken from the compass object after propGetAngles has refreshed the angles;
        ' RevertSettings takes it before that call.
        pubUnits.AnglesX10 = pubCompass.GetAnglesX10()

        Flood = Flood + FloodInc
        If Flood > 100 Then Flood = 100
        pbrProgressBar.Value = CInt(Flood)
        Application.DoEvents()

        If Not comReadParam(Compass.eTNT_ID.ID_cStrobeModeCount, "Error reading Sample Mode Count", pubLongRes) Then GoTo ExitRestore
        pubUnits.StrobeModeCount = pubLongRes

        Flood = Flood + FloodInc
        If Flood > 100 Then Flood = 100
        pbrProgressBar.Value = CInt(Flood)
        Application.DoEvents()

        If Not comReadParam(Compass.eTNT_ID.ID_cStrobeIgnoreCount, "Error reading Sample Ignore Count", pubLongRes) Then GoTo ExitRestore
        pubUnits.StrobeIgnoreCount = pubLongRes

        Flood = Flood + FloodInc
        If Flood > 100 Then Flood = 100
        pbrProgressBar.Value = CInt(Flood)
        Application.DoEvents()

        If Not propGetUpdateRates() Then GoTo ExitRestore
        Flood = Flood + FloodInc
        If Flood > 100 Then Flood = 100
        pbrProgressBar.Value = CInt(Flood)
        Application.DoEvents()


        ' On gyro units, if bit 0 of the BIN content flags is set, it is cleared: SendTiltRef is
        ' turned on, the flag is written as 0, the change is logged as done or "FAILED", and
        ' SendTiltRef is turned off again. pubLongRes holds the Boolean write result as a number,
        ' so -1 means True; its preset 0 covers the case where SendTiltRef could not be set.
        If pubUnits.IsGyro Then
            If Not comReadParam(Compass.eTNT_ID.ID_cBinFlags, "Error reading BIN Content Flag", TempLong) Then GoTo ExitRestore

            If (TempLong And 1) = 1 Then
                pubLongRes = 0
                If comWriteParam(Compass.eTNT_ID.ID_fSendTiltRef, "Error setting SendTiltRef", 1) Then
                    pubSendTiltRef = True
                    pubLongRes = comWriteParam(Compass.eTNT_ID.ID_cBinFlags, "Error writing BIN Content Flag", 0)
                End If
                If pubLongRes = -1 Then
                    pubSettingsLog.LogIt("BIN Content Flag", Str(TempLong), CStr(0), Now(), "", pubUnits.SerialNum, True)
                Else
                    pubSettingsLog.LogIt("BIN Content Flag", Str(TempLong), CStr(0), Now(), "FAILED", pubUnits.SerialNum, True)
                End If
                pubRes = comWriteParam(Compass.eTNT_ID.ID_fSendTiltRef, "Error setting SendTiltRef", 0) 'SendTiltRef is set back to Off
                If pubRes Then pubSendTiltRef = False
                pubUnits.BINFlag = 0
            Else
                pubUnits.BINFlag = TempLong
            End If

            If Not comReadRate(7, "Error reading BIN Sentence Rate", TempLong) Then GoTo ExitRestore
            pubUnits.BINRate = TempLong

            If Not comReadParam(Compass.eTNT_ID.ID_fGyrosInstalled, "Error reading Gyros Installed", TempLong) Then GoTo ExitRestore
            pubUnits.GyrosInstalled = (TempLong = 1)

            If Not comReadParam(Compass.eTNT_ID.ID_fOnBoardMagCal, "Error reading OnboardMagCal", TempLong) Then GoTo ExitRestore
            pubUnits.OnboardCalibration = (TempLong = 1)

        End If 'gyro compasses

        ' AV units get the same bit 0 clearing, applied to the BNR content flags. The code then
        ' reads the BNR rate and the heading gyro, pitch/roll gyro and onboard calibration
        ' switches.
        If pubUnits.IsAV Then
            If Not comReadParam(Compass.eTNT_ID.ID_cBNRflags, "Error reading BNR Content Flag", TempLong) Then GoTo ExitRestore

            If (TempLong And 1) = 1 Then
                pubLongRes = 0
                If comWriteParam(Compass.eTNT_ID.ID_fSendTiltRef, "Error setting SendTiltRef", 1) Then
                    pubSendTiltRef = True
                    pubLongRes = comWriteParam(Compass.eTNT_ID.ID_cBNRflags, "Error writing BNR Content Flag", 0)
                End If
                If pubLongRes = -1 Then
                    pubSettingsLog.LogIt("BNR Content Flag", Str(TempLong), CStr(0), Now(), "", pubUnits.SerialNum, True)
                Else
                    pubSettingsLog.LogIt("BNR Content Flag", Str(TempLong), CStr(0), Now(), "FAILED", pubUnits.SerialNum, True)
                End If
                pubRes = comWriteParam(Compass.eTNT_ID.ID_fSendTiltRef, "Error setting SendTiltRef", 0) 'SendTiltRef is set back to Off
                If pubRes Then pubSendTiltRef = False
                pubUnits.BNRFlag = 0
            Else
                pubUnits.BNRFlag = TempLong
            End If
            If Not comReadRate(8, "Error reading BNR Sentence Rate", TempLong) Then GoTo ExitRestore
            pubUnits.BNRRate = TempLong

            If Not comReadParam(Compass.eTNT_ID.ID_fEnableZ_Gyro, "Error reading Heading Gyro Enabled", TempLong) Then GoTo ExitRestore
            pubUnits.GyroZ_Enabled = (TempLong = 1)

            If Not comReadParam(Compass.eTNT_ID.ID_fEnablePR_Gyros, "Error reading Pitch/Roll Gyros Enabled", TempLong) Then GoTo ExitRestore
            pubUnits.GyrosPR_Enabled = (TempLong = 1)

            If Not comReadParam(Compass.eTNT_ID.ID_fOnBoardMagCal, "Error reading OnboardMagCal", TempLong) Then GoTo ExitRestore
            pubUnits.OnboardCalibration = (TempLong = 1)
        End If 'AV compasses

        Flood = Flood + FloodInc
        If Flood > 100 Then Flood = 100
        pbrProgressBar.Value = CInt(Flood)
        Application.DoEvents()

        ' After a final reset, comInit(False, False) runs before mainEnableDisableForUnit updates
        ' the menus and buttons for the restored unit.
        comResetUnit()
        comInit(False, False)

        'enable or disable menus and buttons for this unit
        mainEnableDisableForUnit()

        'get all data back for flex grid
        pubNeedToReadGeneral = True
        ' Together with pubNeedToReadGeneral, these flags make the views read the general, tilt,
        ' magnetic and serial values from the unit again.
        pubNeedToReadTilt = True
        pubNeedToReadMagnetic = True
        pubNeedToReadSerial = True
        ' Deleting the revert file makes the restore final. Exits before this point that do not
        ' revert leave the file on disk.
        Kill(frmRevertFileSpec)     'remove the revert file, the restore succeeded

        lblStatus.Text = ""

        Success = True

' Common exit for every outcome. Cancel goes back to "&No" and is enabled, so closing is no longer
' intercepted. The reset-message and file-log skip flags are cleared, and the progress bar is
' emptied.
ExitRestore:
        btnCancel.Text = "&No"
        btnCancel.Enabled = True
        pubSkipResetMsg = False
        pubSkipFileLogIt = False
        pbrProgressBar.Value = 0
        Return Success

    End Function ' DoRestoreSettings

    Function SaveSettings(ByVal SavedArray() As String, ByVal StringCount As Integer, ByRef Flood As Single, ByVal FloodInc As Single, ByVal TheMode As String, ByVal Encoded As Boolean) As Integer
        'Save current settings
        Dim I As Integer
        Dim PrevFlood As Single
        Dim ReturnCode As Integer
        Dim StringArray() As String
        Dim SplitArray() As String
        Dim cSplit() As Char = "=,".ToCharArray
        ' Preset to 1, which is also the result when the user answers No to the retry prompt.
        ReturnCode = 1

        'make a local string array of request sentences from each of the strings in the input string array
        ReDim StringArray(StringCount - 1)
        For I = 0 To StringCount - 1
            SplitArray = SavedArray(I).Split(cSplit)
            StringArray(I) = SplitArray(0) & "H?" & Hex(SplitArray.Length - 1)
            Application.DoEvents()
        Next I
        Application.DoEvents()

        ' A cancel that is already pending returns 2 before anything is read from the unit.
        If pubCancel Then
            ReturnCode = 2
        Else
            PrevFlood = Flood
            ' Each retry rewinds Flood to where the backup started, so a failed attempt does not
            ' push the bar further.
            Do
                'save the current settings to the .tmp file
                Flood = PrevFlood
                If Flood > 100 Then Flood = 100
                pbrProgressBar.Value = CInt(Flood)

                pubRes = ReadSettingsToFiles(StringArray, StringCount, Flood, FloodInc, True)
                If pubRes = 2 Then
                    'actually, not a problem - user clicked the Cancel button
                    ReturnCode = 2
                    Exit Do
                ElseIf pubRes = 1 Then
                    'Error Occurred
                    pubDialogRes = MessageBox.Show("There has been a problem backing up settings for unit " & pubUnits.SerialNum & " before performing the Restore Operation." & vbCrLf & vbCrLf & _
                              "Do you want to try again?" & vbCrLf & vbCrLf, _
                              Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                    Select Case pubDialogRes
                        Case Windows.Forms.DialogResult.Yes
                            'Do Nothing
                        Case Windows.Forms.DialogResult.No
                            lblStatus.Text = "Settings have NOT been backed up!"
                            lblStatus.Refresh()
                            Exit Do
                        Case Else
                            lblStatus.Text = ""
                            ReturnCode = 0
                            Exit Do
                    End Select
                Else    'no error occurred
                    lblStatus.Text = ""
                    ReturnCode = 0
                    Exit Do
                End If
            Loop
        End If 'cancel

        ' Cleared on every return, so the 2 result is the only record of a cancel that the caller
        ' sees.
        pubCancel = False
        SaveSettings = ReturnCode

    End Function ' SaveSettings

    ''' <summary>
    ''' Reads the current value of every requested setting and writes the values to a new revert
    ''' file, encoded in the same way as .bin restore files. The file starts with the "S/N:  " line,
    ''' the pubBaudRates index of the PC's current rate, and the unit's operating mode. One line per
    ''' setting follows, in the order of TheArray, so the later stages can pair lines by position.
    ''' Returns 0 when the file was written, 2 on cancel, 1 otherwise.
    ''' </summary>
    Function ReadSettingsToFiles(ByVal TheArray() As String, ByVal TheCount As Integer, ByRef Flood As Single, ByVal FloodInc As Single, ByVal Encoding As Boolean) As Integer
        'For use with Restore Settings
        'reads every setting from the unit and writes the encoded values to a .tmp file
        '   that can be used to revert back to the original settings

        Dim I As Integer
        Dim J As Integer
        Dim TempLong As Long

        Dim TempFile As clsDataFile
        Dim TempLine As String
        Dim TempLine2 As String
        Dim TempLine3 As String
        Dim ReadArray() As String
        ' Preset to 1, so a read error, an exhausted retry count or a declined repeat all report
        ' failure.
        ReadSettingsToFiles = 1

        'name of the revert file
        frmRevertFileSpec = APPDATA_PATH & pubUnits.SerialNum & " " & Format(Now, "yyyy-MM-dd HH-mm-ss") & ".tmp"

        TempLine = "Preparing to restore settings for unit " & pubUnits.SerialNum
        lblStatus.Text = TempLine & "..."
        lblStatus.Refresh()

        'create the string array of original settings which should be exactly the same number of lines
        'as the string array of settings to restore
        ReDim ReadArray(TheCount - 1)

        Application.DoEvents()

        frmLog.LogIt(Format(DateTime.Now, "HH:mm:ss.fff") & " Preparing to restore from file " & pubRestoreFileSpec)

        'find the baud index of the current baud rate
        TempLine2 = CStr(0)
        For I = 0 To UBound(pubBaudRates, 1)
            If pubBaudRates(I).Rate = pubCompass.CommBaud Then
                TempLine2 = CStr(I)
                Exit For
            End If
        Next

        'set the proper operating mode string
        TempLine3 = Trim(Str(pubUnits.OperatingMode))

        Application.DoEvents()

        ' A cancel that is already pending returns 2 before any request is sent.
        If pubCancel Then
            ReadSettingsToFiles = 2
        Else
            ' A runtime error during the read pass jumps to RestoreSettingsError, so the function
            ' returns its preset 1 instead of raising the error.
            On Error GoTo RestoreSettingsError
            ' SendTiltRef is turned on before the pass and read back after it. If it is no longer
            ' 1, the unit is treated as reset during the pass, and the user may repeat the whole
            ' pass. A No leaves TempLong other than 1, so no file is written and the result is 1.
            Do
                If Not comWriteParam(Compass.eTNT_ID.ID_fSendTiltRef, "Error setting SendTiltRef", 1) Then GoTo RestoreSettingsError
                pubSendTiltRef = True

                For I = 0 To TheCount - 1
                    J = 0

                    Flood = Flood + FloodInc
                    If Flood > 100 Then Flood = 100
                    pbrProgressBar.Value = CInt(Flood)
                    ' Sends one request and retries up to pubMaxRetries more times on failure.
                    ' Over wireless, a lost carrier or a missing clear-to-send aborts at once
                    ' instead of retrying.
                    Do
                        Cursor.Current = Cursors.WaitCursor
                        ' TempLine receives the unit's reply, which is reduced to the stored value
                        ' below.
                        pubRes = pubCompass.PutNmeaText(TheArray(I), TempLine)
                        frmLog.comGetLog(True)
                        'Everything is good (no errors)
                        If pubRes = Compass.eReqStatus.TUNE_SUCCESS Then Exit Do
                        If pubUsingWireless And Not pubCompass.FreeWaveCarrierGood Then
                            mainReportError("Error:" & vbTab & "Wireless Carrier Lost", "", REPORT_ERROR)
                            GoTo RestoreSettingsError
                        End If
                        If pubUsingWireless And Not pubCompass.FreeWaveClearToSend Then
                            mainReportError("Error:" & vbTab & "Not Clear to Send", "", REPORT_ERROR)
                            GoTo RestoreSettingsError
                        End If
                        If J < pubMaxRetries Then
                            J += 1
                            frmLog.LogIt(Format(DateTime.Now, "HH:mm:ss.fff") & " Retrying to send sentence")
                        Else
                            J = 0
                            GoTo RestoreSettingsError
                        End If
                    Loop

                    'correct for 16-bit parameters getting returned in *A lines, but not in *P or *B lines
                    J = InStr(TheArray(I), "?", CompareMethod.Binary)
                    If J > 1 Then
                        ReadArray(I) = Strings.Left(TheArray(I), J - 1)
                        If Strings.Right(ReadArray(I), 1) = "H" Then
                            ReadArray(I) = Strings.Left(ReadArray(I), Len(ReadArray(I)) - 1)
                        End If
                    End If
                    ReadArray(I) = ReadArray(I) & "="

                    ' The reply's first character is dropped, and the value is kept up to the
                    ' first "*" after it. If there is no "*", or it comes first, nothing is
                    ' appended and the line ends with "=".
                    TempLine = Strings.Right(TempLine, Len(TempLine) - 1)     'remove * or @
                    J = InStr(TempLine, "*", CompareMethod.Binary) 'remove checksum
                    If J > 1 Then
                        ReadArray(I) = ReadArray(I) & Strings.Left(TempLine, J - 1)  'add value to ReadArray string
                    End If

                    TempLine = ""
                    For J = 1 To Len(ReadArray(I))
                        TempLine = TempLine & Chr(Asc(Mid(ReadArray(I), J, 1)) Xor 123)     'encode - reversible
                    Next
                    ReadArray(I) = TempLine
                    Application.DoEvents()

                    ' A cancel checked after each line leaves through RestoreSettingsError with 2,
                    ' so no revert file is written.
                    If pubCancel Then
                        ReadSettingsToFiles = 2
                        GoTo RestoreSettingsError
                    End If
                Next

                'check that SendTiltRef is still set (the unit has not been reset)
                TempLong = 0
                pubRes = comReadParam(Compass.eTNT_ID.ID_fSendTiltRef, "Error setting SendTiltRef", TempLong)
                If pubRes Then pubSendTiltRef = (TempLong = 1)
                If TempLong = 1 Then Exit Do
                Cursor.Current = Cursors.Default
                TempLine = "The unit " & pubUnits.SerialNum & " may have been reset." & vbCrLf & vbCrLf & _
                "Do you wish to try restoring settings again?"
                pubDialogRes = MessageBox.Show(TempLine, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            Loop While pubDialogRes <> Windows.Forms.DialogResult.No

            ' The file is written only when the last pass ended with SendTiltRef still set.
            If TempLong = 1 Then
                'we're in business, so write this file out to the disk
                TempFile = New clsDataFile
                TempFile.OpenFile(frmRevertFileSpec)
                If TempFile.Valid Then
                    ' The three header lines are written as plain text; only the setting lines in
                    ' ReadArray were encoded.
                    TempFile.WriteIt("S/N:  " & pubUnits.SerialNum)
                    TempFile.WriteIt(TempLine2)
                    TempFile.WriteIt(TempLine3)
                    For I = 0 To TheCount - 1
                        TempFile.WriteIt(ReadArray(I))
                        Application.DoEvents()
                    Next
                    TempFile.CloseFile()
                End If
                Application.DoEvents()
                ' A cancel that arrives while the file is being written deletes the finished file
                ' and returns 2.
                If pubCancel Then
                    Kill(frmRevertFileSpec)
                    ReadSettingsToFiles = 2
                Else
                    ReadSettingsToFiles = 0
                End If
            End If
        End If

' Reached on success as well; the status text and pubCancel are cleared on every path.
RestoreSettingsError:
        lblStatus.Text = ""
        pubCancel = False
    End Function

    ''' <summary>
    ''' Puts the unit back to the values saved by ReadSettingsToFiles. The form switches to show the
    ''' revert file, with OK and Cancel disabled. While Cancel is disabled, the close handler never
    ''' sets pubCancel, so the revert cannot be cancelled. WriteSettings and VerifySettings run with
    ''' Reverting set. Returns -1 on success and 0 on any failure.
    ''' </summary>
    Function RevertSettings() As Integer
        'Revert back to the original settings stored in the revert (.tmp) file

        Dim ErrorCount As Integer
        Dim TempLong As Long

        Dim ConventionalSettings As Boolean 'the revert file is always encoded
        Dim Flood As Single
        Dim FloodInc As Single
        Dim I As Integer
        Dim J As Integer
        Dim PrevFlood As Single
        Dim TextFile As System.IO.StreamReader
        Dim TempLine As String
        Dim TempSerialNum As String
        Dim TheBaudIndex As String
        Dim TheMode As String
        Dim TmpSize As Integer

        TheBaudIndex = ""
        TheMode = ""

        lblWarning.Text = "Reverting compass settings to original values stored in the following file:"
        lblLine1.Text = frmRevertFileSpec
        lblQuestion.Visible = False
        btnOK.Enabled = False
        btnCancel.Enabled = False
        lblStatus.Text = "Reverting to original settings..."
        ' Clears any cancel request left over from the restore that led here, since WriteSettings
        ' and VerifySettings check it.
        pubCancel = False

        ErrorCount = 0
        TmpSize = 50

        Dim TmpStringArray2(TmpSize - 1) As String
        Dim SavedCount As Integer 'used to count how many setting lines are saved in the revert file
        SavedCount = -1

        'load saved settings from revert (.tmp) file into string array TmpStringArray2
        Try 'to open the file
            ' Open failures are reported and return 0 before anything is sent to the unit.
            TextFile = New System.IO.StreamReader(frmRevertFileSpec)   'open file for Input read-only
        Catch ex As System.IO.FileNotFoundException
            mainReportError("File " & frmRevertFileSpec & " does not exist", "Error:  " & ex.Message, REPORT_ERROR)
            GoTo ExitRevert
        Catch ex As System.UnauthorizedAccessException
            mainReportError("File " & frmRevertFileSpec & " is already in use", "Error:  " & ex.Message, REPORT_ERROR)
            GoTo ExitRevert
        Catch ex As Exception
            mainReportError("An error has occurred while reading the settings file", "Error:  " & ex.Message, REPORT_ERROR)
            GoTo ExitRevert
        End Try

        ' Same layout as a restore file; here the header holds the baud index and operating mode
        ' the unit had before the restore.
        If TextFile.Peek > -1 Then  'check to see if there is anything in the file

            'We have something in the file, so let's get it.
            TempSerialNum = ""
            TempLine = TextFile.ReadLine.Trim
            If Len(TempLine) > 6 And Strings.Left(TempLine, 6) = "S/N:  " Then
                TempSerialNum = Trim(Strings.Right(TempLine, Len(TempLine) - 6))
                TheBaudIndex = TextFile.ReadLine.Trim  'moving down one line 
            Else    'if not serial number line
                TheBaudIndex = TempLine
            End If
            TheMode = TextFile.ReadLine.Trim   'get operating mode

            Do While TextFile.Peek > -1
                Application.DoEvents()      'allow other processes to occur
                SavedCount = SavedCount + 1
                If SavedCount >= TmpSize - 1 Then
                    TmpSize = TmpSize * 2
                    ReDim Preserve TmpStringArray2(TmpSize - 1)
                End If
                TmpStringArray2(SavedCount) = TextFile.ReadLine.Trim 'moving down one line 
            Loop   'read to end of data array

            If SavedCount >= 0 Then
                TmpSize = SavedCount + 1
                ReDim Preserve TmpStringArray2(TmpSize - 1)
            End If
        End If

        TextFile.Close()    'close the file

        ' Always True, so every setting line is decoded; the header lines were written as plain
        ' text.
        ConventionalSettings = True
        If ConventionalSettings Then
            'decode file
            For I = 0 To TmpSize - 1
                TempLine = ""
                For J = 1 To Len(TmpStringArray2(I))
                    TempLine = TempLine & Chr(Asc(Mid(TmpStringArray2(I), J, 1)) Xor 123)
                Next
                TmpStringArray2(I) = TempLine
            Next
        End If

        'revert by writing all settings from this file
        Flood = 0.0#
        ' Only two passes (write and verify) plus about ten single steps are counted here. With 40
        ' lines, FloodInc = 100 / (40 * 2 + 10), about 1.11.
        FloodInc = 100 / (TmpSize * 2 + 10)
        pbrProgressBar.Value = CInt(Flood)
        Application.DoEvents()

        PrevFlood = Flood
        ' Unlike the restore loops, any nonzero result counts as a failure here and prompts for
        ' another try. A No returns 0 and keeps the revert file.
        Do
            'write the decoded settings to the compass
            pubRes = WriteSettings(TmpStringArray2, TmpSize, Flood, FloodInc, TheMode, ConventionalSettings, True, TheBaudIndex)
            If pubRes = 0 Then Exit Do  'all values written correctly
            'there was an error
            pubDialogRes = MessageBox.Show("Original settings have not been restored properly for unit " & pubUnits.SerialNum & "." & vbCrLf & vbCrLf & _
                     "Would you like to try again?" & vbCrLf & vbCrLf, _
                     Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            Select Case pubDialogRes
                Case Windows.Forms.DialogResult.Yes
                    ' Rewinds the bar to where the write pass began, so a retry covers the same
                    ' range.
                    Flood = PrevFlood
                    If Flood > 100 Then Flood = 100
                    pbrProgressBar.Value = CInt(Flood)
                    Application.DoEvents()
                Case Windows.Forms.DialogResult.No
                    lblStatus.Text = "Original Settings have NOT been restored!"
                    GoTo ExitRevert
                Case Else
                    Exit Do
            End Select
        Loop

        'get new serial number in case the unit could have been swapped out during the backup time
        pubRes = comReadParam(Compass.eTNT_ID.ID_wUnitSerialNum, "Error reading serial number of unit", pubLongRes)
        pubUnits.SerialNum = CStr(pubLongRes)
        updSerial(True)

        'verify settings against revert file that was read in at very beginning of this function
        PrevFlood = Flood
        Do
            'verify that the settings were entered correctly
            pubRes = VerifySettings(TmpStringArray2, TmpSize, Flood, FloodInc, TheMode, True)
            If pubRes = 0 Then Exit Do  'all values verified correctly
            'there was an error
            pubDialogRes = MessageBox.Show("There has been a problem verifying original settings for unit " & pubUnits.SerialNum & "." & vbCrLf & vbCrLf & _
                      "Would you like to try again?" & vbCrLf & vbCrLf, _
                      Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            Select Case pubDialogRes
                Case Windows.Forms.DialogResult.Yes
                    Flood = PrevFlood
                    If Flood > 100 Then Flood = 100
                    pbrProgressBar.Value = CInt(Flood)
                    Application.DoEvents()
                Case Windows.Forms.DialogResult.No
                    lblStatus.Text = "Original settings have NOT been verified!"
                    GoTo ExitRevert
                Case Else
                    Exit Do
            End Select
        Loop

        'now that we know the original settings are good, set the baud rate based on the ORIGINAL saved Baud Index
        lblStatus.Text = "Adjusting baud rate..."
        lblStatus.Refresh()

        ' The baud index from the revert file header is written to the unit, saved in the XML
        ' settings and shown on screen. When wireless is allowed, this step and its progress step
        ' are skipped.
        If Not pubAllowWireless Then
            'set the baud rate to our original baud rate unless using wireless (in which case, leave it alone!)
            If Not comWriteParam(Compass.eTNT_ID.ID_cBaudIndex, "Error writing Baud Rate", pubBaudRates(CInt(TheBaudIndex)).ItemData) Then
                lblStatus.Text = "Settings have NOT been verified!"
                GoTo ExitRevert
            End If
            pubBaudIndex = CInt(TheBaudIndex)
            pubXmlApplicationNode.Item("BaudIndex").InnerText = CStr(pubBaudIndex)
            pubXmlFile.Save(pubXmlFileName)
            updBaud(True)           'update the screen
            Flood = Flood + FloodInc
            If Flood > 100 Then Flood = 100
            pbrProgressBar.Value = CInt(Flood)
            Application.DoEvents()
        End If

        'turn off the prompt and reset the unit
        lblStatus.Text = "Resetting compass..."
        lblStatus.Refresh()

        ' The reset message is suppressed only for this reset.
        pubSkipResetMsg = True
        comResetUnit()              'reset the compass and wait for unit to come back on
        pubSkipResetMsg = False

        Flood = Flood + FloodInc
        If Flood > 100 Then Flood = 100
        pbrProgressBar.Value = CInt(Flood)
        Application.DoEvents()

        'set the baud rate to the original baud rate
        pubCompass.SetCommBaud(CType(pubBaudRates(CInt(TheBaudIndex)).Rate, Compass.eBaudRates))
        Flood = Flood + FloodInc
        If Flood > 100 Then Flood = 100
        pbrProgressBar.Value = CInt(Flood)

        utilPause(1, SPANTYPE.Seconds)

        Application.DoEvents()

        'read settings from compass back into memory and screen
        lblStatus.Text = "Adjusting settings..."
        lblStatus.Refresh()

        ' SendTiltRef is read, and the value read is written back. pubSendTiltRef follows the
        ' result of each call that succeeds, and pubSkipResetMsg is set around the pair.
        pubSkipResetMsg = True
        pubRes = comReadParam(Compass.eTNT_ID.ID_fSendTiltRef, CStr(0), pubLongRes)
        If pubRes Then pubSendTiltRef = (pubLongRes = 1)
        pubRes = comWriteParam(Compass.eTNT_ID.ID_fSendTiltRef, CStr(0), pubLongRes)
        If pubRes Then pubSendTiltRef = (pubLongRes = 1)
        Application.DoEvents()
        pubSkipResetMsg = False

        ' Taken before propGetAngles refreshes the angles, the opposite order from
        ' DoRestoreSettings.
        pubUnits.AnglesX10 = pubCompass.GetAnglesX10()

        If Not comReadParam(Compass.eTNT_ID.ID_fDecimalHex, "Error reading Radix", pubLongRes) Then GoTo ExitRevert
        pubUnits.Radix = CInt(pubLongRes)

        If Not propGetAngles() Then GoTo ExitRevert

        updAngles(True)

        Flood = Flood + FloodInc
        If Flood > 100 Then Flood = 100
        pbrProgressBar.Value = CInt(Flood)
        Application.DoEvents()

        If Not comReadParam(Compass.eTNT_ID.ID_cStrobeModeCount, "Error reading Sample Mode Count", pubLongRes) Then GoTo ExitRevert
        pubUnits.StrobeModeCount = pubLongRes

        Flood = Flood + FloodInc
        If Flood > 100 Then Flood = 100
        pbrProgressBar.Value = CInt(Flood)
        Application.DoEvents()

        If Not comReadParam(Compass.eTNT_ID.ID_cStrobeIgnoreCount, "Error reading Sample Ignore Count", pubLongRes) Then GoTo ExitRevert
        pubUnits.StrobeIgnoreCount = pubLongRes

        Flood = Flood + FloodInc
        If Flood > 100 Then Flood = 100
        pbrProgressBar.Value = CInt(Flood)
        Application.DoEvents()

        If Not propGetUpdateRates() Then GoTo ExitRevert
        Flood = Flood + FloodInc
        If Flood > 100 Then Flood = 100
        pbrProgressBar.Value = CInt(Flood)
        Application.DoEvents()

        ' Same BIN flag handling as in DoRestoreSettings. For gyro units the revert then reads
        ' only the BIN rate and the Gyros Installed switch.
        If pubUnits.IsGyro Then
            If Not comReadParam(Compass.eTNT_ID.ID_cBinFlags, "Error reading BIN Content Flag", TempLong) Then GoTo ExitRevert

            If (TempLong And 1) = 1 Then
                pubLongRes = 0
                If comWriteParam(Compass.eTNT_ID.ID_fSendTiltRef, "Error setting SendTiltRef", 1) Then
                    pubSendTiltRef = True
                    pubLongRes = comWriteParam(Compass.eTNT_ID.ID_cBinFlags, "Error writing BIN Content Flag", 0)
                End If
                If pubLongRes = -1 Then
                    pubSettingsLog.LogIt("BIN Content Flag", Str(TempLong), CStr(0), Now(), "", pubUnits.SerialNum, True)
                Else
                    pubSettingsLog.LogIt("BIN Content Flag", Str(TempLong), CStr(0), Now(), "FAILED", pubUnits.SerialNum, True)
                End If
                pubRes = comWriteParam(Compass.eTNT_ID.ID_fSendTiltRef, "Error setting SendTiltRef", 0) 'SendTiltRef is set back to Off
                If pubRes Then pubSendTiltRef = False
                pubUnits.BINFlag = 0
            Else
                pubUnits.BINFlag = TempLong
            End If

            If Not comReadRate(7, "Error reading BIN Sentence Rate", TempLong) Then GoTo ExitRevert
            pubUnits.BINRate = TempLong
            If Not comReadParam(Compass.eTNT_ID.ID_fGyrosInstalled, "Error reading Gyros Installed", TempLong) Then GoTo ExitRevert
            pubUnits.GyrosInstalled = (TempLong = 1)
        End If

        ' Same BNR flag handling as in DoRestoreSettings, except that the heading gyro switch is
        ' not read back here.
        If pubUnits.IsAV Then
            If Not comReadParam(Compass.eTNT_ID.ID_cBNRflags, "Error reading BNR Content Flag", TempLong) Then GoTo ExitRevert

            If (TempLong And 1) = 1 Then
                pubLongRes = 0
                If comWriteParam(Compass.eTNT_ID.ID_fSendTiltRef, "Error setting SendTiltRef", 1) Then
                    pubSendTiltRef = True
                    pubLongRes = comWriteParam(Compass.eTNT_ID.ID_cBNRflags, "Error writing BNR Content Flag", 0)
                End If
                If pubLongRes = -1 Then
                    pubSettingsLog.LogIt("BNR Content Flag", Str(TempLong), CStr(0), Now(), "", pubUnits.SerialNum, True)
                Else
                    pubSettingsLog.LogIt("BNR Content Flag", Str(TempLong), CStr(0), Now(), "FAILED", pubUnits.SerialNum, True)
                End If
                pubRes = comWriteParam(Compass.eTNT_ID.ID_fSendTiltRef, "Error setting SendTiltRef", 0) 'SendTiltRef is set back to Off
                If pubRes Then pubSendTiltRef = False
                pubUnits.BNRFlag = 0
            Else
                pubUnits.BNRFlag = TempLong
            End If
            If Not comReadRate(8, "Error reading BNR Sentence Rate", TempLong) Then GoTo ExitRevert
            pubUnits.BNRRate = TempLong

            If Not comReadParam(Compass.eTNT_ID.ID_fEnablePR_Gyros, "Error reading Pitch/Roll Gyros Enabled", TempLong) Then GoTo ExitRevert
            pubUnits.GyrosPR_Enabled = (TempLong = 1)

            If Not comReadParam(Compass.eTNT_ID.ID_fOnBoardMagCal, "Error reading OnboardMagCal", TempLong) Then GoTo ExitRevert
            pubUnits.OnboardCalibration = (TempLong = 1)

        End If 'AV compasses
        Flood = Flood + FloodInc
        If Flood > 100 Then Flood = 100
        pbrProgressBar.Value = CInt(Flood)
        Application.DoEvents()

        'set the original operating mode
        If Not comSetMode(CInt(TheMode), 0, False) Then
            lblStatus.Text = "Settings have NOT been verified!"
            GoTo ExitRevert
        End If
        ' Stored in pubUnits only after comSetMode has accepted the mode from the revert file
        ' header. A failure returns 0 and keeps the revert file.
        pubUnits.OperatingMode = CInt(TheMode)

        Flood = Flood + FloodInc
        If Flood > 100 Then Flood = 100
        pbrProgressBar.Value = CInt(Flood)

        ' Logged only after every stage of the revert has passed, just before the revert file is
        ' deleted.
        pubSettingsLog.LogIt("RevertSettings", "", "", Now(), "", pubUnits.SerialNum, True)

        Kill(frmRevertFileSpec) 'remove old revert .tmp file after successful restoration of original settings
        lblStatus.Text = ""

        MessageBox.Show("Original settings have been restored", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

        ' -1 marks success; every earlier exit keeps the starting value 0.
        ErrorCount = -1

' Shared exit: Cancel is enabled again as "&No" so the form can be closed, pubSkipFileLogIt is
' cleared, and the bar is emptied. OK stays disabled until btnOK_Click re-enables it.
ExitRevert:
        btnCancel.Text = "&No"
        btnCancel.Enabled = True
        pubSkipFileLogIt = False
        pbrProgressBar.Value = 0
        Return ErrorCount

    End Function


    ''' <summary>
    ''' Sends each sentence in TheArray to the unit, after putting the unit in initialization mode,
    ''' and resets the unit when done. Before each sentence the radix is set to match it: sentences
    ''' whose second character is "P" are sent in hex, all others in decimal. Each pass is checked
    ''' against SendTiltRef, and if that flag was cleared the user may repeat the pass. Returns 0
    ''' after a completed pass and reset, 2 on cancel when not reverting, 1 otherwise.
    ''' </summary>
    Public Function WriteSettings(ByVal TheArray() As String, ByVal TheCount As Integer, ByRef Flood As Single, ByVal FloodInc As Single, ByVal TheMode As String, ByVal Encoded As Boolean, ByVal Reverting As Boolean, ByVal TheBaudIndex As String) As Integer
        Dim TheBinaryMode As Boolean = False   'set when the run mode sentence (@B00 or @W00) is being sent
        Dim I As Integer        'counter
        Dim J As Integer        'character position counter
        Dim TempLong As Long
        Dim TempLine As String
        Dim PrevFlood As Single
        Dim Action As String
        Dim ResetCount As Integer

        ' Preset to 1, so every path through the error label other than a cancel reports failure.
        WriteSettings = 1

        'inform the user what is happening
        If Reverting Then
            Action = "Reverting to original"
        Else
            Action = "Restoring"
        End If
        ' For these three serial values the unit number is left out of the status text; the same
        ' three values skip the mismatch warning in DoRestoreSettings.
        If pubUnits.SerialNum = "65535" Or pubUnits.SerialNum = "57082" Or pubUnits.SerialNum = "0" Then
            Action = Action & " settings"
        Else
            Action = Action & " settings for unit " & pubUnits.SerialNum
        End If
        lblStatus.Text = Action & "..."
        If Reverting Then
            frmLog.LogIt(Format(DateTime.Now, "HH:mm:ss.fff") & " " & Action & " from file " & frmRevertFileSpec)
        Else
            frmLog.LogIt(Format(DateTime.Now, "HH:mm:ss.fff") & " " & Action & " from file " & pubRestoreFileSpec)
        End If
        Application.DoEvents()

        'put unit in initialization mode
        pubSkipResetMsg = True
        ' Runs before the cancel check, so even a cancelled write leaves the unit in
        ' initialization mode.
        pubRes = comSetMode(0, 100, False)
        pubSkipResetMsg = False

        PrevFlood = Flood

        Application.DoEvents()

        ' When reverting, a pending cancel is ignored both here and after each sentence.
        If pubCancel And (Not Reverting) Then
            WriteSettings = 2
        Else
            On Error GoTo RestoreSettingsError
            Do
                ' Each repeat of the pass rewinds Flood, so the bar covers the same range again.
                Flood = PrevFlood
                If Not comWriteParam(Compass.eTNT_ID.ID_fSendTiltRef, "Error setting SendTiltRef", 1) Then GoTo RestoreSettingsError
                pubSendTiltRef = True

                For I = 0 To TheCount - 1
                    ResetCount = 0
                    Flood = Flood + FloodInc
                    If Flood > 100 Then Flood = 100
                    pbrProgressBar.Value = CInt(Flood)
                    Application.DoEvents()
                    Do
                        ' A "P" sentence writes hex only if the radix is not already hex. Every
                        ' other sentence writes decimal each time, even when pubUnits.Radix
                        ' already says decimal.
                        If Mid(TheArray(I), 2, 1) = "P" Then
                            If pubUnits.Radix <> RADIX_HEX Then
                                pubRes = comWriteParam(Compass.eTNT_ID.ID_fDecimalHex, "", 0)
                                pubUnits.Radix = RADIX_HEX
                            End If
                        Else
                            pubRes = comWriteParam(Compass.eTNT_ID.ID_fDecimalHex, "", 1)
                            pubUnits.Radix = RADIX_DECIMAL
                        End If

                        TheBinaryMode = False
                        ' The run mode sentence (@B00= or @W00=) also sets pubRunMode. Its first
                        ' value, read from the sixth character up to the first comma, selects
                        ' MODE_RUN when bit 8 is set and MODE_STROBE otherwise. For example, 12 (8
                        ' + 4) gives MODE_RUN, while 4 gives MODE_STROBE.
                        If Strings.Left(TheArray(I), 5) = "@B00=" Or Strings.Left(TheArray(I), 5) = "@W00=" Then
                            'get just the value of the 00 parameter
                            TempLine = Mid(TheArray(I), 6, TheArray(I).Length - 6)
                            J = InStr(TempLine, ",")
                            If J > 0 Then
                                TempLine = Strings.Left(TempLine, J - 1)
                            End If
                            'set pubRunMode flag based on the Run Mode Flag bit
                            pubRunMode = MODE_STROBE
                            If (CLng(Val(TempLine)) And 8) = 8 Then
                                pubRunMode = MODE_RUN
                            End If
                            TheBinaryMode = True
                        End If

                        Cursor.Current = Cursors.WaitCursor

                        ' Only the returned status decides what happens next; TempLine receives
                        ' the reply.
                        pubRes = pubCompass.PutNmeaText(TheArray(I), TempLine)
                        frmLog.comGetLog(True)
                        If pubRes = Compass.eReqStatus.TUNE_SUCCESS Then Exit Do    'Wrote O.K.
                        If pubUsingWireless And Not pubCompass.FreeWaveCarrierGood Then
                            mainReportError("Error:" & vbTab & "Wireless Carrier Lost", "", REPORT_ERROR)
                            GoTo RestoreSettingsError
                        End If
                        If pubUsingWireless And Not pubCompass.FreeWaveClearToSend Then
                            mainReportError("Error:" & vbTab & "Not Clear to Send", "", REPORT_ERROR)
                            GoTo RestoreSettingsError
                        End If
                        ' Only a TUNE_BAD_SENTENCE status is retried; any other status that is not
                        ' success ends the retry loop and moves on to the next sentence.
                        If pubRes <> Compass.eReqStatus.TUNE_BAD_SENTENCE Then Exit Do
                        If ResetCount < pubMaxRetries Then
                            ResetCount += 1
                            frmLog.LogIt(Format(DateTime.Now, "HH:mm:ss.fff") & " Retrying to send sentence")
                        Else
                            ResetCount = 0
                            GoTo RestoreSettingsError
                        End If
                    Loop

                    ' Right after the run mode sentence, when the operating mode in the file
                    ' header is not "0", the config flags are written as 0 with the reset message
                    ' suppressed.
                    If TheBinaryMode And TheMode <> "0" Then
                        'we just wrote the run mode sentence, so write the operating mode too
                        pubSkipResetMsg = True
                        pubRes = pubCompass.PutCompassParameter(Compass.eTNT_ID.ID_cConfigFlags, 0)
                        frmLog.comGetLog(True)
                        pubSkipResetMsg = False
                    End If
                    Application.DoEvents()

                    'allow user to cancel this when done with the current sentence
                    If pubCancel And Not Reverting Then
                        WriteSettings = 2
                        GoTo RestoreSettingsError
                    End If
                Next

                ' Decimal radix is restored before the SendTiltRef read-back, and again at every
                ' exit below.
                If pubUnits.Radix <> RADIX_DECIMAL Then
                    pubRes = comWriteParam(Compass.eTNT_ID.ID_fDecimalHex, "", 1)
                    pubUnits.Radix = RADIX_DECIMAL
                End If
                'check that SendTiltRef is still set (the unit has not been reset)
                TempLong = 0
                pubRes = comReadParam(Compass.eTNT_ID.ID_fSendTiltRef, "Error setting SendTiltRef", TempLong)
                If pubRes Then pubSendTiltRef = (TempLong = 1)
                If TempLong = 1 Then Exit Do
                Cursor.Current = Cursors.Default
                TempLine = "SendTiltRef has been cleared on Unit " & pubUnits.SerialNum & vbCrLf & vbCrLf & _
                "Do you wish to try restoring settings again?"
                pubDialogRes = MessageBox.Show(TempLine, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            Loop While pubDialogRes <> Windows.Forms.DialogResult.No

            ' Only a pass that ended with SendTiltRef still set reaches the reset and returns 0. A
            ' No to the repeat prompt falls through to the error exit with 1.
            If TempLong = 1 Then
                'reset the unit
                lblStatus.Text = "Resetting the unit..."
                comResetUnit()
                If pubUnits.Radix <> RADIX_DECIMAL Then
                    pubRes = comWriteParam(Compass.eTNT_ID.ID_fDecimalHex, "", 1)
                    pubUnits.Radix = RADIX_DECIMAL
                End If
                lblStatus.Text = ""
                WriteSettings = 0
                Exit Function
            End If
        End If

' Shared exit for errors, cancels and a declined repeat. If the unit was left in hex, SendTiltRef
' is turned on and the radix is set back to decimal. pubCancel is cleared, so the return value is
' the only record of a cancel.
RestoreSettingsError:
        If pubUnits.Radix <> RADIX_DECIMAL Then
            pubRes = comWriteParam(Compass.eTNT_ID.ID_fSendTiltRef, "Error setting SendTiltRef", 1)
            pubRes = comWriteParam(Compass.eTNT_ID.ID_fDecimalHex, "", 1)
            pubUnits.Radix = RADIX_DECIMAL
        End If
        lblStatus.Text = ""
        pubCancel = False
    End Function

    ''' <summary>
    ''' Reads each saved setting back from the unit and compares it with the file's value. Each
    ''' reply, without its leading "@" and its checksum, is compared with the text after the first
    ''' "=" of the saved line. On a mismatch the user picks Yes to restart the whole read pass, No
    ''' to accept the value, or Cancel to give up. Returns 0 on success, 2 on cancel and 1
    ''' otherwise.
    ''' </summary>
    Function VerifySettings(ByVal SavedArray() As String, ByVal SavedCount As Integer, ByRef Flood As Single, ByVal FloodInc As Single, ByVal TheMode As String, ByVal Reverting As Boolean) As Integer
        'reads every setting back from the unit and compares it with the saved value
        Dim cSplit() As Char = "=,".ToCharArray

        Dim ExpectedValue As String
        Dim J As Integer
        Dim LongerStr As String
        Dim ReadValue As String

        Dim SavedArrayNmeaText() As String
        Dim ReadArray() As String

        Dim DataSameAfterReload As Boolean
        Dim I As Integer
        Dim TempLong As Long
        Dim TempLine As String
        Dim Action As String
        Dim Res As Compass.eReqStatus
        Dim TempResetCount As Integer
        Dim PrevFlood As Single
        Dim TmpStringArray() As String

        ReadValue = ""
        ExpectedValue = ""
        DataSameAfterReload = False

        ' Preset to 1, so errors, exhausted retries, a Cancel on a mismatch and a declined repeat
        ' all report failure.
        VerifySettings = 1

        'make the request sentences from the saved setting strings
        ReDim SavedArrayNmeaText(SavedCount - 1)
        ReDim ReadArray(SavedCount - 1)
        For I = 0 To SavedCount - 1
            TmpStringArray = SavedArray(I).Split(cSplit)
            ' Uses the same request construction as SaveSettings: "@P12=5,6" becomes "@P12H?2".
            SavedArrayNmeaText(I) = TmpStringArray(0) & "H?" & Hex(TmpStringArray.Length - 1)
            ' Each read slot starts out holding its request. A reply without a usable "*" leaves
            ' the request text in place, and that text then fails the comparison.
            ReadArray(I) = SavedArrayNmeaText(I)
            Application.DoEvents()
        Next I

        If Reverting Then
            Action = "Verifying original settings for unit " & pubUnits.SerialNum & "..."
        Else
            Action = "Verifying settings for unit " & pubUnits.SerialNum & "..."
        End If
        lblStatus.Text = Action
        frmLog.comGetLog(True)
        Application.DoEvents()
        frmLog.LogIt(Format(DateTime.Now, "HH:mm:ss.fff") & " Verifying settings for unit " & pubUnits.SerialNum)

        PrevFlood = Flood
        Application.DoEvents()
        ' A cancel that is already pending stops the pass here only when not reverting; the checks
        ' inside the pass apply in both cases.
        If pubCancel And Not Reverting Then
            'actually, this is not a problem - user clicked the Cancel button
            VerifySettings = 2  'we're not going back to original settings
        Else
            On Error GoTo RestoreSettingsError
' Target of Yes in the mismatch dialog: the whole read pass starts again, including the Flood
' rewind and setting SendTiltRef.
StartOver:
            Do
                Flood = PrevFlood
                If Not comWriteParam(Compass.eTNT_ID.ID_fSendTiltRef, "Error setting SendTiltRef", 1) Then GoTo RestoreSettingsError
                pubSendTiltRef = True

                'read each setting back from the unit
                For I = 0 To SavedCount - 1
                    TempResetCount = 0
                    Flood = Flood + FloodInc
                    If Flood > 100 Then Flood = 100
                    pbrProgressBar.Value = CInt(Flood)
                    Application.DoEvents()
                    Do
                        ' The radix is written only when it differs from what the request needs,
                        ' unlike WriteSettings, which writes decimal before every sentence that is
                        ' not a "P" sentence.
                        If Mid(SavedArrayNmeaText(I), 2, 1) = "P" Then
                            If pubUnits.Radix <> RADIX_HEX Then
                                pubRes = comWriteParam(Compass.eTNT_ID.ID_fDecimalHex, "", 0)
                                pubUnits.Radix = RADIX_HEX
                            End If
                        ElseIf pubUnits.Radix <> RADIX_DECIMAL Then
                            pubRes = comWriteParam(Compass.eTNT_ID.ID_fDecimalHex, "", 1)
                            pubUnits.Radix = RADIX_DECIMAL
                        End If

                        Res = pubCompass.PutNmeaText(SavedArrayNmeaText(I), TempLine)
                        frmLog.comGetLog(True)
                        If Res = Compass.eReqStatus.TUNE_SUCCESS Then Exit Do
                        If pubUsingWireless And Not pubCompass.FreeWaveCarrierGood Then
                            mainReportError("Error:" & vbTab & "Wireless Carrier Lost", "", REPORT_ERROR)
                            GoTo RestoreSettingsError
                        End If
                        If pubUsingWireless And Not pubCompass.FreeWaveClearToSend Then
                            mainReportError("Error:" & vbTab & "Not Clear to Send", "", REPORT_ERROR)
                            GoTo RestoreSettingsError
                        End If
                        If TempResetCount < pubMaxRetries Then
                            TempResetCount = TempResetCount + 1
                            frmLog.LogIt(Format(DateTime.Now, "HH:mm:ss.fff") & " Retrying to send sentence")
                        Else
                            TempResetCount = 0
                            GoTo RestoreSettingsError
                        End If
                    Loop

                    'keep the value read, without the leading @ and the checksum
                    If Strings.Left(TempLine, 1) = "@" Then TempLine = Strings.Right(TempLine, Len(TempLine) - 1)
                    ' Reply handling follows ReadSettingsToFiles, except that the first character
                    ' is removed only when it is "@".
                    J = InStr(TempLine, "*", CompareMethod.Binary)
                    If J > 1 Then
                        ReadArray(I) = Strings.Left(TempLine, J - 1)
                    End If
                    Application.DoEvents()
                    If pubCancel Then
                        VerifySettings = 2
                        GoTo RestoreSettingsError
                    End If
                Next I

                'compare each value read from the unit with the saved value
                For I = 0 To SavedCount - 1
                    ' TempLine becomes the saved value after the first "=": "@P12=5,6" gives
                    ' "5,6". A line with no "=" after its first character is compared whole.
                    TempLine = SavedArray(I)
                    J = InStr(TempLine, "=", CompareMethod.Binary)
                    If J > 1 Then
                        TempLine = Strings.Right(TempLine, TempLine.Length - J)
                    End If
                    DataSameAfterReload = False
                    ' For the run mode sentence, the first values are also compared numerically,
                    ' and a read value equal to the expected value minus 8 counts as a match.
                    ' Example: a saved "@B00=12,..." expects 12, so a read value of 4 passes.
                    If Strings.Left(SavedArray(I), 5) = "@B00=" Or Strings.Left(SavedArray(I), 5) = "@W00=" Then
                        'compare only the first value, allowing for the 32 point mode flag
                        J = InStr(TempLine, ",", CompareMethod.Binary)
                        If J > 0 Then
                            ExpectedValue = Strings.Left(TempLine, J - 1)
                        End If
                        J = InStr(ReadArray(I), ",", CompareMethod.Binary)
                        If J > 0 Then
                            ReadValue = Strings.Left(ReadArray(I), J - 1)
                        End If
                        DataSameAfterReload = (CDbl(ReadValue) = CDbl(ExpectedValue) - 8)
                    End If
                    ' A line passes on either test: the run mode allowance above, or exact text
                    ' equality.
                    If (Not DataSameAfterReload) And (Not (ReadArray(I) = TempLine)) Then

                        'tell the user that something we saved out earlier doesn't match what we just read in from the compass
                        LongerStr = "Read:   " & vbTab & vbTab & ReadArray(I) & vbCrLf
                        LongerStr = LongerStr & "Expected:  " & vbTab & TempLine & vbCrLf
                        ' The message shows the saved line, then the read and expected values; it
                        ' is logged before the question is added.
                        LongerStr = "Default string was not set properly." & vbCrLf _
                            & "String: " & SavedArray(I) & vbCrLf & vbCrLf _
                            & LongerStr & vbCrLf

                        frmLog.LogIt(Format(DateTime.Now, "HH:mm:ss.fff") & " " & LongerStr)
                        LongerStr = LongerStr & "Do you wish to try reading this value again?"
                        ' The result is compared against MsgBoxResult, whose Yes, No and Cancel
                        ' values equal those of DialogResult.
                        pubLongRes = CInt(MessageBox.Show(LongerStr, Application.ProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1))
                        Select Case pubLongRes
                            Case MsgBoxResult.Yes
                                GoTo StartOver                      'read all values again
                            Case MsgBoxResult.No
                                'value not set correctly, but user goes on
                            Case MsgBoxResult.Cancel
                                GoTo RestoreSettingsError           'value not set correctly, user gives up
                        End Select
                    End If

                    Application.DoEvents()
                    If pubCancel Then
                        VerifySettings = 2
                        GoTo RestoreSettingsError
                    End If
                Next I

                ' Each completed verify pass adds one extra progress step besides the one per
                ' line.
                Flood = Flood + FloodInc
                If Flood > 100 Then Flood = 100
                pbrProgressBar.Value = CInt(Flood)
                If pubUnits.Radix <> RADIX_DECIMAL Then
                    pubRes = comWriteParam(Compass.eTNT_ID.ID_fDecimalHex, "", 1)
                    pubUnits.Radix = RADIX_DECIMAL
                End If
                'check that SendTiltRef is still set (the unit has not been reset)
                TempLong = 0
                pubRes = comReadParam(Compass.eTNT_ID.ID_fSendTiltRef, "Error setting SendTiltRef", TempLong)
                If pubRes Then pubSendTiltRef = (TempLong = 1)
                If TempLong = 1 Then Exit Do
                Cursor.Current = Cursors.Default
                TempLine = "The unit " & pubUnits.SerialNum & " may have been reset." & vbCrLf & vbCrLf & _
                "Do you wish to try restoring settings again?"
                pubDialogRes = MessageBox.Show(TempLine, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            Loop While pubDialogRes <> Windows.Forms.DialogResult.No

            ' Success requires SendTiltRef to still be set after the last pass. The bar is emptied
            ' here, although the callers keep adding to Flood afterwards.
            If TempLong = 1 Then
                pbrProgressBar.Value = 0
                VerifySettings = 0 'success
            End If
        End If

' Same cleanup as in WriteSettings: decimal radix if needed, cleared status text, cleared
' pubCancel.
RestoreSettingsError:
        If pubUnits.Radix <> RADIX_DECIMAL Then
            pubRes = comWriteParam(Compass.eTNT_ID.ID_fSendTiltRef, "Error setting SendTiltRef", 1)
            pubRes = comWriteParam(Compass.eTNT_ID.ID_fDecimalHex, "", 1)
            pubUnits.Radix = RADIX_DECIMAL
        End If
        lblStatus.Text = ""
        pubCancel = False
    End Function ' VerifySettings

    ''' <summary>
    ''' One-shot timer: it disables itself, shows the hidden panel and sets the caption from
    ''' FORM_CAPTION.
    ''' </summary>
    Private Sub timResize_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timResize.Tick
        timResize.Enabled = False       'this is a one time only thing
        panHidden.Visible = True
        Me.Text = CStr(FORM_CAPTION)
    End Sub

    ''' <summary>
    ''' Clicks on the frame, the hidden panel, each label and the progress bar are all handled like
    ''' frmRestore_Click: the main message is cleared and the form takes focus.
    ''' </summary>
    Private Sub panFrame_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles panFrame.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub panHidden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles panHidden.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLine1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLine1.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblQuestion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblQuestion.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblStatus.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblWarning_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblWarning.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub pbrProgressBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbrProgressBar.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub frmRestore_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        'needed since DPIAutoResize = False
        NetResize.Refresh()
    End Sub

End Class
