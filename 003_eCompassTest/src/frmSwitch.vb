''' <summary>
''' Lets the user switch the connected compass between onboard and external magnetic calibration.
''' Load records the form in the shared pubForms bit mask and preselects the option matching
''' pubUnits.OnboardCalibration, with pubSkipClick raised so the option click handlers return early
''' meanwhile. Clicking an option enables Apply only when it differs from the unit's current mode.
''' Apply writes SendTiltRef and then the calibration flag to the compass, logs the outcome, and on
''' success updates pubUnits and closes, which clears the form's bit again.
''' </summary>
Public Class frmSwitch

    Public Const FORM_CAPTION As String = "Switch Magnetic Calibration Mode"
    Public Const ORIGINAL_HEIGHT As Integer = 299
    Public Const ORIGINAL_WIDTH As Integer = 480

    ''' <summary>
    ''' Only the FORM_SWITCH bit is cleared, so bits of other open forms stay set in pubForms.
    ''' </summary>
    Private Sub frmSwitch_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'update pubForms
        pubForms = (pubForms And (Not FORM_SWITCH))
    End Sub

    Private Sub frmSwitch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter is swallowed so it triggers nothing, while Escape is swallowed and closes the form
        ' as Cancel does.
        Select Case e.KeyChar
            Case vbCr
                e.KeyChar = Chr(0)
            Case Chr(27)
                e.KeyChar = Chr(0)
                TheCancelButton()
        End Select
    End Sub

    Private Sub frmSwitch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' handle the basic form formatting
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
        pubForms = pubForms Or FORM_SWITCH

        Me.Icon = frmSplash.Icon

        GetFormText()

        ' The click handlers exit at once while this flag is set, so showing the saved mode leaves
        ' Apply and the colours untouched.
        pubSkipClick = True
        If pubUnits.OnboardCalibration Then
            optCalOnboard.Checked = True
        Else
            optCalExternal.Checked = True
        End If
        pubSkipClick = False

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

    End Sub

    Public Sub GetFormText()
        ' The message depends on which calibration form is open; the external bit is tested first,
        ' so it wins if both bits are set.
        If (pubForms And FORM_EXTERNAL) = FORM_EXTERNAL Then
            lblMessage.Text = "To switch the compass to Onboard Magnetic Calibration mode, select the desired mode and click Apply."
        ElseIf (pubForms And FORM_ONBOARD) = FORM_ONBOARD Then
            lblMessage.Text = "To switch the compass to External Magnetic Calibration mode, select the desired mode and click Apply."
        Else
            lblMessage.Text = "To capture a vertical reference, you must switch the compass to External Magnetic Calibration mode."
        End If
    End Sub

    Public Sub TheCancelButton()
        ' clean up and exit

        Me.Close()

    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Dim calMode As Long
        Dim fromStr As String
        Dim toStr As String
        Dim saveSkipResetMsg As Boolean

        mdiMain.SetMessage(False, "")
        Me.Focus()

        ' calMode 0 selects external and 1 onboard; the two strings only feed the settings log.
        If optCalExternal.Checked Then
            calMode = 0
            fromStr = "Off"
            toStr = "On"
        Else
            calMode = 1
            fromStr = "On"
            toStr = "Off"
        End If

        ' pubSkipResetMsg is saved and restored around this write, and its result lands in
        ' pubBoolRes without stopping the mode write below.
        saveSkipResetMsg = pubSkipResetMsg
        pubSkipResetMsg = True
        pubBoolRes = comWriteParam(Compass.eTNT_ID.ID_fSendTiltRef, "Error setting SendTiltRef", 1)
        pubSkipResetMsg = saveSkipResetMsg

        ' Only a successful write updates pubUnits and the dependent controls and closes the form;
        ' a failure is logged as FAILED and the form stays open for another try.
        If comWriteParam(Compass.eTNT_ID.ID_fOnBoardMagCal, "Error enabling OnBoard calibration", calMode) Then
            Call pubSettingsLog.LogIt("Onboard calibration", toStr, fromStr, Now, "", pubUnits.SerialNum, True)
            pubUnits.OnboardCalibration = optCalOnboard.Checked
            mainEnableDisableForUnit()

            ' Navy marks the options as matching the unit again.
            optCalOnboard.ForeColor = Color.Navy
            optCalExternal.ForeColor = Color.Navy
            TheCancelButton()
        Else
            Call pubSettingsLog.LogIt("Onboard calibration", toStr, fromStr, Now, "FAILED", pubUnits.SerialNum, True)
        End If

    End Sub

    Private Sub lblMagCalMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblMagCalMode.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblMessage.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub optCalExternal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCalExternal.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()

        If pubSkipClick Then Exit Sub
        ' Apply is enabled only when External is chosen while the unit is onboard; blue marks a
        ' pending change, navy no change.
        btnApply.Enabled = pubUnits.OnboardCalibration
        If btnApply.Enabled = True Then btnApply.Focus() Else btnCancel.Focus()

        If pubUnits.OnboardCalibration Then
            optCalOnboard.ForeColor = Color.Blue
            optCalExternal.ForeColor = Color.Blue
        Else
            optCalOnboard.ForeColor = Color.Navy
            optCalExternal.ForeColor = Color.Navy
        End If
    End Sub

    Private Sub optCalOnboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCalOnboard.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()

        If pubSkipClick Then Exit Sub
        ' Mirror of the external case: Apply is enabled only when Onboard is chosen while the unit
        ' is external.
        btnApply.Enabled = Not pubUnits.OnboardCalibration
        If btnApply.Enabled = True Then btnApply.Focus() Else btnCancel.Focus()

        If Not pubUnits.OnboardCalibration Then
            optCalOnboard.ForeColor = Color.Blue
            optCalExternal.ForeColor = Color.Blue
        Else
            optCalOnboard.ForeColor = Color.Navy
            optCalExternal.ForeColor = Color.Navy
        End If
    End Sub

    Private Sub panFrame_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panFrame.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub panHidden_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panHidden.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        mdiMain.SetMessage(False, "")
        TheCancelButton()
    End Sub

    Private Sub frmSwitch_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        NetResize.Refresh()
    End Sub
End Class
