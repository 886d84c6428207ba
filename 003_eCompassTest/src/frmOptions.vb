' Edits the recording settings for nine sentence types and writes them into pubRecord and the XML
' settings document held in pubXmlFile. The settings are append versus new-file mode, the number
' of files kept in a series, and the base file name. Each row's controls sit in five parallel
' lists whose position matches the index into pubRecord.Sentence, and each editable control keeps
' its last loaded or saved value in Tag, so change handlers and IsDirty compare against Tag to
' colour changed fields and enable OK and Apply. Load fills the lists, copies the record into the
' controls with pubSkipClick raised to silence the change handlers, then sets enablement from the
' recording status. OK, Apply and a confirmed close all run OKButton, which validates, saves, may
' move paths under Program Files into the RecordedData folder below APPDATA_PATH, and resets every
' Tag, while pubOptionsEvent lets other code re-run the enablement check from any thread.
Option Explicit On

Imports System
Imports System.Windows.Forms

Public Class frmOptions

#Region "Declarations"

    ''' <summary>
    ''' Height and width restored by RestoreForm; the same constants drive its centring arithmetic.
    ''' </summary>
    Public Const ORIGINAL_HEIGHT As Integer = 527

    Public Const ORIGINAL_WIDTH As Integer = 745

    ''' <summary>
    ''' Raised only while Load copies the record into the controls.
    ''' </summary>
    Private frmLoading As Boolean

    ''' <summary>
    ''' Holds the last IsDirty result; EnableDisableForRecord refreshes it, and Load and a
    ''' successful OKButton clear it.
    ''' </summary>
    Private frmDirty As Boolean

    ''' <summary>
    ''' Caption put back by timResize_Tick after a resize has shown "Resizing..." instead.
    ''' </summary>
    Public FORM_CAPTION = "Options"

    ''' <summary>
    ''' The five lists below are parallel: positions 0 to 8 are CCD, HDG, HDT, HTM, NCD, RCD, XDR,
    ''' BIN and BNR, in the order FillCollections adds them, and every loop uses that position as
    ''' the index into pubRecord.Sentence, so the two orders must agree.
    ''' </summary>
    Public lblSentenceType As New List(Of Label)

    Public chkAppend As New List(Of CheckBox)

    Public txtNum As New List(Of TextBox)

    Public txtFileName As New List(Of TextBox)

    Public btnBrowse As New List(Of Button)

#End Region

#Region "Custom"

    ''' <summary>
    ''' Parameterless delegate used only to re-post LocalOptionsHandler onto the thread that owns
    ''' the form.
    ''' </summary>
    Public Delegate Sub OptionsDelegate()

    ''' <summary>
    ''' Attached to pubOptionsEvent in Load. When raised from another thread, it queues a call to
    ''' itself with BeginInvoke and returns at once without waiting; the queued call then runs on
    ''' the UI thread, takes the Else branch, and so EnableDisableForRecord only touches controls
    ''' from the owning thread.
    ''' </summary>
    Public Sub LocalOptionsHandler()
        If Me.InvokeRequired Then
            Dim LEvent As New OptionsDelegate(AddressOf LocalOptionsHandler)
            Me.BeginInvoke(LEvent)
        Else
            EnableDisableForRecord()
        End If
    End Sub

    ''' <summary>
    ''' Sizes the form back to its original dimensions and centres it in the MDI parent's client
    ''' area using integer division, so a client width of 1000 gives Left = (1000 - 745) \ 2 = 127.
    ''' The vertical centring first subtracts the menu strip, tool strip and status panel heights,
    ''' and a client area smaller than the form gives a negative offset.
    ''' </summary>
    Public Sub RestoreForm()
        Me.Width = ORIGINAL_WIDTH
        Me.Height = ORIGINAL_HEIGHT
        Me.Left = (mdiMain.ClientSize.Width - ORIGINAL_WIDTH) \ 2
        Me.Top = (mdiMain.ClientSize.Height - mdiMain.MenuStrip.Height - mdiMain.ToolStrip.Height - mdiMain.panStatus.Height - ORIGINAL_HEIGHT) \ 2
    End Sub

    ''' <summary>
    ''' Must run before GetFormData, EnableDisableForRecord or any handler that indexes the lists,
    ''' since they all fetch controls by position. Each call appends nine more entries to every
    ''' list, while the loops only read positions 0 to 8.
    ''' </summary>
    Public Sub FillCollections()
        lblSentenceType.Add(lblSentenceTypeCCD)
        lblSentenceType.Add(lblSentenceTypeHDG)
        lblSentenceType.Add(lblSentenceTypeHDT)
        lblSentenceType.Add(lblSentenceTypeHTM)
        lblSentenceType.Add(lblSentenceTypeNCD)
        lblSentenceType.Add(lblSentenceTypeRCD)
        lblSentenceType.Add(lblSentenceTypeXDR)
        lblSentenceType.Add(lblSentenceTypeBIN)
        lblSentenceType.Add(lblSentenceTypeBNR)

        ' Same row order as the labels; position 7 is always BIN and 8 is BNR.
        chkAppend.Add(chkAppendCCD)
        chkAppend.Add(chkAppendHDG)
        chkAppend.Add(chkAppendHDT)
        chkAppend.Add(chkAppendHTM)
        chkAppend.Add(chkAppendNCD)
        chkAppend.Add(chkAppendRCD)
        chkAppend.Add(chkAppendXDR)
        chkAppend.Add(chkAppendBIN)
        chkAppend.Add(chkAppendBNR)

        ' Count boxes; OKButton validates and saves only the ones currently enabled.
        txtNum.Add(txtNumCCD)
        txtNum.Add(txtNumHDG)
        txtNum.Add(txtNumHDT)
        txtNum.Add(txtNumHTM)
        txtNum.Add(txtNumNCD)
        txtNum.Add(txtNumRCD)
        txtNum.Add(txtNumXDR)
        txtNum.Add(txtNumBIN)
        txtNum.Add(txtNumBNR)

        ' File-name boxes; their text becomes each row's BaseFileName on save.
        txtFileName.Add(txtFileNameCCD)
        txtFileName.Add(txtFileNameHDG)
        txtFileName.Add(txtFileNameHDT)
        txtFileName.Add(txtFileNameHTM)
        txtFileName.Add(txtFileNameNCD)
        txtFileName.Add(txtFileNameRCD)
        txtFileName.Add(txtFileNameXDR)
        txtFileName.Add(txtFileNameBIN)
        txtFileName.Add(txtFileNameBNR)

        ' Browse buttons, locked together with the check boxes and file names while recording.
        btnBrowse.Add(btnBrowseCCD)
        btnBrowse.Add(btnBrowseHDG)
        btnBrowse.Add(btnBrowseHDT)
        btnBrowse.Add(btnBrowseHTM)
        btnBrowse.Add(btnBrowseNCD)
        btnBrowse.Add(btnBrowseRCD)
        btnBrowse.Add(btnBrowseXDR)
        btnBrowse.Add(btnBrowseBIN)
        btnBrowse.Add(btnBrowseBNR)
    End Sub

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Checks this form's Window-menu item so the menu marks it as the active child; the Nothing
    ''' test covers activation before the item exists.
    ''' </summary>
    Private Sub frmOptions_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Show the form as active in the Window Menu.
        If Not IsNothing(pubMnuItem_Options) Then
            pubMnuItem_Options.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' A click on the bare form marks it active in the Window menu, clears the MDI status message
    ''' and takes focus.
    ''' </summary>
    Private Sub frmOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        pubMnuItem_Options.Checked = True
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Unchecks the Window-menu item when another child becomes active.
    ''' </summary>
    Private Sub frmOptions_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        '  Show the form as inactive in the Window Menu.
        pubMnuItem_Options.Checked = False
    End Sub

    ''' <summary>
    ''' Undoes what Load and the menu registration set up. It detaches the pubOptionsEvent and menu
    ''' click handlers so the closed form is no longer called, and removes its Window-menu item. It
    ''' hides the second Window-menu separator once seven or fewer items remain, and clears the
    ''' FORM_OPTIONS bit from pubForms so other code sees the form as closed.
    ''' </summary>
    Private Sub frmOptions_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Remove the form from the Window Menu.
        RemoveHandler pubOptionsEvent, AddressOf LocalOptionsHandler
        RemoveHandler pubMnuItem_Options.Click, AddressOf MenuClick
        mdiMain.mnuWindows.DropDownItems.Remove(pubMnuItem_Options)
        mdiMain.mnuWindowsSep2.Visible = (mdiMain.mnuWindows.DropDownItems.Count > 7)
        pubForms = pubForms And Not FORM_OPTIONS
    End Sub

    ''' <summary>
    ''' Offers to save only when Apply is enabled, meaning unsaved edits exist, and recording is not
    ''' running. Only the four listed close reasons prompt; any other reason, such as a Windows
    ''' shutdown or a Task Manager close, falls through and the form closes with its edits
    ''' discarded.
    ''' </summary>
    Private Sub frmOptions_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' OKButton fills these through ByRef with tab-indented, newline-terminated lists of the
        ' paths it redirected and their count.
        Dim NewPaths As String = ""
        Dim OldPaths As String = ""
        Dim NumPathsChanged As Integer = 0
        ' On closing, if we're currently recording, close kinda normally (X or File-Exit).  If it's
        ' because of a task-bar close, windows forces the shutdown.
        If Me.btnApply.Enabled Then
            If Not pubRecord.Status Then
                Select Case e.CloseReason
                    Case CloseReason.MdiFormClosing, CloseReason.UserClosing, CloseReason.FormOwnerClosing, CloseReason.ApplicationExitCall
                        ' X clicked.
                        pubDialogRes = MessageBox.Show("Do you wish to save the current changes?", Application.ProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                        Select Case pubDialogRes
                            ' Yes runs the same save as Apply, with CloseDialog False because the
                            ' form is already closing.
                            Case DialogResult.Yes
                                ' Save.
                                OKButton(False, OldPaths, NewPaths, NumPathsChanged)
                                ' A failed check leaves Apply enabled, so keep the form open with the edits.
                                If Me.btnApply.Enabled Then
                                    e.Cancel = True
                                End If
                                ' Reports any paths OKButton moved out of Program Files. For two
                                ' or more it uses "paths" and "have"; for one, "path" and "has".
                                ' Each list arrives already tab-indented, one path per line.
                                If NumPathsChanged > 0 Then
                                    Dim TheMessage As String

                                    TheMessage = "The following file path"
                                    If NumPathsChanged > 1 Then
                                        TheMessage = TheMessage + "s"
                                    End If
                                    TheMessage = TheMessage + " in the INI file:" + vbNewLine + vbNewLine
                                    TheMessage = TheMessage + OldPaths + vbNewLine
                                    If NumPathsChanged > 1 Then
                                        TheMessage = TheMessage + "have"
                                    Else
                                        TheMessage = TheMessage + "has"
                                    End If
                                    TheMessage = TheMessage + " been changed to" + vbNewLine + vbNewLine
                                    TheMessage = TheMessage + NewPaths + vbNewLine
                                    TheMessage = TheMessage + "because this version of Windows does not allow applications to modify files in the specified folder(s)."
                                    MessageBox.Show(TheMessage, Application.ProductName, MessageBoxButtons.OK)
                                End If
                            ' No closes without saving; pubRecord and the XML file keep the values
                            ' from the last save.
                            Case DialogResult.No
                                ' Close.
                            Case DialogResult.Cancel
                                ' Cancel keeps the form open with its edits intact.
                                e.Cancel = True
                        End Select
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same Window-menu marking as Activated, for focus that arrives without activation.
    ''' </summary>
    Private Sub frmOptions_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ' Highlight this form as active in the Window Menu.
        If Not IsNothing(pubMnuItem_Options) Then
            pubMnuItem_Options.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' The order matters. The FORM_OPTIONS bit and the event handler are registered first.
    ''' FillCollections comes before GetFormData and EnableDisableForRecord because both index the
    ''' lists, and frmDirty is cleared last so the freshly loaded controls start clean.
    ''' </summary>
    Private Sub frmOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Double buffering with all painting in WM_PAINT cuts flicker when the form redraws.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer, True) ' Reduce Flicker
        ' Sets this form's bit in pubForms; FormClosed clears it again.
        pubForms = pubForms Or FORM_OPTIONS
        AddHandler pubOptionsEvent, AddressOf LocalOptionsHandler

        Icon = frmSplash.Icon

        FillCollections()

        ' Set the HelpFile to the MDI helpfile.
        HelpProvider.HelpNamespace = frmHidden.HelpProvider.HelpNamespace
        ' frmLoading brackets the copy from the record; the change handlers themselves are
        ' silenced by pubSkipClick inside GetFormData.
        frmLoading = True
        ' The BIN row (index 7) shows only for gyro units and the BNR row (index 8) only for AV
        ' units. Hidden rows stay in the lists, so OKButton still validates and saves them with
        ' the values loaded from the record, and their names still take part in the uniqueness
        ' check.
        lblSentenceTypeBIN.Visible = pubUnits.IsGyro
        chkAppendBIN.Visible = pubUnits.IsGyro
        txtNumBIN.Visible = pubUnits.IsGyro
        txtFileNameBIN.Visible = pubUnits.IsGyro
        btnBrowseBIN.Visible = pubUnits.IsGyro

        lblSentenceTypeBNR.Visible = pubUnits.IsAV
        chkAppendBNR.Visible = pubUnits.IsAV
        txtNumBNR.Visible = pubUnits.IsAV
        txtFileNameBNR.Visible = pubUnits.IsAV
        btnBrowseBNR.Visible = pubUnits.IsAV
        ' Copies the record into the controls and sets every Tag baseline.
        GetFormData()
        frmLoading = False
        ' Applies the recording lock and computes OK and Apply enablement. Every Tag was just set
        ' equal to its control, so IsDirty returns False and both buttons start disabled.
        EnableDisableForRecord()
        frmDirty = False
        ' Show the final screen, and give the user focus.
        Me.Focus()
        ' Resets the cursor to the default arrow once loading is done.
        Cursor.Current = Cursors.Default
    End Sub

#End Region

#Region "Form INI Specific File Maintenance Sub Routines"

    ''' <summary>
    ''' Copies the nine sentence settings from pubRecord into the controls and stores each value in
    ''' Tag. Tag is the baseline that IsDirty, ToggleEntry, txtChange and the Escape key compare
    ''' with. On Error Resume Next skips a failing statement and carries on, so a bad record entry
    ''' leaves that control with its previous value instead of stopping the load.
    ''' </summary>
    Public Sub GetFormData()
        Dim counter As Integer

        On Error Resume Next
        ' Raised so the TextChanged, CheckedChanged and GotFocus handlers fired by these
        ' assignments return early instead of colouring fields or enabling buttons. It has to be
        ' lowered again below, or later user edits would be ignored as well.
        pubSkipClick = True
        For counter = 0 To 8
            ' Checked when the record's NewOrAppend equals RECORD_APPEND, unchecked for new-file
            ' mode.
            chkAppend.Item(counter).Checked = pubRecord.Sentence(counter).NewOrAppend = RECORD_APPEND
            chkAppend.Item(counter).Tag = chkAppend.Item(counter).Checked
            ' The series count only matters in new-file mode, so its box is disabled while append
            ' is checked; OKButton neither validates nor saves a disabled count.
            txtNum.Item(counter).Enabled = Not chkAppend.Item(counter).Checked
            ' SeriesAmount goes into Text by implicit conversion, and Tag takes the resulting
            ' string, so later text comparisons match exactly.
            txtNum.Item(counter).Text = pubRecord.Sentence(counter).SeriesAmount
            txtNum.Item(counter).Tag = txtNum.Item(counter).Text
            txtFileName.Item(counter).Text = pubRecord.Sentence(counter).BaseFileName
            txtFileName.Item(counter).Tag = txtFileName.Item(counter).Text
        Next counter
        pubSkipClick = False
    End Sub

#End Region

#Region "Set Form State"

    ''' <summary>
    ''' While recording, locks the mode check boxes, file names and browse buttons, and shows
    ''' lblDisabled. The count boxes are left alone and keep the enablement set by their append
    ''' check box. OK and Apply are enabled only when not recording and IsDirty finds a difference,
    ''' and On Error Resume Next lets the loop continue if a list entry fails.
    ''' </summary>
    Public Sub EnableDisableForRecord()
        On Error Resume Next
        Dim counter As Integer

        For counter = 0 To 8
            chkAppend.Item(counter).Enabled = Not pubRecord.Status
            txtFileName.Item(counter).Enabled = Not pubRecord.Status
            btnBrowse.Item(counter).Enabled = Not pubRecord.Status
        Next counter
        lblDisabled.Visible = pubRecord.Status
        frmDirty = IsDirty()
        ' Can only apply changes if not recording
        btnOK.Enabled = (Not pubRecord.Status) And frmDirty
        btnApply.Enabled = (Not pubRecord.Status) And frmDirty
    End Sub

#End Region

#Region "Ok Button"

    ''' <summary>
    ''' OK saves and closes: OKButton with CloseDialog True closes the form itself after a
    ''' successful save, and the path message appears afterwards. Because OKButton disables Apply
    ''' before closing, FormClosing does not prompt again. On a failed check OKButton exits early,
    ''' NumPathsChanged stays 0 and the form stays open.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim NewPaths As String = ""
        Dim OldPaths As String = ""
        Dim NumPathsChanged As Integer = 0
        mdiMain.SetMessage(False, "")
        Me.Focus()
        OKButton(True, OldPaths, NewPaths, NumPathsChanged)
        If NumPathsChanged > 0 Then
            Dim TheMessage As String

            TheMessage = "The following file path"
            If NumPathsChanged > 1 Then
                TheMessage = TheMessage + "s"
            End If
            TheMessage = TheMessage + " in the INI file:" + vbNewLine + vbNewLine
            TheMessage = TheMessage + OldPaths + vbNewLine
            If NumPathsChanged > 1 Then
                TheMessage = TheMessage + "have"
            Else
                TheMessage = TheMessage + "has"
            End If
            TheMessage = TheMessage + " been changed to" + vbNewLine + vbNewLine
            TheMessage = TheMessage + NewPaths + vbNewLine
            TheMessage = TheMessage + "because this version of Windows does not allow applications to modify files in the specified folder(s)."
            MessageBox.Show(TheMessage, Application.ProductName, MessageBoxButtons.OK)
        End If
    End Sub

    ''' <summary>
    ''' Validates all nine rows and saves them only if every check passes. A failed check focuses
    ''' the offending box, reports through mainReportError and exits before anything is written,
    ''' leaving OK and Apply enabled, which is how FormClosing detects failure. On success, each row
    ''' updates pubRecord, the derived file names and the XML node, then resets its Tag baselines.
    ''' OldPaths, NewPaths and NumPathsChanged are only appended to, so callers pass them empty and
    ''' zero.
    ''' </summary>
    Public Sub OKButton(ByVal CloseDialog As Boolean, ByRef OldPaths As String, ByRef NewPaths As String, ByRef NumPathsChanged As Integer)
        Dim counter, counter2 As Integer
        Dim FileExtension, FileBaseName, FileBaseDir, TmpFile As String
        Dim APPDataFolder As String

        For counter = 0 To 8
            ' A name of only spaces counts as empty; the first empty row found gets focus.
            If Trim(txtFileName.Item(counter).Text) = "" Then
                txtFileName.Item(counter).Focus()
                mainReportError("Please specify a valid file name.", "", REPORT_ERROR)
                Exit Sub
            End If
        Next counter
        ' Compares every pair once, 36 pairs for nine rows, case-insensitively after trimming, so
        ' "Data.csv" and " data.CSV" collide; the later box of the pair gets focus with its text
        ' selected.
        For counter = 0 To 8 - 1
            For counter2 = counter + 1 To 8
                If Trim(UCase(txtFileName.Item(counter).Text)) = Trim(UCase(txtFileName.Item(counter2).Text)) Then
                    txtFileName.Item(counter2).SelectAll()
                    txtFileName.Item(counter2).Focus()
                    mainReportError("You must select unique file names for each type of sentence", "", REPORT_ERROR)
                    Exit Sub
                End If
            Next counter2
        Next counter
        ' Only enabled count boxes, those in new-file mode, are checked. Each failure puts the Tag
        ' value back so the box shows the last valid count.
        For counter = 0 To 8
            If txtNum.Item(counter).Enabled Then
                If Trim(txtNum.Item(counter).Text) = "" Then
                    txtNum.Item(counter).Focus()
                    mainReportError("Please specify a valid number of files to maintain in series. (0 < x <= 100)", "", REPORT_ERROR)
                    txtNum.Item(counter).Text = CStr(txtNum.Item(counter).Tag)
                    Exit Sub
                ElseIf Not (IsNumeric(txtNum.Item(counter).Text)) Then
                    txtNum.Item(counter).Focus()
                    mainReportError("Please specify a valid number of files to maintain in series. (0 < x <= 100)", "", REPORT_ERROR)
                    txtNum.Item(counter).Text = CStr(txtNum.Item(counter).Tag)
                    Exit Sub
                ElseIf Val(txtNum.Item(counter).Text) <= 0 Or Val(txtNum.Item(counter).Text) > 100 Then
                    txtNum.Item(counter).Focus()
                    mainReportError("Please specify a valid number of files to maintain in series. (0 < x <= 100)", "", REPORT_ERROR)
                    txtNum.Item(counter).Text = CStr(txtNum.Item(counter).Tag)
                    Exit Sub
                End If
            End If
        Next counter
        ' Save settings...
        For counter = 0 To 8
            ' Saving starts here; each pass from now on writes one row.
            If chkAppend.Item(counter).Checked Then
                pubRecord.Sentence(counter).NewOrAppend = RECORD_APPEND
            Else
                pubRecord.Sentence(counter).NewOrAppend = RECORD_NEW
            End If
            If txtNum.Item(counter).Enabled Then
                ' Stores the validated count; disabled append-mode counts keep their stored value.
                pubRecord.Sentence(counter).SeriesAmount = CInt(Val(txtNum.Item(counter).Text))
                ' Keeps the next series number inside the new range: with SeriesNext 8 and the
                ' count lowered to 5, SeriesNext restarts at 1.
                If pubRecord.Sentence(counter).SeriesNext > pubRecord.Sentence(counter).SeriesAmount Then
                    pubRecord.Sentence(counter).SeriesNext = 1
                End If
            End If

            ' Make new and append files to the following folder if running a vista or higher, and windows 2003 or higher
            TmpFile = txtFileName.Item(counter).Text
            ' Applies when the Windows major version is above 5 and the path's top-level
            ' directory, as returned by utilGetTopLevelDirectory, equals the Program Files folder
            ' or the ProgramW6432 folder, compared upper-cased. The path is then replaced by the
            ' same file name in the RecordedData folder below APPDATA_PATH. With Program Files at
            ' C:\Program Files, "C:\Program Files\Rec\ccd.csv" becomes APPDATA_PATH &
            ' "RecordedData\ccd.csv", and one tab-indented line is added to OldPaths and to
            ' NewPaths.
            If Environment.OSVersion.Version.Major > 5 AndAlso (utilGetTopLevelDirectory(TmpFile).ToUpper = UCase(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)) Or utilGetTopLevelDirectory(TmpFile).ToUpper = UCase(Environment.GetEnvironmentVariable("ProgramW6432"))) Then
                OldPaths = OldPaths & vbTab & TmpFile & vbNewLine
                TmpFile = APPDATA_PATH & "RecordedData\" & IO.Path.GetFileName(TmpFile)
                NewPaths = NewPaths & vbTab & TmpFile & vbNewLine
                NumPathsChanged = NumPathsChanged + 1
                ' RecordValue is "1" when this sentence's ThisType bit is set in the SentenceType
                ' mask, "0" otherwise.
                If (pubRecord.SentenceType And pubRecord.Sentence(counter).ThisType) = pubRecord.Sentence(counter).ThisType Then
                    APPDataFolder = "1"
                Else
                    APPDataFolder = "0"
                End If

                ' Written straight away with the record's values as they stand, including the
                ' BaseFileName not yet replaced; the XML write at the end of this pass stores the
                ' redirected name.
                pubXmlRecordNode.Item(pubRecord.Sentence(counter).Abbreviation & "RecordValue").InnerText = APPDataFolder
                pubXmlRecordNode.Item(pubRecord.Sentence(counter).Abbreviation & "Readings").InnerText = pubRecord.Sentence(counter).Readings
                pubXmlRecordNode.Item(pubRecord.Sentence(counter).Abbreviation & "NewOrAppend").InnerText = pubRecord.Sentence(counter).NewOrAppend
                pubXmlRecordNode.Item(pubRecord.Sentence(counter).Abbreviation & "SeriesAmount").InnerText = pubRecord.Sentence(counter).SeriesAmount
                pubXmlRecordNode.Item(pubRecord.Sentence(counter).Abbreviation & "SeriesNext").InnerText = pubRecord.Sentence(counter).SeriesNext
                pubXmlRecordNode.Item(pubRecord.Sentence(counter).Abbreviation & "BaseFileName").InnerText = pubRecord.Sentence(counter).BaseFileName
                pubXmlFile.Save(pubXmlFileName)
            End If
            ' The text box now shows the possibly redirected path, and BaseFileName below is taken
            ' from it.
            txtFileName.Item(counter).Text = TmpFile
            ' Creates the folder when the path has a directory part that does not exist yet; a
            ' bare file name without a directory is left alone.
            If IO.Path.GetDirectoryName(TmpFile) <> "" AndAlso Not My.Computer.FileSystem.DirectoryExists(IO.Path.GetDirectoryName(TmpFile)) Then
                My.Computer.FileSystem.CreateDirectory(IO.Path.GetDirectoryName(TmpFile))
            End If

            ' Update base file name
            pubRecord.Sentence(counter).BaseFileName = Trim(txtFileName.Item(counter).Text)
            ' Update FileName
            If pubRecord.Sentence(counter).NewOrAppend = RECORD_NEW And txtNum.Item(counter).Enabled Then
                ' Only new-file mode with an enabled count gets a series suffix from
                ' utilAppendSeries using SeriesNext; append mode records into the base name
                ' itself.
                pubRecord.Sentence(counter).FileName = utilAppendSeries(pubRecord.Sentence(counter).BaseFileName, pubRecord.Sentence(counter).SeriesNext)
            Else
                pubRecord.Sentence(counter).FileName = pubRecord.Sentence(counter).BaseFileName
            End If
            ' Update BIN types with new counter.
            FileBaseDir = IO.Path.GetDirectoryName(pubRecord.Sentence(RECORD_BININDEX).BaseFileName)
            ' Builds the BIN row's companion names from its BaseFileName. For positions 1 to 7,
            ' the piece from utilGetFileName(7, n) goes between the base name and the extension,
            ' and the result is joined to the folder with pubAppPathDelimiter. This block runs on
            ' every pass, so the last pass, after rows 7 and 8 are saved, leaves names built from
            ' the saved values.
            FileBaseName = IO.Path.GetFileNameWithoutExtension(pubRecord.Sentence(RECORD_BININDEX).BaseFileName)
            FileExtension = IO.Path.GetExtension(pubRecord.Sentence(RECORD_BININDEX).BaseFileName)
            For counter2 = 1 To 7
                TmpFile = FileBaseDir + pubAppPathDelimiter + FileBaseName + utilGetFileName(7, counter2) + FileExtension
                If pubRecord.Sentence(RECORD_BININDEX).NewOrAppend = RECORD_NEW Then
                    ' Only the mode decides the series suffix here; the count box's enabled state
                    ' is not consulted.
                    pubRecord.Sentence(RECORD_BININDEX).BINFileName(counter2) = utilAppendSeries(TmpFile, pubRecord.Sentence(RECORD_BININDEX).SeriesNext)
                Else
                    pubRecord.Sentence(RECORD_BININDEX).BINFileName(counter2) = TmpFile
                End If
                ' Drops whatever object was held for that companion file so nothing keeps pointing
                ' at it after the rename.
                pubRecord.Sentence(RECORD_BININDEX).BINTheFile(counter2) = Nothing
            Next counter2
            ' Update BNR types with new counter.
            FileBaseDir = IO.Path.GetDirectoryName(pubRecord.Sentence(RECORD_BNRINDEX).BaseFileName)
            ' Same derivation for the BNR row, with eight names at positions 0 to 7 from
            ' utilGetFileName(8, n).
            FileBaseName = IO.Path.GetFileNameWithoutExtension(pubRecord.Sentence(RECORD_BNRINDEX).BaseFileName)
            FileExtension = IO.Path.GetExtension(pubRecord.Sentence(RECORD_BNRINDEX).BaseFileName)
            For counter2 = 0 To 7
                TmpFile = FileBaseDir + pubAppPathDelimiter + FileBaseName + utilGetFileName(8, counter2) + FileExtension
                If pubRecord.Sentence(RECORD_BNRINDEX).NewOrAppend = RECORD_NEW Then
                    pubRecord.Sentence(RECORD_BNRINDEX).BNRFileName(counter2) = utilAppendSeries(TmpFile, pubRecord.Sentence(RECORD_BNRINDEX).SeriesNext)
                Else
                    pubRecord.Sentence(RECORD_BNRINDEX).BNRFileName(counter2) = TmpFile
                End If
                pubRecord.Sentence(RECORD_BNRINDEX).BNRTheFile(counter2) = Nothing
            Next counter2
            ' Save new values to INI file
            If (pubRecord.SentenceType And pubRecord.Sentence(counter).ThisType) = pubRecord.Sentence(counter).ThisType Then
                APPDataFolder = "1"
            Else
                APPDataFolder = "0"
            End If
            pubXmlRecordNode.Item(pubRecord.Sentence(counter).Abbreviation & "RecordValue").InnerText = APPDataFolder
            pubXmlRecordNode.Item(pubRecord.Sentence(counter).Abbreviation & "Readings").InnerText = pubRecord.Sentence(counter).Readings
            pubXmlRecordNode.Item(pubRecord.Sentence(counter).Abbreviation & "NewOrAppend").InnerText = pubRecord.Sentence(counter).NewOrAppend
            pubXmlRecordNode.Item(pubRecord.Sentence(counter).Abbreviation & "SeriesAmount").InnerText = pubRecord.Sentence(counter).SeriesAmount
            pubXmlRecordNode.Item(pubRecord.Sentence(counter).Abbreviation & "SeriesNext").InnerText = pubRecord.Sentence(counter).SeriesNext
            pubXmlRecordNode.Item(pubRecord.Sentence(counter).Abbreviation & "BaseFileName").InnerText = pubRecord.Sentence(counter).BaseFileName
            ' The whole XML file is saved after every row, so a successful call saves it nine
            ' times, plus once more for each redirected row.
            pubXmlFile.Save(pubXmlFileName)
            ' Reset colors
            lblSentenceType.Item(counter).ForeColor = Color.Navy
            chkAppend.Item(counter).Tag = chkAppend.Item(counter).Checked
            txtNum.Item(counter).ForeColor = Color.Black
            txtNum.Item(counter).Tag = txtNum.Item(counter).Text
            txtFileName.Item(counter).ForeColor = Color.Black
            txtFileName.Item(counter).Tag = txtFileName.Item(counter).Text

            ' Updates the matching tooltip on the settings form with the new FileName, only when
            ' its FORM_SETTINGS bit shows that form is open; frmSettings.txtRecReadings is indexed
            ' by the same row number.
            If (pubForms And FORM_SETTINGS) = FORM_SETTINGS Then
                frmSettings.ToolTip.SetToolTip(frmSettings.txtRecReadings.Item(counter), "Set Update Rate (messages per minute) (" & pubRecord.Sentence(counter).FileName & ")")
            End If
        Next counter
        ' Nothing to apply, so disable buttons.
        frmDirty = False
        ' Disabling Apply also serves as the success signal that FormClosing checks after its
        ' call.
        btnOK.Enabled = False
        btnApply.Enabled = False
        ' Only btnOK_Click passes True.
        If CloseDialog Then
            ' We're closing the form
            Me.Close()
        End If
    End Sub

#End Region

#Region "Apply Button"

    ''' <summary>
    ''' Apply saves without closing, then reports any redirected paths in the same message format as
    ''' OK.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Dim NewPaths As String = ""
        Dim OldPaths As String = ""
        Dim NumPathsChanged As Integer = 0
        mdiMain.SetMessage(False, "")
        Me.Focus()
        OKButton(False, OldPaths, NewPaths, NumPathsChanged)
        If NumPathsChanged > 0 Then
            Dim TheMessage As String

            TheMessage = "The following file path"
            If NumPathsChanged > 1 Then
                TheMessage = TheMessage + "s"
            End If
            TheMessage = TheMessage + " in the INI file:" + vbNewLine + vbNewLine
            TheMessage = TheMessage + OldPaths + vbNewLine
            If NumPathsChanged > 1 Then
                TheMessage = TheMessage + "have"
            Else
                TheMessage = TheMessage + "has"
            End If
            TheMessage = TheMessage + " been changed to" + vbNewLine + vbNewLine
            TheMessage = TheMessage + NewPaths + vbNewLine
            TheMessage = TheMessage + "because this version of Windows does not allow applications to modify files in the specified folder(s)."
            MessageBox.Show(TheMessage, Application.ProductName, MessageBoxButtons.OK)
        End If
    End Sub

#End Region

#Region "Cancel Button"

    ''' <summary>
    ''' Closing goes through FormClosing, which offers to save when Apply is enabled.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
        TheCancelButton()
    End Sub

    ''' <summary>
    ''' Public way to close through the same path as the Close button, so the save prompt in
    ''' FormClosing still applies.
    ''' </summary>
    Public Sub TheCancelButton()
        Me.Close()
    End Sub

#End Region

#Region "Text Enable/Disable Routines"

    ''' <summary>
    ''' Returns True at the first row whose check box, count text or file name differs from its Tag,
    ''' and False only when all nine match. Count and name are compared as exact text, so "05"
    ''' against a Tag of "5" counts as a change. The check box's Tag is read as text: an empty Tag
    ''' means unchecked, otherwise Val of the Tag decides.
    ''' </summary>
    Public Function IsDirty() As Boolean
        Dim counter As Integer
        Dim chkValue As Boolean

        ' Set first so that the early Exit Function returns True.
        IsDirty = True
        For counter = 0 To 8
            If Trim(CStr(chkAppend.Item(counter).Tag)) = "" Then
                chkValue = False
            Else
                chkValue = (Val(chkAppend.Item(counter).Tag) <> 0)
            End If
            If chkAppend.Item(counter).Checked <> chkValue OrElse txtNum.Item(counter).Text <> txtNum.Item(counter).Tag OrElse txtFileName.Item(counter).Text <> txtFileName.Item(counter).Tag Then
                Exit Function
            End If
        Next counter
        IsDirty = False
    End Function

    ''' <summary>
    ''' Colours a count box blue when its numeric value differs from its Tag's and black when they
    ''' are equal. In the blue case OK and Apply are enabled directly; in the black case IsDirty
    ''' decides. Blank or non-numeric text and Tag are both taken as 0, so clearing a box whose Tag
    ''' is "0" looks unchanged. The colour test is numeric while IsDirty compares text, so "05"
    ''' against "5" shows black but keeps the buttons enabled until LostFocus reformats it.
    ''' </summary>
    Public Sub ToggleEntry(ByVal TheTextBox As TextBox)
        Dim TextVal, DefaultVal As Single
        If Trim(TheTextBox.Text) = "" Or Not (IsNumeric(TheTextBox.Text)) Then
            TextVal = 0
        Else
            ' Text converts implicitly to Single; this branch is reached only after IsNumeric
            ' passed.
            TextVal = TheTextBox.Text
        End If
        If Trim(CStr(TheTextBox.Tag)) = "" Or Not (IsNumeric(TheTextBox.Tag)) Then
            DefaultVal = 0
        Else
            DefaultVal = CSng(TheTextBox.Tag)
        End If
        If TextVal <> DefaultVal Then
            If TheTextBox.ForeColor <> Color.Blue Then
                TheTextBox.ForeColor = Color.Blue
            End If
            btnOK.Enabled = True
            btnApply.Enabled = True
        Else
            If TheTextBox.ForeColor <> Color.Black Then
                TheTextBox.ForeColor = Color.Black
            End If
            btnOK.Enabled = IsDirty()
            btnApply.Enabled = btnOK.Enabled
        End If
    End Sub

#End Region

#Region "CheckBox Events"

    ''' <summary>
    ''' Shared handler for the nine append check boxes, with Index giving the row. It returns early
    ''' while GetFormData sets them, though the status clear and focus above the test still run. It
    ''' compares the check state with Tag to colour the row label blue or navy, then enables the
    ''' count box only in new-file mode.
    ''' </summary>
    Public Sub chkAppendCheckedChanged(ByVal chkAppend As CheckBox, ByVal Index As Integer)
        mdiMain.SetMessage(False, "")
        Me.Focus()
        If pubSkipClick Then
            Exit Sub
        End If
        ' CInt of a Boolean gives -1 for True and 0 for False, and that number is compared with
        ' Val of the Tag.
        If CInt(chkAppend.Checked) <> Val(chkAppend.Tag) Then
            If lblSentenceType.Item(Index).ForeColor <> Color.Blue Then
                lblSentenceType.Item(Index).ForeColor = Color.Blue
            End If
            btnApply.Enabled = True
            btnOK.Enabled = True
        Else
            If lblSentenceType.Item(Index).ForeColor <> Color.Navy Then
                lblSentenceType.Item(Index).ForeColor = Color.Navy
            End If
            btnApply.Enabled = IsDirty()
            btnOK.Enabled = btnApply.Enabled
        End If
        ' Runs on every change, so unchecking append re-enables the count box for editing.
        txtNum.Item(Index).Enabled = Not chkAppend.Checked
    End Sub

    ''' <summary>
    ''' Shared key handler for the count and file-name boxes. Enter is swallowed, clicks Apply and
    ''' sends Tab to move to the next control. Escape puts the Tag text back, resets the colour and
    ''' recomputes the buttons from IsDirty.
    ''' </summary>
    Private Sub txtKeyPress(ByVal TheTextBox As TextBox, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Select Case Asc(e.KeyChar)
            Case 13
                ' either Default value, or contains changes (either by apply click or by change of component array in form change)
                e.Handled = True
                btnApply.PerformClick()
                SendKeys.Send("{TAB}")
            Case 27
                ' Restore original
                e.Handled = True
                ' Setting Text fires the box's TextChanged handler, which re-runs its own change
                ' check.
                TheTextBox.Text = CStr(TheTextBox.Tag)
                If TheTextBox.ForeColor <> Color.Black Then
                    TheTextBox.ForeColor = Color.Black
                End If
                ' Two options.  Set as default or leave as changed.
                btnApply.Enabled = IsDirty()
                btnOK.Enabled = btnApply.Enabled
        End Select
    End Sub

    ''' <summary>
    ''' Each wrapper passes its own control and a fixed row index to the shared handler; the index
    ''' must equal the control's position in FillCollections.
    ''' </summary>
    Private Sub chkAppendCCD_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAppendCCD.CheckedChanged
        chkAppendCheckedChanged(chkAppendCCD, 0)
    End Sub

    Private Sub chkAppendHDG_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAppendHDG.CheckedChanged
        chkAppendCheckedChanged(chkAppendHDG, 1)
    End Sub

    Private Sub chkAppendHDT_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAppendHDT.CheckedChanged
        chkAppendCheckedChanged(chkAppendHDT, 2)
    End Sub

    Private Sub chkAppendHTM_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAppendHTM.CheckedChanged
        chkAppendCheckedChanged(chkAppendHTM, 3)
    End Sub

    Private Sub chkAppendNCD_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAppendNCD.CheckedChanged
        chkAppendCheckedChanged(chkAppendNCD, 4)
    End Sub

    Private Sub chkAppendRCD_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAppendRCD.CheckedChanged
        chkAppendCheckedChanged(chkAppendRCD, 5)
    End Sub

    Private Sub chkAppendXDR_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAppendXDR.CheckedChanged
        chkAppendCheckedChanged(chkAppendXDR, 6)
    End Sub

    Private Sub chkAppendBIN_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAppendBIN.CheckedChanged
        ' BIN is row 7.
        chkAppendCheckedChanged(chkAppendBIN, 7)
    End Sub

    ''' <summary>
    ''' Check-box version of txtKeyPress: Enter applies and tabs on. Escape sets Checked back from
    ''' CBool(Tag), which fires CheckedChanged for that row and recolours its label there, and
    ''' resets the box's own text colour.
    ''' </summary>
    Public Sub chkAppendKeyPress(ByVal chkAppend As CheckBox, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Select Case Asc(e.KeyChar)
            Case 13
                ' either Default value, or contains changes (either by apply click or by change of component array in form change)
                e.Handled = True
                btnApply.PerformClick()
                SendKeys.Send("{TAB}")
            Case 27
                ' Restore original
                e.Handled = True
                chkAppend.Checked = CBool(chkAppend.Tag)
                If chkAppend.ForeColor <> Color.Black Then
                    chkAppend.ForeColor = Color.Black
                End If
                ' Two options.  Set as default or leave as changed.
                btnApply.Enabled = IsDirty()
                btnOK.Enabled = btnApply.Enabled
        End Select
    End Sub

    ''' <summary>
    ''' Each key wrapper forwards its own check box; the shared handler needs no row index.
    ''' </summary>
    Private Sub chkAppendCCD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkAppendCCD.KeyPress
        chkAppendKeyPress(chkAppendCCD, e)
    End Sub

    Private Sub chkAppendHDG_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkAppendHDG.KeyPress
        chkAppendKeyPress(chkAppendHDG, e)
    End Sub

    Private Sub chkAppendHDT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkAppendHDT.KeyPress
        chkAppendKeyPress(chkAppendHDT, e)
    End Sub

    Private Sub chkAppendHTM_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkAppendHTM.KeyPress
        chkAppendKeyPress(chkAppendHTM, e)
    End Sub

    Private Sub chkAppendNCD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkAppendNCD.KeyPress
        chkAppendKeyPress(chkAppendNCD, e)
    End Sub

    Private Sub chkAppendRCD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkAppendRCD.KeyPress
        chkAppendKeyPress(chkAppendRCD, e)
    End Sub

    Private Sub chkAppendXDR_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkAppendXDR.KeyPress
        chkAppendKeyPress(chkAppendXDR, e)
    End Sub

    Private Sub chkAppendBIN_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkAppendBIN.KeyPress
        chkAppendKeyPress(chkAppendBIN, e)
    End Sub

#End Region

#Region "Text Events"

#Region "Number Text Component Array"

    ''' <summary>
    ''' Clicking a count box only clears the MDI status message and gives focus to the form.
    ''' </summary>
    Private Sub txtNumCCD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumCCD.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Selects the whole number on entry so typing replaces it; skipped while pubSkipClick is
    ''' raised.
    ''' </summary>
    Private Sub txtNumCCD_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumCCD.GotFocus
        If pubSkipClick Then
            Exit Sub
        End If
        txtNumCCD.SelectAll()
    End Sub

    Private Sub txtNumCCD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumCCD.KeyPress
        txtKeyPress(txtNumCCD, e)
    End Sub

    ''' <summary>
    ''' Runs the colour check, then rounds numeric text to a whole number with Format "0", so "7.6"
    ''' becomes "8". That assignment fires TextChanged, which checks again against the rounded text.
    ''' Non-numeric text is left as typed for OKButton to reject.
    ''' </summary>
    Private Sub txtNumCCD_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumCCD.LostFocus
        ToggleEntry(txtNumCCD)
        If IsNumeric(txtNumCCD.Text) Then
            txtNumCCD.Text = Format(Val(txtNumCCD.Text), "0")
        End If
    End Sub

    ''' <summary>
    ''' Reaches the same box through txtNum.Item(0); every TextChanged handler in this region uses
    ''' its row's fixed index.
    ''' </summary>
    Private Sub txtNumCCD_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumCCD.TextChanged
        If pubSkipClick Then
            Exit Sub
        End If
        ToggleEntry(txtNum.Item(0))
    End Sub

    Private Sub txtNumHDG_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumHDG.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub txtNumHDG_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumHDG.GotFocus
        If pubSkipClick Then
            Exit Sub
        End If
        txtNumHDG.SelectAll()
    End Sub

    Private Sub txtNumHDG_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumHDG.KeyPress
        txtKeyPress(txtNumHDG, e)
    End Sub

    Private Sub txtNumHDG_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumHDG.LostFocus
        ToggleEntry(txtNumHDG)
        If IsNumeric(txtNumHDG.Text) Then
            txtNumHDG.Text = Format(Val(txtNumHDG.Text), "0")
        End If
    End Sub

    Private Sub txtNumHDG_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumHDG.TextChanged
        If pubSkipClick Then
            Exit Sub
        End If
        ' Row 1, HDG.
        ToggleEntry(txtNum.Item(1))
    End Sub

    Private Sub txtNumHDT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumHDT.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub txtNumHDT_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumHDT.GotFocus
        If pubSkipClick Then
            Exit Sub
        End If
        txtNumHDT.SelectAll()
    End Sub

    Private Sub txtNumHDT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumHDT.KeyPress
        txtKeyPress(txtNumHDT, e)
    End Sub

    Private Sub txtNumHDT_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumHDT.LostFocus
        ToggleEntry(txtNumHDT)
        If IsNumeric(txtNumHDT.Text) Then
            txtNumHDT.Text = Format(Val(txtNumHDT.Text), "0")
        End If
    End Sub

    Private Sub txtNumHDT_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumHDT.TextChanged
        If pubSkipClick Then
            Exit Sub
        End If
        ' Row 2, HDT.
        ToggleEntry(txtNum.Item(2))
    End Sub

    Private Sub txtNumHTM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumHTM.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub txtNumHTM_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumHTM.GotFocus
        If pubSkipClick Then
            Exit Sub
        End If
        txtNumHTM.SelectAll()
    End Sub

    Private Sub txtNumHTM_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumHTM.KeyPress
        txtKeyPress(txtNumHTM, e)
    End Sub
    Private Sub txtNumHTM_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumHTM.LostFocus
        ToggleEntry(txtNumHTM)
        If IsNumeric(txtNumHTM.Text) Then
            txtNumHTM.Text = Format(Val(txtNumHTM.Text), "0")
        End If
    End Sub

    Private Sub txtNumHTM_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumHTM.TextChanged
        If pubSkipClick Then
            Exit Sub
        End If
        ' Row 3, HTM.
        ToggleEntry(txtNum.Item(3))
    End Sub

    Private Sub txtNumNCD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumNCD.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub txtNumNCD_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumNCD.GotFocus
        If pubSkipClick Then
            Exit Sub
        End If
        txtNumNCD.SelectAll()
    End Sub

    Private Sub txtNumNCD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumNCD.KeyPress
        txtKeyPress(txtNumNCD, e)
    End Sub

    Private Sub txtNumNCD_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumNCD.LostFocus
        ToggleEntry(txtNumNCD)
        If IsNumeric(txtNumNCD.Text) Then
            txtNumNCD.Text = Format(Val(txtNumNCD.Text), "0")
        End If
    End Sub

    Private Sub txtNumNCD_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumNCD.TextChanged
        If pubSkipClick Then
            Exit Sub
        End If
        ' Row 4, NCD.
        ToggleEntry(txtNum.Item(4))
    End Sub

    Private Sub txtNumRCD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumRCD.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub txtNumRCD_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumRCD.GotFocus
        If pubSkipClick Then
            Exit Sub
        End If
        txtNumRCD.SelectAll()
    End Sub

    Private Sub txtNumRCD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumRCD.KeyPress
        txtKeyPress(txtNumRCD, e)
    End Sub

    Private Sub txtNumRCD_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumRCD.LostFocus
        ToggleEntry(txtNumRCD)
        If IsNumeric(txtNumRCD.Text) Then
            txtNumRCD.Text = Format(Val(txtNumRCD.Text), "0")
        End If
    End Sub

    Private Sub txtNumRCD_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumRCD.TextChanged
        If pubSkipClick Then
            Exit Sub
        End If
        ' Row 5, RCD.
        ToggleEntry(txtNum.Item(5))
    End Sub

    Private Sub txtNumXDR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumXDR.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub txtNumXDR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumXDR.GotFocus
        If pubSkipClick Then
            Exit Sub
        End If
        txtNumXDR.SelectAll()
    End Sub

    Private Sub txtNumXDR_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumXDR.KeyPress
        txtKeyPress(txtNumXDR, e)
    End Sub

    Private Sub txtNumXDR_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumXDR.LostFocus
        ToggleEntry(txtNumXDR)
        If IsNumeric(txtNumXDR.Text) Then
            txtNumXDR.Text = Format(Val(txtNumXDR.Text), "0")
        End If
    End Sub

    Private Sub txtNumXDR_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumXDR.TextChanged
        If pubSkipClick Then
            Exit Sub
        End If
        ' Row 6, XDR.
        ToggleEntry(txtNum.Item(6))
    End Sub

    Private Sub txtNumBIN_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumBIN.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub txtNumBIN_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumBIN.GotFocus
        If pubSkipClick Then
            Exit Sub
        End If
        txtNumBIN.SelectAll()
    End Sub

    Private Sub txtNumBIN_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumBIN.KeyPress
        txtKeyPress(txtNumBIN, e)
    End Sub

    Private Sub txtNumBIN_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumBIN.LostFocus
        ToggleEntry(txtNumBIN)
        If IsNumeric(txtNumBIN.Text) Then
            txtNumBIN.Text = Format(Val(txtNumBIN.Text), "0")
        End If
    End Sub

    Private Sub txtNumBIN_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumBIN.TextChanged
        If pubSkipClick Then
            Exit Sub
        End If
        ' Row 7, BIN, whose box is shown only for gyro units.
        ToggleEntry(txtNum.Item(7))
    End Sub

#End Region

#Region "General"

    ''' <summary>
    ''' File-name boxes follow the same pattern: a click clears the status message, and entering
    ''' selects the whole path unless loading is in progress.
    ''' </summary>
    Private Sub txtFileNameCCD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameCCD.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub txtFileNameCCD_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameCCD.GotFocus
        If pubSkipClick Then
            Exit Sub
        End If
        txtFileNameCCD.SelectAll()
    End Sub

    Private Sub txtFileNameBIN_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameBIN.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub txtFileNameBIN_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameBIN.GotFocus
        If pubSkipClick Then
            Exit Sub
        End If
        txtFileNameBIN.SelectAll()
    End Sub

    Private Sub txtFileNameHDG_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameHDG.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub txtFileNameHDG_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameHDG.GotFocus
        If pubSkipClick Then
            Exit Sub
        End If
        txtFileNameHDG.SelectAll()
    End Sub

    Private Sub txtFileNameHDT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameHDT.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub txtFileNameHDT_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameHDT.GotFocus
        If pubSkipClick Then
            Exit Sub
        End If
        txtFileNameHDT.SelectAll()
    End Sub

    Private Sub txtFileNameHTM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameHTM.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub txtFileNameHTM_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameHTM.GotFocus
        If pubSkipClick Then
            Exit Sub
        End If
        txtFileNameHTM.SelectAll()
    End Sub

    Private Sub txtFileNameNCD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameNCD.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub txtFileNameNCD_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameNCD.GotFocus
        If pubSkipClick Then
            Exit Sub
        End If
        txtFileNameNCD.SelectAll()
    End Sub

    Private Sub txtFileNameRCD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameRCD.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub txtFileNameRCD_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameRCD.GotFocus
        If pubSkipClick Then
            Exit Sub
        End If
        txtFileNameRCD.SelectAll()
    End Sub

    Private Sub txtFileNameXDR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameXDR.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub txtFileNameXDR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameXDR.GotFocus
        If pubSkipClick Then
            Exit Sub
        End If
        txtFileNameXDR.SelectAll()
    End Sub

#End Region

#Region "KeyPress"

    ''' <summary>
    ''' Enter and Escape in file-name boxes use the same shared handler as the count boxes, so
    ''' Escape restores the Tag path.
    ''' </summary>
    Private Sub txtFileNameBIN_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFileNameBIN.KeyPress
        txtKeyPress(txtFileNameBIN, e)
    End Sub

    Private Sub txtFileNameCCD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFileNameCCD.KeyPress
        txtKeyPress(txtFileNameCCD, e)
    End Sub

    Private Sub txtFileNameHDG_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFileNameHDG.KeyPress
        txtKeyPress(txtFileNameHDG, e)
    End Sub

    Private Sub txtFileNameHDT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFileNameHDT.KeyPress
        txtKeyPress(txtFileNameHDT, e)
    End Sub

    Private Sub txtFileNameHTM_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFileNameHTM.KeyPress
        txtKeyPress(txtFileNameHTM, e)
    End Sub

    Private Sub txtFileNameNCD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFileNameNCD.KeyPress
        txtKeyPress(txtFileNameNCD, e)
    End Sub

    Private Sub txtFileNameRCD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFileNameRCD.KeyPress
        txtKeyPress(txtFileNameRCD, e)
    End Sub

    Private Sub txtFileNameXDR_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFileNameXDR.KeyPress
        txtKeyPress(txtFileNameXDR, e)
    End Sub

#End Region

#Region "KeyChanged"

    ''' <summary>
    ''' Shared change check for the file-name boxes. It compares Text with Tag: a difference turns
    ''' the box blue and enables OK and Apply, while a match turns it black and lets IsDirty decide.
    ''' It is skipped during loading, and trailing spaces count as a difference until LostFocus
    ''' trims them.
    ''' </summary>
    Public Sub txtChange(ByVal txtFileName As TextBox)
        If pubSkipClick Then
            Exit Sub
        End If
        If txtFileName.Text <> txtFileName.Tag Then
            If txtFileName.ForeColor <> Color.Blue Then
                txtFileName.ForeColor = Color.Blue
            End If
            btnOK.Enabled = True
            btnApply.Enabled = True
        Else
            If txtFileName.ForeColor <> Color.Black Then
                txtFileName.ForeColor = Color.Black
            End If
            btnOK.Enabled = IsDirty()
            btnApply.Enabled = btnOK.Enabled
        End If
    End Sub

    ''' <summary>
    ''' Checks before trimming, so a name with trailing spaces is first coloured as changed; the
    ''' Trim assignment then fires TextChanged, which checks the trimmed text again.
    ''' </summary>
    Private Sub txtFileNameCCD_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameCCD.LostFocus
        txtChange(txtFileNameCCD)
        txtFileNameCCD.Text = Trim(txtFileNameCCD.Text)
    End Sub

    Private Sub txtFileNameBIN_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameBIN.LostFocus
        txtChange(txtFileNameBIN)
        txtFileNameBIN.Text = Trim(txtFileNameBIN.Text)
    End Sub

    Private Sub txtFileNameHDG_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameHDG.LostFocus
        txtChange(txtFileNameHDG)
        txtFileNameHDG.Text = Trim(txtFileNameHDG.Text)
    End Sub

    Private Sub txtFileNameHDT_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameHDT.LostFocus
        txtChange(txtFileNameHDT)
        txtFileNameHDT.Text = Trim(txtFileNameHDT.Text)
    End Sub

    Private Sub txtFileNameHTM_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameHTM.LostFocus
        txtChange(txtFileNameHTM)
        txtFileNameHTM.Text = Trim(txtFileNameHTM.Text)
    End Sub

    Private Sub txtFileNameNCD_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameNCD.LostFocus
        txtChange(txtFileNameNCD)
        txtFileNameNCD.Text = Trim(txtFileNameNCD.Text)
    End Sub

    Private Sub txtFileNameRCD_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameRCD.LostFocus
        txtChange(txtFileNameRCD)
        txtFileNameRCD.Text = Trim(txtFileNameRCD.Text)
    End Sub

    Private Sub txtFileNameXDR_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameXDR.LostFocus
        txtChange(txtFileNameXDR)
        txtFileNameXDR.Text = Trim(txtFileNameXDR.Text)
    End Sub

    ''' <summary>
    ''' Checks on every keystroke; LostFocus repeats the check after trimming.
    ''' </summary>
    Private Sub txtFileNameCCD_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameCCD.TextChanged
        txtChange(txtFileNameCCD)
    End Sub

    Private Sub txtFileNameBIN_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameBIN.TextChanged
        txtChange(txtFileNameBIN)
    End Sub

    Private Sub txtFileNameHDG_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameHDG.TextChanged
        txtChange(txtFileNameHDG)
    End Sub

    Private Sub txtFileNameHDT_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameHDT.TextChanged
        txtChange(txtFileNameHDT)
    End Sub

    Private Sub txtFileNameHTM_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameHTM.TextChanged
        txtChange(txtFileNameHTM)
    End Sub

    Private Sub txtFileNameNCD_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameNCD.TextChanged
        txtChange(txtFileNameNCD)
    End Sub

    Private Sub txtFileNameRCD_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameRCD.TextChanged
        txtChange(txtFileNameRCD)
    End Sub

    Private Sub txtFileNameXDR_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameXDR.TextChanged
        txtChange(txtFileNameXDR)
    End Sub

#End Region

#End Region

#Region "Browse Buttons"

    ''' <summary>
    ''' Opens the shared file dialog for one row. It starts in the folder of the current name, or in
    ''' the RecordedData folder below APPDATA_PATH when the name has no folder, and accepts names
    ''' that do not exist yet. On Windows major version above 5, a chosen path under Program Files
    ''' is replaced, after a message to the user, by the same file name in RecordedData, and the
    ''' row's record values are written to the XML file. The chosen path goes into the text box,
    ''' whose TextChanged marks the row changed; pubRecord is only updated on OK or Apply.
    ''' </summary>
    Public Sub btnBrowseClick(ByVal Index As Integer)
        Dim FullName As String = ""
        With frmHidden.OpenFileDialog
            ' Any failing dialog or file-system call skips to the next statement; On Error GoTo 0
            ' at the end switches that handling off again.
            On Error Resume Next
            .Title = pubRecord.Sentence(Index).Abbreviation & ":  " & lblFilename.Text
            Dim TmpCurrentPath As String = IO.Path.GetDirectoryName(txtFileName.Item(Index).Text)
            Dim TmpCurrentFileName As String = IO.Path.GetFileNameWithoutExtension(txtFileName.Item(Index).Text)
            Dim TmpCurrentExtension As String = IO.Path.GetExtension(txtFileName.Item(Index).Text)
            If TmpCurrentPath <> "" Then
                .InitialDirectory = TmpCurrentPath
            Else
                .InitialDirectory = APPDATA_PATH & "RecordedData\"
            End If
            ' CSV is the first filter and FilterIndex 1 selects it; DefaultExt adds .csv when a
            ' typed name has no extension.
            .DefaultExt = ".csv"
            .Filter = "Comma-separated files (*.csv)|*.csv|All Files (*.*)|*.*"
            .FilterIndex = 1
            .FileName = IO.Path.GetFileName(txtFileName.Item(Index).Text)
            .ShowReadOnly = False
            .CheckPathExists = True
            .CheckFileExists = False
            ' Cancel leaves the text box and the XML file unchanged.
            If .ShowDialog = DialogResult.Cancel Then
                Exit Sub
            Else
                FullName = .FileName
                If Environment.OSVersion.Version.Major > 5 Then
                    If utilGetTopLevelDirectory(FullName).ToUpper = UCase(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)) Or utilGetTopLevelDirectory(FullName).ToUpper = UCase(Environment.GetEnvironmentVariable("ProgramW6432")) Then
                        MessageBox.Show("The selected file path (" + FullName + ") has been changed because this version of Windows does not allow applications to modify files in the selected folder.", Application.ProductName, MessageBoxButtons.OK)
                        FullName = APPDATA_PATH & "RecordedData\" & IO.Path.GetFileName(FullName)
                        Dim FolderValue As Integer
                        If (pubRecord.SentenceType And pubRecord.Sentence(Index).ThisType) = pubRecord.Sentence(Index).ThisType Then
                            FolderValue = 1
                        Else
                            FolderValue = 0
                        End If
                        ' The XML gets the record's current values, including its current
                        ' BaseFileName, not the newly chosen path; the new path is saved only by
                        ' OKButton.
                        pubXmlRecordNode.Item(pubRecord.Sentence(Index).Abbreviation & "RecordValue").InnerText = CStr(FolderValue)
                        pubXmlRecordNode.Item(pubRecord.Sentence(Index).Abbreviation & "Readings").InnerText = pubRecord.Sentence(Index).Readings
                        pubXmlRecordNode.Item(pubRecord.Sentence(Index).Abbreviation & "NewOrAppend").InnerText = pubRecord.Sentence(Index).NewOrAppend
                        pubXmlRecordNode.Item(pubRecord.Sentence(Index).Abbreviation & "SeriesAmount").InnerText = pubRecord.Sentence(Index).SeriesAmount
                        pubXmlRecordNode.Item(pubRecord.Sentence(Index).Abbreviation & "SeriesNext").InnerText = pubRecord.Sentence(Index).SeriesNext
                        pubXmlRecordNode.Item(pubRecord.Sentence(Index).Abbreviation & "BaseFileName").InnerText = pubRecord.Sentence(Index).BaseFileName
                        pubXmlFile.Save(pubXmlFileName)
                    End If
                End If
                ' This assignment fires the row's TextChanged, which colours the name and enables
                ' OK and Apply when it differs from Tag.
                txtFileName.Item(Index).Text = FullName
                ' Creates the chosen or redirected folder if it is missing.
                If Not My.Computer.FileSystem.DirectoryExists(IO.Path.GetDirectoryName(FullName)) Then
                    My.Computer.FileSystem.CreateDirectory(IO.Path.GetDirectoryName(FullName))
                End If
            End If
            On Error GoTo 0
        End With
    End Sub

    ''' <summary>
    ''' Browse buttons pass row indexes 0 to 7 here, with BIN as 7; BNR's button further down passes
    ''' 8.
    ''' </summary>
    Private Sub btnBrowseCCD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseCCD.Click
        btnBrowseClick(0)
    End Sub

    Private Sub btnBrowseBIN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseBIN.Click
        btnBrowseClick(7)
    End Sub

    Private Sub btnBrowseHDG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseHDG.Click
        btnBrowseClick(1)
    End Sub

    Private Sub btnBrowseHDT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseHDT.Click
        btnBrowseClick(2)
    End Sub

    Private Sub btnBrowseHTM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseHTM.Click
        btnBrowseClick(3)
    End Sub

    Private Sub btnBrowseNCD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseNCD.Click
        btnBrowseClick(4)
    End Sub

    Private Sub btnBrowseRCD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseRCD.Click
        btnBrowseClick(5)
    End Sub

    Private Sub btnBrowseXDR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseXDR.Click
        btnBrowseClick(6)
    End Sub

#End Region

#Region "Resize"

    ''' <summary>
    ''' Fires once resizing has paused: it stops itself, shows the content panel again and restores
    ''' FORM_CAPTION.
    ''' </summary>
    Private Sub timResize_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timResize.Tick
        timResize.Enabled = False
        panHidden.Visible = True
        Text = FORM_CAPTION
    End Sub

    Private Sub panHidden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles panHidden.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

#End Region

#Region "Label Events"
    ''' <summary>
    ''' Clicking any label clears the MDI status message and moves focus to the form.
    ''' </summary>
    Private Sub lblDisabled_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDisabled.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub
    Private Sub lblFilename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFilename.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub
    Private Sub lblSentenceTypeBIN_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSentenceTypeBIN.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub
    Private Sub lblSentenceTypeCCD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSentenceTypeCCD.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub
    Private Sub lblSentenceTypeHDG_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSentenceTypeHDG.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub
    Private Sub lblSentenceTypeHDT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSentenceTypeHDT.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub
    Private Sub lblSentenceTypeHTM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSentenceTypeHTM.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub
    Private Sub lblSentenceTypeNCD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSentenceTypeNCD.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub
    Private Sub lblSentenceTypeRCD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSentenceTypeRCD.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub
    Private Sub lblSentenceTypeXDR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSentenceTypeXDR.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub
    Private Sub lblSeries_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSeries.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub
    Private Sub lblTitleRecord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTitleRecord.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

#End Region

#Region "Other Click Events"
    ''' <summary>
    ''' Tab pages behave like the labels: a click clears the status message and focuses the form.
    ''' </summary>
    Private Sub TabOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabOptions.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub
    Private Sub tabRecord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabRecord.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub
    Private Sub lblAppend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAppend.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub
#End Region

#Region "NetResize"
    ''' <summary>
    ''' Each BeforeFormResize disables and re-enables the timer, which restarts its interval, so the
    ''' panel stays hidden and the "Resizing..." caption stays up until resize events stop for a
    ''' full interval.
    ''' </summary>
    Private Sub NetResize_BeforeFormResize() Handles NetResize.BeforeFormResize
        timResize.Enabled = False
        Text = "Resizing..."
        panHidden.Visible = False
        timResize.Enabled = True
    End Sub
#End Region

#Region "BNR"
    Private Sub lblSentenceTypeBNR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSentenceTypeBNR.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    ''' <summary>
    ''' BNR is row 8; its controls are shown only for AV units.
    ''' </summary>
    Private Sub chkAppendBNR_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAppendBNR.CheckedChanged
        chkAppendCheckedChanged(chkAppendBNR, 8)
    End Sub

    Private Sub chkAppendBNR_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkAppendBNR.KeyPress
        chkAppendKeyPress(chkAppendBNR, e)
    End Sub


    Private Sub txtNumBNR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumBNR.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub txtNumBNR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumBNR.GotFocus
        If pubSkipClick Then
            Exit Sub
        End If
        txtNumBNR.SelectAll()
    End Sub

    Private Sub txtNumBNR_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumBNR.KeyPress
        txtKeyPress(txtNumBNR, e)
    End Sub

    ''' <summary>
    ''' Same colour check and whole-number formatting as the other count boxes.
    ''' </summary>
    Private Sub txtNumBNR_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumBNR.LostFocus
        ToggleEntry(txtNumBNR)
        If IsNumeric(txtNumBNR.Text) Then
            txtNumBNR.Text = Format(Val(txtNumBNR.Text), "0")
        End If
    End Sub


    Private Sub txtNumBNR_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumBNR.TextChanged
        If pubSkipClick Then
            Exit Sub
        End If
        ' Row 8, BNR.
        ToggleEntry(txtNum.Item(8))
    End Sub


    Private Sub txtFileNameBNR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameBNR.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub txtFileNameBNR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameBNR.GotFocus
        If pubSkipClick Then
            Exit Sub
        End If
        txtFileNameBNR.SelectAll()
    End Sub

    Private Sub txtFileNameBNR_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFileNameBNR.KeyPress
        txtKeyPress(txtFileNameBNR, e)
    End Sub

    ''' <summary>
    ''' Checks before trimming, as the other file-name boxes do.
    ''' </summary>
    Private Sub txtFileNameBNR_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameBNR.LostFocus
        txtChange(txtFileNameBNR)
        txtFileNameBNR.Text = Trim(txtFileNameBNR.Text)
    End Sub

    Private Sub txtFileNameBNR_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameBNR.TextChanged
        txtChange(txtFileNameBNR)
    End Sub

    ''' <summary>
    ''' Row 8 in btnBrowseClick.
    ''' </summary>
    Private Sub btnBrowseBNR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseBNR.Click
        btnBrowseClick(8)
    End Sub

#End Region

    ''' <summary>
    ''' Calls NetResize.Refresh once the form is first displayed, after Load has set row visibility
    ''' and values.
    ''' </summary>
    Private Sub frmOptions_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        NetResize.Refresh()
    End Sub
End Class
