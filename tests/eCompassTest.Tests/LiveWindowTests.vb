' Live windows: the Attitude Display, NMEA, BIN, BNR and IMU windows and the window commands, run through
' the program's own menu items, buttons and handlers against the compass stand-in.
Imports System.Drawing
Imports System.Reflection

''' <summary>
''' Joins the same Program collection, so these tests share the running program with the other
''' classes and do not overlap them.
''' </summary>
<Collection("Program")>
Public Class LiveWindowTests
    Private ReadOnly P As ProgramFixture

    Public Sub New(fixture As ProgramFixture)
        P = fixture
    End Sub

    ' Raises a control's protected On<name> (Click, LostFocus, Shown) as a user's action does.
    Private Sub Raise(c As Control, name As String)
        ' GetMethod with NonPublic and Instance finds the protected On<name>(EventArgs), including
        ' one inherited from a base class. This lets the test raise Click on a CheckBox and
        ' LostFocus on a TextBox, neither of which has PerformClick. If no such method exists,
        ' GetMethod returns Nothing and Invoke throws.
        P.OnUi(Sub() c.GetType().GetMethod("On" & name, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing,
                                         New Type() {GetType(EventArgs)}, Nothing).Invoke(c, New Object() {EventArgs.Empty}))
    End Sub

    ' A unit in Sample mode sends nothing by itself, whatever its HTM rate (8 here): the display queries it.
    <Fact>
    Public Sub AttitudeDisplayInSampleModeQueriesHtmAndShowsItsStatus()
        P.Unit("gyro", "--set ID_fRunStop=0")
        Try
            P.OnUi(Sub() P.Main.mnuViewAttitude.PerformClick())
            Dim f As frmCompass = P.OnUi(Function() P.Win.frmCompass)
            ' The query timer and the stop-mode warning are read in one UI call, so both must be
            ' on at the same moment.
            Assert.True(P.OnUi(Function() f.timQuery.Enabled AndAlso f.lblStopModeWarning.Visible))
            ' The test waits for a first heading and then a different one, so the label must be
            ' updated by repeated queries, not by a single reading.
            P.Until(Function() f.lblHeading.Text <> "")
            Dim first As String = P.OnUi(Function() f.lblHeading.Text)
            P.Until(Function() f.lblHeading.Text <> first)
            ' Stopping timQuery and pausing 300 ms lets updates already under way finish before
            ' the dials are compared with the labels.
            P.OnUi(Sub() f.timQuery.Enabled = False)
            Thread.Sleep(300)
            Dim heading As Single = P.OnUi(Function() CSng(f.lblHeading.Text))
            ' The heading dial may sit from 0.1 below to 0.6 above the label; a label of 45.3
            ' allows a dial from 45.2 to 45.9.
            Assert.InRange(P.OnUi(Function() f.AxAirHeading.Value) - heading, -0.1, 0.6)
            Assert.Equal(P.OnUi(Function() Format(f.AxAirPitchRoll.AHPitch, "0.0")), P.OnUi(Function() f.lblPitch.Text))
            Assert.Equal(P.OnUi(Function() Format(f.AxAirPitchRoll.AHRoll, "0.0")), P.OnUi(Function() f.lblRoll.Text))
            ' ShowHTM is fed fixed values directly. With pitch 12, status "O" and heading status
            ' "M", the pitch and heading labels must turn yellow.
            P.OnUi(Sub() f.ShowHTM(12, "O", -3, "N", 60, 2500, "M", 90, Now))
            Assert.Equal(Color.Yellow, P.OnUi(Function() f.lblPitch.ForeColor))
            Assert.Equal(Color.Yellow, P.OnUi(Function() f.lblHeading.ForeColor))
            ' With pitch 95 and status "P", the pitch label must read "***", the roll label must
            ' turn red and the heading label must be empty.
            P.OnUi(Sub() f.ShowHTM(95, "P", -3, "N", 60, 2500, "N", 90, Now))
            Assert.Equal("***", P.OnUi(Function() f.lblPitch.Text))
            Assert.Equal(Color.Red, P.OnUi(Function() f.lblRoll.ForeColor))
            Assert.Equal("", P.OnUi(Function() f.lblHeading.Text))
            P.OnUi(Sub() f.Close())
        Finally
            ' Finally returns the unit to plain gyro so later tests do not start in Sample mode.
            P.Unit("gyro")
        End Try
    End Sub

    <Fact>
    Public Sub NmeaQueryButtonsShowEachSentenceOnce()
        ' The HTM rate is set to 0 while the buttons are tested, so HTM labels are not also filled
        ' by the periodic sentence. Finally puts the rate back to 60.
        P.OnUi(Sub() comWriteRate(eNmeaType.QUERY_HTM, "", 0))
        Try
            P.OnUi(Sub() P.Main.mnuViewNMEA.PerformClick())
            Dim f As frmNMEA = P.OnUi(Function() P.Win.frmNMEA)
            ' Each query button is paired with one label that its answer fills.
            Dim panels = {Tuple.Create(f.btnHDG, f.lblHDGDeviation), Tuple.Create(f.btnHDT, f.lblHDTHeading),
                          Tuple.Create(f.btnXDR, f.lblXDRPitch), Tuple.Create(f.btnHTM, f.lblHTMHeading),
                          Tuple.Create(f.btnRCD, f.lblRCDTiltAp), Tuple.Create(f.btnCCD, f.lblCCDMagX),
                          Tuple.Create(f.btnNCD, f.lblNCDMagN)}
            For Each panel In panels
                ' Clearing the label first means any text seen afterwards came from this click;
                ' each answer gets up to 3000 ms.
                P.OnUi(Sub() panel.Item2.Text = "")
                P.OnUi(Sub() panel.Item1.PerformClick())
                P.Until(Function() panel.Item2.Text <> "", 3000)
            Next
            P.OnUi(Sub() f.Close())
        Finally
            P.OnUi(Sub() comWriteRate(eNmeaType.QUERY_HTM, "", 60))
        End Try
    End Sub

    <Fact>
    Public Sub BinApplyWritesAndLogsTheFlagQueryShowsItAndDegreesConvert()
        P.OnUi(Sub() P.Main.mnuViewBIN.PerformClick())
        Dim f As frmBIN = P.OnUi(Function() P.Win.frmBIN)
        ' Raising Click on chkRawMag marks a pending change, which Apply then writes. The test
        ' checks both the unit's ID_fBINhasRawMag and the newest line of the settings log.
        Raise(f.chkRawMag, "Click")
        P.OnUi(Sub() f.btnApply.PerformClick())
        Assert.Equal(1L, P.Param(eTNT_ID.ID_fBINhasRawMag))
        ' Items.Count - 1 picks the last log line; an empty list makes the index throw and fails
        ' the test.
        Assert.Contains("Raw Magnetic", P.OnUi(Function() CStr(P.Win.frmSettingsLog.lstLog.Items(P.Win.frmSettingsLog.lstLog.Items.Count - 1))))
        P.OnUi(Sub() f.lblRawMagA.Text = "")
        P.OnUi(Sub() f.btnQuery.PerformClick())
        ' Both the raw magnetic label and the heading label must be filled by the query, because
        ' the heading counts are converted next.
        P.Until(Function() f.lblRawMagA.Text <> "" AndAlso f.lblAngleHeading.Text <> "")
        Dim counts As String = P.OnUi(Function() f.lblAngleHeading.Text)
        Raise(f.chkDegrees, "Click")
        ' In degrees, the heading is the counts times 0.005493164, formatted "0.00"; for example,
        ' 1000 counts gives "5.49".
        Assert.Equal(Format(CDbl(counts) * 0.005493164, "0.00"), P.OnUi(Function() f.lblAngleHeading.Text))
        ' The steps are undone in reverse order: degrees off, raw magnetic off, then Apply, which
        ' must write the flag back as 0.
        Raise(f.chkDegrees, "Click")
        Raise(f.chkRawMag, "Click")
        P.OnUi(Sub() f.btnApply.PerformClick())
        Assert.Equal(0L, P.Param(eTNT_ID.ID_fBINhasRawMag))
        P.OnUi(Sub() f.Close())
    End Sub

    <Fact>
    Public Sub BnrApplyWritesTheFlagAndQueryRunsTheSetCountWithItsPause()
        ' The BNR window is driven against the "av" unit; Finally returns to "gyro".
        P.Unit("av")
        Try
            P.OnUi(Sub() P.Main.mnuViewBNR.PerformClick())
            Dim f As frmBNR = P.OnUi(Function() P.Win.frmBNR)
            Raise(f.chkRawMag, "Click")
            P.OnUi(Sub() f.btnApply.PerformClick())
            Assert.Equal(1L, P.Param(eTNT_ID.ID_fBNRhasRawMag))
            ' A pending raw gyro change keeps Apply on when another box is clicked and clicked back.
            Raise(f.chkRawGyro, "Click")
            Raise(f.chkRawMag, "Click")
            Raise(f.chkRawMag, "Click")
            Assert.True(P.OnUi(Function() f.btnApply.Enabled))
            ' Clicking raw gyro again drops its pending change before the query part of the test.
            Raise(f.chkRawGyro, "Click")
            P.OnUi(Sub() f.txtQueryCount.Text = "3")
            ' The count is stored only when the text box loses focus, so LostFocus is raised after
            ' the text is set.
            Raise(f.txtQueryCount, "LostFocus")
            Assert.Equal(3, P.OnUi(Function() pubBNRQueryCount))
            ' With 3 queries and a 300 ms pause, the click must take at least 600 ms (two pauses
            ' between three queries). PerformClick runs inside OnUi, so the timer measures the
            ' whole run; 5000 ms is the upper bound.
            P.OnUi(Sub() pubBNRQueryPause = 300)
            Dim start As Date = Now
            P.OnUi(Sub() f.btnQuery.PerformClick())
            Assert.InRange((Now - start).TotalMilliseconds, 600, 5000)
            Assert.Equal("3", P.OnUi(Function() f.lblQueriesTaken.Text))
            P.Until(Function() f.lblRawMagA.Text <> "" AndAlso f.lblCompassHeading.Text <> "")
            ' Raw magnetic and the query count are put back here; the pause is reset to 0 in
            ' Finally, so it is cleared even when an assertion fails.
            Raise(f.chkRawMag, "Click")
            P.OnUi(Sub() f.btnApply.PerformClick())
            P.OnUi(Sub() f.txtQueryCount.Text = "1")
            Raise(f.txtQueryCount, "LostFocus")
            P.OnUi(Sub() f.Close())
        Finally
            P.OnUi(Sub() pubBNRQueryPause = 0)
            P.Unit("gyro")
        End Try
    End Sub

    <Fact>
    Public Sub ImuWindowOpensItselfForAnImuUnitAndClampsTheDisplayRate()
        ' The unit is set to IMU mode, and the test waits for pubCnmea to report it before the
        ' menus are re-evaluated for IMU.
        P.Unit("av", "--set ID_NotIMUmode=0")
        Try
            P.Until(Function() pubCnmea.IsIMUmode)
            P.OnUi(Sub() mainEnableDisableForIMU())
            ' Raising the main window's Shown must open the IMU window without any menu click; the
            ' FORM_IMU bit and a good-packet count show that it opened.
            Raise(P.Main, "Shown")
            P.Until(Function() (pubForms And FORM_IMU) <> 0 AndAlso P.Win.frmIMU.lblGoodPackets.Text <> "")
            Dim f As frmIMU = P.OnUi(Function() P.Win.frmIMU)
            Dim good As String = P.OnUi(Function() f.lblGoodPackets.Text)
            ' A changed good-packet count shows that the window keeps receiving data.
            P.Until(Function() f.lblGoodPackets.Text <> good)
            P.OnUi(Sub() f.txtDisplayUpdateRate.Text = "80")
            Raise(f.txtDisplayUpdateRate, "LostFocus")
            ' An entry of 80 must be cut to 50, both in the text box and in
            ' pubCnmea.DisplayUpdateRate.
            Assert.Equal("50", P.OnUi(Function() f.txtDisplayUpdateRate.Text))
            Assert.Equal(50, P.OnUi(Function() pubCnmea.DisplayUpdateRate))
            ' The rate is set back to 20 before the window closes.
            P.OnUi(Sub() f.txtDisplayUpdateRate.Text = "20")
            Raise(f.txtDisplayUpdateRate, "LostFocus")
            P.OnUi(Sub() f.Close())
        Finally
            P.Unit("gyro")
        End Try
    End Sub

    <Fact>
    Public Sub WindowsMenuBringsEachWindowForwardAndTheViewAndWindowsCommandsWork()
        P.OnUi(Sub()
                   ' Administrator rights are on only while the menus are enabled and the two
                   ' windows are opened. They are switched off and the menus re-evaluated before
                   ' the UI call ends, so later tests see the normal menus.
                   pubAdministrator = True
                   mainEnableDisableForUnit()
                   P.Main.mnuViewAttitude.PerformClick()
                   P.Main.mnuToolsEncodeDecodeSettings.PerformClick()
                   pubAdministrator = False
                   mainEnableDisableForUnit()
               End Sub)
        Dim compass As Form = P.OnUi(Function() P.Win.frmCompass)
        Dim convert As Form = P.OnUi(Function() P.Win.frmConvert)
        ' The Windows menu items are kept in pubMnuItem_Compass and pubMnuItem_Convert. Each one
        ' must make its own form the active MDI child, compared as the same instance.
        P.OnUi(Sub() pubMnuItem_Compass.PerformClick())
        Assert.Same(compass, P.OnUi(Function() P.Main.ActiveMdiChild))
        P.OnUi(Sub() pubMnuItem_Convert.PerformClick())
        Assert.Same(convert, P.OnUi(Function() P.Main.ActiveMdiChild))
        ' Only relations are checked: after cascade the two windows stand at different positions,
        ' after tile vertical they share Top, and after tile horizontal they share Left.
        P.OnUi(Sub() P.Main.mnuWindowsCascade.PerformClick())
        Assert.NotEqual(P.OnUi(Function() compass.Location), P.OnUi(Function() convert.Location))
        P.OnUi(Sub() P.Main.mnuWindowsTileVertical.PerformClick())
        Assert.Equal(P.OnUi(Function() compass.Top), P.OnUi(Function() convert.Top))
        P.OnUi(Sub() P.Main.mnuWindowsTileHorizontal.PerformClick())
        Assert.Equal(P.OnUi(Function() compass.Left), P.OnUi(Function() convert.Left))
        ' The test expects View > Restore and View > Close to act on frmConvert, which has been
        ' active since it was activated from the Windows menu.
        P.OnUi(Sub() P.Main.mnuViewRestore.PerformClick())
        Assert.Equal(frmConvert.ORIGINAL_WIDTH, P.OnUi(Function() convert.Width))
        P.OnUi(Sub() P.Main.mnuViewClose.PerformClick())
        Assert.Equal(0L, P.OnUi(Function() pubForms And FORM_CONVERT))
        P.OnUi(Sub() P.Main.mnuWindowsCloseAll.PerformClick())
        Assert.Equal(0L, P.OnUi(Function() pubForms And FORM_COMPASS))
        ' Close All must clear the FORM_COMPASS bit and also remove the compass entry from the
        ' Windows menu.
        Assert.False(P.OnUi(Function() P.Main.mnuWindows.DropDownItems.Contains(pubMnuItem_Compass)))
    End Sub
End Class
