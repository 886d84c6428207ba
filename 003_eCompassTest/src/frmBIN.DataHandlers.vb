' Displays binary sensor values read from pubCompass.mBIN in labels on this form, and tracks
' whether the Angle check box differs from its applied state. The LocalNormMag, LocalNormTilt,
' LocalRawGyro, LocalRawMag and LocalRawTilt data handlers each read one group of fields and pass
' them to the matching Show method. When pubUnits.BINRate is above 120, these handlers pass on
' only every second call. ShowNormTilt, ShowRawGyro, ShowRawMag and ShowRawTilt check
' InvokeRequired, and when called off the UI thread they queue themselves through BeginInvoke with
' a delegate of the same signature, so the label writes run on the UI thread. Several click
' handlers clear the main window's message through mdiMain.SetMessage and return focus to the
' form.
Partial Public Class frmBIN
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each delegate repeats the parameter list of a Show method so that method can be wrapped and
    ''' queued onto the UI thread with BeginInvoke.
    ''' </summary>
    Public Delegate Sub AngleDelegate(ByVal Heading As Long, ByVal Pitch As Long, ByVal Roll As Long, ByVal Dip As Long, ByVal MagH As Long, ByVal AccelTotal As Long, ByVal InputMv As Long, ByVal AmbientTemp As Long, ByVal TimeRcvd As Date)
    Public Delegate Sub NormMagDelegate(ByVal TiltX As Long, ByVal TiltY As Long, ByVal MagX As Long, ByVal MagY As Long, ByVal MagZ As Long, ByVal MagN As Long, ByVal MagE As Long, ByVal MagV As Long, ByVal TimeRcvd As Date)
    Public Delegate Sub NormTiltDelegate(ByVal TiltA As Long, ByVal TiltB As Long, ByVal GyroA As Long, ByVal GyroB As Long, ByVal AccelA As Long, ByVal AccelB As Long, ByVal AccellZ As Long, ByVal BridgeMeas As Long, ByVal TimeRcvd As Date)
    Public Delegate Sub RawAccelDelegate(ByVal Ax As Long, ByVal Ay As Long, ByVal Bx As Long, ByVal By As Long, ByVal Avref As Long, ByVal Bvref As Long, ByVal ATemp As Long, ByVal BTemp As Long, ByVal TimeRcvd As Date)
    Public Delegate Sub RawGyroDelegate(ByVal A As Long, ByVal B As Long, ByVal Avref As Long, ByVal Bvref As Long, ByVal ATemp As Long, ByVal BTemp As Long, ByVal TimeRcvd As Date)
    Public Delegate Sub RawMagDelegate(ByVal A As Long, ByVal B As Long, ByVal C As Long, ByVal SumA As Long, ByVal SumB As Long, ByVal SumC As Long, ByVal BridgeVolts As Long, ByVal TimeRcvd As Date)
    Public Delegate Sub RawTiltDelegate(ByVal Ap As Long, ByVal Am As Long, ByVal Bp As Long, ByVal Bm As Long, ByVal RefAp As Long, ByVal RefAm As Long, ByVal RefBp As Long, ByVal RefBm As Long, ByVal TimeRcvd As Date)
    ''' <summary>
    ''' The caption is written into Me.Text when the resize timer first fires.
    ''' </summary>
    Public FORM_CAPTION = "Binary Data"

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "LOADING AND RESIZING"
    ''' <summary>
    ''' The timer disables itself on its first tick, so the panel is revealed and the caption set
    ''' only once per enable.
    ''' </summary>
    Private Sub timResize_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timResize.Tick
        timResize.Enabled = False
        panHidden.Visible = True
        Me.Text = FORM_CAPTION
    End Sub

    Private Sub panHidden_Click(ByVal sender As Object, ByVal e As EventArgs) Handles panHidden.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub
#End Region 'LOADING AND RESIZING

#Region "Menu Event Handlers"
    Private Sub chkAngle_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles chkAngle.Click
        Dim x As Integer
        Dim i As Integer

        mdiMain.SetMessage(False, "")
        Me.Focus()
        ' The message is cleared and focus taken even when pubSkipClick is set, so check changes
        ' made while that flag is set are not marked as pending.
        If pubSkipClick = True Then Exit Sub

        ' Tag holds the applied state as CInt of a Boolean: "-1" for checked, "0" for unchecked.
        ' An empty Tag sets x to the opposite of the current state, so the box always shows as
        ' changed.
        If Trim(chkAngle.Tag) = "" Then
            x = CInt(Not chkAngle.Checked)
        Else
            x = CInt(chkAngle.Tag)
        End If

        i = CInt(chkAngle.Checked)
        ' Example: Tag "-1" and the user unchecks the box, so i = 0 and x = -1, and the box turns
        ' blue with Apply enabled. Checking it again gives i = -1 = x, so it goes back to navy.
        If i <> x Then
            If chkAngle.ForeColor <> Color.Blue Then chkAngle.ForeColor = Color.Blue
            btnApply.Enabled = True
        Else
            If chkAngle.ForeColor <> Color.Navy Then chkAngle.ForeColor = Color.Navy
            ' The check box matches its applied state, but Apply stays enabled if IsDirty reports
            ' another pending change.
            btnApply.Enabled = IsDirty()
        End If
    End Sub
#End Region 'Menu Event Handlers


#Region "Binary Data Handlers"
    Public Sub LocalNormMagDataHandler(ByVal iPort As Short)
        'Note: You may get a calibblock of BINs from the FDU, IFF BINRate > 120Hz

        On Error Resume Next
        ' Static keeps the count between calls. Each handler has its own counter, and it is not
        ' split by port.
        Static iCount As Integer

        iCount = iCount + 1
        ' Above 120 Hz, call 1 raises iCount to 1 and shows nothing, call 2 raises it to 2,
        ' displays and resets it to 0, and call 3 starts again at 1. Only every second record
        ' reaches the labels.
        If pubUnits.BINRate > 120 Then
            If iCount > 1 Then
                iCount = 0
                ShowNormMag(pubCompass.mBIN.tiltX, pubCompass.mBIN.tiltY, _
                pubCompass.mBIN.magX, pubCompass.mBIN.magY, pubCompass.mBIN.magZ, _
                pubCompass.mBIN.magN, pubCompass.mBIN.magE, pubCompass.mBIN.magV, pubCompass.mBIN.timeRcvd)
            End If
        Else
            ' At 120 or below, every call displays. iCount keeps rising without a reset, so after
            ' the rate goes above 120 the first call displays at once.
            ShowNormMag(pubCompass.mBIN.tiltX, pubCompass.mBIN.tiltY, _
             pubCompass.mBIN.magX, pubCompass.mBIN.magY, pubCompass.mBIN.magZ, _
             pubCompass.mBIN.magN, pubCompass.mBIN.magE, pubCompass.mBIN.magV, pubCompass.mBIN.timeRcvd)
        End If
    End Sub

    Public Sub ShowNormTilt(ByVal TiltA As Long, ByVal TiltB As Long, ByVal GyroA As Long, ByVal GyroB As Long, _
    ByVal AccelA As Long, ByVal AccelB As Long, ByVal AccelZ As Long, ByVal BridgeMeas As Long, ByVal TimeRcvd As Date)
        On Error Resume Next
        Dim Sens As Single

        ' When a data handler calls from a thread other than the form's, the call is queued back
        ' onto the UI thread with the same arguments. The caller does not wait for it, and the
        ' queued call then takes the Else branch.
        If InvokeRequired Then
            Dim d As New NormTiltDelegate(AddressOf ShowNormTilt)
            Me.BeginInvoke(d, New Object() {TiltA, TiltB, GyroA, GyroB, AccelA, AccelB, AccelZ, BridgeMeas, TimeRcvd})
        Else
            ' The fixed scale is used only when pubBINAnglesInDegrees is set. Example: TiltA =
            ' 1000 gives 1000 × 0.0013732910156 ≈ 1.373, shown as "1.37".
            Sens = CSng(0.0013732910156)

            If pubBINAnglesInDegrees Then
                lblNormTiltA.Text = Format(CSng(TiltA * Sens), "0.00")
                lblNormTiltB.Text = Format(CSng(TiltB * Sens), "0.00")
                lblNormTiltGyroA.Text = Format(CSng(GyroA * Sens), "0.00")
                lblNormTiltGyroB.Text = Format(CSng(GyroB * Sens), "0.00")
            Else
                lblNormTiltA.Text = CStr(TiltA)
                lblNormTiltB.Text = CStr(TiltB)
                lblNormTiltGyroA.Text = CStr(GyroA)
                lblNormTiltGyroB.Text = CStr(GyroB)
            End If
            ' BridgeMeas is always shown unscaled, whatever the degrees setting.
            lblNormTiltBridgeMeas.Text = CStr(BridgeMeas)
        End If
        ' DoEvents runs on whichever thread made the call, after either queueing or updating, so
        ' pending window messages are processed between records.
        Application.DoEvents()
    End Sub

    Public Sub LocalNormTiltDataHandler(ByVal iPort As Short)
        'Note: You may get a calibblock of BINs from the FDU, IFF BINRate > 120Hz

        On Error Resume Next
        ' Same every-second-call thinning as LocalNormMagDataHandler, with a separate counter, so
        ' each record type is thinned on its own.
        Static iCount As Integer

        iCount = iCount + 1
        If pubUnits.BINRate > 120 Then
            If iCount > 1 Then
                iCount = 0
                ShowNormTilt(pubCompass.mBIN.tiltA, pubCompass.mBIN.tiltB, _
                pubCompass.mBIN.gyroA, pubCompass.mBIN.gyroB, pubCompass.mBIN.accelA, _
                pubCompass.mBIN.accelB, pubCompass.mBIN.accelZ, pubCompass.mBIN.bridgeMeas, pubCompass.mBIN.timeRcvd)
            End If
        Else
            ShowNormTilt(pubCompass.mBIN.tiltA, pubCompass.mBIN.tiltB, _
           pubCompass.mBIN.gyroA, pubCompass.mBIN.gyroB, pubCompass.mBIN.accelA, _
           pubCompass.mBIN.accelB, pubCompass.mBIN.accelZ, pubCompass.mBIN.bridgeMeas, pubCompass.mBIN.timeRcvd)
        End If
    End Sub

    Public Sub ShowRawAccel(ByVal Ax As Long, ByVal Ay As Long, ByVal Bx As Long, ByVal By As Long, _
    ByVal Avref As Long, ByVal Bvref As Long, ByVal ATemp As Long, ByVal BTemp As Long, ByVal TimeRcvd As Date)
        Exit Sub
        On Error Resume Next

        Application.DoEvents()
    End Sub

    Public Sub LocalRawAccelDataHandler(ByVal iPort As Short)

    End Sub

    Public Sub ShowRawGyro(ByVal A As Long, ByVal B As Long, ByVal Avref As Long, _
    ByVal Bvref As Long, ByVal ATemp As Long, ByVal BTemp As Long, ByVal TimeRcvd As Date)
        On Error Resume Next

        ' Same marshaling as ShowNormTilt. All six values are shown as raw integers, with no
        ' scaling.
        If InvokeRequired Then
            Dim d As New RawGyroDelegate(AddressOf ShowRawGyro)
            Me.BeginInvoke(d, New Object() {A, B, Avref, Bvref, ATemp, BTemp, TimeRcvd})
        Else
            lblRawGyroA.Text = CStr(A)
            lblRawGyroB.Text = CStr(B)
            lblRawGyroAvref.Text = CStr(Avref)
            lblRawGyroBvref.Text = CStr(Bvref)
            lblRawGyroAtemp.Text = CStr(ATemp)
            lblRawGyroBtemp.Text = CStr(BTemp)
        End If
        Application.DoEvents()
    End Sub

    Public Sub LocalRawGyroDataHandler(ByVal iPort As Short)
        'Note: You may get a calibblock of BINs from the FDU, IFF BINRate > 120Hz

        On Error Resume Next
        ' Gyro values and their references and temperatures come from the same mBIN record, and
        ' are thinned to every second call above 120 Hz.
        Static iCount As Integer

        iCount = iCount + 1
        If pubUnits.BINRate > 120 Then
            If iCount > 1 Then
                iCount = 0
                ShowRawGyro(pubCompass.mBIN.rawGyroA, pubCompass.mBIN.rawGyroB, pubCompass.mBIN.gyroAvref, pubCompass.mBIN.gyroBvref, pubCompass.mBIN.gyroAtemp, pubCompass.mBIN.gyroBtemp, pubCompass.mBIN.timeRcvd)
            End If
        Else
            ShowRawGyro(pubCompass.mBIN.rawGyroA, pubCompass.mBIN.rawGyroB, pubCompass.mBIN.gyroAvref, pubCompass.mBIN.gyroBvref, pubCompass.mBIN.gyroAtemp, pubCompass.mBIN.gyroBtemp, pubCompass.mBIN.timeRcvd)
        End If
    End Sub

    Public Sub ShowRawMag(ByVal A As Long, ByVal B As Long, ByVal C As Long, ByVal SumA As Long, ByVal SumB As Long, ByVal SumC As Long, ByVal BridgeVolts As Long, ByVal TimeRcvd As Date)
        On Error Resume Next

        If InvokeRequired Then
            Dim d As New RawMagDelegate(AddressOf ShowRawMag)
            ' BeginInvoke binds the array to the delegate parameters by position, so the array
            ' order must match the ShowRawMag parameter list.
            Me.BeginInvoke(d, New Object() {A, B, C, SumA, SumB, SumC, BridgeVolts, TimeRcvd})
        Else
            lblRawMagA.Text = CStr(A)
            lblRawMagB.Text = CStr(B)
            lblRawMagC.Text = CStr(C)
            lblRawMagSumA.Text = CStr(SumA)
            lblRawMagSumB.Text = CStr(SumB)
            lblRawMagSumC.Text = CStr(SumC)
            lblRawMagBridgeVoltage.Text = CStr(BridgeVolts)
        End If
        Application.DoEvents()
    End Sub

    Public Sub LocalRawMagDataHandler(ByVal iPort As Short)
        'Note: You may get a calibblock of BINs from the FDU, IFF BINRate > 120Hz

        On Error Resume Next
        Static iCount As Integer

        ' Counter for raw magnetometer records, separate from the tilt and gyro counters.
        iCount = iCount + 1
        If pubUnits.BINRate > 120 Then
            If iCount > 1 Then
                iCount = 0
                ShowRawMag(pubCompass.mBIN.magA, pubCompass.mBIN.magB, pubCompass.mBIN.magC, pubCompass.mBIN.magSumA, pubCompass.mBIN.magSumB, pubCompass.mBIN.magSumC, pubCompass.mBIN.magBridgeVolts, pubCompass.mBIN.timeRcvd)
            End If
        Else
            ShowRawMag(pubCompass.mBIN.magA, pubCompass.mBIN.magB, pubCompass.mBIN.magC, pubCompass.mBIN.magSumA, pubCompass.mBIN.magSumB, pubCompass.mBIN.magSumC, pubCompass.mBIN.magBridgeVolts, pubCompass.mBIN.timeRcvd)
        End If
    End Sub

    Public Sub ShowRawTilt(ByVal Ap As Long, ByVal Am As Long, ByVal Bp As Long, ByVal Bm As Long, ByVal RefAp As Long, ByVal RefAm As Long, ByVal RefBp As Long, ByVal RefBm As Long, ByVal TimeRcvd As Date)
        On Error Resume Next

        If InvokeRequired Then
            Dim d As New RawTiltDelegate(AddressOf ShowRawTilt)
            ' The eight tilt values and TimeRcvd are passed in the same order as the
            ' RawTiltDelegate parameters.
            Me.BeginInvoke(d, New Object() {Ap, Am, Bp, Bm, RefAp, RefAm, RefBp, RefBm, TimeRcvd})
        Else
            lblRawTiltAp.Text = CStr(Ap)
            lblRawTiltAm.Text = CStr(Am)
            lblRawTiltBp.Text = CStr(Bp)
            lblRawTiltBm.Text = CStr(Bm)
            lblRawTiltRefAp.Text = CStr(RefAp)
            lblRawTiltRefAm.Text = CStr(RefAm)
            lblRawTiltRefBp.Text = CStr(RefBp)
            lblRawTiltRefBm.Text = CStr(RefBm)
        End If
        Application.DoEvents()
    End Sub

    Public Sub LocalRawTiltDataHandler(ByVal iPort As Short)
        'Note: You may get a calibblock of BINs from the FDU, IFF BINRate > 120Hz

        On Error Resume Next
        Static iCount As Integer

        iCount = iCount + 1
        ' Above 120 Hz, the raw tilt labels update on every second call, as in the other handlers.
        If pubUnits.BINRate > 120 Then
            If iCount > 1 Then
                iCount = 0
                ShowRawTilt(pubCompass.mBIN.tiltAp, pubCompass.mBIN.tiltAm, pubCompass.mBIN.tiltBp, pubCompass.mBIN.tiltBm, pubCompass.mBIN.tiltRefAp, pubCompass.mBIN.tiltRefAm, pubCompass.mBIN.tiltRefBp, pubCompass.mBIN.tiltRefBm, pubCompass.mBIN.timeRcvd)
            End If
        Else
            ShowRawTilt(pubCompass.mBIN.tiltAp, pubCompass.mBIN.tiltAm, pubCompass.mBIN.tiltBp, pubCompass.mBIN.tiltBm, pubCompass.mBIN.tiltRefAp, pubCompass.mBIN.tiltRefAm, pubCompass.mBIN.tiltRefBp, pubCompass.mBIN.tiltRefBm, pubCompass.mBIN.timeRcvd)
        End If
    End Sub

    ''' <summary>
    ''' Clicking this caption label clears the main window's message and returns focus to the form,
    ''' as panHidden_Click does.
    ''' </summary>
    Private Sub lblLabelRawMagA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelRawMagA.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Same message clearing and focus return, for the raw tilt caption label.
    ''' </summary>
    Private Sub lblLabelRawTiltAp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelRawTiltAp.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

#End Region 'Binary Data Handlers

    ''' <summary>
    ''' Shown fires only on the form's first display, so NetResize is refreshed once, after the form
    ''' is on screen.
    ''' </summary>
    Private Sub frmBIN_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        NetResize.Refresh()
    End Sub

End Class
