' Handles the main window's Tools, Help, View and Windows menu commands, the toolbar connect
' button and the message panel. pubForms holds one bit per open child form. Most Tools commands
' first hide the message panel. They then refuse to continue while a conflicting dialog's bit is
' set; otherwise they either bring an open child forward or make it an MDI child with a new
' Windows menu entry. The Tag given to that entry is the value mnuViewRestore_Click later matches
' to call the child's own RestoreForm. Connecting runs the intro dialog with reset notices
' suppressed through pubSkipResetMsg. SetMessage may be called from any thread and moves its work
' onto the UI thread.
Option Explicit On

Partial Public Class mdiMain
    Inherits System.Windows.Forms.Form

#Region " Event Handlers "

    Private Sub mnuToolsResetMag_Click(ByVal sender As System.Object, _
                                       ByVal e As System.EventArgs) _
                                       Handles mnuToolsResetMag.Click

        ' Hides and empties the message panel first, so an old notice does not stay over the
        ' window being opened.
        SetMessage(False, "")

        ' Each check tests one bit of pubForms. While any listed dialog is open, the user is told
        ' which one to close and nothing else changes.
        If (pubForms And FORM_CREATEMESSAGE) = FORM_CREATEMESSAGE Then
            MessageBox.Show("Please close the Create Message dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If (pubForms And FORM_ZIP) = FORM_ZIP Then
            MessageBox.Show("Please close the Zip Files dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If (pubForms And FORM_SETTINGS) = FORM_SETTINGS Then
            MessageBox.Show("Please close the Settings dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If (pubForms And FORM_REMOTEMAGCAL) = FORM_REMOTEMAGCAL Then
            ' The caption comes from the form itself, so the message uses whatever title
            ' frmRemoteMagCal currently shows.
            MessageBox.Show("Please close the " & frmRemoteMagCal.Text & " dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If (pubForms And FORM_ONBOARD) = FORM_ONBOARD Then
            MessageBox.Show("Please close the Onboard Calibration dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If (pubForms And FORM_EXTENDEDPROPERTIES) = FORM_EXTENDEDPROPERTIES Then
            MessageBox.Show("Please close the Extended Properties dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If (pubForms And FORM_EXTERNAL) = FORM_EXTERNAL Then
            MessageBox.Show("Please close the Magnetic Calibration dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If (pubForms And FORM_VREF) = FORM_VREF Then
            MessageBox.Show("Please close the Vertical Reference dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If (pubForms And FORM_SAVE) = FORM_SAVE Then
            MsgBox("Please close the Save Compass Settings dialog before continuing.", _
                   MsgBoxStyle.Exclamation, Application.ProductName)
            Exit Sub
        End If

        If (pubForms And FORM_ORIENT) = FORM_ORIENT Then
            MessageBox.Show("Please close the Compass Orientation dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' An open form is only brought forward. Otherwise it becomes an MDI child of this window
        ' and gets its own entry in the Windows menu.
        If (pubForms And FORM_RESETMAGCAL) = FORM_RESETMAGCAL Then
            frmResetMagCal.Show()
            frmResetMagCal.Focus()
        Else
            Cursor.Current = Cursors.WaitCursor
            frmResetMagCal.MdiParent = Me
            frmResetMagCal.Show()
            mnuWindowsSep2.Visible = True
            ' The entry is kept in pubMnuItem_ResetMagCal for later use. Its Tag 16384 is the
            ' value mnuViewRestore_Click matches to call frmResetMagCal.RestoreForm, and MenuClick
            ' handles clicks on it.
            pubMnuItem_ResetMagCal = mnuWindows.DropDownItems.Add(frmResetMagCal.FORM_CAPTION)
            pubMnuItem_ResetMagCal.Tag = 16384
            AddHandler pubMnuItem_ResetMagCal.Click, AddressOf MenuClick
        End If
        ' Runs on both paths. When the form was already open, it relies on the menu item stored
        ' when the form was first opened.
        pubMnuItem_ResetMagCal.Checked = True
        ' A minimized child is returned to normal size so the user actually sees it.
        If frmResetMagCal.WindowState = FormWindowState.Minimized Then
            frmResetMagCal.WindowState = FormWindowState.Normal
        End If
    End Sub

    Private Sub mnuToolsReset_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles mnuToolsReset.Click

        SetMessage(False, "")

        ' Resets the unit being used
        comResetUnit()

    End Sub

    Private Sub mnuToolsMode_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) _
                                   Handles mnuToolsMode.Click

        SetMessage(False, "")

        ' pubSkipClick is raised while code changes menu state itself, and such clicks are ignored
        ' here.
        If pubSkipClick Then Exit Sub

        ' Switches between sample (strobe) mode, shown checked, and run mode.
        Dim newMode As Integer = MODE_RUN
        ' Example: if the unit is in run mode the target is MODE_STROBE; from any other mode the
        ' target is MODE_RUN.
        If pubUnits.OperatingMode = MODE_RUN Then newMode = MODE_STROBE
        ' The stored mode changes only when comSetMode reports success, so a failed command leaves
        ' pubUnits.OperatingMode as it was.
        If comSetMode(newMode, 0, True) Then pubUnits.OperatingMode = newMode

        ' The check mark and the icons follow pubUnits.OperatingMode.
        If pubCnmea.IsIMUmode Then mainEnableDisableForIMU() Else mainEnableDisableForUnit()
        If (pubForms And FORM_COMPASS) = FORM_COMPASS Then frmCompass.SetQueryTimer()
        updRates()

    End Sub

    Private Sub mnuToolsRecord_Click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) _
                                     Handles mnuToolsRecord.Click

        SetMessage(False, "")

        If pubSkipClick Then Exit Sub
        ' The check mark is flipped by hand and then decides whether recording is started or
        ' stopped.
        mnuToolsRecord.Checked = Not mnuToolsRecord.Checked
        If mnuToolsRecord.Checked Then
            comRecordOn()
            ' comRecordOn reports through pubRecord.Status. If recording did not start, the check
            ' mark is put back while pubSkipClick is raised, and the handler leaves before any
            ' other form or icon is touched.
            If Not pubRecord.Status Then
                pubSkipClick = True
                mnuToolsRecord.Checked = False
                pubSkipClick = False
                Exit Sub
            End If
        Else
            comRecordOff()
        End If

        ' Change the record button on the settings form
        '-----------------------------------------------
        If (pubForms And FORM_SETTINGS) = FORM_SETTINGS Then
            ' pubSkipClick stays raised while the Settings form's record button is relabelled, so
            ' handlers that test it do not react to this change.
            pubSkipClick = True
            If pubRecord.Status Then
                frmSettings.btnRecord.Text = "Stop Record"
                frmSettings.btnRecord.Image = frmHidden.picRecStop.Image
            Else
                frmSettings.btnRecord.Text = "Start Record"
                frmSettings.btnRecord.Image = frmHidden.picRecStart.Image
            End If
            pubSkipClick = False

            frmSettings.EnableDisableRecordEntries()
        End If

        ' Open Options, BIN and BNR forms are told the new record state. BIN and BNR receive Not
        ' pubRecord.Status, which is True only when recording is off.
        If (pubForms And FORM_OPTIONS) = FORM_OPTIONS Then frmOptions.EnableDisableForRecord()

        If (pubForms And FORM_BIN) = FORM_BIN Then frmBIN.HandleCheckboxes(Not pubRecord.Status)

        If (pubForms And FORM_BNR) = FORM_BNR Then frmBNR.HandleCheckboxes(Not pubRecord.Status)

        ' Toolbar and menu icons are copied from picture boxes on frmHidden to match the final
        ' check state.
        If mnuToolsRecord.Checked Then
            tsbRecord.Image = frmHidden.picRecOnInactive.Image
            mnuToolsRecord.Image = frmHidden.picSmallRecOn.Image
        Else
            tsbRecord.Image = frmHidden.picRecOffInactive.Image
            mnuToolsRecord.Image = frmHidden.picSmallRecOff.Image
        End If
    End Sub

    Private Sub mnuToolsConnect_Click(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) _
                                      Handles mnuToolsConnect.Click

        SetMessage(False, "")

        ' Connecting is refused while the Attitude Display or any of the dialogs below is open.
        ' This list is longer than the lists guarding the other Tools commands.
        If (pubForms And FORM_COMPASS) = FORM_COMPASS Then
            MessageBox.Show("Please close the Attitude Display before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If (pubForms And FORM_CREATEMESSAGE) = FORM_CREATEMESSAGE Then
            MessageBox.Show("Please close the Create Message dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If (pubForms And FORM_ZIP) = FORM_ZIP Then
            MessageBox.Show("Please close the Zip Files dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If (pubForms And FORM_EXTENDEDPROPERTIES) = FORM_EXTENDEDPROPERTIES Then
            MessageBox.Show("Please close the Extended Settings dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If (pubForms And FORM_EXTERNAL) = FORM_EXTERNAL Then
            MessageBox.Show("Please close the Magnetic Calibration dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If (pubForms And FORM_REMOTEMAGCAL) = FORM_REMOTEMAGCAL Then
            MessageBox.Show("Please close the " & frmRemoteMagCal.Text & " dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If (pubForms And FORM_RESETMAGCAL) = FORM_RESETMAGCAL Then
            MessageBox.Show("Please close the Reset Magnetic Calibration dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If (pubForms And FORM_SAVE) = FORM_SAVE Then
            MsgBox("Please close the Save Compass Settings dialog before continuing.", _
                   MsgBoxStyle.Exclamation, Application.ProductName)
            Exit Sub
        End If

        If (pubForms And FORM_RESTORE) = FORM_RESTORE Then
            MessageBox.Show("Please close the Restore Compass Settings dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If (pubForms And FORM_SETTINGS) = FORM_SETTINGS Then
            MessageBox.Show("Please close the Settings dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If (pubForms And FORM_VREF) = FORM_VREF Then
            MessageBox.Show("Please close the Vertical Reference dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If (pubForms And FORM_ORIENT) = FORM_ORIENT Then
            MessageBox.Show("Please close the Compass Orientation dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' While this flag is set, CompassWasReset does not show its reset notice, so resets during
        ' the connect dialog are not reported.
        pubSkipResetMsg = True

        frmIntro.ShowDialog()
        ' The intro dialog reports through pubRes; any non-zero value counts as a successful
        ' connection.
        Dim boResult As Boolean = pubRes <> 0

        ' Pending window messages are processed before the flag is cleared, so work queued during
        ' the connection is still handled under suppression.
        Application.DoEvents()

        pubSkipResetMsg = False

        ' VB And evaluates both sides. Controls are reconfigured only when the unit is valid and
        ' the dialog succeeded.
        If pubUnits.Valid And boResult Then

            ' An IMU unit opens the IMU view through its own menu item. A compass instead shows
            ' its ID string, closes any open IMU window and enables the compass controls.
            If pubCnmea.IsIMUmode Then
                ' Gyro unit
                mnuViewIMU.PerformClick()
                mainEnableDisableForIMU()
            Else
                ShowIDString()
                If (pubForms And FORM_IMU) = FORM_IMU Then frmIMU.Close()
                mainEnableDisableForUnit()
            End If
        End If
    End Sub

    Private Sub mnuToolsOptions_Click(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) _
                                      Handles mnuToolsOptions.Click

        SetMessage(False, "")

        ' Opens the options form
        If (pubForms And FORM_OPTIONS) = FORM_OPTIONS Then
            frmOptions.Show()
            frmOptions.Focus()
        Else
            Cursor.Current = Cursors.WaitCursor
            frmOptions.MdiParent = Me
            frmOptions.Show()
            mnuWindowsSep2.Visible = True
            pubMnuItem_Options = mnuWindows.DropDownItems.Add(frmOptions.FORM_CAPTION)
            ' Tag 65536 is the value mnuViewRestore_Click matches to call frmOptions.RestoreForm.
            pubMnuItem_Options.Tag = 65536
            AddHandler pubMnuItem_Options.Click, AddressOf MenuClick
        End If
        pubMnuItem_Options.Checked = True
        If frmOptions.WindowState = FormWindowState.Minimized Then
            frmOptions.WindowState = FormWindowState.Normal
        End If

    End Sub

    Private Sub mnuToolsExtendedSettings_Click(ByVal sender As System.Object, _
                                               ByVal e As System.EventArgs) _
                                               Handles mnuToolsExtendedSettings.Click

        SetMessage(False, "")

        ' Extended settings are refused while any of these dialogs is open. Unlike the reset
        ' calibration command, this list does not include the Vertical Reference or Magnetic
        ' Calibration dialogs.
        If (pubForms And FORM_CREATEMESSAGE) = FORM_CREATEMESSAGE Then
            MessageBox.Show("Please close the Create Message dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If (pubForms And FORM_ZIP) = FORM_ZIP Then
            MessageBox.Show("Please close the Zip Files dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If (pubForms And FORM_SETTINGS) = FORM_SETTINGS Then
            MessageBox.Show("Please close the Settings dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If (pubForms And FORM_REMOTEMAGCAL) = FORM_REMOTEMAGCAL Then
            MessageBox.Show("Please close the " & frmRemoteMagCal.Text & " dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If (pubForms And FORM_RESETMAGCAL) = FORM_RESETMAGCAL Then
            MessageBox.Show("Please close the Reset Magnetic Calibration dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If (pubForms And FORM_ONBOARD) = FORM_ONBOARD Then
            MessageBox.Show("Please close the Onboard Calibration dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If (pubForms And FORM_SAVE) = FORM_SAVE Then
            MsgBox("Please close the Save Compass Settings dialog before continuing.", _
                   MsgBoxStyle.Exclamation, Application.ProductName)
            Exit Sub
        End If

        If (pubForms And FORM_RESTORE) = FORM_RESTORE Then
            MessageBox.Show("Please close the Restore Compass Settings dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If (pubForms And FORM_ORIENT) = FORM_ORIENT Then
            MessageBox.Show("Please close the Compass Orientation dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Opens the extended properties form
        If (pubForms And FORM_EXTENDEDPROPERTIES) = FORM_EXTENDEDPROPERTIES Then
            frmExtendedProperties.Show()
            frmExtendedProperties.Focus()
        Else
            Cursor.Current = Cursors.WaitCursor
            frmExtendedProperties.MdiParent = Me
            frmExtendedProperties.Show()
            mnuWindowsSep2.Visible = True
            pubMnuItem_ExtendedProperties = mnuWindows.DropDownItems.Add(frmExtendedProperties.FORM_CAPTION)
            ' Tag 131072 is the value mnuViewRestore_Click matches to call
            ' frmExtendedProperties.RestoreForm.
            pubMnuItem_ExtendedProperties.Tag = 131072
            AddHandler pubMnuItem_ExtendedProperties.Click, AddressOf MenuClick
        End If
        pubMnuItem_ExtendedProperties.Checked = True
        If frmExtendedProperties.WindowState = FormWindowState.Minimized Then
            frmExtendedProperties.WindowState = FormWindowState.Normal
        End If

    End Sub

    Private Sub mnuHelpContents_Click(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) _
                                      Handles mnuHelpContents.Click

        ' Opens the help file named by the HelpProvider's HelpNamespace, with this form as owner.
        Help.ShowHelp(Me, HelpProvider.HelpNamespace)

    End Sub

    Private Sub mnuHelpAbout_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) _
                                   Handles mnuHelpAbout.Click
        SetMessage(False, "")

        Cursor.Current = Cursors.WaitCursor
        ' Shown modally, so the main window waits until About is closed.
        frmAbout.ShowDialog()

    End Sub

    Private Sub mnuViewExit_Click(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) _
                                  Handles mnuViewExit.Click

        SetMessage(False, "")
        ' Closing the main form ends the MDI session along with its children.
        Close()

    End Sub

    Private Sub mnuWindowsCascade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWindowsCascade.Click
        ' The four Windows layout commands use the standard MDI arrangements of the open children.
        LayoutMdi(MdiLayout.Cascade)
    End Sub

    Private Sub mnuWindowsTileVertical_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWindowsTileVertical.Click
        LayoutMdi(MdiLayout.TileVertical)
    End Sub

    Private Sub mnuWindowsTileHorizontal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWindowsTileHorizontal.Click
        LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    Private Sub mnuWindowsArrangeIcons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWindowsArrangeIcons.Click
        LayoutMdi(MdiLayout.ArrangeIcons)
    End Sub

    Private Sub mnuWindowsCloseAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWindowsCloseAll.Click
        Dim frm As Form
        ' Each MDI child is asked to close in turn.
        For Each frm In MdiChildren
            frm.Close()
        Next frm
    End Sub

    Private Sub tsbConnect_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) _
                                 Handles tsbConnect.Click
        ' The toolbar button runs exactly the same checks and connect sequence as the Tools menu
        ' command.
        mnuToolsConnect_Click(sender, e)
    End Sub

    Private Sub tsbConnect_MouseEnter(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) _
                                      Handles tsbConnect.MouseEnter
        ' Hovering shows the active connect image; leaving restores the inactive one. Both images
        ' come from frmHidden.
        tsbConnect.Image = frmHidden.picConnect.Image
    End Sub

    Private Sub tsbConnect_MouseLeave(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) _
                                      Handles tsbConnect.MouseLeave
        tsbConnect.Image = frmHidden.picConnectInactive.Image
    End Sub

#End Region

#Region " Other "

    ''' <summary>
    ''' A blank or whitespace-only ID string is treated the same as no connection.
    ''' </summary>
    Public Sub ShowIDString()

        If pubUnits.Valid And Not Trim(pubUnits.IDString) = "" Then
            SetMessage(True, pubUnits.IDString)
        Else
            SetMessage(True, "Not connected to compass")
        End If

    End Sub

    Private Sub mnuViewRestore_Click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) _
                                     Handles mnuViewRestore.Click

        SetMessage(False, "")

        ' With no active child, the main window itself is resized and centred.
        If ActiveMdiChild Is Nothing Then
            ' No mdi form active so restore the screen
            RestoreForm()
        Else
            ' Is a form active
            On Error Resume Next
            ' After On Error Resume Next, a failing statement is skipped, so an error in a child's
            ' RestoreForm does not stop the handler.
            If Not ActiveMdiChild.WindowState = FormWindowState.Normal Then
                ActiveMdiChild.WindowState = FormWindowState.Normal
            End If

            ' Tag holds the value set when the child's Windows menu entry was created. Each case
            ' calls that form's own RestoreForm, and a tag with no matching case does nothing.
            Select Case ActiveMdiChild.Tag
                Case 128
                    frmLog.RestoreForm()
                Case 16
                    frmCompass.RestoreForm()
                Case 256
                    frmSettingsLog.RestoreForm()
                Case 32
                    frmNMEA.RestoreForm()
                Case 64
                    frmBIN.RestoreForm()
                Case 1048576
                    frmBNR.RestoreForm()
                Case 512
                    frmSettings.RestoreForm()
                Case 16384
                    frmResetMagCal.RestoreForm()
                Case 131072
                    frmExtendedProperties.RestoreForm()
                Case 65536
                    frmOptions.RestoreForm()
                Case 2048
                    frmExternal.RestoreForm()
                Case 4096
                    frmOnboard.RestoreForm()
                Case 32768
                    frmRemoteMagCal.RestoreForm()
                Case 262144
                    frmRestore.RestoreForm()
                Case 33554432
                    frmSave.RestoreForm()
                Case 67108864
                    frmConvert.RestoreForm()
                Case 524288
                    frmZip.RestoreForm()
                Case 1024
                    frmVRef.RestoreForm()
                Case 2097152
                    frmCreate.RestoreForm()
                Case 8388608
                    frmOrient.RestoreForm()
                Case 134217728
                    frmCustom.RestoreForm()
                Case 268435456
                    frmIMU.RestoreForm()
                Case Else
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Puts the main window back to ORIGINAL_WIDTH by ORIGINAL_HEIGHT and centres it on the screen.
    ''' </summary>
    Public Sub RestoreForm()

        ' The user wants to restore the form
        Me.Width = ORIGINAL_WIDTH
        Me.Height = ORIGINAL_HEIGHT
        Me.CenterToScreen()

    End Sub

#End Region

#Region " COM Events "

    ''' <summary>
    ''' Called when a unit reset is detected. The notice is suppressed while mnuToolsConnect_Click
    ''' has pubSkipResetMsg set.
    ''' </summary>
    Public Sub CompassWasReset(ByVal iPort As Short)
        ' Displays in the message area that the unit was reset

        If Not pubSkipResetMsg Then
            SetMessage(True, "Reset detected on unit")
        End If

    End Sub

    ''' <summary>
    ''' Shows or hides the centred message panel. Showing appends TheText; hiding clears the label
    ''' and resets the panel to 488 by 112.
    ''' </summary>
    Public Sub SetMessage(ByVal ShowValue As Boolean, _
                          Optional ByVal TheText As String = "")
        ' Displays a message on the screen

        Dim intLineCount As Integer
        Dim intPos As Integer

        If InvokeRequired Then

            ' Calls from another thread are posted to the UI thread with BeginInvoke, which
            ' returns without waiting for the panel to change.
            Dim d As New SetMessageCallback(AddressOf SetMessage)
            BeginInvoke(d, New Object() {ShowValue, TheText})

        Else
            If ShowValue Then

                ' Existing text gets a line break first, so each message starts on its own line.
                If Not Trim(lblMessage.Text) = "" Then
                    lblMessage.Text = lblMessage.Text & vbCrLf
                End If
                lblMessage.Text = lblMessage.Text & TheText

                ' Counts lines by the vbCrLf pairs in the new text, ignoring a pair at the very
                ' end. Example: "A" & vbCrLf & "B" has length 4 and the pair is at 2; since 2 < 3
                ' that makes two lines. "AB" & vbCrLf finds the pair at 3, which fails 3 < 3, so
                ' it stays one line.
                intLineCount = 1
                intPos = InStr(1, TheText, vbCrLf)
                Do While intPos > 0 And intPos < Len(TheText) - 1
                    intLineCount += 1
                    intPos = InStr(intPos + 1, TheText, vbCrLf)
                Loop

                ' Adds 9 pixels per line on every call. Height is reset only when the panel is
                ' hidden, so repeated messages keep enlarging it.
                panMessage.Height += intLineCount * 9

                ' The close button sits 14 pixels above the panel's bottom edge, and the label
                ' fills the space above the button.
                btnClose.Top = panMessage.Height - 14 - btnClose.Height
                lblMessage.Height = btnClose.Top
                ' Centres the panel using the main form's outer width and height.
                panMessage.Left = CInt(Me.Width / 2 - panMessage.Width / 2)
                panMessage.Top = CInt(Me.Height / 2 - panMessage.Height / 2)
                panMessage.Visible = ShowValue
            Else
                ' Hiding also restores the default size, so the next message starts growing from
                ' 112 pixels.
                panMessage.Visible = ShowValue
                lblMessage.Text = ""
                panMessage.Width = 488
                panMessage.Height = 112
            End If
        End If

    End Sub

#End Region

End Class
