' Runs the onboard calibration form. Load sets the FORM_ONBOARD flag in pubForms, hooks the
' compass CAL event, disables the connect controls and reads the device's current X/Y/Z magnetic
' offsets into the "old" labels; FormClosed undoes each of these steps. EnableOptions switches the
' controls between the idle state and the running-calibration state, and btnStart's caption
' ("&Start" or "&Cancel") is what the close and Escape handlers check to tell which state is
' active. Closing writes SendTiltRef back to 1 and then may ask about unsaved settings, a running
' calibration and unsaved recommended offsets. Any one of these prompts can cancel the close.
Imports Compass

Partial Public Class frmOnboard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' If this is called from a thread other than the form's own, it calls itself again through
    ''' Invoke. Invoke blocks until that second call, now on the UI thread, takes the Else branch
    ''' and sets Enabled.
    ''' </summary>
    Public Sub SetCheckBoxEnabled(ByRef TheCheckBox As CheckBox, ByVal Enabled As Boolean)
        If Me.InvokeRequired Then
            Dim d As New SetCheckBoxEnabledCallback(AddressOf SetCheckBoxEnabled)
            Me.Invoke(d, New Object() {TheCheckBox, Enabled})
        Else
            TheCheckBox.Enabled = Enabled
        End If
    End Sub

    Private Sub timResize_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timResize.Tick
        ' The timer fires only once because it disables itself before showing panHidden and
        ' restoring the caption.
        timResize.Enabled = False
        panHidden.Visible = True
        Me.Text = FORM_CAPTION
    End Sub


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


    Private Sub btnSwitch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSwitch.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()

        'See if we should display a dialog asking to keep recommended bias
        Dim ShowDialog As String = ""
        ' The prompt appears only when the recommendation and the bold offset set disagree. For
        ' example, "keep OLD" is shown while lblNewOffsetX is bold.
        Select Case lblResults.Text
            Case "Recommend keep OLD offsets"
                'check to see if the new offsets are bold
                If lblNewOffsetX.Font.Bold Then ShowDialog = "ask"
            Case "Recommend use NEW offsets"
                'check to see if the old offsets are bold
                If lblOldOffsetX.Font.Bold Then ShowDialog = "ask"
        End Select

        'display dialog if needed
        If ShowDialog <> "" Then
            ShowDialog = "Recommended offsets have not been saved." & vbNewLine & vbNewLine & "Exit without saving offsets?"
            pubDialogRes = MessageBox.Show(ShowDialog, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            Select Case pubDialogRes
                Case Windows.Forms.DialogResult.No
                    Exit Sub
                Case Windows.Forms.DialogResult.Yes
                    ' Clearing lblResults stops the same offsets check in FormClosing from asking
                    ' again when Me.Close runs below.
                    lblResults.Text = ""
            End Select
        End If

        ' frmSwitch is shown modally. After it returns, pubUnits.OnboardCalibration decides
        ' whether this form stays open or hands over to frmExternal.
        frmSwitch.ShowDialog()

        If pubUnits.OnboardCalibration Then
            'do nothing
        Else
            Cursor.Current = Cursors.WaitCursor
            frmExternal.MdiParent = mdiMain
            frmExternal.Show()
            ' A minimized window is restored first so it can take this form's position and size. A
            ' maximized frmExternal keeps its own layout.
            If frmExternal.WindowState = FormWindowState.Minimized Then _
                frmExternal.WindowState = FormWindowState.Normal
            If frmExternal.WindowState <> FormWindowState.Maximized Then
                frmExternal.Location = Me.Location
                frmExternal.Size = Me.Size
            End If
            ' Closing here raises FormClosing, so the SendTiltRef write and the dirty-settings
            ' prompt still run.
            Me.Close()
        End If
    End Sub

    Public Sub RestoreForm()
        Width = ORIGINAL_WIDTH
        Height = ORIGINAL_HEIGHT
        ' Integer division centers the form in the MDI client area. The vertical space also
        ' subtracts the menu, tool and status bar heights. Example: client height 800, bars
        ' 24+25+22 and height 400 give (800-71-400)\2 = 164.
        Left = (mdiMain.ClientSize.Width - ORIGINAL_WIDTH) \ 2        'form centered
        Top = (mdiMain.ClientSize.Height - mdiMain.MenuStrip.Height - mdiMain.ToolStrip.Height - mdiMain.panStatus.Height - ORIGINAL_HEIGHT) \ 2       'form centered
    End Sub

    Private Sub frmOnboard_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' The Windows menu entry is checked while this form is active and unchecked on Deactivate.
        ' Unlike the other handlers, Click does not test the entry for Nothing.
        If Not IsNothing(pubMnuItem_CalMag) Then pubMnuItem_CalMag.Checked = True
    End Sub

    Private Sub frmOnboard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        pubMnuItem_CalMag.Checked = True
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub frmOnboard_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        If Not IsNothing(pubMnuItem_CalMag) Then pubMnuItem_CalMag.Checked = False
    End Sub

    Private Sub frmOnboard_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Undoes Load's AddHandler. Without this, CAL events would keep reaching a closed form.
        RemoveHandler pubCompass.NmeaObj.raise_CAL, AddressOf CAL
        RemoveHandler pubMnuItem_CalMag.Click, AddressOf MenuClick
        mdiMain.mnuWindows.DropDownItems.Remove(pubMnuItem_CalMag)
        ' The separator stays visible only while more than 7 entries remain in the Windows menu.
        mdiMain.mnuWindowsSep2.Visible = mdiMain.mnuWindows.DropDownItems.Count > 7
        pubLineCount = 0
        ' Connect is re-enabled only when frmExternal is not open too, and even then only if
        ' pubCDOnly is False.
        If (pubForms And FORM_EXTERNAL) <> FORM_EXTERNAL Then
            mdiMain.mnuToolsConnect.Enabled = Not pubCDOnly
            mdiMain.tsbConnect.Enabled = Not pubCDOnly
        End If
        ' Clears just the FORM_ONBOARD bit and leaves the other form flags set.
        pubForms = (pubForms And (Not FORM_ONBOARD))
    End Sub

    Private Sub frmOnboard_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' pubSkipResetMsg is saved, forced True for this write and then restored. SendTiltRef is
        ' set to 1 on every close attempt, even one that a later prompt cancels.
        Dim bOldState As Object
        bOldState = pubSkipResetMsg
        pubSkipResetMsg = True
        pubBoolRes = comWriteParam(eTNT_ID.ID_fSendTiltRef, "Error setting SendTiltRef", 1)
        pubSkipResetMsg = bOldState

        If frmDirty Then
            Select Case e.CloseReason
                ' The save prompt appears only for these close reasons. Yes runs btnApply's
                ' handler synchronously. Cancel sets e.Cancel, but the prompts below still run.
                Case CloseReason.MdiFormClosing, CloseReason.UserClosing, CloseReason.FormOwnerClosing, CloseReason.ApplicationExitCall
                    pubDialogRes = MessageBox.Show("Do you wish to save the current changes?", Application.ProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                    Select Case pubDialogRes
                        Case Windows.Forms.DialogResult.Yes
                            btnApply.PerformClick()
                        Case Windows.Forms.DialogResult.No
                            'do nothing
                        Case Windows.Forms.DialogResult.Cancel
                            e.Cancel = True
                    End Select
            End Select
        End If

        ' The "&Cancel" caption means a calibration is running, because EnableOptions(False) sets
        ' it.
        If btnStart.Text = "&Cancel" Then
            'cancel
            pubDialogRes = MessageBox.Show("Are you sure that you want to cancel the current operation?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If pubDialogRes = Windows.Forms.DialogResult.Yes Then
                'disable tilt reference
                If Not comWriteParam(eTNT_ID.ID_fSendTiltRef, "Error setting SendTiltRef", 1) Then
                    mainReportError("Unable to cancel OnBoard Calibration", "", REPORT_ERROR)
                    ' On failure the handler returns at once, so the recommended-offsets prompt is
                    ' skipped.
                    Exit Sub
                Else
                    pubSendTiltRef = True
                End If
                'stop OnBoard calibration
                ' Writing 0 to PARAM_ID_CAL_GO stops the calibration.
                If comWriteParam(eTNT_ID.ID_fGyroCalibrateMode, "Error starting OnBoard calibration", 0) Then
                    ' Writing 0 to GyroCalibrateMode ends the calibration. The attempt is logged
                    ' as STOPPED or FAILED, and on success the controls return to the idle state.
                    pubSettingsLog.LogIt("Gyro Calibrate Mode", "Onboard Cal", "Normal", Now, "STOPPED", pubUnits.SerialNum, True)
                    frmOnBoardGyroCalibrateMode = False
                    'set dialog
                    EnableOptions(True)
                    lblStatus.Text = "Onboard Calibration Cancelled"
                    lblStatus.ForeColor = Color.Black
                Else
                    pubSettingsLog.LogIt("Gyro Calibrate Mode", "Onboard Cal", "Normal", Now, "FAILED", pubUnits.SerialNum, True)
                    mainReportError("Unable to cancel OnBoard Calibration", "", REPORT_ERROR)
                    Exit Sub
                End If
            Else
                ' Answering No keeps the form open and the calibration running.
                e.Cancel = True
            End If
        End If

        'See if we should display a dialog asking to keep recommended bias
        Dim ShowDialog As String = ""
        ' Repeats btnSwitch's check. Here, answering No cancels the close and Yes lets it go
        ' ahead.
        Select Case lblResults.Text
            Case "Recommend keep OLD offsets"
                'check to see if the new offsets are bold
                If lblNewOffsetX.Font.Bold Then ShowDialog = "ask"
            Case "Recommend use NEW offsets"
                'check to see if the old offsets are bold
                If lblOldOffsetX.Font.Bold Then ShowDialog = "ask"
        End Select

        'display dialog if needed
        If ShowDialog <> "" Then
            ShowDialog = "Recommended offsets have not been saved." & vbNewLine & vbNewLine & "Exit without saving offsets?"
            pubDialogRes = MessageBox.Show(ShowDialog, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            Select Case pubDialogRes
                Case Windows.Forms.DialogResult.Yes
                Case Windows.Forms.DialogResult.No
                    e.Cancel = True
            End Select
        End If
    End Sub

    Private Sub frmOnboard_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        If Not IsNothing(pubMnuItem_CalMag) Then pubMnuItem_CalMag.Checked = True
    End Sub

    Private Sub frmOnboard_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter and Escape are swallowed by emptying KeyChar. Escape also clicks btnStart, but
        ' only while it is the enabled Cancel button, which sends it through the normal cancel
        ' path.
        Select Case e.KeyChar
            Case ChrW(Keys.Enter)
                e.KeyChar = ""
            Case ChrW(Keys.Escape)
                e.KeyChar = ""
                If btnStart.Enabled = True And btnStart.Text = "&Cancel" Then btnStart.PerformClick()
        End Select
    End Sub

    Private Sub frmOnboard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Double buffering with user painting cuts flicker during the frequent updates.
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
        pubForms = pubForms Or FORM_ONBOARD
        HelpProvider.HelpNamespace = frmHidden.HelpProvider.HelpNamespace
        AddHandler pubCompass.NmeaObj.raise_CAL, AddressOf CAL
        ' Switching is offered on gyro units above revision 560 and on AV units. It can be used
        ' only when pubUnits.Valid is set.
        btnSwitch.Visible = (pubUnits.IsGyro And pubUnits.Rev > 560) Or pubUnits.IsAV
        btnSwitch.Enabled = pubUnits.Valid
        GetFormData()

        ' Connect stays disabled while this form is open. FormClosed restores it.
        mdiMain.mnuToolsConnect.Enabled = False
        mdiMain.tsbConnect.Enabled = False
        pubCancel = False

        Me.Focus()
        Cursor.Current = Cursors.Default

    End Sub

    Public Sub GetFormData()
        ' The refresh runs first. The sample counters are reset only when progressive sample
        ' completion is off.
        propRefreshOnboard(0)
        If Not chkProgSampleCompletion.Checked Then
            lblSaved.Text = "-"
            lblMagOutOfRange.Visible = False
            lblTiltOutOfRange.Visible = False
        End If

        Dim lArg As Long
        ' Each offset read fills lArg. On success, the value goes to the old label and the
        ' frmOffset field, and the caption turns navy. On failure, the caption turns red and the
        ' earlier value stays.
        If comReadParam(eTNT_ID.ID_wMagXoffset, "Error reading Mag X Offset", lArg) Then
            'populate form with data
            lblOldOffsetX.Text = lArg
            lblOffsetX.ForeColor = Color.Navy
            frmOffsetX = lArg
        Else
            If Not lblOffsetX.ForeColor = Color.Red Then lblOffsetX.ForeColor = Color.Red
        End If

        If comReadParam(eTNT_ID.ID_wMagYoffset, "Error reading Mag Y Offset", lArg) Then
            'populate form with data
            lblOldOffsetY.Text = lArg
            lblOffsetY.ForeColor = Color.Navy
            frmOffsetY = lArg
        Else
            If Not lblOffsetY.ForeColor = Color.Red Then lblOffsetY.ForeColor = Color.Red
        End If

        If comReadParam(eTNT_ID.ID_wMagZoffset, "Error reading Mag Z Offset", lArg) Then
            'populate form with data
            lblOldOffsetZ.Text = lArg
            lblOffsetZ.ForeColor = Color.Navy
            frmOffsetZ = lArg
        Else
            If Not lblOffsetZ.ForeColor = Color.Red Then lblOffsetZ.ForeColor = Color.Red
        End If

    End Sub

    ''' <summary>
    ''' True puts the controls in the idle state and False in the running state. Most controls
    ''' change through Set* helpers, so callers on other threads are marshaled the same way
    ''' SetCheckBoxEnabled is.
    ''' </summary>
    Public Sub EnableOptions(ByVal Enable As Boolean)
        SetRadioButtonEnabled(optGeo3D, Enable)
        SetRadioButtonEnabled(optGeo2D, Enable)
        ' The 2D option with vertical reference is enabled only when pubUnits.VRef isn't NOVREF.
        SetRadioButtonEnabled(optGeo2DVRef, Enable And Not (pubUnits.VRef = NOVREF))
        SetRadioButtonEnabled(optColContinuousTime, Enable)
        ' Continuous-by-angle collection is unavailable while 3D geometry is selected.
        SetRadioButtonEnabled(optColContinuousAngle, Enable And Not optGeo3D.Checked)
        SetRadioButtonEnabled(optColMultiStep, Enable)
        SetTextBoxEnabled(txtNumReadings, Enable)
        SetCheckBoxEnabled(chkProgSampleCompletion, Enable)
        SetCheckBoxEnabled(chkCompAuto, Enable)

        If Enable = False Then
            SetButtonEnabled(btnApply, False)
        Else
            ' In the idle state, Apply is enabled only when IsDirty finds settings that differ
            ' from the saved ones.
            SetButtonEnabled(btnApply, IsDirty())
        End If

        ' The good-sample count is reset on both transitions.
        pubCalMagGoodCount = 0
        If Enable = True Then
            SetButtonText(btnStart, "&Start")
            SetButtonTooltip(btnStart, "Start calibration")
            SetButtonEnabled(btnStart, True)
            SetButtonEnabled(btnSample, False)
            SetButtonEnabled(btnFinish, False)
            SetButtonEnabled(btnSwitch, True)
        Else
            SetButtonText(btnStart, "&Cancel")
            SetButtonTooltip(btnStart, "Cancel calibration")
            SetButtonEnabled(btnStart, True)
            ' Sample and Finish are enabled only in multi-step mode, where the user takes each
            ' reading.
            SetButtonEnabled(btnSample, frmOnBoardIsMultiStep)
            SetButtonEnabled(btnFinish, frmOnBoardIsMultiStep)

            If chkProgSampleCompletion.Checked Then
                SetLabelText(lblSaved, "0")
                SetLabelVisible(lblMagOutOfRange, False)
                SetLabelVisible(lblTiltOutOfRange, False)
            Else
                SetLabelText(lblSaved, "-")
                SetLabelVisible(lblMagOutOfRange, False)
                SetLabelVisible(lblTiltOutOfRange, False)
            End If
            ' Shows the old-value column and blanks the new-value and result labels, so nothing
            ' from a previous run is left on screen.
            SetLabelVisible(lblOld, True)
            SetLabelVisible(lblNew, True)
            SetLabelText(lblVariation, "Variation:")
            SetLabelText(lblOffsetX, "OffsetX:")
            SetLabelText(lblOffsetY, "OffsetY:")
            SetLabelText(lblOffsetZ, "OffsetZ:")
            SetLabelVisible(lblMagZRange, False)
            SetLabelVisible(lblOldVariation, True)
            SetLabelVisible(lblOldOffsetX, True)
            SetLabelVisible(lblOldOffsetY, True)
            SetLabelVisible(lblOldOffsetZ, True)
            SetLabelVisible(lblNewMagZRange, False)
            SetLabelText(lblNewVariation, "")
            SetLabelText(lblNewOffsetX, "")
            SetLabelText(lblNewOffsetY, "")
            SetLabelText(lblNewOffsetZ, "")
            If optColMultiStep.Checked = True Then
                SetLabelText(lblStatus, "Click Sample button to take a reading")
            Else
                SetLabelText(lblStatus, "Onboard Calibration In Progress")
            End If
            lblStatus.ForeColor = Color.Blue
            SetLabelVisible(lblStatus, True)
            SetLabelText(lblResults, "")
            SetButtonEnabled(btnUseOld, False)
            SetButtonVisible(btnUseOld, False)
            SetButtonEnabled(btnUseNew, False)
            SetButtonVisible(btnUseNew, False)
            SetButtonEnabled(btnSwitch, False)
        End If
        ' Lets the form repaint before the caller carries on.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Each control's Tag holds the last saved value. The result starts True and becomes False only
    ''' if every control still matches its Tag.
    ''' </summary>
    Public Function IsDirty() As Boolean
        'determine if the information on the form has changed

        Dim bIsDirty As Boolean = True
        Dim Temp As Integer
        ' And binds tighter than Or, so each line is one option-and-Tag pair. For example,
        ' optGeo2D checked with panGeo.Tag "3" counts as dirty.
        If optGeo3D.Checked = True And Trim(panGeo.Tag) <> "3" Or _
            optGeo2D.Checked = True And Trim(panGeo.Tag) <> "2" Or _
            optGeo2DVRef.Checked = True And Trim(panGeo.Tag) <> "2V" Then
            'do nothing
        ElseIf optColContinuousTime.Checked = True And Trim(panCol.Tag) <> "T" Or _
        optColContinuousAngle.Checked = True And Trim(panCol.Tag) <> "R" Or _
        optColMultiStep.Checked = True And Trim(panCol.Tag) <> "M" Then
            'do nothing
        ElseIf txtNumReadings.Text <> txtNumReadings.Tag And txtNumReadings.Enabled = True Then
            'do nothing
        Else
            If Trim(chkProgSampleCompletion.Tag) = "" Then
                Temp = 0
            Else
                Temp = Val(chkProgSampleCompletion.Tag)
            End If
            ' A Boolean compared with an Integer converts True to -1. So a Tag of "-1" matches a
            ' checked box, and "" or "0" matches an unchecked one.
            If chkProgSampleCompletion.Checked = Temp Then
                If Trim(chkCompAuto.Tag) = "" Then
                    Temp = 0
                Else
                    Temp = CInt(Val(chkCompAuto.Tag))
                End If
                If chkCompAuto.Checked = Temp Then
                    bIsDirty = False
                End If
            End If
        End If
        Return (bIsDirty)
    End Function

End Class
