' Drives the onboard calibration screen: Start, Sample and Finish write calibration parameters to
' the compass through comWriteParam and log each outcome to pubSettingsLog, while the option
' controls track unsaved changes. Each geometry, collection and completion option compares its
' current state with the last applied value kept in a Tag (panGeo.Tag, panCol.Tag or the control's
' own Tag); a difference turns it Blue and enables btnApply, and a match turns it Navy or Black
' and leaves btnApply to IsDirty(). Start writes SendTiltRef before GyroCalibrateMode = 1 and sets
' frmOnBoardGyroCalibrateMode; Finish and cancel clear it and re-enable the options. Cancel and
' Finish save pubSkipResetMsg, force it True around their SendTiltRef write and then restore it.
' When pubSkipClick is set, most option handlers return early.
Option Strict Off
Option Explicit On

Partial Public Class frmOnboard
    Inherits System.Windows.Forms.Form

#Region "Delegates"
    ''' <summary>
    ''' Callback signatures that each take a control ByRef plus one value to set (enabled, visible,
    ''' text, tooltip, colour or font); the focus callback takes only the button.
    ''' </summary>
    Public Delegate Sub SetButtonEnabledCallback(ByRef TheButton As System.Windows.Forms.Button, ByVal Enabled As Boolean)
    Public Delegate Sub SetButtonVisibleCallback(ByRef TheButton As System.Windows.Forms.Button, ByVal IsVisible As Boolean)
    Public Delegate Sub SetButtonFocusCallback(ByRef TheButton As System.Windows.Forms.Button)
    Public Delegate Sub SetButtonTextCallback(ByRef TheButton As System.Windows.Forms.Button, ByVal TheText As String)
    Public Delegate Sub SetButtonToolTipCallback(ByRef TheButton As System.Windows.Forms.Button, ByVal TheText As String)
    Public Delegate Sub SetCheckBoxEnabledCallback(ByRef TheCheckBox As System.Windows.Forms.CheckBox, ByVal Enabled As Boolean)
    Public Delegate Sub SetLabelTextCallback(ByRef TheLabel As System.Windows.Forms.Label, ByVal TheText As String)
    Public Delegate Sub SetLabelVisibleCallback(ByRef TheLabel As System.Windows.Forms.Label, ByVal IsVisible As Boolean)
    Public Delegate Sub SetLabelForeColorCallback(ByRef TheLabel As System.Windows.Forms.Label, ByVal TheColor As System.Drawing.Color)
    Public Delegate Sub SetLabelFontCallback(ByRef TheLabel As System.Windows.Forms.Label, ByVal TheFont As System.Drawing.Font)
    Public Delegate Sub SetRadioButtonEnabledCallback(ByRef TheButton As System.Windows.Forms.RadioButton, ByVal Enabled As Boolean)
    Public Delegate Sub SetTextBoxEnabledCallback(ByRef TheTextBox As System.Windows.Forms.TextBox, ByVal Enabled As Boolean)
#End Region

#Region " Onboard Calibration "
    ''' <summary>
    ''' Ends calibration with OnBoardFinishNow = 1. On success it restores the Start caption, so the
    ''' next Start click takes the start branch again, disables the three action buttons and unlocks
    ''' the options. SendTiltRef is written on both success and failure.
    ''' </summary>
    Private Sub btnFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinish.Click
        ' Held as Object and turned back into a Boolean with CBool once the SendTiltRef write is
        ' done.
        Dim sTempPubSkipResetMsg As Object
        sTempPubSkipResetMsg = pubSkipResetMsg
        mdiMain.SetMessage(False)
        Me.Focus()
        Dim tfOk As Boolean
        ' The outcome decides only the log entry and the screen state; the SendTiltRef write below
        ' runs either way.
        tfOk = comWriteParam(Compass.eTNT_ID.ID_fOnBoardFinishNow, "Error starting OnBoard calibration", 1)
        If tfOk Then
            pubSettingsLog.LogIt("Gyro Calibrate Mode", "Normal", "Onboard Cal", Now, "FINISHED", pubUnits.SerialNum, True)
            frmOnBoardGyroCalibrateMode = False
            btnStart.Text = "&Start"
            ToolTip.SetToolTip(btnStart, "Start calibration")
            btnStart.Enabled = False
            btnSample.Enabled = False
            btnFinish.Enabled = False
            Call EnableOptions(True)
            lblStatus.Text = "Onboard Calibration Complete"
            lblStatus.ForeColor = System.Drawing.Color.Black
        Else
            pubSettingsLog.LogIt("Gyro Calibrate Mode", "Normal", "Onboard Cal", Now, "FAILED", pubUnits.SerialNum, True)
        End If
        ' One-second wait after the finish command, before SendTiltRef is sent.
        utilPause(1000, SPANTYPE.Milliseconds)
        ' Forced True only for this write; the saved value is restored on the next line whatever
        ' the write returns.
        pubSkipResetMsg = True
        pubBoolRes = comWriteParam(Compass.eTNT_ID.ID_fSendTiltRef, "Error setting SendTiltRef", 1)
        pubSkipResetMsg = CBool(sTempPubSkipResetMsg)
    End Sub

    ''' <summary>
    ''' Asks the compass for one sample. Only the log records the result; no control changes. Start
    ''' enables this button only when multi-step collection is chosen.
    ''' </summary>
    Private Sub btnSample_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSample.Click
        mdiMain.SetMessage(False)
        Me.Focus()
        Dim tfOk As Boolean
        tfOk = comWriteParam(Compass.eTNT_ID.ID_fOnBoardTriggerSample, "Error taking sample", 1)
        If tfOk Then
            pubSettingsLog.LogIt("Trigger Sample", "", "", Now, "Sample Taken", pubUnits.SerialNum, True)
        Else
            pubSettingsLog.LogIt("Trigger Sample", "", "", Now, "FAILED", pubUnits.SerialNum, True)
        End If
    End Sub

    ''' <summary>
    ''' Runs one of two actions depending on the button caption. "&amp;Start" first settles any
    ''' unapplied options, then enables SendTiltRef and puts the compass into gyro calibrate mode
    ''' (value 1). Any other caption cancels: SendTiltRef is written again, then calibrate mode is
    ''' cleared (value 0). A failed write reports an error and leaves the form state as it was.
    ''' </summary>
    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click
        ' Saved so the cancel branch can restore pubSkipResetMsg after forcing it True.
        Dim sTempPubSkipResetMsg As Object
        sTempPubSkipResetMsg = pubSkipResetMsg
        mdiMain.SetMessage(False)
        Me.Focus()

        ' The comparison includes the ampersand mnemonic, so the caption must be exactly "&Start"
        ' for this branch; any other caption runs the cancel branch below.
        If btnStart.Text = "&Start" Then
            'make sure options were applied
            If btnApply.Enabled Then
                ' Button3 (Cancel) is the default, so pressing Enter on this prompt abandons the
                ' start.
                pubDialogRes = MessageBox.Show("Options have not been saved." & vbNewLine & vbNewLine & "Do you wish to save the options before continuing?", _
                    Application.ProductName, _
                    MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)

                Select Case pubDialogRes
                    Case Windows.Forms.DialogResult.Yes
                        ' Runs the Apply click at once, while btnApply is still enabled, so the
                        ' options are saved before the calibration commands are sent.
                        btnApply.PerformClick()
                    Case Windows.Forms.DialogResult.No
                        ' "No" restores every option from its Tag, which holds the last applied
                        ' value. panCol.Tag holds a letter code: T, R or M.
                        optGeo3D.Checked = CBool(optGeo3D.Tag)
                        optGeo2D.Checked = CBool(optGeo2D.Tag)
                        optGeo2DVRef.Checked = CBool(optGeo2DVRef.Tag)
                        ' Only the button whose letter matches the Tag ends up checked; a Tag
                        ' holding any other value leaves all three unchecked.
                        optColContinuousTime.Checked = (panCol.Tag = "T")
                        optColContinuousAngle.Checked = (panCol.Tag = "R")
                        optColMultiStep.Checked = (panCol.Tag = "M")
                        ' Setting Text raises TextChanged, which runs ToggleEntry unless
                        ' pubSkipClick is set.
                        txtNumReadings.Text = CStr(txtNumReadings.Tag)
                        chkProgSampleCompletion.Checked = CBool(chkProgSampleCompletion.Tag)
                        chkCompAuto.Checked = CBool(chkCompAuto.Tag)
                    Case Windows.Forms.DialogResult.Cancel
                        Exit Sub
                End Select
            End If

            ' SendTiltRef must succeed first; if it fails, calibrate mode is never requested and
            ' pubSendTiltRef is left as it was.
            If Not comWriteParam(Compass.eTNT_ID.ID_fSendTiltRef, "Error setting SendTiltRef", 1) Then
                mainReportError("Unable to enable OnBoard Calibration", "", REPORT_ERROR)
                Exit Sub
            End If
            pubSendTiltRef = True
            Dim tfOk As Boolean
            ' Value 1 starts gyro calibrate mode; the cancel branch writes 0 to the same
            ' parameter.
            tfOk = comWriteParam(Compass.eTNT_ID.ID_fGyroCalibrateMode, "Error starting OnBoard calibration", 1)
            If tfOk Then
                pubSettingsLog.LogIt("Gyro Calibrate Mode", "Normal", "Onboard Cal", Now, "", pubUnits.SerialNum, True)
                frmOnBoardGyroCalibrateMode = True
                EnableOptions(False)
                ' Sampling is offered only in multi-step collection. Finish starts disabled here.
                btnSample.Enabled = optColMultiStep.Checked
                btnFinish.Enabled = False
            Else
                pubSettingsLog.LogIt("Gyro Calibrate Mode", "Normal", "Onboard Cal", Now, "FAILED", pubUnits.SerialNum, True)
                mainReportError("Unable to enable OnBoard Calibration", "", REPORT_ERROR)
                Exit Sub
            End If

        Else
            ' Same save, force and restore pattern as btnFinish_Click. The flag is restored before
            ' the result is checked, so it is restored on failure too.
            pubSkipResetMsg = True
            pubBoolRes = comWriteParam(Compass.eTNT_ID.ID_fSendTiltRef, "Error setting SendTiltRef", 1)
            pubSkipResetMsg = CBool(sTempPubSkipResetMsg)
            If Not pubBoolRes Then
                mainReportError("Unable to cancel OnBoard Calibration", "", REPORT_ERROR)
                Exit Sub
            End If
            pubSendTiltRef = True
            Dim tfOk As Boolean
            ' Value 0 ends calibrate mode. This runs only after the SendTiltRef write above
            ' succeeded.
            tfOk = comWriteParam(Compass.eTNT_ID.ID_fGyroCalibrateMode, "Error stopping OnBoard calibration", 0)
            If tfOk Then
                pubSettingsLog.LogIt("Gyro Calibrate Mode", "Onboard Cal", "Normal", Now, "STOPPED", pubUnits.SerialNum, True)
                frmOnBoardGyroCalibrateMode = False
                Call EnableOptions(True)
                lblStatus.Text = "Onboard Calibration Cancelled"
                lblStatus.ForeColor = System.Drawing.Color.Black
            Else
                pubSettingsLog.LogIt("Gyro Calibrate Mode", "Onboard Cal", "Normal", Now, "FAILED", pubUnits.SerialNum, True)
                mainReportError("Unable to cancel OnBoard Calibration", "", REPORT_ERROR)
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clicking a label, panel or other blank area calls mdiMain.SetMessage(False) and moves focus
    ''' to the form. Every plain Click handler below with only these two steps follows the same
    ''' pattern.
    ''' </summary>
    Private Sub panHidden_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panHidden.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    Private Sub lblTitle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTitle.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    Private Sub panModeFrame_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panModeFrame.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    Private Sub lblLabelOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelOptions.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    Private Sub lblGeometryOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblGeometryOptions.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    Private Sub panGeo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panGeo.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Choosing 3D disables angle-continuous collection. If angle-continuous was selected,
    ''' collection moves to time-continuous. The choice is then compared with the applied geometry
    ''' code in panGeo.Tag ("3", "2" or "2V"). Example: Tag "2" and a 3D click give "2" &lt;&gt;
    ''' "3", so all three geometry buttons turn Blue and Apply is enabled. Clicking 2D again matches
    ''' the Tag, turns them Navy, and leaves Apply to IsDirty().
    ''' </summary>
    Private Sub optGeo3D_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optGeo3D.Click
        If pubSkipClick Then Exit Sub
        mdiMain.SetMessage(False)
        Me.Focus()

        optColContinuousAngle.Enabled = False '3D doesn't support angle continuous streaming

        'also uncheck angle continuous if transitioning from 2D to 3D (and if angle continuous selected)
        If (optGeo3D.Checked And optColContinuousAngle.Checked) Then
            optColContinuousTime.Checked = True
        End If

        ' A Tag of Nothing trims to an empty string, which never matches "3", so the choice counts
        ' as changed.
        If Trim(CStr(panGeo.Tag)) <> "3" Then
            'set as dirty/changed
            optGeo3D.ForeColor = System.Drawing.Color.Blue
            optGeo2D.ForeColor = System.Drawing.Color.Blue
            optGeo2DVRef.ForeColor = System.Drawing.Color.Blue
            btnApply.Enabled = True
        Else
            'set as clean/unchanged
            optGeo3D.ForeColor = System.Drawing.Color.Navy
            optGeo2D.ForeColor = System.Drawing.Color.Navy
            optGeo2DVRef.ForeColor = System.Drawing.Color.Navy
            ' Geometry now matches the applied value, but another option may still be unsaved, so
            ' IsDirty() decides instead of simply disabling Apply.
            btnApply.Enabled = IsDirty()
        End If
    End Sub

    ''' <summary>
    ''' Same dirty check as optGeo3D_Click against Tag "2", but it enables angle-continuous
    ''' collection again.
    ''' </summary>
    Private Sub optGeo2D_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optGeo2D.Click
        If pubSkipClick Then Exit Sub
        mdiMain.SetMessage(False)
        Me.Focus()

        optColContinuousAngle.Enabled = True  '2D does support angle continuous streaming
        If Trim(CStr(panGeo.Tag)) <> "2" Then
            'set as dirty/changed
            optGeo2D.ForeColor = System.Drawing.Color.Blue
            optGeo2DVRef.ForeColor = System.Drawing.Color.Blue
            optGeo3D.ForeColor = System.Drawing.Color.Blue
            btnApply.Enabled = True
        Else
            'set as clean/unchanged
            optGeo2D.ForeColor = System.Drawing.Color.Navy
            optGeo2DVRef.ForeColor = System.Drawing.Color.Navy
            optGeo3D.ForeColor = System.Drawing.Color.Navy
            optGeo3D.ForeColor = System.Drawing.Color.Navy
            btnApply.Enabled = IsDirty()
        End If
    End Sub

    ''' <summary>
    ''' Same dirty check against Tag "2V". The message is cleared and the form focused before the
    ''' pubSkipClick test, so those two steps also run when the click is skipped.
    ''' </summary>
    Private Sub optGeo2DVRef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optGeo2DVRef.Click
        mdiMain.SetMessage(False)
        Me.Focus()
        If pubSkipClick Then Exit Sub

        optColContinuousAngle.Enabled = True  '2D with ref. does support angle continuous streaming
        If Trim(CStr(panGeo.Tag)) <> "2V" Then
            'set as dirty/changed
            optGeo2DVRef.ForeColor = System.Drawing.Color.Blue
            optGeo2D.ForeColor = System.Drawing.Color.Blue
            optGeo3D.ForeColor = System.Drawing.Color.Blue
            btnApply.Enabled = True
        Else
            'set as clean/unchanged
            optGeo2DVRef.ForeColor = System.Drawing.Color.Navy
            optGeo2D.ForeColor = System.Drawing.Color.Navy
            optGeo3D.ForeColor = System.Drawing.Color.Navy
            optGeo3D.ForeColor = System.Drawing.Color.Navy
            btnApply.Enabled = IsDirty()
        End If
    End Sub

    Private Sub panCol_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panCol.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    Private Sub lblCollectionOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCollectionOptions.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Time-continuous collection: the reading count means readings to skip between captures. The
    ''' field is enabled, and the choice is compared with "T" in panCol.Tag to set the dirty
    ''' colours.
    ''' </summary>
    Private Sub optColContinuousTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optColContinuousTime.Click
        mdiMain.SetMessage(False)
        Me.Focus()
        If pubSkipClick Then Exit Sub

        ToolTip.SetToolTip(txtNumReadings, "Number of readings to skip between captures")
        lblNumReadings.Text = "Readings [n] to skip between captures"
        txtNumReadings.Enabled = True
        lblNumReadings.ForeColor = System.Drawing.Color.Navy

        If Trim(CStr(panCol.Tag)) <> "T" Then
            'set as dirty/changed
            optColContinuousTime.ForeColor = System.Drawing.Color.Blue
            optColContinuousAngle.ForeColor = System.Drawing.Color.Blue
            optColMultiStep.ForeColor = System.Drawing.Color.Blue
            btnApply.Enabled = True
        Else
            'set as clean/unchanged
            optColContinuousTime.ForeColor = System.Drawing.Color.Navy
            optColContinuousAngle.ForeColor = System.Drawing.Color.Navy
            optColMultiStep.ForeColor = System.Drawing.Color.Navy
            optColMultiStep.ForeColor = System.Drawing.Color.Navy
            btnApply.Enabled = IsDirty()
        End If
    End Sub

    ''' <summary>
    ''' Angle-continuous collection does not use the reading count, so the field is disabled and its
    ''' label greyed. The choice is compared with "R" in panCol.Tag.
    ''' </summary>
    Private Sub optColContinuousAngle_click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optColContinuousAngle.Click
        If pubSkipClick Then Exit Sub
        mdiMain.SetMessage(False)
        Me.Focus()

        lblNumReadings.Text = "Readings [n] to skip between captures"
        txtNumReadings.Enabled = False
        lblNumReadings.ForeColor = System.Drawing.Color.DarkGray

        If Trim(CStr(panCol.Tag)) <> "R" Then
            'set as dirty/changed
            optColContinuousTime.ForeColor = System.Drawing.Color.Blue
            optColContinuousAngle.ForeColor = System.Drawing.Color.Blue
            optColMultiStep.ForeColor = System.Drawing.Color.Blue
            btnApply.Enabled = True
        Else
            'set as clean/unchanged
            optColContinuousTime.ForeColor = System.Drawing.Color.Navy
            optColContinuousAngle.ForeColor = System.Drawing.Color.Navy
            optColMultiStep.ForeColor = System.Drawing.Color.Navy
            optColMultiStep.ForeColor = System.Drawing.Color.Navy
            btnApply.Enabled = IsDirty()
        End If
    End Sub

    ''' <summary>
    ''' Multi-step collection: the reading count means readings averaged into each captured sample.
    ''' The choice is compared with "M" in panCol.Tag.
    ''' </summary>
    Private Sub optColMultiStep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optColMultiStep.Click
        mdiMain.SetMessage(False)
        Me.Focus()
        If pubSkipClick Then Exit Sub

        ToolTip.SetToolTip(txtNumReadings, "Number of readings to average per captured sample")
        lblNumReadings.Text = "Readings to average per captured sample"
        txtNumReadings.Enabled = True
        lblNumReadings.ForeColor = System.Drawing.Color.Navy

        If Trim(CStr(panCol.Tag)) <> "M" Then
            'set as dirty/changed
            optColMultiStep.ForeColor = System.Drawing.Color.Blue
            optColContinuousTime.ForeColor = System.Drawing.Color.Blue
            optColContinuousAngle.ForeColor = System.Drawing.Color.Blue
            btnApply.Enabled = True
        Else
            'set as clean/unchanged
            optColMultiStep.ForeColor = System.Drawing.Color.Navy
            optColContinuousTime.ForeColor = System.Drawing.Color.Navy
            optColContinuousAngle.ForeColor = System.Drawing.Color.Navy
            btnApply.Enabled = IsDirty()
        End If

    End Sub

    Private Sub txtNumReadings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumReadings.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    Private Sub lblNumReadings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblNumReadings.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    Private Sub lblProgressOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblProgressOptions.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Compares the box with its applied value in Tag. An empty Tag makes the original the opposite
    ''' of the current state, so the box always counts as changed. Example: empty Tag and Checked =
    ''' True give original False, so it turns Blue and enables Apply. Tag "True" with Checked = True
    ''' turns Navy.
    ''' </summary>
    Private Sub chkProgSampleCompletion_click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProgSampleCompletion.Click
        mdiMain.SetMessage(False)
        Me.Focus()
        If pubSkipClick Then Exit Sub

        Dim tfOrigValue As Boolean
        ' A blank Tag means no applied value is known, so the next line takes the opposite of the
        ' current state.
        If Trim(CStr(chkProgSampleCompletion.Tag)) = "" Then
            tfOrigValue = Not chkProgSampleCompletion.Checked
        Else
            tfOrigValue = CBool(chkProgSampleCompletion.Tag)
        End If

        If chkProgSampleCompletion.Checked <> tfOrigValue Then
            'set as dirty/changed
            If chkProgSampleCompletion.ForeColor <> Color.Blue Then chkProgSampleCompletion.ForeColor = Color.Blue
            btnApply.Enabled = True
        Else
            'set as clean/unchanged
            If chkProgSampleCompletion.ForeColor <> Color.Navy Then chkProgSampleCompletion.ForeColor = Color.Navy
            btnApply.Enabled = IsDirty()
        End If
    End Sub

    Private Sub lblCompletionOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCompletionOptions.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Same dirty check as chkProgSampleCompletion_click, but compares integers. CInt(True) = -1
    ''' and CInt(False) = 0, so the Tag must convert with CInt to one of those. Example: empty Tag
    ''' and Checked = True give original CInt(False) = 0, and -1 &lt;&gt; 0 marks it changed.
    ''' </summary>
    Private Sub chkCompAuto_click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCompAuto.Click
        mdiMain.SetMessage(False)
        Me.Focus()
        If pubSkipClick Then Exit Sub

        Dim tfOrigValue As Integer
        If Trim(CStr(chkCompAuto.Tag)) = "" Then
            tfOrigValue = CInt(Not chkCompAuto.Checked)
        Else
            ' A Boolean Tag converts to -1 or 0, matching CInt(chkCompAuto.Checked) below.
            tfOrigValue = CInt(chkCompAuto.Tag)
        End If

        If CInt(chkCompAuto.Checked) <> tfOrigValue Then
            'set as dirty/changed
            If chkCompAuto.ForeColor <> Color.Blue Then chkCompAuto.ForeColor = Color.Blue
            btnApply.Enabled = True
        Else
            'set as clean/unchanged
            If chkCompAuto.ForeColor <> Color.Navy Then chkCompAuto.ForeColor = Color.Navy
            btnApply.Enabled = IsDirty()
        End If

    End Sub

    Private Sub lblMagOutOfRange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMagOutOfRange.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    Private Sub lblTiltOutOfRange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTiltOutOfRange.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    Private Sub lblLabelStatus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelStatus.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    Private Sub lblLabelSaved_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelSaved.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    Private Sub lblSaved_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSaved.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    Private Sub lblStatus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblStatus.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    Private Sub lblLabelResults_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelResults.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    Private Sub lblOld_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOld.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    Private Sub lblNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblNew.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    Private Sub lblVariation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblVariation.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    Private Sub lblOldVariation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOldVariation.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    Private Sub lblNewVariation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblNewVariation.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    Private Sub lblOffsetX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOffsetX.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    Private Sub lblOldOffsetX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOldOffsetX.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    Private Sub lblNewOffsetX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblNewOffsetX.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    Private Sub lblOffsetY_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOffsetY.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    Private Sub lblOldOffsetY_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOldOffsetY.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    Private Sub lblNewOffsetY_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblNewOffsetY.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    Private Sub lblOffsetZ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOffsetZ.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    Private Sub lblOldOffsetZ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOldOffsetZ.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    Private Sub lblNewOffsetZ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblNewOffsetZ.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    Private Sub lblMagZRange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMagZRange.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    Private Sub lblNewMagZRange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblNewMagZRange.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    Private Sub lblResults_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblResults.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    Private Sub panStatus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panStatus.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    Private Sub panResultsFrame_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panResultsFrame.Click
        mdiMain.SetMessage(False)
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Selects the whole entry on focus, so typing replaces the old count instead of adding to it.
    ''' </summary>
    Private Sub txtNumReadings_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumReadings.GotFocus
        If pubSkipClick Then Exit Sub
        mdiMain.SetMessage(False)
        Me.Focus()
        txtNumReadings.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter runs the LostFocus check first, so Apply is enabled when the value differs from its
    ''' Tag; PerformClick has no effect on a disabled button. It then applies the options and tabs
    ''' to the next control. Escape restores the applied value from Tag and resets the colour to
    ''' Black.
    ''' </summary>
    Private Sub txtNumReadings_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumReadings.KeyPress
        Select Case Asc(e.KeyChar)
            Case 13
                ' Marked handled so the Enter or Escape character is not passed on to the text
                ' box.
                e.Handled = True
                txtNumReadings_LostFocus(sender, e)
                btnApply.PerformClick()
                SendKeys.Send("{TAB}")

            Case 27
                e.Handled = True
                txtNumReadings.Text = CStr(txtNumReadings.Tag)
                If txtNumReadings.ForeColor <> System.Drawing.Color.Black Then txtNumReadings.ForeColor = System.Drawing.Color.Black
                ' The field now matches its Tag, so only the other options, through IsDirty(), can
                ' keep Apply enabled.
                btnApply.Enabled = IsDirty()
        End Select
    End Sub

    Private Sub txtNumReadings_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumReadings.LostFocus
        ToggleEntry(txtNumReadings, btnApply)
    End Sub

    ''' <summary>
    ''' Compares the box's number with its applied value in Tag, both read as Single. Blank or
    ''' non-numeric text, and a blank or non-numeric Tag, both count as 0. Example: Tag "10" with
    ''' text "10.0" gives 10 = 10, so Black and IsDirty() decides; text "" with Tag "5" gives 0
    ''' &lt;&gt; 5, so Blue and TheButton enabled. Because of the zero rule, text "abc" against Tag
    ''' "0" counts as unchanged.
    ''' </summary>
    Public Sub ToggleEntry( _
        ByVal TheTextBox As TextBox, _
        ByVal TheButton As System.Windows.Forms.Control)

        Dim sngTextBoxOrigValue As Single
        Dim sngTextBoxCurValue As Single
        'convert text to single
        If Trim(TheTextBox.Text) = "" Or Not IsNumeric(TheTextBox.Text) Then
            ' Blank or unparsable input counts as zero, so CSng below never sees text it cannot
            ' convert.
            sngTextBoxCurValue = 0.0!
        Else
            sngTextBoxCurValue = CSng(TheTextBox.Text)
        End If

        'convert tag value to single
        If Trim(CStr(TheTextBox.Tag)) = "" Or Not IsNumeric(TheTextBox.Tag) Then
            sngTextBoxOrigValue = 0.0!
        Else
            sngTextBoxOrigValue = CSng(TheTextBox.Tag)
        End If

        If sngTextBoxCurValue <> sngTextBoxOrigValue Then
            'set as dirty/changed
            If TheTextBox.ForeColor <> System.Drawing.Color.Blue Then TheTextBox.ForeColor = System.Drawing.Color.Blue
            ' TheButton is typed as Control, so any control's Enabled can follow the dirty state.
            TheButton.Enabled = True
        Else
            'set as clean/unchanged
            If TheTextBox.ForeColor <> System.Drawing.Color.Black Then TheTextBox.ForeColor = System.Drawing.Color.Black
            TheButton.Enabled = IsDirty()
        End If
    End Sub

    ''' <summary>
    ''' Runs on every edit, so the colour and Apply state follow each keystroke unless pubSkipClick
    ''' is set.
    ''' </summary>
    Private Sub txtNumReadings_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumReadings.TextChanged
        If pubSkipClick Then Exit Sub

        ToggleEntry(txtNumReadings, btnApply)
    End Sub

    ''' <summary>
    ''' Enter on a geometry or collection option applies the options and moves focus on with Tab.
    ''' Other keys pass through. The next five handlers follow the same pattern.
    ''' </summary>
    Private Sub optGeo3D_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles optGeo3D.KeyPress
        Select Case Asc(e.KeyChar)
            Case 13
                e.Handled = True
                btnApply.PerformClick()
                SendKeys.Send("{TAB}")

        End Select
    End Sub

    Private Sub optGeo2D_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles optGeo2D.KeyPress
        Select Case Asc(e.KeyChar)
            Case 13
                e.Handled = True
                btnApply.PerformClick()
                SendKeys.Send("{TAB}")

        End Select
    End Sub

    Private Sub optGeo2DVRef_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles optGeo2DVRef.KeyPress
        Select Case Asc(e.KeyChar)
            Case 13
                e.Handled = True
                btnApply.PerformClick()
                SendKeys.Send("{TAB}")

        End Select
    End Sub

    Private Sub optColContinuousTime_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles optColContinuousTime.KeyPress
        Select Case Asc(e.KeyChar)
            Case 13
                e.Handled = True
                btnApply.PerformClick()
                SendKeys.Send("{TAB}")

        End Select
    End Sub

    Private Sub optColContinuousAngle_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles optColContinuousAngle.KeyPress
        Select Case Asc(e.KeyChar)
            Case 13
                e.Handled = True
                btnApply.PerformClick()
                SendKeys.Send("{TAB}")

        End Select
    End Sub

    Private Sub optColMultiStep_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles optColMultiStep.KeyPress
        Select Case Asc(e.KeyChar)
            Case 13
                e.Handled = True
                btnApply.PerformClick()
                SendKeys.Send("{TAB}")

        End Select
    End Sub

    ''' <summary>
    ''' Shown is raised only on the form's first display, so NetResize.Refresh runs once per form
    ''' instance.
    ''' </summary>
    Private Sub frmOnboard_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        NetResize.Refresh()
    End Sub
#End Region

End Class
