' Runs the MDI child window that reads a compass unit's settings and saves them to a file named
' for that unit. Loading sets this form's bit in the shared pubForms mask and builds the target
' path. The OK button runs DoSaveSettings, which gets the setting sentences and calls
' ReadSettingsToFiles until it succeeds or the user stops retrying. ReadSettingsToFiles sends each
' sentence to the unit, turns each reply into a key=value line, backs up any older file, writes
' the new one and records the unit in the XML settings file. While a save runs, both buttons are
' disabled, and FormClosing reads that state to refuse closes by the user.
Option Explicit On

Imports System.IO
Imports System.Windows.Forms.DialogResult

Public Class frmSave
    ' Implements the functionality of the compass save settings form.
    Public Const FORM_CAPTION As String = "Save Compass Settings"
    ''' <summary>
    ''' Fixed size that RestoreForm sets and also uses to center the form inside the parent window.
    ''' </summary>
    Public Const ORIGINAL_HEIGHT As Integer = 295
    Public Const ORIGINAL_WIDTH As Integer = 535

#Region "FORM EVENTS"
    '-----------------------------------------------------------------------------
    Public Sub RestoreForm()
        '-----------------------------------------------------------------------------
        ' Returns the form to the normal state (does not maximize form!).
        '-----------------------------------------------------------------------------
        Me.Width = ORIGINAL_WIDTH
        Me.Height = ORIGINAL_HEIGHT
        ' Integer division centers the form horizontally, e.g. a client width of 1035 gives (1035
        ' - 535) \ 2 = 250.
        Me.Left = (mdiMain.ClientSize.Width - ORIGINAL_WIDTH) \ 2
        ' The vertical center leaves out the menu strip, tool strip and status panel heights, so
        ' the form is centered in the visible working area rather than the whole client area.
        Me.Top = (mdiMain.ClientSize.Height - _
            mdiMain.MenuStrip.Height - mdiMain.ToolStrip.Height - _
            mdiMain.panStatus.Height - ORIGINAL_HEIGHT) \ 2
    End Sub

    '-----------------------------------------------------------------------------
    Private Sub frmSave_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        '-----------------------------------------------------------------------------
        ' Form has been activated.
        '-----------------------------------------------------------------------------
        If Not IsNothing(pubMnuItem_Save) Then pubMnuItem_Save.Checked = True
    End Sub

    '-----------------------------------------------------------------------------
    Private Sub frmSave_Click(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles Me.Click
        '-----------------------------------------------------------------------------
        ' Form has been clicked.
        '-----------------------------------------------------------------------------
        pubMnuItem_Save.Checked = True
        ' Clicking anywhere on the form clears the parent's status message; the click handlers for
        ' the panels, labels and progress bar below do the same.
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub
    ''' <summary>
    ''' Clearing the check mark on deactivation, and setting it on activation and focus, keeps the
    ''' Windows menu entry marked only while this form is active.
    ''' </summary>
    Private Sub frmSave_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        '-----------------------------------------------------------------------------
        ' Form has been deactivated.
        '-----------------------------------------------------------------------------
        pubMnuItem_Save.Checked = False
    End Sub

    '-----------------------------------------------------------------------------
    Private Sub frmSave_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        '-----------------------------------------------------------------------------
        ' Form is being closed.
        '-----------------------------------------------------------------------------
        RemoveHandler pubMnuItem_Save.Click, AddressOf modMain.MenuClick
        ' The form's Windows menu entry is removed so the menu no longer lists a closed form.
        mdiMain.mnuWindows.DropDownItems.Remove(pubMnuItem_Save)
        ' The separator stays visible only while more than 7 items remain in the Windows menu,
        ' that is, while other window entries are still listed.
        mdiMain.mnuWindowsSep2.Visible = mdiMain.mnuWindows.DropDownItems.Count > 7
        ' Clears this form's bit in the shared mask; frmSave_Load sets the same bit, so the mask
        ' shows whether the form is open.
        pubForms = pubForms And Not FORM_SAVE
    End Sub

    '-----------------------------------------------------------------------------
    Private Sub frmSave_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '-----------------------------------------------------------------------------
        'Special handling when user closes this form.
        '-----------------------------------------------------------------------------
        If btnCancel.Enabled = True Then Exit Sub

        ' btnOK_Click disables Cancel for the length of a save, so an enabled Cancel button means
        ' no save is running and any close goes ahead; otherwise only closes started by the user
        ' are refused, with a beep.
        If e.CloseReason = CloseReason.UserClosing Then
            Beep()                          'Inform the user that the form can't be closed while saving
            e.Cancel = True
        End If
    End Sub

    '-----------------------------------------------------------------------------
    Private Sub frmSave_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        '-----------------------------------------------------------------------------
        ' Form has received the input focus.
        '-----------------------------------------------------------------------------
        If Not IsNothing(pubMnuItem_Save) Then pubMnuItem_Save.Checked = True
    End Sub

    '-----------------------------------------------------------------------------
    Private Sub frmSave_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        '-----------------------------------------------------------------------------
        ' Form detected a keypress.
        '-----------------------------------------------------------------------------
        Select Case e.KeyChar
            ' Enter is swallowed so it neither triggers a button nor reaches a control.
            Case ControlChars.Cr
                e.KeyChar = ControlChars.NullChar
            ' Escape is swallowed and treated like the Cancel button, which closes the form.
            Case ChrW(27)
                e.KeyChar = ControlChars.NullChar
                TheCancelButton()
        End Select
    End Sub

    '-----------------------------------------------------------------------------
    Private Sub frmSave_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        '-----------------------------------------------------------------------------
        ' Form is being loaded.
        '-----------------------------------------------------------------------------
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or _
            ControlStyles.OptimizedDoubleBuffer, True)
        ' Sets this form's bit in the shared open-forms mask; frmSave_FormClosed clears it again.
        pubForms = pubForms Or FORM_SAVE

        ' MdiParent MUST be assigned in the form load!
        Me.MdiParent = mdiMain
        ' Runs after MdiParent is set, because RestoreForm positions the form relative to the MDI
        ' parent's client area.
        RestoreForm()

        ' The extension follows the encoding mode, which matches ReadSettingsToFiles: with
        ' pubEncode set, it writes each setting line with every character XORed with 123.
        If pubEncode Then
            pubSaveFileSpec = APPDATA_PATH & pubUnits.SerialNum & " Restore Settings.bin"
        Else
            pubSaveFileSpec = APPDATA_PATH & pubUnits.SerialNum & " Restore Settings.txt"
        End If
        lblLine1.Text = pubSaveFileSpec
    End Sub

    '-----------------------------------------------------------------------------
    Public Sub TheCancelButton()
        '-----------------------------------------------------------------------------
        ' A user has executed the Cancel action.
        '-----------------------------------------------------------------------------
        Me.Close()
    End Sub

    '-----------------------------------------------------------------------------
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        '-----------------------------------------------------------------------------
        ' User has clicked the Cancel button.
        '-----------------------------------------------------------------------------
        mdiMain.SetMessage(False, "")
        Me.Focus()
        TheCancelButton()
    End Sub

    '-----------------------------------------------------------------------------
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        '-----------------------------------------------------------------------------
        ' User has clicked the OK button.
        '-----------------------------------------------------------------------------
        mdiMain.SetMessage(False, "")
        Me.Focus()
        lblStatus.Text = ""
        Cursor.Current = Cursors.WaitCursor

        'Save all EEPROM settings to file
        btnOK.Enabled = False
        ' Both buttons stay disabled while the save runs; frmSave_FormClosing relies on the
        ' disabled Cancel button to block closing mid-save.
        btnCancel.Enabled = False
        ' The success message, log entry and two-second pause happen only when DoSaveSettings
        ' returns True; the pause keeps the status message readable before the form closes.
        If DoSaveSettings() Then
            lblStatus.Text = "Compass settings have been saved"
            pubSettingsLog.LogIt("Settings saved to " & pubSaveFileSpec, "", "", CStr(Now), "", pubUnits.SerialNum, True)
            Cursor.Current = Cursors.WaitCursor
            utilPause(2, SPANTYPE.Seconds)
        End If
        ' The buttons are enabled again before closing, so frmSave_FormClosing lets the Me.Close
        ' below go through.
        btnOK.Enabled = True
        btnCancel.Enabled = True
        btnCancel.Focus()

        Cursor.Current = Cursors.Default
        ' The form closes after every OK click, whatever the outcome of the save.
        Me.Close()
    End Sub

    '-----------------------------------------------------------------------------
    Public Function DoSaveSettings() As Boolean
        '-----------------------------------------------------------------------------
        ' Saves compass settings to file.
        '-----------------------------------------------------------------------------
        DoSaveSettings = False
        Dim SendTiltRefArray() As String = Nothing
        ' The sentence array and its count from here are passed unchanged on each attempt, so
        ' every retry resends the same sentences.
        Dim EepromCount = mainGetINISaveSettingsStrings(SendTiltRefArray)
        ' Repeats the whole save until ReadSettingsToFiles reports success, or the user picks a
        ' button other than Retry in the prompt below.
        Do
            If ReadSettingsToFiles(SendTiltRefArray, EepromCount) = True Then
                Exit Do
            End If

            '---------------------------------------------------------------------------------
            pubDialogRes = MessageBox.Show("There has been a problem saving settings for unit " & _
                pubUnits.SerialNum & _
                "." & vbCrLf & vbCrLf & "How would you like to handle further calibration of this unit?" & vbCrLf & vbCrLf, _
                Application.ProductName, MessageBoxButtons.AbortRetryIgnore, _
                MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

            ' Retry falls through and the loop runs again. Ignore, or any other result, leaves the
            ' loop and still returns True. Only Abort skips the True assignment and returns False.
            Select Case pubDialogRes

                Case Windows.Forms.DialogResult.Ignore
                    Exit Do

                Case Windows.Forms.DialogResult.Abort
                    GoTo JustSayin

                Case Windows.Forms.DialogResult.Retry
                    '***********
                    ' DO NOTHING
                    '***********

                Case Else
                    Exit Do
            End Select
        Loop
        DoSaveSettings = True

JustSayin:

        ' Reached on every path, so the progress bar is reset whether or not the save succeeded.
        pbrProgressBar.Value = 0
    End Function

    '-----------------------------------------------------------------------------
    Public Function ReadSettingsToFiles(ByVal TheArray() As String, ByVal TheCount As Integer) As Boolean
        '-----------------------------------------------------------------------------
        ' Returns True if successful.
        '-----------------------------------------------------------------------------

        Dim compReply As Compass.eReqStatus
        Dim Ndx As Integer
        Dim ndx1 As Integer

        Dim rc As Integer
        Dim rtnStr As String

        Dim pSplit() As String
        Dim pSplitCharArray() As Char
        Dim cSplit() As String
        Dim cSplitCharArray() As Char

        Dim TempStr As String
        Dim LastRegIdNode As String
        Dim LastRegSettingsFileNode As String
        Dim ActualValueCount As Integer
        Dim ParamValue As Integer
        Dim CurrentProgress As Single
        Dim ProgressInc As Single
        Dim BaudIdxValue As String
        Dim CheckSum As Long
        Dim SettingsText As String
        Dim ValueCount As Integer
        Dim ModeSetting As String

        ReadSettingsToFiles = False

        Dim SettingsStr As IO.StreamWriter = IO.StreamWriter.Null

        Dim StatusText = "Saving settings for unit " & pubUnits.SerialNum
        lblStatus.Text = StatusText & "..."
        lblStatus.Refresh()

        frmLog.LogIt(Strings.Format(Now, "HH:mm:ss.fff") & " " & StatusText & " to file " & pubSaveFileSpec)

        pSplitCharArray = "?".ToCharArray
        cSplitCharArray = "*".ToCharArray

        Dim SaveSettingsArray() As String

        CurrentProgress = 0
        ' Each sentence advances the bar by an equal share, e.g. 8 sentences give 12.5 per step
        ' and reach 100 on the last one.
        ProgressInc = 100 / TheCount
        pbrProgressBar.Value = CInt(CurrentProgress)
        ' One output line is kept per sentence, at the same index as the sentence in TheArray.
        ReDim SaveSettingsArray(TheCount - 1)

        Application.DoEvents()

        BaudIdxValue = CStr(0)

        ' Stores the position of the compass's current baud rate in pubBaudRates, not the rate
        ' itself; if no entry matches, the index stays "0".
        For Ndx = 0 To UBound(pubBaudRates)
            If pubBaudRates(Ndx).Rate = pubCompass.CommBaud Then
                BaudIdxValue = CStr(Ndx)
                Exit For
            End If
        Next
        ModeSetting = Trim(Str(pubUnits.OperatingMode))
        ' From here on, any runtime error jumps to the cleanup label with the result still False.
        On Error GoTo JustSayin
MayTryAgain:

        ' SendTiltRef is set to 1 before the sentences are sent. After the loop it is read back,
        ' and only a value of 1 lets the file be written. The label above lets the user restart
        ' the whole send from this step.
        If comWriteParam(Compass.eTNT_ID.ID_fSendTiltRef, "Error setting SendTiltRef", 1) = False Then
            GoTo JustSayin
        End If

        '********************************************************************************
        ' Send all NMEA formatted strings to the pubCompass to save settings
        '********************************************************************************
        For Ndx = 0 To TheCount - 1

            CurrentProgress += ProgressInc
            ' The cap keeps the value within the bar's range; a restart from MayTryAgain does not
            ' reset CurrentProgress, so a second pass would otherwise pass 100.
            If CurrentProgress > 100 Then CurrentProgress = 100
            pbrProgressBar.Value = CInt(CurrentProgress)
            pbrProgressBar.Refresh()

            rc = 0
            ' Sends the sentence until the compass reports success, allowing pubMaxRetries extra
            ' attempts, so pubMaxRetries + 1 attempts in all. Failing them all abandons the whole
            ' save and returns False.
            Do
                compReply = pubCompass.PutNmeaText(TheArray(Ndx), rtnStr)
                frmLog.comGetLog(True)
                If compReply = Compass.eReqStatus.TUNE_SUCCESS Then
                    Exit Do
                End If
                If rc < pubMaxRetries Then
                    rc += 1
                    frmLog.LogIt(Strings.Format(Now, "HH:mm:ss.fff") & " Retrying to send sentence")
                Else
                    rc = 0
                    GoTo JustSayin
                End If
            Loop While True

            ' The sentence is split at "?". The text before it, without a trailing "H", becomes
            ' the key of the output line, and the text after it is the expected number of values.
            pSplit = TheArray(Ndx).Split(pSplitCharArray)

            If pSplit.Length > 1 Then

                ' The count is read as hexadecimal, e.g. "A" gives 10. A sentence without "?" sets
                ' no key and leaves ValueCount at the previous sentence's value.
                ValueCount = CInt("&H" & pSplit(1))
                SaveSettingsArray(Ndx) = pSplit(0)

                If Strings.Right(SaveSettingsArray(Ndx), 1) = "H" Then
                    SaveSettingsArray(Ndx) = Strings.Left(SaveSettingsArray(Ndx), Len(SaveSettingsArray(Ndx)) - 1)
                End If
            End If

            SaveSettingsArray(Ndx) &= "="

            ' The reply's first character is dropped, and the text before "*" becomes the value
            ' part, e.g. a reply "$1,2,3*4F" gives "1,2,3".
            rtnStr = Strings.Right(rtnStr, Len(rtnStr) - 1)

            cSplit = rtnStr.Split(cSplitCharArray)
            If cSplit.Length >= 1 Then
                SaveSettingsArray(Ndx) &= cSplit(0)

                'Check to be sure we got a string with the number of comma delimited values expected
                ActualValueCount = utilInStrCount(SaveSettingsArray(Ndx), ",", 0, 0) + 1

                ' The count is the number of commas in the whole key=value line plus one, e.g.
                ' "KEY=1,2,3" has 3 values. A mismatch is reported but does not stop the save.
                If ActualValueCount <> ValueCount Then
                    mainReportError("Error in Save Settings string:  " & TheArray(Ndx) _
                                 & vbCrLf & "Expected " & ValueCount & " value(s), but string has " _
                               & ActualValueCount & " value(s):  " & SaveSettingsArray(Ndx) & vbCrLf, _
                               "Correct the string in the INI file and try again.", REPORT_ERROR)
                End If

            End If

            ' In encoding mode each character of the line is XORed with 123; applying the same XOR
            ' again gives back the original text.
            If pubEncode Then
                rtnStr = ""
                For ndx1 = 1 To Len(SaveSettingsArray(Ndx))
                    rtnStr &= Chr(Asc(Mid(SaveSettingsArray(Ndx), ndx1, 1)) Xor 123)
                Next
                SaveSettingsArray(Ndx) = rtnStr
            End If

        Next

        ParamValue = 0
        ' A readback other than 1 means SendTiltRef was cleared during sending. The user can
        ' answer Yes to restart from MayTryAgain or No to end the save with False.
        compReply = comReadParam(Compass.eTNT_ID.ID_fSendTiltRef, "0", ParamValue)
        If ParamValue = 1 Then
            GoTo GetOut
        End If

        Cursor.Current = Cursors.Default
        SettingsText = "SendTiltRef has been cleared on Unit " & pubUnits.SerialNum & _
                vbCrLf & vbCrLf & _
                "Do you wish to try loading default strings again?"
        pubDialogRes = MessageBox.Show(SettingsText, Application.ProductName, _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        If pubDialogRes = Windows.Forms.DialogResult.No Then
            GoTo JustSayin
        End If
        GoTo MayTryAgain

GetOut:

        ' The target folder is created when missing, so the first save for a new setup does not
        ' fail when the file is opened.
        If Not My.Computer.FileSystem.DirectoryExists(System.IO.Path.GetDirectoryName(pubSaveFileSpec)) Then
            My.Computer.FileSystem.CreateDirectory(System.IO.Path.GetDirectoryName(pubSaveFileSpec))
        End If

        ' An existing file is kept as a copy whose name ends with " backup from " and its own last
        ' write time, e.g. "... backup from 2020-01-31 14-05-09.txt"; a backup with the same stamp
        ' is replaced. The original is then deleted before the new file is written.
        If My.Computer.FileSystem.FileExists(pubSaveFileSpec) Then
            TempStr = Strings.Format(File.GetLastWriteTime(pubSaveFileSpec), "yyyy-MM-dd HH-mm-ss")
            TempStr = System.IO.Path.GetDirectoryName(pubSaveFileSpec) & pubAppPathDelimiter & _
                    System.IO.Path.GetFileNameWithoutExtension(pubSaveFileSpec) & _
                    " backup from " & TempStr & System.IO.Path.GetExtension(pubSaveFileSpec)
            If File.Exists(TempStr) Then
                File.Delete(TempStr)
            End If
            File.Copy(pubSaveFileSpec, TempStr)
            File.Delete(pubSaveFileSpec)
        End If

        '********************************************************************************
        ' Get checksum value to use in logging
        '********************************************************************************
        CheckSum = 0
        ' XORs together the character codes of each saved line, after any encoding, starting with
        ' the first character and stopping one short of the end.
        For Ndx = 0 To TheCount - 1
            For ndx1 = 1 To SaveSettingsArray(Ndx).Length - 1
                CheckSum = CheckSum Xor Asc(Mid(SaveSettingsArray(Ndx), ndx1, 1))
            Next
        Next

        '********************************************************************************
        ' Write unit settings to file
        '********************************************************************************
        fileWriteFileOpen(pubSaveFileSpec, SettingsStr)
        ' File layout: a serial number line, the baud rate index, the operating mode, then one
        ' line per setting in sentence order.
        fileWriteFilePut(SettingsStr, "S/N:  " & pubUnits.SerialNum)
        fileWriteFilePut(SettingsStr, BaudIdxValue)
        fileWriteFilePut(SettingsStr, ModeSetting)
        For Ndx = 0 To TheCount - 1
            fileWriteFilePut(SettingsStr, SaveSettingsArray(Ndx))
        Next
        fileWriteFileClose(SettingsStr)

        LastRegIdNode = "LastRegularID"
        LastRegSettingsFileNode = "LastRegularSettingsFile"
        ' The unit type selects which pair of XML nodes records the last saved unit; an AV unit
        ' takes priority over a gyro unit, and any other unit uses the regular nodes.
        If pubUnits.IsAV Then
            LastRegIdNode = "LastAVID"
            LastRegSettingsFileNode = "LastAVSettingsFile"
        Else
            If pubUnits.IsGyro Then
                LastRegIdNode = "LastGSID"
                LastRegSettingsFileNode = "LastGSSettingsFile"
            Else
                LastRegIdNode = "LastRegularID"
                LastRegSettingsFileNode = "LastRegularSettingsFile"
            End If
        End If

        ' Records the serial number and the file path in the chosen nodes and saves the XML file
        ' at once, so the record stays in step with the file just written.
        pubXmlSettingsFileInfoNode(LastRegIdNode).InnerText = pubUnits.SerialNum
        pubXmlSettingsFileInfoNode(LastRegSettingsFileNode).InnerText = pubSaveFileSpec
        pubXmlFile.Save(pubXmlFileName)
        ReadSettingsToFiles = True

' Both success and failure end here, so pubSkipFileLogIt is cleared and the status label is
' emptied on every exit.
JustSayin:
        pubSkipFileLogIt = False

        lblStatus.Text = ""
    End Function

    '-----------------------------------------------------------------------------
    Private Sub panHidden_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panHidden.Click
        '-----------------------------------------------------------------------------
        ' panHidden
        '-----------------------------------------------------------------------------
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    '-----------------------------------------------------------------------------
    Private Sub lblLine1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLine1.Click
        '-----------------------------------------------------------------------------
        ' lblLine1
        '-----------------------------------------------------------------------------
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    '-----------------------------------------------------------------------------
    Private Sub lblStatus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblStatus.Click
        '-----------------------------------------------------------------------------
        ' lblStatus
        '-----------------------------------------------------------------------------
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    '-----------------------------------------------------------------------------
    Private Sub lblWarning_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblWarning.Click
        '-----------------------------------------------------------------------------
        ' lblWarning
        '-----------------------------------------------------------------------------
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    '-----------------------------------------------------------------------------
    Private Sub panFrame_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panFrame.Click
        '-----------------------------------------------------------------------------
        ' panFrame
        '----------------------------------------------------------------------------
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    '-----------------------------------------------------------------------------
    Private Sub pbrProgressBar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbrProgressBar.Click
        '-----------------------------------------------------------------------------
        ' pbrProgressBar
        '-----------------------------------------------------------------------------
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    '-----------------------------------------------------------------------------
    Private Sub timResize_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timResize.Tick
        '-----------------------------------------------------------------------------
        ' Hides the display form behind the parent MDI form so that the window banding
        ' and other drag artifacts are not visible when resizing the parent MDI form.
        '-----------------------------------------------------------------------------
        timResize.Enabled = False
        ' The timer is disabled first so each enable gives one tick. The tick shows the hidden
        ' panel and sets the caption back to FORM_CAPTION.
        panHidden.Visible = True
        Me.Text = FORM_CAPTION
    End Sub

#End Region 'FORM EVENTS

End Class
