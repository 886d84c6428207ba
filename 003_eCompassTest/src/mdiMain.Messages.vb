' Runs the main MDI window's message panels, its menu-state updates and the menu commands that
' open several tool child forms. SetGPSMessage adds text to a GPS message panel and grows the
' panel to fit, or clears and hides it. Any thread can call it because it re-posts itself to the
' UI thread. Each tool command first hides the general message with SetMessage(False, ""), then
' checks the shared pubForms bit mask for open windows that conflict and names the first one
' found. Otherwise it brings the tool's window forward, or opens it as an MDI child and adds a
' Windows-menu item whose Tag holds the tool's flag and whose Click goes to MenuClick. That menu
' item is then kept in a pubMnuItem_* field, which later calls reuse to check the item.
Partial Public Class mdiMain
    Inherits System.Windows.Forms.Form

    ' ---------------------------------------------------------------------------------
    '   Option to show or hide the basic errors for user
    ' ---------------------------------------------------------------------------------
    Public Sub SetGPSMessage(ByVal ShowValue As Boolean, ByVal TheText As String)
        ' Position of the last line break found in TheText, used to count its lines.
        Dim ReturnedIndex As Integer
        Dim TheLines As Integer
        ' A call from a worker thread is posted to the UI thread with BeginInvoke and this call
        ' returns at once. The posted call runs this same method again on the UI thread, where it
        ' takes the Else branch.
        If Me.InvokeRequired Then
            Dim d As New SetMessageCallback(AddressOf SetGPSMessage)
            Me.BeginInvoke(d, New Object() {ShowValue, TheText})
        Else
            If ShowValue = True Then
                ' A line break goes in only when the label already holds non-blank text, so the
                ' first message has no leading blank line.
                If Trim(Me.lblGPSMessage.Text) <> "" Then Me.lblGPSMessage.Text = Me.lblGPSMessage.Text & vbCrLf
                Me.lblGPSMessage.Text = Me.lblGPSMessage.Text & TheText
                ' TheLines counts the lines in the new text only, not in the whole label, so each
                ' call grows the panel by the height of what it added.
                ReturnedIndex = InStr(1, TheText, vbCrLf)
                TheLines = 1
                ' A line break at the very end of TheText is not counted. For "A" & vbCrLf & "B"
                ' (length 4) the break is at 2, and 2 < 3, so the count is 2. For "A" & vbCrLf
                ' (length 3) the break is at 2, and 2 >= 2, so the count stays 1.
                Do Until ReturnedIndex = 0 Or ReturnedIndex >= (Len(TheText) - 1)
                    TheLines = TheLines + 1
                    ReturnedIndex = InStr((ReturnedIndex + 1), TheText, vbCrLf)
                Loop
                ' The height grows by 9 pixels per line on every call and is never shrunk here.
                ' For example, three calls with two-line texts add 54 pixels to the height the
                ' panel already had.
                Me.panGPSMessage.Height = Me.panGPSMessage.Height + (TheLines * 9)
                ' Keeps the close button 14 pixels above the panel's bottom edge. The label then
                ' fills the space down to the button's top.
                Me.btnGPSClose.Top = Me.panGPSMessage.Height - 14 - Me.btnGPSClose.Height
                Me.lblGPSMessage.Height = Me.btnGPSClose.Top

                Me.panGPSMessage.Visible = ShowValue
            Else
                ' Hiding also clears the text and puts the panel back to 368 by 112, so the next
                ' message starts growing from that size.
                Me.panGPSMessage.Visible = ShowValue

                Me.lblGPSMessage.Text = ""
                Me.panGPSMessage.Width = 368
                Me.panGPSMessage.Height = 112
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only hides the GPS panel. The text and the enlarged size stay until SetGPSMessage is called
    ''' with False, so a later message is added to the old text.
    ''' </summary>
    Private Sub btnGPSClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGPSClose.Click
        Me.panGPSMessage.Visible = False
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.panMessage.Visible = False
    End Sub

    ''' <summary>
    ''' When no child is active, ActiveMdiChild is Nothing and all seven view and window-arrangement
    ''' items are disabled. They are enabled again when a child becomes active.
    ''' </summary>
    Private Sub mdiMain_MdiChildActivate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.MdiChildActivate
        mnuViewClose.Enabled = ActiveMdiChild IsNot Nothing
        mnuViewRestore.Enabled = ActiveMdiChild IsNot Nothing
        mnuWindowsCloseAll.Enabled = ActiveMdiChild IsNot Nothing
        mnuWindowsCascade.Enabled = ActiveMdiChild IsNot Nothing
        mnuWindowsTileVertical.Enabled = ActiveMdiChild IsNot Nothing
        mnuWindowsTileHorizontal.Enabled = ActiveMdiChild IsNot Nothing
        mnuWindowsArrangeIcons.Enabled = ActiveMdiChild IsNot Nothing
    End Sub

    ''' <summary>
    ''' Centres the general message panel on the form's outer size, but only while it is shown. With
    ''' a form width of 800 and a panel width of 368, Left becomes 400 - 184 = 216.
    ''' </summary>
    Private Sub mdiMain_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        If Me.panMessage.Visible = True Then
            Me.panMessage.Left = (Me.Width / 2) - (Me.panMessage.Width / 2)
            Me.panMessage.Top = (Me.Height / 2) - (Me.panMessage.Height / 2)
        End If
    End Sub

    ''' <summary>
    ''' Clicking the panel itself, its label or its close button all hide the general message.
    ''' </summary>
    Private Sub panMessage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panMessage.Click
        Me.panMessage.Visible = False
    End Sub

    Private Sub lblMessage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMessage.Click
        Me.panMessage.Visible = False
    End Sub

    ''' <summary>
    ''' Opens the Restore Compass Settings window unless a conflicting window is open.
    ''' </summary>
    Private Sub mnuToolsRestoreSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsRestoreSettings.Click
        SetMessage(False, "")

        ' Each test checks one bit of pubForms. Only the first open window in this order is named,
        ' and nothing is opened.
        If (pubForms And FORM_COMPASS) = FORM_COMPASS Then
            MessageBox.Show("Please close the Attitude Display before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_CREATEMESSAGE) = FORM_CREATEMESSAGE Then
            MessageBox.Show("Please close the Create Message dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_ZIP) = FORM_ZIP Then
            MessageBox.Show("Please close the Zip Files dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_SETTINGS) = FORM_SETTINGS Then
            MessageBox.Show("Please close the Settings dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_EXTENDEDPROPERTIES) = FORM_EXTENDEDPROPERTIES Then
            MessageBox.Show("Please close the Extended Properties dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_EXTERNAL) = FORM_EXTERNAL Then
            MessageBox.Show("Please close the Magnetic Calibration dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_REMOTEMAGCAL) = FORM_REMOTEMAGCAL Then
            MessageBox.Show("Please close the " & frmRemoteMagCal.Text & " dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_VREF) = FORM_VREF Then
            MessageBox.Show("Please close the Vertical Reference dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_SAVE) = FORM_SAVE Then
            MsgBox("Please close the Save Compass Settings dialog before continuing.", MsgBoxStyle.Exclamation, Application.ProductName)
        ElseIf (pubForms And FORM_RESETMAGCAL) = FORM_RESETMAGCAL Then
            MessageBox.Show("Please close the Reset Magnetic Calibration dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_EXTERNAL) = FORM_EXTERNAL Then
            MessageBox.Show("Please close the External Calibration dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_ONBOARD) = FORM_ONBOARD Then
            MessageBox.Show("Please close the Onboard Calibration dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_ORIENT) = FORM_ORIENT Then
            MessageBox.Show("Please close the Compass Orientation dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            ' The Restore bit already set means the window is open, so it is only shown and
            ' focused and no second menu item is added.
            If (pubForms And FORM_RESTORE) = FORM_RESTORE Then
                frmRestore.Show()
                frmRestore.Focus()
            Else
                ' The wait cursor covers the time the child form takes to load and show.
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                frmRestore.MdiParent = Me
                frmRestore.Show()

                Me.mnuWindowsSep2.Visible = True
                ' The new Windows-menu item is kept in pubMnuItem_Restore. Its Tag holds the
                ' FORM_RESTORE flag so that MenuClick can tell which window the item belongs to.
                pubMnuItem_Restore = Me.mnuWindows.DropDownItems.Add(frmRestore.FORM_CAPTION)
                pubMnuItem_Restore.Tag = FORM_RESTORE
                AddHandler pubMnuItem_Restore.Click, AddressOf MenuClick
            End If

            ' This runs in both branches. When the window is already open, it uses the item stored
            ' the first time the window was opened.
            pubMnuItem_Restore.Checked = True

            ' A minimised child is restored so that the user can see the window they asked for.
            If frmRestore.WindowState = FormWindowState.Minimized Then frmRestore.WindowState = FormWindowState.Normal
        End If
    End Sub

    Private Sub mnuHelpIndex_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelpIndex.Click
        ' Opens the help file named by the HelpProvider component on its Index tab.
        Help.ShowHelp(Me, HelpProvider.HelpNamespace, HelpNavigator.Index)
    End Sub

    Private Sub mnuHelpSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelpSearch.Click
        ' Opens the same help file on its search tab with an empty search string.
        Help.ShowHelp(Me, Me.HelpProvider.HelpNamespace, HelpNavigator.Find, String.Empty)
    End Sub

    ''' <summary>
    ''' After the form is first shown, IMU mode opens the IMU view by raising its menu item's Click,
    ''' as if the user chose it. Otherwise ShowIDString is called.
    ''' </summary>
    Private Sub mdiMain_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        If pubCnmea.IsIMUmode = True Then
            mnuViewIMU.PerformClick()
        Else
            ShowIDString()
        End If
    End Sub

    ''' <summary>
    ''' Opens the Zip Files window. FORM_COMPASS is not in this conflict list, so the Attitude
    ''' Display may stay open.
    ''' </summary>
    Private Sub mnuToolsZip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsZip.Click
        SetMessage(False, "")

        ' The conflict tests run in this order, and only the first window found is named.
        If (pubForms And FORM_CREATEMESSAGE) = FORM_CREATEMESSAGE Then
            MessageBox.Show("Please close the Create Message dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_SETTINGS) = FORM_SETTINGS Then
            MessageBox.Show("Please close the Settings dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_EXTENDEDPROPERTIES) = FORM_EXTENDEDPROPERTIES Then
            MessageBox.Show("Please close the Extended Properties dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_VREF) = FORM_VREF Then
            MessageBox.Show("Please close the Vertical Reference dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_RESETMAGCAL) = FORM_RESETMAGCAL Then
            MessageBox.Show("Please close the Reset Magnetic Calibration dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_SAVE) = FORM_SAVE Then
            MsgBox("Please close the Save Compass Settings dialog before continuing.", MsgBoxStyle.Exclamation, Application.ProductName)
        ElseIf (pubForms And FORM_RESTORE) = FORM_RESTORE Then
            MsgBox("Please close the Restore Compass Settings dialog before continuing.", MsgBoxStyle.Exclamation, Application.ProductName)
        ElseIf (pubForms And FORM_EXTERNAL) = FORM_EXTERNAL Then
            MessageBox.Show("Please close the External Calibration dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_REMOTEMAGCAL) = FORM_REMOTEMAGCAL Then
            MessageBox.Show("Please close the " & frmRemoteMagCal.Text & " dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_ONBOARD) = FORM_ONBOARD Then
            MessageBox.Show("Please close the Onboard Calibration dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_ORIENT) = FORM_ORIENT Then
            MessageBox.Show("Please close the Compass Orientation dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            ' The Zip window is already open, so it is shown and focused instead of being opened
            ' again.
            If (pubForms And FORM_ZIP) = FORM_ZIP Then
                frmZip.Show()
                frmZip.Focus()
            Else
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                frmZip.MdiParent = Me
                frmZip.Show()

                Me.mnuWindowsSep2.Visible = True
                ' The item is stored in pubMnuItem_Zip so that later calls can check it.
                pubMnuItem_Zip = Me.mnuWindows.DropDownItems.Add(frmZip.FORM_CAPTION)
                pubMnuItem_Zip.Tag = FORM_ZIP
                AddHandler pubMnuItem_Zip.Click, AddressOf MenuClick
            End If
            ' Marks the Zip window's menu item as checked, whether it was just added or added
            ' earlier.
            pubMnuItem_Zip.Checked = True

            If frmZip.WindowState = FormWindowState.Minimized Then frmZip.WindowState = FormWindowState.Normal
        End If
    End Sub

    Private Sub mnuViewBNR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewBNR.Click
        SetMessage(False, "")

        ' There are no conflict checks for this window. Both the open test and the menu Tag use
        ' FORM_BNR, and they must stay the same value for MenuClick and this test to
        ' agree.
        If (pubForms And FORM_BNR) = FORM_BNR Then
            frmBNR.Show()
            frmBNR.Activate()
        Else
            ' The BNR window is opened as an MDI child and its Windows-menu item is created once.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            frmBNR.MdiParent = Me
            frmBNR.Show()

            Me.mnuWindowsSep2.Visible = True
            pubMnuItem_BNR = Me.mnuWindows.DropDownItems.Add(frmBNR.FORM_CAPTION)
            pubMnuItem_BNR.Tag = FORM_BNR
            AddHandler pubMnuItem_BNR.Click, AddressOf MenuClick
        End If
        ' In the already-open branch, this relies on the item stored in pubMnuItem_BNR when the
        ' window was first opened.
        pubMnuItem_BNR.Checked = True

        If frmBNR.WindowState = FormWindowState.Minimized Then frmBNR.WindowState = FormWindowState.Normal
    End Sub

    ''' <summary>
    ''' Opens the Create Message window. The Zip conflict check reports the open Zip window by name.
    ''' </summary>
    Private Sub mnuToolsCreate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsCreate.Click
        SetMessage(False, "")

        If (pubForms And FORM_COMPASS) = FORM_COMPASS Then
            MessageBox.Show("Please close the Attitude Display before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_ZIP) = FORM_ZIP Then
            MessageBox.Show("Please close the Zip Files dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_EXTENDEDPROPERTIES) = FORM_EXTENDEDPROPERTIES Then
            ' The Extended Properties flag is reported here as the Extended Settings dialog.
            MessageBox.Show("Please close the Extended Settings dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_EXTERNAL) = FORM_EXTERNAL Then
            MessageBox.Show("Please close the Magnetic Calibration dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_REMOTEMAGCAL) = FORM_REMOTEMAGCAL Then
            MessageBox.Show("Please close the " & frmRemoteMagCal.Text & " dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_RESETMAGCAL) = FORM_RESETMAGCAL Then
            MessageBox.Show("Please close the Reset Magnetic Calibration dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_SAVE) = FORM_SAVE Then
            MsgBox("Please close the Save Compass Settings dialog before continuing.", MsgBoxStyle.Exclamation, Application.ProductName)
        ElseIf (pubForms And FORM_RESTORE) = FORM_RESTORE Then
            MessageBox.Show("Please close the Restore Compass Settings dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_SETTINGS) = FORM_SETTINGS Then
            MessageBox.Show("Please close the Settings dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_VREF) = FORM_VREF Then
            MessageBox.Show("Please close the Vertical Reference dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_ORIENT) = FORM_ORIENT Then
            MessageBox.Show("Please close the Compass Orientation dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            ' An already open Create Message window is shown again, without a second menu item.
            If (pubForms And FORM_CREATEMESSAGE) = FORM_CREATEMESSAGE Then
                frmCreate.Show()
            Else
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                frmCreate.MdiParent = Me
                frmCreate.Show()

                Me.mnuWindowsSep2.Visible = True
                ' The item keeps FORM_CREATEMESSAGE in its Tag so that MenuClick can find this
                ' window.
                pubMnuItem_CreateMessage = Me.mnuWindows.DropDownItems.Add(frmCreate.FORM_CAPTION)
                pubMnuItem_CreateMessage.Tag = FORM_CREATEMESSAGE
                AddHandler pubMnuItem_CreateMessage.Click, AddressOf MenuClick
            End If

            ' Marks the Create Message window's menu item as checked, in both branches.
            pubMnuItem_CreateMessage.Checked = True

            If frmCreate.WindowState = FormWindowState.Minimized Then frmCreate.WindowState = FormWindowState.Normal
        End If
    End Sub

    ''' <summary>
    ''' The menu handler only forwards to the public method, so other code can open the orientation
    ''' tool without a menu click.
    ''' </summary>
    Private Sub mnuToolsOrientation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsOrientation.Click
        mnuToolsOrientationClick()
    End Sub

    Public Sub mnuToolsOrientationClick()
        SetMessage(False, "")

        ' Both the Attitude Display and this tool can be open at the same time, because frmCompass
        ' is not checked.
        If (pubForms And FORM_CREATEMESSAGE) = FORM_CREATEMESSAGE Then
            MessageBox.Show("Please close the Create Message dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_ZIP) = FORM_ZIP Then
            MessageBox.Show("Please close the Zip Files dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_SETTINGS) = FORM_SETTINGS Then
            MessageBox.Show("Please close the Settings dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_EXTENDEDPROPERTIES) = FORM_EXTENDEDPROPERTIES Then
            MessageBox.Show("Please close the Extended Properties dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_EXTERNAL) = FORM_EXTERNAL Then
            MessageBox.Show("Please close the Magnetic Calibration dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_REMOTEMAGCAL) = FORM_REMOTEMAGCAL Then
            MessageBox.Show("Please close the " & frmRemoteMagCal.Text & " dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_VREF) = FORM_VREF Then
            MessageBox.Show("Please close the Vertical Reference dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_RESETMAGCAL) = FORM_RESETMAGCAL Then
            MessageBox.Show("Please close the Reset Magnetic Calibration dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_EXTERNAL) = FORM_EXTERNAL Then
            MessageBox.Show("Please close the External Calibration dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_ONBOARD) = FORM_ONBOARD Then
            MessageBox.Show("Please close the Onboard Calibration dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (pubForms And FORM_SAVE) = FORM_SAVE Then
            MsgBox("Please close the Save Compass Settings dialog before continuing.", MsgBoxStyle.Exclamation, Application.ProductName)
        ElseIf (pubForms And FORM_RESTORE) = FORM_RESTORE Then
            MessageBox.Show("Please close the Restore Compass Settings dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else

            ' An already open orientation window is only shown and focused again.
            If (pubForms And FORM_ORIENT) = FORM_ORIENT Then
                frmOrient.Show()
                frmOrient.Focus()
            Else
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                frmOrient.MdiParent = Me
                frmOrient.Show()

                Me.mnuWindowsSep2.Visible = True
                ' The new item is stored in pubMnuItem_Orient, which the line after the If relies
                ' on when the window is already open.
                pubMnuItem_Orient = Me.mnuWindows.DropDownItems.Add(frmOrient.FORM_CAPTION)
                pubMnuItem_Orient.Tag = FORM_ORIENT
                AddHandler pubMnuItem_Orient.Click, AddressOf MenuClick
            End If
            pubMnuItem_Orient.Checked = True

            ' A minimised orientation window is restored to normal size so that it is visible.
            If frmOrient.WindowState = FormWindowState.Minimized Then frmOrient.WindowState = FormWindowState.Normal
        End If
    End Sub

End Class
