' Connection jobs: the program connects to the compass at start and shows the unit in its status bar; the
' connect dialog, the FreeWave link, Reset eCompass, the GPS panel, About and Help, run through the program's own
' menu items and handlers against the compass stand-in.
Imports System.Xml

''' <summary>
''' The Program collection shares one ProgramFixture, which xUnit passes to the constructor. xUnit
''' does not run tests of one collection in parallel, so these tests drive the same running program
''' one after another.
''' </summary>
<Collection("Program")>
Public Class ConnectionTests
    ''' <summary>
    ''' Every test reaches the running program and its windows through this fixture, so anything a
    ''' test changes stays for the next test. That is why the tests that change settings put them
    ''' back in Finally.
    ''' </summary>
    Private ReadOnly P As ProgramFixture

    Public Sub New(fixture As ProgramFixture)
        P = fixture
    End Sub

    ' Tools > Connect to Compass: sets up the dialog with choose, then OK, as a user does.
    Private Sub Connect(choose As Action(Of frmIntro))
        ' BeginInvoke queues the click on the UI thread and does not wait for the handler to
        ' return. This leaves the test thread free to wait for frmIntro while the click is being
        ' handled.
        P.Main.BeginInvoke(New Action(Sub() P.Main.mnuToolsConnect.PerformClick()))
        P.Until(Function() P.Win.frmIntro.Visible)
        P.OnUi(Sub()
                   ' The choose callback runs on the UI thread before OK is pressed, so the
                   ' dialog's controls hold the values a user would leave in them.
                   choose(P.Win.frmIntro)
                   P.Win.frmIntro.btnOK.PerformClick()
               End Sub)
        ' The 30000 ms limit leaves time for the connection that OK starts before the dialog is
        ' hidden.
        P.Until(Function() Not P.Win.frmIntro.Visible, 30000)
    End Sub

    ''' <summary>
    ''' Reads the value back from the settings XML on disk in the fixture folder, not from memory.
    ''' If the element is missing, SelectSingleNode returns Nothing and InnerText throws, which
    ''' fails the test.
    ''' </summary>
    Private Function SavedSetting(name As String) As String
        Dim xml As New XmlDocument()
        xml.Load(Path.Combine(P.Folder, "eCompassTest Settings.XML"))
        Return xml.SelectSingleNode("Config/Application/" & name).InnerText
    End Function

    <Fact>
    Public Sub StartReconnectsToSavedPortAndIdentifiesUnit()
        ' No dialog is driven here, so the status bar must already show the state from start-up.
        ' Each panel text has two spaces after its colon.
        Assert.Equal("Port:  " & P.Port, P.OnUi(Function() P.Main.panPort.Text))
        Assert.Equal("Unit ID:  12345", P.OnUi(Function() P.Main.panUnitID.Text))
        Assert.StartsWith("Compass ID:  TNT1600", P.OnUi(Function() P.Main.panCompassID.Text))
    End Sub

    <Fact>
    Public Sub ConnectDialogConnectsAtTheChosenBaudAndSavesPortAndBaud()
        Try
            ' Baud index 2 must show as 9600 in the status bar and be saved as the text "2" under
            ' BaudIndex.
            Connect(Sub(f) f.cboBaudRate.SelectedIndex = 2)
            ' The panel is polled instead of asserted once, because its text may change after the
            ' dialog has gone.
            P.Until(Function() P.Main.panBaudRate.Text = "Baud Rate:  9600")
            Assert.Equal(CStr(P.Port), SavedSetting("Port"))
            Assert.Equal("2", SavedSetting("BaudIndex"))
            Assert.StartsWith("Compass ID:  TNT1600", P.OnUi(Function() P.Main.panCompassID.Text))
        Finally
            ' Reconnecting at DEFAULT_BAUDINDEX in Finally leaves later tests with the default
            ' baud, even when an assertion above fails.
            Connect(Sub(f) f.cboBaudRate.SelectedIndex = DEFAULT_BAUDINDEX)
        End Try
    End Sub

    <Fact>
    Public Sub WirelessConnectionTalksToTheCompassThroughTheRadio()
        ' The compass process is restarted with --radio before the connect, so the wireless option
        ' has a radio to reach.
        P.StartStandIn("gyro", "--radio")
        Try
            Connect(Sub(f) f.optWireless.Checked = True)
            P.Until(Function() P.Main.panBaudRate.Text = "WIRELESS")
            ' UsingWireless reads "1" after the wireless connect; the check after the Try block
            ' expects "0" once the direct connect has run.
            Assert.Equal("1", P.OnUi(Function() fileGetINIEntry("Wireless", "UsingWireless")))
            Assert.Equal("Unit ID:  12345", P.OnUi(Function() P.Main.panUnitID.Text))
        Finally
            ' The restart without --radio must come before the direct connect, so that connect
            ' meets the plain gyro process.
            P.StartStandIn("gyro")
            Connect(Sub(f) f.optDirect.Checked = True)
        End Try
        Assert.Equal("0", P.OnUi(Function() fileGetINIEntry("Wireless", "UsingWireless")))
    End Sub

    <Fact>
    Public Sub ResetEcompassResetsTheUnitAndReportsIt()
        P.OnUi(Sub() P.Main.mnuToolsReset.PerformClick())
        P.Until(Function() P.Main.lblMessage.Text.Contains("Reset detected on unit"))
        ' Clearing lblMessage stops later message checks from matching this reset report.
        P.OnUi(Sub() P.Main.SetMessage(False, ""))
    End Sub

    <Fact>
    Public Sub GpsPanelFollowsTheGpsFeedOnTheSecondPort()
        ' The GPS feed uses the next port number; for example, port 5000 gives 5001.
        Dim gps As Integer = P.Port + 1
        P.StartStandIn("gyro", "--gps", CStr(gps))
        Try
            P.OnUi(Sub()
                       ' What Main hands on from GPS_Port, and what mdiMain_Load starts.
                       pubGPSPort = gps
                       pubCompass.GPSPortNum = gps
                       pubCompass.GPSbaud = pubBaudRates(pubGPSBaudIndex).Rate
                       pubCompass.WantGPSinput = True
                       ' The same setCommHandle and comInit pair runs again in Finally after GPS
                       ' has been switched off, so the comm setup always follows the GPS fields
                       ' current at that time.
                       pubCompass.NmeaObj.setCommHandle(pubCompass.CommPort, pubCompass.CommBaud)
                       comInit(False, True)
                       P.Main.timGPS.Interval = pubGPSDelay
                       P.Main.timGPS.Enabled = True
                   End Sub)
            P.Until(Function() P.Main.panGPS.Text = "GPS Status:  ON")
            ' pgrep -f matches the full command line of the compass.py running on this port with
            ' this --gps value; ".*" allows other arguments in between. ReadLine takes the first
            ' PID that pgrep prints.
            Dim pgrep As New ProcessStartInfo("pgrep", "-f ""compass.py --port " & P.Port & " .*--gps " & gps & """")
            pgrep.UseShellExecute = False
            pgrep.RedirectStandardOutput = True
            Dim pid As String = Process.Start(pgrep).StandardOutput.ReadLine()
            ' After this signal the test expects the panel to show LOST and then ON again while
            ' the GPS port is still there.
            Process.Start("kill", "-USR2 " & pid).WaitForExit()
            P.Until(Function() P.Main.panGPS.Text = "GPS Status:  LOST")
            P.Until(Function() P.Main.panGPS.Text = "GPS Status:  ON")
            ' The GPS port goes away, as an unplugged USB GPS does.
            P.StartStandIn("gyro")
            ' This time the GPS port has gone, so the panel must settle on LOST and lblGPSMessage
            ' must carry the lost-signal text.
            P.Until(Function() P.Main.panGPS.Text = "GPS Status:  LOST" AndAlso P.Main.lblGPSMessage.Text.Contains("Signal from GPS has been lost."))
        Finally
            ' The program stops reading GPS (timer off, ports -1, no GPS input, message cleared)
            ' before the compass process is restarted without --gps. The comm setup is then
            ' rebuilt for the compass port alone.
            P.OnUi(Sub()
                       P.Main.timGPS.Enabled = False
                       pubGPSPort = -1
                       pubCompass.GPSPortNum = -1
                       pubCompass.WantGPSinput = False
                       P.Main.SetGPSMessage(False, "")
                   End Sub)
            P.StartStandIn("gyro")
            P.OnUi(Sub()
                       pubCompass.NmeaObj.setCommHandle(pubCompass.CommPort, pubCompass.CommBaud)
                       comInit(False, True)
                   End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub AboutShowsTitleVersionsAndCompassId()
        P.Main.BeginInvoke(New Action(Sub() P.Main.mnuHelpAbout.PerformClick()))
        P.Until(Function() P.Win.frmAbout.Visible)
        ' The DLL version is expected as major.minor with the minor part padded to two digits; for
        ' example, parts 1 and 5 give "1.05".
        Dim dll As FileVersionInfo = FileVersionInfo.GetVersionInfo(GetType(CompassCom).Assembly.Location)
        Assert.Equal("eCompassTest", P.OnUi(Function() P.Win.frmAbout.lblProductName.Text))
        Assert.Equal("1.00", P.OnUi(Function() P.Win.frmAbout.lblVersion.Text))
        Assert.Equal(dll.FileMajorPart & "." & dll.FileMinorPart.ToString("00"), P.OnUi(Function() P.Win.frmAbout.lblDLLVersion.Text))
        Assert.Equal(P.OnUi(Function() pubUnits.IDString), P.OnUi(Function() P.Win.frmAbout.lblCompassID.Text))
        P.OnUi(Sub() P.Win.frmAbout.btnOK.PerformClick())
        P.Until(Function() Not P.Win.frmAbout.Visible)
    End Sub

    <Fact>
    Public Sub HelpContentsHandsTheHelpFileToTheViewer()
        Dim viewer As String = Path.Combine(P.Folder, "viewer.sh")
        Dim shown As String = Path.Combine(P.Folder, "viewer.out")
        ' The script writes its first argument to viewer.out, so the test can read the exact path
        ' that the program passed to the viewer.
        File.WriteAllText(viewer, "#!/bin/sh" & vbLf & "echo ""$1"" > """ & shown & """" & vbLf)
        Process.Start("chmod", "+x """ & viewer & """").WaitForExit()
        ' MONO_HELP_VIEWER names the script; it is cleared in Finally so later tests do not
        ' inherit it.
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", viewer)
        Try
            P.OnUi(Sub() P.Main.mnuHelpContents.PerformClick())
            ' The test polls by hand for up to 10 seconds, because viewer.out is written by a
            ' separate process. Assert.True(False, ...) fails the test with the given message.
            Dim limit As Date = Now.AddSeconds(10)
            Do Until File.Exists(shown) AndAlso File.ReadAllText(shown) <> ""
                If Now > limit Then Assert.True(False, "the help viewer was not started")
                Thread.Sleep(100)
            Loop
            ' Backslashes in HelpNamespace are turned into slashes before the comparison, since
            ' the viewer received the path with slashes.
            Assert.Equal(P.OnUi(Function() P.Main.HelpProvider.HelpNamespace).Replace("\"c, "/"c), File.ReadAllText(shown).Trim())
        Finally
            Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", Nothing)
        End Try
    End Sub
End Class
