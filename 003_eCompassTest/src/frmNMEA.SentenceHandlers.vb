' Shows the latest compass sentence data, held in the shared pubCompass record, in this form's
' labels, with one handler and one display routine per sentence type (CCD, HDG, HDT, HTM, NCD,
' RCD, XDR). Each LocalXXXHandler reads its pubCompass sub-record and passes it to the matching
' Show routine. When that sentence's rate in pubUnits is above 120, the handler passes on only
' every second call. A Show routine called off the UI thread re-queues itself on the form's thread
' through BeginInvoke with the same arguments and does the label writes there. Angle formatting
' depends on pubUnits.AnglesX10, Radix and Angles, and the label click handlers clear the main
' window's message and return focus to the form.
Partial Public Class frmNMEA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clicking any NCD caption or value label clears the main window's status message and takes
    ''' focus back to the form, so a stray click leaves no stale message; each handler down to
    ''' lblNCDHeading_Click does exactly this.
    ''' </summary>
    Private Sub lblLabelNCDUpdateRate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelNCDUpdateRate.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblNCDUpdateRate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNCDUpdateRate.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelNCDTanP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelNCDTanP.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblNCDTanP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNCDTanP.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblNCDTanR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNCDTanR.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelNCDMagN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelNCDMagN.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblNCDMagN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNCDMagN.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelNCDMagE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelNCDMagE.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblNCDMagE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNCDMagE.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelNCDMagH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelNCDMagH.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblNCDMagH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNCDMagH.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelNCDMagV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelNCDMagV.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblNCDMagV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNCDMagV.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelNCDHeading_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelNCDHeading.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblNCDHeading_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNCDHeading.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Passes the current pubCompass.mCCD values to ShowCCD and thins the updates when the CCD rate
    ''' is high; iPort is accepted but the values always come from the one shared record.
    ''' </summary>
    Public Sub LocalCCDHandler(ByVal iPort As Short)
        ' Static, so the count survives between calls; it belongs to this handler alone and is
        ' shared by calls for every port.
        Static nCount As Integer
        ' Any runtime error skips the failing statement and carries on, so a display failure never
        ' propagates back to the code that parsed the sentence.
        On Error Resume Next
        nCount += 1
        ' Above 120 only every second call is shown: with CCDRate 200, call 1 leaves nCount at 1
        ' and is skipped, call 2 makes it 2, resets it to 0 and displays. At 120 or below, nCount
        ' is never reset, so after the rate is raised the very next call displays.
        If pubUnits.CCDRate > 120 Then
            If nCount > 1 Then
                nCount = 0

                ShowCCD(pubCompass.mCCD.tanP, pubCompass.mCCD.tanR, pubCompass.mCCD.magX, pubCompass.mCCD.magY, pubCompass.mCCD.magZ, pubCompass.mCCD.magTotal, pubCompass.mCCD.noHeading, pubCompass.mCCD.heading, pubCompass.mCCD.timeRcvd)
            End If
        Else
            ShowCCD(pubCompass.mCCD.tanP, pubCompass.mCCD.tanR, pubCompass.mCCD.magX, pubCompass.mCCD.magY, pubCompass.mCCD.magZ, pubCompass.mCCD.magTotal, pubCompass.mCCD.noHeading, pubCompass.mCCD.heading, pubCompass.mCCD.timeRcvd)
        End If

    End Sub

    ''' <summary>
    ''' Same every-second-call thinning as LocalCCDHandler, keyed on pubUnits.HDGRate with its own
    ''' static counter, feeding ShowHDG from pubCompass.mHDG.
    ''' </summary>
    Public Sub LocalHDGHandler(ByVal iPort As Short)
        Static nCount As Integer
        On Error Resume Next
        nCount += 1
        If pubUnits.HDGRate > 120 Then
            If nCount > 1 Then
                nCount = 0

                ShowHDG(pubCompass.mHDG.deviation, pubCompass.mHDG.deviationDir, pubCompass.mHDG.variation, pubCompass.mHDG.variationDir, pubCompass.mHDG.noHeading, pubCompass.mHDG.heading, pubCompass.mHDG.timeRcvd)
            End If
        Else
            ShowHDG(pubCompass.mHDG.deviation, pubCompass.mHDG.deviationDir, pubCompass.mHDG.variation, pubCompass.mHDG.variationDir, pubCompass.mHDG.noHeading, pubCompass.mHDG.heading, pubCompass.mHDG.timeRcvd)
        End If

    End Sub

    ''' <summary>
    ''' Same thinning, keyed on pubUnits.HDTRate with a separate counter, feeding ShowHDT from
    ''' pubCompass.mHDT.
    ''' </summary>
    Public Sub LocalHDTHandler(ByVal iPort As Short)
        Static nCount As Integer
        On Error Resume Next
        nCount += 1
        If pubUnits.HDTRate > 120 Then
            If nCount > 1 Then
                nCount = 0

                ShowHDT(pubCompass.mHDT.noHeading, pubCompass.mHDT.heading, pubCompass.mHDT.timeRcvd)
            End If
        Else
            ShowHDT(pubCompass.mHDT.noHeading, pubCompass.mHDT.heading, pubCompass.mHDT.timeRcvd)
        End If

    End Sub

    ''' <summary>
    ''' Same thinning, keyed on pubUnits.HTMRate with a separate counter; the heading status field
    ''' is passed as the MagStatus argument of ShowHTM.
    ''' </summary>
    Public Sub LocalHTMHandler(ByVal iPort As Short)
        Static nCount As Integer
        On Error Resume Next
        nCount += 1
        If pubUnits.HTMRate > 120 Then
            If nCount > 1 Then
                nCount = 0

                ShowHTM(pubCompass.mHTM.pitch, pubCompass.mHTM.pitchStatus, pubCompass.mHTM.roll, pubCompass.mHTM.rollStatus, pubCompass.mHTM.dipAngle, pubCompass.mHTM.magH, pubCompass.mHTM.headingStatus, pubCompass.mHTM.heading, pubCompass.mHTM.timeRcvd)
            End If
        Else
            ShowHTM(pubCompass.mHTM.pitch, pubCompass.mHTM.pitchStatus, pubCompass.mHTM.roll, pubCompass.mHTM.rollStatus, pubCompass.mHTM.dipAngle, pubCompass.mHTM.magH, pubCompass.mHTM.headingStatus, pubCompass.mHTM.heading, pubCompass.mHTM.timeRcvd)
        End If

    End Sub

    ''' <summary>
    ''' Same thinning, keyed on pubUnits.NCDRate with a separate counter, feeding ShowNCD from
    ''' pubCompass.mNCD.
    ''' </summary>
    Public Sub LocalNCDHandler(ByVal iPort As Short)
        Static nCount As Integer
        On Error Resume Next
        nCount += 1
        If pubUnits.NCDRate > 120 Then
            If nCount > 1 Then
                nCount = 0

                ShowNCD(pubCompass.mNCD.tanP, pubCompass.mNCD.tanR, pubCompass.mNCD.magN, pubCompass.mNCD.magE, pubCompass.mNCD.magH, pubCompass.mNCD.magV, pubCompass.mNCD.noHeading, pubCompass.mNCD.heading, pubCompass.mNCD.timeRcvd)
            End If
        Else
            ShowNCD(pubCompass.mNCD.tanP, pubCompass.mNCD.tanR, pubCompass.mNCD.magN, pubCompass.mNCD.magE, pubCompass.mNCD.magH, pubCompass.mNCD.magV, pubCompass.mNCD.noHeading, pubCompass.mNCD.heading, pubCompass.mNCD.timeRcvd)
        End If

    End Sub

    ''' <summary>
    ''' Same thinning, keyed on pubUnits.RCDRate with a separate counter, feeding ShowRCD from
    ''' pubCompass.mRCD.
    ''' </summary>
    Public Sub LocalRCDHandler(ByVal iPort As Short)
        Static nCount As Integer
        On Error Resume Next
        nCount += 1
        If pubUnits.RCDRate > 120 Then
            If nCount > 1 Then
                nCount = 0

                ShowRCD(pubCompass.mRCD.tiltAp, pubCompass.mRCD.tiltAm, pubCompass.mRCD.tiltBp, pubCompass.mRCD.tiltBm, pubCompass.mRCD.magA, pubCompass.mRCD.magB, pubCompass.mRCD.magC, pubCompass.mRCD.magAsr, pubCompass.mRCD.magBsr, pubCompass.mRCD.magCsr, pubCompass.mRCD.timeRcvd)
            End If
        Else
            ShowRCD(pubCompass.mRCD.tiltAp, pubCompass.mRCD.tiltAm, pubCompass.mRCD.tiltBp, pubCompass.mRCD.tiltBm, pubCompass.mRCD.magA, pubCompass.mRCD.magB, pubCompass.mRCD.magC, pubCompass.mRCD.magAsr, pubCompass.mRCD.magBsr, pubCompass.mRCD.magCsr, pubCompass.mRCD.timeRcvd)
        End If

    End Sub

    ''' <summary>
    ''' Same thinning, keyed on pubUnits.XDRRate with a separate counter; the has-flags travel with
    ''' the values so ShowXDR receives them together.
    ''' </summary>
    Public Sub LocalXDRHandler(ByVal iPort As Short)
        Static nCount As Integer
        On Error Resume Next
        nCount += 1
        If pubUnits.XDRRate > 120 Then
            If nCount > 1 Then
                nCount = 0

                ShowXDR(pubCompass.mXDR.pitch, pubCompass.mXDR.roll, pubCompass.mXDR.magX, pubCompass.mXDR.magY, pubCompass.mXDR.magZ, pubCompass.mXDR.hasPitch, pubCompass.mXDR.hasRoll, pubCompass.mXDR.hasMagX, pubCompass.mXDR.hasMagY, pubCompass.mXDR.hasMagZ, pubCompass.mXDR.timeRcvd)
            End If
        Else
            ShowXDR(pubCompass.mXDR.pitch, pubCompass.mXDR.roll, pubCompass.mXDR.magX, pubCompass.mXDR.magY, pubCompass.mXDR.magZ, pubCompass.mXDR.hasPitch, pubCompass.mXDR.hasRoll, pubCompass.mXDR.hasMagX, pubCompass.mXDR.hasMagY, pubCompass.mXDR.hasMagZ, pubCompass.mXDR.timeRcvd)
        End If

    End Sub

    ''' <summary>
    ''' Writes the CCD fields to their labels; safe to call from any thread because it marshals
    ''' itself onto the form's thread first.
    ''' </summary>
    Public Sub ShowCCD(ByVal TanP As Integer, ByVal TanR As Integer, ByVal MagX As Integer, ByVal MagY As Integer, ByVal MagZ As Integer, ByVal MagT As Integer, ByVal NoHeading As Integer, ByVal Heading As Single, ByVal TimeRcvd As Date)
        On Error Resume Next

        'We must check if this function is called from another thread. The gui can only be painted from the user thread, not otherwise
        If Me.InvokeRequired Then
            'Instead of painting the gui directly, we must use a delegate to call ourself un painting mode
            Dim del As New CCDDelegate(AddressOf ShowCCD)
            ' BeginInvoke queues the call and returns at once; the object array must match
            ' CCDDelegate's parameter order, and on the UI thread InvokeRequired is false, so the
            ' second entry takes the Else branch.
            Me.BeginInvoke(del, New Object() {TanP, TanR, MagX, MagY, MagZ, MagT, NoHeading, Heading, TimeRcvd})
        Else



            ' Raw integer fields are shown as plain numbers with no unit scaling.
            lblCCDTanP.Text = CStr(TanP)
            lblCCDTanR.Text = CStr(TanR)
            lblCCDMagX.Text = CStr(MagX)
            lblCCDMagY.Text = CStr(MagY)
            lblCCDMagZ.Text = CStr(MagZ)
            lblCCDMagTotal.Text = CStr(MagT)
            ' NoHeading is an Integer tested as a condition, so any nonzero value blanks the
            ' heading label instead of showing a stale or invalid heading.
            If NoHeading Then
                lblCCDHeading.Text = ""
            Else
                ' One decimal place is forced only when tenths mode, decimal radix and degrees all
                ' hold: Heading 90 shows as "90.0", 123.45 as "123.5".
                If pubUnits.AnglesX10 And pubUnits.Radix = RADIX_DECIMAL And pubUnits.Angles = ANGLES_DEGREES Then
                    lblCCDHeading.Text = Format(Heading, "0.0")
                ElseIf pubUnits.Angles = ANGLES_16BIT And Heading < 0 Then   'not real physically possible...
                    ' In 16-bit angle units a negative value is wrapped into the unsigned range:
                    ' -1 shows as 65535, -16384 as 49152.
                    lblCCDHeading.Text = CStr(Heading + 65536)
                Else
                    lblCCDHeading.Text = CStr(Heading)
                End If
            End If
        End If
        ' Runs on both paths; on the UI thread it lets pending messages, including repaints of the
        ' new label text, be processed before returning.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Writes heading, magnetic deviation and variation with their direction strings, using the
    ''' same thread hand-off as ShowCCD.
    ''' </summary>
    Public Sub ShowHDG(ByVal Deviation As Single, ByVal DeviationDir As String, ByVal Variation As Single, ByVal VariationDir As String, ByVal NoHeading As Integer, ByVal Heading As Single, ByVal TimeRcvd As Date)
        On Error Resume Next
        'We must check if this function is called from another thread. The gui can only be painted from the user thread, not otherwise
        If Me.InvokeRequired Then
            'Instead of painting the gui directly, we must use a delegate to call ourself un painting mode
            Dim del As New HDGDelegate(AddressOf ShowHDG)
            Me.BeginInvoke(del, New Object() {Deviation, DeviationDir, Variation, VariationDir, NoHeading, Heading, TimeRcvd})
        Else
            ' Same blank-on-NoHeading and heading formatting rules as ShowCCD, including the
            ' 16-bit wraparound.
            If NoHeading Then
                lblHDGHeading.Text = ""
            Else
                If pubUnits.AnglesX10 And pubUnits.Radix = RADIX_DECIMAL And pubUnits.Angles = ANGLES_DEGREES Then
                    lblHDGHeading.Text = Format(Heading, "0.0")
                ElseIf pubUnits.Angles = ANGLES_16BIT And Heading < 0 Then   'not real physically possible...
                    lblHDGHeading.Text = CStr(Heading + 65536)
                Else
                    lblHDGHeading.Text = CStr(Heading)
                End If
            End If
            ' Deviation is shown as a magnitude only, with no 16-bit wraparound, and the sign is
            ' left to the direction label: -3.5 shows as "3.5" in tenths mode.
            If pubUnits.AnglesX10 And pubUnits.Radix = RADIX_DECIMAL And pubUnits.Angles = ANGLES_DEGREES Then
                lblHDGDeviation.Text = Format(System.Math.Abs(Deviation), "0.0")
            Else
                lblHDGDeviation.Text = CStr(System.Math.Abs(Deviation))
            End If

            ' The direction string is copied as received, with no validation.
            lblHDGDevDirection.Text = DeviationDir
            ' Variation follows the same magnitude-only rule, with its direction in
            ' lblHDGVarDirection.
            If pubUnits.AnglesX10 And pubUnits.Radix = RADIX_DECIMAL And pubUnits.Angles = ANGLES_DEGREES Then
                lblHDGVariation.Text = Format(System.Math.Abs(Variation), "0.0")
            Else
                lblHDGVariation.Text = CStr(System.Math.Abs(Variation))
            End If

            lblHDGVarDirection.Text = VariationDir
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Shows only the true heading; the thread hand-off and formatting match ShowCCD.
    ''' </summary>
    Public Sub ShowHDT(ByVal NoHeading As Integer, ByVal Heading As Single, ByVal TimeRcvd As Date)
        On Error Resume Next
        'We must check if this function is called from another thread. The gui can only be painted from the user thread, not otherwise
        If Me.InvokeRequired Then
            'Instead of painting the gui directly, we must use a delegate to call ourself un painting mode
            Dim del As New HDTDelegate(AddressOf ShowHDT)
            Me.BeginInvoke(del, New Object() {NoHeading, Heading, TimeRcvd})
        Else

            ' A nonzero NoHeading blanks the label; otherwise the same three formatting cases
            ' apply.
            If NoHeading Then
                lblHDTHeading.Text = ""
            Else
                If pubUnits.AnglesX10 And pubUnits.Radix = RADIX_DECIMAL And pubUnits.Angles = ANGLES_DEGREES Then
                    lblHDTHeading.Text = Format(Heading, "0.0")
                ElseIf pubUnits.Angles = ANGLES_16BIT And Heading < 0 Then   'not real physically possible...
                    lblHDTHeading.Text = CStr(Heading + 65536)
                Else
                    lblHDTHeading.Text = CStr(Heading)
                End If
            End If
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Writes heading, pitch and roll, each gated by its own status character, plus dip and
    ''' horizontal field strength; the thread hand-off matches the other Show routines.
    ''' </summary>
    Public Sub ShowHTM(ByVal Pitch As Single, ByVal PitchStatus As String, ByVal Roll As Single, ByVal RollStatus As String, ByVal Dip As Single, ByVal MagH As Integer, ByVal MagStatus As String, ByVal Heading As Single, ByVal TimeRcvd As Date)
        On Error Resume Next
        'We must check if this function is called from another thread. The gui can only be painted from the user thread, not otherwise
        If Me.InvokeRequired Then
            'Instead of painting the gui directly, we must use a delegate to call ourself un painting mode
            Dim del As New HTMDelegate(AddressOf ShowHTM)
            Me.BeginInvoke(del, New Object() {Pitch, PitchStatus, Roll, RollStatus, Dip, MagH, MagStatus, Heading, TimeRcvd})
        Else

            ' Asc takes the code of the status string's first character. The heading is shown only
            ' for codes 77-79 or 109-111 (M, N or O in either case); any other status blanks it.
            Select Case Asc(MagStatus)
                Case 77, 78, 79, 109, 110, 111
                    If pubUnits.AnglesX10 And pubUnits.Radix = RADIX_DECIMAL And pubUnits.Angles = ANGLES_DEGREES Then
                        lblHTMHeading.Text = Format(Heading, "0.0")
                    ElseIf pubUnits.Angles = ANGLES_16BIT And Heading < 0 Then   'not real physically possible...
                        lblHTMHeading.Text = CStr(Heading + 65536)
                    Else
                        lblHTMHeading.Text = CStr(Heading)
                    End If
                Case Else
                    lblHTMHeading.Text = ""
            End Select
            ' The status text is always shown, even when the value beside it is blanked.
            lblHTMHeadStatus.Text = MagStatus

            ' Pitch uses the same status gate as the heading, but has no 16-bit wraparound, only
            ' the tenths-mode formatting.
            Select Case Asc(PitchStatus)
                Case 77, 78, 79, 109, 110, 111
                    If pubUnits.AnglesX10 And pubUnits.Radix = RADIX_DECIMAL And pubUnits.Angles = ANGLES_DEGREES Then
                        lblHTMPitch.Text = Format(Pitch, "0.0")
                    Else
                        lblHTMPitch.Text = CStr(Pitch)
                    End If
                Case Else
                    lblHTMPitch.Text = ""
            End Select
            lblHTMPitchStatus.Text = PitchStatus

            ' Roll is gated and formatted exactly like pitch, using its own status character.
            Select Case Asc(RollStatus)
                Case 77, 78, 79, 109, 110, 111
                    If pubUnits.AnglesX10 And pubUnits.Radix = RADIX_DECIMAL And pubUnits.Angles = ANGLES_DEGREES Then
                        lblHTMRoll.Text = Format(Roll, "0.0")
                    Else
                        lblHTMRoll.Text = CStr(Roll)
                    End If
                Case Else
                    lblHTMRoll.Text = ""
            End Select
            lblHTMRollStatus.Text = RollStatus

            ' Dip has no status gate and is always shown, with one decimal in tenths mode.
            If pubUnits.AnglesX10 And pubUnits.Radix = RADIX_DECIMAL And pubUnits.Angles = ANGLES_DEGREES Then
                lblHTMDip.Text = Format(Dip, "0.0")
            Else
                lblHTMDip.Text = CStr(Dip)
            End If
            ' MagH is an integer and is shown without unit formatting.
            lblHTMMagH.Text = CStr(MagH)
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Like ShowCCD, but shows north, east, horizontal and vertical field components instead of
    ''' X/Y/Z and total.
    ''' </summary>
    Public Sub ShowNCD(ByVal TanP As Integer, ByVal TanR As Integer, ByVal MagN As Integer, ByVal MagE As Integer, ByVal MagH As Integer, ByVal MagV As Integer, ByVal NoHeading As Integer, ByVal Heading As Single, ByVal TimeRcvd As Date)
        On Error Resume Next
        'We must check if this function is called from another thread. The gui can only be painted from the user thread, not otherwise
        If Me.InvokeRequired Then
            'Instead of painting the gui directly, we must use a delegate to call ourself un painting mode
            Dim del As New NCDDelegate(AddressOf ShowNCD)
            Me.BeginInvoke(del, New Object() {TanP, TanR, MagN, MagE, MagH, MagV, NoHeading, Heading, TimeRcvd})
        Else

            ' Integer fields are written unchanged; the heading below follows the same NoHeading
            ' and angle-format rules as ShowCCD.
            lblNCDTanP.Text = CStr(TanP)
            lblNCDTanR.Text = CStr(TanR)
            lblNCDMagN.Text = CStr(MagN)
            lblNCDMagE.Text = CStr(MagE)
            lblNCDMagH.Text = CStr(MagH)
            lblNCDMagV.Text = CStr(MagV)
            If NoHeading Then
                lblNCDHeading.Text = ""
            Else
                If pubUnits.AnglesX10 And pubUnits.Radix = RADIX_DECIMAL And pubUnits.Angles = ANGLES_DEGREES Then
                    lblNCDHeading.Text = Format(Heading, "0.0")
                ElseIf pubUnits.Angles = ANGLES_16BIT And Heading < 0 Then   'not real physically possible...
                    lblNCDHeading.Text = CStr(Heading + 65536)
                Else
                    lblNCDHeading.Text = CStr(Heading)
                End If
            End If
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Writes the ten raw RCD integers, then picks caption text to match what those slots carry for
    ''' the current unit type; the thread hand-off matches the other Show routines.
    ''' </summary>
    Public Sub ShowRCD(ByVal TiltAp As Integer, ByVal TiltAm As Integer, ByVal TiltBp As Integer, ByVal TiltBm As Integer, ByVal MagA As Integer, ByVal MagB As Integer, ByVal MagC As Integer, ByVal MagAsr As Integer, ByVal MagBsr As Integer, ByVal MagCsr As Integer, ByVal TimeRcvd As Date)
        On Error Resume Next
        'We must check if this function is called from another thread. The gui can only be painted from the user thread, not otherwise
        If Me.InvokeRequired Then
            'Instead of painting the gui directly, we must use a delegate to call ourself un painting mode
            Dim del As New RCDDelegate(AddressOf ShowRCD)
            Me.BeginInvoke(del, New Object() {TiltAp, TiltAm, TiltBp, TiltBm, MagA, MagB, MagC, MagAsr, MagBsr, MagCsr, TimeRcvd})
        Else

            ' Values are always written into the same ten labels; only the captions beside them
            ' change meaning.
            lblRCDTiltAp.Text = CStr(TiltAp)
            lblRCDTiltAm.Text = CStr(TiltAm)
            lblRCDTiltBp.Text = CStr(TiltBp)
            lblRCDTiltBm.Text = CStr(TiltBm)
            lblRCDMagA.Text = CStr(MagA)
            lblRCDMagB.Text = CStr(MagB)
            lblRCDMagC.Text = CStr(MagC)
            lblRCDMagAsr.Text = CStr(MagAsr)
            lblRCDMagBsr.Text = CStr(MagBsr)
            lblRCDMagCsr.Text = CStr(MagCsr)

            ' Captions depend on pubUnits.IsAV and, for that case, on pubSendTiltRef. Only the
            ' first caption is compared, so the full set is rewritten once when the mode changes
            ' rather than on every sentence.
            If pubUnits.IsAV Then
                If pubSendTiltRef Then
                    ' With the tilt-reference flag set, the slots carry gyro readings,
                    ' temperatures and voltages.
                    If lblLabelRCDTiltAp.Text <> "Raw Gyro A:" Then
                        lblLabelRCDTiltAp.Text = "Raw Gyro A:"
                        lblLabelRCDTiltAm.Text = "Raw Gyro B:"
                        lblLabelRCDTiltBp.Text = "Raw Gyro C:"
                        lblLabelRCDMagA.Text = "Gyro Temp A:"
                        lblLabelRCDMagB.Text = "Gyro Temp B:"
                        lblLabelRCDMagC.Text = "Gyro Temp C:"
                        lblLabelRCDMagAsr.Text = "Input Volts:"
                        lblLabelRCDMagBsr.Text = "Bridge Volts:"
                        lblLabelRCDMagCsr.Text = "Mag Temp Gain:"
                    End If
                Else
                    ' Without the flag, the same slots carry raw accelerometer and magnetometer
                    ' readings and sums.
                    If lblLabelRCDTiltAp.Text <> "Raw Accel A:" Then
                        lblLabelRCDTiltAp.Text = "Raw Accel A:"
                        lblLabelRCDTiltAm.Text = "Raw Accel B:"
                        lblLabelRCDTiltBp.Text = "Raw Accel C:"
                        lblLabelRCDMagA.Text = "Raw Mag A:"
                        lblLabelRCDMagB.Text = "Raw Mag B:"
                        lblLabelRCDMagC.Text = "Raw Mag C:"
                        lblLabelRCDMagAsr.Text = "Sum Mag A:"
                        lblLabelRCDMagBsr.Text = "Sum Mag B:"
                        lblLabelRCDMagCsr.Text = "Sum Mag C:"
                    End If
                End If
                ' Both IsAV caption sets use this slot for the accelerometer temperature, so it is
                ' set outside the change check, on every call.
                lblLabelRCDTiltBm.Text = "Accel Temp:"
            Else
                ' Outside the IsAV case, all ten captions are restored, including TiltBm, which
                ' the IsAV branch had renamed.
                If lblLabelRCDTiltAp.Text <> "Tilt Ap:" Then
                    lblLabelRCDTiltAp.Text = "Tilt Ap:"
                    lblLabelRCDTiltAm.Text = "Tilt Am:"
                    lblLabelRCDTiltBp.Text = "Tilt Bp:"
                    lblLabelRCDTiltBm.Text = "Tilt Bm:"
                    lblLabelRCDMagA.Text = "Mag A:"
                    lblLabelRCDMagB.Text = "Mag B:"
                    lblLabelRCDMagC.Text = "Mag C:"
                    lblLabelRCDMagAsr.Text = "Mag Asr:"
                    lblLabelRCDMagBsr.Text = "Mag Bsr:"
                    lblLabelRCDMagCsr.Text = "Mag Csr:"
                End If
            End If
        End If
        ' Gives the form a chance to repaint the updated values and captions before control
        ' returns to the handler.
        System.Windows.Forms.Application.DoEvents()
    End Sub

End Class
