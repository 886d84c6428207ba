' Shows live BNR data from an embedded compass in three groups (compass readings, normalised
' magnetic data and mixed tilt/accel/gyro data) and lets the user switch angle display between
' degrees and raw counts. The two data handlers read the shared pubCompass.mBNR record and pass
' its fields to the Show methods, thinning calls when pubUnits.BNRRate is above 120. Each Show
' method first moves itself onto the UI thread, then writes the labels. Angles arrive as binary
' counts where 65536 counts are a full turn, and the shared pubBNRAnglesInDegrees flag selects
' degrees with two decimals or plain counts. The checkbox handlers compare each box with its Tag
' to mark pending changes and enable btnApply.
Partial Public Class frmBNR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Call counters for LocalCompassDataHandler (gCntrCompass) and LocalNormMagDataHandler
    ''' (gCntrNormMag), used to skip every other refresh at high BNRRate.
    ''' </summary>
    Private gCntrCompass As Integer
    Private gCntrNormMag As Integer

    ''' <summary>
    ''' Converts the angle labels already on screen in place, so the display changes units at once
    ''' instead of waiting for the next data packet. Each label's current text is parsed and
    ''' multiplied; labels that are still blank are left alone. Example: a raw 16384 becomes 16384 ×
    ''' 360 / 65536 = 90.00, and 90.00 converted back becomes 90 × 65536 / 360 = 16384.
    ''' </summary>
    Private Sub chkDegrees_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDegrees.Click
        Dim angleUnit As Single
        Dim setting As String = ""
        ' When pubSkipClick is set, no label is converted and no setting is saved.
        If pubSkipClick Then Exit Sub
        ' The Show methods below read this shared flag on every update, so later data arrives in
        ' the newly chosen unit.
        pubBNRAnglesInDegrees = chkDegrees.Checked
        If pubBNRAnglesInDegrees Then
            ' About 0.0054932 degrees per count, and two decimals are kept.
            angleUnit = 360.0! / 65536
            If Trim(Me.lblNormTiltAnglePNow.Text) <> "" Then lblNormTiltAnglePNow.Text = Format(CDbl(lblNormTiltAnglePNow.Text) * angleUnit, "0.00")
            If Trim(Me.lblNormTiltAngleRNow.Text) <> "" Then lblNormTiltAngleRNow.Text = Format(CDbl(lblNormTiltAngleRNow.Text) * angleUnit, "0.00")
            If Trim(Me.lblNormTiltAngleHNow.Text) <> "" Then lblNormTiltAngleHNow.Text = Format(CDbl(lblNormTiltAngleHNow.Text) * angleUnit, "0.00")

            If Trim(Me.lblNormMagAngleP.Text) <> "" Then lblNormMagAngleP.Text = Format(CDbl(lblNormMagAngleP.Text) * angleUnit, "0.00")
            If Trim(Me.lblNormMagAngleR.Text) <> "" Then lblNormMagAngleR.Text = Format(CDbl(lblNormMagAngleR.Text) * angleUnit, "0.00")
            If Trim(Me.lblNormMagAngleH.Text) <> "" Then lblNormMagAngleH.Text = Format(CDbl(lblNormMagAngleH.Text) * angleUnit, "0.00")

            If Trim(Me.lblCompassHeading.Text) <> "" Then lblCompassHeading.Text = Format(CDbl(lblCompassHeading.Text) * angleUnit, "0.00")
            If Trim(Me.lblCompassPitch.Text) <> "" Then lblCompassPitch.Text = Format(CDbl(lblCompassPitch.Text) * angleUnit, "0.00")
            If Trim(Me.lblCompassRoll.Text) <> "" Then lblCompassRoll.Text = Format(CDbl(lblCompassRoll.Text) * angleUnit, "0.00")
            If Trim(Me.lblCompassIncline.Text) <> "" Then lblCompassIncline.Text = Format(CDbl(lblCompassIncline.Text) * angleUnit, "0.00")
            If Trim(Me.lblCompassDip.Text) <> "" Then lblCompassDip.Text = Format(CDbl(lblCompassDip.Text) * angleUnit, "0.00")

            If Trim(Me.lblMixDataAnglePNow.Text) <> "" Then lblMixDataAnglePNow.Text = Format(CDbl(Me.lblMixDataAnglePNow.Text) * angleUnit, "0.00")
            If Trim(Me.lblMixDataAngleRNow.Text) <> "" Then lblMixDataAngleRNow.Text = Format(CDbl(Me.lblMixDataAngleRNow.Text) * angleUnit, "0.00")
            If Trim(Me.lblMixDataHeading.Text) <> "" Then lblMixDataHeading.Text = Format(CDbl(Me.lblMixDataHeading.Text) * angleUnit, "0.00")
        Else
            ' About 182.04 counts per degree; the "0" format rounds the result to a whole count.
            angleUnit = 65536 / 360.0!
            If Trim(Me.lblNormTiltAnglePNow.Text) <> "" Then lblNormTiltAnglePNow.Text = Format(CDbl(lblNormTiltAnglePNow.Text) * angleUnit, "0")
            If Trim(Me.lblNormTiltAngleRNow.Text) <> "" Then lblNormTiltAngleRNow.Text = Format(CDbl(lblNormTiltAngleRNow.Text) * angleUnit, "0")
            If Trim(Me.lblNormTiltAngleHNow.Text) <> "" Then lblNormTiltAngleHNow.Text = Format(CDbl(lblNormTiltAngleHNow.Text) * angleUnit, "0")

            If Trim(Me.lblNormMagAngleP.Text) <> "" Then lblNormMagAngleP.Text = Format(CDbl(lblNormMagAngleP.Text) * angleUnit, "0")
            If Trim(Me.lblNormMagAngleR.Text) <> "" Then lblNormMagAngleR.Text = Format(CDbl(lblNormMagAngleR.Text) * angleUnit, "0")
            If Trim(Me.lblNormMagAngleH.Text) <> "" Then lblNormMagAngleH.Text = Format(CDbl(lblNormMagAngleH.Text) * angleUnit, "0")

            If Trim(Me.lblCompassHeading.Text) <> "" Then lblCompassHeading.Text = Format(CDbl(lblCompassHeading.Text) * angleUnit, "0")
            If Trim(Me.lblCompassPitch.Text) <> "" Then lblCompassPitch.Text = Format(CDbl(lblCompassPitch.Text) * angleUnit, "0")
            If Trim(Me.lblCompassRoll.Text) <> "" Then lblCompassRoll.Text = Format(CDbl(lblCompassRoll.Text) * angleUnit, "0")
            If Trim(Me.lblCompassIncline.Text) <> "" Then lblCompassIncline.Text = Format(CDbl(lblCompassIncline.Text) * angleUnit, "0")
            If Trim(Me.lblCompassDip.Text) <> "" Then lblCompassDip.Text = Format(CDbl(lblCompassDip.Text) * angleUnit, "0")

            If Trim(Me.lblMixDataAnglePNow.Text) <> "" Then lblMixDataAnglePNow.Text = Format(CDbl(Me.lblMixDataAnglePNow.Text) * angleUnit, "0")
            If Trim(Me.lblMixDataAngleRNow.Text) <> "" Then lblMixDataAngleRNow.Text = Format(CDbl(Me.lblMixDataAngleRNow.Text) * angleUnit, "0")
            If Trim(Me.lblMixDataHeading.Text) <> "" Then lblMixDataHeading.Text = Format(CDbl(Me.lblMixDataHeading.Text) * angleUnit, "0")
        End If

        ' The choice is stored as "1" or "0" in the BNRAnglesInDegrees node, and the whole XML
        ' file is written to pubXmlFileName on every toggle.
        If pubBNRAnglesInDegrees Then
            setting = "1"
        Else
            setting = "0"
        End If
        pubXmlApplicationNode("BNRAnglesInDegrees").InnerText = setting
        pubXmlFile.Save(pubXmlFileName)

    End Sub

    ''' <summary>
    ''' Tag holds the value last applied, compared through CInt, where True is -1 and False is 0.
    ''' When Tag is blank, tmp is set to the opposite of the current state, so the box always counts
    ''' as changed.
    ''' </summary>
    Private Sub chkNormMag_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNormMag.Click
        Dim tmp As Integer
        ' The status message is cleared and focus taken before the pubSkipClick check, so both
        ' happen even on a skipped click.
        mdiMain.SetMessage(False, "")
        Focus()
        If pubSkipClick Then Exit Sub

        If Trim(chkNormMag.Tag) = "" Then
            tmp = CInt(Not chkNormMag.Checked)
        Else
            tmp = CInt(chkNormMag.Tag)
        End If
        ' A differing value turns the box blue and enables btnApply. A matching value turns it
        ' navy and leaves btnApply to IsDirty(), so other pending edits keep Apply enabled.
        If CInt(chkNormMag.Checked) <> tmp Then
            If chkNormMag.ForeColor <> Color.Blue Then chkNormMag.ForeColor = Color.Blue
            btnApply.Enabled = True
        Else
            If chkNormMag.ForeColor <> Color.Navy Then chkNormMag.ForeColor = Color.Navy
            btnApply.Enabled = IsDirty()
        End If
    End Sub

    ''' <summary>
    ''' Same Tag comparison and colouring as chkNormMag_Click, applied to chkIMU.
    ''' </summary>
    Private Sub chkIMU_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIMU.Click
        Dim tmp As Integer
        mdiMain.SetMessage(False, "")
        Focus()
        If pubSkipClick Then Exit Sub

        If Trim(chkIMU.Tag) = "" Then
            tmp = CInt(Not chkIMU.Checked)
        Else
            tmp = CInt(chkIMU.Tag)
        End If
        If CInt(chkIMU.Checked) <> tmp Then
            If chkIMU.ForeColor <> Color.Blue Then chkIMU.ForeColor = Color.Blue
            btnApply.Enabled = True
        Else
            If chkIMU.ForeColor <> Color.Navy Then chkIMU.ForeColor = Color.Navy
            btnApply.Enabled = IsDirty()
        End If
    End Sub

    ''' <summary>
    ''' Same Tag comparison and colouring as chkNormMag_Click, applied to chkRawMag.
    ''' </summary>
    Private Sub chkRawMag_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRawMag.Click
        Dim tmp As Integer
        mdiMain.SetMessage(False, "")
        Focus()
        If pubSkipClick Then Exit Sub

        If Trim(chkRawMag.Tag) = "" Then
            tmp = CInt(Not chkRawMag.Checked)
        Else
            tmp = CInt(chkRawMag.Tag)
        End If
        If CInt(chkRawMag.Checked) <> tmp Then
            If chkRawMag.ForeColor <> Color.Blue Then chkRawMag.ForeColor = Color.Blue
            btnApply.Enabled = True
        Else
            If chkRawMag.ForeColor <> Color.Navy Then chkRawMag.ForeColor = Color.Navy
            btnApply.Enabled = IsDirty()
        End If
    End Sub

    ''' <summary>
    ''' On Error Resume Next makes a failing label write skip to the next statement instead of
    ''' stopping the update.
    ''' </summary>
    Public Sub ShowMixData(ByVal eTiltXNow As Long, ByVal AccelX As Long, ByVal GyroXNow As Long, ByVal GyroP As Long, ByVal AngleP As Long, ByVal eTiltYNow As Long, ByVal AccelY As Long, ByVal GyroYNow As Long, ByVal GyroR As Long, ByVal AngleR As Long, ByVal eTiltY As Long, ByVal AccelZ As Long, ByVal GyroZNow As Long, ByVal GyroH As Long, ByVal AngleH As Long, ByVal StatusFlags As Long, ByVal TimeRcvd As Date)
        On Error Resume Next
        ' Called from a non-UI thread, the method queues the same call with the same arguments on
        ' the form's thread and returns without waiting. The queued call then finds InvokeRequired
        ' false and takes the Else branch.
        If Me.InvokeRequired Then
            Dim d As New MixDataDelegate(AddressOf ShowMixData)
            ' The array order must match the parameter order, because BeginInvoke passes the
            ' elements positionally to MixDataDelegate.
            Me.BeginInvoke(d, New Object() {eTiltXNow, AccelX, GyroXNow, GyroP, AngleP, eTiltYNow, AccelY, GyroYNow, GyroR, AngleR, eTiltY, AccelZ, GyroZNow, GyroH, AngleH, StatusFlags, TimeRcvd})
        Else
            Dim angleUnit As Single

            lblMixDataeTiltXNow.Text = eTiltXNow
            lblMixDataAccelX.Text = AccelX
            lblMixDataGyroXNow.Text = GyroXNow
            lblMixDataGyroP.Text = GyroP
            ' Only AngleP, AngleR and AngleH are converted; the tilt, accel, gyro and status
            ' values always show raw. Example: AngleP 32768 × 360 / 65536 = 180.00.
            angleUnit = 360.0! / 65536
            If pubBNRAnglesInDegrees Then
                lblMixDataAnglePNow.Text = Format(AngleP * angleUnit, "0.00")
            Else
                lblMixDataAnglePNow.Text = AngleP
            End If

            lblMixDataeTiltYNow.Text = eTiltYNow
            lblMixDataAccelY.Text = AccelY
            lblMixDataGyroYNow.Text = GyroYNow
            lblMixDataGyroR.Text = GyroR
            If pubBNRAnglesInDegrees Then
                lblMixDataAngleRNow.Text = Format(AngleR * angleUnit, "0.00")
            Else
                lblMixDataAngleRNow.Text = AngleR
            End If

            lblMixDataAngleR.Text = eTiltY
            lblMixDataAccelZ.Text = AccelZ
            lblMixDataGyroZNow.Text = GyroZNow
            lblMixDataGyroZ.Text = GyroH
            If pubBNRAnglesInDegrees Then
                lblMixDataHeading.Text = Format(AngleH * angleUnit, "0.00")
            Else
                lblMixDataHeading.Text = AngleH
            End If

            lblMixDataStatusFlags.Text = StatusFlags
        End If
        ' DoEvents runs on both paths, including on the worker thread right after queuing the
        ' call.
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Uses the same thread hand-off as ShowMixData, with CompassDelegate and the same positional
    ''' argument order.
    ''' </summary>
    Public Sub ShowCompass(ByVal Heading As Long, ByVal Pitch As Long, ByVal Roll As Long, ByVal Incline As Long, ByVal Dip As Long, ByVal MagH As Long, ByVal MagTotal As Long, ByVal AccelTotal As Long, ByVal Input_mV As Long, ByVal AmbientTemp As Long, ByVal GyroP As Long, ByVal GyroR As Long, ByVal GyroH As Long, ByVal TimeRcvd As Date)
        On Error Resume Next
        If Me.InvokeRequired Then
            Dim d As New CompassDelegate(AddressOf ShowCompass)
            Me.BeginInvoke(d, New Object() {Heading, Pitch, Roll, Incline, Dip, MagH, MagTotal, AccelTotal, Input_mV, AmbientTemp, GyroP, GyroR, GyroH, TimeRcvd})
        Else
            Dim angleUnit As Single

            ' Heading, Pitch, Roll, Incline and Dip follow the degrees flag. The magnetic and
            ' accel totals, input voltage, temperature and gyro values are shown as received.
            angleUnit = 360.0! / 65536
            If pubBNRAnglesInDegrees Then
                lblCompassHeading.Text = Format(Heading * angleUnit, "0.00")
                lblCompassPitch.Text = Format(Pitch * angleUnit, "0.00")
                lblCompassRoll.Text = Format(Roll * angleUnit, "0.00")
                lblCompassIncline.Text = Format(Incline * angleUnit, "0.00")
                lblCompassDip.Text = Format(Dip * angleUnit, "0.00")
            Else
                lblCompassHeading.Text = Heading
                lblCompassPitch.Text = Pitch
                lblCompassRoll.Text = Roll
                lblCompassIncline.Text = Incline
                lblCompassDip.Text = Dip
            End If
            lblCompassMagH.Text = MagH
            lblCompassMagTotal.Text = MagTotal
            lblCompassAccelTotal.Text = AccelTotal
            lblCompassInput_mV.Text = Input_mV
            ' AmbientTemp is a whole number, so rounding to one decimal leaves its value
            ' unchanged.
            lblCompassAmbientTemp.Text = Math.Round(AmbientTemp, 1)
            lblCompassGyroP.Text = GyroP
            lblCompassGyroR.Text = GyroR
            lblCompassGyroH.Text = GyroH
        End If
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Fields are read from pubCompass.mBNR at call time, so a shown update carries whatever the
    ''' shared record holds at that moment.
    ''' </summary>
    Public Sub LocalCompassDataHandler(ByVal iPort As Short)
        ' this routine handles data from the embedded compass only
        On Error Resume Next
        ' Above a BNRRate of 120, gCntrCompass thins the display to every second call: 1 skips, 2
        ' shows and resets to 0. At lower rates every call shows and gCntrCompass is never reset.
        gCntrCompass += 1
        ' Example at BNRRate 200: calls 1, 2, 3 and 4 give counter values 1, 2 (show and reset), 1
        ' and 2 (show and reset), so half the packets reach the screen.
        If pubUnits.BNRRate > 120 Then
            If gCntrCompass > 1 Then
                gCntrCompass = 0
                ShowCompass(pubCompass.mBNR.heading, pubCompass.mBNR.pitch, pubCompass.mBNR.roll, pubCompass.mBNR.incline, pubCompass.mBNR.dip, _
                    pubCompass.mBNR.magH, pubCompass.mBNR.magTotal, pubCompass.mBNR.accelTotal, pubCompass.mBNR.input_mV, pubCompass.mBNR.ambientTemp, _
                    pubCompass.mBNR.gyroP, pubCompass.mBNR.gyroR, pubCompass.mBNR.gyroH, pubCompass.mBNR.timeRcvd)
            End If
        Else
            ' At a BNRRate of 120 or below, each call refreshes the compass labels.
            ShowCompass(pubCompass.mBNR.heading, pubCompass.mBNR.pitch, pubCompass.mBNR.roll, pubCompass.mBNR.incline, pubCompass.mBNR.dip, _
                    pubCompass.mBNR.magH, pubCompass.mBNR.magTotal, pubCompass.mBNR.accelTotal, pubCompass.mBNR.input_mV, pubCompass.mBNR.ambientTemp, _
                    pubCompass.mBNR.gyroP, pubCompass.mBNR.gyroR, pubCompass.mBNR.gyroH, pubCompass.mBNR.timeRcvd)
        End If
    End Sub

    ''' <summary>
    ''' Uses the same thread hand-off as ShowMixData, with NormMagDelegate. The six magnetic
    ''' components always show raw; only the three angles follow the degrees flag.
    ''' </summary>
    Public Sub ShowNormMag(ByVal MagX As Long, ByVal MagY As Long, ByVal MagZ As Long, ByVal MagN As Long, ByVal MagE As Long, ByVal MagV As Long, ByVal AngleP As Long, ByVal AngleR As Long, ByVal AngleH As Long, ByVal TimeRcvd As Date)
        On Error Resume Next
        If Me.InvokeRequired Then
            Dim d As New NormMagDelegate(AddressOf ShowNormMag)
            Me.BeginInvoke(d, New Object() {MagX, MagY, MagZ, MagN, MagE, MagV, AngleP, AngleR, AngleH, TimeRcvd})
        Else
            Dim angleUnit As Single

            lblNormMagX.Text = MagX
            lblNormMagY.Text = MagY
            lblNormMagZ.Text = MagZ
            lblNormMagN.Text = MagN
            lblNormMagE.Text = MagE
            lblNormMagV.Text = MagV

            angleUnit = 360.0! / 65536
            If pubBNRAnglesInDegrees Then
                lblNormMagAngleP.Text = Format(AngleP * angleUnit, "0.00")
                lblNormMagAngleR.Text = Format(AngleR * angleUnit, "0.00")
                lblNormMagAngleH.Text = Format(AngleH * angleUnit, "0.00")
            Else
                lblNormMagAngleP.Text = AngleP
                lblNormMagAngleR.Text = AngleR
                lblNormMagAngleH.Text = AngleH
            End If
        End If
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Reads the magnetic components and angles from the shared pubCompass.mBNR record and passes
    ''' them to ShowNormMag.
    ''' </summary>
    Public Sub LocalNormMagDataHandler(ByVal iPort As Short)
        ' here for the embedded compass only
        On Error Resume Next
        ' gCntrNormMag is kept apart from gCntrCompass, so the compass and normalised-magnetic
        ' streams are thinned independently: 1 skips, 2 shows and resets to 0.
        gCntrNormMag += 1
        ' Thins updates the same way as LocalCompassDataHandler: above BNRRate 120, only every
        ' second call reaches ShowNormMag.
        If pubUnits.BNRRate > 120 Then
            If gCntrNormMag > 1 Then
                gCntrNormMag = 0
                ShowNormMag(pubCompass.mBNR.magX, pubCompass.mBNR.magY, pubCompass.mBNR.magZ, pubCompass.mBNR.magN, pubCompass.mBNR.magE, pubCompass.mBNR.magV, _
                pubCompass.mBNR.angleP, pubCompass.mBNR.angleR, pubCompass.mBNR.angleH, pubCompass.mBNR.timeRcvd)

            End If
        Else
            ' At a BNRRate of 120 or below, each call refreshes the normalised-magnetic labels.
            ShowNormMag(pubCompass.mBNR.magX, pubCompass.mBNR.magY, pubCompass.mBNR.magZ, pubCompass.mBNR.magN, pubCompass.mBNR.magE, pubCompass.mBNR.magV, _
           pubCompass.mBNR.angleP, pubCompass.mBNR.angleR, pubCompass.mBNR.angleH, pubCompass.mBNR.timeRcvd)
        End If

    End Sub

End Class
