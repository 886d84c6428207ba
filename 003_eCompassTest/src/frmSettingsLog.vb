#Region " Imports statements "

Option Strict On
Option Explicit On

Imports Microsoft.VisualBasic.ControlChars

#End Region

Public Class frmSettingsLog

#Region " Constants "

    Public Const FORM_CAPTION As String = "Settings Log File"
    ''' <summary>
    ''' Together with ORIGINAL_WIDTH this is the size RestoreForm sets. Width and Height include the
    ''' border, so they are larger than the designer ClientSize of 599 x 298.
    ''' </summary>
    Public Const ORIGINAL_HEIGHT As Integer = 343
    Public Const ORIGINAL_WIDTH As Integer = 617

#End Region

#Region " Class-level variables "

    ''' <summary>
    ''' SetHorizontalExtent measures only this string, not the list items, so it must be kept in
    ''' step with lstLog. Both clear paths reset it to empty together with the items.
    ''' </summary>
    Public frmLongestLine As String = ""

#End Region

#Region " Methods "

    Public Sub RestoreForm()
        '********
        '******** Procedure: RestoreForm
        '******** Purpose: Restore default dimensions.
        '********
        With Me
            .Width = ORIGINAL_WIDTH
            .Height = ORIGINAL_HEIGHT
            ' Centers the form in the MDI client area using integer division. For example, a
            ' client width of 1000 gives (1000 - 617) \ 2 = 191.
            .Left = (mdiMain.ClientSize.Width - ORIGINAL_WIDTH) \ 2
            ' Top centers only in the space left after the menu strip, tool strip and status panel
            ' are taken off.
            .Top = (mdiMain.ClientSize.Height - mdiMain.MenuStrip.Height - mdiMain.ToolStrip.Height _
                    - mdiMain.panStatus.Height - ORIGINAL_HEIGHT) \ 2
        End With
    End Sub
#End Region

#Region " Event procedures "

    Private Sub frmSettingsLog_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        '********
        '******** Procedure: frmSettingsLog_Activated
        '******** Purpose: Show form has been activated.
        '********
        If Not IsNothing(pubMnuItem_SettingsLog) Then pubMnuItem_SettingsLog.Checked = True
    End Sub

    Private Sub frmSettingsLog_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        '********
        '******** Procedure: frmSettingsLog_Click
        '******** Purpose: Clear any status bar message.
        '********
        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub frmSettingsLog_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        '********
        '******** Procedure: frmSettingsLog_Deactivate
        '******** Purpose: Show form is not active.
        '********
        If Not IsNothing(pubMnuItem_SettingsLog) Then pubMnuItem_SettingsLog.Checked = False
    End Sub

    ''' <summary>
    ''' Clears the same 256 bit that Load sets, which matches this form's Tag.
    ''' </summary>
    Private Sub frmSettingsLog_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        '********
        '******** Procedure: frmSettingsLog_FormClosed
        '******** Purpose: Show form is closed.
        '********
        pubForms = pubForms And Not FORM_SETTINGSLOG
    End Sub

    ''' <summary>
    ''' On every close, this detaches and removes the Windows menu item and saves the font size and
    ''' window state.
    ''' </summary>
    Private Sub frmSettingsLog_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        '********
        '******** Procedure: frmSettingsLog_FormClosing
        '******** Purpose: Save the form's settings.
        '********
        If Not IsNothing(pubMnuItem_SettingsLog) Then RemoveHandler pubMnuItem_SettingsLog.Click, AddressOf MenuClick
        mdiMain.mnuWindows.DropDownItems.Remove(pubMnuItem_SettingsLog)
        mdiMain.mnuWindowsSep2.Visible = (mdiMain.mnuWindows.DropDownItems.Count > 7)
        pubXmlApplicationNode.Item("SettingsLogFontSize").InnerText = CStr(lstLog.Font.Size)
        ' The window state is saved before it is forced back to Normal below, so the stored value
        ' is the one the user had.
        pubXmlApplicationNode.Item("SettingsLogWindowState").InnerText = CStr(CInt(Me.WindowState))
        pubXmlFile.Save(pubXmlFileName)
        ' The form is hidden and messages are pumped first, so the switch back to Normal is not
        ' seen on screen.
        Me.Visible = False
        System.Windows.Forms.Application.DoEvents()
        Me.WindowState = FormWindowState.Normal
        ' A user close is cancelled and the form is only hidden, so this instance lives on. Any
        ' other close reason lets the form close.
        If e.CloseReason = CloseReason.UserClosing Then
            Me.Hide()
            e.Cancel = True
        End If
    End Sub

    Private Sub frmSettingsLog_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        '********
        '******** Procedure: frmSettingsLog_GotFocus
        '******** Purpose: Show form has the focus.
        '********
        If Not IsNothing(pubMnuItem_SettingsLog) Then pubMnuItem_SettingsLog.Checked = True
    End Sub

    Private Sub frmSettingsLog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '********
        '******** Procedure: frmSettingsLog_Load
        '******** Purpose: Show the form.
        '********
        Const SETTINGS_LOG_FONT_SIZE As String = "SettingsLogFontSize"
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint, True)
        ' The form stays hidden until the saved font and scroll extent have been applied.
        Me.Visible = False           'Don't show the form yet.
        Me.Icon = frmSplash.Icon
        pubForms = pubForms Or FORM_SETTINGSLOG
        Me.MdiParent = mdiMain
        Me.HelpProvider.HelpNamespace = frmHidden.HelpProvider.HelpNamespace
        Dim settingsLogFileFontSize As String = pubXmlApplicationNode.Item(SETTINGS_LOG_FONT_SIZE).InnerText
        ' An empty or non-numeric saved size keeps the designer font of 7.8.
        If IsNumeric(settingsLogFileFontSize) Then
            lstLog.Font = New Font(lstLog.Font.Name, CSng(Val(settingsLogFileFontSize)))
        End If
        ' This is a quick way to get the list box HorziontalExtent set correctly.
        mnuFontSizeUp.PerformClick()
        ' Both clicks call SetHorizontalExtent. A whole saved size survives the round trip (10 ->
        ' 11 -> 10), but a fractional one drops (7.8 -> 8 -> 7).
        mnuFontSizeDown.PerformClick()
        Me.Visible = True
        RestoreForm()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub lstLog_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        '********
        '******** Procedure: lstLog_Click
        '******** Purpose: Clear any status bar message.
        '********
        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub mnuCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        '********
        '******** Procedure: mnuCopy_Click
        '******** Calls: utilCopyListBoxToClipboard
        '******** Purpose: Copy the current messages to the clipboard.
        '********
        utilCopyListBoxToClipboard(lstLog)
    End Sub

    Private Sub NetResize_AfterFormResize() Handles NetResize.AfterFormResize
        '********
        '******** Procedure: NetResize_AfterFormResize
        '******** Calls: SetHorizontalExtent
        '******** Purpose: Make sure the horizontal extent is set properly.
        '********
        SetHorizontalExtent()
    End Sub

    Private Sub mnuForm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuForm.Click
        '********
        '******** Procedure: mnuForm_Click
        '******** Purpose: Clear any status bar message.
        '********
        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Public Sub SetHorizontalExtent()
        '********
        '******** Procedure: SetHorizontalExtent
        '******** Purpose: Set the horizontal extent to the number of pixels of the longest line.
        '********
        If lstLog.Items.Count <= 0 Then Exit Sub
        Dim gr As Graphics
        gr = lstLog.CreateGraphics
        ' The extent is the measured width plus 200 pixels. A 400-pixel line gives 600. With no
        ' items, the previous extent is left as it is.
        Dim lstSize As Integer = CInt(gr.MeasureString(frmLongestLine, lstLog.Font).Width)
        ' Add a little to the largest size so the longest line is
        ' not right at the right edge of the list box.
        lstSize = lstSize + 200
        lstLog.HorizontalExtent = lstSize
        gr.Dispose()
    End Sub
#End Region

#Region " Event procedures for menu items "

    Private Sub mnuOptionsNewLogFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditNewLogFile.Click
        '********
        '******** Procedure: mnuOptionsNewLogFile_Click
        '******** Purpose: Open a new settings log file.
        '********
        Dim msg As String = ""
        mdiMain.SetMessage(False, "")
        Me.Focus()
        msg = "Are you sure that you want to close the current settings log file and open a new one?"
        ' Button2 makes No the default answer here. Clearing the display uses Button1, so Yes is
        ' its default.
        pubDialogRes = MessageBox.Show(msg, Application.ProductName, _
                                        MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                                        MessageBoxDefaultButton.Button2)
        If pubDialogRes = System.Windows.Forms.DialogResult.Yes Then
            ' The current file is closed before the display is emptied and the new file is opened.
            pubSettingsLog.CloseFile()
            lstLog.Items.Clear()
            frmLongestLine = ""
            pubSettingsLog.OpenFile(True)
            ToolTip.SetToolTip(Me, "Contents of current settings log file:  " & pubSettingsLog.FileName)
        End If
    End Sub

    Private Sub mnuOptionsCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditCopy.Click
        '********
        '******** Procedure: mnuOptionsCopy_Click
        '******** Calls: utilCopyListBoxToClipboard
        '******** Purpose: Copy the current messages to the clipboard.
        '********
        utilCopyListBoxToClipboard(lstLog)
    End Sub

    Private Sub mnuFontSizeUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFontSizeUp.Click
        '********
        '******** Procedure: mnuFontSizeUp_Click
        '******** Purpose: Make the font size larger.
        '********
        Dim index As Integer = lstLog.SelectedIndex
        If lstLog.Font.Size < Single.MaxValue Then
            ' The size is truncated before one is added, so 7.8 becomes 8, not 8.8.
            lstLog.Font = New Font(lstLog.Font.Name, CSng(Decimal.Add(Decimal.Truncate(CDec(lstLog.Font.Size)), 1D)))
        End If
        ' The selection index saved before the font change is set again. When nothing was
        ' selected, the saved value is -1.
        lstLog.SelectedIndex = index
        SetHorizontalExtent()
    End Sub

    Private Sub mnuFontSizeDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFontSizeDown.Click
        '********
        '******** Procedure: mnuFontSizeDown_Click
        '******** Purpose: Make the font size smaller.
        '********
        Dim index As Integer = lstLog.SelectedIndex
        If lstLog.Font.Size >= 1.1 Then ' Minimum font size is one.
            ' The size is truncated before one is subtracted, so 7.8 becomes 6.
            lstLog.Font = New Font(lstLog.Font.Name, CSng(Decimal.Subtract(Decimal.Truncate(CDec(lstLog.Font.Size)), 1D)))
        End If
        lstLog.SelectedIndex = index
        SetHorizontalExtent()
    End Sub

    Private Sub mnuFontSizeDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFontSizeDefault.Click
        '********
        '******** Procedure: mnuFontSizeDefault_Click
        '******** Purpose: Make the font size default.
        '********
        Dim index As Integer = lstLog.SelectedIndex
        ' Use software default.
        lstLog.Font = New Font(lstLog.Font.Name, Control.DefaultFont.Size)
        lstLog.SelectedIndex = index
        SetHorizontalExtent()
    End Sub

    Private Sub mnuOptionsClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditClear.Click
        '********
        '******** Procedure: mnuOptionsClear_Click
        '******** Purpose: Clear the settings log display.
        '********
        mdiMain.SetMessage(False, "")
        Me.Focus()
        Dim msg As String = "Are you sure that you want to clear the setting log display?" & vbNewLine & vbNewLine & _
                "The settings log file will NOT be cleared."
        pubDialogRes = MessageBox.Show(msg, Application.ProductName, _
                                        MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                                        MessageBoxDefaultButton.Button1)
        If pubDialogRes = System.Windows.Forms.DialogResult.Yes Then
            ' Only the display and frmLongestLine are reset. The log file itself is left
            ' untouched.
            lstLog.Items.Clear()
            frmLongestLine = ""
        End If
    End Sub

    Private Sub frmSettingsLog_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        NetResize.Refresh()
    End Sub

#End Region

End Class
