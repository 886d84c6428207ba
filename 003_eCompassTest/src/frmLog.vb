''' <summary>
''' Shows the compass unit's comm log in a list box and writes the same text to a numbered log file.
''' Sentence event handlers snapshot device fields, pull the pending log through comGetLog, may
''' append a CSV row through comRecord, comRecordBNR or comRecordBIN, and copy fields into a shared
''' structure during capture. comGetLog hands the text, under frmLogLock, to LogIt, which writes the
''' file and, while FORM_LOG is set in pubForms, feeds lines to the list on the UI thread via
''' SetText, SetIndex and SetRefresh. LogIt writes nothing until LogCreateFile sets pubLogValid.
''' </summary>
Public Class frmLog
    Public Const FORM_CAPTION As String = "View Comm Log"
    ''' <summary>
    ''' Delegate shapes that SetText, SetIndex and SetRefresh use to queue a call to themselves on
    ''' the UI thread through BeginInvoke.
    ''' </summary>
    Public Delegate Sub SetTextCallback(ByVal TheText As String)
    Public Delegate Sub SetIndexCallback(ByVal TheIndex As Integer)
    Public Delegate Sub SetRefreshCallback()
    ''' <summary>
    ''' Height and width that RestoreForm restores; the same values are used to center the form
    ''' inside the MDI parent's client area.
    ''' </summary>
    Public Const ORIGINAL_HEIGHT = 343
    Public Const ORIGINAL_WIDTH = 617
    ''' <summary>
    ''' A serial alert code equal to this has no error bits set, so CompassSerialAlert returns
    ''' before building any message.
    ''' </summary>
    Private Const MSG_NONE As Short = 0
    ''' <summary>
    ''' Longest line added to the list, judged by character count. SetText and SetHorizontalExtent
    ''' measure it in the list font to size the horizontal scroll range, and both clear actions
    ''' reset it to empty along with the items.
    ''' </summary>
    Public frmLongestLine As String = ""
    ''' <summary>
    ''' Lock object held by comGetLog while it reads the device log and passes it to LogIt, so two
    ''' threads never pull and log at the same time.
    ''' </summary>
    Public frmLogLock As Object = New Object

    ''' <summary>
    ''' Appends one line to the list and widens the horizontal scroll range when the line becomes
    ''' the longest seen. LogIt calls it for each line, often from the thread that raised the
    ''' compass event.
    ''' </summary>
    Public Sub SetText(ByVal TheText As String)
        'InvokeRequired required compares the thread ID of the
        'calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.InvokeRequired Then
            ' Off the UI thread the call is queued through BeginInvoke and this method returns at
            ' once without waiting; the queued call re-enters SetText on the UI thread, where
            ' lines are added in the order they were queued.
            Dim d As New SetTextCallback(AddressOf SetText)
            Me.BeginInvoke(d, New Object() {TheText})
        Else
            ' A Graphics object from the list is needed only to measure text; it is disposed right
            ' after the measurement.
            Dim g As Graphics = lstLog.CreateGraphics()
            lstLog.Items.Add(TheText)
            ' Longest is judged by character count, not pixel width, so a shorter line made of
            ' wide characters does not replace the stored one.
            If TheText.Length > frmLongestLine.Length Then frmLongestLine = TheText
            ' MeasureString returns a Single width in pixels, which the Integer assignment rounds;
            ' a width of 412.6 is stored as 413.
            Dim hExt As Integer = g.MeasureString(frmLongestLine, lstLog.Font).Width
            g.Dispose()
            ' The range only grows here, so adding short lines never shrinks it;
            ' SetHorizontalExtent sets it outright when the font changes.
            If hExt > lstLog.HorizontalExtent Then lstLog.HorizontalExtent = hExt
        End If
    End Sub

    ''' <summary>
    ''' Selects the last row of the list and scrolls it to the top of the visible area, keeping the
    ''' newest line in view. On the UI path the index is recomputed from the item count rather than
    ''' taken from the argument.
    ''' </summary>
    Public Sub SetIndex(ByVal TheIndex As Integer)
        'InvokeRequired required compares the thread ID of the
        'calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.InvokeRequired Then
            Dim d As New SetIndexCallback(AddressOf SetIndex)
            ' The count for the argument is read on the calling thread; the UI branch recomputes
            ' the last index when the queued call runs, so rows added in between are still
            ' reached.
            Me.BeginInvoke(d, New Object() {lstLog.Items.Count - 1})
        Else
            ' Clearing first leaves exactly the last row highlighted.
            lstLog.ClearSelected()
            lstLog.SelectedIndex = lstLog.Items.Count - 1
            ' Making the selected row the top row scrolls it into view; with more rows than fit,
            ' earlier rows scroll out above it.
            lstLog.TopIndex = lstLog.SelectedIndex
        End If
    End Sub

    ''' <summary>
    ''' Forces an immediate repaint of the list so lines added through SetText show even while the
    ''' caller keeps the thread busy; marshalled the same way as SetText.
    ''' </summary>
    Public Sub SetRefresh()
        'InvokeRequired required compares the thread ID of the
        'calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.InvokeRequired Then
            Dim d As New SetRefreshCallback(AddressOf SetRefresh)
            ' An empty argument array matches the parameterless callback.
            Me.BeginInvoke(d, New Object() {})
        Else
            lstLog.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Puts the form back to its original size, centers it in the MDI parent's client area and
    ''' recomputes the scroll range for the current font. Form load calls it once the form is
    ''' visible.
    ''' </summary>
    Public Sub RestoreForm()
        Me.Width = ORIGINAL_WIDTH
        Me.Height = ORIGINAL_HEIGHT
        ' Integer division centers horizontally; for a client width of 1017 the left edge is (1017
        ' - 617) \ 2 = 200. A client narrower than the form gives a negative left edge.
        Me.Left = (mdiMain.ClientSize.Width - ORIGINAL_WIDTH) \ 2
        ' Vertical centering first subtracts the menu strip, tool strip and status panel heights;
        ' for a client height of 743 with bars of 24, 25 and 22 pixels the top is (743 - 71 - 343)
        ' \ 2 = 164.
        Me.Top = (mdiMain.ClientSize.Height - mdiMain.MenuStrip.Height - mdiMain.ToolStrip.Height - mdiMain.panStatus.Height - ORIGINAL_HEIGHT) \ 2
        SetHorizontalExtent()
    End Sub

    ''' <summary>
    ''' Sets the horizontal scroll range to the pixel width of the stored longest line in the
    ''' current font. Unlike SetText it can shrink the range, which matters after the font gets
    ''' smaller; the font menu handlers, the resize handler and RestoreForm call it.
    ''' </summary>
    Public Sub SetHorizontalExtent()
        ' With no rows the range is left unchanged.
        If lstLog.Items.Count <= 0 Then Exit Sub
        Dim g As Graphics = lstLog.CreateGraphics()
        Dim hExt As Integer = g.MeasureString(frmLongestLine, lstLog.Font).Width
        g.Dispose()
        lstLog.HorizontalExtent = hExt
    End Sub

    ''' <summary>
    ''' Progress event during calibration: pulls the comm log only while sentence logging is on and
    ''' no log view is loading, and does nothing otherwise.
    ''' </summary>
    Public Sub CalibProgress(ByVal iPort As Short)
        ' Any runtime error in this handler is skipped and execution continues at the next
        ' statement.
        On Error Resume Next
        If pubCompass Is Nothing Then Exit Sub
        ' CBool turns any nonzero masked bit into True, so this is a logical And of two Booleans.
        If CBool(pubLogCode And LOG_SENTENCES) And (Not pubLoadingLogView) Then comGetLog(True)
    End Sub

    ''' <summary>
    ''' Keeps this form's entry in the Windows menu checked while the form is active; GotFocus does
    ''' the same and Deactivate unchecks it.
    ''' </summary>
    Private Sub frmLog_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If Not IsNothing(pubMnuItem_Log) Then pubMnuItem_Log.Checked = True
    End Sub

    ''' <summary>
    ''' Clicking the form clears the main window's message area and takes focus; the list and the
    ''' form menu do the same on click.
    ''' </summary>
    Private Sub frmLog_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub frmLog_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        If Not IsNothing(pubMnuItem_Log) Then pubMnuItem_Log.Checked = False
    End Sub

    ''' <summary>
    ''' Clearing FORM_LOG stops LogIt from sending lines to this list; the log file keeps being
    ''' written while pubLogValid is set.
    ''' </summary>
    Private Sub frmLog_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        pubForms = pubForms And Not FORM_LOG
    End Sub

    ''' <summary>
    ''' Saves font size and window state to the settings file, removes the form's Windows menu entry
    ''' and hides the form. When the user closes it the close is cancelled, so the instance stays
    ''' alive, FormClosed does not run and FORM_LOG stays set; other close reasons let the form
    ''' close.
    ''' </summary>
    Private Sub frmLog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The Click handler is detached before the item leaves the Windows menu; when there is no
        ' item this step is skipped.
        If Not IsNothing(pubMnuItem_Log) Then RemoveHandler pubMnuItem_Log.Click, AddressOf MenuClick
        mdiMain.mnuWindows.DropDownItems.Remove(pubMnuItem_Log)
        ' The second separator stays visible only while the Windows menu holds more than 7 items
        ' after the removal; with exactly 7 it hides.
        mdiMain.mnuWindowsSep2.Visible = (mdiMain.mnuWindows.DropDownItems.Count > 7)
        ' Font size and window state are stored before the state is forced to Normal below, so the
        ' saved state is the one the user left, for example Maximized.
        pubXmlApplicationNode("CommLogFontSize").InnerText = lstLog.Font.Size
        pubXmlApplicationNode("CommLogWindowState").InnerText = WindowState
        ' The settings file is written at once, so later reads of it see these values.
        pubXmlFile.Save(pubXmlFileName)
        ' Hiding first and pumping pending messages lets the switch to Normal happen while the
        ' form is off screen.
        Me.Visible = False
        Application.DoEvents()
        Me.WindowState = FormWindowState.Normal
        ' Ensure that the form does not close when you click X
        If e.CloseReason = CloseReason.UserClosing Then
            ' hide the form
            Me.Hide()
            ' tell .NET to not close the form
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Same menu check as Activated, for when the form receives focus.
    ''' </summary>
    Private Sub frmLog_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        If Not IsNothing(pubMnuItem_Log) Then pubMnuItem_Log.Checked = True
    End Sub

    ''' <summary>
    ''' Sets the form up as an MDI child, applies the logging flags and saved font size, then shows
    ''' and centers it. FORM_LOG is set before anything is shown, and pubSkipClick brackets the menu
    ''' setup.
    ''' </summary>
    Private Sub frmLog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' User painting with double buffering reduces flicker while the log scrolls.
        Me.SetStyle((ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer), True)
        ' Kept hidden while the settings are applied; it is shown again near the end of this
        ' handler.
        Me.Visible = False
        ' From here on LogIt also sends lines to this form's list.
        pubForms = pubForms Or FORM_LOG
        Me.Icon = frmSplash.Icon 'Use same icon as splash screen
        Me.MdiParent = mdiMain
        Me.HelpProvider.HelpNamespace = frmHidden.HelpProvider.HelpNamespace
        ' The click handlers of these menu items return early while pubSkipClick is True, so
        ' setting up the check marks cannot toggle the logging flags.
        pubSkipClick = True
        mnuOptionsShowRecent.Checked = CBool(pubLogCode And LOG_ALWAYSSHOWRECENT)
        ' The LOG_SENTENCES bit is sent to the compass first and the check mark is then read back
        ' from the compass, so the menu shows the device's own setting.
        pubCompass.SetLogAll(CBool(pubLogCode And LOG_SENTENCES))
        mnuOptionsLogNMEA.Checked = pubCompass.GetLogAll()
        pubSkipClick = False
        Dim TempFont As String = pubXmlApplicationNode("CommLogFontSize").InnerText
        ' A saved size that is not numeric leaves the designer font in place; otherwise the same
        ' font family is rebuilt at the saved size.
        If IsNumeric(TempFont) Then lstLog.Font = New Font(lstLog.Font.Name, Val(TempFont))
        ' Clicking size up and then size down rounds the size down to a whole number and refreshes
        ' the scroll range: 9.75 goes to 10 and then 9, while 10 goes to 11 and back to 10.
        mnuFontSizeUp.PerformClick()
        mnuFontDown.PerformClick()
        Me.Visible = True
        ' Run after the form is visible so the size and position apply to the shown window.
        RestoreForm()
        ' Sets the pointer back to the default arrow.
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Clicking the list clears the main window's message and gives focus to the form.
    ''' </summary>
    Private Sub lstLog_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstLog.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

#Region "Compass Events"
    ' Events
    Public Sub CompassWasReset(ByVal iPort As Short)
        If pubSkipResetMsg Then Exit Sub
    End Sub

    ''' <summary>
    ''' Handles a CCD sentence event. It copies the current mCCD fields into locals, pulls the comm
    ''' log, appends one CSV row when CCD recording is on, and copies mCCD into pubCCDSentence when
    ''' CCD capture is on. The BNR, BIN and other sentence handlers below follow the same steps.
    ''' </summary>
    Public Sub CCD(ByVal iPort As Short)
        ' Errors anywhere in the handler are skipped, so a failing read leaves that local at its
        ' default value and the remaining steps still run.
        On Error Resume Next

        ' Status variable check
        Dim pubPrevCCDTiltP As Long
        ' Despite the pub prefix these are locals, created fresh on each call. The row is built
        ' from this snapshot, taken before comGetLog, which calls Application.DoEvents and can let
        ' other queued events run in between.
        Dim pubPrevCCDTiltR As Long
        Dim pubPrevCCDMagX As Long
        Dim pubPrevCCDMagY As Long
        Dim pubPrevCCDMagZ As Long
        Dim pubPrevCCDMagT As Long
        Dim pubPrevCCDHeading As Long
        Dim pubPrevCCDNoHeadng As Boolean
        Dim pubPrevCCDTimeRcvd As Date

        ' The tilt and magnetic values land in Long locals; if the source holds fractions they are
        ' rounded on assignment.
        pubPrevCCDTiltP = pubCompass.mCCD.tanP
        pubPrevCCDTiltR = pubCompass.mCCD.tanR
        pubPrevCCDMagX = pubCompass.mCCD.magX
        pubPrevCCDMagY = pubCompass.mCCD.magY
        pubPrevCCDMagZ = pubCompass.mCCD.magZ
        pubPrevCCDMagT = pubCompass.mCCD.magTotal
        pubPrevCCDHeading = pubCompass.mCCD.heading
        pubPrevCCDNoHeadng = pubCompass.mCCD.noHeading
        pubPrevCCDTimeRcvd = pubCompass.mCCD.timeRcvd

        If Not pubCompass Is Nothing Then
            ' The Boolean Not becomes -1 (all bits) or 0 in the bitwise And. So the LOG_SENTENCES
            ' bit survives only while no log view is loading, and any nonzero result counts as True.
            If (pubLogCode And LOG_SENTENCES) And (Not pubLoadingLogView) Then
                comGetLog(True)
            Else
                comGetLog(False)
            End If
        End If
        ' This holds only when every bit of RECORD_CCD is set in both SentenceType and Status, that
        ' is, recording is on and this sentence type is selected.
        If (pubRecord.Status And (pubRecord.SentenceType And RECORD_CCD)) = RECORD_CCD Then
            Dim tempHdg As String
            ' When the device flags no heading, the heading column is written empty, so the row
            ' keeps the same number of columns.
            If pubPrevCCDNoHeadng Then
                tempHdg = ""
            Else
                ' If degrees, format nicely
                If pubUnits.AnglesX10 And (pubUnits.Radix = RADIX_DECIMAL) And (pubUnits.Angles = ANGLES_DEGREES) Then
                    tempHdg = Format(pubPrevCCDHeading, "0.0")
                Else
                    tempHdg = CStr(pubPrevCCDHeading)
                End If
            End If
            ' The row holds seven values and a timestamp, each followed by pubCSVSeparator: the
            ' two tilt values, three magnetic axes, total field and heading, then the receive time
            ' as month/day/year with a 24-hour clock and milliseconds, ended by a newline.
            Call comRecord(RECORD_CCD, RECORD_CCDINDEX, CStr(pubPrevCCDTiltP) & pubCSVSeparator _
                & CStr(pubPrevCCDTiltR) & pubCSVSeparator _
                & CStr(pubPrevCCDMagX) & pubCSVSeparator _
                & CStr(pubPrevCCDMagY) & pubCSVSeparator _
                & CStr(pubPrevCCDMagZ) & pubCSVSeparator _
                & CStr(pubPrevCCDMagT) & pubCSVSeparator _
                & tempHdg & pubCSVSeparator _
                & Format(pubPrevCCDTimeRcvd, "MM/dd/yyyy HH:mm:ss.fff") & vbNewLine)
        End If

        ' Non polled sentence check
        If pubCapture.Status And pubCapture.Type = CAPTURE_CCD Then
            ' Capture copies read mCCD again instead of the snapshot, so a value changed during
            ' the log pull shows up here but not in the recorded row.
            pubCCDSentence.tanP = pubCompass.mCCD.tanP
            pubCCDSentence.tanR = pubCompass.mCCD.tanR
            pubCCDSentence.magX = pubCompass.mCCD.magX
            pubCCDSentence.magY = pubCompass.mCCD.magY
            pubCCDSentence.magZ = pubCompass.mCCD.magZ
            pubCCDSentence.magT = pubCompass.mCCD.magTotal
            pubCCDSentence.headingX10 = pubCompass.mCCD.heading
            pubCCDSentence.noHeading = pubCompass.mCCD.noHeading
            pubCCDSentence.TimeRcvd = pubCompass.mCCD.timeRcvd
        End If
    End Sub
    ''' <summary>
    ''' Handles the compass block of a BNR sentence. The steps match CCD, but recording is capped
    ''' per block: rows are added only while this block's BNRReadCount is below Readings, and
    ''' Readings of 0 means no cap.
    ''' </summary>
    Public Sub AV_CompassData(ByVal iPort As Short)
        On Error Resume Next
        ' A Static local keeps its value across calls of this method; each call flips it.
        Static runaway As Boolean

        runaway = Not runaway

        ' Status variable check
        Dim pubPrevBNRCompassHeading As Double
        ' Double locals keep the compass block's fractional values as they are, unlike the Integer
        ' snapshots in the other AV handlers.
        Dim pubPrevBNRCompassPitch As Double
        Dim pubPrevBNRCompassRoll As Double
        Dim pubPrevBNRCompassIncline As Double
        Dim pubPrevBNRCompassDip As Double
        Dim pubPrevBNRCompassMagH As Double
        Dim pubPrevBNRCompassMagTotal As Double
        Dim pubPrevBNRCompassAccelTotal As Double
        Dim pubPrevBNRCompassInput_mV As Double
        Dim pubPrevBNRCompassAmbientTemp As Double
        Dim pubPrevBNRCompassGyroP As Double
        Dim pubPrevBNRCompassGyroR As Double
        Dim pubPrevBNRCompassGyroH As Double
        Dim pubPrevBNRTimeRcvd As Date

        ' Thirteen readings plus the receive time are copied, and the same thirteen go into the
        ' row in this order.
        pubPrevBNRCompassHeading = pubCompass.mBNR.heading
        pubPrevBNRCompassPitch = pubCompass.mBNR.pitch
        pubPrevBNRCompassRoll = pubCompass.mBNR.roll
        pubPrevBNRCompassIncline = pubCompass.mBNR.incline
        pubPrevBNRCompassDip = pubCompass.mBNR.dip
        pubPrevBNRCompassMagH = pubCompass.mBNR.magH
        pubPrevBNRCompassMagTotal = pubCompass.mBNR.magTotal
        pubPrevBNRCompassAccelTotal = pubCompass.mBNR.accelTotal
        pubPrevBNRCompassInput_mV = pubCompass.mBNR.input_mV
        pubPrevBNRCompassAmbientTemp = pubCompass.mBNR.ambientTemp
        pubPrevBNRCompassGyroP = pubCompass.mBNR.gyroP
        pubPrevBNRCompassGyroR = pubCompass.mBNR.gyroR
        pubPrevBNRCompassGyroH = pubCompass.mBNR.gyroH
        pubPrevBNRTimeRcvd = pubCompass.mBNR.timeRcvd

        If Not pubCompass Is Nothing Then
            If (pubLogCode And LOG_SENTENCES) And (Not pubLoadingLogView) Then
                comGetLog(True)
            Else
                comGetLog(False)
            End If
        End If

        ' With Readings 100 a row is added while the count is 0 to 99 and none once it reaches
        ' 100. The count is only read here.
        If (pubRecord.Status And (pubRecord.SentenceType And RECORD_BNR)) = RECORD_BNR And _
            (pubRecord.Sentence(RECORD_BNRINDEX).Readings = 0 Or _
             pubRecord.Sentence(RECORD_BNRINDEX).BNRReadCount(BNRINDEX_COMPASS) < _
             pubRecord.Sentence(RECORD_BNRINDEX).Readings) Then
            ' BNRINDEX_COMPASS tells comRecordBNR which block of the BNR recording this row
            ' belongs to; the row carries thirteen values and the timestamp.
            Call comRecordBNR(RECORD_BNR, BNRINDEX_COMPASS, _
            CStr(pubPrevBNRCompassHeading) & pubCSVSeparator _
            & CStr(pubPrevBNRCompassPitch) & pubCSVSeparator _
            & CStr(pubPrevBNRCompassRoll) & pubCSVSeparator _
            & CStr(pubPrevBNRCompassIncline) & pubCSVSeparator _
            & CStr(pubPrevBNRCompassDip) & pubCSVSeparator _
            & CStr(pubPrevBNRCompassMagH) & pubCSVSeparator _
            & CStr(pubPrevBNRCompassMagTotal) & pubCSVSeparator _
            & CStr(pubPrevBNRCompassAccelTotal) & pubCSVSeparator _
            & CStr(pubPrevBNRCompassInput_mV) & pubCSVSeparator _
            & CStr(pubPrevBNRCompassAmbientTemp) & pubCSVSeparator _
            & CStr(pubPrevBNRCompassGyroP) & pubCSVSeparator _
            & CStr(pubPrevBNRCompassGyroR) & pubCSVSeparator _
            & CStr(pubPrevBNRCompassGyroH) & pubCSVSeparator _
            & Format(pubPrevBNRTimeRcvd, "MM/dd/yyyy HH:mm:ss.fff") & vbNewLine)
        End If

        ' In VB, = binds tighter than And, so this reads as Status And (Type = CAPTURE_BNR). The
        ' values are copied live from mBNR, not from the snapshot above.
        If pubCapture.Status And pubCapture.Type = CAPTURE_BNR Then
            pubBNRSentence.CompassHeading = pubCompass.mBNR.heading
            pubBNRSentence.CompassPitch = pubCompass.mBNR.pitch
            pubBNRSentence.CompassRoll = pubCompass.mBNR.roll
            pubBNRSentence.CompassIncline = pubCompass.mBNR.incline
            pubBNRSentence.CompassDip = pubCompass.mBNR.dip
            pubBNRSentence.CompassMagH = pubCompass.mBNR.magH
            pubBNRSentence.CompassMagTotal = pubCompass.mBNR.magTotal
            pubBNRSentence.CompassAccelTotal = pubCompass.mBNR.accelTotal
            pubBNRSentence.CompassInput_mV = pubCompass.mBNR.input_mV
            pubBNRSentence.CompassAmbientTemp = pubCompass.mBNR.ambientTemp
            pubBNRSentence.CompassGyroP = pubCompass.mBNR.gyroP
            pubBNRSentence.CompassGyroR = pubCompass.mBNR.gyroR
            pubBNRSentence.CompassGyroH = pubCompass.mBNR.gyroH
            pubBNRSentence.TimeRcvd = pubCompass.mBNR.timeRcvd
        End If
    End Sub
    ''' <summary>
    ''' Handles the IMU block of a BNR sentence: eleven Integer readings, three accelerometer, three
    ''' magnetic and three gyro axes plus two bubble tilts, are snapshot, logged, recorded under
    ''' BNRINDEX_IMU and captured.
    ''' </summary>
    Public Sub AV_IMUData(ByVal iPort As Short)
        On Error Resume Next
        Static runaway As Boolean

        runaway = Not runaway

        ' Status variable check
        Dim pubPrevBNRIMUAccelXNow As Integer
        Dim pubPrevBNRIMUAccelYNow As Integer
        Dim pubPrevBNRIMUAccelZNow As Integer
        Dim pubPrevBNRIMUMagXNow As Integer
        Dim pubPrevBNRIMUMagYNow As Integer
        Dim pubPrevBNRIMUMagZNow As Integer
        Dim pubPrevBNRIMUGyroXNow As Integer
        Dim pubPrevBNRIMUGyroYNow As Integer
        Dim pubPrevBNRIMUGyroZNow As Integer
        Dim pubPrevBNRIMUeTiltXNow As Integer
        Dim pubPrevBNRIMUeTiltYNow As Integer
        Dim pubPrevBNRTimeRcvd As Date

        ' If a source value does not fit an Integer, the assignment overflows, the error is
        ' skipped and the local stays 0.
        pubPrevBNRIMUAccelXNow = pubCompass.mBNR.accelXnow
        pubPrevBNRIMUAccelYNow = pubCompass.mBNR.accelYnow
        pubPrevBNRIMUAccelZNow = pubCompass.mBNR.accelZnow
        pubPrevBNRIMUMagXNow = pubCompass.mBNR.magXnow
        pubPrevBNRIMUMagYNow = pubCompass.mBNR.magYnow
        pubPrevBNRIMUMagZNow = pubCompass.mBNR.magZnow
        pubPrevBNRIMUGyroXNow = pubCompass.mBNR.gyroXnow
        pubPrevBNRIMUGyroYNow = pubCompass.mBNR.gyroYnow
        pubPrevBNRIMUGyroZNow = pubCompass.mBNR.gyroZnow
        ' The bubble readings fill the fields and columns named eTilt.
        pubPrevBNRIMUeTiltXNow = pubCompass.mBNR.bubbleXnow
        pubPrevBNRIMUeTiltYNow = pubCompass.mBNR.bubbleYnow
        pubPrevBNRTimeRcvd = pubCompass.mBNR.timeRcvd

        If Not pubCompass Is Nothing Then
            If (pubLogCode And LOG_SENTENCES) And (Not pubLoadingLogView) Then
                comGetLog(True)
            Else
                comGetLog(False)
            End If
        End If

        ' Like every AV handler, this reads the limit and the per-type counters from
        ' Sentence(RECORD_BNRINDEX). Only the BNRReadCount index differs.
        If (pubRecord.Status And (pubRecord.SentenceType And RECORD_BNR)) = RECORD_BNR And _
            (pubRecord.Sentence(RECORD_BNRINDEX).Readings = 0 Or _
             pubRecord.Sentence(RECORD_BNRINDEX).BNRReadCount(BNRINDEX_IMU) < _
             pubRecord.Sentence(RECORD_BNRINDEX).Readings) Then
            ' The row lists accelerometer, magnetic and gyro axes in X, Y, Z order, then the two
            ' tilt values and the timestamp.
            Call comRecordBNR(RECORD_BNR, BNRINDEX_IMU, _
            CStr(pubPrevBNRIMUAccelXNow) & pubCSVSeparator _
            & CStr(pubPrevBNRIMUAccelYNow) & pubCSVSeparator _
            & CStr(pubPrevBNRIMUAccelZNow) & pubCSVSeparator _
            & CStr(pubPrevBNRIMUMagXNow) & pubCSVSeparator _
            & CStr(pubPrevBNRIMUMagYNow) & pubCSVSeparator _
            & CStr(pubPrevBNRIMUMagZNow) & pubCSVSeparator _
            & CStr(pubPrevBNRIMUGyroXNow) & pubCSVSeparator _
            & CStr(pubPrevBNRIMUGyroYNow) & pubCSVSeparator _
            & CStr(pubPrevBNRIMUGyroZNow) & pubCSVSeparator _
            & CStr(pubPrevBNRIMUeTiltXNow) & pubCSVSeparator _
            & CStr(pubPrevBNRIMUeTiltYNow) & pubCSVSeparator _
            & Format(pubPrevBNRTimeRcvd, "MM/dd/yyyy HH:mm:ss.fff") & vbNewLine)
        End If

        If pubCapture.Status And pubCapture.Type = CAPTURE_BNR Then
            ' Capture fills only the IMU fields of the shared pubBNRSentence; the other BNR
            ' handlers fill their own fields of the same structure.
            pubBNRSentence.IMUAccelXNow = pubCompass.mBNR.accelXnow
            pubBNRSentence.IMUAccelYNow = pubCompass.mBNR.accelYnow
            pubBNRSentence.IMUAccelZNow = pubCompass.mBNR.accelZnow
            pubBNRSentence.IMUMagXNow = pubCompass.mBNR.magXnow
            pubBNRSentence.IMUMagYNow = pubCompass.mBNR.magYnow
            pubBNRSentence.IMUMagZNow = pubCompass.mBNR.magZnow
            pubBNRSentence.IMUGyroXNow = pubCompass.mBNR.gyroXnow
            pubBNRSentence.IMUGyroYNow = pubCompass.mBNR.gyroYnow
            pubBNRSentence.IMUGyroZNow = pubCompass.mBNR.gyroZnow
            pubBNRSentence.IMUeTiltXNow = pubCompass.mBNR.bubbleXnow
            pubBNRSentence.IMUeTiltYNow = pubCompass.mBNR.bubbleYnow

            ' Every BNR handler writes this same TimeRcvd, so it holds the time of whichever block
            ' was captured last.
            pubBNRSentence.TimeRcvd = pubCompass.mBNR.timeRcvd
        End If
    End Sub
    ''' <summary>
    ''' Handles the NormMag block of a BNR sentence: nine Integer readings, the X, Y, Z axes, the N,
    ''' E, V components and the P, R, H angles, recorded under BNRINDEX_NORMMAG.
    ''' </summary>
    Public Sub AV_NormMagData(ByVal iPort As Short)
        On Error Resume Next
        Static runaway As Boolean

        runaway = Not runaway

        ' Status variable check
        Dim pubPrevBNRNormMagX As Integer
        Dim pubPrevBNRNormMagY As Integer
        Dim pubPrevBNRNormMagZ As Integer
        Dim pubPrevBNRNormMagN As Integer
        Dim pubPrevBNRNormMagE As Integer
        Dim pubPrevBNRNormMagV As Integer
        Dim pubPrevBNRNormMagAngleP As Integer
        Dim pubPrevBNRNormMagAngleR As Integer
        Dim pubPrevBNRNormMagAngleH As Integer
        Dim pubPrevBNRTimeRcvd As Date

        ' The angles come from angleP, angleR and angleH, not the Now variants that
        ' AV_NormTiltData reads.
        pubPrevBNRNormMagX = pubCompass.mBNR.magX
        pubPrevBNRNormMagY = pubCompass.mBNR.magY
        pubPrevBNRNormMagZ = pubCompass.mBNR.magZ
        pubPrevBNRNormMagN = pubCompass.mBNR.magN
        pubPrevBNRNormMagE = pubCompass.mBNR.magE
        pubPrevBNRNormMagV = pubCompass.mBNR.magV
        pubPrevBNRNormMagAngleP = pubCompass.mBNR.angleP
        pubPrevBNRNormMagAngleR = pubCompass.mBNR.angleR
        pubPrevBNRNormMagAngleH = pubCompass.mBNR.angleH
        pubPrevBNRTimeRcvd = pubCompass.mBNR.timeRcvd

        If Not pubCompass Is Nothing Then
            If (pubLogCode And LOG_SENTENCES) And (Not pubLoadingLogView) Then
                comGetLog(True)
            Else
                comGetLog(False)
            End If
        End If

        If (pubRecord.Status And (pubRecord.SentenceType And RECORD_BNR)) = RECORD_BNR And _
            (pubRecord.Sentence(RECORD_BNRINDEX).Readings = 0 Or _
             pubRecord.Sentence(RECORD_BNRINDEX).BNRReadCount(BNRINDEX_NORMMAG) < _
             pubRecord.Sentence(RECORD_BNRINDEX).Readings) Then
            ' Nine values then the timestamp, in the same order as the snapshot.
            Call comRecordBNR(RECORD_BNR, BNRINDEX_NORMMAG, _
            CStr(pubPrevBNRNormMagX) & pubCSVSeparator _
            & CStr(pubPrevBNRNormMagY) & pubCSVSeparator _
            & CStr(pubPrevBNRNormMagZ) & pubCSVSeparator _
            & CStr(pubPrevBNRNormMagN) & pubCSVSeparator _
            & CStr(pubPrevBNRNormMagE) & pubCSVSeparator _
            & CStr(pubPrevBNRNormMagV) & pubCSVSeparator _
            & CStr(pubPrevBNRNormMagAngleP) & pubCSVSeparator _
            & CStr(pubPrevBNRNormMagAngleR) & pubCSVSeparator _
            & CStr(pubPrevBNRNormMagAngleH) & pubCSVSeparator _
            & Format(pubPrevBNRTimeRcvd, "MM/dd/yyyy HH:mm:ss.fff") & vbNewLine)
        End If

        If pubCapture.Status And pubCapture.Type = CAPTURE_BNR Then
            pubBNRSentence.NormMagX = pubCompass.mBNR.magX
            pubBNRSentence.NormMagY = pubCompass.mBNR.magY
            pubBNRSentence.NormMagZ = pubCompass.mBNR.magZ
            pubBNRSentence.NormMagN = pubCompass.mBNR.magN
            pubBNRSentence.NormMagE = pubCompass.mBNR.magE
            pubBNRSentence.NormMagV = pubCompass.mBNR.magV
            pubBNRSentence.NormMagAngleP = pubCompass.mBNR.angleP
            pubBNRSentence.NormMagAngleR = pubCompass.mBNR.angleR
            pubBNRSentence.NormMagAngleH = pubCompass.mBNR.angleH

            pubBNRSentence.TimeRcvd = pubCompass.mBNR.timeRcvd
        End If
    End Sub
    ''' <summary>
    ''' Handles the NormTilt block of a BNR sentence: eleven Integer readings taken from the Now
    ''' fields, recorded under BNRINDEX_NORMTILT.
    ''' </summary>
    Public Sub AV_NormTiltData(ByVal iPort As Short)
        On Error Resume Next
        Static runaway As Boolean

        runaway = Not runaway

        ' Status variable check
        Dim pubPrevBNRNormTiltAccelXNow As Integer
        Dim pubPrevBNRNormTiltAccelYNow As Integer
        Dim pubPrevBNRNormTiltAccelZNow As Integer
        Dim pubPrevBNRNormTiltGyroXNow As Integer
        Dim pubPrevBNRNormTiltGyroYNow As Integer
        Dim pubPrevBNRNormTiltGyroZNow As Integer
        Dim pubPrevBNRNormTiltAnglePNow As Integer
        Dim pubPrevBNRNormTiltAngleRNow As Integer
        Dim pubPrevBNRNormTiltAngleHNow As Integer
        Dim pubPrevBNRNormTilteTiltXNow As Integer
        Dim pubPrevBNRNormTilteTiltYNow As Integer
        Dim pubPrevBNRTimeRcvd As Date

        ' The accelerometer, gyro and bubble Now values are the same mBNR fields that AV_IMUData
        ' reads.
        pubPrevBNRNormTiltAccelXNow = pubCompass.mBNR.accelXnow
        pubPrevBNRNormTiltAccelYNow = pubCompass.mBNR.accelYnow
        pubPrevBNRNormTiltAccelZNow = pubCompass.mBNR.accelZnow
        pubPrevBNRNormTiltGyroXNow = pubCompass.mBNR.gyroXnow
        pubPrevBNRNormTiltGyroYNow = pubCompass.mBNR.gyroYnow
        pubPrevBNRNormTiltGyroZNow = pubCompass.mBNR.gyroZnow
        pubPrevBNRNormTiltAnglePNow = pubCompass.mBNR.anglePnow
        pubPrevBNRNormTiltAngleRNow = pubCompass.mBNR.angleRnow
        pubPrevBNRNormTiltAngleHNow = pubCompass.mBNR.angleHnow
        pubPrevBNRNormTilteTiltXNow = pubCompass.mBNR.bubbleXnow
        pubPrevBNRNormTilteTiltYNow = pubCompass.mBNR.bubbleYnow
        pubPrevBNRTimeRcvd = pubCompass.mBNR.timeRcvd

        If Not pubCompass Is Nothing Then
            If (pubLogCode And LOG_SENTENCES) And (Not pubLoadingLogView) Then
                comGetLog(True)
            Else
                comGetLog(False)
            End If
        End If

        If (pubRecord.Status And (pubRecord.SentenceType And RECORD_BNR)) = RECORD_BNR And _
            (pubRecord.Sentence(RECORD_BNRINDEX).Readings = 0 Or _
             pubRecord.Sentence(RECORD_BNRINDEX).BNRReadCount(BNRINDEX_NORMTILT) < _
             pubRecord.Sentence(RECORD_BNRINDEX).Readings) Then
            ' Columns: three accelerometer, three gyro and three angle values, two tilt values,
            ' then the timestamp.
            Call comRecordBNR(RECORD_BNR, BNRINDEX_NORMTILT, _
            CStr(pubPrevBNRNormTiltAccelXNow) & pubCSVSeparator _
            & CStr(pubPrevBNRNormTiltAccelYNow) & pubCSVSeparator _
            & CStr(pubPrevBNRNormTiltAccelZNow) & pubCSVSeparator _
            & CStr(pubPrevBNRNormTiltGyroXNow) & pubCSVSeparator _
            & CStr(pubPrevBNRNormTiltGyroYNow) & pubCSVSeparator _
            & CStr(pubPrevBNRNormTiltGyroZNow) & pubCSVSeparator _
            & CStr(pubPrevBNRNormTiltAnglePNow) & pubCSVSeparator _
            & CStr(pubPrevBNRNormTiltAngleRNow) & pubCSVSeparator _
            & CStr(pubPrevBNRNormTiltAngleHNow) & pubCSVSeparator _
            & CStr(pubPrevBNRNormTilteTiltXNow) & pubCSVSeparator _
            & CStr(pubPrevBNRNormTilteTiltYNow) & pubCSVSeparator _
            & Format(pubPrevBNRTimeRcvd, "MM/dd/yyyy HH:mm:ss.fff") & vbNewLine)
        End If

        If pubCapture.Status And pubCapture.Type = CAPTURE_BNR Then
            pubBNRSentence.NormTiltAccelXNow = pubCompass.mBNR.accelXnow
            pubBNRSentence.NormTiltAccelYNow = pubCompass.mBNR.accelYnow
            pubBNRSentence.NormTiltAccelZNow = pubCompass.mBNR.accelZnow
            pubBNRSentence.NormTiltGyroXNow = pubCompass.mBNR.gyroXnow
            pubBNRSentence.NormTiltGyroYNow = pubCompass.mBNR.gyroYnow
            pubBNRSentence.NormTiltGyroZNow = pubCompass.mBNR.gyroZnow
            pubBNRSentence.NormTiltAnglePNow = pubCompass.mBNR.anglePnow
            pubBNRSentence.NormTiltAngleRNow = pubCompass.mBNR.angleRnow
            pubBNRSentence.NormTiltAngleHNow = pubCompass.mBNR.angleHnow
            pubBNRSentence.NormTilteTiltXNow = pubCompass.mBNR.bubbleXnow
            pubBNRSentence.NormTilteTiltYNow = pubCompass.mBNR.bubbleYnow

            pubBNRSentence.TimeRcvd = pubCompass.mBNR.timeRcvd
        End If
    End Sub
    ''' <summary>
    ''' Handles the MixData block of a BNR sentence, readings grouped by axis, recorded under
    ''' BNRINDEX_MIXDATA and captured into the MixData fields.
    ''' </summary>
    Public Sub AV_MixData(ByVal iPort As Short)
        On Error Resume Next
        Static runaway As Boolean

        runaway = Not runaway

        ' Status variable check
        Dim pubPrevBNRMixDataeTiltXNow As Integer
        Dim pubPrevBNRMixDataAccelX As Integer
        Dim pubPrevBNRMixDataGyroXNow As Integer
        Dim pubPrevBNRMixDataGyroP As Integer
        Dim pubPrevBNRMixDataAngleP As Integer
        Dim pubPrevBNRMixDataeTiltYNow As Integer
        Dim pubPrevBNRMixDataAccelY As Integer
        Dim pubPrevBNRMixDataGyroYNow As Integer
        Dim pubPrevBNRMixDataGyroR As Integer
        Dim pubPrevBNRMixDataAngleRnow As Integer
        Dim pubPrevBNRMixDataAngleR As Integer
        Dim pubPrevBNRMixDataAccelZ As Integer
        Dim pubPrevBNRMixDataGyroZNow As Integer
        Dim pubPrevBNRMixDataGyroH As Integer
        Dim pubPrevBNRMixDataAngleH As Integer
        Dim pubPrevBNRMixDataStatusFlags As Integer
        Dim pubPrevBNRTimeRcvd As Date

        ' Values are grouped per axis: tilt, acceleration, gyro and angle for X and Y, then
        ' acceleration, gyro and angle for Z, ending with the status flags.
        pubPrevBNRMixDataeTiltXNow = pubCompass.mBNR.bubbleXnow
        pubPrevBNRMixDataAccelX = pubCompass.mBNR.accelX
        pubPrevBNRMixDataGyroXNow = pubCompass.mBNR.gyroXnow
        pubPrevBNRMixDataGyroP = pubCompass.mBNR.gyroP
        pubPrevBNRMixDataAngleP = pubCompass.mBNR.angleP
        pubPrevBNRMixDataeTiltYNow = pubCompass.mBNR.bubbleYnow
        pubPrevBNRMixDataAccelY = pubCompass.mBNR.accelY
        pubPrevBNRMixDataGyroYNow = pubCompass.mBNR.gyroYnow
        pubPrevBNRMixDataGyroR = pubCompass.mBNR.gyroR
        pubPrevBNRMixDataAngleRnow = pubCompass.mBNR.angleRnow
        pubPrevBNRMixDataAngleR = pubCompass.mBNR.angleR
        pubPrevBNRMixDataAccelZ = pubCompass.mBNR.accelZ
        pubPrevBNRMixDataGyroZNow = pubCompass.mBNR.gyroZnow
        pubPrevBNRMixDataGyroH = pubCompass.mBNR.gyroH
        pubPrevBNRMixDataAngleH = pubCompass.mBNR.angleH
        pubPrevBNRMixDataStatusFlags = pubCompass.mBNR.statusFlags
        pubPrevBNRTimeRcvd = pubCompass.mBNR.timeRcvd

        If Not pubCompass Is Nothing Then
            If (pubLogCode And LOG_SENTENCES) And (Not pubLoadingLogView) Then
                comGetLog(True)
            Else
                comGetLog(False)
            End If
        End If

        If (pubRecord.Status And (pubRecord.SentenceType And RECORD_BNR)) = RECORD_BNR And _
            (pubRecord.Sentence(RECORD_BNRINDEX).Readings = 0 Or _
             pubRecord.Sentence(RECORD_BNRINDEX).BNRReadCount(BNRINDEX_MIXDATA) < _
             pubRecord.Sentence(RECORD_BNRINDEX).Readings) Then
            ' groundSpeed and circlingCorrection are read from mBNR while the row is built, after
            ' the log pull, rather than from the snapshot; the row has sixteen values and the
            ' timestamp.
            Call comRecordBNR(RECORD_BNR, BNRINDEX_MIXDATA, _
            CStr(pubPrevBNRMixDataeTiltXNow) & pubCSVSeparator _
            & CStr(pubPrevBNRMixDataAccelX) & pubCSVSeparator _
            & CStr(pubPrevBNRMixDataGyroXNow) & pubCSVSeparator _
            & CStr(pubPrevBNRMixDataGyroP) & pubCSVSeparator _
            & CStr(pubPrevBNRMixDataAngleP) & pubCSVSeparator _
            & CStr(pubPrevBNRMixDataeTiltYNow) & pubCSVSeparator _
            & CStr(pubPrevBNRMixDataAccelY) & pubCSVSeparator _
            & CStr(pubPrevBNRMixDataGyroYNow) & pubCSVSeparator _
            & CStr(pubPrevBNRMixDataGyroR) & pubCSVSeparator _
            & CStr(pubPrevBNRMixDataAngleR) & pubCSVSeparator _
            & CStr(pubCompass.mBNR.groundSpeed) & pubCSVSeparator _
            & CStr(pubPrevBNRMixDataAccelZ) & pubCSVSeparator _
            & CStr(pubCompass.mBNR.circlingCorrection) & pubCSVSeparator _
            & CStr(pubPrevBNRMixDataGyroH) & pubCSVSeparator _
            & CStr(pubPrevBNRMixDataAngleH) & pubCSVSeparator _
            & CStr(pubPrevBNRMixDataStatusFlags) & pubCSVSeparator _
            & Format(pubPrevBNRTimeRcvd, "MM/dd/yyyy HH:mm:ss.fff") & vbNewLine)
        End If

        If pubCapture.Status And pubCapture.Type = CAPTURE_BNR Then
            pubBNRSentence.MixDataeTiltXNow = pubCompass.mBNR.bubbleXnow
            pubBNRSentence.MixDataAccelX = pubCompass.mBNR.accelX
            pubBNRSentence.MixDataGyroXNow = pubCompass.mBNR.gyroXnow
            pubBNRSentence.MixDataGyroP = pubCompass.mBNR.gyroP
            pubBNRSentence.MixDataAngleP = pubCompass.mBNR.angleP
            pubBNRSentence.MixDataeTiltYNow = pubCompass.mBNR.bubbleYnow
            pubBNRSentence.MixDataAccelY = pubCompass.mBNR.accelY
            pubBNRSentence.MixDataGyroYNow = pubCompass.mBNR.gyroYnow
            pubBNRSentence.MixDataGyroR = pubCompass.mBNR.gyroR
            pubBNRSentence.MixDataAngleR = pubCompass.mBNR.angleR
            pubBNRSentence.MixDataeTiltY = pubCompass.mBNR.groundSpeed
            pubBNRSentence.MixDataAccelZ = pubCompass.mBNR.accelZ
            pubBNRSentence.MixDataGyroZNow = pubCompass.mBNR.circlingCorrection
            pubBNRSentence.MixDataGyroH = pubCompass.mBNR.gyroH
            pubBNRSentence.MixDataAngleH = pubCompass.mBNR.angleH
            pubBNRSentence.MixDataStatusFlags = pubCompass.mBNR.statusFlags

            pubBNRSentence.TimeRcvd = pubCompass.mBNR.timeRcvd
        End If
    End Sub
    ''' <summary>
    ''' Handles the RawMag block of a BNR sentence: three raw axes, their three sums and the bridge
    ''' measurement, recorded under BNRINDEX_RAWMAG.
    ''' </summary>
    Public Sub AV_RawMagData(ByVal iPort As Short)
        On Error Resume Next
        Static runaway As Boolean

        runaway = Not runaway

        ' Status variable check
        Dim pubPrevBNRRawMagA As Integer
        Dim pubPrevBNRRawMagB As Integer
        Dim pubPrevBNRRawMagC As Integer
        Dim pubPrevBNRRawMagSumA As Integer
        Dim pubPrevBNRRawMagSumB As Integer
        Dim pubPrevBNRRawMagSumC As Integer
        Dim pubPrevBNRRawMagBridgeMeas As Integer
        Dim pubPrevBNRTimeRcvd As Date

        pubPrevBNRRawMagA = pubCompass.mBNR.magA
        pubPrevBNRRawMagB = pubCompass.mBNR.magB
        pubPrevBNRRawMagC = pubCompass.mBNR.magC
        pubPrevBNRRawMagSumA = pubCompass.mBNR.magSumA
        pubPrevBNRRawMagSumB = pubCompass.mBNR.magSumB
        pubPrevBNRRawMagSumC = pubCompass.mBNR.magSumC
        pubPrevBNRRawMagBridgeMeas = pubCompass.mBNR.magBridgeMeas
        pubPrevBNRTimeRcvd = pubCompass.mBNR.timeRcvd

        If Not pubCompass Is Nothing Then
            If (pubLogCode And LOG_SENTENCES) And (Not pubLoadingLogView) Then
                comGetLog(True)
            Else
                comGetLog(False)
            End If
        End If

        If (pubRecord.Status And (pubRecord.SentenceType And RECORD_BNR)) = RECORD_BNR And _
            (pubRecord.Sentence(RECORD_BNRINDEX).Readings = 0 Or _
             pubRecord.Sentence(RECORD_BNRINDEX).BNRReadCount(BNRINDEX_RAWMAG) < _
             pubRecord.Sentence(RECORD_BNRINDEX).Readings) Then
            ' Seven values then the timestamp.
            Call comRecordBNR(RECORD_BNR, BNRINDEX_RAWMAG, _
            CStr(pubPrevBNRRawMagA) & pubCSVSeparator _
            & CStr(pubPrevBNRRawMagB) & pubCSVSeparator _
            & CStr(pubPrevBNRRawMagC) & pubCSVSeparator _
            & CStr(pubPrevBNRRawMagSumA) & pubCSVSeparator _
            & CStr(pubPrevBNRRawMagSumB) & pubCSVSeparator _
            & CStr(pubPrevBNRRawMagSumC) & pubCSVSeparator _
            & CStr(pubPrevBNRRawMagBridgeMeas) & pubCSVSeparator _
            & Format(pubPrevBNRTimeRcvd, "MM/dd/yyyy HH:mm:ss.fff") & vbNewLine)
        End If

        If pubCapture.Status And pubCapture.Type = CAPTURE_BNR Then
            pubBNRSentence.RawMagA = pubCompass.mBNR.magA
            pubBNRSentence.RawMagB = pubCompass.mBNR.magB
            pubBNRSentence.RawMagC = pubCompass.mBNR.magC
            pubBNRSentence.RawMagSumA = pubCompass.mBNR.magSumA
            pubBNRSentence.RawMagSumB = pubCompass.mBNR.magSumB
            pubBNRSentence.RawMagSumC = pubCompass.mBNR.magSumC
            pubBNRSentence.RawMagBridgeMeas = pubCompass.mBNR.magBridgeMeas

            pubBNRSentence.TimeRcvd = pubCompass.mBNR.timeRcvd
        End If
    End Sub
    ''' <summary>
    ''' Handles the RawTilt block of a BNR sentence: fourteen Integer readings recorded under
    ''' BNRINDEX_RAWTILT.
    ''' </summary>
    Public Sub AV_RawTiltData(ByVal iPort As Short)
        On Error Resume Next
        Static runaway As Boolean

        runaway = Not runaway

        ' Status variable check
        Dim pubPrevBNRRawTiltAccelA As Integer
        Dim pubPrevBNRRawTiltAccelB As Integer
        Dim pubPrevBNRRawTiltAccelC As Integer
        Dim pubPrevBNRRawTiltAccelTemp As Integer
        Dim pubPrevBNRRawTiltAp As Integer
        Dim pubPrevBNRRawTiltAm As Integer
        Dim pubPrevBNRRawTiltBp As Integer
        Dim pubPrevBNRRawTiltBm As Integer
        Dim pubPrevBNRRawTiltRefAp As Integer
        Dim pubPrevBNRRawTiltRefAm As Integer
        Dim pubPrevBNRRawTiltRefBp As Integer
        Dim pubPrevBNRRawTiltRefBm As Integer
        Dim pubPrevBNRRawTiltBridge As Integer
        Dim pubPrevBNRRawTiltTempGain As Integer
        Dim pubPrevBNRTimeRcvd As Date

        pubPrevBNRRawTiltAccelA = pubCompass.mBNR.rawAccelA
        pubPrevBNRRawTiltAccelB = pubCompass.mBNR.rawAccelB
        pubPrevBNRRawTiltAccelC = pubCompass.mBNR.rawAccelC
        ' The temperature column takes smoothTemp, and the bridge column below takes
        ' magBridgeMeas, the same field AV_RawMagData records.
        pubPrevBNRRawTiltAccelTemp = pubCompass.mBNR.smoothTemp
        pubPrevBNRRawTiltAp = pubCompass.mBNR.tiltAp
        pubPrevBNRRawTiltAm = pubCompass.mBNR.tiltAm
        pubPrevBNRRawTiltBp = pubCompass.mBNR.tiltBp
        pubPrevBNRRawTiltBm = pubCompass.mBNR.tiltBm
        pubPrevBNRRawTiltRefAp = pubCompass.mBNR.tiltRefAp
        pubPrevBNRRawTiltRefAm = pubCompass.mBNR.tiltRefAm
        pubPrevBNRRawTiltRefBp = pubCompass.mBNR.tiltRefBp
        pubPrevBNRRawTiltRefBm = pubCompass.mBNR.tiltRefBm
        pubPrevBNRRawTiltBridge = pubCompass.mBNR.magBridgeMeas
        pubPrevBNRRawTiltTempGain = pubCompass.mBNR.tiltTempGain
        pubPrevBNRTimeRcvd = pubCompass.mBNR.timeRcvd

        If Not pubCompass Is Nothing Then
            If (pubLogCode And LOG_SENTENCES) And (Not pubLoadingLogView) Then
                comGetLog(True)
            Else
                comGetLog(False)
            End If
        End If

        If (pubRecord.Status And (pubRecord.SentenceType And RECORD_BNR)) = RECORD_BNR And _
            (pubRecord.Sentence(RECORD_BNRINDEX).Readings = 0 Or _
             pubRecord.Sentence(RECORD_BNRINDEX).BNRReadCount(BNRINDEX_RAWTILT) < _
             pubRecord.Sentence(RECORD_BNRINDEX).Readings) Then
            ' Columns: three accelerometer axes, temperature, four tilt and four tilt reference
            ' readings, bridge and temperature gain, then the timestamp.
            Call comRecordBNR(RECORD_BNR, BNRINDEX_RAWTILT, _
            CStr(pubPrevBNRRawTiltAccelA) & pubCSVSeparator _
            & CStr(pubPrevBNRRawTiltAccelB) & pubCSVSeparator _
            & CStr(pubPrevBNRRawTiltAccelC) & pubCSVSeparator _
            & CStr(pubPrevBNRRawTiltAccelTemp) & pubCSVSeparator _
            & CStr(pubPrevBNRRawTiltAp) & pubCSVSeparator _
            & CStr(pubPrevBNRRawTiltAm) & pubCSVSeparator _
            & CStr(pubPrevBNRRawTiltBp) & pubCSVSeparator _
            & CStr(pubPrevBNRRawTiltBm) & pubCSVSeparator _
            & CStr(pubPrevBNRRawTiltRefAp) & pubCSVSeparator _
            & CStr(pubPrevBNRRawTiltRefAm) & pubCSVSeparator _
            & CStr(pubPrevBNRRawTiltRefBp) & pubCSVSeparator _
            & CStr(pubPrevBNRRawTiltRefBm) & pubCSVSeparator _
            & CStr(pubPrevBNRRawTiltBridge) & pubCSVSeparator _
            & CStr(pubPrevBNRRawTiltTempGain) & pubCSVSeparator _
            & Format(pubPrevBNRTimeRcvd, "MM/dd/yyyy HH:mm:ss.fff") & vbNewLine)
        End If

        If pubCapture.Status And pubCapture.Type = CAPTURE_BNR Then
            ' Capture uses smoothTemp and magBridgeMeas for its temperature and bridge fields,
            ' matching the recorded row.
            pubBNRSentence.RawTiltAccelA = pubCompass.mBNR.rawAccelA
            pubBNRSentence.RawTiltAccelB = pubCompass.mBNR.rawAccelB
            pubBNRSentence.RawTiltAccelC = pubCompass.mBNR.rawAccelC
            pubBNRSentence.RawTiltAccelTemp = pubCompass.mBNR.smoothTemp
            pubBNRSentence.RawTiltAp = pubCompass.mBNR.tiltAp
            pubBNRSentence.RawTiltAm = pubCompass.mBNR.tiltAm
            pubBNRSentence.RawTiltBp = pubCompass.mBNR.tiltBp
            pubBNRSentence.RawTiltBm = pubCompass.mBNR.tiltBm
            pubBNRSentence.RawTiltRefAp = pubCompass.mBNR.tiltRefAp
            pubBNRSentence.RawTiltRefAm = pubCompass.mBNR.tiltRefAm
            pubBNRSentence.RawTiltRefBp = pubCompass.mBNR.tiltRefBp
            pubBNRSentence.RawTiltRefBm = pubCompass.mBNR.tiltRefBm
            pubBNRSentence.RawTiltBridge = pubCompass.mBNR.magBridgeMeas
            pubBNRSentence.RawTiltTempGain = pubCompass.mBNR.tiltTempGain

            pubBNRSentence.TimeRcvd = pubCompass.mBNR.timeRcvd
        End If
    End Sub
    ''' <summary>
    ''' Handles the RawGyro block of a BNR sentence: three raw gyro axes, their temperatures, their
    ''' Now values and the bridge measurement, recorded under BNRINDEX_RAWGYRO.
    ''' </summary>
    Public Sub AV_RawGyroData(ByVal iPort As Short)
        On Error Resume Next
        Static runaway As Boolean

        runaway = Not runaway

        ' Status variable check
        Dim pubPrevBNRRawGyroA As Integer
        Dim pubPrevBNRRawGyroB As Integer
        Dim pubPrevBNRRawGyroC As Integer
        Dim pubPrevBNRRawGyroATemp As Integer
        Dim pubPrevBNRRawGyroBTemp As Integer
        Dim pubPrevBNRRawGyroCTemp As Integer
        Dim pubPrevBNRRawGyroANow As Integer
        Dim pubPrevBNRRawGyroBNow As Integer
        Dim pubPrevBNRRawGyroCNow As Integer
        Dim pubPrevBNRRawGyroBridge As Integer
        Dim pubPrevBNRTimeRcvd As Date

        pubPrevBNRRawGyroA = pubCompass.mBNR.rawGyroA
        pubPrevBNRRawGyroB = pubCompass.mBNR.rawGyroB
        pubPrevBNRRawGyroC = pubCompass.mBNR.rawGyroC
        pubPrevBNRRawGyroATemp = pubCompass.mBNR.gyroAtemp
        pubPrevBNRRawGyroBTemp = pubCompass.mBNR.gyroBtemp
        pubPrevBNRRawGyroCTemp = pubCompass.mBNR.gyroCtemp
        pubPrevBNRRawGyroANow = pubCompass.mBNR.gyroAnow
        pubPrevBNRRawGyroBNow = pubCompass.mBNR.gyroBnow
        pubPrevBNRRawGyroCNow = pubCompass.mBNR.gyroCnow
        ' magBridgeMeas is recorded here as well as in the RawMag and RawTilt rows.
        pubPrevBNRRawGyroBridge = pubCompass.mBNR.magBridgeMeas
        pubPrevBNRTimeRcvd = pubCompass.mBNR.timeRcvd

        If Not pubCompass Is Nothing Then
            If (pubLogCode And LOG_SENTENCES) And (Not pubLoadingLogView) Then
                comGetLog(True)
            Else
                comGetLog(False)
            End If
        End If

        If (pubRecord.Status And (pubRecord.SentenceType And RECORD_BNR)) = RECORD_BNR And _
            (pubRecord.Sentence(RECORD_BNRINDEX).Readings = 0 Or _
             pubRecord.Sentence(RECORD_BNRINDEX).BNRReadCount(BNRINDEX_RAWGYRO) < _
             pubRecord.Sentence(RECORD_BNRINDEX).Readings) Then
            Call comRecordBNR(RECORD_BNR, BNRINDEX_RAWGYRO, _
            CStr(pubPrevBNRRawGyroA) & pubCSVSeparator _
            & CStr(pubPrevBNRRawGyroB) & pubCSVSeparator _
            & CStr(pubPrevBNRRawGyroC) & pubCSVSeparator _
            & CStr(pubPrevBNRRawGyroATemp) & pubCSVSeparator _
            & CStr(pubPrevBNRRawGyroBTemp) & pubCSVSeparator _
            & CStr(pubPrevBNRRawGyroCTemp) & pubCSVSeparator _
            & CStr(pubPrevBNRRawGyroANow) & pubCSVSeparator _
            & CStr(pubPrevBNRRawGyroBNow) & pubCSVSeparator _
            & CStr(pubPrevBNRRawGyroCNow) & pubCSVSeparator _
            & CStr(pubPrevBNRRawGyroBridge) & pubCSVSeparator _
            & Format(pubPrevBNRTimeRcvd, "MM/dd/yyyy HH:mm:ss.fff") & vbNewLine)
        End If

        If pubCapture.Status And pubCapture.Type = CAPTURE_BNR Then
            pubBNRSentence.RawGyroA = pubCompass.mBNR.rawGyroA
            pubBNRSentence.RawGyroB = pubCompass.mBNR.rawGyroB
            pubBNRSentence.RawGyroC = pubCompass.mBNR.rawGyroC
            pubBNRSentence.RawGyroATemp = pubCompass.mBNR.gyroAtemp
            pubBNRSentence.RawGyroBTemp = pubCompass.mBNR.gyroBtemp
            pubBNRSentence.RawGyroCTemp = pubCompass.mBNR.gyroCtemp
            pubBNRSentence.RawGyroANow = pubCompass.mBNR.gyroAnow
            pubBNRSentence.RawGyroBNow = pubCompass.mBNR.gyroBnow
            pubBNRSentence.RawGyroCNow = pubCompass.mBNR.gyroCnow
            pubBNRSentence.RawGyroBridge = pubCompass.mBNR.magBridgeMeas

            pubBNRSentence.TimeRcvd = pubCompass.mBNR.timeRcvd
        End If
    End Sub
    ''' <summary>
    ''' Handles the angle block of a BIN sentence with the same steps as the BNR handlers, using
    ''' mBIN, comRecordBIN, the BININDEX_ANGLE counter and pubBINSentence.
    ''' </summary>
    Public Sub AngleData(ByVal iPort As Short)
        On Error Resume Next
        Static runaway As Boolean

        runaway = Not runaway

        ' Status variable check
        Dim pubPrevBINAngleHeading As Long
        Dim pubPrevBINAnglePitch As Long
        Dim pubPrevBINAngleRoll As Long
        Dim pubPrevBINAngleDip As Long
        Dim pubPrevBINAngleMagH As Long
        Dim pubPrevBINAngleInputMv As Long
        Dim pubPrevBINAngleAmbientTemp As Long
        Dim pubPrevBINTimeRcvd As Date

        ' Long locals; a fractional source value is rounded on assignment, before the temperature
        ' is divided below.
        pubPrevBINAngleHeading = pubCompass.mBIN.heading
        pubPrevBINAnglePitch = pubCompass.mBIN.pitch
        pubPrevBINAngleRoll = pubCompass.mBIN.roll
        pubPrevBINAngleDip = pubCompass.mBIN.dip
        pubPrevBINAngleMagH = pubCompass.mBIN.magH
        pubPrevBINAngleInputMv = pubCompass.mBIN.input_mV
        pubPrevBINAngleAmbientTemp = pubCompass.mBIN.ambientTemp
        pubPrevBINTimeRcvd = pubCompass.mBIN.timeRcvd

        If Not pubCompass Is Nothing Then
            If (pubLogCode And LOG_SENTENCES) And (Not pubLoadingLogView) Then
                comGetLog(True)
            Else
                comGetLog(False)
            End If
        End If

        ' BIN recording has its own Readings limit and per-block counters in
        ' Sentence(RECORD_BININDEX); Readings of 0 lets every reading through.
        If (pubRecord.Status And (pubRecord.SentenceType And RECORD_BIN)) = RECORD_BIN And (pubRecord.Sentence(RECORD_BININDEX).Readings = 0 Or _
            pubRecord.Sentence(RECORD_BININDEX).BINReadCount(BININDEX_ANGLE) < _
            pubRecord.Sentence(RECORD_BININDEX).Readings) Then
            ' Ambient temperature is divided by 10 with /, which yields a Double: a stored 253 is
            ' written as 25.3, with the current culture's decimal separator through CStr.
            Call comRecordBIN(RECORD_BIN, BININDEX_ANGLE, _
                CStr(pubPrevBINAngleHeading) & pubCSVSeparator _
                & CStr(pubPrevBINAnglePitch) & pubCSVSeparator _
                & CStr(pubPrevBINAngleRoll) & pubCSVSeparator _
                & CStr(pubPrevBINAngleDip) & pubCSVSeparator _
                & CStr(pubPrevBINAngleMagH) & pubCSVSeparator _
                & CStr(pubPrevBINAngleInputMv) & pubCSVSeparator _
                & CStr(pubPrevBINAngleAmbientTemp / 10) & pubCSVSeparator _
                & Format(pubPrevBINTimeRcvd, "MM/dd/yyyy HH:mm:ss.fff") & vbNewLine)
        End If

        If pubCapture.Status And pubCapture.Type = CAPTURE_BIN Then
            pubBINSentence.AngleHeading = pubCompass.mBIN.heading
            pubBINSentence.AnglePitch = pubCompass.mBIN.pitch
            pubBINSentence.AngleRoll = pubCompass.mBIN.roll
            pubBINSentence.AngleDip = pubCompass.mBIN.dip
            pubBINSentence.AngleMagH = pubCompass.mBIN.magH
            ' Capture also copies accelTotal, which the recorded angle row does not include.
            pubBINSentence.AngleAccelTotal = pubCompass.mBIN.accelTotal
            pubBINSentence.AngleInputMv = pubCompass.mBIN.input_mV
            ' Capture stores the temperature divided by 10 as well, matching the recorded value.
            pubBINSentence.AngleAmbientTemp = pubCompass.mBIN.ambientTemp / 10
            pubBINSentence.TimeRcvd = pubCompass.mBIN.timeRcvd
        End If
    End Sub
    ''' <summary>
    ''' Handles an HDG sentence: heading, deviation and variation with their directions are snapshot
    ''' into an HDG_TYPE, logged, recorded as one row and captured into pubHDGSentence.
    ''' </summary>
    Public Sub HDG(ByVal iPort As Short)
        On Error Resume Next
        Dim pubPrevHDGDeviation As String
        Dim pubPrevHDGVariation As String
        Dim pubPrevHDG As HDG_TYPE

        ' Status variable check
        pubPrevHDG.headingX10 = pubCompass.mHDG.heading
        pubPrevHDG.deviationX10 = pubCompass.mHDG.deviation
        ' Direction values are stored as strings so they can be written straight into the row.
        pubPrevHDG.deviationDir = CStr(pubCompass.mHDG.deviationDir)
        pubPrevHDG.variationX10 = pubCompass.mHDG.variation
        pubPrevHDG.variationDir = CStr(pubCompass.mHDG.variationDir)
        pubPrevHDG.noHeading = pubCompass.mHDG.noHeading
        pubPrevHDG.TimeRcvd = pubCompass.mHDG.timeRcvd

        If Not pubCompass Is Nothing Then
            If (pubLogCode And LOG_SENTENCES) And (Not pubLoadingLogView) Then
                comGetLog(True)
            Else
                comGetLog(False)
            End If
        End If

        If (pubRecord.Status And (pubRecord.SentenceType And RECORD_HDG)) = RECORD_HDG Then
            Dim tempHdg As String
            ' No heading leaves the heading column empty, while deviation and variation are still
            ' written.
            If pubPrevHDG.noHeading Then
                tempHdg = ""
            Else
                ' If degrees, format nicely
                If pubUnits.AnglesX10 And (pubUnits.Radix = RADIX_DECIMAL) And (pubUnits.Angles = ANGLES_DEGREES) Then
                    tempHdg = Format(pubPrevHDG.headingX10, "0.0")
                Else
                    tempHdg = CStr(pubPrevHDG.headingX10)
                End If
            End If
            ' Deviation and variation are written as magnitudes; Math.Abs drops the sign and the
            ' direction columns carry the side, so -25 is written as 25 in the integer format.
            If pubUnits.AnglesX10 And (pubUnits.Radix = RADIX_DECIMAL) And (pubUnits.Angles = ANGLES_DEGREES) Then
                pubPrevHDGDeviation = Format(Math.Abs(pubPrevHDG.deviationX10), "0.0")
            Else
                pubPrevHDGDeviation = CStr(Math.Abs(pubPrevHDG.deviationX10))
            End If
            If pubUnits.AnglesX10 And (pubUnits.Radix = RADIX_DECIMAL) And (pubUnits.Angles = ANGLES_DEGREES) Then
                pubPrevHDGVariation = Format(Math.Abs(pubPrevHDG.variationX10), "0.0")
            Else
                pubPrevHDGVariation = CStr(Math.Abs(pubPrevHDG.variationX10))
            End If

            ' Columns: heading, deviation, deviation direction, variation, variation direction,
            ' timestamp.
            Call comRecord(RECORD_HDG, RECORD_HDGINDEX, tempHdg _
            & pubCSVSeparator _
            & pubPrevHDGDeviation _
            & pubCSVSeparator _
            & pubPrevHDG.deviationDir _
            & pubCSVSeparator _
            & pubPrevHDGVariation _
            & pubCSVSeparator _
            & pubPrevHDG.variationDir _
            & pubCSVSeparator _
            & Format(pubPrevHDG.TimeRcvd, "MM/dd/yyyy HH:mm:ss.fff") & vbNewLine)
        End If

        If pubCapture.Status And pubCapture.Type = CAPTURE_HDG Then
            pubHDGSentence.headingX10 = pubCompass.mHDG.heading
            pubHDGSentence.noHeading = pubCompass.mHDG.noHeading
            pubHDGSentence.deviationX10 = pubCompass.mHDG.deviation
            pubHDGSentence.deviationDir = CStr(pubCompass.mHDG.deviationDir)
            pubHDGSentence.variationX10 = pubCompass.mHDG.variation
            pubHDGSentence.variationDir = CStr(pubCompass.mHDG.variationDir)

            pubHDGSentence.TimeRcvd = pubCompass.mHDG.timeRcvd
        End If
    End Sub
    ''' <summary>
    ''' Handles an HDT sentence: one heading and its no-heading flag, recorded as heading and
    ''' timestamp and captured into pubHDTSentence.
    ''' </summary>
    Public Sub HDT(ByVal iPort As Short)
        On Error Resume Next
        ' Status variable check
        Dim pubPrevHDT As HDT_TYPE

        pubPrevHDT.headingX10 = pubCompass.mHDT.heading
        pubPrevHDT.noHeading = pubCompass.mHDT.noHeading
        pubPrevHDT.TimeRcvd = pubCompass.mHDT.timeRcvd

        If Not pubCompass Is Nothing Then
            If (pubLogCode And LOG_SENTENCES) And (Not pubLoadingLogView) Then
                comGetLog(True)
            Else
                comGetLog(False)
            End If
        End If

        If (pubRecord.Status And (pubRecord.SentenceType And RECORD_HDT)) = RECORD_HDT Then
            Dim tempHdg As String

            If pubPrevHDT.noHeading Then
                tempHdg = ""
            Else
                ' If degrees, format nicely
                If pubUnits.AnglesX10 And (pubUnits.Radix = RADIX_DECIMAL) And (pubUnits.Angles = ANGLES_DEGREES) Then
                    tempHdg = Format(pubPrevHDT.headingX10, "0.0")
                Else
                    tempHdg = CStr(pubPrevHDT.headingX10)
                End If
            End If
            ' Two columns: the heading, empty when the device reports none, and the timestamp.
            Call comRecord(RECORD_HDT, RECORD_HDTINDEX, tempHdg _
            & pubCSVSeparator _
            & Format(pubPrevHDT.TimeRcvd, "MM/dd/yyyy HH:mm:ss.fff") & vbNewLine)
        End If

        ' Non polled sentence check
        If pubCapture.Status And pubCapture.Type = CAPTURE_HDT Then
            ' Capture keeps the no-heading flag next to the heading so the two stay paired.
            pubHDTSentence.headingX10 = pubCompass.mHDT.heading
            pubHDTSentence.noHeading = pubCompass.mHDT.noHeading

            pubHDTSentence.TimeRcvd = pubCompass.mHDT.timeRcvd
        End If
    End Sub
    ''' <summary>
    ''' Handles an HTM sentence: heading, pitch and roll each carry a status letter that decides
    ''' whether the value is written; dip and magH are written whatever the status.
    ''' </summary>
    Public Sub HTM(ByVal iPort As Short)
        On Error Resume Next
        ' Status variable check
        Dim pubPrevHTMHeading As String
        Dim pubPrevHTMPitch As String
        Dim pubPrevHTMRoll As String
        Dim pubPrevHTMDip As String
        Dim pubPrevHTMMagH As String
        Dim pubPrevHTM As HTM_TYPE

        pubPrevHTM.headingX10 = pubCompass.mHTM.heading
        ' Status characters are converted to strings so Asc can read them and the row can carry
        ' them.
        pubPrevHTM.magStatus = CStr(pubCompass.mHTM.headingStatus)
        pubPrevHTM.pitchX10 = pubCompass.mHTM.pitch
        pubPrevHTM.pitchStatus = CStr(pubCompass.mHTM.pitchStatus)
        pubPrevHTM.rollX10 = pubCompass.mHTM.roll
        pubPrevHTM.rollStatus = CStr(pubCompass.mHTM.rollStatus)
        pubPrevHTM.dipX10 = pubCompass.mHTM.dipAngle
        pubPrevHTM.magH = pubCompass.mHTM.magH
        pubPrevHTM.TimeRcvd = pubCompass.mHTM.timeRcvd

        If Not pubCompass Is Nothing Then
            If (pubLogCode And LOG_SENTENCES) And (Not pubLoadingLogView) Then
                comGetLog(True)
            Else
                comGetLog(False)
            End If
        End If

        If (pubRecord.Status And (pubRecord.SentenceType And RECORD_HTM)) = RECORD_HTM Then
            ' Asc reads the code of the status's first character; only the six listed codes write
            ' the heading, and any other status leaves the heading column empty while the status
            ' itself is still written.
            Select Case Asc(pubPrevHTM.magStatus)
                Case 77, 78, 79, 109, 110, 111
                    ' M, N, O, m, n, o
                    If pubUnits.AnglesX10 And (pubUnits.Radix = RADIX_DECIMAL) And (pubUnits.Angles = ANGLES_DEGREES) Then
                        pubPrevHTMHeading = Format(pubPrevHTM.headingX10, "0.0")
                    Else
                        pubPrevHTMHeading = CStr(pubPrevHTM.headingX10)
                    End If
                Case Else
                    pubPrevHTMHeading = ""
            End Select

            Select Case Asc(pubPrevHTM.pitchStatus)
                Case 77, 78, 79, 109, 110, 111
                    ' M, N, O, m, n, o
                    If pubUnits.AnglesX10 And (pubUnits.Radix = RADIX_DECIMAL) And (pubUnits.Angles = ANGLES_DEGREES) Then
                        pubPrevHTMPitch = Format(pubPrevHTM.pitchX10, "0.0")
                    Else
                        pubPrevHTMPitch = CStr(pubPrevHTM.pitchX10)
                    End If
                Case Else
                    pubPrevHTMPitch = ""
            End Select

            Select Case Asc(pubPrevHTM.rollStatus)
                Case 77, 78, 79, 109, 110, 111
                    ' M, N, O, m, n, o
                    If pubUnits.AnglesX10 And (pubUnits.Radix = RADIX_DECIMAL) And (pubUnits.Angles = ANGLES_DEGREES) Then
                        pubPrevHTMRoll = Format(pubPrevHTM.rollX10, "0.0")
                    Else
                        pubPrevHTMRoll = CStr(pubPrevHTM.rollX10)
                    End If
                Case Else
                    pubPrevHTMRoll = ""
            End Select

            ' Dip and magH have no status gate and use the same one-decimal rule as the angles.
            If pubUnits.AnglesX10 And (pubUnits.Radix = RADIX_DECIMAL) And (pubUnits.Angles = ANGLES_DEGREES) Then
                pubPrevHTMDip = Format(pubPrevHTM.dipX10, "0.0")
            Else
                pubPrevHTMDip = CStr(pubPrevHTM.dipX10)
            End If
            If pubUnits.AnglesX10 And (pubUnits.Radix = RADIX_DECIMAL) And (pubUnits.Angles = ANGLES_DEGREES) Then
                pubPrevHTMMagH = Format(pubPrevHTM.magH, "0.0")
            Else
                pubPrevHTMMagH = CStr(pubPrevHTM.magH)
            End If

            ' Columns alternate value and status for heading, pitch and roll, then dip, magH and
            ' the timestamp: nine columns in all.
            Call comRecord(RECORD_HTM, RECORD_HTMINDEX, pubPrevHTMHeading _
            & pubCSVSeparator _
            & pubPrevHTM.magStatus _
            & pubCSVSeparator _
            & pubPrevHTMPitch _
            & pubCSVSeparator _
            & pubPrevHTM.pitchStatus _
            & pubCSVSeparator _
            & pubPrevHTMRoll _
            & pubCSVSeparator _
            & pubPrevHTM.rollStatus _
            & pubCSVSeparator _
            & pubPrevHTMDip _
            & pubCSVSeparator _
            & pubPrevHTMMagH _
            & pubCSVSeparator _
            & Format(pubPrevHTM.TimeRcvd, "MM/dd/yyyy HH:mm:ss.fff") & vbNewLine)
        End If

        ' Non polled sentence check
        If pubCapture.Status And pubCapture.Type = CAPTURE_HTM Then
            pubHTMSentence.headingX10 = pubCompass.mHTM.heading
            pubHTMSentence.magStatus = CStr(pubCompass.mHTM.headingStatus)
            pubHTMSentence.pitchX10 = pubCompass.mHTM.pitch
            pubHTMSentence.pitchStatus = CStr(pubCompass.mHTM.pitchStatus)
            pubHTMSentence.rollX10 = pubCompass.mHTM.roll
            pubHTMSentence.rollStatus = CStr(pubCompass.mHTM.rollStatus)
            pubHTMSentence.dipX10 = pubCompass.mHTM.dipAngle
            pubHTMSentence.magH = pubCompass.mHTM.magH

            pubHTMSentence.TimeRcvd = pubCompass.mHTM.timeRcvd
        End If
    End Sub
    ''' <summary>
    ''' Handles an NCD sentence: two tilt values, four magnetic components and a heading, recorded
    ''' under RECORD_NCD and captured into pubNCDSentence.
    ''' </summary>
    Public Sub NCD(ByVal iPort As Short)
        On Error Resume Next
        ' Status variable check
        Dim pubPreviousNCDHeading As String
        Dim pubPreviousNCD As NCD_TYPE

        pubPreviousNCD.tanP = pubCompass.mNCD.tanP
        pubPreviousNCD.tanR = pubCompass.mNCD.tanR
        pubPreviousNCD.magN = pubCompass.mNCD.magN
        pubPreviousNCD.magE = pubCompass.mNCD.magE
        pubPreviousNCD.magH = pubCompass.mNCD.magH
        pubPreviousNCD.magV = pubCompass.mNCD.magV
        pubPreviousNCD.headingX10 = pubCompass.mNCD.heading
        pubPreviousNCD.noHeading = pubCompass.mNCD.noHeading
        pubPreviousNCD.TimeRcvd = pubCompass.mNCD.timeRcvd

        If Not pubCompass Is Nothing Then
            If (pubLogCode And LOG_SENTENCES) And (Not pubLoadingLogView) Then
                comGetLog(True)
            Else
                comGetLog(False)
            End If
        End If

        If (pubRecord.Status And (pubRecord.SentenceType And RECORD_NCD)) = RECORD_NCD Then
            ' As in CCD, no heading empties only the heading column.
            If pubPreviousNCD.noHeading Then
                pubPreviousNCDHeading = ""
            Else
                ' If degrees, format nicely
                If pubUnits.AnglesX10 And (pubUnits.Radix = RADIX_DECIMAL) And (pubUnits.Angles = ANGLES_DEGREES) Then
                    pubPreviousNCDHeading = Format(pubPreviousNCD.headingX10, "0.0")
                Else
                    pubPreviousNCDHeading = CStr(pubPreviousNCD.headingX10)
                End If
            End If
            ' Columns: the two tilt values, magN, magE, magH, magV, heading, timestamp.
            Call comRecord(RECORD_NCD, RECORD_NCDINDEX, CStr(pubPreviousNCD.tanP) & pubCSVSeparator _
            & CStr(pubPreviousNCD.tanR) & pubCSVSeparator _
            & CStr(pubPreviousNCD.magN) & pubCSVSeparator _
            & CStr(pubPreviousNCD.magE) & pubCSVSeparator _
            & CStr(pubPreviousNCD.magH) & pubCSVSeparator _
            & CStr(pubPreviousNCD.magV) & pubCSVSeparator _
            & pubPreviousNCDHeading _
            & pubCSVSeparator _
            & Format(pubPreviousNCD.TimeRcvd, "MM/dd/yyyy HH:mm:ss.fff") & vbNewLine)
        End If
        If pubCapture.Status And pubCapture.SentenceType = CAPTURE_NCD Then
            pubNCDSentence.tanP = pubCompass.mNCD.tanP
            pubNCDSentence.tanR = pubCompass.mNCD.tanR
            pubNCDSentence.magN = pubCompass.mNCD.magN
            pubNCDSentence.magE = pubCompass.mNCD.magE
            pubNCDSentence.magH = pubCompass.mNCD.magH
            pubNCDSentence.magV = pubCompass.mNCD.magV
            pubNCDSentence.headingX10 = pubCompass.mNCD.heading
            pubNCDSentence.noHeading = pubCompass.mNCD.noHeading

            pubNCDSentence.TimeRcvd = pubCompass.mNCD.timeRcvd
        End If
    End Sub
    ''' <summary>
    ''' Handles an RCD sentence: four tilt and six magnetic raw values, written with CStr and no
    ''' unit formatting, then captured into pubRCDSentence.
    ''' </summary>
    Public Sub RCD(ByVal iPort As Short)
        On Error Resume Next
        ' Status variable check
        Dim pubPreviousRCD As RCD_TYPE

        pubPreviousRCD.tiltAp = pubCompass.mRCD.tiltAp
        pubPreviousRCD.tiltAm = pubCompass.mRCD.tiltAm
        pubPreviousRCD.tiltBp = pubCompass.mRCD.tiltBp
        pubPreviousRCD.tiltBm = pubCompass.mRCD.tiltBm
        pubPreviousRCD.magA = pubCompass.mRCD.magA
        pubPreviousRCD.magB = pubCompass.mRCD.magB
        pubPreviousRCD.magC = pubCompass.mRCD.magC
        pubPreviousRCD.magAsr = pubCompass.mRCD.magAsr
        pubPreviousRCD.magBsr = pubCompass.mRCD.magBsr
        pubPreviousRCD.magCsr = pubCompass.mRCD.magCsr
        pubPreviousRCD.TimeRcvd = pubCompass.mRCD.timeRcvd

        If Not pubCompass Is Nothing Then
            If (pubLogCode And LOG_SENTENCES) And (Not pubLoadingLogView) Then
                comGetLog(True)
            Else
                comGetLog(False)
            End If
        End If

        If (pubRecord.Status And (pubRecord.SentenceType And RECORD_RCD)) = RECORD_RCD Then
            ' Ten values then the timestamp, in snapshot order.
            Call comRecord(RECORD_RCD, RECORD_RCDINDEX, CStr(pubPreviousRCD.tiltAp) & pubCSVSeparator _
            & CStr(pubPreviousRCD.tiltAm) & pubCSVSeparator _
            & CStr(pubPreviousRCD.tiltBp) & pubCSVSeparator _
            & CStr(pubPreviousRCD.tiltBm) & pubCSVSeparator _
            & CStr(pubPreviousRCD.magA) & pubCSVSeparator _
            & CStr(pubPreviousRCD.magB) & pubCSVSeparator _
            & CStr(pubPreviousRCD.magC) & pubCSVSeparator _
            & CStr(pubPreviousRCD.magAsr) & pubCSVSeparator _
            & CStr(pubPreviousRCD.magBsr) & pubCSVSeparator _
            & CStr(pubPreviousRCD.magCsr) & pubCSVSeparator _
            & Format(pubPreviousRCD.TimeRcvd, "MM/dd/yyyy HH:mm:ss.fff") & vbNewLine)
        End If

        If pubCapture.Status And pubCapture.Type = CAPTURE_RCD Then
            pubRCDSentence.tiltAp = pubCompass.mRCD.tiltAp
            pubRCDSentence.tiltAm = pubCompass.mRCD.tiltAm
            pubRCDSentence.tiltBp = pubCompass.mRCD.tiltBp
            pubRCDSentence.tiltBm = pubCompass.mRCD.tiltBm
            pubRCDSentence.magA = pubCompass.mRCD.magA
            pubRCDSentence.magB = pubCompass.mRCD.magB
            pubRCDSentence.magC = pubCompass.mRCD.magC
            pubRCDSentence.magAsr = pubCompass.mRCD.magAsr
            pubRCDSentence.magBsr = pubCompass.mRCD.magBsr
            pubRCDSentence.magCsr = pubCompass.mRCD.magCsr

            pubRCDSentence.TimeRcvd = pubCompass.mRCD.timeRcvd
        End If
    End Sub
    ''' <summary>
    ''' Handles an XDR sentence, where each of pitch, roll and the three magnetic axes may be
    ''' absent; an absent value is written as an empty column, so the row always has six columns.
    ''' </summary>
    Public Sub XDR(ByVal iPort As Short)
        On Error Resume Next
        ' Status variable check
        Dim pubPrevXDRPitch As String
        Dim pubPrevXDRRoll As String
        Dim pubPrevXDRMagX As String
        Dim pubPrevXDRMagY As String
        Dim pubPrevXDRMagZ As String
        Dim pubPrevXDR As XDR_TYPE

        pubPrevXDR.pitchX10 = pubCompass.mXDR.pitch
        pubPrevXDR.rollX10 = pubCompass.mXDR.roll
        pubPrevXDR.magX = pubCompass.mXDR.magX
        pubPrevXDR.magY = pubCompass.mXDR.magY
        pubPrevXDR.magZ = pubCompass.mXDR.magZ
        pubPrevXDR.HasPitch = pubCompass.mXDR.hasPitch
        pubPrevXDR.HasRoll = pubCompass.mXDR.hasRoll
        pubPrevXDR.HasMagX = pubCompass.mXDR.hasMagX
        pubPrevXDR.HasMagY = pubCompass.mXDR.hasMagY
        pubPrevXDR.HasMagZ = pubCompass.mXDR.hasMagZ
        pubPrevXDR.TimeRcvd = pubCompass.mXDR.timeRcvd

        If Not pubCompass Is Nothing Then
            If (pubLogCode And LOG_SENTENCES) And (Not pubLoadingLogView) Then
                comGetLog(True)
            Else
                comGetLog(False)
            End If
        End If

        If (pubRecord.Status And (pubRecord.SentenceType And RECORD_XDR)) = RECORD_XDR Then
            If pubCompass.mXDR.hasPitch Then
                ' Pitch and roll follow the one-decimal rule; the magnetic axes below are always
                ' written with CStr.
                If pubUnits.AnglesX10 And (pubUnits.Radix = RADIX_DECIMAL) And (pubUnits.Angles = ANGLES_DEGREES) Then
                    pubPrevXDRPitch = Format(pubPrevXDR.pitchX10, "0.0")
                Else
                    pubPrevXDRPitch = CStr(pubPrevXDR.pitchX10)
                End If
            Else
                pubPrevXDRPitch = ""
            End If

            If pubCompass.mXDR.hasRoll Then
                If pubUnits.AnglesX10 And (pubUnits.Radix = RADIX_DECIMAL) And (pubUnits.Angles = ANGLES_DEGREES) Then
                    pubPrevXDRRoll = Format(pubPrevXDR.rollX10, "0.0")
                Else
                    pubPrevXDRRoll = CStr(pubPrevXDR.rollX10)
                End If
            Else
                pubPrevXDRRoll = ""
            End If

            If pubCompass.mXDR.hasMagX Then
                pubPrevXDRMagX = CStr(pubPrevXDR.magX)
            Else
                pubPrevXDRMagX = ""
            End If

            If pubCompass.mXDR.hasMagY Then
                pubPrevXDRMagY = CStr(pubPrevXDR.magY)
            Else
                pubPrevXDRMagY = ""
            End If

            If pubCompass.mXDR.hasMagZ Then
                pubPrevXDRMagZ = CStr(pubPrevXDR.magZ)
            Else
                pubPrevXDRMagZ = ""
            End If

            Call comRecord(RECORD_XDR, RECORD_XDRINDEX, pubPrevXDRPitch _
            & pubCSVSeparator _
            & pubPrevXDRRoll _
            & pubCSVSeparator _
            & pubPrevXDRMagX _
            & pubCSVSeparator _
            & pubPrevXDRMagY _
            & pubCSVSeparator _
            & pubPrevXDRMagZ _
            & pubCSVSeparator _
            & Format(pubPrevXDR.TimeRcvd, "MM/dd/yyyy HH:mm:ss.fff") _
            & vbNewLine)
        End If

        ' Non polled sentence check
        If pubCapture.Status And pubCapture.Type = CAPTURE_XDR Then
            ' Capture copies the values and presence flags straight from mXDR, whatever recording
            ' did above.
            pubXDRSentence.pitchX10 = pubCompass.mXDR.pitch
            pubXDRSentence.rollX10 = pubCompass.mXDR.roll
            pubXDRSentence.magX = pubCompass.mXDR.magX
            pubXDRSentence.magY = pubCompass.mXDR.magY
            pubXDRSentence.magZ = pubCompass.mXDR.magZ
            pubXDRSentence.HasPitch = pubCompass.mXDR.hasPitch
            pubXDRSentence.HasRoll = pubCompass.mXDR.hasRoll
            pubXDRSentence.HasMagX = pubCompass.mXDR.hasMagX
            pubXDRSentence.HasMagY = pubCompass.mXDR.hasMagY
            pubXDRSentence.HasMagZ = pubCompass.mXDR.hasMagZ

            pubXDRSentence.TimeRcvd = pubCompass.mXDR.timeRcvd
        End If
    End Sub
    ''' <summary>
    ''' Handles the NormMag block of a BIN sentence: two tilt values, three magnetic axes and the N,
    ''' E, V components as Long, recorded under BININDEX_NORMMAG.
    ''' </summary>
    Public Sub NormMagData(ByVal iPort As Short)
        On Error Resume Next
        Static runaway As Boolean

        runaway = Not runaway

        ' Status variable check
        Dim pubPrevBINNormMagTiltX As Long
        Dim pubPrevBINNormMagTiltY As Long
        Dim pubPrevBINNormMagX As Long
        Dim pubPrevBINNormMagY As Long
        Dim pubPrevBINNormMagZ As Long
        Dim pubPrevBINNormMagN As Long
        Dim pubPrevBINNormMagE As Long
        Dim pubPrevBINNormMagV As Long
        Dim pubPrevBINTimeRcvd As Date

        pubPrevBINNormMagTiltX = pubCompass.mBIN.tiltX
        pubPrevBINNormMagTiltY = pubCompass.mBIN.tiltY
        pubPrevBINNormMagX = pubCompass.mBIN.magX
        pubPrevBINNormMagY = pubCompass.mBIN.magY
        pubPrevBINNormMagZ = pubCompass.mBIN.magZ
        pubPrevBINNormMagN = pubCompass.mBIN.magN
        pubPrevBINNormMagE = pubCompass.mBIN.magE
        pubPrevBINNormMagV = pubCompass.mBIN.magV
        pubPrevBINTimeRcvd = pubCompass.mBIN.timeRcvd

        If Not pubCompass Is Nothing Then
            If (pubLogCode And LOG_SENTENCES) And (Not pubLoadingLogView) Then
                comGetLog(True)
            Else
                comGetLog(False)
            End If
        End If

        ' The limit and counters come from Sentence(RECORD_BININDEX), which NormTiltData,
        ' RawGyroData, RawAccelData, RawMagData and RawTiltData also read. Each one counts in its
        ' own BINReadCount slot.
        If (pubRecord.Status And (pubRecord.SentenceType And RECORD_BIN)) = RECORD_BIN And (pubRecord.Sentence(RECORD_BININDEX).Readings = 0 Or _
            pubRecord.Sentence(RECORD_BININDEX).BINReadCount(BININDEX_NORMMAG) < _
            pubRecord.Sentence(RECORD_BININDEX).Readings) Then
            ' Eight values then the timestamp.
            Call comRecordBIN(RECORD_BIN, BININDEX_NORMMAG, CStr(pubPrevBINNormMagTiltX) _
                & pubCSVSeparator _
                & CStr(pubPrevBINNormMagTiltY) _
                & pubCSVSeparator _
                & CStr(pubPrevBINNormMagX) _
                & pubCSVSeparator _
                & CStr(pubPrevBINNormMagY) _
                & pubCSVSeparator _
                & CStr(pubPrevBINNormMagZ) _
                & pubCSVSeparator _
                & CStr(pubPrevBINNormMagN) _
                & pubCSVSeparator _
                & CStr(pubPrevBINNormMagE) _
                & pubCSVSeparator _
                & CStr(pubPrevBINNormMagV) _
                & pubCSVSeparator _
                & Format(pubPrevBINTimeRcvd, "MM/dd/yyyy HH:mm:ss.fff") & vbNewLine)
        End If

        If pubCapture.Status And pubCapture.Type = CAPTURE_BIN Then
            pubBINSentence.NormMagTiltX = pubCompass.mBIN.tiltX
            pubBINSentence.NormMagTiltY = pubCompass.mBIN.tiltY
            pubBINSentence.NormMagX = pubCompass.mBIN.magX
            pubBINSentence.NormMagY = pubCompass.mBIN.magY
            pubBINSentence.NormMagZ = pubCompass.mBIN.magZ
            pubBINSentence.NormMagN = pubCompass.mBIN.magN
            pubBINSentence.NormMagE = pubCompass.mBIN.magE
            pubBINSentence.NormMagV = pubCompass.mBIN.magV
            pubBINSentence.TimeRcvd = pubCompass.mBIN.timeRcvd
        End If
    End Sub
    ''' <summary>
    ''' Handles the NormTilt block of a BIN sentence: two tilt values, two gyro values and the
    ''' bridge measurement, recorded under BININDEX_NORMTILT.
    ''' </summary>
    Public Sub NormTiltData(ByVal iPort As Short)
        On Error Resume Next
        Static runaway As Boolean

        runaway = Not runaway

        ' Status variable check
        Dim pubPrevBINNormTiltA As Long
        Dim pubPrevBINNormTiltB As Long
        Dim pubPrevBINNormTiltGyroA As Long
        Dim pubPrevBINNormTiltGyroB As Long
        Dim pubPrevBINNormTiltBridgeMeas As Long
        Dim pubPrevBINTimeRcvd As Date

        pubPrevBINNormTiltA = pubCompass.mBIN.tiltA
        pubPrevBINNormTiltB = pubCompass.mBIN.tiltB
        pubPrevBINNormTiltGyroA = pubCompass.mBIN.gyroA
        pubPrevBINNormTiltGyroB = pubCompass.mBIN.gyroB
        pubPrevBINNormTiltBridgeMeas = pubCompass.mBIN.bridgeMeas
        pubPrevBINTimeRcvd = pubCompass.mBIN.timeRcvd

        If Not pubCompass Is Nothing Then
            If (pubLogCode And LOG_SENTENCES) And (Not pubLoadingLogView) Then
                comGetLog(True)
            Else
                comGetLog(False)
            End If
        End If

        If (pubRecord.Status And (pubRecord.SentenceType And RECORD_BIN)) = RECORD_BIN And (pubRecord.Sentence(RECORD_BININDEX).Readings = 0 Or _
            pubRecord.Sentence(RECORD_BININDEX).BINReadCount(BININDEX_NORMTILT) < _
            pubRecord.Sentence(RECORD_BININDEX).Readings) Then
                ' Five values then the timestamp.
                Call comRecordBIN(RECORD_BIN, BININDEX_NORMTILT, CStr(pubPrevBINNormTiltA) _
                & pubCSVSeparator _
                & CStr(pubPrevBINNormTiltB) _
                & pubCSVSeparator _
                & CStr(pubPrevBINNormTiltGyroA) _
                & pubCSVSeparator _
                & CStr(pubPrevBINNormTiltGyroB) _
                & pubCSVSeparator _
                & CStr(pubPrevBINNormTiltBridgeMeas) _
                & pubCSVSeparator _
                & Format(pubPrevBINTimeRcvd, "MM/dd/yyyy HH:mm:ss.fff") & vbNewLine)
        End If

        If pubCapture.Status And pubCapture.Type = CAPTURE_BIN Then
            pubBINSentence.NormTiltA = pubCompass.mBIN.tiltA
            pubBINSentence.NormTiltB = pubCompass.mBIN.tiltB
            pubBINSentence.NormTiltGyroA = pubCompass.mBIN.gyroA
            pubBINSentence.NormTiltGyroB = pubCompass.mBIN.gyroB
            ' Capture also copies accelA, accelB and accelZ, which the recorded row leaves out.
            pubBINSentence.NormTiltAccelA = pubCompass.mBIN.accelA
            pubBINSentence.NormTiltAccelB = pubCompass.mBIN.accelB
            pubBINSentence.NormTiltAccelZ = pubCompass.mBIN.accelZ
            pubBINSentence.NormTiltBridgeMeas = pubCompass.mBIN.bridgeMeas
            pubBINSentence.TimeRcvd = pubCompass.mBIN.timeRcvd
        End If
    End Sub
    ''' <summary>
    ''' Handles the RawGyro block of a BIN sentence: raw A and B gyro values with their vref and
    ''' temperature values, recorded under BININDEX_RAWGYRO.
    ''' </summary>
    Public Sub RawGyroData(ByVal iPort As Short)
        On Error Resume Next
        Static runaway As Boolean

        runaway = Not runaway

        ' Status variable check
        Dim pubPrevBINRawGyroA As Long
        Dim pubPrevBINRawGyroB As Long
        Dim pubPrevBINRawGyroAvref As Long
        Dim pubPrevBINRawGyroBvref As Long
        Dim pubPrevBINRawGyroATemp As Long
        Dim pubPrevBINRawGyroBTemp As Long
        Dim pubPrevBINTimeRcvd As Date

        pubPrevBINRawGyroA = pubCompass.mBIN.rawGyroA
        pubPrevBINRawGyroB = pubCompass.mBIN.rawGyroB
        pubPrevBINRawGyroAvref = pubCompass.mBIN.gyroAvref
        pubPrevBINRawGyroBvref = pubCompass.mBIN.gyroBvref
        pubPrevBINRawGyroATemp = pubCompass.mBIN.gyroAtemp
        pubPrevBINRawGyroBTemp = pubCompass.mBIN.gyroBtemp
        pubPrevBINTimeRcvd = pubCompass.mBIN.timeRcvd

        If Not pubCompass Is Nothing Then
            If (pubLogCode And LOG_SENTENCES) And (Not pubLoadingLogView) Then
                comGetLog(True)
            Else
                comGetLog(False)
            End If
        End If

        If (pubRecord.Status And (pubRecord.SentenceType And RECORD_BIN)) = RECORD_BIN And (pubRecord.Sentence(RECORD_BININDEX).Readings = 0 Or _
            pubRecord.Sentence(RECORD_BININDEX).BINReadCount(BININDEX_RAWGYRO) < _
            pubRecord.Sentence(RECORD_BININDEX).Readings) Then
            ' Six values then the timestamp.
            Call comRecordBIN(RECORD_BIN, BININDEX_RAWGYRO, CStr(pubPrevBINRawGyroA) _
                & pubCSVSeparator _
                & CStr(pubPrevBINRawGyroB) _
                & pubCSVSeparator _
                & CStr(pubPrevBINRawGyroAvref) _
                & pubCSVSeparator _
                & CStr(pubPrevBINRawGyroBvref) _
                & pubCSVSeparator _
                & CStr(pubPrevBINRawGyroATemp) _
                & pubCSVSeparator _
                & CStr(pubPrevBINRawGyroBTemp) _
                & pubCSVSeparator _
                & Format(pubPrevBINTimeRcvd, "MM/dd/yyyy HH:mm:ss.fff") & vbNewLine)
        End If

        If pubCapture.Status And pubCapture.Type = CAPTURE_BIN Then
            pubBINSentence.RawGyroA = pubCompass.mBIN.rawGyroA
            pubBINSentence.RawGyroB = pubCompass.mBIN.rawGyroB
            pubBINSentence.RawGyroAvref = pubCompass.mBIN.gyroAvref
            pubBINSentence.RawGyroBvref = pubCompass.mBIN.gyroBvref
            pubBINSentence.RawGyroATemp = pubCompass.mBIN.gyroAtemp
            pubBINSentence.RawGyroBTemp = pubCompass.mBIN.gyroBtemp
            pubBINSentence.TimeRcvd = pubCompass.mBIN.timeRcvd
        End If
    End Sub
    ''' <summary>
    ''' Handles the RawAccel block of a BIN sentence: x and y readings of accelerometers A and B
    ''' with their vref and temperature values, eight in all, recorded under BININDEX_RAWACCEL.
    ''' </summary>
    Public Sub RawAccelData(ByVal iPort As Short)
        On Error Resume Next
        Static runaway As Boolean

        runaway = Not runaway

        ' Status variable check
        Dim pubPrevBINRawAccelAx As Long
        Dim pubPrevBINRawAccelAy As Long
        Dim pubPrevBINRawAccelBx As Long
        Dim pubPrevBINRawAccelBy As Long
        Dim pubPrevBINRawAccelAvref As Long
        Dim pubPrevBINRawAccelBvref As Long
        Dim pubPrevBINRawAccelATemp As Long
        Dim pubPrevBINRawAccelBTemp As Long
        Dim pubPrevBINTimeRcvd As Date

        pubPrevBINRawAccelAx = pubCompass.mBIN.accelAx
        pubPrevBINRawAccelAy = pubCompass.mBIN.accelAy
        pubPrevBINRawAccelBx = pubCompass.mBIN.accelBx
        pubPrevBINRawAccelBy = pubCompass.mBIN.accelBy
        pubPrevBINRawAccelAvref = pubCompass.mBIN.accelAvref
        pubPrevBINRawAccelBvref = pubCompass.mBIN.accelBvref
        pubPrevBINRawAccelATemp = pubCompass.mBIN.accelAtemp
        pubPrevBINRawAccelBTemp = pubCompass.mBIN.accelBtemp
        pubPrevBINTimeRcvd = pubCompass.mBIN.timeRcvd

        If Not pubCompass Is Nothing Then
            If (pubLogCode And LOG_SENTENCES) And (Not pubLoadingLogView) Then
                comGetLog(True)
            Else
                comGetLog(False)
            End If
        End If

        If (pubRecord.Status And (pubRecord.SentenceType And RECORD_BIN)) = RECORD_BIN And (pubRecord.Sentence(RECORD_BININDEX).Readings = 0 Or _
            pubRecord.Sentence(RECORD_BININDEX).BINReadCount(BININDEX_RAWACCEL) < _
            pubRecord.Sentence(RECORD_BININDEX).Readings) Then
            Call comRecordBIN(RECORD_BIN, BININDEX_RAWACCEL, CStr(pubPrevBINRawAccelAx) _
                & pubCSVSeparator _
                & CStr(pubPrevBINRawAccelAy) _
                & pubCSVSeparator _
                & CStr(pubPrevBINRawAccelBx) _
                & pubCSVSeparator _
                & CStr(pubPrevBINRawAccelBy) _
                & pubCSVSeparator _
                & CStr(pubPrevBINRawAccelAvref) _
                & pubCSVSeparator _
                & CStr(pubPrevBINRawAccelBvref) _
                & pubCSVSeparator _
                & CStr(pubPrevBINRawAccelATemp) _
                & pubCSVSeparator _
                & CStr(pubPrevBINRawAccelBTemp) _
                & pubCSVSeparator _
                & Format(pubPrevBINTimeRcvd, "MM/dd/yyyy HH:mm:ss.fff") & vbNewLine)
        End If

        If pubCapture.Status And pubCapture.Type = CAPTURE_BIN Then
            pubBINSentence.RawAccelAx = pubCompass.mBIN.accelAx
            pubBINSentence.RawAccelAy = pubCompass.mBIN.accelAy
            pubBINSentence.RawAccelBx = pubCompass.mBIN.accelBx
            pubBINSentence.RawAccelBy = pubCompass.mBIN.accelBy
            pubBINSentence.RawAccelAvref = pubCompass.mBIN.accelAvref
            pubBINSentence.RawAccelBvref = pubCompass.mBIN.accelBvref
            pubBINSentence.RawAccelATemp = pubCompass.mBIN.accelAtemp
            pubBINSentence.RawAccelBTemp = pubCompass.mBIN.accelBtemp
            pubBINSentence.TimeRcvd = pubCompass.mBIN.timeRcvd
        End If
    End Sub
    ''' <summary>
    ''' Handles the RawMag block of a BIN sentence: three raw axes, their sums and the bridge volts,
    ''' recorded under BININDEX_RAWMAG.
    ''' </summary>
    Public Sub RawMagData(ByVal iPort As Short)
        On Error Resume Next
        Static runaway As Boolean

        runaway = Not runaway

        ' Status variable check
        Dim pubPrevBINRawMagA As Long
        Dim pubPrevBINRawMagB As Long
        Dim pubPrevBINRawMagC As Long
        Dim pubPrevBINRawMagSumA As Long
        Dim pubPrevBINRawMagSumB As Long
        Dim pubPrevBINRawMagSumC As Long
        Dim pubPrevBINRawMagBridgeVolts As Long
        Dim pubPrevBINTimeRcvd As Date

        pubPrevBINRawMagA = pubCompass.mBIN.magA
        pubPrevBINRawMagB = pubCompass.mBIN.magB
        pubPrevBINRawMagC = pubCompass.mBIN.magC
        pubPrevBINRawMagSumA = pubCompass.mBIN.magSumA
        pubPrevBINRawMagSumB = pubCompass.mBIN.magSumB
        pubPrevBINRawMagSumC = pubCompass.mBIN.magSumC
        pubPrevBINRawMagBridgeVolts = pubCompass.mBIN.magBridgeVolts
        pubPrevBINTimeRcvd = pubCompass.mBIN.timeRcvd

        If Not pubCompass Is Nothing Then
            If (pubLogCode And LOG_SENTENCES) And (Not pubLoadingLogView) Then
                comGetLog(True)
            Else
                comGetLog(False)
            End If
        End If

        If (pubRecord.Status And (pubRecord.SentenceType And RECORD_BIN)) = RECORD_BIN And (pubRecord.Sentence(RECORD_BININDEX).Readings = 0 Or _
            pubRecord.Sentence(RECORD_BININDEX).BINReadCount(BININDEX_RAWMAG) < _
            pubRecord.Sentence(RECORD_BININDEX).Readings) Then
            Call comRecordBIN(RECORD_BIN, BININDEX_RAWMAG, CStr(pubPrevBINRawMagA) _
                & pubCSVSeparator _
                & CStr(pubPrevBINRawMagB) _
                & pubCSVSeparator _
                & CStr(pubPrevBINRawMagC) _
                & pubCSVSeparator _
                & CStr(pubPrevBINRawMagSumA) _
                & pubCSVSeparator _
                & CStr(pubPrevBINRawMagSumB) _
                & pubCSVSeparator _
                & CStr(pubPrevBINRawMagSumC) _
                & pubCSVSeparator _
                & CStr(pubPrevBINRawMagBridgeVolts) _
                & pubCSVSeparator _
                & Format(pubPrevBINTimeRcvd, "MM/dd/yyyy HH:mm:ss.fff") & vbNewLine)
        End If

        If pubCapture.Status And pubCapture.Type = CAPTURE_BIN Then
            pubBINSentence.RawMagA = pubCompass.mBIN.magA
            pubBINSentence.RawMagB = pubCompass.mBIN.magB
            pubBINSentence.RawMagC = pubCompass.mBIN.magC
            pubBINSentence.RawMagSumA = pubCompass.mBIN.magSumA
            pubBINSentence.RawMagSumB = pubCompass.mBIN.magSumB
            pubBINSentence.RawMagSumC = pubCompass.mBIN.magSumC
            pubBINSentence.RawMagBridgeVolts = pubCompass.mBIN.magBridgeVolts
            pubBINSentence.TimeRcvd = pubCompass.mBIN.timeRcvd
        End If
    End Sub
    ''' <summary>
    ''' Handles the RawTilt block of a BIN sentence: four tilt readings and four tilt reference
    ''' readings, recorded under BININDEX_RAWTILT.
    ''' </summary>
    Public Sub RawTiltData(ByVal iPort As Short)
        On Error Resume Next
        Static runaway As Boolean

        runaway = Not runaway

        ' Status variable check
        Dim pubPrevBINRawTiltAp As Long
        Dim pubPrevBINRawTiltAm As Long
        Dim pubPrevBINRawTiltBp As Long
        Dim pubPrevBINRawTiltBm As Long
        Dim pubPrevBINRawTiltRefAp As Long
        Dim pubPrevBINRawTiltRefAm As Long
        Dim pubPrevBINRawTiltRefBp As Long
        Dim pubPrevBINRawTiltRefBm As Long
        Dim pubPrevBINTimeRcvd As Date

        pubPrevBINRawTiltAp = pubCompass.mBIN.tiltAp
        pubPrevBINRawTiltAm = pubCompass.mBIN.tiltAm
        pubPrevBINRawTiltBp = pubCompass.mBIN.tiltBp
        pubPrevBINRawTiltBm = pubCompass.mBIN.tiltBm
        pubPrevBINRawTiltRefAp = pubCompass.mBIN.tiltRefAp
        pubPrevBINRawTiltRefAm = pubCompass.mBIN.tiltRefAm
        pubPrevBINRawTiltRefBp = pubCompass.mBIN.tiltRefBp
        pubPrevBINRawTiltRefBm = pubCompass.mBIN.tiltRefBm
        pubPrevBINTimeRcvd = pubCompass.mBIN.timeRcvd

        If Not pubCompass Is Nothing Then
            If (pubLogCode And LOG_SENTENCES) And (Not pubLoadingLogView) Then
                comGetLog(True)
            Else
                comGetLog(False)
            End If
        End If

        If (pubRecord.Status And (pubRecord.SentenceType And RECORD_BIN)) = RECORD_BIN And (pubRecord.Sentence(RECORD_BININDEX).Readings = 0 Or _
            pubRecord.Sentence(RECORD_BININDEX).BINReadCount(BININDEX_RAWTILT) < _
            pubRecord.Sentence(RECORD_BININDEX).Readings) Then
            Call comRecordBIN(RECORD_BIN, BININDEX_RAWTILT, CStr(pubPrevBINRawTiltAp) _
                & pubCSVSeparator _
                & CStr(pubPrevBINRawTiltAm) _
                & pubCSVSeparator _
                & CStr(pubPrevBINRawTiltBp) _
                & pubCSVSeparator _
                & CStr(pubPrevBINRawTiltBm) _
                & pubCSVSeparator _
                & CStr(pubPrevBINRawTiltRefAp) _
                & pubCSVSeparator _
                & CStr(pubPrevBINRawTiltRefAm) _
                & pubCSVSeparator _
                & CStr(pubPrevBINRawTiltRefBp) _
                & pubCSVSeparator _
                & CStr(pubPrevBINRawTiltRefBm) _
                & pubCSVSeparator _
                & Format(pubPrevBINTimeRcvd, "MM/dd/yyyy HH:mm:ss.fff") & vbNewLine)
        End If

        If pubCapture.Status And pubCapture.Type = CAPTURE_BIN Then
            pubBINSentence.RawTiltAp = pubCompass.mBIN.tiltAp
            pubBINSentence.RawTiltAm = pubCompass.mBIN.tiltAm
            pubBINSentence.RawTiltBp = pubCompass.mBIN.tiltBp
            pubBINSentence.RawTiltBm = pubCompass.mBIN.tiltBm
            pubBINSentence.RawTiltRefAp = pubCompass.mBIN.tiltRefAp
            pubBINSentence.RawTiltRefAm = pubCompass.mBIN.tiltRefAm
            pubBINSentence.RawTiltRefBp = pubCompass.mBIN.tiltRefBp
            pubBINSentence.RawTiltRefBm = pubCompass.mBIN.tiltRefBm
            pubBINSentence.TimeRcvd = pubCompass.mBIN.timeRcvd
        End If
    End Sub
    ''' <summary>
    ''' Handles IMU data held by pubCnmea: it snapshots ten integer and ten double calibrated values
    ''' indexed by CALIBRATED_SENSOR_TYPE and then pulls the comm log; it has no recording or
    ''' capture step.
    ''' </summary>
    Public Sub IMUData(ByVal iPort As Short)
        On Error Resume Next
        Static runaway As Boolean

        runaway = Not runaway

        ' Status variable check
        Dim pubPrevIMUData As IMU_TYPE

        ' Each sensor is read twice, once from IMUintData and once from IMUdblData, using the same
        ' CALIBRATED_SENSOR_TYPE index.
        pubPrevIMUData.IMUIntAccelX = pubCnmea.IMUintData(CALIBRATED_SENSOR_TYPE.ACCEL_X)
        pubPrevIMUData.IMUIntAccelY = pubCnmea.IMUintData(CALIBRATED_SENSOR_TYPE.ACCEL_Y)
        pubPrevIMUData.IMUIntAccelZ = pubCnmea.IMUintData(CALIBRATED_SENSOR_TYPE.ACCEL_Z)
        pubPrevIMUData.IMUIntMagX = pubCnmea.IMUintData(CALIBRATED_SENSOR_TYPE.MAG_X)
        pubPrevIMUData.IMUIntMagY = pubCnmea.IMUintData(CALIBRATED_SENSOR_TYPE.MAG_Y)
        pubPrevIMUData.IMUIntMagZ = pubCnmea.IMUintData(CALIBRATED_SENSOR_TYPE.MAG_Z)
        pubPrevIMUData.IMUIntGyroX = pubCnmea.IMUintData(CALIBRATED_SENSOR_TYPE.GYRO_X)
        pubPrevIMUData.IMUIntGyroY = pubCnmea.IMUintData(CALIBRATED_SENSOR_TYPE.GYRO_Y)
        pubPrevIMUData.IMUIntGyroZ = pubCnmea.IMUintData(CALIBRATED_SENSOR_TYPE.GYRO_Z)
        pubPrevIMUData.IMUIntTemp = pubCnmea.IMUintData(CALIBRATED_SENSOR_TYPE.TEMP)

        pubPrevIMUData.IMUDblAccelX = pubCnmea.IMUdblData(CALIBRATED_SENSOR_TYPE.ACCEL_X)
        pubPrevIMUData.IMUDblAccelY = pubCnmea.IMUdblData(CALIBRATED_SENSOR_TYPE.ACCEL_Y)
        pubPrevIMUData.IMUDblAccelZ = pubCnmea.IMUdblData(CALIBRATED_SENSOR_TYPE.ACCEL_Z)
        pubPrevIMUData.IMUDblMagX = pubCnmea.IMUdblData(CALIBRATED_SENSOR_TYPE.MAG_X)
        pubPrevIMUData.IMUDblMagY = pubCnmea.IMUdblData(CALIBRATED_SENSOR_TYPE.MAG_Y)
        pubPrevIMUData.IMUDblMagZ = pubCnmea.IMUdblData(CALIBRATED_SENSOR_TYPE.MAG_Z)
        pubPrevIMUData.IMUDblGyroX = pubCnmea.IMUdblData(CALIBRATED_SENSOR_TYPE.GYRO_X)
        pubPrevIMUData.IMUDblGyroY = pubCnmea.IMUdblData(CALIBRATED_SENSOR_TYPE.GYRO_Y)
        pubPrevIMUData.IMUDblGyroZ = pubCnmea.IMUdblData(CALIBRATED_SENSOR_TYPE.GYRO_Z)
        pubPrevIMUData.IMUDblTemp = pubCnmea.IMUdblData(CALIBRATED_SENSOR_TYPE.TEMP)

        ' Here the guard checks pubCnmea, the object the values came from, instead of pubCompass.
        If Not pubCnmea Is Nothing Then
            If (pubLogCode And LOG_SENTENCES) And (Not pubLoadingLogView) Then
                comGetLog(True)
            Else
                comGetLog(False)
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Turns a serial status code into one message line per set error bit, shows the combined text
    ''' in the main window and writes it to the log.
    ''' </summary>
    Public Sub CompassSerialAlert(ByVal iPort As Short, ByVal code As Short)
        If code = MSG_NONE Then Exit Sub
        ' While pubIgnoreSerialErrors is set, no alert is shown or logged.
        If pubIgnoreSerialErrors Then Exit Sub
        Dim msg As String = ""

        ' Each mask is tested on its own, so a code with both the overrun and checksum bits set
        ' yields two lines, overrun first, each prefixed with the unit serial number.
        If CBool(code And CompassCom.MASK_RxOverRun) Then
            msg &= "Unit:  " & pubUnits.SerialNum & ", Compass receive overrun" & vbNewLine
        End If
        If CBool(code And CompassCom.MASK_RxFramingErr) Then
            msg &= "Unit:  " & pubUnits.SerialNum & ", Compass receive framing error" & vbNewLine
        End If
        If CBool(code And CompassCom.MASK_RxBufOverRun) Then
            msg &= "Unit:  " & pubUnits.SerialNum & ", Compass receive buffer overrun" & vbNewLine
        End If
        If CBool(code And CompassCom.MASK_RxCheckSumErr) Then
            msg &= "Unit:  " & pubUnits.SerialNum & ", Compass detected checksum error in received sentence" & vbNewLine
        End If
        If CBool(code And CompassCom.MASK_UnknownSent) Then
            msg &= "Unit:  " & pubUnits.SerialNum & ", Compass received unknown NMEA sentence" & vbNewLine
        End If
        If CBool(code And CompassCom.MASK_EEreadError) Then
            msg &= "Unit:  " & pubUnits.SerialNum & ", Compass EEPROM read error" & vbNewLine
        End If
        If CBool(code And CompassCom.MASK_PowerOnReset) Then
            msg &= "Unit:  " & pubUnits.SerialNum & ", Compass power-on reset" & vbNewLine
        End If
        If CBool(code And CompassCom.MASK_TimeOutReset) Then
            msg &= "Unit:  " & pubUnits.SerialNum & ", Compass timer reset" & vbNewLine
        End If
        ' A code whose set bits match none of the masks builds no text, so nothing is shown.
        If msg <> "" Then
            mdiMain.SetMessage(True, msg)
            ' LogIt writes the text to the file and list only while a log file is open.
            LogIt(msg)
        End If
    End Sub

    ''' <summary>
    ''' Copies calibration statistics from the compass into pubStatistics, pulls the log and clears
    ''' the pending calibration flag.
    ''' </summary>
    Public Sub Statistics(ByVal iPort As Short, ByVal nmeaType As Integer)
        Dim i As Integer
        Dim j As Integer

        ' mainReportError is called for an unexpected event, but the copy below still runs.
        If Not pubUnits.CalPending Then mainReportError("Statistics event was fired unexpectedly.", "", REPORT_ERROR)
        j = 0
        ' j always equals i, so entry i takes Stat(i); the loop covers every entry of
        ' pubStatistics, so Stat needs at least as many entries.
        For i = 0 To UBound(pubStatistics)
            pubStatistics(i).Avg = pubCompass.Stat(j).avg
            pubStatistics(i).Max = pubCompass.Stat(j).max
            pubStatistics(i).Min = pubCompass.Stat(j).min
            ' Stdev receives sixStdDev as it stands, with no scaling.
            pubStatistics(i).Stdev = pubCompass.Stat(j).sixStdDev
            j = j + 1
        Next
        ' Unlike the sentence handlers, this always pulls the log, whatever the LOG_SENTENCES
        ' setting.
        comGetLog(True)
        ' The flag is cleared last, after the statistics and log are in place.
        pubUnits.CalPending = False
    End Sub

    ''' <summary>
    ''' Reads the pending comm log text from the compass and passes it to LogIt, holding frmLogLock
    ''' for the whole read, log and message pump.
    ''' </summary>
    Public Sub comGetLog(ByVal RecordToFile As Boolean)
        Dim tempLogData As String = ""
        Dim res As Compass.eReqStatus
        Dim logstring As String
        SyncLock frmLogLock
            ' GetCommLog is given tempLogData to fill; its status result is kept in res.
            res = pubCompass.GetCommLog(tempLogData)
            ' Trim removes only spaces at both ends, so a trailing carriage return or line feed
            ' survives for LogIt to strip.
            logstring = Trim(tempLogData.ToString)
            ' An empty or all-space log ends in LogIt without writing.
            LogIt(logstring)
            ' DoEvents runs queued UI messages while the lock is held. SyncLock is re-entrant, so
            ' a handler dispatched on this same thread can enter comGetLog again, while other
            ' threads wait for the lock.
            Application.DoEvents()
        End SyncLock
    End Sub

    ''' <summary>
    ''' Opens a new log file numbered by NextLog and writes a start marker. NextLog is ByRef: a
    ''' value above MaxLogs wraps to 1 and the caller sees the change, and a NextLog of 0 or less
    ''' leaves the number out of the name.
    ''' </summary>
    Public Sub LogCreateFile(ByRef NextLog As Integer, ByVal MaxLogs As Integer)
        Dim LogNumber As String = ""

        ' Logging is off until the new file is open, so LogIt writes nothing in between.
        pubLogValid = False

        If NextLog > 0 Then
            ' NextLog 6 with MaxLogs 5 becomes 1, and the file name ends in 1.log.
            If NextLog > MaxLogs Then
                NextLog = 1
            End If
            LogNumber = CStr(NextLog)
        End If
        ' The name is the assembly name followed by the number, in the LogFiles folder; Trim
        ' removes the leading space Str puts before a positive number, so NextLog 3 gives the
        ' assembly name followed by 3.log.
        pubLogFileName = APPDATA_PATH & "LogFiles\" & My.Application.Info.AssemblyName & Trim(Str(LogNumber)) & ".log"
        'Create Dir?
        If Not My.Computer.FileSystem.DirectoryExists(APPDATA_PATH & Microsoft.VisualBasic.Left("LogFiles\", Len("LogFiles\") - 1)) Then
            My.Computer.FileSystem.CreateDirectory(APPDATA_PATH & Microsoft.VisualBasic.Left("LogFiles\", Len("LogFiles\") - 1))
        End If
        'Next, Delete file, if already exists
        On Error Resume Next
        ' Kill raises an error when no file matches; errors are resumed here and checked below,
        ' and FileMode.Create truncates an existing file in any case.
        Kill(pubLogFileName)
        pubLogFileStream = New IO.FileStream(pubLogFileName, IO.FileMode.Create)
        ' Err keeps the last error raised since On Error Resume Next. Any error other than
        ' FILEDOESNTEXIST, for example from opening the stream, is shown and the setup is
        ' abandoned with logging left off.
        If Not Err.Number = 0 And Not Err.Number = FILEDOESNTEXIST Then
            MessageBox.Show("Unable to create log file" & vbNewLine & "Error:  " & CStr(Err.Number) & ", " & Err.Description, _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            LogCloseFile()
            Exit Sub
        End If
        ' Logging becomes valid and the writer wraps the new stream, so the start marker below is
        ' the first line written to the file.
        pubLogValid = True
        pubLogFile = New IO.StreamWriter(pubLogFileStream)
        LogIt("--- Start Log " & CStr(DateTime.Now) & " ---")
        ' Without always-show-recent, the first row is selected so the view starts at the top of
        ' the log.
        If Not (pubLogCode And LOG_ALWAYSSHOWRECENT) = LOG_ALWAYSSHOWRECENT Then
            pubSkipClick = True
            lstLog.SelectedIndex = 0
            pubSkipClick = False
        End If
    End Sub
    ''' <summary>
    ''' Writes one message to the log file and, while the form is open, adds each non-empty line of
    ''' it to the list. A trailing line break is dropped first because WriteLine adds its own.
    ''' </summary>
    Public Sub LogIt(ByVal Message As String)
        Dim sep As String = vbNewLine
        Dim spchar As Char() = sep.ToCharArray
        Dim lines() As String = Nothing
        Dim str1 As String
        Dim str2 As String

        ' Nothing happens when logging is off, when the message is empty or only spaces, or when
        ' pubSkipFileLogIt is set.
        If Not pubLogValid Or Trim(Message) = "" Then Exit Sub
        If pubSkipFileLogIt Then Exit Sub
        ' A message ending in a carriage return and line feed loses those two characters: for abc
        ' followed by vbCrLf, Mid returns the two-character ending, which does not equal vbCr, so
        ' Left keeps abc.
        If Microsoft.VisualBasic.Strings.Right(Message, 1) = vbLf Then
            If Microsoft.VisualBasic.Strings.Mid(Message, Len(Message) - 1) = vbCr Then
                str2 = Microsoft.VisualBasic.Left(Message, Len(Message) - 3)
            Else
                str2 = Microsoft.VisualBasic.Left(Message, Len(Message) - 2)
            End If
        ElseIf Microsoft.VisualBasic.Strings.Right(Message, 1) = vbCr Then
            str2 = Microsoft.VisualBasic.Left(Message, Len(Message) - 2)
        Else
            str2 = Message
        End If
        Try
            ' WriteLine appends the line terminator, so each message is one or more whole lines in
            ' the file.
            pubLogFile.WriteLine(str2)
        Catch ex As Exception
            ' A failed write is reported with REPORT_ERRORNOLOG, and the message is neither
            ' flushed nor shown in the list.
            mainReportError("An error occurred while writing to the log file:  " & pubLogFileStream.Name, "Error:  " & ex.Message, REPORT_ERRORNOLOG)
            Exit Sub
        End Try
        ' Flushing after every message keeps the file current while the program runs.
        pubLogFile.Flush()
        If ((pubForms And FORM_LOG) = FORM_LOG) Then
            ' Splitting on the two characters of vbNewLine breaks at each CR and each LF
            ' separately: a, vbCrLf, b gives a, an empty piece and b, and the empty piece is
            ' skipped below.
            lines = str2.Split(spchar)
            For Each str1 In lines
                If Len(str1) > 0 Then
                    Call SetText(str1)
                    ' With always-show-recent on, each added line is followed by a scroll to the
                    ' newest row.
                    If (pubLogCode And LOG_ALWAYSSHOWRECENT) = LOG_ALWAYSSHOWRECENT Then
                        pubSkipClick = True
                        Call SetIndex(lstLog.Items.Count - 1)
                        pubSkipClick = False
                    End If
                End If
            Next
            ' One repaint after all lines are queued, then pending UI messages are processed.
            Call SetRefresh()
            Application.DoEvents()
        End If
    End Sub
    ''' <summary>
    ''' Writes an end marker while logging is still valid, then turns logging off and closes the
    ''' writer; errors, such as having no writer yet, are skipped.
    ''' </summary>
    Public Sub LogCloseFile()
        On Error Resume Next
        LogIt("--- End Log " & CStr(DateTime.Now) & " ---")
        pubLogValid = False
        pubLogFile.Close()
    End Sub
    ''' <summary>
    ''' After NetResize raises AfterFormResize, the scroll range is recomputed for the new size.
    ''' </summary>
    Private Sub NetResize_AfterFormResize() Handles NetResize.AfterFormResize
        SetHorizontalExtent()
    End Sub
    ''' <summary>
    ''' Toggles sentence logging: flips the check mark, sets or clears LOG_SENTENCES in pubLogCode,
    ''' sends it to the compass when the unit is valid, and saves pubLogCode to the settings file.
    ''' </summary>
    Private Sub mnuOptionsLogNMEA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOptionsLogNMEA.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
        ' The message clear and focus above still happen when the click is suppressed.
        If pubSkipClick Then Exit Sub
        ' The check mark is flipped here in code, so this handler decides the new state from the
        ' old one.
        mnuOptionsLogNMEA.Checked = Not mnuOptionsLogNMEA.Checked
        If mnuOptionsLogNMEA.Checked Then
            pubLogCode = pubLogCode Or LOG_SENTENCES
        Else
            pubLogCode = pubLogCode And Not LOG_SENTENCES
        End If
        If pubUnits.Valid Then
            ' Set the log all flag.
            pubCompass.SetLogAll(CBool(pubLogCode And LOG_SENTENCES))
            ' The IMU log timer runs only in IMU mode with LogAll on and a display update rate of
            ' 0; its tick handler stops it once LogAll goes off or the rate rises above 0.
            timGetLogForIMU.Enabled = pubUnits.IMUMode And pubCnmea.LogAll And (pubCnmea.DisplayUpdateRate = 0)
        End If
        ' pubLogCode is saved whole, so the LOG_ALWAYSSHOWRECENT bit is written too.
        pubXmlApplicationNode("LogCode").InnerText = pubLogCode
        pubXmlFile.Save(pubXmlFileName)
    End Sub
    ''' <summary>
    ''' After a Yes confirmation, closes the current file, clears the list, opens the next numbered
    ''' file and advances pubNextLog with wrap-around, saving it to the settings file.
    ''' </summary>
    Private Sub mnuEditNewLogFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditNewLogFile.Click
        Dim LogFileMsg As String = ""

        mdiMain.SetMessage(False, "")
        Me.Focus()
        LogFileMsg = "Are you sure that you want to close the current log file and open a new one?"
        ' Button2, No, is the default, so pressing Enter keeps the current file.
        pubDialogRes = MessageBox.Show(LogFileMsg, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If pubDialogRes = Windows.Forms.DialogResult.Yes Then
            LogCloseFile()
            lstLog.Items.Clear()
            ' The longest line is reset along with the items so the scroll range starts over.
            frmLongestLine = ""
            ' LogCreateFile may itself wrap pubNextLog to 1 when it exceeds pubMaxLogs, before the
            ' advance below.
            LogCreateFile(pubNextLog, pubMaxLogs)
            ' With pubMaxLogs 5, opening file 4 leaves pubNextLog at 5, and opening file 5 wraps
            ' it to 1.
            If pubNextLog < pubMaxLogs Then
                pubNextLog += 1
            Else
                pubNextLog = 1
            End If
            pubXmlApplicationNode("NextLog").InnerText = pubNextLog
            pubXmlFile.Save(pubXmlFileName)
            ' The tooltip shows the path of the file now open.
            ToolTip.SetToolTip(lstLog, "Contents of current comm log file:  " & pubLogFileName)
        End If
    End Sub
    Private Sub mnuEditCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditCopy.Click
        utilCopyListBoxToClipboard(lstLog)
    End Sub
    ''' <summary>
    ''' Grows the font by one point from the whole part of its size, so 8.25 becomes 9; the selected
    ''' row is put back and the scroll range recomputed for the wider text.
    ''' </summary>
    Private Sub mnuFontSizeUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFontSizeUp.Click
        Dim savedIndex As Integer = lstLog.SelectedIndex
        If lstLog.Font.Size < Single.MaxValue Then
            lstLog.Font = New Font(lstLog.Font.Name, Decimal.Truncate(lstLog.Font.Size) + 1)
        End If
        ' A SelectedIndex of -1, meaning no selection, is restored as no selection.
        lstLog.SelectedIndex = savedIndex
        SetHorizontalExtent()
    End Sub
    Private Sub mnuFontDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFontDown.Click
        Dim savedIndex As Integer = lstLog.SelectedIndex
        ' Shrinks to the whole part minus one only when the size is at least 1.1, so 9.75 becomes
        ' 8.
        If lstLog.Font.Size >= 1.1 Then lstLog.Font = New Font(lstLog.Font.Name, Decimal.Truncate(lstLog.Font.Size) - 1)
        lstLog.SelectedIndex = savedIndex
        SetHorizontalExtent()
    End Sub
    Private Sub mnuFontSDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFontSizeDefault.Click
        Dim savedIndex As Integer = lstLog.SelectedIndex
        ' Only the size of the control default font is used; the family stays the current one.
        lstLog.Font = New Font(lstLog.Font.Name, DefaultFont.Size)
        lstLog.SelectedIndex = savedIndex
        SetHorizontalExtent()
    End Sub
    ''' <summary>
    ''' Toggles LOG_ALWAYSSHOWRECENT in pubLogCode and saves it; LogIt reads the bit for each line
    ''' it adds.
    ''' </summary>
    Private Sub mnuOptionsShowRecent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOptionsShowRecent.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
        If pubSkipClick Then Exit Sub
        mnuOptionsShowRecent.Checked = Not mnuOptionsShowRecent.Checked
        If mnuOptionsShowRecent.Checked Then
            pubLogCode = pubLogCode Or LOG_ALWAYSSHOWRECENT
        Else
            pubLogCode = pubLogCode And Not LOG_ALWAYSSHOWRECENT
        End If
        pubXmlApplicationNode("LogCode").InnerText = pubLogCode
        pubXmlFile.Save(pubXmlFileName)
    End Sub
    ''' <summary>
    ''' After a Yes, clears only the list and the longest line; the log file is left untouched.
    ''' </summary>
    Private Sub mnuEditClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditClear.Click
        Dim LogFileMsg As String = ""
        mdiMain.SetMessage(False, "")
        Me.Focus()
        LogFileMsg = "Are you sure that you want to clear the comm log display?" & vbNewLine & vbNewLine & "The comm log file will NOT be cleared."
        ' Here Button1, Yes, is the default.
        pubDialogRes = MessageBox.Show(LogFileMsg, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        If pubDialogRes = Windows.Forms.DialogResult.Yes Then
            lstLog.Items.Clear()
            frmLongestLine = ""
        End If
    End Sub
    ''' <summary>
    ''' Clicking the form's menu clears the main window's message and focuses the form.
    ''' </summary>
    Private Sub MenuForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuForm.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub
    ''' <summary>
    ''' Handles a CAL event by pulling the comm log, choosing the argument by the same logging
    ''' condition as the sentence handlers.
    ''' </summary>
    Public Sub CAL(ByVal iPort As Short)
        If Not pubCompass Is Nothing Then
            If (pubLogCode And LOG_SENTENCES) And (Not pubLoadingLogView) Then
                comGetLog(True)
            Else
                comGetLog(False)
            End If
        End If
    End Sub

    Private Sub frmLog_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        NetResize.Refresh()
    End Sub

    ''' <summary>
    ''' Pulls the comm log on each tick while IMU logging needs it, and disables itself once LogAll
    ''' is off or a display update rate above 0 is set.
    ''' </summary>
    Private Sub timGetLogForIMU_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timGetLogForIMU.Tick
        If Not pubCnmea.LogAll Then
            timGetLogForIMU.Enabled = False
        ElseIf pubCnmea.DisplayUpdateRate > 0 Then
            timGetLogForIMU.Enabled = False
        Else
            comGetLog(True)
        End If
    End Sub
End Class
