' Gathers the application's log files, recorded data and any files the user picks into one
' timestamped zip in the app-data ZipFiles folder, using the Ionic.Zip library. btnOK_Click
' collects paths through GetFileNames, warns about duplicates, adds each file to the shared
' ZipFile az, then starts a BackgroundWorker whose DoSave writes the archive. Save progress events
' arrive on the worker thread, and SaveProgress routes them to StepArchiveProgress and
' SaveCompleted, which marshal to the UI thread to step the bar and finally close the form.
' Cancelling sets frmSaveCanceled, which the next progress event turns into a library-side cancel.
' The form also keeps its Windows-menu item and its pubForms bit in step with its lifetime.
Imports System.IO
Imports Ionic.Zip
Imports System.ComponentModel
Imports Softgroup.NetResize

Public Class frmZip

    ''' <summary>
    ''' Size that RestoreForm puts the form back to; the same values are used to centre it.
    ''' </summary>
    Public Const ORIGINAL_HEIGHT As Integer = 527
    Public Const ORIGINAL_WIDTH As Integer = 745
    ''' <summary>
    ''' The two tooltip texts are swapped by every handler that changes lstOther, so the hint
    ''' matches whether the list has entries.
    ''' </summary>
    Public Const TOOLTIPWITHOUTITEMS As String = "Specify any other files to be sent"
    Public Const TOOLTIPWITHITEMS As String = "Specify any other files to be sent (uncheck to clear the list)"
    Public FORM_CAPTION = "Create Zip File"

    ''' <summary>
    ''' Full path of the zip, fixed once in frmZip_Load, so every Create Zip click in one form
    ''' session targets the same file.
    ''' </summary>
    Private frmZipFileName As String

    ' What btnOK_Click hands to the BackgroundWorker that writes the zip.
    Private Class WorkerOptions
        Public ZipName As String
        Public Folder As String
    End Class
    ''' <summary>
    ''' Created anew for each save; btnOK_Click checks IsBusy to refuse a second save while one is
    ''' running.
    ''' </summary>
    Private frmBackgroundWorker As BackgroundWorker
    ''' <summary>
    ''' Written on the UI thread and read by SaveProgress and StepArchiveProgress, so a cancel takes
    ''' effect at the next entry the library reports.
    ''' </summary>
    Private frmSaveCanceled As Boolean
    ''' <summary>
    ''' Counts the entries stepped on the progress bar; reset to 0 before each save.
    ''' </summary>
    Private frmFilesCompleted As Integer
    ''' <summary>
    ''' Entry count read by SetProgressBar as the bar's Maximum; DoSave must set it before calling
    ''' SetProgressBar.
    ''' </summary>
    Private frmEntriesToZip As Integer
    ''' <summary>
    ''' Filled on the UI thread in btnOK_Click and then saved on the worker thread in DoSave; a new
    ''' instance per click discards entries from an earlier attempt.
    ''' </summary>
    Private az As ZipFile
    ''' <summary>
    ''' Lets StepArchiveProgress re-invoke itself on the UI thread with its progress argument.
    ''' </summary>
    Private Delegate Sub SaveEntryProgress(ByVal e As Ionic.Zip.SaveProgressEventArgs)

    ''' <summary>
    ''' Centres the form in the MDI parent's client area, leaving out the menu strip, tool strip and
    ''' status panel heights from the vertical space; for example, a client width of 1000 gives Left
    ''' = (1000 - 745) \ 2 = 127.
    ''' </summary>
    Public Sub RestoreForm()

        Me.Width = ORIGINAL_WIDTH
        Me.Height = ORIGINAL_HEIGHT

        Me.Left = (mdiMain.ClientSize.Width - ORIGINAL_WIDTH) \ 2
        Me.Top = (mdiMain.ClientSize.Height - mdiMain.MenuStrip.Height - mdiMain.ToolStrip.Height - mdiMain.panStatus.Height - ORIGINAL_HEIGHT) \ 2

    End Sub

    Private Sub frmZip_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' The menu item may not exist yet when activation fires, so it is checked for Nothing
        ' first.
        If Not IsNothing(pubMnuItem_Zip) Then pubMnuItem_Zip.Checked = True

    End Sub

    Private Sub frmZip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click

        pubMnuItem_Zip.Checked = True
        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub


    Private Sub frmZip_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate

        pubMnuItem_Zip.Checked = False

    End Sub


    ''' <summary>
    ''' Undoes what loading and menu setup did: unhooks and removes this form's Windows-menu item,
    ''' shows the second separator only while more than seven items remain, and clears the FORM_ZIP
    ''' bit from pubForms.
    ''' </summary>
    Private Sub frmZip_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        RemoveHandler pubMnuItem_Zip.Click, AddressOf MenuClick
        mdiMain.mnuWindows.DropDownItems.Remove(pubMnuItem_Zip)
        mdiMain.mnuWindowsSep2.Visible = (mdiMain.mnuWindows.DropDownItems.Count > 7)
        pubForms = pubForms And Not FORM_ZIP

    End Sub

    Private Sub frmZip_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus

        If Not IsNothing(pubMnuItem_Zip) Then pubMnuItem_Zip.Checked = True

    End Sub


    Private Sub frmZip_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer, True)

        ' Marks this form as open in the shared pubForms bit set; FormClosed clears the same bit.
        pubForms = pubForms Or FORM_ZIP

        Me.Icon = frmSplash.Icon
        Me.HelpProvider.HelpNamespace = frmHidden.HelpProvider.HelpNamespace

        Me.ToolTip.SetToolTip(chkOther, TOOLTIPWITHOUTITEMS)

        Dim sFile As String
        ' The name joins the product name, the unit serial number and the current time to the
        ' second, with hyphens instead of colons so it is a valid file name; two forms opened in
        ' the same second would get the same name.
        sFile = Application.ProductName & " " & pubUnits.SerialNum & " " & Format(Now, "yyyy-MM-dd HH-mm-ss") & ".zip"
        frmZipFileName = APPDATA_PATH & "ZipFiles\" & sFile

        Me.lblFiles.Text = frmZipFileName

        ' The RecordedData option can only be used when that folder exists, because GetFileNames
        ' lists it with GetFiles, which throws on a missing directory.
        chkRecordedData.Enabled = My.Computer.FileSystem.DirectoryExists(APPDATA_PATH & "RecordedData\")

        Me.Focus()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Serves both as Create Zip and, while a save runs, as Cancel Zip; the button caption is what
    ''' tells the two modes apart.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim iFileOD, iFileCnt As Integer
        Dim aFilesToZip As String()
        Dim aFilesInZip As String()
        Dim iCntInZip As Integer
        Dim options As New WorkerOptions()

        iFileCnt = 0
        iCntInZip = 0
        aFilesInZip = Nothing

        ' Cancel path: the worker keeps running until the next save-progress event, where
        ' SaveProgress sees the flag and asks the library to stop.
        If Me.btnOK.Text = "Cancel &Zip" Then
            frmSaveCanceled = True
            ResetState()
            Exit Sub
        End If

        ' Ignores a click while a save is still in progress, so az is never rebuilt under a
        ' running Save.
        If frmBackgroundWorker IsNot Nothing AndAlso frmBackgroundWorker.IsBusy Then Exit Sub

        ' At least one source must be chosen; with none, GetFileNames would return 0 and the
        ' archive would be empty.
        If Not Me.chkCommLogs.Checked And Not Me.chkSettingsLogs.Checked _
                 And Not Me.chkCalLogs.Checked And Not Me.chkRecordedData.Checked And Not Me.chkOther.Checked Then
            MessageBox.Show("Please specify the files to be zipped", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.chkCommLogs.Focus()
            Exit Sub
        End If

        aFilesToZip = Nothing
        aFilesInZip = Nothing
        ' Returns how many unique paths were collected; paths found twice are returned in
        ' aFilesInZip with their count in iCntInZip, which must start at 0 because GetFileNames
        ' adds to it.
        iFileCnt = GetFileNames(aFilesToZip, aFilesInZip, iCntInZip)
        az = New ZipFile()

        ' The listed files are duplicates of paths already chosen; one copy is still zipped, only
        ' the repeat is dropped.
        If iCntInZip > 0 Then
            Dim sMsg As String = ""
            If iCntInZip = 1 Then
                sMsg = "Please note that this file will not be added because it already exists in the zip file:"
            Else
                sMsg = "Please note that these files will not be added because they already exist in the zip file:"
            End If
            For iFileOD = 0 To iCntInZip - 1
                sMsg = sMsg & vbNewLine & "   " & aFilesInZip(iFileOD)
            Next
            pubDialogRes = MessageBox.Show(sMsg & vbNewLine & vbNewLine & _
                "Do you still wish to create the zip file?", Application.ProductName, MessageBoxButtons.YesNo, _
                                           MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If pubDialogRes = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

        End If
        Cursor.Current = Cursors.WaitCursor

        ' The ZipFiles folder is created on first use so that az.Save has somewhere to write.
        If Not My.Computer.FileSystem.DirectoryExists(IO.Path.GetDirectoryName(frmZipFileName)) Then
            My.Computer.FileSystem.CreateDirectory(IO.Path.GetDirectoryName(frmZipFileName))
        End If

        ' For example, if two sources both give a file called Data.txt and the second is at index
        ' 4, it is stored as 4/Data.txt.
        For iFileOD = 0 To iFileCnt - 1
            ' An empty archive path puts every file at the zip root, so folder structure is not
            ' kept. A file whose name is already at the root goes into a folder named by its index.
            If az(IO.Path.GetFileName(aFilesToZip(iFileOD))) Is Nothing Then
                az.AddFile(aFilesToZip(iFileOD), "")
            Else
                az.AddFile(aFilesToZip(iFileOD), CStr(iFileOD))
            End If
            ' Keeps the form painting while many files are added.
            Application.DoEvents()
        Next

        frmSaveCanceled = False
        frmFilesCompleted = 0
        ' Switching the caption puts the button into cancel mode for the next click.
        Me.btnOK.Text = "Cancel &Zip"

        options.ZipName = frmZipFileName
        options.Folder = IO.Path.GetDirectoryName(frmZipFileName)

        frmBackgroundWorker = New BackgroundWorker
        ' Cancelling does not go through the worker; it works through the frmSaveCanceled flag and
        ' the library's SaveProgress cancel.
        frmBackgroundWorker.WorkerSupportsCancellation = False
        frmBackgroundWorker.WorkerReportsProgress = False

        ' DoSave runs on a thread-pool thread, so everything it touches on the form has to be
        ' marshalled back.
        AddHandler frmBackgroundWorker.DoWork, AddressOf Me.DoSave
        frmBackgroundWorker.RunWorkerAsync(options)

    End Sub

    ''' <summary>
    ''' Worker-thread body: sizes the progress bar, hooks progress events before saving so none are
    ''' missed, and writes the archive to the chosen name.
    ''' </summary>
    Sub DoSave(ByVal sender As Object, ByVal e As DoWorkEventArgs)

        Dim options As WorkerOptions = CType(e.Argument, WorkerOptions)

        Try
            frmEntriesToZip = az.EntryFileNames.Count

            SetProgressBar()
            AddHandler az.SaveProgress, AddressOf SaveProgress
            az.Save(options.ZipName)
        Catch exc1 As Exception
            MessageBox.Show(String.Format("Exception while zipping: {0}", exc1.Message))
            ' Calling btnOK_Click on the UI thread while the caption still reads Cancel Zip takes
            ' its cancel path, which sets the cancel flag and resets the button and progress bar.
            Me.Invoke(New EventHandler(AddressOf btnOK_Click), New Object() {Nothing, Nothing})
        End Try

    End Sub

    ''' <summary>
    ''' Safe to call from either thread: off the UI thread it re-invokes itself through the control,
    ''' otherwise it sets the bar's range to 0..frmEntriesToZip with a step of 1.
    ''' </summary>
    Public Sub SetProgressBar()

        If Me.pbrProgressBar.InvokeRequired Then
            Me.pbrProgressBar.Invoke(New MethodInvoker(AddressOf SetProgressBar))
        Else
            Me.pbrProgressBar.Value = 0
            Me.pbrProgressBar.Maximum = frmEntriesToZip
            Me.pbrProgressBar.Minimum = 0
            Me.pbrProgressBar.Step = 1
        End If

    End Sub

    ''' <summary>
    ''' Raised by the library on the worker thread during az.Save; once the cancel flag is set,
    ''' every later event asks the library to abort, and neither of the two routed events is
    ''' handled.
    ''' </summary>
    Public Sub SaveProgress(ByVal sender As Object, ByVal e As Ionic.Zip.SaveProgressEventArgs)

        If frmSaveCanceled Then
            e.Cancel = True
        Else
            Select Case (e.EventType)
                ' Fired once per written entry, so the bar reaches its Maximum of frmEntriesToZip
                ' when all entries are saved.
                Case ZipProgressEventType.Saving_AfterWriteEntry
                    StepArchiveProgress(e)
                Case ZipProgressEventType.Saving_Completed
                    SaveCompleted()
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Runs on the UI thread through Invoke; the flag is checked again there because a cancel may
    ''' have come in while the call was waiting to be marshalled.
    ''' </summary>
    Public Sub StepArchiveProgress(ByVal e As Ionic.Zip.SaveProgressEventArgs)

        If Me.pbrProgressBar.InvokeRequired Then
            Dim d As New SaveEntryProgress(AddressOf StepArchiveProgress)
            Me.pbrProgressBar.Invoke(d, New Object() {e})
        Else
            If frmSaveCanceled = False Then
                frmFilesCompleted += 1
                Me.pbrProgressBar.PerformStep()
                Cursor.Current = Cursors.WaitCursor
                Me.Update()
            End If
        End If


    End Sub

    ''' <summary>
    ''' Reached only when the library reports the save as complete; it logs the zip path, tells the
    ''' user where the file is, and closes the form.
    ''' </summary>
    Public Sub SaveCompleted()

        If Me.pbrProgressBar.InvokeRequired Then
            Me.pbrProgressBar.Invoke(New MethodInvoker(AddressOf SaveCompleted))
        Else
            Cursor.Current = Cursors.Default
            frmLog.LogIt(Format(Now, "HH:mm:ss.fff") & " Created zip file:  " & frmZipFileName)
            MessageBox.Show("The following zip file has been created and can be emailed to Syvarel Instruments:  " _
                & vbNewLine & vbNewLine & "   " & frmZipFileName)
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Returns the button to Create Zip mode so the next click starts a new save instead of
    ''' cancelling.
    ''' </summary>
    Public Sub ResetState()
        Me.btnOK.Text = "&Create Zip"
        Me.pbrProgressBar.Value = 0
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds the list of full paths from each checked source in a fixed order: comm logs, settings
    ''' logs, the three calibration log families, recorded csv and txt files, then the user's list.
    ''' A path already collected is not added again but appended to SkippedFiles, and SkipFileCount
    ''' is increased without being reset first. Returns the number of unique paths, and FilesToZip
    ''' is trimmed to exactly that many.
    ''' </summary>
    Public Function GetFileNames(ByRef FilesToZip() As String, ByRef SkippedFiles() As String, _
                                    ByRef SkipFileCount As Integer) As Integer

        Dim iFileCnt As Integer = 0
        Dim iOD, iFilesToZipOD As Integer
        Dim bExists As Boolean
        Dim sSuffix, sFilename, sFilenamePrefix As String
        Dim sFileName1, sFileName2, sFileName3, sFileName4, sFileName5, sFileName6 As String

        Dim iReturnCode As Integer = iFileCnt

        ' Both arrays start with one slot; FilesToZip grows by doubling and SkippedFiles grows by
        ' one for each skipped path.
        ReDim FilesToZip(0)
        ReDim SkippedFiles(0)

        If Me.chkCommLogs.Checked Then

            For Each sFileName1 In My.Computer.FileSystem.GetFiles(APPDATA_PATH & "LogFiles\", _
                                        FileIO.SearchOption.SearchTopLevelOnly, Application.ProductName & "*.log")

                ' Grows only when the next slot is past the end: with 0 stored the single slot is
                ' used, at 1 it grows to upper bound 2, at 3 to 6, at 7 to 14.
                If iFileCnt > FilesToZip.GetUpperBound(0) Then ReDim Preserve FilesToZip(iFileCnt * 2)

                bExists = False
                ' Linear search over the paths gathered so far, comparing full paths with the
                ' plain = operator.
                For iFilesToZipOD = 0 To iFileCnt - 1
                    If FilesToZip(iFilesToZipOD) = sFileName1 Then
                        bExists = True
                    End If
                Next

                If Not bExists Then
                    FilesToZip(iFileCnt) = sFileName1
                    iFileCnt += 1
                Else
                    ' The first skip fills index 0 of the slot created above, and each later one
                    ' extends the array by one.
                    ReDim Preserve SkippedFiles(SkipFileCount)
                    SkippedFiles(SkipFileCount) = sFileName1
                    SkipFileCount += 1
                End If

            Next

        End If

        If Me.chkSettingsLogs.Checked Then

            For Each sFileName2 In My.Computer.FileSystem.GetFiles(APPDATA_PATH & "LogFiles\", _
                                        FileIO.SearchOption.SearchTopLevelOnly, "Settings*.log")

                If iFileCnt > FilesToZip.GetUpperBound(0) Then ReDim Preserve FilesToZip(iFileCnt * 2)

                bExists = False
                For iFilesToZipOD = 0 To iFileCnt - 1
                    If FilesToZip(iFilesToZipOD) = sFileName2 Then
                        bExists = True
                    End If
                Next

                If Not bExists Then
                    FilesToZip(iFileCnt) = sFileName2
                    iFileCnt += 1
                Else
                    ReDim Preserve SkippedFiles(SkipFileCount)
                    SkippedFiles(SkipFileCount) = sFileName2
                    SkipFileCount += 1
                End If

            Next

        End If

        ' Each calibration family is found in LogFiles by the base file name of a configured path
        ' plus "-*.txt"; for a setting ending in Data.txt the pattern is Data-*.txt.
        If Me.chkCalLogs.Checked Then

            sFilenamePrefix = IO.Path.GetDirectoryName(pubExtBaseDataFile)
            sFilename = IO.Path.GetFileNameWithoutExtension(pubExtBaseDataFile)
            sSuffix = IO.Path.GetExtension(pubExtBaseDataFile)

            For Each sFileName3 In My.Computer.FileSystem.GetFiles(APPDATA_PATH & "LogFiles\", _
                                        FileIO.SearchOption.SearchTopLevelOnly, sFilename & "-*.txt")

                If iFileCnt > FilesToZip.GetUpperBound(0) Then ReDim Preserve FilesToZip(iFileCnt * 2)

                bExists = False
                For iFilesToZipOD = 0 To iFileCnt - 1
                    If FilesToZip(iFilesToZipOD) = sFileName3 Then
                        bExists = True
                    End If
                Next

                If Not bExists Then
                    FilesToZip(iFileCnt) = sFileName3
                    iFileCnt += 1
                Else
                    ReDim Preserve SkippedFiles(SkipFileCount)
                    SkippedFiles(SkipFileCount) = sFileName3
                    SkipFileCount += 1
                End If

            Next

            sFilenamePrefix = IO.Path.GetDirectoryName(pubExtBaseProgressFile)
            sFilename = IO.Path.GetFileNameWithoutExtension(pubExtBaseProgressFile)
            sSuffix = IO.Path.GetExtension(pubExtBaseProgressFile)

            For Each sFileName4 In My.Computer.FileSystem.GetFiles(APPDATA_PATH & "LogFiles\", _
                                        FileIO.SearchOption.SearchTopLevelOnly, sFilename & "-*.txt")

                If iFileCnt > FilesToZip.GetUpperBound(0) Then ReDim Preserve FilesToZip(iFileCnt * 2)

                bExists = False
                For iFilesToZipOD = 0 To iFileCnt - 1
                    If FilesToZip(iFilesToZipOD) = sFileName4 Then
                        bExists = True
                    End If
                Next

                If Not bExists Then
                    FilesToZip(iFileCnt) = sFileName4
                    iFileCnt += 1
                Else
                    ReDim Preserve SkippedFiles(SkipFileCount)
                    SkippedFiles(SkipFileCount) = sFileName4
                    SkipFileCount += 1
                End If

            Next

            sFilenamePrefix = IO.Path.GetDirectoryName(pubExtBaseResultsFile)
            sFilename = IO.Path.GetFileNameWithoutExtension(pubExtBaseResultsFile)
            sSuffix = IO.Path.GetExtension(pubExtBaseResultsFile)

            For Each sFileName5 In My.Computer.FileSystem.GetFiles(APPDATA_PATH & "LogFiles\", _
                                        FileIO.SearchOption.SearchTopLevelOnly, sFilename & "-*.txt")

                If iFileCnt > FilesToZip.GetUpperBound(0) Then ReDim Preserve FilesToZip(iFileCnt * 2)

                bExists = False
                For iFilesToZipOD = 0 To iFileCnt - 1
                    If FilesToZip(iFilesToZipOD) = sFileName5 Then
                        bExists = True
                    End If
                Next

                If Not bExists Then
                    FilesToZip(iFileCnt) = sFileName5
                    iFileCnt += 1
                Else
                    ReDim Preserve SkippedFiles(SkipFileCount)
                    SkippedFiles(SkipFileCount) = sFileName5
                    SkipFileCount += 1
                End If

            Next

        End If

        If Me.chkRecordedData.Checked Then

            For Each sFileName6 In My.Computer.FileSystem.GetFiles(APPDATA_PATH & "RecordedData\", _
                                        FileIO.SearchOption.SearchTopLevelOnly, "*.csv")

                If iFileCnt > FilesToZip.GetUpperBound(0) Then ReDim Preserve FilesToZip(iFileCnt * 2)

                bExists = False
                For iFilesToZipOD = 0 To iFileCnt - 1
                    If FilesToZip(iFilesToZipOD) = sFileName6 Then
                        bExists = True
                    End If
                Next

                If Not bExists Then
                    FilesToZip(iFileCnt) = sFileName6
                    iFileCnt += 1
                Else
                    ReDim Preserve SkippedFiles(SkipFileCount)
                    SkippedFiles(SkipFileCount) = sFileName6
                    SkipFileCount += 1
                End If

            Next

            ' The txt pass reuses the csv loop variable and applies the same duplicate check.
            For Each sFileName6 In My.Computer.FileSystem.GetFiles(APPDATA_PATH & "RecordedData\", _
                                        FileIO.SearchOption.SearchTopLevelOnly, "*.txt")

                If iFileCnt > FilesToZip.GetUpperBound(0) Then ReDim Preserve FilesToZip(iFileCnt * 2)

                bExists = False
                For iFilesToZipOD = 0 To iFileCnt - 1
                    If FilesToZip(iFilesToZipOD) = sFileName6 Then
                        bExists = True
                    End If
                Next

                If Not bExists Then
                    FilesToZip(iFileCnt) = sFileName6
                    iFileCnt += 1
                Else
                    ReDim Preserve SkippedFiles(SkipFileCount)
                    SkippedFiles(SkipFileCount) = sFileName6
                    SkipFileCount += 1
                End If

            Next

        End If

        If Me.chkOther.Checked Then

            ' Entries come from lstOther, which may hold the same path twice or a path already
            ' picked up by an earlier source; such repeats end up in SkippedFiles.
            For iOD = 0 To Me.lstOther.Items.Count - 1

                If iFileCnt > FilesToZip.GetUpperBound(0) Then ReDim Preserve FilesToZip(iFileCnt * 2)

                bExists = False
                For iFilesToZipOD = 0 To iFileCnt - 1
                    If FilesToZip(iFilesToZipOD) = Me.lstOther.Items(iOD) Then
                        bExists = True
                    End If
                Next

                If Not bExists Then
                    FilesToZip(iFileCnt) = CStr(Me.lstOther.Items(iOD))
                    iFileCnt += 1
                Else
                    ReDim Preserve SkippedFiles(SkipFileCount)
                    SkippedFiles(SkipFileCount) = CStr(Me.lstOther.Items(iOD))
                    SkipFileCount += 1
                End If

            Next

        End If

        ' Cuts off the unused doubled slots; with no files this becomes a zero-length array, since
        ' an upper bound of -1 means no elements.
        ReDim Preserve FilesToZip(iFileCnt - 1)

        iReturnCode = iFileCnt
        Return iReturnCode

    End Function


    ''' <summary>
    ''' Runs once each time the timer is enabled: it turns itself off, then shows panHidden and sets
    ''' the caption.
    ''' </summary>
    Private Sub timResize_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timResize.Tick

        timResize.Enabled = False
        Me.panHidden.Visible = True
        Me.Text = FORM_CAPTION

    End Sub


    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click

        mdiMain.SetMessage(False, "")
        Me.Close()

    End Sub


    ''' <summary>
    ''' Unchecking also empties the list, which is what the with-items tooltip tells the user;
    ''' Remove needs at least one entry and Remove All at least two.
    ''' </summary>
    Private Sub chkOther_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOther.CheckedChanged

        Me.lstOther.Enabled = Me.chkOther.Checked
        Me.btnBrowse.Enabled = Me.chkOther.Checked
        Me.btnRemove.Enabled = Me.chkOther.Checked And Me.lstOther.Items.Count > 0
        Me.btnRemoveAll.Enabled = Me.chkOther.Checked And Me.lstOther.Items.Count > 1

        If Me.chkOther.Checked Then
            Me.lstOther.BackColor = Color.White
            If Me.lstOther.Items.Count > 0 Then
                Me.ToolTip.SetToolTip(Me.chkOther, TOOLTIPWITHITEMS)
            Else
                Me.ToolTip.SetToolTip(Me.chkOther, TOOLTIPWITHOUTITEMS)
            End If
        Else
            Me.lstOther.BackColor = Me.panFiles.BackColor
            Me.lstOther.Items.Clear()
            Me.ToolTip.SetToolTip(Me.chkOther, TOOLTIPWITHOUTITEMS)
        End If

    End Sub

    ''' <summary>
    ''' Uses the shared dialog on frmHidden, so every option is set again here to undo whatever
    ''' another form left on it.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click

        Dim fd As OpenFileDialog
        Dim iOD, i As Integer
        Dim sSkippedFiles As String

        fd = frmHidden.OpenFileDialog

        ' Errors from here on are ignored until On Error GoTo 0 below, so a failure while filling
        ' the list does not stop the buttons and tooltip from being updated.
        On Error Resume Next

        With fd
            .Title = "Select file to added to zip file"
            .InitialDirectory = APPDATA_PATH
            .DefaultExt = ".*"
            .Filter = "All Files (*.*)|*.*"
            .FilterIndex = 1
            .FileName = ""
            .Multiselect = True
            .ShowReadOnly = False
            .CheckPathExists = True
            .CheckFileExists = False
            If .ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            sSkippedFiles = ""
            iOD = 0   'number of files added to the listbox

            Cursor.Current = Cursors.WaitCursor

            ' Every chosen path is added even if already listed; repeats are caught later by
            ' GetFileNames and reported when zipping.
            For i = 0 To fd.FileNames.GetUpperBound(0)
                Me.lstOther.Items.Add(fd.FileNames(i))
                iOD = iOD + 1
                Application.DoEvents()
            Next

            Cursor.Current = Cursors.Default
            Application.DoEvents()

            If sSkippedFiles <> "" Then
                MessageBox.Show("The following files have already been selected to be sent:" & vbNewLine & vbNewLine _
                         & sSkippedFiles, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            Me.lstOther.SelectedIndices.Clear()
            ' Selects the last added entry so Remove acts on it by default.
            If Me.lstOther.Items.Count > 0 Then Me.lstOther.SelectedIndex = Me.lstOther.Items.Count - 1
            Me.btnRemove.Enabled = Me.lstOther.Items.Count > 0
            Me.btnRemoveAll.Enabled = Me.lstOther.Items.Count > 1
            On Error GoTo 0

            If Me.lstOther.Items.Count > 0 Then
                Me.ToolTip.SetToolTip(Me.chkOther, TOOLTIPWITHITEMS)
            Else
                Me.ToolTip.SetToolTip(Me.chkOther, TOOLTIPWITHOUTITEMS)
            End If

            fd = Nothing
        End With

    End Sub

    ''' <summary>
    ''' Removes the selected entry, then keeps a selection at the same position: with three entries
    ''' and the last one (index 2) removed, index 2 is no longer valid, so index 1 is selected.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click

        Dim iOD As Integer

        iOD = Me.lstOther.SelectedIndex

        If iOD < 0 Then Exit Sub
        If iOD >= Me.lstOther.Items.Count Then Exit Sub
        Me.lstOther.Items.RemoveAt(iOD)
        Me.btnRemove.Enabled = Me.lstOther.Items.Count > 0
        Me.btnRemoveAll.Enabled = Me.lstOther.Items.Count > 1

        If Me.lstOther.Items.Count > 0 Then
            Me.ToolTip.SetToolTip(Me.chkOther, TOOLTIPWITHITEMS)
        Else
            Me.ToolTip.SetToolTip(Me.chkOther, TOOLTIPWITHOUTITEMS)
        End If

        If Me.lstOther.Items.Count > 0 Then
            If iOD < Me.lstOther.Items.Count Then
                Me.lstOther.SelectedIndex = iOD
            Else
                Me.lstOther.SelectedIndex = Me.lstOther.Items.Count - 1
            End If
        End If

    End Sub

    Private Sub btnRemoveAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemoveAll.Click

        Me.lstOther.Items.Clear()
        Me.btnRemove.Enabled = False
        Me.btnRemoveAll.Enabled = False
        ' The list was just cleared, so this always sets the without-items tooltip.
        If Me.lstOther.Items.Count > 0 Then
            Me.ToolTip.SetToolTip(Me.chkOther, TOOLTIPWITHITEMS)
        Else
            Me.ToolTip.SetToolTip(Me.chkOther, TOOLTIPWITHOUTITEMS)
        End If

    End Sub

    ''' <summary>
    ''' Shown fires once, after the form is first displayed; this is where the NetResize library is
    ''' refreshed for the form.
    ''' </summary>
    Private Sub frmZip_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        NetResize.Refresh()

    End Sub

End Class
