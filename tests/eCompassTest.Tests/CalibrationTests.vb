' Calibration jobs: capture the vertical reference, external calibration live and from a recorded file,
' onboard calibration, switching between them, Reset Magnetic Calibration, Remote Mag Cal over the radio link and
' Retry after the compass is lost, run through the program's own menu items and handlers against the stand-in.
Imports System.Reflection

<Collection("Program")>
Public Class CalibrationTests
    Private ReadOnly P As ProgramFixture

    ''' <summary>
    ''' xUnit passes in the one fixture instance shared by every test in the "Program" collection,
    ''' so these tests run one after another against the same running program and each restores what
    ''' it changes in its Finally block.
    ''' </summary>
    Public Sub New(fixture As ProgramFixture)
        P = fixture
    End Sub

    ' Closes the windows and boxes a failed test left open, answering Yes to what closing them asks, until none is
    ' left (or 20 s have passed). It never throws, so the test's own failure is the one reported.
    Private Sub CloseAll()
        ' The deadline bounds the loop, so a form that keeps reopening or never closes cannot hang
        ' the cleanup.
        Dim limit As Date = Now.AddSeconds(20)
        Do
            Dim left As Boolean = False
            Try
                left = P.OnUi(Function()
                                  ' The main window is left out so the program stays up for the
                                  ' next test, and hidden forms are ignored so they cannot keep
                                  ' the loop going.
                                  Dim open As List(Of Form) = Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot P.Main AndAlso f.Visible).ToList()
                                  For Each f As Form In open
                                      ' Setting DialogResult on a modal message box ends its modal
                                      ' loop and closes it, so a box is answered with Yes rather
                                      ' than closed.
                                      If f.GetType().Name = "MessageBoxForm" Then
                                          f.DialogResult = DialogResult.Yes
                                      Else
                                          ' Closing may ask in a box of its own: it runs later, so the next round answers it.
                                          P.Main.BeginInvoke(New Action(Sub()
                                                                            ' By the time the queued call runs, the form may
                                                                            ' already have closed itself or been disposed, so
                                                                            ' both are checked and any exception is swallowed.
                                                                            Try
                                                                                If Not f.IsDisposed AndAlso f.Visible Then f.Close()
                                                                            Catch
                                                                            End Try
                                                                        End Sub))
                                      End If
                                  Next
                                  ' True means something was still open this round, so the loop
                                  ' sleeps and looks again. Only a round that finds nothing open,
                                  ' or the deadline, ends it.
                                  Return open.Count > 0
                              End Function)
            Catch
            End Try
            ' For example, a form whose close prompts a box takes two rounds. The first queues the
            ' close, the second answers the box, and a third round that finds nothing open stops
            ' the loop.
            If Not left OrElse Now > limit Then Exit Do
            Thread.Sleep(200)
        Loop
    End Sub

    ' A recorded 2D calibration data file (the CalData format MagCal writes): a level turn of a unit whose
    ' hard iron is (100, -50), recorded while its X and Y offsets were 10 and -5.
    Private Function DataFile() As String
        ' The file sits in the fixture's folder under a fixed name and is rewritten on each call.
        Dim name As String = Path.Combine(P.Folder, "CalData-test.txt")
        ' The header line is tab separated. Its eighth and ninth fields carry the X and Y offsets
        ' 10 and -5 that the expected results in the file-based tests add to the hard iron.
        Dim text As New Text.StringBuilder("Revolution Data:" & vbTab & "12345" & vbTab & "1" & vbTab & "32768" & vbTab &
                                            "18.2044444444444" & vbTab & "0" & vbTab & "0" & vbTab & "10" & vbTab & "-5" &
                                            vbTab & "0" & vbTab & "0" & vbCrLf)
        ' This gives 72 samples, at 0, 5, ... 355 degrees, on a circle of radius 2500 centred on
        ' (100, -50). For example, 0 degrees gives X 2600, Y -50, and 90 degrees gives X 100, Y
        ' 2450. The fifth field holds the vertical value 4330 throughout.
        For a As Integer = 0 To 355 Step 5
            text.Append("0" & vbTab & "0" & vbTab & CInt(100 + 2500 * Math.Cos(a * Math.PI / 180)) & vbTab &
                        CInt(-50 + 2500 * Math.Sin(a * Math.PI / 180)) & vbTab & "4330" & vbCrLf)
        Next
        File.WriteAllText(name, text.ToString())
        Return name
    End Function

    <Fact>
    Public Sub VRefReadDataAveragesTheVerticalFieldAndApplyAndClearWriteIt()
        P.Unit("gyro", "--pitch 1", "--roll 1", "--set ID_cCalCCDRate=15")
        Try
            P.OnUi(Sub() P.Main.mnuToolsVRef.PerformClick())
            Dim f As frmVRef = P.OnUi(Function() P.Win.frmVRef)
            P.OnUi(Sub() f.txtReadings.Text = "20")
            P.OnUi(Sub() f.btnReadData.PerformClick())
            ' Reading is finished once the button shows "&Read Data" again and Apply is enabled.
            P.Until(Function() f.btnReadData.Text = "&Read Data" AndAlso f.btnApply.Enabled)
            ' The unit's vertical field is 4330 plus its own Z hard iron of 90.
            Dim v As Long = CLng(P.OnUi(Function() f.txtVRef.Text))
            ' The expected value is 4330 + 90 = 4420, and the range allows 40 counts of noise
            ' either way.
            Assert.InRange(v, 4380L, 4460L)
            Assert.Equal("20", P.OnUi(Function() f.lblVRefReadings.Text))
            P.OnUi(Sub() f.btnApply.PerformClick())
            Assert.Equal(v, P.Param(eTNT_ID.ID_wMagZreference))
            ' The answer helper clicks Clear, answers the confirmation box with Yes and returns
            ' that box's text for comparison.
            Assert.Equal("Are you sure that you want to clear the V Reference?", P.Answer(Sub() f.btnClear.PerformClick(), DialogResult.Yes))
            P.Until(Function() Not f.btnClear.Enabled)
            ' Clearing writes 32767, not 0, to the reference parameter.
            Assert.Equal(32767L, P.Param(eTNT_ID.ID_wMagZreference))
            P.OnUi(Sub() f.Close())
        Finally
            CloseAll()
            P.Unit("gyro")
        End Try
    End Sub

    <Fact>
    Public Sub External2DRunWritesTheOffsetsAndGainsMagCalComputedAndUseOldPutsThemBack()
        P.Unit("gyro", "--pitch 1", "--roll 1", "--turn 60", "--set ID_cCalCCDRate=15")
        ' The test lowers the global gain threshold below, so its value is saved here and put back
        ' in Finally.
        Dim threshold As Double = P.OnUi(Function() pubExtGainThreshold)
        Try
            P.OnUi(Sub() P.Main.mnuToolsCalMag.PerformClick())
            Dim f As frmExternal = P.OnUi(Function() P.Win.frmExternal)
            Dim data As String = P.OnUi(Function()
                                            ' 3D is checked first so that checking 2D is a real
                                            ' change and its CheckedChanged handler runs even if
                                            ' 2D was already selected.
                                            f.optGeo3D.Checked = True
                                            f.optGeo2D.Checked = True
                                            f.optColContinuousTime.Checked = True
                                            ' The run collects 150 readings over time. The data
                                            ' file check below counts those lines plus the header.
                                            pubExtTimeReadings = 150
                                            Return pubExtDataFile
                                        End Function)
            ' Start runs the whole collection inside its handler, so it is queued on the UI thread
            ' and the test polls for the end instead of blocking on it.
            P.Main.BeginInvoke(New Action(Sub() f.btnStart.PerformClick()))
            ' The run is over when the results panel shows and the button text is back to
            ' "&Start". The wait allows 40 s.
            P.Until(Function() f.panResultsFrame.Visible AndAlso f.btnStart.Text = "&Start", 40000)
            ' The stand-in's hard iron is (180, -120).
            Dim x As Long = CLng(P.OnUi(Function() f.lblNewOffsetX.Text))
            Dim y As Long = CLng(P.OnUi(Function() f.lblNewOffsetY.Text))
            ' Both ranges allow ±15 around the unit's hard iron of (180, -120).
            Assert.InRange(x, 165L, 195L)
            Assert.InRange(y, -135L, -105L)
            Assert.True(File.ReadAllLines(data).Length > 150)
            ' Its header keeps the label, serial number and gyro flag in fields of their own, as Test reads them back.
            Assert.Contains(File.ReadAllLines(data), Function(l) l.StartsWith("Revolution Data:" & vbTab & "12345" & vbTab & "1" & vbTab))

            ' Gains past the threshold are asked about in frmGains before they are written.
            P.OnUi(Sub()
                       ' A threshold this small means any computed gain exceeds it, which forces
                       ' the frmGains question.
                       pubExtGainThreshold = 0.00001
                       f.chkUseSoftIron.Checked = True
                   End Sub)
            ' The Use New handler waits on frmGains, so it is queued, and the test answers Yes
            ' once the form is visible.
            P.Main.BeginInvoke(New Action(Sub() f.btnUseNew.PerformClick()))
            P.Until(Function() P.Win.frmGains.Visible)
            P.OnUi(Sub() P.Win.frmGains.btnYes.PerformClick())
            P.Until(Function() f.lblResults.Text = "New offsets have been saved")
            Assert.Equal(x, P.Param(eTNT_ID.ID_wMagXoffset))
            Assert.Equal(y, P.Param(eTNT_ID.ID_wMagYoffset))
            Assert.Equal(CLng(P.OnUi(Function() pubExtCompensationData.UsrXGain)), P.Param(eTNT_ID.ID_wUsrXgain))
            Assert.Equal(1L, P.Param(eTNT_ID.ID_fDoSoftIron))

            ' Use Old puts back what the unit held before the run: zero offsets, user gain 16384
            ' and soft iron off.
            P.OnUi(Sub() f.btnUseOld.PerformClick())
            Assert.Equal(0L, P.Param(eTNT_ID.ID_wMagXoffset))
            Assert.Equal(0L, P.Param(eTNT_ID.ID_wMagYoffset))
            Assert.Equal(16384L, P.Param(eTNT_ID.ID_wUsrXgain))
            Assert.Equal(0L, P.Param(eTNT_ID.ID_fDoSoftIron))
            P.OnUi(Sub() f.Close())
        Finally
            CloseAll()
            P.OnUi(Sub() pubExtGainThreshold = threshold)
            P.Unit("gyro")
        End Try
    End Sub

    <Fact>
    Public Sub External2DWithVRefByDegreesStopsAfterOneTurnAndWritesTheZrOffset()
        ' The vertical reference is preset to 4330, so the Zr offset found by the run is the
        ' unit's extra 90.
        P.Unit("gyro", "--pitch 1", "--roll 1", "--turn 60", "--set ID_cCalCCDRate=15", "--set ID_wMagZreference=4330")
        Try
            P.OnUi(Sub() P.Main.mnuToolsCalMag.PerformClick())
            Dim f As frmExternal = P.OnUi(Function() P.Win.frmExternal)
            P.OnUi(Sub()
                       f.optGeo2D.Checked = True
                       f.optGeo2DVRef.Checked = True
                       ' Collecting by angle ends the run after one full turn instead of after a
                       ' count of readings.
                       f.optColContinuousAngle.Checked = True
                   End Sub)
            P.Main.BeginInvoke(New Action(Sub() f.btnStart.PerformClick()))
            P.Until(Function() f.panResultsFrame.Visible AndAlso f.btnStart.Text = "&Start", 40000)
            ' One turn with a sample every 2 degrees or more; the unit's vertical field is 90 above the reference.
            Assert.InRange(P.OnUi(Function() pubMagCal.NumVectors), 100, 185)
            Dim zr As Long = CLng(P.OnUi(Function() f.lblNewOffsetZ.Text))
            ' The expected value is 90, with ±15 allowed.
            Assert.InRange(zr, 75L, 105L)
            P.OnUi(Sub() f.btnUseNew.PerformClick())
            Assert.Equal(zr, P.Param(eTNT_ID.ID_wMagZoffset2))
            P.OnUi(Sub() f.btnUseOld.PerformClick())
            Assert.Equal(0L, P.Param(eTNT_ID.ID_wMagZoffset2))
            P.OnUi(Sub() f.Close())
        Finally
            CloseAll()
            P.Unit("gyro")
        End Try
    End Sub

    <Fact>
    Public Sub ExternalCalibrationFromARecordedFileWritesItsOffsets()
        Dim data As String = DataFile()
        P.OnUi(Sub() pubSpecial = True)
        Try
            P.OnUi(Sub() P.Main.mnuToolsCalMag.PerformClick())
            Dim f As frmExternal = P.OnUi(Function() P.Win.frmExternal)
            P.OnUi(Sub()
                       f.optGeo2DFile.Checked = True
                       f.txtFile.Text = data
                       f.btnRead.PerformClick()
                   End Sub)
            Dim x As Long = CLng(P.OnUi(Function() f.lblNewOffsetX.Text))
            Dim y As Long = CLng(P.OnUi(Function() f.lblNewOffsetY.Text))
            ' The new offsets add the hard iron to the offsets the file's header holds.
            Assert.InRange(x, 107L, 113L)
            Assert.InRange(y, -58L, -52L)
            P.OnUi(Sub() f.btnUseNew.PerformClick())
            Assert.Equal(x, P.Param(eTNT_ID.ID_wMagXoffset))
            Assert.Equal(y, P.Param(eTNT_ID.ID_wMagYoffset))
            P.OnUi(Sub()
                       f.optGeo2D.Checked = True
                       f.Close()
                   End Sub)
        Finally
            CloseAll()
            P.OnUi(Sub() pubSpecial = False)
            P.Unit("gyro")
        End Try
    End Sub

    ' Onboard multi-step: Sample seven times, each counted by the unit's CAL sentence, then Finish.
    Private Sub SampleSevenTimesAndFinish(f As frmOnboard)
        ' Each Sample click is confirmed only when the count label reaches that click's number, so
        ' a click is never sent before the previous one is counted. The short sleep spaces the
        ' clicks.
        For i As Integer = 1 To 7
            P.OnUi(Sub() f.btnSample.PerformClick())
            P.Until(Function() f.lblSaved.Text = CStr(i))
            Thread.Sleep(200)
        Next
        P.OnUi(Sub() f.btnFinish.PerformClick())
    End Sub

    <Fact>
    Public Sub OnboardMultiStepCalibrationIsDrivenByCalSentencesAndUseNewWritesTheOffsets()
        P.Unit("av", "--set ID_fOnBoardMagCal=1", "--turn 60", "--set ID_cCalCCDRate=15")
        Try
            P.OnUi(Sub() P.Main.mnuToolsCalMag.PerformClick())
            Dim f As frmOnboard = P.OnUi(Function() P.Win.frmOnboard)
            ' Apply is pressed only after the settings log is valid, because the row checked next
            ' is read from that log.
            P.Until(Function() pubSettingsLog IsNot Nothing AndAlso pubSettingsLog.Valid)
            P.OnUi(Sub()
                       f.optColMultiStep.PerformClick()
                       f.txtNumReadings.Text = "7"
                       f.btnApply.PerformClick()
                   End Sub)
            Assert.Equal(1L, P.Param(eTNT_ID.ID_fOnBoardIsMultiStep))
            ' The settings log gives the entered count as the new sample count.
            Dim row As String = LogsAndFilesTests.ReadShared(P.OnUi(Function() pubSettingsLog.FileName)).Split({vbCrLf, vbLf}, StringSplitOptions.None).Last(Function(l) l.Contains("Onboard Sample Count"))
            Assert.Equal("7", row.Split(vbTab(0))(4).Trim())
            P.OnUi(Sub() f.btnStart.PerformClick())
            SampleSevenTimesAndFinish(f)
            P.Until(Function() f.lblResults.Text = "Recommend use NEW offsets")
            ' The onboard result is compared exactly against the unit's hard iron (180, -120).
            Assert.Equal("180", P.OnUi(Function() f.lblNewOffsetX.Text))
            Assert.Equal("-120", P.OnUi(Function() f.lblNewOffsetY.Text))
            P.OnUi(Sub() f.btnUseOld.PerformClick())
            Assert.Equal(0L, P.Param(eTNT_ID.ID_wMagXoffset))
            P.OnUi(Sub() f.btnUseNew.PerformClick())
            Assert.Equal(180L, P.Param(eTNT_ID.ID_wMagXoffset))
            Assert.Equal(-120L, P.Param(eTNT_ID.ID_wMagYoffset))

            ' With auto apply the unit saves the new offsets itself, and both offset buttons stay on offer.
            P.OnUi(Sub()
                       ' Auto apply is switched on by writing the parameter directly, and then a
                       ' second run is started on the same form.
                       comWriteParam(eTNT_ID.ID_fOnBoardAutoApply, "", 1)
                       f.btnStart.PerformClick()
                   End Sub)
            SampleSevenTimesAndFinish(f)
            P.Until(Function() f.lblResults.Text = "New Offsets Have Been Saved")
            Assert.True(P.OnUi(Function() f.btnUseOld.Enabled AndAlso f.btnUseNew.Enabled))
            P.OnUi(Sub() f.Close())
        Finally
            CloseAll()
            P.Unit("gyro")
        End Try
    End Sub

    ' The switch dialog writes the unit's calibration mode and opens the other calibration window.
    Private Sub Switch(start As Action, toExternal As Boolean)
        ' The start action opens frmSwitch and waits on it, so it is queued on the UI thread while
        ' the test answers the dialog.
        P.Main.BeginInvoke(start)
        P.Until(Function() P.Win.frmSwitch.Visible)
        P.OnUi(Sub()
                   If toExternal Then P.Win.frmSwitch.optCalExternal.PerformClick() Else P.Win.frmSwitch.optCalOnboard.PerformClick()
                   P.Win.frmSwitch.btnApply.PerformClick()
               End Sub)
        P.Until(Function() Not P.Win.frmSwitch.Visible)
    End Sub

    <Fact>
    Public Sub SwitchMovesTheUnitBetweenOnboardAndExternalCalibration()
        P.Unit("gyro", "--set ID_fOnBoardMagCal=1")
        Try
            P.OnUi(Sub() P.Main.mnuToolsCalMag.PerformClick())
            Switch(Sub() P.Win.frmOnboard.btnSwitch.PerformClick(), True)
            ' Only the onboard and external bits of pubForms are checked, and exactly the external
            ' one must be set.
            P.Until(Function() (pubForms And (FORM_ONBOARD Or FORM_EXTERNAL)) = FORM_EXTERNAL)
            Assert.Equal(0L, P.Param(eTNT_ID.ID_fOnBoardMagCal))
            Switch(Sub() P.Win.frmExternal.btnSwitch.PerformClick(), False)
            P.Until(Function() (pubForms And (FORM_ONBOARD Or FORM_EXTERNAL)) = FORM_ONBOARD)
            Assert.Equal(1L, P.Param(eTNT_ID.ID_fOnBoardMagCal))
            P.OnUi(Sub() P.Win.frmOnboard.Close())
            ' Opening V Reference while the unit is on onboard calibration also goes through
            ' frmSwitch. Choosing external there switches the unit back before frmVRef opens.
            Switch(Sub() P.Main.mnuToolsVRef.PerformClick(), True)
            P.Until(Function() (pubForms And FORM_VREF) <> 0)
            Assert.Equal(0L, P.Param(eTNT_ID.ID_fOnBoardMagCal))
            P.OnUi(Sub() P.Win.frmVRef.Close())
        Finally
            CloseAll()
            P.Unit("gyro")
        End Try
    End Sub

    <Fact>
    Public Sub ResetMagneticCalibrationWritesTheIniDefaultsAndAsksForACalibration()
        ' Non-default offset and gain values are written first, so the reset is seen to change
        ' them.
        P.OnUi(Sub()
                   comWriteParam(eTNT_ID.ID_wMagXoffset, "", 123)
                   comWriteParam(eTNT_ID.ID_wUsrXgain, "", 20000)
                   P.Main.mnuToolsResetMag.PerformClick()
               End Sub)
        Assert.Equal("You must now perform a magnetic calibration on this unit!",
                     P.Answer(Sub() P.Win.frmResetMagCal.btnOK.PerformClick(), DialogResult.OK))
        P.Until(Function() (pubForms And FORM_RESETMAGCAL) = 0)
        Assert.Equal(0L, P.Param(eTNT_ID.ID_wMagXoffset))
        ' After the reset the offset is 0 and the user gain is 16384.
        Assert.Equal(16384L, P.Param(eTNT_ID.ID_wUsrXgain))
    End Sub

    <Fact>
    Public Sub RemoteMagCalWritesThroughTheRadioLinkAndRestartClearsTheResults()
        Dim data As String = DataFile()
        P.StartStandIn("gyro", "--radio")
        Try
            P.OnUi(Sub()
                       ' This puts the program into wireless mode and reinitialises the port
                       ' handling so that parameter writes go over the radio link.
                       pubUsingWireless = True
                       pubCompass.UsingFreeWave = True
                       pubCompass.NmeaObj.setCommHandle(pubCompass.CommPort, pubCompass.CommBaud)
                       comInit(False, True)
                       pubExternal2D = CALEXTERNAL_2D
                       pubWireless_MenuText = "Remote Calibration"   ' the INI's [Wireless] MenuText
                       P.Main.mnuToolsRemoteMagCal.PerformClick()
                   End Sub)
            Dim f As frmRemoteMagCal = P.OnUi(Function() P.Win.frmRemoteMagCal)
            ' The window title comes from pubWireless_MenuText.
            P.Until(Function() f.Text = "Remote Calibration")
            P.OnUi(Sub()
                       f.txtFile.Text = data
                       f.btnRead.PerformClick()
                   End Sub)
            Dim x As Long = CLng(P.OnUi(Function() f.lblNewOffsetX.Text))
            ' The same recorded file is read, so the X offset is again 110 ±3.
            Assert.InRange(x, 107L, 113L)
            P.OnUi(Sub() f.btnUseNew.PerformClick())
            Assert.Equal(x, P.Param(eTNT_ID.ID_wMagXoffset))
            P.OnUi(Sub() f.btnUseOld.PerformClick())
            Assert.Equal(0L, P.Param(eTNT_ID.ID_wMagXoffset))
            ' Restart hides the results panel.
            P.OnUi(Sub() f.btnRestart.PerformClick())
            Assert.False(P.OnUi(Function() f.panResultsFrame.Visible))
            P.OnUi(Sub() f.Close())
        Finally
            CloseAll()
            ' Wireless mode and the menu text are reset so later tests use the plain serial link.
            P.OnUi(Sub()
                       pubUsingWireless = False
                       pubCompass.UsingFreeWave = False
                       pubWireless_MenuText = "Remote Mag Cal"
                   End Sub)
            P.Unit("gyro")
        End Try
    End Sub

    <Fact>
    Public Sub LosingTheCompassDuringACalibrationOffersRetryWhichReopensThePort()
        P.Unit("gyro", "--set ID_cCalCCDRate=15")
        Try
            P.OnUi(Sub() P.Main.mnuToolsCalMag.PerformClick())
            Dim f As frmExternal = P.OnUi(Function() P.Win.frmExternal)
            P.OnUi(Sub()
                       f.optGeo3D.Checked = True
                       f.optGeo2D.Checked = True
                       f.optColContinuousTime.Checked = True
                       ' 5000 readings keep the run going long enough for the unit to be removed
                       ' while it collects.
                       pubExtTimeReadings = 5000
                   End Sub)
            P.Main.BeginInvoke(New Action(Sub() f.btnStart.PerformClick()))
            ' The unit is removed only after data has started to arrive, so the loss happens
            ' mid-run.
            P.Until(Function() pubExtStartedToReceiveData)
            P.StopStandIn()
            ' The test waits until the NMEA status has reached NMEA_THREAD_INITING or a later
            ' state before clicking Start again.
            P.Until(Function() pubCompass.NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            P.Main.BeginInvoke(New Action(Sub() f.btnStart.PerformClick()))
            P.Until(Function() Application.OpenForms.OfType(Of frmRetryOrExit)().Any(Function(d) d.Visible))
            ' A Retry while the unit is still gone fails and asks again; the next one, with the unit back, reconnects.
            Dim first As frmRetryOrExit = P.OnUi(Function() Application.OpenForms.OfType(Of frmRetryOrExit)().First())
            P.OnUi(Sub() first.btnRetry.PerformClick())
            ' A different, visible retry box means the first Retry failed while the unit was
            ' absent.
            P.Until(Function() Application.OpenForms.OfType(Of frmRetryOrExit)().Any(Function(d) d.Visible AndAlso d IsNot first))
            P.StartStandIn("gyro")
            P.OnUi(Sub() Application.OpenForms.OfType(Of frmRetryOrExit)().First().btnRetry.PerformClick())
            ' After reconnecting, the run ends as cancelled, the calibration object is released
            ' and the unit's serial number 12345 can be read again.
            P.Until(Function() f.lblStatus.Text = "Magnetic Calibration Cancelled")
            Assert.True(P.OnUi(Function() pubCompass.CalibObj Is Nothing))
            Assert.Equal(12345L, P.Param(eTNT_ID.ID_wUnitSerialNum))
            P.OnUi(Sub() f.Close())
        Finally
            CloseAll()
            P.Unit("gyro")
        End Try
    End Sub
End Class
