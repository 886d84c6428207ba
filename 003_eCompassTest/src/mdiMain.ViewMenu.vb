
' Handles the help toolbar button's hover images and the View and Tools menu commands of the MDI
' main window. pubForms is read as a set of bit flags, one FORM_ constant per form, and each
' command tests the flags of conflicting dialogs first, warning and stopping at the first one
' found. If the requested form's own bit is set, it is only brought forward. Otherwise it is
' parented to this window, shown, and given a Windows-menu entry whose Tag is a distinct power of
' two and whose Click goes to MenuClick. The entry is kept in a public pubMnuItem_ field, which
' every command ticks as its last menu step; the already-open paths rely on an earlier first open
' having filled that field.
Partial Public Class mdiMain
    Inherits System.Windows.Forms.Form

#Region "Toolbox"

    ''' <summary>
    ''' Shows the active help image stored in frmHidden's picture box while the pointer is over the
    ''' button. The MouseLeave handler below puts back the inactive image, so the two handlers must
    ''' stay paired or the button keeps the wrong look.
    ''' </summary>
    Private Sub tsbHelp_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbHelp.MouseEnter
        tsbHelp.Image = frmHidden.picHelp.Image
    End Sub

    Private Sub tsbHelp_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbHelp.MouseLeave
        tsbHelp.Image = frmHidden.picHelpInactive.Image
    End Sub

#End Region

#Region "Menu - View"
    ''' <summary>
    ''' Opens or brings forward the attitude display. It refuses while the Magnetic Calibration or
    ''' Vertical Reference dialog is open. A test such as (pubForms And X) = X is true only when
    ''' every bit of X is set, which for a single-bit flag means that form is open.
    ''' </summary>
    Private Sub mnuViewAttitude_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewAttitude.Click
        SetMessage(False, "")

        If (pubForms And FORM_EXTERNAL) = FORM_EXTERNAL Then
            MessageBox.Show("Please close the Magnetic Calibration dialog before continuing.", _
                               Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If (pubForms And FORM_VREF) = FORM_VREF Then
            MessageBox.Show("Please close the Vertical Reference dialog before continuing.", _
                               Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' When the bit is already set, no new menu entry is made, so the Windows menu does not get
        ' a duplicate. This handler never sets FORM_COMPASS itself.
        If (pubForms And FORM_COMPASS) = FORM_COMPASS Then
            frmCompass.Show()
            frmCompass.Activate()
        Else
            Cursor.Current = Cursors.WaitCursor
            frmCompass.MdiParent = Me
            frmCompass.Show()
            mnuWindowsSep2.Visible = True
            ' DropDownItems.Add(String) returns the new ToolStripItem. Storing it in
            ' pubMnuItem_Compass lets the tick below, and later code, reach the same entry.
            pubMnuItem_Compass = mnuWindows.DropDownItems.Add(frmCompass.FORM_CAPTION)
            pubMnuItem_Compass.Tag = 16
            AddHandler pubMnuItem_Compass.Click, AddressOf MenuClick
        End If

        ' On the already-open branch, this uses the entry stored by the earlier first open.
        pubMnuItem_Compass.Checked = True

        ' Show and Activate leave WindowState as it is, so a minimized child is restored
        ' explicitly to make it visible.
        If frmCompass.WindowState = FormWindowState.Minimized Then _
            frmCompass.WindowState = FormWindowState.Normal
    End Sub

    ''' <summary>
    ''' Same open-or-activate pattern as the attitude display, for the NMEA form. It has no
    ''' conflicting-dialog checks, and its Windows entry is tagged 32.
    ''' </summary>
    Private Sub mnuViewNMEA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewNMEA.Click
        SetMessage(False, "")

        If (pubForms And FORM_NMEA) = FORM_NMEA Then
            frmNMEA.Show()
            frmNMEA.Activate()
        Else
            Cursor.Current = Cursors.WaitCursor
            frmNMEA.MdiParent = Me
            frmNMEA.Show()
            mnuWindowsSep2.Visible = True
            pubMnuItem_NMEA = mnuWindows.DropDownItems.Add(frmNMEA.FORM_CAPTION)
            pubMnuItem_NMEA.Tag = 32
            AddHandler pubMnuItem_NMEA.Click, AddressOf MenuClick
        End If

        pubMnuItem_NMEA.Checked = True

        If frmNMEA.WindowState = FormWindowState.Minimized Then _
            frmNMEA.WindowState = FormWindowState.Normal
    End Sub

    ''' <summary>
    ''' Same pattern for the BIN form, with its Windows entry tagged 64 and no conflict checks.
    ''' </summary>
    Private Sub mnuViewBIN_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewBIN.Click
        SetMessage(False, "")

        If (pubForms And FORM_BIN) = FORM_BIN Then
            frmBIN.Show()
            frmBIN.Activate()
        Else
            Cursor.Current = Cursors.WaitCursor
            frmBIN.MdiParent = Me
            frmBIN.Show()
            mnuWindowsSep2.Visible = True
            pubMnuItem_BIN = mnuWindows.DropDownItems.Add(frmBIN.FORM_CAPTION)
            pubMnuItem_BIN.Tag = 64
            AddHandler pubMnuItem_BIN.Click, AddressOf MenuClick
        End If

        pubMnuItem_BIN.Checked = True

        If frmBIN.WindowState = FormWindowState.Minimized Then _
            frmBIN.WindowState = FormWindowState.Normal
    End Sub
    ''' <summary>
    ''' The communication log is not parented to this window here and uses frmLog.Text as its menu
    ''' caption. If its bit is set but the form is hidden, the Windows entry is added again before
    ''' showing it.
    ''' </summary>
    Private Sub mnuViewCommLog_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewCommLog.Click

        SetMessage(False, "")

        If (pubForms And FORM_LOG) = FORM_LOG Then
            If Not frmLog.Visible Then
                mnuWindowsSep2.Visible = True
                pubMnuItem_Log = mnuWindows.DropDownItems.Add(frmLog.Text)
                pubMnuItem_Log.Tag = 128
                AddHandler pubMnuItem_Log.Click, AddressOf MenuClick
            End If
            frmLog.Show()
            frmLog.Focus()
        Else
            Cursor.Current = Cursors.WaitCursor
            ' This first-time path adds no Windows entry, so the tick below relies on
            ' pubMnuItem_Log already holding an entry.
            frmLog.Show()
        End If

        pubMnuItem_Log.Checked = True

        If frmLog.WindowState = FormWindowState.Minimized Then _
            frmLog.WindowState = FormWindowState.Normal
    End Sub
    ''' <summary>
    ''' Mirrors the communication log handler for the settings log, with its Windows entry tagged
    ''' 256. The entry is re-added only when the form's bit is set but the form is not visible.
    ''' </summary>
    Private Sub mnuViewSettingsLog_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewSettingsLog.Click

        SetMessage(False, "")

        If (pubForms And FORM_SETTINGSLOG) = FORM_SETTINGSLOG Then
            If Not frmSettingsLog.Visible Then
                mnuWindowsSep2.Visible = True

                pubMnuItem_SettingsLog = mnuWindows.DropDownItems.Add(frmSettingsLog.Text)

                pubMnuItem_SettingsLog.Tag = 256
                AddHandler pubMnuItem_SettingsLog.Click, AddressOf MenuClick
            End If
            frmSettingsLog.Show()
            frmSettingsLog.Focus()
        Else
            Cursor.Current = Cursors.WaitCursor
            frmSettingsLog.Show()
        End If

        pubMnuItem_SettingsLog.Checked = True

        If frmSettingsLog.WindowState = FormWindowState.Minimized Then _
            frmSettingsLog.WindowState = FormWindowState.Normal
    End Sub
    ''' <summary>
    ''' Closes whichever MDI child is active. It does nothing when no child window is open.
    ''' </summary>
    Private Sub mnuViewClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewClose.Click

        SetMessage(False, "")

        If ActiveMdiChild Is Nothing Then Exit Sub
        ActiveMdiChild.Close()
    End Sub
#End Region

#Region "Menu - Tools"

    ''' <summary>
    ''' Opens the settings form only when none of eleven calibration, file and message dialogs are
    ''' open. The checks run in a fixed order, so only the first open conflict is reported, and the
    ''' user must close it and retry to learn of the next.
    ''' </summary>
    Private Sub mnuToolsSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsSettings.Click

        SetMessage(False, "")

        If (pubForms And FORM_CREATEMESSAGE) = FORM_CREATEMESSAGE Then
            MessageBox.Show("Please close the Create Message dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If (pubForms And FORM_ZIP) = FORM_ZIP Then
            MessageBox.Show("Please close the Zip Files dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If (pubForms And FORM_EXTENDEDPROPERTIES) = FORM_EXTENDEDPROPERTIES Then
            MessageBox.Show("Please close the Extended Properties dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If (pubForms And FORM_EXTERNAL) = FORM_EXTERNAL Then
            MessageBox.Show("Please close the Magnetic Calibration dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If (pubForms And FORM_REMOTEMAGCAL) = FORM_REMOTEMAGCAL Then
            ' Uses the remote calibration form's current Text, so the warning names that dialog by
            ' whatever caption it has.
            MessageBox.Show("Please close the " & frmRemoteMagCal.Text & " dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If (pubForms And FORM_ONBOARD) = FORM_ONBOARD Then
            MessageBox.Show("Please close the Onboard Calibration dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If (pubForms And FORM_VREF) = FORM_VREF Then
            MessageBox.Show("Please close the Vertical Reference dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If (pubForms And FORM_RESETMAGCAL) = FORM_RESETMAGCAL Then
            MessageBox.Show("Please close the Reset Magnetic Calibration dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If (pubForms And FORM_SAVE) = FORM_SAVE Then
            ' Uses MsgBox with the Exclamation style instead of MessageBox.Show. The outcome, a
            ' warning and then exit, matches the other checks.
            MsgBox("Please close the Save Compass Settings dialog before continuing.", MsgBoxStyle.Exclamation, Application.ProductName)
            Exit Sub
        End If

        If (pubForms And FORM_RESTORE) = FORM_RESTORE Then
            MessageBox.Show("Please close the Restore Compass Settings dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If (pubForms And FORM_ORIENT) = FORM_ORIENT Then
            MessageBox.Show("Please close the Compass Orientation dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' An already-open settings form is shown and focused rather than activated. Only the first
        ' open creates the Windows entry tagged 512.
        If (pubForms And FORM_SETTINGS) = FORM_SETTINGS Then
            frmSettings.Show()
            frmSettings.Focus()
        Else
            Cursor.Current = Cursors.WaitCursor
            frmSettings.MdiParent = Me
            frmSettings.Show()
            mnuWindowsSep2.Visible = True
            pubMnuItem_Settings = mnuWindows.DropDownItems.Add(frmSettings.FORM_CAPTION)
            pubMnuItem_Settings.Tag = 512
            AddHandler pubMnuItem_Settings.Click, AddressOf MenuClick
        End If

        pubMnuItem_Settings.Checked = True

        If frmSettings.WindowState = FormWindowState.Minimized Then _
            frmSettings.WindowState = FormWindowState.Normal
    End Sub

    ''' <summary>
    ''' Opens the vertical reference form after checking for conflicting dialogs, including the
    ''' attitude display and settings form. Reaching the end of the checks means none of the tested
    ''' bits is set.
    ''' </summary>
    Private Sub mnuToolsVRef_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsVRef.Click

        SetMessage(False, "")

        If (pubForms And FORM_CREATEMESSAGE) = FORM_CREATEMESSAGE Then
            MessageBox.Show("Please close the Create Message dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If (pubForms And FORM_ZIP) = FORM_ZIP Then
            MessageBox.Show("Please close the Zip Files dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If (pubForms And FORM_REMOTEMAGCAL) = FORM_REMOTEMAGCAL Then
            MessageBox.Show("Please close the " & frmRemoteMagCal.Text & " dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If (pubForms And FORM_SAVE) = FORM_SAVE Then
            MsgBox("Please close the Save Compass Settings dialog before continuing.", MsgBoxStyle.Exclamation, Application.ProductName)
            Exit Sub
        End If

        If (pubForms And FORM_COMPASS) = FORM_COMPASS Then
            MessageBox.Show("Please close the Attitude Display before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If (pubForms And FORM_SETTINGS) = FORM_SETTINGS Then
            MessageBox.Show("Please close the Settings dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If (pubForms And FORM_RESETMAGCAL) = FORM_RESETMAGCAL Then
            MessageBox.Show("Please close the Reset Magnetic Calibration dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If (pubForms And FORM_SAVE) = FORM_SAVE Then
            MsgBox("Please close the Save Compass Settings dialog before continuing.", MsgBoxStyle.Exclamation, Application.ProductName)
            Exit Sub
        End If

        If (pubForms And FORM_RESTORE) = FORM_RESTORE Then
            MessageBox.Show("Please close the Restore Compass Settings dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If (pubForms And FORM_EXTERNAL) = FORM_EXTERNAL Then
            MessageBox.Show("Please close the Magnetic Calibration dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If (pubForms And FORM_ORIENT) = FORM_ORIENT Then
            MessageBox.Show("Please close the Compass Orientation dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Gyro or AV units with onboard calibration on get the modal frmSwitch dialog. The form
        ' opens only if OnboardCalibration is false once that dialog closes. For example, IsGyro
        ' True, IsAV False and OnboardCalibration True gives (True Or False) And True, so the
        ' dialog is shown; if the flag is still True afterwards, the handler exits. With Boolean
        ' operands VB's And and Or act as logical operators but evaluate both sides.
        If (pubUnits.IsGyro Or pubUnits.IsAV) And pubUnits.OnboardCalibration Then
            frmSwitch.ShowDialog()
            If pubUnits.OnboardCalibration Then _
                Exit Sub
        End If

        ' Same open-or-focus pattern, with the Windows entry tagged 1024.
        If (pubForms And FORM_VREF) = FORM_VREF Then
            frmVRef.Show()
            frmVRef.Focus()
        Else
            Cursor.Current = Cursors.WaitCursor
            frmVRef.MdiParent = Me
            frmVRef.Show()
            mnuWindowsSep2.Visible = True
            pubMnuItem_VRef = mnuWindows.DropDownItems.Add(frmVRef.FORM_CAPTION)
            pubMnuItem_VRef.Tag = 1024
            AddHandler pubMnuItem_VRef.Click, AddressOf MenuClick
        End If

        ' Here the restore from minimized comes before the tick. Both steps are independent, so
        ' the order has no effect.
        If frmVRef.WindowState = FormWindowState.Minimized Then _
            frmVRef.WindowState = FormWindowState.Normal

        pubMnuItem_VRef.Checked = True

    End Sub

    ''' <summary>
    ''' Opens one of two magnetic calibration forms after ten conflict checks. The attitude display,
    ''' vertical reference and settings forms must all be closed first.
    ''' </summary>
    Private Sub mnuToolsCalMag_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsCalMag.Click

        SetMessage(False, "")

        If (pubForms And FORM_CREATEMESSAGE) = FORM_CREATEMESSAGE Then
            MessageBox.Show("Please close the Create Message dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If (pubForms And FORM_COMPASS) = FORM_COMPASS Then
            MessageBox.Show("Please close the Attitude Display before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If (pubForms And FORM_VREF) = FORM_VREF Then
            MessageBox.Show("Please close the Vertical Reference dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If (pubForms And FORM_SETTINGS) = FORM_SETTINGS Then
            MessageBox.Show("Please close the Settings dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If (pubForms And FORM_RESETMAGCAL) = FORM_RESETMAGCAL Then
            MessageBox.Show("Please close the Reset Magnetic Calibration dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If (pubForms And FORM_SAVE) = FORM_SAVE Then
            MsgBox("Please close the Save Compass Settings dialog before continuing.", MsgBoxStyle.Exclamation, Application.ProductName)
            Exit Sub
        End If

        If (pubForms And FORM_RESTORE) = FORM_RESTORE Then
            MessageBox.Show("Please close the Restore Compass Settings dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If (pubForms And FORM_ORIENT) = FORM_ORIENT Then
            MessageBox.Show("Please close the Compass Orientation dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If (pubForms And FORM_ZIP) = FORM_ZIP Then
            MessageBox.Show("Please close the Zip Files dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If (pubForms And FORM_REMOTEMAGCAL) = FORM_REMOTEMAGCAL Then
            MessageBox.Show("Please close the " & frmRemoteMagCal.Text & " dialog before continuing.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If


        ' Chooses onboard calibration for an AV unit, or for a gyro unit whose Rev exceeds 560,
        ' provided OnboardCalibration and Valid are both true; every other case gets the external
        ' form. Example: a valid gyro with Rev 561 and onboard calibration on goes onboard; the
        ' same unit with Rev 560 goes external. The comparison binds tighter than And, so Rev >
        ' 560 is evaluated first.
        If ((pubUnits.IsGyro And pubUnits.Rev > 560) Or pubUnits.IsAV) _
            And pubUnits.OnboardCalibration And pubUnits.Valid Then

            If (pubForms And FORM_ONBOARD) = FORM_ONBOARD Then
                frmOnboard.Show()
                frmOnboard.Focus()
            Else
                Cursor.Current = Cursors.WaitCursor
                frmOnboard.MdiParent = Me
                frmOnboard.Show()
                mnuWindowsSep2.Visible = True

                ' Both branches store their entry in the same pubMnuItem_CalMag field, so it holds
                ' whichever calibration entry was created last. The onboard entry is tagged 4096
                ' and the external one 2048.
                pubMnuItem_CalMag = mnuWindows.DropDownItems.Add(frmOnboard.FORM_CAPTION)

                pubMnuItem_CalMag.Tag = 4096
                AddHandler pubMnuItem_CalMag.Click, AddressOf MenuClick

            End If
            If frmOnboard.WindowState = FormWindowState.Minimized Then _
                frmOnboard.WindowState = FormWindowState.Normal
        Else

            ' The external calibration form follows the usual pattern. Note that FORM_EXTERNAL is
            ' not among the conflicts checked above.
            If (pubForms And FORM_EXTERNAL) = FORM_EXTERNAL Then
                frmExternal.Show()
                frmExternal.Focus()
            Else
                Cursor.Current = Cursors.WaitCursor
                frmExternal.MdiParent = Me
                frmExternal.Show()
                mnuWindowsSep2.Visible = True
                pubMnuItem_CalMag = mnuWindows.DropDownItems.Add(frmExternal.FORM_CAPTION)
                pubMnuItem_CalMag.Tag = 2048
                AddHandler pubMnuItem_CalMag.Click, AddressOf MenuClick
            End If
            If frmExternal.WindowState = FormWindowState.Minimized Then _
                frmExternal.WindowState = FormWindowState.Normal
        End If

        ' Ticks whichever calibration entry the chosen branch stored or reused. If that form was
        ' already open, this uses the entry from its earlier first open.
        pubMnuItem_CalMag.Checked = True

    End Sub

#End Region

End Class
