' Applies the results of an onboard calibration and the onboard option settings to the connected
' compass, then logs each change. The two offset handlers write either the newly measured X/Y/Z
' offsets (taken from the labels) or the previous ones (taken from the frmOffset fields), one axis
' at a time. btnApply walks the changed option controls in a fixed order, writes each one through
' comWriteParam, and records it with pubSettingsLog.LogIt. Each control's Tag, or panGeo/panCol's
' Tag, holds the last value applied, and a section runs only when the control differs from it.
' ValidateTextBox range-checks a text box before it writes it.
Partial Public Class frmOnboard
    Inherits System.Windows.Forms.Form

    Private Sub btnUseNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUseNew.Click
        ' pubSkipResetMsg is raised while the three offset writes run and is restored from
        ' lastSkip at the end, so the caller's setting comes back unchanged.
        Dim lastSkip As Boolean = pubSkipResetMsg
        mdiMain.SetMessage(False, "")
        Me.Focus()
        ' Clearing the saved count and hiding both out-of-range labels resets the calibration
        ' display before the offsets are committed.
        Me.lblSaved.Text = "0"
        lblMagOutOfRange.Visible = False
        lblTiltOutOfRange.Visible = False
        ' Both offset buttons stay disabled until all three axes have been tried, and are
        ' re-enabled together at the end.
        btnUseOld.Enabled = False
        btnUseNew.Enabled = False
        pubSkipResetMsg = True

        ' Each axis is checked and written on its own, so a failed or out-of-range X does not stop
        ' Y or Z from being written. The accepted range is -10000 to 10000 inclusive.
        If CLng(Me.lblNewOffsetX.Text) >= -10000 And CLng(Me.lblNewOffsetX.Text) <= 10000 Then
            pubLongRes = comWriteParam(Compass.eTNT_ID.ID_wMagXoffset, "X Offset", CLng(Me.lblNewOffsetX.Text))
            If pubLongRes Then
                ' On success the log records the old label value as the previous value and the new
                ' one as the current value, with an empty status.
                pubSettingsLog.LogIt("X Offset", Me.lblOldOffsetX.Text, Me.lblNewOffsetX.Text, Now, "", pubUnits.SerialNum, False)
                ' Bold marks the label whose value is now in the device: here the new one, while
                ' the old label goes back to regular.
                Me.lblOldOffsetX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                Me.lblNewOffsetX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Else
                ' A failed write leaves both fonts as they were and logs the same pair with status
                ' "FAILED".
                pubSettingsLog.LogIt("X Offset", Me.lblOldOffsetX.Text, Me.lblNewOffsetX.Text, Now, "FAILED", pubUnits.SerialNum, False)
            End If

        Else
            mainReportError("Valid numeric value required", "Offset X: (-10000 <= x <= 10000)", REPORT_ERROR)
        End If

        If CLng(Me.lblNewOffsetY.Text) >= -10000 And CLng(Me.lblNewOffsetY.Text) <= 10000 Then
            pubLongRes = comWriteParam(Compass.eTNT_ID.ID_wMagYoffset, "Y Offset", CLng(Me.lblNewOffsetY.Text))
            If pubLongRes Then
                pubSettingsLog.LogIt("Y Offset", Me.lblOldOffsetY.Text, Me.lblNewOffsetY.Text, Now, "", pubUnits.SerialNum, False)
                Me.lblOldOffsetY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                Me.lblNewOffsetY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Else
                pubSettingsLog.LogIt("Y Offset", Me.lblOldOffsetY.Text, Me.lblNewOffsetY.Text, Now, "FAILED", pubUnits.SerialNum, False)
            End If
        Else
            mainReportError("Valid numeric value required", "Offset Y: (-10000 <= x <= 10000)", REPORT_ERROR)
        End If

        If CLng(Me.lblNewOffsetZ.Text) >= -10000 And CLng(Me.lblNewOffsetZ.Text) <= 10000 Then
            pubLongRes = comWriteParam(Compass.eTNT_ID.ID_wMagZoffset, "Z Offset", CLng(Me.lblNewOffsetZ.Text))
            If pubLongRes Then
                pubSettingsLog.LogIt("Z Offset", Me.lblOldOffsetZ.Text, Me.lblNewOffsetZ.Text, Now, "", pubUnits.SerialNum, False)
                Me.lblOldOffsetZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                Me.lblNewOffsetZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Else
                pubSettingsLog.LogIt("Z Offset", Me.lblOldOffsetZ.Text, Me.lblNewOffsetZ.Text, Now, "FAILED", pubUnits.SerialNum, False)
            End If
        Else
            mainReportError("Valid numeric value required", "Offset Z: (-10000 <= x <= 10000)", REPORT_ERROR)
        End If

        pubSkipResetMsg = lastSkip
        ' The results message is cleared only when it still shows the saved text; other messages
        ' stay. The comparison is case-sensitive.
        If Me.lblResults.Text = "New offsets have been saved" Then Me.lblResults.Text = ""
        Me.lblStatus.Text = ""
        Me.btnUseOld.Enabled = True
        Me.btnUseNew.Enabled = True
        ' EnableOptions(True) runs whatever the outcome of the three writes.
        EnableOptions(True)

    End Sub

    Private Sub btnUseOld_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUseOld.Click
        Dim lastSkip As Boolean = pubSkipResetMsg
        mdiMain.SetMessage(False, "")
        Me.Focus()
        Me.lblSaved.Text = "0"
        lblMagOutOfRange.Visible = False
        lblTiltOutOfRange.Visible = False
        btnUseOld.Enabled = False
        btnUseNew.Enabled = False
        pubSkipResetMsg = True

        ' Reverting uses the stored frmOffset values, not the label text, so the range check runs
        ' on the numbers directly.
        If frmOffsetX >= -10000 And frmOffsetX <= 10000 Then
            pubLongRes = comWriteParam(Compass.eTNT_ID.ID_wMagXoffset, "X Offset", CLng(frmOffsetX))
            If pubLongRes Then
                ' The log arguments are the reverse of btnUseNew: the new label is logged as the
                ' previous value and the old label as the current value.
                pubSettingsLog.LogIt("X Offset", Me.lblNewOffsetX.Text, Me.lblOldOffsetX.Text, Now, "", pubUnits.SerialNum, False)
                ' The old label turns bold because its value is now the one in the device.
                Me.lblOldOffsetX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                Me.lblNewOffsetX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Else
                pubSettingsLog.LogIt("X Offset", Me.lblNewOffsetX.Text, Me.lblOldOffsetX.Text, Now, "FAILED", pubUnits.SerialNum, False)
            End If
        Else
            mainReportError("Valid numeric value required", "Offset X: (-10000 <= x <= 10000)", REPORT_ERROR)
        End If

        If frmOffsetY >= -10000 And frmOffsetY <= 10000 Then
            pubLongRes = comWriteParam(Compass.eTNT_ID.ID_wMagYoffset, "Y Offset", CLng(frmOffsetY))
            If pubLongRes Then
                pubSettingsLog.LogIt("Y Offset", Me.lblNewOffsetY.Text, Me.lblOldOffsetY.Text, Now, "", pubUnits.SerialNum, False)
                Me.lblOldOffsetY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                Me.lblNewOffsetY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Else
                pubSettingsLog.LogIt("Y Offset", Me.lblNewOffsetY.Text, Me.lblOldOffsetY.Text, Now, "FAILED", pubUnits.SerialNum, False)
            End If
        Else
            mainReportError("Valid numeric value required", "Offset Y: (-10000 <= x <= 10000)", REPORT_ERROR)
        End If

        If frmOffsetZ >= -10000 And frmOffsetZ <= 10000 Then
            pubLongRes = comWriteParam(Compass.eTNT_ID.ID_wMagZoffset, "Z Offset", CLng(frmOffsetZ))
            If pubLongRes Then
                pubSettingsLog.LogIt("Z Offset", Me.lblNewOffsetZ.Text, Me.lblOldOffsetZ.Text, Now, "", pubUnits.SerialNum, False)
                Me.lblOldOffsetZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                Me.lblNewOffsetZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Else
                pubSettingsLog.LogIt("Z Offset", Me.lblNewOffsetZ.Text, Me.lblOldOffsetZ.Text, Now, "FAILED", pubUnits.SerialNum, False)
            End If
        Else
            mainReportError("Valid numeric value required", "Offset Z: (-10000 <= x <= 10000)", REPORT_ERROR)
        End If

        pubSkipResetMsg = lastSkip
        If Me.lblResults.Text = "New Offsets Have Been Saved" Then Me.lblResults.Text = ""
        Me.lblStatus.Text = ""
        Me.btnUseOld.Enabled = True
        Me.btnUseNew.Enabled = True
        EnableOptions(True)

    End Sub

    Private Sub chkCompAuto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkCompAuto.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ' 13 is Enter. Handling it here stops the default key handling, applies the settings, then
        ' sends a Tab to move focus on.
        If KeyAscii = 13 Then
            e.Handled = True  'cancels the beep
            btnApply.PerformClick()
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Dim MyVal As Long
        mdiMain.SetMessage(False, "")
        Me.Focus()
        Dim IsFirst As Boolean
        Dim IsFirstEntry As Boolean
        Dim NewValue As String
        Dim OldValue As String
        Dim ThisGuTime As String

        ' IsFirst lets only the first section that writes pass IsFirstEntry = True to LogIt. Later
        ' sections in the same Apply pass False, so one Apply's changes are logged together.
        IsFirst = True

        ' Runs only when 3D is selected and the last applied geometry, kept in panGeo.Tag as "3",
        ' "2" or "2V", is not already 3D.
        If (optGeo3D.Checked And panGeo.Tag <> "3") Then
            If IsFirst Then
                ThisGuTime = Now
                IsFirst = False
                IsFirstEntry = True
            Else
                ThisGuTime = ""
                IsFirstEntry = False
            End If
            'OnBoard GeoID True Settings
            OldValue = ""
            ' The previous geometry is turned from its Tag code into the text used in the log. An
            ' unknown or empty Tag logs an empty old value.
            Select Case panGeo.Tag
                Case "3"
                    OldValue = "3D"
                Case "2"
                    OldValue = "2D"
                Case "2V"
                    OldValue = "2D VRef"
            End Select

            If optGeo3D.Checked Then
                MyVal = 1
            Else
                MyVal = 0
            End If
            ' Choosing 3D writes only the Is3D flag. The UseVref flag is left as it is, and the 2D
            ' section below is what clears Is3D.
            If comWriteParam(Compass.eTNT_ID.ID_fOnBoardIs3D, "Error writing OnBoardIs3D", MyVal) Then
                pubSettingsLog.LogIt("Onboard Geometry", OldValue, "3D", Now, "", pubUnits.SerialNum, IsFirstEntry)
                panGeo.Tag = "3"
                ' The form field and panGeo.Tag are updated only after a successful write, so a
                ' failure leaves the section eligible on the next Apply.
                frmOnBoardIs3D = (MyVal = 1)
            Else
                pubSettingsLog.LogIt("Onboard Geometry", OldValue, "3D", Now, "FAILED", pubUnits.SerialNum, IsFirstEntry)
            End If
            ' The Navy colour is restored whether or not anything was written.
            optGeo3D.ForeColor = System.Drawing.Color.Navy
            If MyVal = 15 Then
                GoTo ApplyDone
            End If
        Else
            optGeo3D.ForeColor = System.Drawing.Color.Navy
        End If

        ' Example: 2D VRef selected with panGeo.Tag "3" runs this section with MyVal = 1 and
        ' NewValue "2D VRef". It writes UseVref = 1, sets the Tag to "2V", then clears Is3D.
        If (optGeo2D.Checked And panGeo.Tag <> "2") Or (optGeo2DVRef.Checked And panGeo.Tag <> "2V") Then
            If IsFirst Then
                ThisGuTime = Now
                IsFirst = False
                IsFirstEntry = True
            Else
                ThisGuTime = ""
                IsFirstEntry = False
            End If

            'OnBoard GeoID False Settings
            OldValue = ""
            Select Case panGeo.Tag
                Case "3"
                    OldValue = "3D"
                Case "2"
                    OldValue = "2D"
                Case "2V"
                    OldValue = "2D VRef"
            End Select

            If optGeo2D.Checked Then
                MyVal = 0
                NewValue = "2D"
            Else
                MyVal = 1
                NewValue = "2D VRef"
            End If
            If comWriteParam(Compass.eTNT_ID.ID_fOnBoardUseVref, "Error writing OnBoardUseVRef", MyVal) Then
                pubSettingsLog.LogIt("Onboard Geometry", OldValue, NewValue, Now, "", pubUnits.SerialNum, IsFirstEntry)
                ' MyVal is a Long, so any nonzero value counts as True here: 1 gives "2V" and 0
                ' gives "2".
                If MyVal Then
                    panGeo.Tag = "2V"
                Else
                    panGeo.Tag = "2"
                End If
                frmOnBoardUseVRef = (MyVal = 1)
                ' Is3D is cleared only after UseVref has been written successfully. The result of
                ' clearing it goes to pubLongRes and is not checked or logged.
                pubLongRes = comWriteParam(Compass.eTNT_ID.ID_fOnBoardIs3D, "Error clearing OnBoardIs3D", 0)
            Else
                pubSettingsLog.LogIt("Onboard Geometry", OldValue, "2D", Now, "FAILED", pubUnits.SerialNum, IsFirstEntry)
            End If
            optGeo2DVRef.ForeColor = System.Drawing.Color.Navy
            optGeo2D.ForeColor = System.Drawing.Color.Navy
            If MyVal = 15 Then
                GoTo ApplyDone
            End If
        Else
            optGeo2D.ForeColor = System.Drawing.Color.Navy
            optGeo2DVRef.ForeColor = System.Drawing.Color.Navy
        End If

        ' Collection mode works like geometry. panCol.Tag holds "M", "T" or "R" for MultiStep,
        ' Time or Angle, as last applied.
        If optColMultiStep.Checked And panCol.Tag <> "M" Then
            ''OnBoard mode True Settings
            If IsFirst Then
                ThisGuTime = Now
                IsFirst = False
                IsFirstEntry = True
            Else
                ThisGuTime = ""
                IsFirstEntry = False
            End If

            OldValue = ""
            Select Case panCol.Tag
                Case "M"
                    OldValue = "MultiStep"
                Case "T"
                    OldValue = "Time"
                Case "R"
                    OldValue = "Angle"
            End Select
            If optColMultiStep.Checked Then
                MyVal = 1
            Else
                MyVal = 0
            End If

            If comWriteParam(Compass.eTNT_ID.ID_fOnBoardIsMultiStep, "Error writing OnBoardIsMultiStep", MyVal) Then
                pubSettingsLog.LogIt("Onboard Collection", OldValue, "MultiStep", Now, "", pubUnits.SerialNum, IsFirstEntry)
                panCol.Tag = "M"
                frmOnBoardIsMultiStep = (MyVal = 1)
                ' In MultiStep mode the readings box means the number of readings averaged per
                ' sample, and its tooltip is changed to match.
                ToolTip.SetToolTip(txtNumReadings, "Number of readings to average per sample")
            Else
                pubSettingsLog.LogIt("Onboard Collection", "MultiStep", OldValue, Now, "FAILED", pubUnits.SerialNum, IsFirstEntry)
            End If
            optColMultiStep.ForeColor = System.Drawing.Color.Navy
            If MyVal = 15 Then
                GoTo ApplyDone
            End If
        Else
            optColMultiStep.ForeColor = System.Drawing.Color.Navy
        End If

        ' Runs when Time or Angle is selected and differs from panCol.Tag. Time writes IsTimed = 1
        ' and Angle writes IsTimed = 0.
        If (optColContinuousTime.Checked And panCol.Tag <> "T") Or (optColContinuousAngle.Checked And panCol.Tag <> "R") Then
            ''OnBoard mode False Settings
            If IsFirst Then
                ThisGuTime = Now
                IsFirst = False
                IsFirstEntry = True
            Else
                ThisGuTime = ""
                IsFirstEntry = False
            End If
            OldValue = ""
            Select Case panCol.Tag
                Case "M"
                    OldValue = "MultiStep"
                Case "T"
                    OldValue = "Time"
                Case "R"
                    OldValue = "Angle"
            End Select
            If optColContinuousTime.Checked Then
                MyVal = 1
                NewValue = "Time"
            Else
                MyVal = 0
                NewValue = "Angle"
            End If

            If comWriteParam(Compass.eTNT_ID.ID_fOnBoardIsTimed, "Error writing OnBoardIsTimed", MyVal) Then
                pubSettingsLog.LogIt("Onboard Collection", OldValue, NewValue, Now, "", pubUnits.SerialNum, IsFirstEntry)
                If MyVal Then
                    panCol.Tag = "T"
                Else
                    panCol.Tag = "R"
                End If
                frmOnBoardIsTimed = (MyVal = 1)
                ' After a switch to continuous collection, Sample and Finish are disabled, and the
                ' readings box is retitled as a skip count.
                btnSample.Enabled = False
                btnFinish.Enabled = False
                ToolTip.SetToolTip(txtNumReadings, "Number of readings to skip between captures")
                ' MultiStep is cleared only after IsTimed has been written successfully, the same
                ' as Is3D in the geometry section.
                pubLongRes = comWriteParam(Compass.eTNT_ID.ID_fOnBoardIsMultiStep, "Error clearing OnBoardIsMultiStep", 0)
            Else
                pubSettingsLog.LogIt("Onboard Collection", NewValue, OldValue, Now, "FAILED", pubUnits.SerialNum, IsFirstEntry)
            End If
            optColContinuousTime.ForeColor = System.Drawing.Color.Navy
            optColContinuousAngle.ForeColor = System.Drawing.Color.Navy
            If MyVal = 15 Then
                GoTo ApplyDone
            End If
        Else
            optColContinuousTime.ForeColor = System.Drawing.Color.Navy
            optColContinuousAngle.ForeColor = System.Drawing.Color.Navy
        End If

        ' The box's Tag holds the last applied count. Nothing is done when the box is disabled or
        ' its text still matches the Tag.
        If txtNumReadings.Enabled And txtNumReadings.Text <> txtNumReadings.Tag Then ' Number of Readings for Averaging or Skipping
            If IsFirst Then
                ThisGuTime = Now
                IsFirst = False
                IsFirstEntry = True
            Else
                ThisGuTime = ""
                IsFirstEntry = False
            End If

            OldValue = txtNumReadings.Tag
            NewValue = txtNumReadings.Text
            ' ValidateTextBox checks 0 to 255 and performs the write itself, so this section does
            ' not call comWriteParam directly.
            pubLongRes = ValidateTextBox(txtNumReadings, txtNumReadings.Text, 0, 255, Compass.eTNT_ID.ID_cOnBoardSampleCount, "Error writing OnBoardSampleCount")
            ' A result of -1 means the write succeeded. Example: Tag "10", text "20" writes 20,
            ' logs Str(frmOnBoardSampleCount) as the old value, and sets the field to 20.
            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("Onboard Sample Count", Str(frmOnBoardSampleCount), NewValue, Now, "", pubUnits.SerialNum, IsFirstEntry)
                txtNumReadings.Tag = txtNumReadings.Text
                frmOnBoardSampleCount = CInt(txtNumReadings.Text)
            Else
                pubSettingsLog.LogIt("Onboard Sample Count", Str(frmOnBoardSampleCount), NewValue, Now, "FAILED", pubUnits.SerialNum, IsFirstEntry)
                ' On any other result the box shows the Tag value again. ValidateTextBox has
                ' already done this for input that is out of range or not numeric.
                txtNumReadings.Text = txtNumReadings.Tag
            End If
            txtNumReadings.ForeColor = System.Drawing.Color.Black
            If pubLongRes = 15 Then
                GoTo ApplyDone
            End If
        End If

        ' Each check box's Tag holds its last applied Checked state. The section runs only when
        ' the current state differs from it.
        If Val(chkProgSampleCompletion.Checked) <> Val(chkProgSampleCompletion.Tag) Then
            'PROG - SAMPLE & COMPLETION
            If chkProgSampleCompletion.Checked Then
                MyVal = 0
            Else
                MyVal = 1
            End If
            If IsFirst Then
                ThisGuTime = Now
                IsFirst = False
                IsFirstEntry = True
            Else
                ThisGuTime = ""
                IsFirstEntry = False
            End If
            OldValue = chkProgSampleCompletion.Tag
            NewValue = chkProgSampleCompletion.Checked
            If comWriteParam(Compass.eTNT_ID.ID_fOnBoardNoCALmsg, "Error writing OnBoardNoCALMsg", MyVal) Then
                pubSettingsLog.LogIt("Onboard Progress", OldValue, "Sample & Completion", Now, "", pubUnits.SerialNum, IsFirstEntry)
                chkProgSampleCompletion.Tag = chkProgSampleCompletion.Checked
                frmOnBoardNoCALMsg = (MyVal = 1)
                ' A successful change resets the saved count and hides the out-of-range labels, as
                ' the offset buttons do.
                lblSaved.Text = "0"
                lblMagOutOfRange.Visible = False
                lblTiltOutOfRange.Visible = False
            Else
                pubSettingsLog.LogIt("Onboard Progress", OldValue, "Sample & Completion", Now, "FAILED", pubUnits.SerialNum, IsFirstEntry)
                ' pubSkipClick is raised only while the box is set back to its Tag state, or to
                ' unchecked when the Tag is empty, and is lowered right after.
                pubSkipClick = True
                If chkProgSampleCompletion.Tag <> "" Then
                    chkProgSampleCompletion.Checked = chkProgSampleCompletion.Tag
                Else
                    chkProgSampleCompletion.Checked = False
                End If
                pubSkipClick = False
            End If
            chkProgSampleCompletion.ForeColor = System.Drawing.Color.Navy
            If MyVal = 15 Then
                GoTo ApplyDone
            End If
        End If

        ' Auto-apply maps directly: checked writes 1 to ID_fOnBoardAutoApply and unchecked writes
        ' 0.
        If Val(chkCompAuto.Checked) <> Val(chkCompAuto.Tag) Then
            If chkCompAuto.Checked Then
                MyVal = 1
            Else
                MyVal = 0
            End If
            If IsFirst Then
                ThisGuTime = Now
                IsFirst = False
                IsFirstEntry = True
            Else
                ThisGuTime = ""
                IsFirstEntry = False
            End If
            OldValue = chkCompAuto.Tag
            NewValue = chkCompAuto.Checked
            If comWriteParam(Compass.eTNT_ID.ID_fOnBoardAutoApply, "Error writing OnBoard AutoApply", MyVal) Then
                pubSettingsLog.LogIt("Onboard Auto Apply", OldValue, "True", Now, "", pubUnits.SerialNum, IsFirstEntry)
                chkCompAuto.Tag = chkCompAuto.Checked
                frmOnBoardAutoApply = (MyVal = 1)
            Else
                pubSettingsLog.LogIt("Onboard Auto Apply", OldValue, "True", Now, "FAILED", pubUnits.SerialNum, IsFirstEntry)
                pubSkipClick = True
                ' A failed write puts the box back to its last applied state, or to unchecked when
                ' no state has been stored yet.
                If chkCompAuto.Tag <> "" Then
                    chkCompAuto.Checked = chkCompAuto.Tag
                Else
                    chkCompAuto.Checked = False
                End If
                pubSkipClick = False
            End If
            chkCompAuto.ForeColor = System.Drawing.Color.Navy
        End If
ApplyDone:
        ' Every path ends here, and Apply stays enabled only if IsDirty still reports unapplied
        ' changes.
        btnApply.Enabled = IsDirty()
    End Sub

    ''' <summary>
    ''' Returns 0 when the text matches the Tag or fails validation. Otherwise it returns the
    ''' comWriteParam result, which is also left in pubLongRes. TheName is used only in the error
    ''' message.
    ''' </summary>
    Public Function ValidateTextBox(ByVal TheTextBox As TextBox, ByVal TheName As String, ByVal LowerLimit As Long, ByVal UpperLimit As Long, ByVal TntID As Compass.eTNT_ID, ByVal ErrMessage As String) As Long
        Dim MyVal As Long
        Dim LowBoundary As Single
        Dim HiBoundary As Single
        Dim Status As Boolean

        ValidateTextBox = 0

        ' Unchanged text means nothing to write, and the result stays 0.
        If TheTextBox.Text = TheTextBox.Tag Then
            Exit Function
        End If

        LowBoundary = LowerLimit
        HiBoundary = UpperLimit
        Status = False

        ' Text passes only if it is not blank, is numeric, and lies within the limits inclusive.
        If Trim(TheTextBox.Text) <> "" Then
            If IsNumeric(TheTextBox.Text) Then
                ' Assigning the text to a Long rounds any fraction, so "12.7" becomes 13 and is
                ' range-checked as 13.
                MyVal = TheTextBox.Text
                If MyVal >= LowBoundary And MyVal <= HiBoundary Then
                    Status = True
                End If
            End If
        End If

        If Status = False Then
            ' Example: "300" with limits 0 to 255 reports the range, puts the Tag value back in
            ' the box, focuses it, and returns 0.
            mainReportError("Valid numeric value required", TheName & ": (" & LowBoundary & " <= x <= " & HiBoundary & ")", REPORT_ERROR)
            TheTextBox.Text = TheTextBox.Tag
            TheTextBox.Focus()
            Exit Function
        End If

        pubLongRes = comWriteParam(TntID, ErrMessage, MyVal)
        If pubLongRes Then
            ' The Tag is updated only after a successful write, so the box still counts as changed
            ' after a failure.
            TheTextBox.Tag = TheTextBox.Text
        ElseIf MyVal = 15 Then
            pubLongRes = 15
        End If

        ValidateTextBox = pubLongRes
    End Function

End Class
