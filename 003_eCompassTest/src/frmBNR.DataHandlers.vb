' Shows live sensor readings on this form's labels as they arrive. Each Local*DataHandler reads
' the current values from pubCompass.mBNR and passes them to a matching Show* method. That method
' moves itself onto the UI thread with BeginInvoke if needed and then writes each value into a
' label. When pubUnits.BNRRate is above 120, every handler shows only every second call, using its
' own Static counter. Option Strict Off lets Long values go straight into Label.Text, and lets the
' Object caption be assigned to Me.Text.
Option Strict Off
Option Explicit On

Imports System.Math
Imports System.Threading

Partial Public Class frmBNR
    Inherits System.Windows.Forms.Form

#Region "Thread-safe delegates"


    ''' <summary>
    ''' Typed as Object, so assigning it to Me.Text in timResize_Tick relies on late-bound
    ''' conversion under Option Strict Off. Any value that converts to String works there.
    ''' </summary>
    Public FORM_CAPTION As Object = "AV Binary Data"

    ''' <summary>
    ''' Shows the normalised tilt, gyro and angle readings. It can be called from any thread: off
    ''' the UI thread it queues a call to itself through NormTiltDelegate and returns. Angle labels
    ''' show either raw counts or degrees, depending on pubBNRAnglesInDegrees.
    ''' </summary>
    Friend Sub ShowNormTilt(ByVal AccelXNow As Long, ByVal AccelYNow As Long, ByVal AccelZNow As Long, ByVal GyroXNow As Long, ByVal GyroYNow As Long, ByVal GyroZNow As Long, ByVal AnglePNow As Long, ByVal AngleRNow As Long, ByVal AngleHNow As Long, ByVal eTiltXNow As Long, ByVal eTiltYNow As Long, ByVal TimeRcvd As DateTime)

		' A failing label assignment or BeginInvoke call jumps to the next statement instead of
		' throwing to the caller. The remaining labels and the DoEvents call still run.
		On Error Resume Next

		' From a non-UI thread the first pass only queues the call. The UI work happens on the
		' second pass, where InvokeRequired is False.
		If Me.InvokeRequired = True Then
			Dim d As New NormTiltDelegate(AddressOf ShowNormTilt)
            ' BeginInvoke is asynchronous, and the Long and DateTime arguments are boxed into the
            ' array here. The UI pass therefore shows the values as they were at this call, even
            ' if pubCompass.mBNR changes before the queued call runs.
            Me.BeginInvoke(d, New Object() {AccelXNow, AccelYNow, AccelZNow, GyroXNow, GyroYNow, GyroZNow, AnglePNow, AngleRNow, AngleHNow, eTiltXNow, eTiltYNow, TimeRcvd})
		Else

            ' Long to String conversion is implicit here because Option Strict is Off. The label
            ' shows the plain integer, for example 1234 gives "1234".
            lblNormTiltAccelXNow.Text = AccelXNow
            lblNormTiltAccelYNow.Text = AccelYNow
            lblNormTiltAccelZNow.Text = AccelZNow

            lblNormTiltGyroXNow.Text = GyroXNow
            lblNormTiltGyroYNow.Text = GyroYNow
            lblNormTiltGyroZNow.Text = GyroZNow

            ' Factor that turns a raw angle count into the value shown when degrees are selected.
            ' Only the angle labels use it; the accelerometer, gyro and eTilt values are always
            ' shown unscaled.
            Dim f As Single = 0.005493164F

            ' Worked example: a raw AnglePNow of 16384 times f gives 89.999998976, which Format
            ' rounds to "90.00". A negative count such as -8192 gives "-45.00". The product is
            ' Single, so the two-decimal format hides float rounding.
            If pubBNRAnglesInDegrees = True Then
                lblNormTiltAnglePNow.Text = Format(AnglePNow * f, "0.00")
                lblNormTiltAngleRNow.Text = Format(AngleRNow * f, "0.00")
                lblNormTiltAngleHNow.Text = Format(AngleHNow * f, "0.00")
            Else
                ' Without the degrees option the label shows the raw integer count, with no
                ' scaling or formatting.
                lblNormTiltAnglePNow.Text = AnglePNow
                lblNormTiltAngleRNow.Text = AngleRNow
                lblNormTiltAngleHNow.Text = AngleHNow
            End If

            ' The eTilt labels receive the bubbleXnow and bubbleYnow values chosen by the callers.
            lblNormTilteTiltXNow.Text = eTiltXNow
            lblNormTilteTiltYNow.Text = eTiltYNow

		End If

		' Runs on both paths, so the thread that called in also pumps the message queue before it
		' returns.
		System.Windows.Forms.Application.DoEvents()

	End Sub

	''' <summary>
	''' Called once per incoming normalised-tilt frame. iPort is not read; the values always come
	''' from pubCompass.mBNR.
	''' </summary>
	Friend Sub LocalNormTiltDataHandler(ByVal iPort As Short)

		On Error Resume Next
        ' Static, so the count survives between calls. Each handler keeps its own counter, which
        ' makes the throttling of one display independent of the others.
        Static LocalNormTiltCount As Integer

        LocalNormTiltCount = LocalNormTiltCount + 1

		' Above 120 the display is halved. Call 1 raises the count to 1 and shows nothing; call 2
		' raises it to 2, resets it to 0 and shows. At 200 frames per second about 100 updates
		' reach the UI. At a rate of 120 or below, every call is shown. The counter keeps growing
		' and is not reset, so after a switch to a higher rate the first frame is shown straight
		' away.
		If pubUnits.BNRRate > 120 Then
			If LocalNormTiltCount > 1 Then
				LocalNormTiltCount = 0
				ShowNormTilt(pubCompass.mBNR.accelXnow, pubCompass.mBNR.accelYnow, pubCompass.mBNR.accelZnow, pubCompass.mBNR.gyroXnow, pubCompass.mBNR.gyroYnow, pubCompass.mBNR.gyroZnow, pubCompass.mBNR.anglePnow, pubCompass.mBNR.angleRnow, pubCompass.mBNR.angleHnow, pubCompass.mBNR.bubbleXnow, pubCompass.mBNR.bubbleYnow, pubCompass.mBNR.timeRcvd)
			End If
		Else
			' Same argument list as the throttled branch, so both rate paths show identical
			' fields.
			ShowNormTilt(pubCompass.mBNR.accelXnow, pubCompass.mBNR.accelYnow, pubCompass.mBNR.accelZnow, pubCompass.mBNR.gyroXnow, pubCompass.mBNR.gyroYnow, pubCompass.mBNR.gyroZnow, pubCompass.mBNR.anglePnow, pubCompass.mBNR.angleRnow, pubCompass.mBNR.angleHnow, pubCompass.mBNR.bubbleXnow, pubCompass.mBNR.bubbleYnow, pubCompass.mBNR.timeRcvd)
		End If

	End Sub


	''' <summary>
	''' Collects a mix of "now" and smoothed fields from pubCompass.mBNR, 17 arguments including
	''' timeRcvd, and hands them to ShowMixData. It uses the same every-second-frame rule above a
	''' rate of 120.
	''' </summary>
	Friend Sub LocalMixDataHandler(ByVal iPort As Short)

		On Error Resume Next
        Static LocalMixCount As Integer

		LocalMixCount = LocalMixCount + 1

		If pubUnits.BNRRate > 120 Then
			If LocalMixCount > 1 Then
				LocalMixCount = 0
				' Order matters: ShowMixData takes these positionally, so swapping two fields here
				' would show them on the wrong labels without any error.
				ShowMixData(pubCompass.mBNR.bubbleXnow, pubCompass.mBNR.accelX, pubCompass.mBNR.gyroXnow, pubCompass.mBNR.gyroP, pubCompass.mBNR.angleP, pubCompass.mBNR.bubbleYnow, pubCompass.mBNR.accelY, pubCompass.mBNR.gyroYnow, pubCompass.mBNR.gyroR, pubCompass.mBNR.angleR, pubCompass.mBNR.groundSpeed, pubCompass.mBNR.accelZ, pubCompass.mBNR.circlingCorrection, pubCompass.mBNR.gyroH, pubCompass.mBNR.angleH, pubCompass.mBNR.statusFlags, pubCompass.mBNR.timeRcvd)
			End If
		Else
			ShowMixData(pubCompass.mBNR.bubbleXnow, pubCompass.mBNR.accelX, pubCompass.mBNR.gyroXnow, pubCompass.mBNR.gyroP, pubCompass.mBNR.angleP, pubCompass.mBNR.bubbleYnow, pubCompass.mBNR.accelY, pubCompass.mBNR.gyroYnow, pubCompass.mBNR.gyroR, pubCompass.mBNR.angleR, pubCompass.mBNR.groundSpeed, pubCompass.mBNR.accelZ, pubCompass.mBNR.circlingCorrection, pubCompass.mBNR.gyroH, pubCompass.mBNR.angleH, pubCompass.mBNR.statusFlags, pubCompass.mBNR.timeRcvd)
		End If

	End Sub

	''' <summary>
	''' Shows the raw accelerometer, tilt bridge and tilt reference channels. It follows the same
	''' thread-marshalling pattern as ShowNormTilt through RawTiltDelegate. Every value is shown as
	''' an unscaled integer.
	''' </summary>
	Friend Sub ShowRawTilt(ByVal AccelANow As Long, ByVal AccelBNow As Long, ByVal AccelCNow As Long, ByVal AccelTemp As Long, ByVal TiltAp As Long, ByVal TiltAm As Long, ByVal TiltBp As Long, ByVal TiltBm As Long, ByVal RefAp As Long, ByVal RefAm As Long, ByVal RefBp As Long, ByVal RefBm As Long, ByVal Bridge As Long, ByVal TempGain As Long, ByVal TimeRcvd As DateTime)

		On Error Resume Next

		If Me.InvokeRequired = True Then
			Dim d As New RawTiltDelegate(AddressOf ShowRawTilt)
			' The array order must match the parameter order of ShowRawTilt, because the delegate
			' call binds the values by position.
			Me.BeginInvoke(d, New Object() {AccelANow, AccelBNow, AccelCNow, AccelTemp, TiltAp, TiltAm, TiltBp, TiltBm, RefAp, RefAm, RefBp, RefBm, Bridge, TempGain, TimeRcvd})
		Else

			lblRawTiltAccelA.Text = AccelANow
			lblRawTiltAccelB.Text = AccelBNow
			lblRawTiltAccelC.Text = AccelCNow
			' AccelTemp is filled by the handler from smoothTemp, so this label shows the smoothed
			' temperature.
			lblRawTiltAccelTemp.Text = AccelTemp
			lblRawTiltAp.Text = TiltAp
			lblRawTiltAm.Text = TiltAm
			lblRawTiltBp.Text = TiltBp
			lblRawTiltBm.Text = TiltBm
			lblRawTiltRefAp.Text = RefAp
			lblRawTiltRefAm.Text = RefAm
			lblRawTiltRefBp.Text = RefBp
			lblRawTiltRefBm.Text = RefBm
			' Bridge comes from magBridgeMeas, the same field shown on the raw gyro and raw mag
			' labels.
			lblRawTiltBridge.Text = Bridge
			lblRawTiltTempGain.Text = TempGain

		End If

		System.Windows.Forms.Application.DoEvents()

	End Sub


	''' <summary>
	''' Feeds ShowRawTilt from the rawAccel, tilt, tiltRef, smoothTemp, magBridgeMeas and
	''' tiltTempGain fields. It uses the same throttle as the other handlers.
	''' </summary>
	Friend Sub LocalRawTiltDataHandler(ByVal iPort As Short)
		On Error Resume Next
		Static LocalTiltCount As Integer

		LocalTiltCount = LocalTiltCount + 1

		If pubUnits.BNRRate > 120 Then
			If LocalTiltCount > 1 Then
				LocalTiltCount = 0
				ShowRawTilt(pubCompass.mBNR.rawAccelA, pubCompass.mBNR.rawAccelB, pubCompass.mBNR.rawAccelC, pubCompass.mBNR.smoothTemp, pubCompass.mBNR.tiltAp, pubCompass.mBNR.tiltAm, pubCompass.mBNR.tiltBp, pubCompass.mBNR.tiltBm, pubCompass.mBNR.tiltRefAp, pubCompass.mBNR.tiltRefAm, pubCompass.mBNR.tiltRefBp, pubCompass.mBNR.tiltRefBm, pubCompass.mBNR.magBridgeMeas, pubCompass.mBNR.tiltTempGain, pubCompass.mBNR.timeRcvd)
			End If
		Else
			ShowRawTilt(pubCompass.mBNR.rawAccelA, pubCompass.mBNR.rawAccelB, pubCompass.mBNR.rawAccelC, pubCompass.mBNR.smoothTemp, pubCompass.mBNR.tiltAp, pubCompass.mBNR.tiltAm, pubCompass.mBNR.tiltBp, pubCompass.mBNR.tiltBm, pubCompass.mBNR.tiltRefAp, pubCompass.mBNR.tiltRefAm, pubCompass.mBNR.tiltRefBp, pubCompass.mBNR.tiltRefBm, pubCompass.mBNR.magBridgeMeas, pubCompass.mBNR.tiltTempGain, pubCompass.mBNR.timeRcvd)
		End If

	End Sub

	''' <summary>
	''' Shows three raw gyro channels together with their temperatures and "now" values. It marshals
	''' through RawGyroDelegate like the other Show* methods.
	''' </summary>
	Friend Sub ShowRawGyro(ByVal A As Long, ByVal B As Long, ByVal C As Long, ByVal ATemp As Long, ByVal BTemp As Long, ByVal CTemp As Long, ByVal ANow As Long, ByVal BNow As Long, ByVal CNow As Long, ByVal Bridge As Long, ByVal TimeRcvd As DateTime)

        On Error Resume Next

		If Me.InvokeRequired = True Then
			Dim d As New RawGyroDelegate(AddressOf ShowRawGyro)
			Me.BeginInvoke(d, New Object() {A, B, C, ATemp, BTemp, CTemp, ANow, BNow, CNow, Bridge, TimeRcvd})
		Else

			lblRawGyroA.Text = A
			lblRawGyroB.Text = B
			lblRawGyroC.Text = C

			lblRawGyroATemp.Text = ATemp
			lblRawGyroBTemp.Text = BTemp
			lblRawGyroCTemp.Text = CTemp

			' The *Now parameters come from gyroAnow, gyroBnow and gyroCnow, so they sit beside
			' the raw values from rawGyroA, rawGyroB and rawGyroC.
			lblRawGyroANow.Text = ANow
			lblRawGyroBNow.Text = BNow
			lblRawGyroCNow.Text = CNow

			' Uses the shared magBridgeMeas value, so it matches the bridge labels on the raw mag
			' and raw tilt displays.
			lblRawGyroBridge.Text = Bridge

		End If

		System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Per-frame entry point for the raw gyro display. Above a rate of 120 its Static counter lets
    ''' every second frame through.
    ''' </summary>
    Friend Sub LocalRawGyroDataHandler(ByVal iPort As Short)

		On Error Resume Next
        Static LocalRawGyroCount As Integer

        LocalRawGyroCount = LocalRawGyroCount + 1

		If pubUnits.BNRRate > 120 Then
			If LocalRawGyroCount > 1 Then
				LocalRawGyroCount = 0
				ShowRawGyro(pubCompass.mBNR.rawGyroA, pubCompass.mBNR.rawGyroB, pubCompass.mBNR.rawGyroC, pubCompass.mBNR.gyroAtemp, pubCompass.mBNR.gyroBtemp, pubCompass.mBNR.gyroCtemp, pubCompass.mBNR.gyroAnow, pubCompass.mBNR.gyroBnow, pubCompass.mBNR.gyroCnow, pubCompass.mBNR.magBridgeMeas, pubCompass.mBNR.timeRcvd)
			End If
		Else
			ShowRawGyro(pubCompass.mBNR.rawGyroA, pubCompass.mBNR.rawGyroB, pubCompass.mBNR.rawGyroC, pubCompass.mBNR.gyroAtemp, pubCompass.mBNR.gyroBtemp, pubCompass.mBNR.gyroCtemp, pubCompass.mBNR.gyroAnow, pubCompass.mBNR.gyroBnow, pubCompass.mBNR.gyroCnow, pubCompass.mBNR.magBridgeMeas, pubCompass.mBNR.timeRcvd)
		End If

	End Sub

    ''' <summary>
    ''' Shows the three magnetometer channels, their sums and the bridge measurement through
    ''' RawMagDelegate. The values are shown unscaled.
    ''' </summary>
    Friend Sub ShowRawMag(ByVal A As Long, ByVal B As Long, ByVal C As Long, ByVal SumA As Long, ByVal SumB As Long, ByVal SumC As Long, ByVal BridgeMeas As Long, ByVal TimeRcvd As DateTime)

		On Error Resume Next

		If Me.InvokeRequired = True Then
			Dim d As New RawMagDelegate(AddressOf ShowRawMag)
			Me.BeginInvoke(d, New Object() {A, B, C, SumA, SumB, SumC, BridgeMeas, TimeRcvd})
		Else

			lblRawMagA.Text = A
			lblRawMagB.Text = B
			lblRawMagC.Text = C

			lblRawMagSumA.Text = SumA
			lblRawMagSumB.Text = SumB
			lblRawMagSumC.Text = SumC

			lblRawMagBridgeMeas.Text = BridgeMeas

		End If

		System.Windows.Forms.Application.DoEvents()

	End Sub

    ''' <summary>
    ''' Passes magA, magB and magC with magSumA, magSumB and magSumC to ShowRawMag, halving the
    ''' updates when the rate is above 120.
    ''' </summary>
    Friend Sub LocalRawMagDataHandler(ByVal iPort As Short)

		On Error Resume Next
        Static LocalMagCount As Integer

        LocalMagCount = LocalMagCount + 1

		If pubUnits.BNRRate > 120 Then
			If LocalMagCount > 1 Then
				LocalMagCount = 0
				ShowRawMag(pubCompass.mBNR.magA, pubCompass.mBNR.magB, pubCompass.mBNR.magC, pubCompass.mBNR.magSumA, pubCompass.mBNR.magSumB, pubCompass.mBNR.magSumC, pubCompass.mBNR.magBridgeMeas, pubCompass.mBNR.timeRcvd)
			End If
		Else
			ShowRawMag(pubCompass.mBNR.magA, pubCompass.mBNR.magB, pubCompass.mBNR.magC, pubCompass.mBNR.magSumA, pubCompass.mBNR.magSumB, pubCompass.mBNR.magSumC, pubCompass.mBNR.magBridgeMeas, pubCompass.mBNR.timeRcvd)
		End If

	End Sub

	''' <summary>
	''' Shows accelerometer, magnetometer, gyro and eTilt values together. Its thread and error
	''' handling matches ShowNormTilt, but no value is converted to degrees.
	''' </summary>
	Friend Sub ShowIMU(ByVal AccelXNow As Long, ByVal AccelYNow As Long, ByVal AccelZNow As Long, ByVal MagXNow As Long, ByVal MagYNow As Long, ByVal MagZNow As Long, ByVal GyroXNow As Long, ByVal GyroYNow As Long, ByVal GyroZNow As Long, ByVal eTiltXNow As Long, ByVal eTiltYNow As Long, ByVal TimeRcvd As DateTime)

		On Error Resume Next

		If Me.InvokeRequired = True Then
			Dim d As New IMUDelegate(AddressOf ShowIMU)
			Me.BeginInvoke(d, New Object() {AccelXNow, AccelYNow, AccelZNow, MagXNow, MagYNow, MagZNow, GyroXNow, GyroYNow, GyroZNow, eTiltXNow, eTiltYNow, TimeRcvd})
		Else

			lblIMUAccelXNow.Text = AccelXNow
			lblIMUAccelYNow.Text = AccelYNow
			lblIMUAccelZNow.Text = AccelZNow

			lblIMUMagXNow.Text = MagXNow
			lblIMUMagYNow.Text = MagYNow
			lblIMUMagZNow.Text = MagZNow

			lblIMUGyroXNow.Text = GyroXNow
			lblIMUGyroYNow.Text = GyroYNow
			lblIMUGyroZNow.Text = GyroZNow

			' As on the normalised tilt display, these labels are filled from bubbleXnow and
			' bubbleYnow by the handler.
			lblIMUeTiltXNow.Text = eTiltXNow
			lblIMUeTiltYNow.Text = eTiltYNow

		End If

		System.Windows.Forms.Application.DoEvents()

	End Sub


	''' <summary>
	''' Uses the same pubCompass.mBNR accel, gyro and bubble fields as LocalNormTiltDataHandler and
	''' adds the three mag "now" values. Both displays can show the same frame, each with its own
	''' throttle counter.
	''' </summary>
	Friend Sub LocalIMUDataHandler(ByVal iPort As Short)

		On Error Resume Next
        Static LocalIMUCount As Integer

        LocalIMUCount = LocalIMUCount + 1

		If pubUnits.BNRRate > 120 Then
			If LocalIMUCount > 1 Then
				LocalIMUCount = 0
				ShowIMU(pubCompass.mBNR.accelXnow, pubCompass.mBNR.accelYnow, pubCompass.mBNR.accelZnow, pubCompass.mBNR.magXnow, pubCompass.mBNR.magYnow, pubCompass.mBNR.magZnow, pubCompass.mBNR.gyroXnow, pubCompass.mBNR.gyroYnow, pubCompass.mBNR.gyroZnow, pubCompass.mBNR.bubbleXnow, pubCompass.mBNR.bubbleYnow, pubCompass.mBNR.timeRcvd)
			End If
		Else
			ShowIMU(pubCompass.mBNR.accelXnow, pubCompass.mBNR.accelYnow, pubCompass.mBNR.accelZnow, pubCompass.mBNR.magXnow, pubCompass.mBNR.magYnow, pubCompass.mBNR.magZnow, pubCompass.mBNR.gyroXnow, pubCompass.mBNR.gyroYnow, pubCompass.mBNR.gyroZnow, pubCompass.mBNR.bubbleXnow, pubCompass.mBNR.bubbleYnow, pubCompass.mBNR.timeRcvd)
		End If

	End Sub

    ''' <summary>
    ''' Each label click handler in this file has this same body. It calls mdiMain.SetMessage first
    ''' and then gives focus back to this form.
    ''' </summary>
    Private Sub lblLabelRawMagA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelRawMagA.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawTiltAccelA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelRawTiltAccelA.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

#End Region

    ''' <summary>
    ''' InitializeComponent must run before any handler touches the labels, because it creates the
    ''' controls they write to.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' One-shot timer handler: it switches itself off, reveals panHidden and sets the caption.
    ''' </summary>
    Private Sub timResize_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timResize.Tick

        ' The timer is disabled first, so the handler does not fire again unless something
        ' re-enables the timer.
        timResize.Enabled = False
        panHidden.Visible = True
        ' FORM_CAPTION is read here, so any change to it made before the tick shows up in the
        ' title bar.
        Me.Text = FORM_CAPTION

    End Sub


    ''' <summary>
    ''' Clicking the panel shown by timResize_Tick gets the same handling as clicking a label.
    ''' </summary>
    Private Sub panHidden_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panHidden.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelCompassMagH_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelCompassMagH.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblCompassMagH_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCompassMagH.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelCompassMagTotal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelCompassMagTotal.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblCompassMagTotal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCompassMagTotal.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelCompassAccelTotal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelCompassAccelTotal.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblCompassAccelTotal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCompassAccelTotal.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelCompassAmbientTemp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelCompassAmbientTemp.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblCompassAmbientTemp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCompassAmbientTemp.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelCompassGyroP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelCompassGyroP.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblCompassGyroP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCompassGyroP.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelCompassGyroR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelCompassGyroR.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblCompassGyroR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCompassGyroR.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelCompassGyroH_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelCompassGyroH.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblCompassGyroH_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCompassGyroH.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelIMUAccelXNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelIMUAccelXNow.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblIMUAccelXNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIMUAccelXNow.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelIMUAccelYNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelIMUAccelYNow.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblIMUAccelYNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIMUAccelYNow.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelIMUAccelZNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelIMUAccelZNow.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblIMUAccelZNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIMUAccelZNow.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelIMUMagXNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelIMUMagXNow.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblIMUMagXNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIMUMagXNow.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelIMUMagYNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelIMUMagYNow.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblIMUMagYNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIMUMagYNow.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelIMUMagZNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelIMUMagZNow.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblIMUMagZNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIMUMagZNow.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelIMUGyroXNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelIMUGyroXNow.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblIMUGyroXNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIMUGyroXNow.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelIMUGyroYNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelIMUGyroYNow.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblIMUGyroYNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIMUGyroYNow.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelIMUGyroZNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelIMUGyroZNow.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblIMUGyroZNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIMUGyroZNow.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Several handlers here are bound by Handles clauses; renaming a label in the designer breaks
    ''' the matching clause.
    ''' </summary>
    Private Sub lblLabelNormMagAngleH_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelNormMagAngleH.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblNormMagAngleH_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblNormMagAngleH.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawGyroBNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelRawGyroBNow.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Raw gyro "now" labels get the same click handling as the IMU and compass labels above.
    ''' </summary>
    Private Sub lblRawGyroBNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRawGyroBNow.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRawGyroCNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelRawGyroCNow.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    ''' <summary>
    ''' The last handler follows the same pattern; a new clickable label needs its own handler
    ''' written the same way.
    ''' </summary>
    Private Sub lblRawGyroCNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRawGyroCNow.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

End Class
