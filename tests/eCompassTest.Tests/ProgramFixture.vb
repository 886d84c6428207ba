' Test fixture: the program as a user starts it. It starts the compass stand-in (stubs/compass) on /dev/ttyS<Port>,
' lays out a fresh program folder (the shipped INI and settings XML, with the XML remembering that port, as after a
' first start), then runs mdiMain, the startup form, on a UI thread of its own, so mdiMain_Load and Main connect.
' The communication log starts without sentences: under Mono each line added to the log window's list measures every
' line already there, and a list fed by a streaming unit for the whole run would fall behind the stream.
' Tests call the program on that thread through OnUi. One program per test run: every VB test class joins the
' "Program" collection. ECT_TEST_PORT moves the port (default 61).
Imports System.Reflection
Imports System.Xml

<CollectionDefinition("Program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramFixture)
End Class

Public Class ProgramFixture
    Implements IDisposable

    Public ReadOnly Port As Integer = CInt(If(Environment.GetEnvironmentVariable("ECT_TEST_PORT"), "61"))
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "ect-" & Process.GetCurrentProcess().Id)
    Public Main As mdiMain
    Private StandIn As Process

    Public Sub New()
        StartStandIn("gyro")
        Dim bin As String = Path.GetDirectoryName(GetType(ProgramFixture).Assembly.Location)
        Directory.CreateDirectory(Folder)
        For Each f As String In {"eCompassTest.INI", "eCompassTest Settings.XML"}
            File.Copy(Path.Combine(bin, f), Path.Combine(Folder, f), True)
        Next
        Dim xml As New XmlDocument()
        xml.Load(Path.Combine(Folder, "eCompassTest Settings.XML"))
        xml.SelectSingleNode("Config/Application/Port").InnerText = CStr(Port)
        xml.SelectSingleNode("Config/Application/LogCode").InnerText = CStr(LOG_ALWAYSSHOWRECENT)
        xml.Save(Path.Combine(Folder, "eCompassTest Settings.XML"))
        Environment.CurrentDirectory = bin
        APP_PATH = Folder

        Dim ready As New ManualResetEventSlim()
        Dim ui As New Thread(Sub()
                                 Main = Global.eCompassTest.My.MyProject.Forms.mdiMain
                                 AddHandler Main.Shown, Sub() ready.Set()
                                 Application.Run(Main)
                             End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.IsBackground = True
        ui.Start()
        If Not ready.Wait(60000) Then Throw New TimeoutException("the program did not start")
    End Sub

    ' Starts (or restarts) the stand-in on the fixture's port as a plain, gyro or av unit.
    Public Sub StartStandIn(kind As String, ParamArray options() As String)
        StopStandIn()
        Dim root As String = Path.GetDirectoryName(GetType(ProgramFixture).Assembly.Location)
        Do Until File.Exists(Path.Combine(root, "stubs", "compass", "compass.py"))
            root = Path.GetDirectoryName(root.TrimEnd("/"c))
        Loop
        Dim si As New ProcessStartInfo("python3", Path.Combine(root, "stubs", "compass", "compass.py") &
                                       " --port " & Port & " --kind " & kind & " " & String.Join(" ", options))
        si.UseShellExecute = False
        si.RedirectStandardError = True
        Dim up As New ManualResetEventSlim()
        StandIn = Process.Start(si)
        AddHandler StandIn.ErrorDataReceived, Sub(s, e) If e.Data IsNot Nothing AndAlso e.Data.Contains("/dev/ttyS" & Port) Then up.Set()
        StandIn.BeginErrorReadLine()
        up.Wait(10000)
    End Sub

    Public Sub StopStandIn()
        If StandIn Is Nothing OrElse StandIn.HasExited Then Return
        Process.Start("kill", CStr(StandIn.Id)).WaitForExit()
        StandIn.WaitForExit(3000)
    End Sub

    ' Runs f on the program's UI thread and gives back its result.
    Public Function OnUi(Of T)(f As Func(Of T)) As T
        Return CType(Main.Invoke(f), T)
    End Function

    Public Sub OnUi(a As Action)
        Main.Invoke(a)
    End Sub

    ' The program's default form instances (My.Forms).
    Friend ReadOnly Property Win As Global.eCompassTest.My.MyProject.MyForms
        Get
            Return Global.eCompassTest.My.MyProject.Forms
        End Get
    End Property

    ' Restarts the stand-in as another unit, connects the program to it again and clears the comm log display (Edit >
    ' Clear Display, Yes): under Mono each line added to that list measures every line already there, and on a busy
    ' machine a list grown over the run kept the UI thread from the unit's events for seconds, so a calibration fell behind.
    Public Sub Unit(kind As String, ParamArray options() As String)
        StartStandIn(kind, options)
        OnUi(Sub()
                 pubCompass.NmeaObj.setCommHandle(pubCompass.CommPort, pubCompass.CommBaud)
                 comInit(False, True)
                 mainEnableDisableForUnit()
             End Sub)
        Answer(Sub() Win.frmLog.mnuEditClear.PerformClick(), DialogResult.Yes)
    End Sub

    ' Waits until cond, run on the UI thread, holds. Between polls the UI thread waits while the finalizers run:
    ' libgdiplus can abort when the finalizer thread frees fonts while the UI thread draws text.
    Public Sub Until(cond As Func(Of Boolean), Optional ms As Integer = 20000)
        Dim limit As Date = Now.AddMilliseconds(ms)
        Do Until OnUi(cond)
            If Now > limit Then Assert.True(False, "timed out")
            OnUi(Sub()
                     GC.Collect()
                     GC.WaitForPendingFinalizers()
                 End Sub)
            Thread.Sleep(100)
        Loop
    End Sub

    ' A parameter's value in the compass, read through the program.
    Public Function Param(id As eTNT_ID) As Long
        Dim v As Long
        Assert.True(OnUi(Function() comReadParam(id, "", v)))
        Return v
    End Function

    ' Runs a on the UI thread without waiting for it, gives the message box it shows the answer, waits for a to finish
    ' (what it does after the box, e.g. a write, may run after the box is answered) and returns the box's text.
    Public Function Answer(a As Action, reply As DialogResult) As String
        Dim text As String = Nothing
        Dim done As IAsyncResult = Main.BeginInvoke(a)
        Until(Function()
                  For Each f As Form In Application.OpenForms
                      If f.GetType().Name = "MessageBoxForm" Then
                          text = CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                          f.DialogResult = reply
                          Return True
                      End If
                  Next
                  Return False
              End Function)
        Assert.True(done.AsyncWaitHandle.WaitOne(20000), "timed out")
        Return text
    End Function

    ' Closes the port and ends the program's message loop (mainShutdown would end the test process).
    Public Sub Dispose() Implements IDisposable.Dispose
        OnUi(Sub()
                 pubCompass.SetCommPort(0)
                 Application.ExitThread()
             End Sub)
        StopStandIn()
    End Sub
End Class
