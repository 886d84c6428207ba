' An MDI child dialog that finds the custom settings files (*.cus) in APPDATA_PATH, lets the user
' pick one, and writes its settings to the connected unit. Load builds the sorted file list and
' preselects the last-used file, btnOK_Click fixes pubCustomSettingsFilespec and calls
' DoCustomSettings. DoCustomSettings reads each parameter's current value, converts the file value
' to device units, writes it and logs it, then saves the chosen file and applies follow-up baud,
' operating-mode and radix changes. VerifyCustomSettings queries the unit with NMEA text for each
' entry of an array and compares each reply with the expected text. Both loops call
' Application.DoEvents and poll the shared pubCancel flag, which FormClosing sets when the user
' confirms a cancel.
#Region " Imports "
Option Explicit On

Imports System 

Imports System.IO
Imports System.Math
Imports System.Globalization.CultureInfo
Imports System.Type
Imports Compass
#End Region

Public Class frmCustom

#Region " Constants "
    Public Const FORM_CAPTION As String = "Load Custom Settings"
    Public Const ORIGINAL_HEIGHT As Integer = 340
    Public Const ORIGINAL_WIDTH As Integer = 630
#End Region

#Region " Module-level Variables "
    ''' <summary>
    ''' btnOK_Click closes the form after a load only while this is True; otherwise it resets it to
    ''' True so the next attempt starts from True.
    ''' </summary>
    Public frmOkayToClose As Boolean = True
#End Region

#Region " Custom Routines "
    Public Sub RestoreForm()
        'Restore Form
        Me.Width = ORIGINAL_WIDTH
        Me.Height = ORIGINAL_HEIGHT
        ' Centres the form in the MDI client area with integer division, e.g. a client width of
        ' 1030 gives Left = (1030 - 630) \ 2 = 200; the vertical centre first subtracts the menu,
        ' tool strip and status panel heights.
        Me.Left = (mdiMain.ClientSize.Width - ORIGINAL_WIDTH) \ 2
        Me.Top = (mdiMain.ClientSize.Height - mdiMain.MenuStrip.Height - mdiMain.ToolStrip.Height - mdiMain.panStatus.Height - ORIGINAL_HEIGHT) \ 2
    End Sub
#End Region

#Region "Form Events"
    Private Sub frmCustom_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Ticks this form's entry in the Windows menu while the form is active; Deactivate clears
        ' the tick again.
        If Not IsNothing(pubMnuItem_Custom) Then
            pubMnuItem_Custom.Checked = True
        End If
    End Sub
    Private Sub frmCustom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        pubMnuItem_Custom.Checked = True
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub
    Private Sub frmCustom_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        pubMnuItem_Custom.Checked = False
    End Sub

    ''' <summary>
    ''' Removes the click handler before the menu item itself so the entry no longer drives this
    ''' form once it is gone.
    ''' </summary>
    Private Sub frmCustom_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'Clean up custom menu item
        RemoveHandler pubMnuItem_Custom.Click, AddressOf MenuClick
        mdiMain.mnuWindows.DropDownItems.Remove(pubMnuItem_Custom)
        ' The second Windows-menu separator stays visible only while more than 7 items remain
        ' after the removal.
        mdiMain.mnuWindowsSep2.Visible = mdiMain.mnuWindows.DropDownItems.Count > 7
        ' Clears only the FORM_CUSTOM bit from the open-forms mask that Load set, leaving other
        ' forms' bits untouched.
        pubForms = pubForms And (Not FORM_CUSTOM)
    End Sub

    Private Sub frmCustom_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' btnOK_Click disables Cancel while a load runs, so a user close is refused with a beep
        ' then; closes for any other reason still go through.
        If Not btnCancel.Enabled Then
            If e.CloseReason = CloseReason.UserClosing Then
                Beep()
                e.Cancel = True
            End If
        Else
            ' While Cancel still reads "&Cancel", a close only asks for confirmation: Yes raises
            ' pubCancel, which the loading loops check after DoEvents, and the close itself is
            ' always cancelled so the form stays open. Once a load has relabelled the button
            ' "&No", closing proceeds without a prompt.
            If btnCancel.Text = "&Cancel" Then
                pubDialogRes = MessageBox.Show("Are you sure you want to cancel loading custom settings?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                If pubDialogRes = Windows.Forms.DialogResult.Yes Then
                    pubCancel = True
                End If
                e.Cancel = True
            End If
        End If
    End Sub
    Private Sub frmCustom_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        If Not IsNothing(pubMnuItem_Custom) Then
            pubMnuItem_Custom.Checked = True
        End If
    End Sub
    Private Sub frmCustom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Select Case e.KeyChar
            ' Enter is swallowed so it has no effect on the form.
            Case Chr(13)
                e.KeyChar = Chr(0)
            ' Escape is swallowed and routed through TheCancelButton, so it follows the same
            ' FormClosing rules as the Cancel button.
            Case Chr(27)
                e.KeyChar = Chr(0)
                TheCancelButton()
        End Select
    End Sub
    Private Sub frmCustom_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Double buffering with all painting in WM_PAINT reduces flicker when the form is
        ' repainted.
        Me.SetStyle( _
          ControlStyles.AllPaintingInWmPaint _
          Or ControlStyles.UserPaint _
          Or ControlStyles.OptimizedDoubleBuffer, _
          True)
        pubForms = pubForms Or FORM_CUSTOM
        Me.MdiParent = mdiMain
        RestoreForm()
        pubCustomSettingsFileCount = 0
        Dim di As New DirectoryInfo(APPDATA_PATH)
        ' Starting at -1 leaves i equal to the last filled index after the loop, so the count is i
        ' + 1 and is 0 when no file matches.
        Dim i As Integer = -1
        ' Starts with room for 51 paths, indices 0 to 50, and grows when there are more.
        ReDim pubCustomSettingsFiles(50)
        For Each fi As FileInfo In di.GetFiles("*.cus")
            i += 1
            ' Beyond the first 51 slots the array grows one slot at a time.
            If i > pubCustomSettingsFiles.GetUpperBound(0) Then ReDim Preserve pubCustomSettingsFiles(i)
            pubCustomSettingsFiles(i) = fi.FullName
        Next fi
        pubCustomSettingsFileCount = i + 1
        ' With two or more files the array is trimmed to exactly the files found before sorting,
        ' so Array.Sort never sees empty trailing slots; e.g. 3 files give i = 2, a count of 3 and
        ' an array of indices 0 to 2. With one file the array keeps its 51 slots but only index 0
        ' is used.
        If i > 0 Then
            ReDim Preserve pubCustomSettingsFiles(i)
            Array.Sort(pubCustomSettingsFiles)
        End If
        ' OK is usable only when at least one file was found.
        btnOK.Enabled = (pubCustomSettingsFileCount > 0)
        ' A single file is auto-selected and shown in a label instead of the list.
        If pubCustomSettingsFileCount = 1 Then
            '' Load the default custom settings filespec - only one file -> auto-select it
            lstCustom.Visible = False
            lblFileName.Visible = True
            pubCustomSettingsFilespec = pubCustomSettingsFiles(0)
            lblFileName.Text = pubCustomSettingsFilespec
            ToolTip.SetToolTip(lblFileName, pubCustomSettingsFilespec)
        Else
            ' This branch also handles zero files, which leaves the list empty and unselected.
            lblWarning.Text = "Select the file of custom settings to be loaded:"
            lblFileName.Visible = False
            '' Load the last recently used file
            pubCustomSettingsFilespec = pubXmlApplicationNode.Item("LastCustomSettingsFile").InnerText
            For i = 0 To pubCustomSettingsFileCount - 1
                lstCustom.Items.Add(pubCustomSettingsFiles(i))
                If pubCustomSettingsFiles(i) = pubCustomSettingsFilespec Then lstCustom.SelectedIndex = i
            Next i
            ' Falls back to the first file when the last-used one is no longer present.
            If lstCustom.Items.Count > 0 And lstCustom.SelectedIndex < 0 Then lstCustom.SelectedIndex = 0
            lstCustom.Visible = True
        End If
    End Sub
#End Region

#Region " Menu-level Routines "
    ''' <summary>
    ''' Only closes; FormClosing decides whether the close proceeds or turns into a cancel prompt.
    ''' </summary>
    Public Sub TheCancelButton()
        Me.Close()
    End Sub
#End Region

#Region " Control Events "
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' A click is ignored when the button reads "&No", OK is disabled and files exist.
        If btnCancel.Text = "&No" And btnOK.Enabled = False And pubCustomSettingsFileCount > 0 Then Exit Sub
        mdiMain.SetMessage(False, "")
        Me.Focus()
        TheCancelButton()
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
        lblStatus.Text = ""
        Cursor.Current = Cursors.WaitCursor
        ' Disabling both buttons makes FormClosing refuse user closes for the whole load.
        btnOK.Enabled = False
        btnCancel.Enabled = False
        pubCancel = False
        'Load Custom Settings File
        If pubCustomSettingsFileCount = 1 Then
            pubCustomSettingsFilespec = lblFileName.Text
        Else
            pubCustomSettingsFilespec = pubCustomSettingsFiles(lstCustom.SelectedIndex)
        End If
        frmOkayToClose = True
        If DoCustomSettings() Then
            lblStatus.Text = "Custom Settings have been written from " & pubCustomSettingsFilespec
            frmLog.LogIt(Format(DateTime.Now, "HH:mm:ss.fff") & " " & lblStatus.Text)
            Cursor.Current = Cursors.WaitCursor
            ' On success the result is logged and shown for 2 seconds under a wait cursor before
            ' the form may close.
            utilPause(2, SPANTYPE.Seconds)
        End If
        btnOK.Enabled = True
        ' Relabelling Cancel to "&No" makes later closes skip the cancel confirmation.
        btnCancel.Text = "&No"
        btnCancel.Enabled = True
        btnCancel.Focus()
        Cursor.Current = Cursors.Default
        If frmOkayToClose Then
            Me.Close()
        Else
            frmOkayToClose = True
        End If
    End Sub
#End Region

#Region " Custom Settings Functions "
    Public Function DoCustomSettings() As Boolean

        ' Returns False unless the end of the settings sequence is reached; every path leaves
        ' through CustomExit.
        DoCustomSettings = False
        Dim OldBaud As Integer = pubBaudIndex
        Dim ResetNeeded As Boolean = False
        Dim NewBaud As Integer = pubBaudIndex
        Dim NewCount As Integer = 0
        Dim NewBaudFound As Boolean = False
        Dim OpModeFound As Boolean = False
        Dim i As Integer
        Dim cvtValue As Integer
        Dim fltValue As Single, fltIncrement As Single
        ' Fills pubCustomSettings and returns how many settings it holds; NewCount is later used
        ' to warn that some settings were not written.
        pubCustomSettingsCount = fileGetCustomSettings(pubCustomSettingsFilespec, pubCustomSettings, NewCount)
        If pubCustomSettingsCount <= 0 Then
            pubRes = MessageBox.Show("There are no valid settings in " & pubCustomSettingsFilespec & "." & vbCrLf, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            GoTo CustomExit
        End If
        lblStatus.Text = "Loading custom settings..."
        ' Each setting advances the bar by 100 / count, e.g. 8 settings give 12.5 per step; the
        ' clamp at 100 absorbs rounding in the sum.
        fltValue = 0 : fltIncrement = CSng(100 / pubCustomSettingsCount) : pbrProgressBar.Value = CInt(fltValue)
        Application.DoEvents()
        'Loop
        For i = 0 To pubCustomSettingsCount - 1
            'Load Settings
            pubLongRes = comReadParam(CType(CInt(pubCustomSettings(i).Address), Compass.eTNT_ID), "Error reading " & pubCustomSettings(i).Name, cvtValue)
            pubCustomSettings(i).OriginalValue = cvtValue
            'Convert
            Select Case pubCustomSettings(i).Code
                ' When the unit shows decimal degrees times ten, the file value is scaled to
                ' match, e.g. "12.3" becomes 123; otherwise it is written as is.
                Case CUSTOM_X10
                    If pubUnits.AnglesX10 And (pubUnits.Radix = RADIX_DECIMAL) And (pubUnits.Angles = ANGLES_DEGREES) Then
                        cvtValue = CInt(CDbl(pubCustomSettings(i).Value) * 10)
                    Else
                        cvtValue = CInt(pubCustomSettings(i).Value)
                    End If
                Case CUSTOM_SEC
                    ' Division by this factor, e.g. "1" gives 13.75, which CInt rounds to 14.
                    cvtValue = CInt(CDbl(pubCustomSettings(i).Value) / 0.07272727272727272)
                Case CUSTOM_SCALE
                    ' E.g. "0.5" times 16384 gives 8192.
                    cvtValue = CInt(CDbl(pubCustomSettings(i).Value) * 16384)
                Case CUSTOM_ALM
                    ' E.g. "1.5" times 655.4 gives 983.1, rounded by CInt to 983.
                    cvtValue = CInt(CDbl(pubCustomSettings(i).Value) * 655.4)
                Case CUSTOM_BAUD
                    cvtValue = CInt(pubCustomSettings(i).Value)
                    ' The baud value is 1-based; it is turned into a pubBaudRates index after the
                    ' loop.
                    NewBaud = cvtValue : NewBaudFound = True : ResetNeeded = True
                Case CUSTOM_MODE
                    cvtValue = CInt(pubCustomSettings(i).Value)
                    OpModeFound = True
                Case Else
                    cvtValue = CInt(pubCustomSettings(i).Value)
            End Select
            frmLog.LogIt(Format(DateTime.Now, "HH:mm:ss.fff") & " " & pubCustomSettings(i).Name & " = " & CStr(cvtValue) & " (" & pubCustomSettings(i).Value & ")")
            pubLongRes = CLng(comWriteParam(CType(pubCustomSettings(i).Address, Compass.eTNT_ID), "Error setting " & pubCustomSettings(i).Name, cvtValue))

            'log the change and whether failed or not
            Dim outcome As String = ""
            ' A failed write is only marked FAILED in the settings log; the loop carries on with
            ' the next setting.
            If pubLongRes = False Then
                outcome = "FAILED"
            End If
            ' The log records the value as written in the file, not the converted device value.
            pubSettingsLog.LogIt(pubCustomSettings(i).Name, pubCustomSettings(i).OriginalValue, pubCustomSettings(i).Value, CStr(Now()), outcome, pubUnits.SerialNum, True)

            'Write Status
            fltValue += fltIncrement
            If fltValue > 100 Then fltValue = 100
            pbrProgressBar.Value = CInt(fltValue)
            Application.DoEvents()
            'See if cancelled
            If pubCancel Then GoTo CustomExit
        Next 'i

        ' The file is remembered as last used only after every setting has been processed.
        pubXmlApplicationNode.Item("LastCustomSettingsFile").InnerText = pubCustomSettingsFilespec
        pubXmlFile.Save(pubXmlFileName)

        'Baud Rate and NULL MODEL
        If NewBaudFound Then
            If ResetNeeded Then
                lblStatus.Text = "Resetting the unit..."
                pbrProgressBar.Value = 0
                ' The reset message flag is saved, forced on for the reset, then restored.
                pubBoolRes = pubSkipResetMsg
                pubSkipResetMsg = True
                comResetUnit()
                pubSkipResetMsg = pubBoolRes
            End If
            ' Converts the 1-based file value to a 0-based index, e.g. 3 selects pubBaudRates(2).
            NewBaud -= 1
            ' The host side is switched, and the new index persisted, only when the unit's baud
            ' rate differs from the selected rate.
            If CInt(pubCompass.CommBaud) <> pubBaudRates(NewBaud).Rate Then
                pubCompass.SetCommBaud(CType(pubBaudRates(NewBaud).Rate, Compass.eBaudRates))
                pubBaudIndex = NewBaud
                pubXmlApplicationNode.Item("BaudIndex").InnerText = CStr(NewBaud)
                pubXmlFile.Save(pubXmlFileName)
                updBaud(True)
                utilPause(1, SPANTYPE.Seconds)
                pubSkipResetMsg = True
                ' SendTiltRef is read and written back with the value read; each call that
                ' succeeds sets pubSendTiltRef to whether that value is 1.
                pubRes = CInt(comReadParam(Compass.eTNT_ID.ID_fSendTiltRef, 0, pubLongRes))
                If pubRes Then pubSendTiltRef = (pubLongRes = 1)
                pubRes = CInt(comWriteParam(Compass.eTNT_ID.ID_fSendTiltRef, 0, pubLongRes))
                If pubRes Then pubSendTiltRef = (pubLongRes = 1)
                Application.DoEvents()
                pubSkipResetMsg = False
            End If
        End If


        'Operating Mode
        If OpModeFound Then
            ' The operating mode is read back from the unit rather than taken from the file.
            If comReadParam(Compass.eTNT_ID.ID_fRunStop, "Error reading Operating Mode", pubLongRes) Then
                pubUnits.OperatingMode = CInt(pubLongRes)
            End If
            ' pubSkipClick is raised only while the menu tick is changed in code; mode 0 ticks the
            ' menu item.
            pubSkipClick = True
            mdiMain.mnuToolsMode.Checked = (pubUnits.OperatingMode = 0)
            pubSkipClick = False
            If pubUnits.OperatingMode = MODE_RUN Then
                mdiMain.tsbMode.Image = frmHidden.picRunInactive.Image
                mdiMain.mnuToolsMode.Image = frmHidden.picSmallRun.Image
            Else
                mdiMain.tsbMode.Image = frmHidden.picSampleInactive.Image
                mdiMain.mnuToolsMode.Image = frmHidden.picSmallSample.Image
            End If
        End If

        'Angles
        If propGetAngles() Then
            updAngles(True)
            pubUnits.AnglesX10 = pubCompass.GetAnglesX10()
            If pubUnits.Radix <> RADIX_DECIMAL Then
                pubRes = CInt(comWriteParam(Compass.eTNT_ID.ID_fDecimalHex, "", CType(RADIX_DECIMAL, Long)))
                pubUnits.Radix = RADIX_DECIMAL
                pubCompass.SetAnglesX10(True)
            End If

            If NewCount > 0 Then
                mainReportError("One or more settings were not written because they are invalid or write protected.", "See the Settings Log for details.", REPORT_ERRORNOLOG)
            End If
        End If
        ' True even when individual writes failed; those appear only in the logs.
        DoCustomSettings = True

CustomExit:
        ' Cleanup runs on every exit: pubCancel is reset so the next run starts uncancelled, and
        ' status and progress are cleared.
        pubCancel = False
        lblStatus.Text = ""
        pbrProgressBar.Value = 0
    End Function
    Public Function VerifyCustomSettings(ByVal TheArray() As String, ByVal TheCount As Integer) As Boolean
        Dim SingleChar() As Char = "=".ToCharArray
        Dim CommaChar() As Char = ",".ToCharArray
        Dim ExpectedValue As String = "", ReadValue As String = ""
        Dim str1 As String = "", str2 As String = ""
        Dim strExpected As String = ""
        Dim startCount As Integer = 0
        Dim status As Boolean = False
        Dim SettingsArray() As String = Nothing
        Dim TempString As String = New String(CChar(" "), 200)
        ' Set to True only at the end when every entry matched or was retried until it matched.
        VerifyCustomSettings = False
        Dim changed As Boolean = False
        Dim TiltRef As Long

        lblStatus.Text = "Verifying custom settings..."
        Dim fltIncrement As Single = CSng(100 / TheCount)
        Dim fltValue As Single = 0 : pbrProgressBar.Value = CInt(fltValue)
        status = False
        Application.DoEvents()
        ' Any runtime error jumps to the cleanup that restores decimal radix and returns False.
        On Error GoTo VerifyExit
VerifyStart:
        ' SendTiltRef is turned on first; VerifyStart is also the restart point when it is later
        ' found cleared.
        If comWriteParam(Compass.eTNT_ID.ID_fSendTiltRef, "Error setting SendTiltRef", 1) = False Then GoTo VerifyExit
        For i As Integer = 0 To TheCount - 1
            fltValue += fltIncrement
            If fltValue > 100 Then fltValue = 100
' Retries of an entry jump back here, after the progress step, so the bar is not advanced twice.
ReverifySetting:
            pbrProgressBar.Value = CInt(fltValue) : startCount = 0
            Application.DoEvents()
            If pubCancel Then GoTo VerifyExit
            TempString = TheArray(i)
            ' Each entry is "prefix=expected reply": the part before "=" builds the query, the
            ' part after is compared with the reply.
            SettingsArray = TempString.Split(SingleChar)
            str1 = SettingsArray(0)
            strExpected = SettingsArray(1)
            If InStr(str1, "H", CompareMethod.Binary) < 0 Then str1 += "H" + "?" Else str1 += "?"
            TempString = strExpected
            SettingsArray = TempString.Split(CommaChar)
            startCount = SettingsArray.GetUpperBound(0) + 1
            ' The query ends with the expected field count in hex, e.g. "@B00=1,2,3" gives three
            ' fields and the query "@B00?3"; 12 fields would give "C".
            str1 += Hex(startCount)
            ' An entry whose second character is "P" is queried with the unit in hex radix; all
            ' others in decimal with AnglesX10 on.
            If Mid(TheArray(i), 2, 1) = "P" Then
                If pubUnits.Radix <> RADIX_HEX Then
                    pubRes = CInt(comWriteParam(Compass.eTNT_ID.ID_fDecimalHex, "", CType(RADIX_HEX, Long)))
                    pubUnits.Radix = RADIX_HEX
                End If
            Else
                If pubUnits.Radix <> RADIX_DECIMAL Then
                    pubRes = CInt(comWriteParam(Compass.eTNT_ID.ID_fDecimalHex, "", CType(RADIX_DECIMAL, Long)))
                    pubUnits.Radix = RADIX_DECIMAL
                    pubCompass.SetAnglesX10(True)
                End If
            End If
            str2 = ""
            If comWriteNMEAText(str1, "Error verifying custom settings", str2) = False Then GoTo VerifyExit
            ' A leading "@", "}" or "#" is stripped from the reply before comparing.
            If str2.StartsWith("@") Or str2.StartsWith("}") Or str2.StartsWith("#") Then str2 = Mid(str2, 2, Len(str2) - 1)

            'safety check for HeadingMode
            changed = False
            ' For "@B00=" and "@W00=" entries, a reply whose first field equals the expected first
            ' field minus 8 counts as a match, e.g. expected "12,..." and read "4,...".
            If Strings.Left(TheArray(i), 5) = "@B00=" Or Strings.Left(TheArray(i), 5) = "@W00=" Then
                startCount = InStr(TempString, ",")
                If (startCount > 0) Then
                    ExpectedValue = Strings.Left(TempString, startCount - 1)
                End If
                startCount = InStr(str2, ",")
                If (startCount > 0) Then
                    ReadValue = Strings.Left(str2, startCount - 1)
                End If
                changed = (CDbl(ReadValue) = CDbl(ExpectedValue) - 8)
            End If

            startCount = InStr(str2, "*")
            ' Everything from the first "*", the NMEA checksum suffix, is dropped before
            ' comparing.
            If startCount > 0 Then str2 = str2.Substring(0, startCount - 1)
            If (changed = False) And (str2 <> strExpected) Then
                ' Setting was not set correctly
                str1 = "Read:   " & vbTab & vbTab & str2 & vbCrLf
                str1 += "Expected:  " & vbTab & strExpected & vbCrLf
                frmLog.LogIt(Format(DateTime.Now, "HH:mm:ss.fff") & " " & str1)
                str1 = "Special setting was not loaded properly." & vbCrLf & "String: " & TheArray(i) & vbCrLf & vbCrLf & str1 & vbCrLf
                str1 += "Do you wish to try reading this value again?"
                pubDialogRes = MessageBox.Show(str1, Application.ProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                ' Cancel aborts with False, No skips the entry but makes the result False, and Yes
                ' queries the same entry again.
                If pubDialogRes = Windows.Forms.DialogResult.Cancel Then
                    GoTo VerifyExit
                ElseIf (pubDialogRes = Windows.Forms.DialogResult.No) Then
                    status = True
                    Continue For
                Else
                    GoTo ReverifySetting
                End If
            Else
                Continue For
            End If
        Next i
        TiltRef = 0
        If comReadParam(Compass.eTNT_ID.ID_fSendTiltRef, "Error reading SendTiltRef", TiltRef) = False Then GoTo VerifyExit
        ' If SendTiltRef is no longer 1 after all entries, the user may run the whole verification
        ' again from VerifyStart.
        If TiltRef <> 1 Then
            Cursor.Current = Cursors.Default
            str1 = "SendTiltRef has been cleared on Unit " & pubUnits.SerialNum & vbCrLf & vbCrLf & "Do you wish to try loading custom settings again?"
            pubDialogRes = MessageBox.Show(str1, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If pubDialogRes = Windows.Forms.DialogResult.No Then
                GoTo VerifyExit
            End If
            GoTo VerifyStart
        End If
        If status = False Then VerifyCustomSettings = True
VerifyExit:
        ' The unit is always left in decimal radix with AnglesX10 on, whatever path led here.
        If pubUnits.Radix <> RADIX_DECIMAL Then
            pubRes = CInt(comWriteParam(Compass.eTNT_ID.ID_fDecimalHex, "", CType(RADIX_DECIMAL, Long)))
            pubUnits.Radix = RADIX_DECIMAL
            pubCompass.SetAnglesX10(True)
        End If
        lblStatus.Text = ""
    End Function
#End Region

#Region " Timer Events "
    ''' <summary>
    ''' One-shot: the timer disables itself, then reveals the hidden panel and sets the caption.
    ''' </summary>
    Private Sub timResize_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timResize.Tick
        timResize.Enabled = False
        panHidden.Visible = True
        Me.Text = FORM_CAPTION
    End Sub
#End Region

#Region " Click Events "
    ''' <summary>
    ''' Clicks on the form's panels, labels and progress bar clear the main window message and
    ''' refocus the form, as a click on the form itself does.
    ''' </summary>
    Private Sub panHidden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles panHidden.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub
    Private Sub panFrame_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles panFrame.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub
    Private Sub lblWarning_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblWarning.Click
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
    Private Sub pbrProgressBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbrProgressBar.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub
#End Region

End Class
'END OF CLASS
