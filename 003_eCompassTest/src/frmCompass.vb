' Shows live heading, pitch and roll from the compass in a child window of mdiMain, using two
' gauge controls and text labels. On load the form sets its bit in pubForms and reads the HTM
' rate. If that read succeeds it starts timQuery, whose ticks ask pubCompass for an HTM reading,
' and the compass object's raise_HTM event then calls HTMHandler. HTMHandler copies
' pubCompass.mHTM, passes the values to ShowHTM here and to frmNMEA when that form's bit is set,
' and appends a CSV line when HTM recording is on. ShowHTM moves the work onto the UI thread and
' turns each status letter into OK, warning or error colours. Closing stops the timer, unhooks the
' event and clears the pubForms bit, so readings that arrive later are ignored.
Option Explicit On


Public Class frmCompass

    ''' <summary>
    ''' Design size restored by RestoreForm; Width and Height of a form are in pixels.
    ''' </summary>
    Public Const ORIGINAL_HEIGHT = 446
    Public Const ORIGINAL_WIDTH = 602

    ''' <summary>
    ''' Caption put back on the form by timResize_Tick. Declared As Object, so assigning it to
    ''' Me.Text relies on late-bound conversion to String.
    ''' </summary>
    Public FORM_CAPTION As Object = "Attitude Display"

    ''' <summary>
    ''' Count of consecutive failed GetHTM polls. Any successful poll resets it to zero, and once it
    ''' reaches pubMaxConsecCommErrors polling stops.
    ''' </summary>
    Private frmCommErrorCount As Integer = 0


    ''' <summary>
    ''' Puts the form back to its design size and centres it in mdiMain's client area. Integer
    ''' division keeps the position whole: with a client width of 1000, Left becomes (1000 - 602) \
    ''' 2 = 199. For Top, the heights of the menu strip, tool strip and status panel are taken out
    ''' of the client height first, so the form is centred in the space those bars leave.
    ''' </summary>
    Sub RestoreForm()

        Me.Width = ORIGINAL_WIDTH    '' This will reset the form to original size in case its maximized, minimized or modified
        Me.Height = ORIGINAL_HEIGHT
        Me.Left = (mdiMain.ClientSize.Width - ORIGINAL_WIDTH) \ 2 ''Setting at the center of the Parent form
        Me.Top = (mdiMain.ClientSize.Height - mdiMain.MenuStrip.Height - mdiMain.ToolStrip.Height - mdiMain.panStatus.Height - ORIGINAL_HEIGHT) \ 2

    End Sub

    ''' <summary>
    ''' Clears the MDI status message before closing, so the status area is empty when the form goes
    ''' away.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
        Call TheCancelButton()
    End Sub

    ''' <summary>
    ''' Shared close path for the Close button and the Escape key. Closing raises FormClosed, where
    ''' the timer, handlers and menu entry are torn down.
    ''' </summary>
    Sub TheCancelButton()
        Me.Close()
        Exit Sub
    End Sub

    Private Sub frmCompass_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Ticks this form's entry in the Windows menu while it is the active child; Deactivate
        ' unticks it.
        If Not IsNothing(pubMnuItem_Compass) Then pubMnuItem_Compass.Checked = True
    End Sub

    Private Sub frmCompass_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        ' Clicking the form body marks it active in the menu, clears the status message and gives
        ' focus to the form itself.
        pubMnuItem_Compass.Checked = True
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub frmCompass_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        pubMnuItem_Compass.Checked = False
    End Sub

    Private Sub frmCompass_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Stopped first so no further tick can start a GetHTM request while the form is being torn
        ' down.
        timQuery.Enabled = False ''Turn off the timer
        ' Without this, the compass object's event would keep a reference to this closed form and
        ' keep calling HTMHandler on every HTM sentence.
        RemoveHandler pubCompass.NmeaObj.raise_HTM, AddressOf HTMHandler

        RemoveHandler pubMnuItem_Compass.Click, AddressOf MenuClick

        ''Remove the menu item from the windows men.  
        mdiMain.mnuWindows.DropDownItems.Remove(pubMnuItem_Compass)
        ' The second separator stays visible only while more than seven items remain in the
        ' Windows menu.
        mdiMain.mnuWindowsSep2.Visible = (mdiMain.mnuWindows.DropDownItems.Count > 7)

        ' ShowHTM and HTMHandler test this bit, so any HTM event or queued BeginInvoke that
        ' arrives after close is dropped.
        pubForms = pubForms And Not FORM_COMPASS   ''Compass form flag
    End Sub

    Private Sub frmCompass_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        If Not IsNothing(pubMnuItem_Compass) Then pubMnuItem_Compass.Checked = True
    End Sub

    Private Sub frmCompass_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter is swallowed by setting KeyChar to Chr(0), so it has no effect on the form. Escape
        ' is swallowed the same way and then closes the form.
        Select Case e.KeyChar
            Case Chr(System.Windows.Forms.Keys.Enter)  ''<Enter> Key
                e.KeyChar = Chr(0)
                Exit Sub
            Case Chr(System.Windows.Forms.Keys.Escape)  ''<Esc> Key
                e.KeyChar = Chr(0)
                Call TheCancelButton()
                Exit Sub
        End Select
    End Sub

    Private Sub frmCompass_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Double-buffered user painting reduces flicker, since labels and gauges are redrawn on
        ' every reading.
        Me.SetStyle(System.Windows.Forms.ControlStyles.AllPaintingInWmPaint Or _
                    System.Windows.Forms.ControlStyles.UserPaint Or _
                    System.Windows.Forms.ControlStyles.OptimizedDoubleBuffer, True)

        ' Sets this form's bit in pubForms; HTMHandler and ShowHTM update the display only while
        ' it is set.
        pubForms = pubForms Or FORM_COMPASS   ''Compass form flag
        HelpProvider.HelpNamespace = frmHidden.HelpProvider.HelpNamespace  ''Pick up the help file from frmHidden

        lblHeading.Text = ""                                              ''If no HTM data arrives display blanks
        lblLabelHeading.ForeColor = System.Drawing.Color.Navy
        lblHeading.ForeColor = System.Drawing.Color.Navy
        lblHeadingDegree.ForeColor = System.Drawing.Color.Navy
        lblPitch.Text = ""
        lblLabelPitch.ForeColor = System.Drawing.Color.Navy
        lblPitch.ForeColor = System.Drawing.Color.Navy
        lblPitchDegree.ForeColor = System.Drawing.Color.Navy
        lblRoll.Text = ""
        lblLabelRoll.ForeColor = System.Drawing.Color.Navy
        lblRoll.ForeColor = System.Drawing.Color.Navy
        lblRollDegree.ForeColor = System.Drawing.Color.Navy

        lblStopModeWarning.Visible = (pubUnits.OperatingMode = 0)   ''If the operating mode is "STOP" this is a very good thing to know.

        Dim HTMRate As Long
        ' Only the success of this read decides whether SetQueryTimer starts polling. If it fails,
        ' the form still opens but timQuery stays off.
        pubRes = comReadRate(3, "Error reading HTM Rate", HTMRate)     ''Read the current HTM rate.  
        If pubRes Then Call SetQueryTimer()

        frmHidden.HelpProvider.SetHelpKeyword(Me, "Attitude Display")

        ' Hooked last, after the labels are reset and the form bit is set, so the first HTM event
        ' finds the form ready to display it.
        AddHandler pubCompass.NmeaObj.raise_HTM, AddressOf HTMHandler
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Chooses the poll interval for timQuery and turns the timer on. In CD-only mode nothing is
    ''' polled. When OperatingMode is not 1 the interval comes from the strobe counts: with
    ''' StrobeModeCount 10 and StrobeIgnoreCount 1, (11 / 13.75) * 1000 = 800 ms. A result of zero,
    ''' or of 65535 or more, leaves the interval as it already was. In mode 1 the interval is fixed
    ''' at 200 ms.
    ''' </summary>
    Sub SetQueryTimer()
        Dim mRate As Single
        If pubCDOnly Then Exit Sub
        If pubUnits.OperatingMode <> 1 Then
            ''Modified to avoid a "value must be between 0 and 65535" error.  
            ''Handle strobe and post readings as before.  For continuous determine the fastest
            ''possible sample rate based on the current data output rate.  If the data output
            ''rate of the unit is faster than the faster possible rate, what we get is limited 
            ''by the query rate.  

            mRate = (((pubUnits.StrobeModeCount + pubUnits.StrobeIgnoreCount) / 13.75) * 1000)
            ' CInt rounds to the nearest whole millisecond before the range test, sending halves
            ' to the even number.
            mRate = CInt(mRate)
            If mRate > 0 Then
                If mRate < 65535 Then timQuery.Interval = CInt(mRate)
            End If
        Else
            timQuery.Interval = 200
        End If
        timQuery.Enabled = True      ''Turn the timer on
    End Sub

    ''' <summary>
    ''' Polls the compass once per tick. The timer is disabled while GetHTM runs, so no new tick can
    ''' fire until this poll has finished. After pubMaxConsecCommErrors failures in a row, an error
    ''' is reported and the method exits without re-enabling the timer. Polling then stays stopped
    ''' until SetQueryTimer runs again.
    ''' </summary>
    Private Sub timQuery_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timQuery.Tick
        timQuery.Enabled = False
        If pubCompass.GetHTM() = Compass.eReqStatus.TUNE_SUCCESS Then
            frmCommErrorCount = 0
        Else
            frmCommErrorCount = frmCommErrorCount + 1
            If frmCommErrorCount >= pubMaxConsecCommErrors Then
                mainReportError("Unable to read HTM from the compass.", "Error reading HTM", REPORT_ERROR)
                Exit Sub
            End If
        End If
        ' Reached only after a successful poll or after a failure below the limit.
        timQuery.Enabled = True
    End Sub
    ''' <summary>
    ''' The panels, gauges and labels all handle clicks the same way: they clear the MDI status
    ''' message and give focus back to the form itself.
    ''' </summary>
    Private Sub panHeading_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles panHeading.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub panPitchRoll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles panPitchRoll.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    ''' <summary>
    ''' The gauge controls raise ClickEvent rather than Click. This handler and the pitch-roll one
    ''' follow the same pattern as the label handlers.
    ''' </summary>
    Private Sub AxAirHeading_ClickEvent(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxAirHeading.ClickEvent
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub
    Private Sub AxAirPitchRoll_ClickEvent(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxAirPitchRoll.ClickEvent
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub
    Private Sub lblLabelHeading_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelHeading.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblHeading_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblHeading.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblHeadingDegree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblHeadingDegree.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelPitch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelPitch.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblPitch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPitch.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblPitchDegree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPitchDegree.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRoll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelRoll.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRoll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRoll.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRollDegree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRollDegree.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    ''' <summary>
    ''' The stop-mode warning label, shown only in OperatingMode 0, handles clicks the same way.
    ''' </summary>
    Private Sub lblStopModeWarning_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblStopModeWarning.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    ''' <summary>
    ''' One-shot: the timer disables itself on its first tick, then shows panHidden and puts
    ''' FORM_CAPTION back as the caption.
    ''' </summary>
    Private Sub timResize_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timResize.Tick
        timResize.Enabled = False
        panHidden.Visible = True
        Me.Text = FORM_CAPTION
    End Sub

    ''' <summary>
    ''' panHidden, made visible by timResize_Tick, handles clicks the same way as the other
    ''' controls.
    ''' </summary>
    Private Sub panHidden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles panHidden.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Has the same parameters as ShowHTM, so ShowHTM can wrap itself in this delegate when it must
    ''' be re-run on the UI thread.
    ''' </summary>
    Delegate Sub HTMDelegate(ByVal Pitch As Single, ByVal PitchStatus As String, _
                            ByVal Roll As Single, ByVal RollStatus As String, _
                            ByVal Dip As Integer, ByVal MagH As Integer, _
                            ByVal MagStatus As String, _
                            ByVal Heading As Single, ByVal TimeRcvd As Date)

    ''' <summary>
    ''' Updates the heading gauge, the pitch-roll gauge and the labels from one HTM reading. Each
    ''' status string is reduced to its first character and graded 0 (OK), 1 (warning) or 2 (error).
    ''' A character outside the listed codes leaves the grade at its default of 0. Values are
    ''' converted according to pubUnits.Angles before they reach the labels and gauges.
    ''' </summary>
    Sub ShowHTM(ByVal Pitch As Single, ByVal PitchStatus As String, _
                ByVal Roll As Single, ByVal RollStatus As String, _
                ByVal Dip As Integer, ByVal MagH As Integer, _
                ByVal MagStatus As String, _
                ByVal Heading As Single, ByVal TimeRcvd As Date)

        Dim mHStatus As Integer
        Dim mPStatus As Integer
        Dim mRStatus As Integer

        Dim mTemp As String = ""

        ' Errors on any line are skipped rather than raised, so one bad value does not stop the
        ' remaining updates or reach the caller on the compass event path.
        On Error Resume Next
        If (pubForms And FORM_COMPASS) <> FORM_COMPASS Then Exit Sub
        ' This method is called from the compass event and may run off the UI thread. BeginInvoke
        ' queues a call of this same method on the UI thread and returns without waiting, and the
        ' queued call checks the form bit again.
        If Me.InvokeRequired Then
            Dim d As New HTMDelegate(AddressOf ShowHTM)
            Me.BeginInvoke(d, New Object() {Pitch, PitchStatus, Roll, RollStatus, Dip, MagH, MagStatus, Heading, TimeRcvd})
            Exit Sub
        End If

        ' Asc takes the code of the first character: 76, 80, 108 and 112 are L, P, l and p; 77,
        ' 79, 109 and 111 are M, O, m and o; 78 and 110 are N and n.
        Select Case Asc(MagStatus)
            Case 76, 80, 108, 112   '"Lp""Pl""lp""pl"
                mHStatus = 2        ''Error
            Case 77, 79, 109, 111   '"Mo""Om""mo""om"
                mHStatus = 1        ''Warning
            Case 78, 110            '"Nn"
                mHStatus = 0        ''OK
        End Select

        Select Case Asc(PitchStatus)
            Case 76, 80, 108, 112   '"Lp""Pl""lp""pl"
                mPStatus = 2
            Case 77, 79, 109, 111   '"Mo""Om""mo""om"
                mPStatus = 1
            Case 78, 110            '"Nn"
                mPStatus = 0
        End Select

        Select Case Asc(RollStatus)
            Case 76, 80, 108, 112   '"Lp""Pl""lp""pl"
                mRStatus = 2
            Case 77, 79, 109, 111   '"Mo""Om""mo""om"
                mRStatus = 1
            Case 78, 110            '"Nn"
                mRStatus = 0
        End Select

        If mHStatus > 1 Then

            ' Rewritten only when the label does not already show ***, so repeated error readings
            ' do not repaint it.
            If lblHeading.Text <> "***" Then
                lblHeading.Text = "***"
                lblLabelHeading.ForeColor = System.Drawing.Color.Red
                lblHeading.ForeColor = System.Drawing.Color.Red
                lblHeadingDegree.ForeColor = System.Drawing.Color.Red
            End If
        Else
            If mHStatus > 0 Then
                lblLabelHeading.ForeColor = System.Drawing.Color.Yellow
                lblHeading.ForeColor = System.Drawing.Color.Yellow
                lblHeadingDegree.ForeColor = System.Drawing.Color.Yellow
            Else
                lblLabelHeading.ForeColor = System.Drawing.Color.Navy
                lblHeading.ForeColor = System.Drawing.Color.Navy
                lblHeadingDegree.ForeColor = System.Drawing.Color.Navy
            End If

            ' Heading is shown only if neither pitch nor roll is in error. Otherwise the heading
            ' label is blanked, even though the heading's own status allows display.
            If mPStatus < 2 And mRStatus < 2 Then
                ''Here, we assume that if we have a heading, we also have the pitch and roll data.

                Select Case pubUnits.Angles
                    ' Both degree branches pass the value through unchanged. The other units are
                    ' scaled by the factor on their line before display.
                    Case ANGLES_DEGREES  ''Degrees
                        If pubUnits.AnglesX10 And pubUnits.Radix = RADIX_DECIMAL And pubUnits.Angles = ANGLES_DEGREES Then   ''Tenths of a degree
                            mTemp = CStr(Heading)
                        Else
                            mTemp = CStr(Heading)
                        End If
                    Case ANGLES_MILS  ''Gon
                        mTemp = CStr(Heading * 0.05625)                '0.01 degree
                    Case ANGLES_MILLIRAD
                        mTemp = CStr(Heading * 0.057297469361769854)   '0.000001 rad
                    Case ANGLES_16BIT
                        mTemp = CStr(Heading * 0.0054931640625)        '.01 mil
                End Select

                ' If pubUnits.Angles matched none of the cases, mTemp is still empty. Val then
                ' gives 0, so the label reads 0.0 and the gauge is set to 0 below.
                lblHeading.Text = Format(Val(mTemp), "0.0")
                If Trim(mTemp) <> "" Then
                    Heading = CSng(mTemp)
                    ' Example: a heading of 123.4 puts 123.9 on the gauge, but 359.7 is passed as
                    ' is, because adding 0.5 would give 360.2.
                    If Heading >= 359.5 And Heading <= 359.9 Then       ''Workaround for bug in AIR control
                        AxAirHeading.Value = Heading                    ''which prevents displaying below 359.5
                    Else
                        AxAirHeading.Value = Heading + 0.5              ''Display one digit to the left of the decimal point, AIR control looks for the center of a gage to display a number.
                    End If
                Else
                    AxAirHeading.Value = 0
                End If
            Else            ''Heading only, pitch and roll may or may not be available, because the field was undefined or error.
                'lblHeading is a string
                lblHeading.Text = ""                                  ''No value for pitch and roll, clear the heading as well.
            End If
        End If

        ' Pitch and roll are graded together. An error in either shows *** in red on both, and
        ' that is rewritten only when the pitch label is not already ***. A warning in either
        ' turns both yellow.
        If mPStatus > 1 Or mRStatus > 1 Then
            If lblPitch.Text <> "***" Then
                lblPitch.Text = "***"
                lblRoll.Text = "***"
                lblLabelPitch.ForeColor = System.Drawing.Color.Red
                lblPitch.ForeColor = System.Drawing.Color.Red
                lblPitchDegree.ForeColor = System.Drawing.Color.Red
                lblLabelRoll.ForeColor = System.Drawing.Color.Red
                lblRoll.ForeColor = System.Drawing.Color.Red
                lblRollDegree.ForeColor = System.Drawing.Color.Red
            End If
        Else
            If mPStatus > 0 Or mRStatus > 0 Then
                lblLabelPitch.ForeColor = System.Drawing.Color.Yellow
                lblPitch.ForeColor = System.Drawing.Color.Yellow
                lblPitchDegree.ForeColor = System.Drawing.Color.Yellow
                lblLabelRoll.ForeColor = System.Drawing.Color.Yellow
                lblRoll.ForeColor = System.Drawing.Color.Yellow
                lblRollDegree.ForeColor = System.Drawing.Color.Yellow
            Else
                lblLabelPitch.ForeColor = System.Drawing.Color.Navy
                lblPitch.ForeColor = System.Drawing.Color.Navy
                lblPitchDegree.ForeColor = System.Drawing.Color.Navy
                lblLabelRoll.ForeColor = System.Drawing.Color.Navy
                lblRoll.ForeColor = System.Drawing.Color.Navy
                lblRollDegree.ForeColor = System.Drawing.Color.Navy
            End If

            Select Case pubUnits.Angles
                Case ANGLES_DEGREES ''Degrees
                    If pubUnits.AnglesX10 And pubUnits.Radix = RADIX_DECIMAL And pubUnits.Angles = ANGLES_DEGREES Then   ''Tenths of a degree
                        mTemp = CStr(Pitch)
                    Else
                        mTemp = CStr(Pitch)
                    End If
                Case ANGLES_MILS  ''Gon
                    mTemp = CStr(Pitch * 0.05625)                '0.01 degree
                Case ANGLES_MILLIRAD
                    mTemp = CStr(Pitch * 0.057297469361769854)   '0.000001 rad
                Case ANGLES_16BIT
                    mTemp = CStr(Pitch * 0.0054931640625)        '.01 mil
            End Select

            ' The gauge property is set first and the label is formatted from it, so the label
            ' always shows the value the gauge holds.
            AxAirPitchRoll.AHPitch = CDbl(mTemp)

            'lblPitch is a string; pitch is a signed value
            lblPitch.Text = Format(AxAirPitchRoll.AHPitch, "0.0")

            ' Roll goes through the same unit rules as pitch.
            Select Case pubUnits.Angles
                Case ANGLES_DEGREES ''Degrees
                    If pubUnits.AnglesX10 And pubUnits.Radix = RADIX_DECIMAL And pubUnits.Angles = ANGLES_DEGREES Then   ''Tenths of a degree
                        mTemp = CStr(Roll)
                    Else
                        mTemp = CStr(Roll)
                    End If
                Case ANGLES_MILS  ''Gon
                    mTemp = CStr(Roll * 0.05625)                '0.01 degree
                Case ANGLES_MILLIRAD
                    mTemp = CStr(Roll * 0.057297469361769854)   '0.000001 rad
                Case ANGLES_16BIT
                    mTemp = CStr(Roll * 0.0054931640625)        '.01 mil
            End Select

            AxAirPitchRoll.AHRoll = CDbl(mTemp)

            'lblRoll is a string; roll is a signed value
            lblRoll.Text = Format(AxAirPitchRoll.AHRoll, "0.0")

        End If

        ' Lets pending paint messages run, so the new values appear before control returns to the
        ' caller.
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Handles each raise_HTM event from the compass object. It takes a snapshot of pubCompass.mHTM
    ''' into a local HTM_TYPE, then passes the same values to this form and to frmNMEA, each only
    ''' while its bit in pubForms is set. Last, it writes a CSV record when recording applies.
    ''' </summary>
    Public Sub HTMHandler(ByVal iPort As Short)
        Dim mCSV As String = ""
        Dim mHTM As HTM_TYPE
        Dim mMagH As String
        Dim mCSVMagH As String
        Dim mCSVHStatus As String
        Dim mCSVPitch As String
        Dim mCSVPStatus As String
        Dim mCSVRoll As String
        Dim mCSVRStatus As String
        Dim mDipAngle As String
        Static pubM10Timer As Boolean

        ' Any failure in copying, display or recording is skipped, so the event source never sees
        ' an exception.
        On Error Resume Next

        pubM10Timer = (Not pubM10Timer)

        ' Copied field by field into a local structure, so every consumer below gets one
        ' consistent reading even if pubCompass.mHTM changes during the DoEvents calls.
        mHTM.headingX10 = pubCompass.mHTM.heading
        mHTM.magStatus = pubCompass.mHTM.headingStatus
        mHTM.pitchX10 = pubCompass.mHTM.pitch
        mHTM.pitchStatus = pubCompass.mHTM.pitchStatus
        mHTM.rollX10 = pubCompass.mHTM.roll
        mHTM.rollStatus = pubCompass.mHTM.rollStatus
        mHTM.dipX10 = pubCompass.mHTM.dipAngle
        mHTM.magH = pubCompass.mHTM.magH
        mHTM.TimeRcvd = pubCompass.mHTM.timeRcvd

        If (pubForms And FORM_COMPASS) = FORM_COMPASS Then
            ' Dip is converted with CInt here because this form's ShowHTM takes Dip as an Integer.
            Call ShowHTM(mHTM.pitchX10, mHTM.pitchStatus, mHTM.rollX10, mHTM.rollStatus, CInt(mHTM.dipX10), mHTM.magH, mHTM.magStatus, mHTM.headingX10, mHTM.TimeRcvd)
        End If
        Application.DoEvents()
        If (pubForms And FORM_NMEA) = FORM_NMEA Then   ''NMEA form flag
            frmNMEA.ShowHTM(mHTM.pitchX10, mHTM.pitchStatus, mHTM.rollX10, mHTM.rollStatus, mHTM.dipX10, mHTM.magH, mHTM.magStatus, mHTM.headingX10, mHTM.TimeRcvd)
        End If
        Application.DoEvents()

        ' Recording happens only outside OperatingMode 1, and only while recording is on with the
        ' HTM sentence type selected.
        If pubUnits.OperatingMode <> 1 Then
            If pubRecord.Status And (pubRecord.SentenceType And RECORD_HTM) = RECORD_HTM Then   ''HTM sentences are being recorded

                ' A value column is filled only when its status letter is M, N or O, in either
                ' case. For L or P, or any other letter, the value is written as empty, but the
                ' status letter itself is still recorded.
                Select Case Asc(mHTM.magStatus)
                    Case 77, 78, 79, 109, 110, 111     '"Mn""Nm""Om""mn""nm""om"
                        ' With tenths of a degree in decimal radix and degree units, the value is
                        ' forced to one decimal place, so 45 becomes 45.0. Otherwise CStr gives
                        ' its shortest form, 45.
                        If pubUnits.AnglesX10 And pubUnits.Radix = RADIX_DECIMAL And pubUnits.Angles = ANGLES_DEGREES Then
                            mCSVMagH = Format(mHTM.headingX10, "0.0")
                        Else
                            mCSVMagH = CStr(mHTM.headingX10)
                        End If
                    Case Else
                        mCSVMagH = ""
                End Select

                mCSVHStatus = mHTM.magStatus

                Select Case Asc(mHTM.pitchStatus)
                    Case 77, 78, 79, 109, 110, 111     '"Mn""Nm""Om""mn""nm""om"
                        If pubUnits.AnglesX10 And pubUnits.Radix = RADIX_DECIMAL And pubUnits.Angles = ANGLES_DEGREES Then
                            mCSVPitch = Format(mHTM.pitchX10, "0.0")
                        Else
                            mCSVPitch = CStr(mHTM.pitchX10)
                        End If
                    Case Else
                        mCSVPitch = ""
                End Select

                mCSVPStatus = mHTM.pitchStatus

                Select Case Asc(mHTM.rollStatus)
                    Case 77, 78, 79, 109, 110, 111     '"Mn""Nm""Om""mn""nm""om"
                        If pubUnits.AnglesX10 And pubUnits.Radix = RADIX_DECIMAL And pubUnits.Angles = ANGLES_DEGREES Then
                            mCSVRoll = Format(mHTM.rollX10, "0.0")
                        Else
                            mCSVRoll = CStr(mHTM.rollX10)
                        End If
                    Case Else
                        mCSVRoll = ""
                End Select

                mCSVRStatus = mHTM.rollStatus

                If pubUnits.AnglesX10 And pubUnits.Radix = RADIX_DECIMAL And pubUnits.Angles = ANGLES_DEGREES Then
                    mDipAngle = Format(mHTM.dipX10, "0.0")
                Else
                    mDipAngle = CStr(mHTM.dipX10)
                End If

                If pubUnits.AnglesX10 And pubUnits.Radix = RADIX_DECIMAL And pubUnits.Angles = ANGLES_DEGREES Then
                    mMagH = Format(mHTM.magH, "0.0")
                Else
                    mMagH = CStr(mHTM.magH)
                End If
                ' Nine fields joined by pubCSVSeparator: heading, its status, pitch, its status,
                ' roll, its status, dip, magH, then the receive time to the millisecond. The line
                ' ends with a new line.
                mCSV = mCSVMagH & pubCSVSeparator & mCSVHStatus & pubCSVSeparator & mCSVPitch & pubCSVSeparator & mCSVPStatus & pubCSVSeparator & mCSVRoll & pubCSVSeparator & mCSVRStatus & pubCSVSeparator & mDipAngle & pubCSVSeparator & mMagH & pubCSVSeparator & Format(mHTM.TimeRcvd, "MM/dd/yyyy HH:mm:ss.fff") & vbNewLine
                Call comRecord(8, 3, mCSV)

            End If
        End If
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Runs on first display, after Load has finished, and refreshes NetResize at that point.
    ''' </summary>
    Private Sub frmCompass_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        NetResize.Refresh()
    End Sub
End Class
