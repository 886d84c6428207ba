Option Strict Off
Option Explicit On

Imports System.IO

Public Class frmConvert
#Region " Form Variables & Constants "
    Public Const FORM_CAPTION As String = "Encode/Decode Settings File"
    Public Const ORIGINAL_HEIGHT As Integer = 431
    Public Const ORIGINAL_WIDTH As Integer = 763

#End Region

#Region " Support Procedures "

    Public Sub RestoreForm()
        ' Set the sizes accordingly
        Me.Width = ORIGINAL_WIDTH
        Me.Height = ORIGINAL_HEIGHT
        Me.Left = (mdiMain.ClientSize.Width - ORIGINAL_WIDTH) \ 2
        ' Centres the form in the space left below the menu, tool strip and status panel. \ is
        ' integer division, so a 1000-pixel-wide client gives (1000 - 763) \ 2 = 118.
        Me.Top = (mdiMain.ClientSize.Height - mdiMain.MenuStrip.Height - mdiMain.ToolStrip.Height - mdiMain.panStatus.Height - ORIGINAL_HEIGHT) \ 2
    End Sub

    Private Sub optBin2Txt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optBin2Txt.Click
        'Clear the message
        mdiMain.SetMessage(False, "")

        'Set the focus on the current form
        Me.Focus()

        'Set user input
        lblSourceFile.Text = "Select file to be decoded:"
        ' The target extension depends on the direction, so an earlier choice is dropped when the
        ' direction changes.
        txtSourceFile.Text = ""
        lblTargetFile.Text = ""

        'Disable the OK button
        btnOK.Enabled = False
    End Sub

    Private Sub optTxt2Bin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optTxt2Bin.Click
        'Clear the message
        mdiMain.SetMessage(False, "")

        'Set the focus on the current form
        Me.Focus()

        'Set user input
        lblSourceFile.Text = "Select file to be encoded:"
        txtSourceFile.Text = ""
        lblTargetFile.Text = ""

        'Disable the OK button
        btnOK.Enabled = False
    End Sub

#End Region

#Region " Form Procedures "

    Private Sub frmConvert_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        'Check the menu item corresponding to this form
        If Not IsNothing(pubMnuItem_Convert) Then pubMnuItem_Convert.Checked = True
    End Sub

    Private Sub frmConvert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        'Check the menu item corresponding to this form
        pubMnuItem_Convert.Checked = True

        'Clear the message
        mdiMain.SetMessage(False, "")

        'Set the focus on the current form
        Me.Focus()
    End Sub

    Private Sub frmConvert_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        'Uncheck the menu item corresponding to this form
        pubMnuItem_Convert.Checked = False
    End Sub

    ''' <summary>
    ''' Undoes what opening the form set up: removes the menu handler and Window menu item, hides
    ''' the separator when 7 or fewer items remain, and clears the form's bit in pubForms.
    ''' </summary>
    Private Sub frmConvert_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'Clear the Click event handler 
        RemoveHandler pubMnuItem_Convert.Click, AddressOf MenuClick

        'Remove the menu item from the Window menu
        mdiMain.mnuWindows.DropDownItems.Remove(pubMnuItem_Convert)

        'Set the visible status of the separator on the Window menu
        mdiMain.mnuWindowsSep2.Visible = (mdiMain.mnuWindows.DropDownItems.Count > 7)

        'Reset the form's flag
        pubForms = pubForms And (Not FORM_CONVERT)
    End Sub

    Private Sub frmConvert_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        'Check the menu item corresponding to this form
        If Not IsNothing(pubMnuItem_Convert) Then pubMnuItem_Convert.Checked = True
    End Sub

    Private Sub frmConvert_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        'Reference: http://msdn.microsoft.com/en-us/library/system.windows.forms.keys(v=VS.80).aspx
        Select Case Convert.ToInt32(e.KeyChar)
            ' KeyPreview is on, so the form sees keys first. Setting Chr(0) swallows the key so
            ' the focused control never gets it.
            Case Keys.Enter
                e.KeyChar = Chr(0)
            Case Keys.Escape
                e.KeyChar = Chr(0)
                ' Escape closes the form, the same as the Cancel button.
                TheCancelButton()
        End Select
    End Sub

    ''' <summary>
    ''' Sets the form's bit in pubForms, the same value as its Tag. FormClosed clears the bit again.
    ''' </summary>
    Private Sub frmConvert_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Reduce Flickering
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)

        'Set the flag
        pubForms = pubForms Or FORM_CONVERT

        'Set the form's MDI parent
        Me.MdiParent = mdiMain

        'Size and position the form
        Call RestoreForm()

        'Clear the user input
        txtSourceFile.Text = ""
        lblTargetFile.Text = ""
    End Sub

    Public Sub TheCancelButton()
        'Unload this form
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'Clear the message
        mdiMain.SetMessage(False, "")

        'Set the focus on the current form
        Me.Focus()

        'Unload this form
        TheCancelButton()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The form closes only after a successful conversion. Otherwise it stays open with the
        ' input cleared.
        Dim mFinished As Boolean = False

        'Clear the message
        mdiMain.SetMessage(False, "")

        'Set the focus on the current form
        Me.Focus()

        'Clear the status text
        lblStatus.Text = ""

        'Display the wait cursor
        Cursor.Current = Cursors.WaitCursor

        'Disable the OK button
        btnOK.Enabled = False

        'Reset cancel flag
        btnCancel.Text = "&Cancel"
        ' Cleared before converting so that a cancel left over from earlier does not stop this
        ' run.
        pubCancel = False

        'Convert the settings file
        If DoConvertSettingsFile(txtSourceFile.Text, lblTargetFile.Text, optTxt2Bin.Checked) Then
            'Set status and display
            If optBin2Txt.Checked Then
                ' The message follows the selected direction: Bin to Txt is decoding.
                lblStatus.Text = "File has been decoded"
            Else
                lblStatus.Text = "File has been encoded"
            End If

            'Set the finished flag
            mFinished = True

            'Set the cursor
            Cursor.Current = Cursors.WaitCursor

            'Set the pause
            Call utilPause(2, SPANTYPE.Seconds)
        End If

        'Enable the Cancel button
        btnCancel.Enabled = True

        'Set the focus
        btnCancel.Focus()

        'Reset the cursor
        Cursor.Current = Cursors.Default

        'Unload if finished
        If mFinished Then Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the header unchanged and codes every line after it. The header is the first line,
    ''' plus a second line when the first starts with "S/N:  " and is longer than 6 characters, plus
    ''' one more line. Returns True only when the target file was written.
    ''' </summary>
    Public Function DoConvertSettingsFile(ByVal SourceFile As String, ByVal TargetFile As String, ByVal Encode As Boolean) As Boolean
        Dim sr As StreamReader = Nothing
        Dim sw As StreamWriter = StreamWriter.Null
        Dim strEncoded As String = ""
        Dim Finished As Boolean = False
        Dim intNewLines As Integer = 50
        Dim strLines(intNewLines - 1) As String
        ' Starts at -1 because the read loop increments before indexing, so the first body line
        ' lands in slot 0.
        Dim n As Integer = -1
        Dim Value As Single
        Dim Incr As Single
        Dim Decoded As String = ""
        Dim fileLength As Long

        'Read from the input file
        If fileReadFileOpen(SourceFile, sr, fileLength) Then
            'Read the input file
            fileReadFileGet(sr, strEncoded)

            'Save the first line
            Decoded &= strEncoded & vbCrLf

            'Check for serial number or version
            If Len(strEncoded) > 6 And Strings.Left(strEncoded, 6) = "S/N:  " Then
                'Read the next line
                fileReadFileGet(sr, strEncoded)

                'Save the line
                Decoded &= strEncoded & vbCrLf
            End If

            'Read the next line
            fileReadFileGet(sr, strEncoded)

            'Save the line
            Decoded &= strEncoded

            'Read the rest of the file
            While Not sr.EndOfStream
                System.Windows.Forms.Application.DoEvents()

                'Check array bounds
                n = n + 1
                ' The array grows one slot before it is full, doubling 50 to 100 when n reaches
                ' 49, so strLines(n) is always in range.
                If n >= intNewLines - 1 Then
                    intNewLines = intNewLines * 2
                    ReDim Preserve strLines(intNewLines - 1)
                End If

                'Read the next line
                fileReadFileGet(sr, strLines(n))
            End While
            ' Trims the array to the number of lines read, so the coding and writing loops below
            ' see no empty slots past the end.
            If n >= 0 Then
                intNewLines = n + 1
                ReDim Preserve strLines(intNewLines - 1)
            Else
                intNewLines = 0
            End If

            'Close the file
            fileReadFileClose(sr)
        Else
            GoTo ClearInput
        End If

        'Initialize the progress bar
        Value = 0
        Incr = 100 / (intNewLines * 2 + 4)
        pbrProgressBar.Value = Value
        ' Pumps pending window messages so the cleared progress bar is drawn before the file work
        ' starts.
        Call System.Windows.Forms.Application.DoEvents()

        'Check for cancel
        If Not pubCancel Then
            'Check or create the target path
            If Not My.Computer.FileSystem.DirectoryExists(System.IO.Path.GetDirectoryName(TargetFile)) Then
                ' Creates the target folder if it is missing, so opening the target file does not
                ' fail on a missing path.
                My.Computer.FileSystem.CreateDirectory(System.IO.Path.GetDirectoryName(TargetFile))
            End If

            'Check to see if the target file exists, and ask the user if it is ok to overwrite
            If My.Computer.FileSystem.FileExists(TargetFile) Then
                ' Button2 (No) is the default, so pressing Enter keeps the existing file.
                pubDialogRes = MessageBox.Show("The target file already exists!" & vbCrLf & _
                                        vbCrLf & _
                                        "Do you want to overwrite the existing file?", _
                                        Application.ProductName, MessageBoxButtons.YesNo, _
                                        MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                ' Declining skips writing but still clears the input, and the function returns
                ' False, so the form stays open.
                If pubDialogRes = DialogResult.No Then GoTo ClearInput

                'Delete the target file
                File.Delete(TargetFile)
            End If

            'Create the output file
            lblStatus.Text = "Creating target file..."
            lblStatus.Refresh()

            'Encode/decode each line
            Dim intLen As Integer
            ' All lines are coded in memory before the target is opened, so the target is only
            ' created once every line is ready.
            Dim strDecoded(intNewLines - 1) As String
            For n = 0 To intNewLines - 1
                'Decode the line
                strEncoded = ""
                For intLen = 1 To Len(strLines(n))
                    ' Each character is XORed with 123, and XOR undoes itself, so the same loop
                    ' both encodes and decodes. For example, "A" (65) becomes ":" (58), and 58 Xor
                    ' 123 gives 65 again.
                    strEncoded = strEncoded & Chr(Asc(Mid(strLines(n), intLen, 1)) Xor 123)
                Next
                strDecoded(n) = strEncoded
            Next

            'Write the target file
            fileWriteFileOpen(TargetFile, sw)
            ' The header lines go out first and unchanged, ahead of the coded lines, in file
            ' order.
            fileWriteFilePut(sw, Decoded)
            For n = 0 To intNewLines - 1
                'Write the file
                fileWriteFilePut(sw, strDecoded(n))
            Next

            'Close the file
            fileWriteFileClose(sw)
            lblStatus.Text = ""

            'Set the return
            Finished = True
        End If

' Reached both after writing and after a declined overwrite. The input is always cleared, so a new
' source must be browsed before OK works again.
ClearInput:
        'Clear the user input
        txtSourceFile.Text = ""
        lblTargetFile.Text = ""

        'Disable the OK button
        btnOK.Enabled = False

        'Enable the Cancel button
        btnCancel.Enabled = True

        'Reset the progress bar
        pbrProgressBar.Value = 0

        Return Finished
    End Function

    Private Sub timResize_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timResize.Tick
        'Hide the extra panel
        timResize.Enabled = False
        ' Shows the panel again and restores the caption once the resize delay has elapsed.
        panHidden.Visible = True

        'Restore the form's text
        Me.Text = FORM_CAPTION
    End Sub

    Private Sub panHidden_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panHidden.Click
        'Clear the message
        mdiMain.SetMessage(False, "")

        'Set the focus
        Me.Focus()
    End Sub

    Private Sub panFrame_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panFrame.Click
        'Clear the message
        mdiMain.SetMessage(False, "")

        'Set the focus
        Me.Focus()
    End Sub

    Private Sub lblConversionType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblConversionType.Click
        'Clear the message
        mdiMain.SetMessage(False, "")

        'Set the focus
        Me.Focus()
    End Sub

    Private Sub lblSourceFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSourceFile.Click
        'Clear the message
        mdiMain.SetMessage(False, "")

        'Set the focus
        Me.Focus()
    End Sub

    Private Sub txtSourceFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSourceFile.Click
        'Clear the message
        mdiMain.SetMessage(False, "")

        'Set the focus
        Me.Focus()
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim strFile As String = ""

        'Clear the message
        mdiMain.SetMessage(False, "")

        'Set the focus
        Me.Focus()

        'Get the file name
        With frmHidden.OpenFileDialog
            ' Errors in the steps below are ignored until On Error GoTo 0.
            On Error Resume Next
            'Reference: http://msdn.microsoft.com/en-us/library/microsoft.win32.openfiledialog.aspx
            .Title = lblSourceFile.Text
            Dim DefaultExt As String
            Dim Path As String = System.IO.Path.GetDirectoryName(txtSourceFile.Text)
            Dim FileName As String = System.IO.Path.GetFileNameWithoutExtension(txtSourceFile.Text)
            Dim Ext As String = System.IO.Path.GetExtension(txtSourceFile.Text)
            If Path <> "" Then
                .InitialDirectory = Path
            Else
                .InitialDirectory = APPDATA_PATH
            End If
            If optBin2Txt.Checked Then
                .DefaultExt = ".bin"
                .Filter = "Bin files (*.bin)|*.bin"
                ' This local holds the target extension, the opposite of the dialog's source
                ' extension.
                DefaultExt = ".txt"
            Else
                .DefaultExt = ".txt"
                .Filter = "Text files (*.txt)|*.txt"
                DefaultExt = ".bin"
            End If
            .FilterIndex = 1
            .FileName = System.IO.Path.GetFileName(txtSourceFile.Text)
            .ShowReadOnly = False
            ' Don't allow the user to create a new file because cancel logic would get thorny.
            .CheckPathExists = True
            .CheckFileExists = True
            If .ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            strFile = .FileName
            ' Major version 6 and above is Vista or later, where files under Program Files are not
            ' writable. ProgramW6432 covers the 64-bit Program Files folder when the process runs
            ' as 32-bit.
            If Environment.OSVersion.Version.Major > 5 Then
                'Windows Vista/Windows 7/Windows Server 2008
                If utilGetTopLevelDirectory(strFile) = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) Or utilGetTopLevelDirectory(strFile) = Environment.GetEnvironmentVariable("ProgramW6432") Then
                    MessageBox.Show("The selected file path (" & strFile & ") has been changed because this version of Windows does not allow applications to modify files in the selected folder.", Application.ProductName, MessageBoxButtons.OK)
                    ' APPDATA_PATH is joined without a separator, so it must end with one.
                    strFile = APPDATA_PATH & System.IO.Path.GetFileName(strFile)
                End If
            End If
            txtSourceFile.Text = .FileName
            ' Target keeps the source folder and base name with the other extension. For example,
            ' C:\Data\cfg.bin becomes C:\Data\cfg.txt when decoding.
            lblTargetFile.Text = System.IO.Path.GetDirectoryName(strFile) & pubAppPathDelimiter & System.IO.Path.GetFileNameWithoutExtension(strFile) & DefaultExt
            ' OK is enabled only once a source file has been chosen.
            btnOK.Enabled = True
            ' The redirected folder may not exist yet, so it is created here.
            If Not My.Computer.FileSystem.DirectoryExists(System.IO.Path.GetDirectoryName(strFile)) Then
                My.Computer.FileSystem.CreateDirectory(System.IO.Path.GetDirectoryName(strFile))
            End If
            On Error GoTo 0
        End With
    End Sub

    Private Sub lblLabelTargetFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelTargetFile.Click
        'Clear the message
        mdiMain.SetMessage(False, "")

        'Set the focus
        Me.Focus()
    End Sub

    Private Sub lblTargetFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTargetFile.Click
        'Clear the message
        mdiMain.SetMessage(False, "")

        'Set the focus
        Me.Focus()
    End Sub

    Private Sub lblStatus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblStatus.Click
        'Clear the message
        mdiMain.SetMessage(False, "")

        'Set the focus
        Me.Focus()
    End Sub

    Private Sub pbrProgressBar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbrProgressBar.Click
        'Clear the message
        mdiMain.SetMessage(False, "")

        'Set the focus
        Me.Focus()
    End Sub

#End Region

End Class
