' Event handlers for the BNR window, a child of mdiMain that shows compass and sensor data in
' panels chosen by eight checkboxes. Load marks the form open in pubForms and subscribes to eight
' pubCompass.NmeaObj data events. It then reads one flag per data type from the device with
' comReadParam, mirroring each into a checkbox and into the matching bit of pubUnits.BNRFlag.
' FormClosed removes the same eight subscriptions, drops the form's Windows-menu item and clears
' the FORM_BNR bit again. Closing with btnApply enabled asks whether to save. Most click handlers
' clear the main window's message and return focus to the form.
Imports Compass

Partial Public Class frmBNR
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Restores the design-time size and centres the form in mdiMain's client area, subtracting the
    ''' menu strip, tool strip and status panel heights from the vertical space first. Example:
    ''' client height 700, bars 24+25+21 and ORIGINAL_HEIGHT 400 give (700-70-400)\2 = 115. The
    ''' integer division truncates, so an odd remainder loses one pixel. If the client area is
    ''' smaller than the form, the result is negative.
    ''' </summary>
    Public Sub RestoreForm()
        Me.Width = ORIGINAL_WIDTH
        Me.Height = ORIGINAL_HEIGHT
        Me.Left = (mdiMain.ClientSize.Width - ORIGINAL_WIDTH) \ 2
        Me.Top = (mdiMain.ClientSize.Height - mdiMain.MenuStrip.Height - mdiMain.ToolStrip.Height - mdiMain.panStatus.Height - ORIGINAL_HEIGHT) \ 2
    End Sub

    ''' <summary>
    ''' Enables or disables the eight data-type checkboxes as one group; chkDegrees is not part of
    ''' this group. Load passes Not pubRecord.Status, so these checkboxes are locked while
    ''' pubRecord.Status is True.
    ''' </summary>
    Public Sub HandleCheckboxes(ByVal Enable As Boolean)
        chkMixData.Enabled = Enable
        chkCompass.Enabled = Enable
        chkIMU.Enabled = Enable
        chkNormMag.Enabled = Enable
        chkNormTilt.Enabled = Enable
        chkRawMag.Enabled = Enable
        chkRawTilt.Enabled = Enable
        chkRawGyro.Enabled = Enable
    End Sub

    ''' <summary>
    ''' Ticks this form's Windows-menu item when the form becomes active. The Nothing test keeps
    ''' activation from failing if the menu item has not been assigned.
    ''' </summary>
    Private Sub frmBNR_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        If Not IsNothing(pubMnuItem_BNR) Then
            pubMnuItem_BNR.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Clicking empty form space clears the mdiMain message through SetMessage(False, "") and pulls
    ''' focus back to the form. The many label and panel click handlers below repeat this same pair
    ''' of calls.
    ''' </summary>
    Private Sub frmBNR_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Unticks the menu item that Activated and GotFocus tick, so the tick follows the active
    ''' window.
    ''' </summary>
    Private Sub frmBNR_Deactivate(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Deactivate
        pubMnuItem_BNR.Checked = False
    End Sub

    ''' <summary>
    ''' Runs after the close has gone ahead. pubCancel is a shared flag raised before teardown. The
    ''' RemoveHandler calls mirror the AddHandler calls in Load one for one. Without them NmeaObj
    ''' would keep a reference to the closed form and go on invoking its handlers.
    ''' </summary>
    Private Sub frmBNR_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        pubCancel = True
        RemoveHandler pubCompass.NmeaObj.raise_AV_NormTiltData, AddressOf LocalNormTiltDataHandler
        RemoveHandler pubCompass.NmeaObj.raise_AV_IMUdata, AddressOf LocalIMUDataHandler
        RemoveHandler pubCompass.NmeaObj.raise_AV_CompassData, AddressOf LocalCompassDataHandler
        RemoveHandler pubCompass.NmeaObj.raise_AV_RawAccelData, AddressOf LocalRawTiltDataHandler
        RemoveHandler pubCompass.NmeaObj.raise_AV_MixData, AddressOf LocalMixDataHandler
        RemoveHandler pubCompass.NmeaObj.raise_AV_NormMagData, AddressOf LocalNormMagDataHandler
        RemoveHandler pubCompass.NmeaObj.raise_AV_RawMagData, AddressOf LocalRawMagDataHandler
        RemoveHandler pubCompass.NmeaObj.raise_AV_RawGyroData, AddressOf LocalRawGyroDataHandler

        ' The menu item's Click handler is detached before the item is removed from the Windows
        ' menu. The second separator then stays visible only while more than seven entries remain.
        ' Clearing FORM_BNR undoes the bit set in Load, so pubForms no longer reports this window
        ' as open.
        RemoveHandler pubMnuItem_BNR.Click, AddressOf MenuClick
        mdiMain.mnuWindows.DropDownItems.Remove(pubMnuItem_BNR)
        mdiMain.mnuWindowsSep2.Visible = (mdiMain.mnuWindows.DropDownItems.Count > 7)
        pubForms = pubForms And Not FORM_BNR
    End Sub

    ''' <summary>
    ''' An enabled btnApply is taken as a sign of unsaved changes. The prompt appears only when the
    ''' user closes the form, not when Windows or the application closes it. Cancel sets e.Cancel
    ''' and keeps the form open. No closes without applying. Yes runs btnApply's Click handler
    ''' before the close continues. The answer is also left in the shared pubDialogRes.
    ''' </summary>
    Private Sub frmBNR_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If btnApply.Enabled = True Then
            If e.CloseReason = System.Windows.Forms.CloseReason.UserClosing Then
                pubDialogRes = MessageBox.Show("Do you wish to save the current changes?", _
                     Application.ProductName, MessageBoxButtons.YesNoCancel, _
                     MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                Select Case pubDialogRes
                    Case Windows.Forms.DialogResult.Cancel
                        e.Cancel = True
                    Case Windows.Forms.DialogResult.No
                    Case Windows.Forms.DialogResult.Yes
                        btnApply.PerformClick()
                End Select
            End If
        End If
    End Sub

    Private Sub frmBNR_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Me.GotFocus
        If Not IsNothing(pubMnuItem_BNR) Then
            pubMnuItem_BNR.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Setting KeyChar to Chr(0) swallows the key so no control acts on it. Keys.Enter (13) and
    ''' Keys.Escape (27) match the carriage-return and escape character codes, so the Chr
    ''' comparisons work. Escape additionally triggers TheCancelButton.
    ''' </summary>
    Private Sub frmBNR_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Me.KeyPress
        Select Case e.KeyChar
            Case Chr(Keys.Enter)
                e.KeyChar = Chr(0)
            Case Chr(Keys.Escape)
                e.KeyChar = Chr(0)
                TheCancelButton()
        End Select
    End Sub

    ''' <summary>
    ''' Turns on owner painting with double buffering to reduce flicker when the data labels
    ''' refresh.
    ''' </summary>
    Private Sub frmBNR_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer, True)

        ' Sets the FORM_BNR bit that FormClosed clears; other bits in pubForms are preserved by
        ' the Or. The help file namespace is copied from frmHidden's provider so F1 help uses the
        ' same file.
        pubForms = pubForms Or FORM_BNR
        HelpProvider.HelpNamespace = frmHidden.HelpProvider.HelpNamespace

        ' Checkboxes are usable only when not recording. Querying is allowed only for a valid
        ' unit. The query count text is saved in Tag as the starting value.
        HandleCheckboxes(Not pubRecord.Status)
        btnQuery.Enabled = pubUnits.Valid
        txtQueryCount.Text = CStr(pubBNRQueryCount)
        txtQueryCount.Tag = txtQueryCount.Text

        updBNRRate()

        ' Subscribes the eight local handlers before the parameter reads below, pairing exactly
        ' with the RemoveHandler list in FormClosed.
        AddHandler pubCompass.NmeaObj.raise_AV_NormTiltData, AddressOf LocalNormTiltDataHandler
        AddHandler pubCompass.NmeaObj.raise_AV_IMUdata, AddressOf LocalIMUDataHandler
        AddHandler pubCompass.NmeaObj.raise_AV_CompassData, AddressOf LocalCompassDataHandler
        AddHandler pubCompass.NmeaObj.raise_AV_RawAccelData, AddressOf LocalRawTiltDataHandler
        AddHandler pubCompass.NmeaObj.raise_AV_MixData, AddressOf LocalMixDataHandler
        AddHandler pubCompass.NmeaObj.raise_AV_NormMagData, AddressOf LocalNormMagDataHandler
        AddHandler pubCompass.NmeaObj.raise_AV_RawMagData, AddressOf LocalRawMagDataHandler
        AddHandler pubCompass.NmeaObj.raise_AV_RawGyroData, AddressOf LocalRawGyroDataHandler

        ' Read parameters
        Dim BNRFlag As Long
        ' pubSkipClick is raised while the checkboxes are set from device values rather than by
        ' the user.
        pubSkipClick = True
        ' comReadParam fills BNRFlag by reference and returns True on success. On failure the
        ' checkbox, its Tag and the unit bit keep their previous state. Only a value of exactly 1
        ' counts as set, so 0, 2 or -1 all uncheck the box and clear BNR_COMPASS. Tag keeps the
        ' device value as the checkbox's baseline.
        If comReadParam(eTNT_ID.ID_fBNRhasCompass, "Error writing BNR Compass Flag", BNRFlag) Then
            chkCompass.Checked = (BNRFlag = 1)
            chkCompass.Tag = chkCompass.Checked
            ' Keeps pubUnits.BNRFlag in step with the checkbox. Or sets just the BNR_COMPASS bit,
            ' and And Not clears just that bit, leaving the other data-type bits as they were.
            If BNRFlag = 1 Then
                pubUnits.BNRFlag = pubUnits.BNRFlag Or BNR_COMPASS
            Else
                pubUnits.BNRFlag = pubUnits.BNRFlag And Not BNR_COMPASS
            End If
        End If
        ' Same pattern for the IMU data flag and BNR_IMU. The BNRFlag variable is reused, and is
        ' only examined after a successful read has refreshed it.
        If comReadParam(eTNT_ID.ID_fBNRhasIMUdata, "Error writing BNR IMU Data Flag", BNRFlag) Then
            chkIMU.Checked = (BNRFlag = 1)
            chkIMU.Tag = chkIMU.Checked
            If BNRFlag = 1 Then
                pubUnits.BNRFlag = pubUnits.BNRFlag Or BNR_IMU
            Else
                pubUnits.BNRFlag = pubUnits.BNRFlag And Not BNR_IMU
            End If
        End If
        ' Same pattern for the normalised magnetic flag and BNR_NORMMAG bit.
        If comReadParam(eTNT_ID.ID_fBNRhasNormMag, "Error writing BNR Norm Mag Flag", BNRFlag) Then
            chkNormMag.Checked = (BNRFlag = 1)
            chkNormMag.Tag = chkNormMag.Checked
            If BNRFlag = 1 Then
                pubUnits.BNRFlag = pubUnits.BNRFlag Or BNR_NORMMAG
            Else
                pubUnits.BNRFlag = pubUnits.BNRFlag And Not BNR_NORMMAG
            End If
        End If
        ' Same pattern for the normalised tilt flag and BNR_NORMTILT bit.
        If comReadParam(eTNT_ID.ID_fBNRhasNormTilt, "Error writing BNR Norm Tilt Flag", BNRFlag) Then
            chkNormTilt.Checked = (BNRFlag = 1)
            chkNormTilt.Tag = chkNormTilt.Checked
            If BNRFlag = 1 Then
                pubUnits.BNRFlag = pubUnits.BNRFlag Or BNR_NORMTILT
            Else
                pubUnits.BNRFlag = pubUnits.BNRFlag And Not BNR_NORMTILT
            End If
        End If
        ' Same pattern for the raw magnetic flag and BNR_RAWMAG bit.
        If comReadParam(eTNT_ID.ID_fBNRhasRawMag, "Error writing BNR Raw Magnetic Flag", BNRFlag) Then
            chkRawMag.Checked = (BNRFlag = 1)
            chkRawMag.Tag = chkRawMag.Checked
            If BNRFlag = 1 Then
                pubUnits.BNRFlag = pubUnits.BNRFlag Or BNR_RAWMAG
            Else
                pubUnits.BNRFlag = pubUnits.BNRFlag And Not BNR_RAWMAG
            End If
        End If
        pubSkipClick = False
        ' Raw accelerometer flag, shown on the raw tilt checkbox and kept in BNR_RAWTILT.
        If comReadParam(eTNT_ID.ID_fBNRhasRawAccel, "Error writing BNR Raw Tilt Flag", BNRFlag) Then
            chkRawTilt.Checked = (BNRFlag = 1)
            chkRawTilt.Tag = chkRawTilt.Checked
            If BNRFlag = 1 Then
                pubUnits.BNRFlag = pubUnits.BNRFlag Or BNR_RAWTILT
            Else
                pubUnits.BNRFlag = pubUnits.BNRFlag And Not BNR_RAWTILT
            End If
        End If
        ' Raw gyro flag and its BNR_RAWGYRO bit, same one-only-means-set rule.
        If comReadParam(eTNT_ID.ID_fBNRhasRawGyro, "Error writing BNR Raw Gyro Flag", BNRFlag) Then
            chkRawGyro.Checked = (BNRFlag = 1)
            chkRawGyro.Tag = chkRawGyro.Checked
            If BNRFlag = 1 Then
                pubUnits.BNRFlag = pubUnits.BNRFlag Or BNR_RAWGYRO
            Else
                pubUnits.BNRFlag = pubUnits.BNRFlag And Not BNR_RAWGYRO
            End If
        End If
        ' Mixed-data flag and its BNR_MIXDATA bit; this is the last of the eight device reads.
        If comReadParam(eTNT_ID.ID_fBNRhasMixData, "Error writing BNR Mix Data Flag", BNRFlag) Then
            chkMixData.Checked = (BNRFlag = 1)
            chkMixData.Tag = chkMixData.Checked
            If BNRFlag = 1 Then
                pubUnits.BNRFlag = pubUnits.BNRFlag Or BNR_MIXDATA
            Else
                pubUnits.BNRFlag = pubUnits.BNRFlag And Not BNR_MIXDATA
            End If
        End If
        pubSkipClick = False

        ' The degrees checkbox reflects the shared pubBNRAnglesInDegrees setting, not a device
        ' parameter, and is also set with pubSkipClick raised.
        pubSkipClick = True
        If pubBNRAnglesInDegrees Then
            chkDegrees.Checked = True
        Else
            chkDegrees.Checked = False
        End If
        pubSkipClick = False

        ' Units with firmware revision 723 or later get relabelled mix-data fields, and both
        ' label/value pairs are shown. Example: Rev 722 leaves the original captions and hides all
        ' four labels; Rev 723 renames them and shows them.
        If pubUnits.Rev >= 723 Then
            lblLabelMixDataAngleR.Text = "Grnd Speed:"
            lblLabelMixDataGyroZNow.Text = "Circling Corr:"
        End If
        lblLabelMixDataAngleR.Visible = (pubUnits.Rev >= 723)
        lblMixDataAngleR.Visible = (pubUnits.Rev >= 723)
        lblLabelMixDataGyroZNow.Visible = (pubUnits.Rev >= 723)
        lblMixDataGyroZNow.Visible = (pubUnits.Rev >= 723)

        'Hide the special frames
        panNormTilt.Visible = pubSpecial
        ' The normalised tilt, normalised magnetic and mix-data panels are visible only in
        ' pubSpecial mode.
        panNormMag.Visible = pubSpecial
        panMixData.Visible = pubSpecial
        ' Without pubSpecial, the remaining panels are shifted into the slots the hidden ones
        ' leave.
        If Not pubSpecial Then
            ' Move frames into place
            panRawMag.Top = panCompass.Top
            ' The order is load-bearing. panRawMag copies panCompass's position before panCompass
            ' moves to panIMU's Left, and panIMU moves only after that onto panNormTilt's Left.
            ' Likewise panRawGyro takes panRawTilt's spot before panRawTilt moves to panMixData's
            ' Left. Reordering these lines would copy positions that have already been changed.
            panRawMag.Left = panCompass.Left
            panCompass.Left = panIMU.Left
            panIMU.Left = panNormTilt.Left
            panRawGyro.Left = panRawTilt.Left
            panRawGyro.Top = panRawTilt.Top
            panRawTilt.Left = panMixData.Left
        End If

        ' Restores the default cursor once loading and the device reads are finished.
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Panel clicks behave like the form click: clear the mdiMain message and refocus the form.
    ''' </summary>
    Private Sub panAngle_Click(ByVal sender As Object, ByVal e As EventArgs) Handles panRawGyro.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Normalised magnetic panel click, same clear-and-refocus behaviour.
    ''' </summary>
    Private Sub panNormMag_Click(ByVal sender As Object, ByVal e As EventArgs) Handles panNormMag.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    ''' <summary>
    ''' IMU panel click, same clear-and-refocus behaviour.
    ''' </summary>
    Private Sub panIMU_Click(ByVal sender As Object, ByVal e As EventArgs) Handles panIMU.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub panRawGyro_Click(ByVal sender As Object, ByVal e As EventArgs) Handles panRawGyro.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub


    ''' <summary>
    ''' Raw magnetic panel click, same clear-and-refocus behaviour.
    ''' </summary>
    Private Sub panRawMag_Click(ByVal sender As Object, ByVal e As EventArgs) Handles panRawMag.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Raw tilt panel click, same clear-and-refocus behaviour.
    ''' </summary>
    Private Sub panRawTilt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles panRawTilt.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub


    ''' <summary>
    ''' Labels do not take focus themselves, so each label handler refocuses the form after clearing
    ''' the message. The raw tilt label handlers that follow cover caption and value labels alike.
    ''' </summary>
    Private Sub lblRawTiltAccelA_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblRawTiltAccelA.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawTiltAccelB_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblLabelRawTiltAccelB.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawTiltAccelB_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblRawTiltAccelB.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawTiltAccelC_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblLabelRawTiltAccelC.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawAccelC_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblRawTiltAccelC.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawTiltAccelTemp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblLabelRawTiltAccelTemp.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawAccelTemp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblRawTiltAccelTemp.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawTiltAp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblLabelRawTiltAp.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawTiltAp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblRawTiltAp.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawTiltAm_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblLabelRawTiltAm.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawTiltAm_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblRawTiltAm.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawTiltBp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblLabelRawTiltBp.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawTiltBp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblRawTiltBp.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Raw magnetic caption and value labels, including the sum and bridge-measurement fields, use
    ''' the same clear-and-refocus pair.
    ''' </summary>
    Private Sub lblRawMagA_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblRawMagA.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawMagB_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblLabelRawMagB.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawMagB_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblRawMagB.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawMagC_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblLabelRawMagC.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawMagC_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblRawMagC.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawMagSumA_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblLabelRawMagSumA.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawMagSumA_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblRawMagSumA.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawMagSumB_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblLabelRawMagSumB.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawMagSumB_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblRawMagSumB.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawMagSumC_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblLabelRawMagSumC.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawMagSumC_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblRawMagSumC.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawMagBridgeMeas_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblLabelRawMagBridgeMeas.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawMagBridgeMeas_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblRawMagBridgeMeas.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Normalised tilt angle labels, same clear-and-refocus behaviour.
    ''' </summary>
    Private Sub lblLabelNormTiltAnglePNow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblLabelNormTiltAnglePNow.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblNormTiltAnglePNow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblNormTiltAnglePNow.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelNormTiltAngleRNow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblLabelNormTiltAngleRNow.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblNormTiltAngleRNow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblNormTiltAngleRNow.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelNormTiltAngleHNow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblLabelNormTiltAngleHNow.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblNormTiltAngleHNow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblNormTiltAngleHNow.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub


    ''' <summary>
    ''' Compass heading, pitch, roll, incline and dip labels, same clear-and-refocus behaviour.
    ''' </summary>
    Private Sub lblLabelCompassHeading_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblLabelCompassHeading.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblCompassHeading_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblCompassHeading.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelCompassPitch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblLabelCompassPitch.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblCompassPitch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblCompassPitch.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelCompassRoll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblLabelCompassRoll.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblCompassRoll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblCompassRoll.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelCompassIncline_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblLabelCompassIncline.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblCompassIncline_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblCompassIncline.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelCompassDip_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblLabelCompassDip.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblCompassDip_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblCompassDip.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Normalised magnetic angle and component labels, same clear-and-refocus behaviour.
    ''' </summary>
    Private Sub lblLabelNormMagAngleP_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblLabelNormMagAngleP.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblNormMagAngleP_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblNormMagAngleP.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelNormMagAngleR_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblLabelNormMagAngleR.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblNormMagAngleR_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblNormMagAngleR.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelNormMagX_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblLabelNormMagX.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblNormMagX_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblNormMagX.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelNormMagY_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblLabelNormMagY.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblNormMagY_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblNormMagY.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelNormMagZ_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblLabelNormMagZ.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblNormMagZ_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblNormMagZ.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelNormMagN_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblLabelNormMagN.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblNormMagN_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblNormMagN.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelNormMagE_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblLabelNormMagE.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblNormMagE_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblNormMagE.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelNormMagV_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblLabelNormMagV.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblNormMagV_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblNormMagV.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Raw gyro labels, same clear-and-refocus behaviour as every other label handler in this form.
    ''' </summary>
    Private Sub lblLabelRawGyroA_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblLabelRawGyroA.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawGyroA_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblRawGyroA.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

End Class
