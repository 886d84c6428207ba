' Lets the user choose which BNR flags are set on a connected unit, then writes the changes. Eight
' checkboxes each keep the last applied value in their Tag. Click handlers recolor a changed box
' and enable Apply. IsDirty compares every box with its Tag to decide whether Apply stays enabled.
' Apply sets SendTiltRef to 1, sends each changed flag through comWriteParam in a fixed order,
' logs each attempt, updates pubUnits.BNRFlag, then sets SendTiltRef back to 0. The shared
' pubSkipClick flag makes click handling return early while Apply puts back a box whose write
' failed. Many label handlers do nothing but reset the message and focus.
Partial Public Class frmBNR
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' One handler serves two labels. Like every label handler below, it calls mdiMain.SetMessage
    ''' with False and an empty string and then gives focus back to the form, so clicking any
    ''' caption or value behaves the same way.
    ''' </summary>
    Private Sub lblLabelRawGyroB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelRawGyroB.Click, lblLabelNormTiltAngleRNow.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawGyroB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRawGyroB.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawGyroC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelRawGyroC.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawGyroC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRawGyroC.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawGyroATemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelRawGyroATemp.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawGyroATemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRawGyroATemp.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawGyroBTemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelRawGyroBTemp.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawGyroBTemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRawGyroBTemp.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawGyroCTemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelRawGyroCTemp.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawGyroCTemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRawGyroCTemp.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawGyroANow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelRawGyroANow.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRawGyroANow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRawGyroANow.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelUpdateRate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelUpdateRate.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Same as the other label handlers; the blank line before End Sub has no effect.
    ''' </summary>
    Private Sub lblUpdateRate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUpdateRate.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    ''' <summary>
    ''' Marks chkRawTilt as changed or unchanged against its Tag, then decides whether Apply should
    ''' be enabled.
    ''' </summary>
    Private Sub chkRawTilt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRawTilt.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()
        ' Apply sets pubSkipClick while it flips a box back after a failed write, and this handler
        ' must not react to that flip.
        If pubSkipClick Then
            Return
        End If

        ' intValue holds the applied state in VB integer form, where True is -1 and False is 0.
        Dim intValue As Integer
        'to filter out initial value being null which was caused by binding changes made earlier
        If Trim(CType(chkRawTilt.Tag, String)) = "" Then
            ' With an empty or Nothing Tag (Trim returns "" for Nothing), intValue becomes the
            ' opposite of the current state. For example, Checked True gives -1, and Not -1 is 0.
            ' The comparison below therefore always treats the box as changed.
            intValue = Not CType(chkRawTilt.Checked, Integer)
        Else
            intValue = CType(chkRawTilt.Tag, Integer)
        End If
        ' Blue means this box differs from its applied value, and a single changed box is enough
        ' to enable Apply.
        If (CType(chkRawTilt.Checked, Integer) <> intValue) Then
            If (chkRawTilt.ForeColor.Equals(Color.Blue) = False) Then
                chkRawTilt.ForeColor = Color.Blue
            End If
            btnApply.Enabled = True
        Else
            If (chkRawTilt.ForeColor.Equals(Color.Navy) = False) Then
                chkRawTilt.ForeColor = Color.Navy
            End If
            ' This box matches its Tag, so Apply stays enabled only if another box still differs.
            btnApply.Enabled = IsDirty()
        End If

    End Sub

    ''' <summary>
    ''' Returns True unless all eight boxes match their Tags. They are checked in the order
    ''' NormTilt, IMU, Compass, RawTilt, MixData, NormMag, RawMag, RawGyro, and the first mismatch
    ''' stops the nesting and leaves True.
    ''' </summary>
    Public Function IsDirty() As Boolean

        Dim TagState As CheckState
        ' Start from dirty; only the innermost branch, reached when every comparison matched,
        ' clears it.
        IsDirty = True
        ' Unlike chkRawTilt_Click, an empty Tag counts here as Unchecked (0). An unchecked box
        ' with no Tag is clean, but a checked one (-1) is dirty.
        If Trim(CType(chkNormTilt.Tag, String)) = "" Then
            TagState = CheckState.Unchecked
        Else
            TagState = CType(chkNormTilt.Tag, CheckState)
        End If

        ' Checked converts to -1 or 0. A Tag that holds a Boolean, as Apply stores it, converts
        ' the same way, so an unchanged box compares equal.
        If CType(chkNormTilt.Checked, Integer) = TagState Then
            If Trim(CType(chkIMU.Tag, String)) = "" Then
                TagState = CheckState.Unchecked
            Else
                TagState = CType(chkIMU.Tag, CheckState)
            End If

            If CType(chkIMU.Checked, Integer) = TagState Then
                If Trim(CType(chkCompass.Tag, String)) = "" Then
                    TagState = CheckState.Unchecked
                Else
                    TagState = CType(chkCompass.Tag, CheckState)
                End If

                If CType(chkCompass.Checked, Integer) = TagState Then
                    If Trim(CType(chkRawTilt.Tag, String)) = "" Then
                        TagState = CheckState.Unchecked
                    Else
                        TagState = CType(chkRawTilt.Tag, CheckState)
                    End If

                    If CType(chkRawTilt.Checked, Integer) = TagState Then
                        If Trim(CType(chkMixData.Tag, String)) = "" Then
                            TagState = CheckState.Unchecked
                        Else
                            TagState = CType(chkMixData.Tag, CheckState)
                        End If

                        If CType(chkMixData.Checked, Integer) = TagState Then
                            If Trim(CType(chkNormMag.Tag, String)) = "" Then
                                TagState = CheckState.Unchecked
                            Else
                                TagState = CType(chkNormMag.Tag, CheckState)
                            End If

                            If CType(chkNormMag.Checked, Integer) = TagState Then
                                If Trim(CType(chkRawMag.Tag, String)) = "" Then
                                    TagState = CheckState.Unchecked
                                Else
                                    TagState = CType(chkRawMag.Tag, CheckState)
                                End If

                                If CType(chkRawMag.Checked, Integer) = TagState Then
                                    If Trim(CType(chkRawGyro.Tag, String)) = "" Then
                                        TagState = CheckState.Unchecked
                                    Else
                                        TagState = CType(chkRawGyro.Tag, CheckState)
                                    End If

                                    If CType(chkRawGyro.Checked, Integer) = TagState Then
                                        ' Reached only when all eight boxes equal their Tags.
                                        IsDirty = False
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Function

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
        ' Closing goes through TheCancelButton, which can also be called from outside the form.
        TheCancelButton()
    End Sub

    Public Sub TheCancelButton()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes every box whose state differs from its Tag, one parameter per box. The order is
    ''' fixed: NormTilt, IMU, Compass, RawTilt, MixData, NormMag, RawMag, RawGyro. Each write is
    ''' bracketed by SendTiltRef being set to 1 before and 0 after.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

        ' Ignore clicks raised while pubSkipClick is set by code that changes boxes itself.
        If pubSkipClick Then
            Return
        End If

        Dim bRes As Boolean
        Dim intF As Long
        Dim strPrevValue As String
        Dim strNewValue As String
        ' Starts True so that only the first flag written in this Apply passes True as the last
        ' LogIt argument. Every later flag passes False.
        Dim blnSendDate As Boolean = True
        Dim strDate As String

        ' SendTiltRef must be 1 before any flag is written. If that write fails, nothing else is
        ' sent, no Tag changes, and the pubSendTiltRef state is left as it was.
        If pubSendTiltRef = False Then
            pubLongRes = Nothing
            If (comWriteParam(Compass.eTNT_ID.ID_fSendTiltRef, "Error setting SendTiltRef", 1)) = False Then
                Return
            End If
            ' pubSendTiltRef records that the unit now has SendTiltRef set, so the block at Skip1
            ' knows to clear it.
            pubSendTiltRef = True
            pubLongRes = -1
        Else
            pubLongRes = -1
        End If

        ' Only boxes whose state differs from the last applied value are sent, so an Apply with
        ' one change sends one flag.
        If chkNormTilt.Checked <> chkNormTilt.Tag Then

            ' comWriteParam receives the flag as 1 or 0, not as VB's -1 for True.
            If chkNormTilt.Checked = True Then
                intF = 1
            Else
                intF = 0
            End If

            ' After the first changed flag, blnSendDate is False, so every later flag gets bRes
            ' False.
            If blnSendDate Then
                strDate = CStr(Now())
                blnSendDate = False
                bRes = True
            Else
                strDate = ""
                bRes = False
            End If


            ' Previous and new values are captured as text before Tag is overwritten, so the log
            ' shows the transition, for example "False" to "True".
            strPrevValue = CStr(chkNormTilt.Tag)
            strNewValue = CStr(chkNormTilt.Checked)
            ' A successful write is logged with an empty status, then both the Tag and the
            ' matching bit in pubUnits.BNRFlag are updated.
            If comWriteParam(Compass.eTNT_ID.ID_fBNRhasNormTilt, "Error writing BNR Normalized Tilt Flag", intF) = True Then
                pubSettingsLog.LogIt("Normalized Tilt", strPrevValue, strNewValue, CStr(Now), "", pubUnits.SerialNum, bRes)

                ' Moving the Tag to the new state is what makes IsDirty treat this box as clean
                ' afterwards.
                chkNormTilt.Tag = chkNormTilt.Checked
                ' strNewValue is "True" or "False", which converts to the matching Boolean. True
                ' ORs the bit in, and False clears it with And Not.
                If strNewValue Then
                    pubUnits.BNRFlag = pubUnits.BNRFlag Or BNR_NORMTILT
                Else
                    pubUnits.BNRFlag = pubUnits.BNRFlag And (Not BNR_NORMTILT)
                End If
            Else
                ' On failure the attempt is logged as FAILED, and the box is flipped back. A
                ' two-state box that differed from its Tag then matches it again, so the screen
                ' shows the value still in effect.
                pubSettingsLog.LogIt("Normalized Tilt", strPrevValue, strNewValue, CStr(Now), "FAILED", pubUnits.SerialNum, bRes)
                ' Set around the flip so the click handlers, which check pubSkipClick, return
                ' without recoloring or touching Apply.
                pubSkipClick = True
                If chkNormTilt.Checked Then
                    chkNormTilt.Checked = False
                Else
                    chkNormTilt.Checked = True
                End If
                pubSkipClick = False
            End If
            ' Black is set after both success and failure, replacing the Blue or Navy change
            ' marking.
            chkNormTilt.ForeColor = Color.Black
            If intF = 15 Then
                GoTo Skip1
            End If
        End If

        ' Same sequence for the IMU flag, with its own parameter ID, log label and BNR_IMU bit.
        If chkIMU.Checked <> chkIMU.Tag Then
            If chkIMU.Checked = True Then
                intF = 1
            Else
                intF = 0
            End If

            If blnSendDate Then
                strDate = CStr(Now())
                blnSendDate = False
                bRes = True
            Else
                strDate = ""
                bRes = False
            End If

            strPrevValue = CStr(chkIMU.Tag)
            strNewValue = CStr(chkIMU.Checked)
            If comWriteParam(Compass.eTNT_ID.ID_fBNRhasIMUdata, "Error writing BNR IMU Flag", intF) = True Then
                pubSettingsLog.LogIt("IMU", strPrevValue, strNewValue, CStr(Now), "", pubUnits.SerialNum, bRes)

                chkIMU.Tag = chkIMU.Checked
                If strNewValue Then
                    pubUnits.BNRFlag = pubUnits.BNRFlag Or BNR_IMU
                Else
                    pubUnits.BNRFlag = pubUnits.BNRFlag And (Not BNR_IMU)
                End If
            Else
                pubSettingsLog.LogIt("IMU", strPrevValue, strNewValue, CStr(Now), "FAILED", pubUnits.SerialNum, bRes)
                pubSkipClick = True
                If chkIMU.Checked Then
                    chkIMU.Checked = False
                Else
                    chkIMU.Checked = True
                End If
                pubSkipClick = False
            End If
            chkIMU.ForeColor = Color.Black
            If intF = 15 Then
                GoTo Skip1
            End If
        End If

        ' Same sequence for the Compass flag. Here the previous value is taken straight from the
        ' Tag object rather than through CStr.
        If chkCompass.Checked <> chkCompass.Tag Then
            If chkCompass.Checked = True Then
                intF = 1
            Else
                intF = 0
            End If

            If blnSendDate Then
                strDate = CStr(Now())
                blnSendDate = False
                bRes = True
            Else
                strDate = ""
                bRes = False
            End If

            ' Tag is assigned directly to a String, relying on implicit conversion of whatever the
            ' Tag holds.
            strPrevValue = chkCompass.Tag
            strNewValue = CType(chkCompass.Checked, String)
            If comWriteParam(Compass.eTNT_ID.ID_fBNRhasCompass, "Error writing BNR Compass Flag", intF) = True Then
                pubSettingsLog.LogIt("Compass", strPrevValue, strNewValue, CStr(Now), "", pubUnits.SerialNum, bRes)

                chkCompass.Tag = chkCompass.Checked
                If strNewValue Then
                    pubUnits.BNRFlag = pubUnits.BNRFlag Or BNR_COMPASS
                Else
                    pubUnits.BNRFlag = pubUnits.BNRFlag And (Not BNR_COMPASS)
                End If
            Else
                pubSettingsLog.LogIt("Compass", strPrevValue, strNewValue, CStr(Now), "FAILED", pubUnits.SerialNum, bRes)
                pubSkipClick = True
                If chkCompass.Checked Then
                    chkCompass.Checked = False
                Else
                    chkCompass.Checked = True
                End If
                pubSkipClick = False
            End If
            chkCompass.ForeColor = Color.Black
            If intF = 15 Then
                GoTo Skip1
            End If
        End If

        ' Same sequence for Raw Tilt, which is sent through the ID_fBNRhasRawAccel parameter and
        ' updates BNR_RAWTILT.
        If chkRawTilt.Checked <> chkRawTilt.Tag Then
            If chkRawTilt.Checked = True Then
                intF = 1
            Else
                intF = 0
            End If

            If blnSendDate Then
                strDate = CStr(Now())
                blnSendDate = False
                bRes = True
            Else
                strDate = ""
                bRes = False
            End If

            strPrevValue = chkRawTilt.Tag
            strNewValue = CType(chkRawTilt.Checked, String)
            If comWriteParam(Compass.eTNT_ID.ID_fBNRhasRawAccel, "Error writing BNR Raw Tilt Flag", intF) = True Then
                pubSettingsLog.LogIt("Raw Tilt", strPrevValue, strNewValue, CStr(Now), "", pubUnits.SerialNum, bRes)

                chkRawTilt.Tag = chkRawTilt.Checked
                If strNewValue Then
                    pubUnits.BNRFlag = pubUnits.BNRFlag Or BNR_RAWTILT
                Else
                    pubUnits.BNRFlag = pubUnits.BNRFlag And (Not BNR_RAWTILT)
                End If
            Else
                pubSettingsLog.LogIt("Raw Tilt", strPrevValue, strNewValue, CStr(Now), "FAILED", pubUnits.SerialNum, bRes)
                pubSkipClick = True
                If chkRawTilt.Checked Then
                    chkRawTilt.Checked = False
                Else
                    chkRawTilt.Checked = True
                End If
                pubSkipClick = False
            End If
            chkRawTilt.ForeColor = Color.Black
            If intF = 15 Then
                GoTo Skip1
            End If
        End If

        ' Same sequence for the Mix Data flag and BNR_MIXDATA.
        If chkMixData.Checked <> chkMixData.Tag Then
            If chkMixData.Checked = True Then
                intF = 1
            Else
                intF = 0
            End If

            If blnSendDate Then
                strDate = CStr(Now())
                blnSendDate = False
                bRes = True
            Else
                strDate = ""
                bRes = False
            End If

            strPrevValue = CStr(chkMixData.Tag)
            strNewValue = CStr(chkMixData.Checked)
            If comWriteParam(Compass.eTNT_ID.ID_fBNRhasMixData, "Error writing BNR Mix Data Flag", intF) = True Then
                pubSettingsLog.LogIt("Mix Data", strPrevValue, strNewValue, CStr(Now), "", pubUnits.SerialNum, bRes)

                chkMixData.Tag = chkMixData.Checked
                If strNewValue Then
                    pubUnits.BNRFlag = pubUnits.BNRFlag Or BNR_MIXDATA
                Else
                    pubUnits.BNRFlag = pubUnits.BNRFlag And (Not BNR_MIXDATA)
                End If
            Else
                pubSettingsLog.LogIt("Mix Data", strPrevValue, strNewValue, CStr(Now), "FAILED", pubUnits.SerialNum, bRes)
                pubSkipClick = True
                If chkMixData.Checked Then
                    chkMixData.Checked = False
                Else
                    chkMixData.Checked = True
                End If
                pubSkipClick = False
            End If
            chkMixData.ForeColor = Color.Black
            If intF = 15 Then
                GoTo Skip1
            End If
        End If

        ' Same sequence for the normalized magnetic flag and BNR_NORMMAG.
        If chkNormMag.Checked <> chkNormMag.Tag Then
            If chkNormMag.Checked = True Then
                intF = 1
            Else
                intF = 0
            End If

            If blnSendDate Then
                strDate = CStr(Now())
                blnSendDate = False
                bRes = True
            Else
                strDate = ""
                bRes = False
            End If

            strPrevValue = chkNormMag.Tag
            strNewValue = CType(chkNormMag.Checked, String)
            If comWriteParam(Compass.eTNT_ID.ID_fBNRhasNormMag, "Error writing BNR Normalized Magnetic Flag", intF) = True Then
                pubSettingsLog.LogIt("Norm Mag", strPrevValue, strNewValue, CStr(Now), "", pubUnits.SerialNum, bRes)

                chkNormMag.Tag = chkNormMag.Checked
                If strNewValue Then
                    pubUnits.BNRFlag = pubUnits.BNRFlag Or BNR_NORMMAG
                Else
                    pubUnits.BNRFlag = pubUnits.BNRFlag And (Not BNR_NORMMAG)
                End If
            Else
                pubSettingsLog.LogIt("Norm Mag", strPrevValue, strNewValue, CStr(Now), "FAILED", pubUnits.SerialNum, bRes)
                pubSkipClick = True
                If chkNormMag.Checked Then
                    chkNormMag.Checked = False
                Else
                    chkNormMag.Checked = True
                End If
                pubSkipClick = False
            End If
            chkNormMag.ForeColor = Color.Black
            If intF = 15 Then
                GoTo Skip1
            End If
        End If

        ' Same sequence for the raw magnetic flag and BNR_RAWMAG.
        If chkRawMag.Checked <> chkRawMag.Tag Then
            If chkRawMag.Checked = True Then
                intF = 1
            Else
                intF = 0
            End If

            If blnSendDate Then
                strDate = CStr(Now())
                blnSendDate = False
                bRes = True
            Else
                strDate = ""
                bRes = False
            End If

            strPrevValue = chkRawMag.Tag
            strNewValue = CType(chkRawMag.Checked, String)
            If comWriteParam(Compass.eTNT_ID.ID_fBNRhasRawMag, "Error writing BNR Raw Magnetic Flag", intF) = True Then
                pubSettingsLog.LogIt("Raw Mag", strPrevValue, strNewValue, CStr(Now), "", pubUnits.SerialNum, bRes)

                chkRawMag.Tag = chkRawMag.Checked
                If strNewValue Then
                    pubUnits.BNRFlag = pubUnits.BNRFlag Or BNR_RAWMAG
                Else
                    pubUnits.BNRFlag = pubUnits.BNRFlag And (Not BNR_RAWMAG)
                End If
            Else
                pubSettingsLog.LogIt("Raw Mag", strPrevValue, strNewValue, CStr(Now), "FAILED", pubUnits.SerialNum, bRes)
                pubSkipClick = True
                If chkRawMag.Checked Then
                    chkRawMag.Checked = False
                Else
                    chkRawMag.Checked = True
                End If
                pubSkipClick = False
            End If
            chkRawMag.ForeColor = Color.Black
            If intF = 15 Then
                GoTo Skip1
            End If
        End If

        ' Last flag in the order: raw gyro, updating BNR_RAWGYRO.
        If chkRawGyro.Checked <> chkRawGyro.Tag Then
            If chkRawGyro.Checked = True Then
                intF = 1
            Else
                intF = 0
            End If

            If blnSendDate Then
                strDate = CStr(Now())
                blnSendDate = False
                bRes = True
            Else
                strDate = ""
                bRes = False
            End If

            strPrevValue = chkRawGyro.Tag
            strNewValue = CType(chkRawGyro.Checked, String)
            If comWriteParam(Compass.eTNT_ID.ID_fBNRhasRawGyro, "Error writing BNR Raw Gyro Flag", intF) = True Then
                pubSettingsLog.LogIt("Raw Gyro", strPrevValue, strNewValue, CStr(Now), "", pubUnits.SerialNum, bRes)

                ' After this, IsDirty sees the gyro box as clean, like the others written above.
                chkRawGyro.Tag = chkRawGyro.Checked
                If strNewValue Then
                    pubUnits.BNRFlag = pubUnits.BNRFlag Or BNR_RAWGYRO
                Else
                    pubUnits.BNRFlag = pubUnits.BNRFlag And (Not BNR_RAWGYRO)
                End If
            Else
                pubSettingsLog.LogIt("Raw Gyro", strPrevValue, strNewValue, CStr(Now), "FAILED", pubUnits.SerialNum, bRes)
                pubSkipClick = True
                If chkRawGyro.Checked Then
                    chkRawGyro.Checked = False
                Else
                    chkRawGyro.Checked = True
                End If
                pubSkipClick = False
            End If
            chkRawGyro.ForeColor = Color.Black
            If intF = 15 Then
            End If
        End If

' Every path through the flag blocks ends here, whether or not anything was written.
Skip1:
        ' Clears SendTiltRef on the unit. pubSendTiltRef goes back to False only if this write
        ' succeeds, so after a failure the next Apply skips the write of 1 but still tries 0
        ' again.
        If pubSendTiltRef = True Then
            pubRes = comWriteParam(Compass.eTNT_ID.ID_fSendTiltRef, "Error setting SendTiltRef", 0)
            If pubRes Then
                pubSendTiltRef = False
            End If
        End If
        ' After successful writes and failure reverts, each box normally matches its Tag, so Apply
        ' is normally disabled here. It stays enabled only if some box still differs from its Tag.
        btnApply.Enabled = IsDirty()
    End Sub

End Class
