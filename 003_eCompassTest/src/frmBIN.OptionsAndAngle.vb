' Lets the user choose which binary output blocks the compass sends, and shows incoming angle and
' normalized magnetic data on this form. Each option checkbox keeps its last applied value in Tag.
' The click handlers compare against that value to color the box and enable Apply, and
' btnApply_Click writes each changed flag to the unit, mirrors it into pubUnits.BINFlag and logs
' it, between setting SendTiltRef to 1 and back to 0. Data reaches the labels through
' LocalAngleDataHandler, which may skip samples, and through ShowAngle and ShowNormMag, which
' re-post themselves to the UI thread. chkDegrees_Click switches the angle labels between raw
' counts and degrees and saves that choice to the XML settings file.
Option Strict Off
Option Explicit On
Imports Compass
Partial Public Class frmBIN
    Inherits System.Windows.Forms.Form

    'data rate counters
    Private gCntrAngle As Integer
    Private gCntrMag As Integer
    Private gCntrRaw As Integer
    
    ''' <summary>
    ''' The signature must match ShowAngle exactly, because ShowAngle re-queues itself through this
    ''' delegate when it is called off the UI thread.
    ''' </summary>
    ''' <summary>
    ''' The signature must match ShowNormMag for the same reason.
    ''' </summary>

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Dim Msg As String
        Dim NewVal As Long
        Dim Setting As String
        Dim NewSetting As String
        Dim SaveToLog As Boolean
        ' SaveToFile starts True and is cleared by the first option found changed. Only that
        ' option's log entry gets SaveToLog = True; every later entry in the same Apply gets
        ' False.
        Dim SaveToFile As Boolean = True

        ' Clears any earlier status message before the new writes, so an error shown afterwards
        ' comes from this Apply.
        mdiMain.SetMessage(False, "")
        Me.Focus()

        ' pubSkipClick is raised while this code flips checkboxes back itself, so those
        ' programmatic changes do not start another Apply.
        If pubSkipClick Then Exit Sub

        ' SendTiltRef is written as 1 before any flag is sent. If that write fails, the handler
        ' returns at once, nothing else is written and the checkboxes keep their pending state.
        If pubSendTiltRef = False Then
            pubLongRes = 0
            If comWriteParam(eTNT_ID.ID_fSendTiltRef, "Error setting SendTiltRef", 1) = False Then Exit Sub
            pubSendTiltRef = True
            pubLongRes = -1
        Else
            pubLongRes = -1
        End If

        ' Tag holds the value last confirmed written to the unit, so only boxes whose Checked
        ' differs from it are sent. With Option Strict Off this Boolean-to-Object comparison is
        ' late-bound.
        If chkRawTilt.Checked <> chkRawTilt.Tag Then
            If chkRawTilt.Checked Then NewVal = 1 Else NewVal = 0
            If SaveToFile Then
                Msg = Now : SaveToFile = False : SaveToLog = True
            Else
                Msg = "" : SaveToLog = False
            End If
            Setting = CStr(chkRawTilt.Tag)
            NewSetting = chkRawTilt.Checked   'make sure to use the local var - to match the log
            ' On success the change is logged, Tag is moved to the new state so the box no longer
            ' counts as dirty, and the matching bit in pubUnits.BINFlag is set or cleared.
            If comWriteParam(eTNT_ID.ID_fBINhasRawTilt, "Error writing BIN Raw Tilt Flag", NewVal) Then
                pubSettingsLog.LogIt("Raw Tilt", Setting, NewSetting, Now, "", pubUnits.SerialNum, SaveToLog)
                chkRawTilt.Tag = chkRawTilt.Checked
                ' BINFlag is a bitmask: Or sets only BIN_RAWTILT and And Not clears only that bit,
                ' so the other output flags are untouched.
                If NewSetting Then pubUnits.BINFlag = pubUnits.BINFlag Or BIN_RAWTILT Else pubUnits.BINFlag = pubUnits.BINFlag And Not BIN_RAWTILT
            Else : pubSettingsLog.LogIt("Raw Tilt", Setting, NewSetting, Now, "FAILED", pubUnits.SerialNum, SaveToLog)
                ' On failure the box is toggled back to its applied state under pubSkipClick, so
                ' the screen matches what the unit still has.
                pubSkipClick = True
                If chkRawTilt.Checked Then chkRawTilt.Checked = False Else chkRawTilt.Checked = True
                pubSkipClick = False
            End If
            ' Black marks the box as settled whether the write succeeded or was reverted,
            ' replacing the blue or navy set by the click handlers.
            chkRawTilt.ForeColor = Color.Black
            If NewVal = &HF Then GoTo GotAll
        End If
        ' Same sequence for the raw magnetic flag, driving bit BIN_RAWMAG.
        If chkRawMag.Checked <> chkRawMag.Tag Then
            If chkRawMag.Checked Then NewVal = 1 Else NewVal = 0
            If SaveToFile Then
                Msg = Now : SaveToFile = False : SaveToLog = True
            Else
                Msg = "" : SaveToLog = False
            End If
            Setting = CStr(chkRawMag.Tag)
            NewSetting = chkRawMag.Checked
            If comWriteParam(eTNT_ID.ID_fBINhasRawMag, "Error writing BIN Raw Magnetic Flag", NewVal) Then
                pubSettingsLog.LogIt("Raw Magnetic", Setting, NewSetting, Now, "", pubUnits.SerialNum, SaveToLog)
                chkRawMag.Tag = chkRawMag.Checked
                If NewSetting Then pubUnits.BINFlag = pubUnits.BINFlag Or BIN_RAWMAG Else pubUnits.BINFlag = pubUnits.BINFlag And Not BIN_RAWMAG
            Else : pubSettingsLog.LogIt("Raw Magnetic", Setting, NewSetting, Now, "FAILED", pubUnits.SerialNum, SaveToLog)
                pubSkipClick = True
                If chkRawMag.Checked Then chkRawMag.Checked = False Else chkRawMag.Checked = True
                pubSkipClick = False
            End If
            chkRawMag.ForeColor = Color.Black
            If NewVal = &HF Then GoTo GotAll
        End If
        ' Same sequence for the raw gyroscope flag, driving bit BIN_RAWGYRO.
        If chkRawGyro.Checked <> chkRawGyro.Tag Then
            If chkRawGyro.Checked Then NewVal = 1 Else NewVal = 0
            If SaveToFile Then
                Msg = Now : SaveToFile = False : SaveToLog = True
            Else
                Msg = "" : SaveToLog = False
            End If
            Setting = CStr(chkRawGyro.Tag)
            NewSetting = chkRawGyro.Checked
            If comWriteParam(eTNT_ID.ID_fBINhasGyro, "Error writing BIN Raw Gyroscope Flag", NewVal) Then
                pubSettingsLog.LogIt("Raw Gyro", Setting, NewSetting, Now, "", pubUnits.SerialNum, SaveToLog)
                chkRawGyro.Tag = chkRawGyro.Checked
                If NewSetting Then pubUnits.BINFlag = pubUnits.BINFlag Or BIN_RAWGYRO Else pubUnits.BINFlag = pubUnits.BINFlag And Not BIN_RAWGYRO
            Else : pubSettingsLog.LogIt("Raw Gyro", Setting, NewSetting, Now, "FAILED", pubUnits.SerialNum, SaveToLog)
                pubSkipClick = True
                If chkRawGyro.Checked Then chkRawGyro.Checked = False Else chkRawGyro.Checked = True
                pubSkipClick = False
            End If
            chkRawGyro.ForeColor = Color.Black
            If NewVal = &HF Then GoTo GotAll
        End If
        ' Same sequence for the normalized tilt flag, driving bit BIN_NORMTILT.
        If chkNormTilt.Checked <> chkNormTilt.Tag Then
            If chkNormTilt.Checked Then NewVal = 1 Else NewVal = 0
            If SaveToFile Then
                Msg = Now : SaveToFile = False : SaveToLog = True
            Else
                Msg = "" : SaveToLog = False
            End If
            Setting = CStr(chkNormTilt.Tag)
            NewSetting = chkNormTilt.Checked
            If comWriteParam(eTNT_ID.ID_fBINhasNormTilt, "Error writing BIN Normalized Tilt Flag", NewVal) Then
                pubSettingsLog.LogIt("Normalized Tilt", Setting, NewSetting, Now, "", pubUnits.SerialNum, SaveToLog)
                chkNormTilt.Tag = chkNormTilt.Checked
                If NewSetting Then pubUnits.BINFlag = pubUnits.BINFlag Or BIN_NORMTILT Else pubUnits.BINFlag = pubUnits.BINFlag And Not BIN_NORMTILT
            Else : pubSettingsLog.LogIt("Normalized Tilt", Setting, NewSetting, Now, "FAILED", pubUnits.SerialNum, SaveToLog)
                pubSkipClick = True
                If chkNormTilt.Checked Then chkNormTilt.Checked = False Else chkNormTilt.Checked = True
                pubSkipClick = False
            End If
            chkNormTilt.ForeColor = Color.Black
            If NewVal = &HF Then GoTo GotAll
        End If
        ' Same sequence for the normalized magnetic flag, driving bit BIN_NORMMAG.
        If chkNormMag.Checked <> chkNormMag.Tag Then
            If chkNormMag.Checked Then NewVal = 1 Else NewVal = 0
            If SaveToFile Then
                Msg = Now : SaveToFile = False : SaveToLog = True
            Else
                Msg = "" : SaveToLog = False
            End If
            Setting = CStr(chkNormMag.Tag)
            NewSetting = chkNormMag.Checked
            If comWriteParam(eTNT_ID.ID_fBINhasNormMag, "Error writing BIN Normalized Magnetic Flag", NewVal) Then
                pubSettingsLog.LogIt("Normalized Mag", Setting, NewSetting, Now, "", pubUnits.SerialNum, SaveToLog)
                chkNormMag.Tag = chkNormMag.Checked
                If NewSetting Then pubUnits.BINFlag = pubUnits.BINFlag Or BIN_NORMMAG Else pubUnits.BINFlag = pubUnits.BINFlag And Not BIN_NORMMAG
            Else : pubSettingsLog.LogIt("Normalized Mag", Setting, NewSetting, Now, "FAILED", pubUnits.SerialNum, SaveToLog)
                pubSkipClick = True
                If chkNormMag.Checked Then chkNormMag.Checked = False Else chkNormMag.Checked = True
                pubSkipClick = False
            End If
            chkNormMag.ForeColor = Color.Black
            If NewVal = &HF Then GoTo GotAll
        End If
        ' Same sequence for the angle flag, driving bit BIN_ANGLE.
        If chkAngle.Checked <> chkAngle.Tag Then
            If chkAngle.Checked Then NewVal = 1 Else NewVal = 0
            If SaveToFile Then
                Msg = Now : SaveToFile = False : SaveToLog = True
            Else
                Msg = "" : SaveToLog = False
            End If
            Setting = CStr(chkAngle.Tag)
            NewSetting = chkAngle.Checked
            If comWriteParam(eTNT_ID.ID_fBINhasAngle, "Error writing BIN Angle Flag", NewVal) Then
                pubSettingsLog.LogIt("Angle", Setting, NewSetting, Now, "", pubUnits.SerialNum, SaveToLog)
                chkAngle.Tag = chkAngle.Checked
                If NewSetting Then pubUnits.BINFlag = pubUnits.BINFlag Or BIN_ANGLE Else pubUnits.BINFlag = pubUnits.BINFlag And Not BIN_ANGLE
            Else : pubSettingsLog.LogIt("Angle", Setting, NewSetting, Now, "FAILED", pubUnits.SerialNum, SaveToLog)
                pubSkipClick = True
                If chkAngle.Checked Then chkAngle.Checked = False Else chkAngle.Checked = True
                pubSkipClick = False
            End If
            chkAngle.ForeColor = Color.Black
            If NewVal = &HF Then GoTo GotAll
        End If
GotAll:

        ' After the flag writes, SendTiltRef is written back to 0. A nonzero result clears
        ' pubSendTiltRef, so the next Apply writes 1 again before it sends anything.
        If pubSendTiltRef = True Then
            pubRes = comWriteParam(eTNT_ID.ID_fSendTiltRef, "Error setting SendTiltRef", 0)
            If pubRes <> 0 Then
                pubSendTiltRef = False
            End If
        End If

        ' Apply stays enabled only while IsDirty still reports pending differences.
        btnApply.Enabled = IsDirty()
    End Sub

    Private Sub chkDegrees_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDegrees.Click
        Dim iVal As Single
        Dim Setting As String = ""

        If pubSkipClick Then Exit Sub

        ' ShowAngle reads this flag on every sample, so new data uses the new unit from here on.
        pubBINAnglesInDegrees = chkDegrees.Checked
        If pubBINAnglesInDegrees Then
            ' Existing label text is converted at once rather than waiting for the next sample.
            ' Blank labels are skipped because CDbl of an empty string would throw. This tilt
            ' factor and 728.1778 below are reciprocals, so switching back and forth returns
            ' roughly the same raw count.
            iVal = 0.001373291
            'make the change on screen (for responsive and visual feedback)
            'tilt angles
            If Trim(lblNormTiltA.Text) <> "" Then lblNormTiltA.Text = Format(CDbl(lblNormTiltA.Text) * iVal, "0.00")
            If Trim(lblNormTiltB.Text) <> "" Then lblNormTiltB.Text = Format(CDbl(lblNormTiltB.Text) * iVal, "0.00")
            If Trim(lblNormTiltGyroA.Text) <> "" Then lblNormTiltGyroA.Text = Format(CDbl(lblNormTiltGyroA.Text) * iVal, "0.00")
            If Trim(lblNormTiltGyroB.Text) <> "" Then lblNormTiltGyroB.Text = Format(CDbl(lblNormTiltGyroB.Text) * iVal, "0.00")
            ' Factor for heading, pitch, roll and dip, also used by ShowAngle. For example, a raw
            ' 1000 becomes 1000 * 0.005493164 = 5.49.
            iVal = 0.005493164
            'angles
            If Trim(lblAngleHeading.Text) <> "" Then lblAngleHeading.Text = Format(CDbl(lblAngleHeading.Text) * iVal, "0.00")
            If Trim(lblAnglePitch.Text) <> "" Then lblAnglePitch.Text = Format(CDbl(lblAnglePitch.Text) * iVal, "0.00")
            If Trim(lblAngleRoll.Text) <> "" Then lblAngleRoll.Text = Format(CDbl(lblAngleRoll.Text) * iVal, "0.00")
            If Trim(lblAngleDip.Text) <> "" Then lblAngleDip.Text = Format(CDbl(lblAngleDip.Text) * iVal, "0.00")
        Else
            ' Going back to raw counts multiplies by the reciprocal factor and formats with no
            ' decimals.
            iVal = 728.1778
            'make the change on screen (for responsive and visual feedback)
            'tilt angles
            If Trim(lblNormTiltA.Text) <> "" Then lblNormTiltA.Text = Format(CDbl(lblNormTiltA.Text) * iVal, "0")
            If Trim(lblNormTiltB.Text) <> "" Then lblNormTiltB.Text = Format(CDbl(lblNormTiltB.Text) * iVal, "0")
            If Trim(lblNormTiltGyroA.Text) <> "" Then lblNormTiltGyroA.Text = Format(CDbl(lblNormTiltGyroA.Text) * iVal, "0")
            If Trim(lblNormTiltGyroB.Text) <> "" Then lblNormTiltGyroB.Text = Format(CDbl(lblNormTiltGyroB.Text) * iVal, "0")
            ' Round-trip example: the displayed 5.49 times 182.04445 gives 999.4, shown as "999".
            ' Precision lost to the two-decimal text stays until the next sample overwrites the
            ' label.
            iVal = 182.04445
            'angles
            If Trim(lblAngleHeading.Text) <> "" Then lblAngleHeading.Text = Format(CDbl(lblAngleHeading.Text) * iVal, "0")
            If Trim(lblAnglePitch.Text) <> "" Then lblAnglePitch.Text = Format(CDbl(lblAnglePitch.Text) * iVal, "0")
            If Trim(lblAngleRoll.Text) <> "" Then lblAngleRoll.Text = Format(CDbl(lblAngleRoll.Text) * iVal, "0")
            If Trim(lblAngleDip.Text) <> "" Then lblAngleDip.Text = Format(CDbl(lblAngleDip.Text) * iVal, "0")
        End If

        ' The choice is stored as "1" or "0" in the BINAnglesInDegrees node, and the whole XML
        ' file is saved on each click.
        If pubBINAnglesInDegrees Then Setting = "1" Else Setting = "0"
        pubXmlApplicationNode.Item("BINAnglesInDegrees").InnerText = Setting
        pubXmlFile.Save(pubXmlFileName)

    End Sub


    Private Sub chkNormMag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNormMag.Click
        Dim OldVal As Integer

        mdiMain.SetMessage(False, "")
        Me.Focus()

        If pubSkipClick Then Exit Sub

        ' An empty Tag means no applied value is known, so OldVal is set to the opposite of
        ' Checked and the box always counts as changed. Otherwise the Boolean in Tag converts to
        ' -1 or 0, which matches how Checked compares.
        If Trim(chkNormMag.Tag) = "" Then OldVal = Not chkNormMag.Checked Else OldVal = chkNormMag.Tag

        If chkNormMag.Checked <> OldVal Then
            ' Blue marks a pending change and enables Apply at once. Navy means the box is back to
            ' its applied value, and IsDirty then decides whether another box still needs Apply.
            If chkNormMag.ForeColor <> Color.Blue Then chkNormMag.ForeColor = Color.Blue
            btnApply.Enabled = True
        Else
            If chkNormMag.ForeColor <> Color.Navy Then chkNormMag.ForeColor = Color.Navy
            btnApply.Enabled = IsDirty()
        End If
    End Sub


    Private Sub chkNormTilt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNormTilt.Click
        Dim OldVal As Integer

        mdiMain.SetMessage(False, "")
        Me.Focus()
        If pubSkipClick Then Exit Sub
        ' Same comparison and coloring as chkNormMag_Click, here for the normalized tilt option.
        If Trim(CStr(chkNormTilt.Tag)) = "" Then OldVal = Not chkNormTilt.Checked Else OldVal = chkNormTilt.Tag
        If chkNormTilt.Checked <> OldVal Then
            If chkNormTilt.ForeColor <> Color.Blue Then chkNormTilt.ForeColor = Color.Blue
            btnApply.Enabled = True
        Else
            If chkNormTilt.ForeColor <> Color.Navy Then chkNormTilt.ForeColor = Color.Navy
            btnApply.Enabled = IsDirty()
        End If
    End Sub


    Private Sub chkRawGyro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRawGyro.Click
        Dim OldVal As Integer

        mdiMain.SetMessage(False, "")
        Me.Focus()

        If pubSkipClick Then Exit Sub

        ' Same comparison and coloring as chkNormMag_Click, here for the raw gyroscope option.
        If Trim(CStr(chkRawGyro.Tag)) = "" Then OldVal = Not chkRawGyro.Checked Else OldVal = chkRawGyro.Tag
        If chkRawGyro.Checked <> OldVal Then
            If chkRawGyro.ForeColor <> Color.Blue Then chkRawGyro.ForeColor = Color.Blue
            btnApply.Enabled = True
        Else
            If chkRawGyro.ForeColor <> Color.Navy Then chkRawGyro.ForeColor = Color.Navy
            btnApply.Enabled = IsDirty()
        End If
    End Sub

    Private Sub chkRawMag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRawMag.Click
        Dim OldVal As Integer

        mdiMain.SetMessage(False, "")
        Me.Focus()

        If pubSkipClick Then Exit Sub

        ' Same comparison and coloring as chkNormMag_Click, here for the raw magnetic option.
        If Trim(CStr(chkRawMag.Tag)) = "" Then OldVal = Not chkRawMag.Checked Else OldVal = chkRawMag.Tag
        If chkRawMag.Checked <> OldVal Then
            If chkRawMag.ForeColor <> Color.Blue Then chkRawMag.ForeColor = Color.Blue
            btnApply.Enabled = True
        Else
            If chkRawMag.ForeColor <> Color.Navy Then chkRawMag.ForeColor = Color.Navy
            btnApply.Enabled = IsDirty()
        End If
    End Sub

    
    Public Sub ShowAngle(ByVal Heading As Long, ByVal Pitch As Long, ByVal Roll As Long, _
    ByVal Dip As Long, ByVal MagH As Long, ByVal AccelTotal As Long, _
    ByVal InputMv As Long, ByVal AmbientTemp As Long, _
    ByVal TimeRcvd As Date)
        ' On Error Resume Next lets a failing label update be skipped silently, so one bad value
        ' does not stop the remaining labels.
        On Error Resume Next
        Dim iVal As Single

        ' When called from a non-UI thread, the same arguments are packed in parameter order and
        ' queued to the UI thread with BeginInvoke. That call returns without waiting, and the
        ' queued call then takes the Else branch.
        If Me.InvokeRequired Then
            Dim d As New AngleDelegate(AddressOf ShowAngle)
            Me.BeginInvoke(d, New Object() {Heading, Pitch, Roll, Dip, MagH, AccelTotal, InputMv, _
                AmbientTemp, TimeRcvd})
        Else
            ' In degree mode each raw angle is multiplied by this factor. For example, raw 16384
            ' gives 16384 * 0.005493164 = 90.00. In raw mode the counts are shown unchanged.
            iVal = 0.005493164
            If pubBINAnglesInDegrees Then
                lblAngleHeading.Text = Format(Heading * iVal, "0.00")
                lblAnglePitch.Text = Format(Pitch * iVal, "0.00")
                lblAngleRoll.Text = Format(Roll * iVal, "0.00")
                lblAngleDip.Text = Format(Dip * iVal, "0.00")
            Else
                lblAngleHeading.Text = CStr(Heading)
                lblAnglePitch.Text = CStr(Pitch)
                lblAngleRoll.Text = CStr(Roll)
                lblAngleDip.Text = CStr(Dip)
            End If
            lblAngleMagH.Text = CStr(MagH)
            lblAngleInputMv.Text = CStr(InputMv)
            ' Temperature arrives in tenths: 253 becomes 25.3. AccelTotal and TimeRcvd are
            ' accepted but not displayed.
            lblAngleAmbientTemp.Text = Format(CDbl(AmbientTemp / 10), "0.0")
        End If
        ' DoEvents lets the form repaint between rapid updates.
        Application.DoEvents()
    End Sub
    
    Public Sub LocalAngleDataHandler(ByVal iPort As Short)
        On Error Resume Next
        'determin update rate off of bin raw rate flag in row rate
        'if greater than 120 then show 1/2 of the data rate
        gCntrAngle = gCntrAngle + 1
        ' When BINRate is over 120, only every second sample is shown. The first call raises the
        ' counter to 1 and shows nothing; the second raises it to 2, resets it to 0 and shows the
        ' latest mBIN values.
        If pubUnits.BINRate > 120 Then
            If gCntrAngle > 1 Then
                gCntrAngle = 0
                ShowAngle(pubCompass.mBIN.heading, pubCompass.mBIN.pitch, pubCompass.mBIN.roll, _
                      pubCompass.mBIN.dip, pubCompass.mBIN.magH, _
                     pubCompass.mBIN.accelTotal, pubCompass.mBIN.input_mV, pubCompass.mBIN.ambientTemp, _
                      pubCompass.mBIN.timeRcvd)
            End If
        Else
            ' At 120 or below, every sample is passed to ShowAngle.
            ShowAngle(pubCompass.mBIN.heading, pubCompass.mBIN.pitch, pubCompass.mBIN.roll, _
                      pubCompass.mBIN.dip, pubCompass.mBIN.magH, _
                     pubCompass.mBIN.accelTotal, pubCompass.mBIN.input_mV, pubCompass.mBIN.ambientTemp, _
                      pubCompass.mBIN.timeRcvd)
        End If
    End Sub

    
    Public Sub ShowNormMag(ByVal TiltX As Long, ByVal TiltY As Long, ByVal MagX As Long, _
    ByVal MagY As Long, ByVal MagZ As Long, ByVal MagN As Long, ByVal MagE As Long, _
    ByVal MagV As Long, ByVal TimeRcvd As Date)
        On Error Resume Next

        ' Same marshalling as ShowAngle: calls from a non-UI thread are re-posted through
        ' BeginInvoke with the arguments in parameter order.
        If Me.InvokeRequired Then
            Dim d As New NormMagDelegate(AddressOf ShowNormMag)
            Me.BeginInvoke(d, New Object() {TiltX, TiltY, MagX, MagY, MagZ, MagN, MagE, MagV, TimeRcvd})
        Else
            ' All eight values are shown as raw integers, with no degree or unit conversion.
            lblNormMagTiltX.Text = CStr(TiltX)
            lblNormMagTiltY.Text = CStr(TiltY)
            lblNormMagX.Text = CStr(MagX)
            lblNormMagY.Text = CStr(MagY)
            lblNormMagZ.Text = CStr(MagZ)
            lblNormMagN.Text = CStr(MagN)
            lblNormMagE.Text = CStr(MagE)
            lblNormMagV.Text = CStr(MagV)
        End If
        Application.DoEvents()
    End Sub

#Region "Windows Form Designer generated code 0"
#End Region

End Class
