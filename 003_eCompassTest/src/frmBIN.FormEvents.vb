' Runs the BIN window's lifecycle, its mask checkboxes and its query button. On load the form sets
' its FORM_BIN bit in pubForms, subscribes to seven data events on the shared pubCompass.NmeaObj
' and sets the degrees checkbox while pubSkipClick is raised. On close it removes those same seven
' handlers and its Windows menu entry, then clears the bit. Each mask checkbox's Tag holds the
' last applied state as a number; clicks and IsDirty compare it with the live Checked value to
' colour the box and enable Apply. Apply being enabled is the only signal FormClosing uses to
' decide whether to prompt before the window goes away.
Option Strict On


Partial Public Class frmBIN
    Inherits System.Windows.Forms.Form

#Region "Form events"
    ''' <summary>
    ''' Clicking the bare form surface clears the main window's message line and pulls focus back to
    ''' the form, the same pair of steps every label and panel click below performs.
    ''' </summary>
    Private Sub frmBIN_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Works with frmBIN_GotFocus so the Windows menu entry is checked only while this form holds
    ''' focus.
    ''' </summary>
    Private Sub frmBIN_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        pubMnuItem_BIN.Checked = False
    End Sub

    Private Sub frmBIN_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) _
        Handles Me.FormClosed
        ' A freshly built delegate removes the one added in frmBIN_Load because delegates compare
        ' equal when they share the same target and method. These seven lines must mirror the
        ' seven AddHandler lines in Load. A missing one leaves the shared NmeaObj holding a
        ' reference to this closed form and calling its handler on each later data event.
        RemoveHandler pubCompass.NmeaObj.raise_AngleData, New Compass.CNmea.AngleDataHandler(AddressOf LocalAngleDataHandler)
        RemoveHandler pubCompass.NmeaObj.raise_NormMagData, New Compass.CNmea.NormMagDataHandler(AddressOf LocalNormMagDataHandler)
        RemoveHandler pubCompass.NmeaObj.raise_NormTiltData, New Compass.CNmea.NormTiltDataHandler(AddressOf LocalNormTiltDataHandler)
        RemoveHandler pubCompass.NmeaObj.raise_RawAccelData, New Compass.CNmea.RawAccelDataHandler(AddressOf LocalRawAccelDataHandler)
        RemoveHandler pubCompass.NmeaObj.raise_RawGyroData, New Compass.CNmea.RawGyroDataHandler(AddressOf LocalRawGyroDataHandler)
        RemoveHandler pubCompass.NmeaObj.raise_RawMagData, New Compass.CNmea.RawMagDataHandler(AddressOf LocalRawMagDataHandler)
        RemoveHandler pubCompass.NmeaObj.raise_RawTiltData, New Compass.CNmea.RawTiltDataHandler(AddressOf LocalRawTiltDataHandler)

        ' The menu item is removed here, so this form's menu hookup is undone in the same place as
        ' its data subscriptions.
        RemoveHandler pubMnuItem_BIN.Click, New EventHandler(AddressOf MenuClick)
        mdiMain.mnuWindows.DropDownItems.Remove(pubMnuItem_BIN)
        ' The separator stays visible only while more than seven items remain in the Windows
        ' drop-down. For example, if eight items are left after the removal it stays shown, and
        ' with exactly seven it is hidden.
        mdiMain.mnuWindowsSep2.Visible = (mdiMain.mnuWindows.DropDownItems.Count > 7)

        ' And Not clears only the FORM_BIN bit and keeps the flags of other open forms. For
        ' example, a value of 6 with a bit of 4 becomes 2.
        pubForms = pubForms And (Not FORM_BIN)
    End Sub

    Private Sub frmBIN_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' If any changes have not been applied, ask the user if they wish to apply the changes.
        If btnApply.Enabled Then
            ' Only a user-initiated close prompts. Any other CloseReason, such as the application
            ' exiting or the MDI parent closing, goes ahead without asking, so unapplied checkbox
            ' changes are dropped.
            If e.CloseReason = CloseReason.UserClosing Then
                pubDialogRes = MessageBox.Show("Do you wish to save the current changes?", Application.ProductName, _
                                               MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                ' Yes runs the Apply button's Click handler and then lets the close continue. No
                ' closes without applying. Cancel sets e.Cancel, so the form stays open and
                ' FormClosed does not run.
                Select Case pubDialogRes
                    Case Windows.Forms.DialogResult.Yes
                        btnApply.PerformClick()
                    Case Windows.Forms.DialogResult.No
                    Case Windows.Forms.DialogResult.Cancel
                        e.Cancel = True
                End Select
            End If
        End If
    End Sub

    Private Sub frmBIN_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        If Not IsNothing(pubMnuItem_BIN) Then pubMnuItem_BIN.Checked = True
    End Sub

    Private Sub frmBIN_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles Me.KeyPress
        ' Keys.Enter and Keys.Escape have the values 13 and 27, the same as the carriage-return
        ' and escape character codes, so comparing them with AscW of the typed character works.
        Select Case AscW(e.KeyChar)
            Case Keys.Enter ' Process ENTER key.
                ' Enter is blanked and nothing else happens, so pressing it in this window
                ' triggers no action of its own.
                e.KeyChar = ControlChars.NullChar
            Case Keys.Escape ' Process ESC key.
                e.KeyChar = ControlChars.NullChar ' Suppress normal form.CancelButton processing.
                ' Escape closes through the same path as the Close button, so the unsaved-changes
                ' prompt in FormClosing still applies.
                TheCancelButton()
        End Select
    End Sub

    Private Sub frmBIN_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Turns on user painting with optimized double buffering, so the form paints in WM_PAINT
        ' through an off-screen buffer and flickers less on repaint.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint _
                 Or ControlStyles.OptimizedDoubleBuffer, True)
        ' Marks the BIN window as open in the shared form bit set. frmBIN_FormClosed clears the
        ' same bit.
        pubForms = pubForms Or FORM_BIN

        ' Reuses the help file namespace already set on frmHidden's HelpProvider, so help lookups
        ' on this form go to the same file.
        HelpProvider.HelpNamespace = frmHidden.HelpProvider.HelpNamespace

        ' Querying the BIN is allowed only while pubUnits reports valid.
        btnQuery.Enabled = pubUnits.Valid

        ' HandleCheckboxes receives the inverse of pubRecord.Status.
        HandleCheckboxes(Not pubRecord.Status)

        updBINRate()

        ' Each subscription here has a matching RemoveHandler in frmBIN_FormClosed. Adding a new
        ' event handler means adding it in both places.
        AddHandler pubCompass.NmeaObj.raise_AngleData, New Compass.CNmea.AngleDataHandler(AddressOf LocalAngleDataHandler)
        AddHandler pubCompass.NmeaObj.raise_NormMagData, New Compass.CNmea.NormMagDataHandler(AddressOf LocalNormMagDataHandler)
        AddHandler pubCompass.NmeaObj.raise_NormTiltData, New Compass.CNmea.NormTiltDataHandler(AddressOf LocalNormTiltDataHandler)
        AddHandler pubCompass.NmeaObj.raise_RawAccelData, New Compass.CNmea.RawAccelDataHandler(AddressOf LocalRawAccelDataHandler)
        AddHandler pubCompass.NmeaObj.raise_RawGyroData, New Compass.CNmea.RawGyroDataHandler(AddressOf LocalRawGyroDataHandler)
        AddHandler pubCompass.NmeaObj.raise_RawMagData, New Compass.CNmea.RawMagDataHandler(AddressOf LocalRawMagDataHandler)
        AddHandler pubCompass.NmeaObj.raise_RawTiltData, New Compass.CNmea.RawTiltDataHandler(AddressOf LocalRawTiltDataHandler)

        ' pubSkipClick lets handlers that test it, as chkRawTilt_Click does, ignore this
        ' programmatic change instead of treating it as a user edit. It must be cleared
        ' afterwards, otherwise real user clicks would be ignored too.
        pubSkipClick = True
        If pubBINAnglesInDegrees Then
            chkDegrees.Checked = True
        Else
            chkDegrees.Checked = False
        End If
        pubSkipClick = False

        ' Puts back the default cursor once loading is done.
        Cursor.Current = Cursors.Default
    End Sub
#End Region

#Region "Checkbox label click subroutines"
    ''' <summary>
    ''' Every panel and label click handler in this region does the same two steps: it clears the
    ''' main window's message line and returns focus to the form.
    ''' </summary>
    Private Sub panAngle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panAngle.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub panNormMag_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panNormMag.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub panNormTilt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panNormTilt.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub panRawGyro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panRawGyro.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub panRawMag_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panRawMag.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub panRawTilt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panRawTilt.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    ''' <summary>
    ''' The caption labels (lblLabel...) and the value labels beside them get identical handlers, so
    ''' clicking a caption or its value behaves the same.
    ''' </summary>
    Private Sub lblRawTiltAp_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblRawTiltAp.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawTiltAm_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelRawTiltAm.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawTiltAm_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblRawTiltAm.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawTiltBp_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelRawTiltBp.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawTiltBp_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblRawTiltBp.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawTiltBm_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelRawTiltBm.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawTiltBm_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblRawTiltBm.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawTiltRefAp_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelRawTiltRefAp.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawTiltRefAp_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblRawTiltRefAp.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawTiltRefAm_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelRawTiltRefAm.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawTiltRefAm_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblRawTiltRefAm.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawTiltRefBp_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelRawTiltRefBp.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawTiltRefBp_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblRawTiltRefBp.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawTiltRefBm_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelRawTiltRefBm.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawTiltRefBm_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblRawTiltRefBm.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawMagA_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblRawMagA.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawMagB_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelRawMagB.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawMagB_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblRawMagB.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawMagC_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelRawMagC.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawMagC_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblRawMagC.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawMagSumA_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelRawMagSumA.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawMagSumA_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblRawMagSumA.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawMagSumB_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelRawMagSumB.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawMagSumB_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblRawMagSumB.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawMagSumC_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelRawMagSumC.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawMagSumC_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblRawMagSumC.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawMagBridgeVoltage_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelRawMagBridgeVoltage.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawMagBridgeVoltage_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblRawMagBridgeVoltage.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawGyroA_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelRawGyroA.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawGyroA_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblRawGyroA.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawGyroB_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelRawGyroB.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawGyroB_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblRawGyroB.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawGyroAvref_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelRawGyroAvref.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawGyroAvref_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblRawGyroAvref.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawGyroBvref_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelRawGyroBvref.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawGyroBvref_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblRawGyroBvref.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawGyroAtemp_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelRawGyroAtemp.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawGyroAtemp_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblRawGyroAtemp.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawGyroBtemp_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelRawGyroBtemp.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawGyroBtemp_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblRawGyroBtemp.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelNormTiltA_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelNormTiltA.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblNormTiltA_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblNormTiltA.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelNormTiltB_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelNormTiltB.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblNormTiltB_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblNormTiltB.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelNormTiltGyroA_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelNormTiltGyroA.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblNormTiltGyroA_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblNormTiltGyroA.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelNormTiltGyroB_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelNormTiltGyroB.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblNormTiltGyroB_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblNormTiltGyroB.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelNormTiltBridgeMeas_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelNormTiltBridgeMeas.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblNormTiltBridgeMeas_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblNormTiltBridgeMeas.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelNormMagTiltX_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelNormMagTiltX.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblNormMagTiltX_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblNormMagTiltX.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelNormMagTiltY_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelNormMagTiltY.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblNormMagTiltY_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblNormMagTiltY.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelNormMagX_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelNormMagX.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblNormMagX_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblNormMagX.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelNormMagY_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelNormMagY.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblNormMagY_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblNormMagY.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelNormMagZ_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelNormMagZ.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblNormMagZ_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblNormMagZ.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelNormMagN_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelNormMagN.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblNormMagN_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblNormMagN.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelNormMagE_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelNormMagE.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblNormMagE_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblNormMagE.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelNormMagV_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelNormMagV.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblNormMagV_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblNormMagV.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelAngleHeading_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelAngleHeading.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblAngleHeading_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblAngleHeading.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelAnglePitch_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelAnglePitch.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblAnglePitch_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblAnglePitch.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelAngleRoll_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelAngleRoll.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblAngleRoll_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblAngleRoll.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelAngleDip_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelAngleDip.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblAngleDip_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblAngleDip.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelAngleMagH_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelAngleMagH.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblAngleMagH_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblAngleMagH.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelAngleInputMv_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelAngleInputMv.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblAngleInputMv_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblAngleInputMv.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelAngleAmbientTemp_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelAngleAmbientTemp.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblAngleAmbientTemp_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblAngleAmbientTemp.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelUpdateRate_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblLabelUpdateRate.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblUpdateRate_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblUpdateRate.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub
#End Region
#Region "BIN mask checkboxes control subroutines"
    ''' <summary>
    ''' Compares the box's live state with the state recorded in its Tag, colours the box by the
    ''' result and keeps the Apply button in step.
    ''' </summary>
    Private Sub chkRawTilt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRawTilt.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
        ' Programmatic changes made while pubSkipClick is set still clear the message and refocus,
        ' but they skip the change tracking below.
        If pubSkipClick Then Exit Sub

        Dim OldState As Windows.Forms.CheckState
        ' With an empty Tag, OldState is set from the opposite of the current Checked value, so
        ' any click counts as a change. Checked True gives CInt(False) = 0, while the live value
        ' is CInt(True) = -1. Checked False gives -1, while the live value is 0. The two never
        ' match.
        If Trim(CStr(chkRawTilt.Tag)) = "" Then
            OldState = CType(CInt(Not chkRawTilt.Checked), CheckState)
        Else
            ' A non-empty Tag is read as the applied state. The comparison below uses
            ' CInt(Checked), which is -1 for checked and 0 for unchecked, so a Tag of "-1" matches
            ' a checked box and "0" matches an unchecked one.
            OldState = CType(CInt(chkRawTilt.Tag), CheckState)
        End If

        If CType(CInt(chkRawTilt.Checked), CheckState) <> OldState Then
            ' Blue marks a box that differs from its applied state and Navy one that matches. The
            ' colour is assigned only when it actually changes.
            If chkRawTilt.ForeColor <> Color.Blue Then chkRawTilt.ForeColor = Color.Blue
            ' A single differing box is enough to enable Apply, so no full scan is needed on this
            ' path.
            btnApply.Enabled = True
        Else
            If chkRawTilt.ForeColor <> Color.Navy Then chkRawTilt.ForeColor = Color.Navy
            ' Putting this box back to its applied state does not mean nothing else changed, so
            ' IsDirty rechecks all six boxes before Apply is disabled.
            btnApply.Enabled = IsDirty()
        End If
    End Sub

#End Region
#Region "BIN mask checkbox helper subroutine"
    ''' <summary>
    ''' Checks the six mask boxes in a fixed order: RawTilt, RawMag, RawGyro, NormTilt, NormMag,
    ''' Angle. It stops at the first one whose Checked value differs from its Tag and returns False
    ''' only when all six match. Unlike chkRawTilt_Click, an empty Tag counts here as Unchecked (0).
    ''' So an unchecked box with an empty Tag matches, and a checked one (-1) does not.
    ''' </summary>
    Public Function IsDirty() As Boolean
        ' Dirty starts True and is cleared only in the innermost branch, so any mismatch at any
        ' level leaves it True.
        Dim Dirty As Boolean = True
        Dim ValueIs As CheckState
        If Trim(CStr(chkRawTilt.Tag)) = "" Then
            ValueIs = CheckState.Unchecked
        Else
            ValueIs = CType(CInt(chkRawTilt.Tag), CheckState)
        End If
        ' CInt(Checked) is -1 or 0, so a match needs the Tag to hold the same number. A Tag of "1"
        ' would never match a checked box.
        If CInt(chkRawTilt.Checked) = CInt(ValueIs) Then
            If Trim(CStr(chkRawMag.Tag)) = "" Then
                ValueIs = CheckState.Unchecked
            Else
                ValueIs = CType(CInt(chkRawMag.Tag), CheckState)
            End If
            If CInt(chkRawMag.Checked) = CInt(ValueIs) Then
                If Trim(CStr(chkRawGyro.Tag)) = "" Then
                    ValueIs = CheckState.Unchecked
                Else
                    ValueIs = CType(CInt(chkRawGyro.Tag), CheckState)
                End If
                If CInt(chkRawGyro.Checked) = CInt(ValueIs) Then
                    If Trim(CStr(chkNormTilt.Tag)) = "" Then
                        ValueIs = CheckState.Unchecked
                    Else
                        ValueIs = CType(CInt(chkNormTilt.Tag), CheckState)
                    End If
                    If CInt(chkNormTilt.Checked) = CInt(ValueIs) Then
                        If Trim(CStr(chkNormMag.Tag)) = "" Then
                            ValueIs = CheckState.Unchecked
                        Else
                            ValueIs = CType(CInt(chkNormMag.Tag), CheckState)
                        End If
                        If CInt(chkNormMag.Checked) = CInt(ValueIs) Then
                            If Trim(CStr(chkAngle.Tag)) = "" Then
                                ValueIs = CheckState.Unchecked
                            Else
                                ValueIs = CType(CInt(chkAngle.Tag), CheckState)
                            End If
                            If CInt(chkAngle.Checked) = CInt(ValueIs) Then
                                ' Reached only when all six boxes equal their recorded states.
                                Dirty = False
                            End If
                        End If
                    End If
                End If
            End If
        End If
        Return Dirty
    End Function
#End Region

#Region "Cancel and Close subroutines"
    ''' <summary>
    ''' The Close button and the Escape key share TheCancelButton, so both closes pass through the
    ''' FormClosing prompt.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
        TheCancelButton()
    End Sub

    ''' <summary>
    ''' Calls Close, which raises FormClosing. That handler may cancel the close, so this method can
    ''' return with the form still open.
    ''' </summary>
    Public Sub TheCancelButton()
        Close()
    End Sub

    ''' <summary>
    ''' Asks the compass for its BIN settings and reports any failed request status. A successful
    ''' request shows nothing here.
    ''' </summary>
    Private Sub btnQuery_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQuery.Click
        Dim Result As Compass.eReqStatus

        mdiMain.SetMessage(False, "")
        Me.Focus()
        Result = pubCompass.GetBIN()
        ' Any status other than TUNE_SUCCESS is reported, with the enum member's name appended to
        ' the "Error:  " text through ToString.
        If Result <> Compass.eReqStatus.TUNE_SUCCESS Then
            mainReportError("Unable to query BIN.", "Error:  " & Result.ToString, REPORT_ERROR)
        End If
    End Sub
#End Region


End Class 'frmBIN
