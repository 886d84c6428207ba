' Runs the main MDI window's startup, shutdown and toolbar. Load picks the data folder and copies
' the INI and settings XML there on first use. It then loads both files, stops a second copy that
' runs from the same folder, reads the log numbering, creates the hidden log child forms and calls
' Main. LocalMainHandler is attached to pubMainEvent during Load and detached in FormClosed.
' Toolbar buttons forward their clicks to the matching menu handlers and swap their images from
' frmHidden on hover. Closing returns an IMU-mode unit to operating mode 1 before mainShutdown
' runs.
Option Strict Off
Option Explicit On
Imports System
Imports System.IO
Imports System.Reflection
Imports Ionic.Zip
Partial Public Class mdiMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Raised through pubMainEvent, possibly off the UI thread. In that case it queues itself on
    ''' the form's thread with BeginInvoke, which does not block the raiser, and does the control
    ''' updates only on the UI thread.
    ''' </summary>
    Sub LocalMainHandler()

        If Me.InvokeRequired Then

            Dim d As New MainDelegate(AddressOf LocalMainHandler)

            Me.BeginInvoke(d)

        Else

            ' pubSkipClick is True only while Checked changes. Any handler that reads it can tell
            ' this programmatic update from a user click, so it must be reset right after.
            pubSkipClick = True

            mnuToolsRecord.Checked = pubRecord.Status

            pubSkipClick = False

            ' The toolbar and menu record images are set to the record-off variants whatever
            ' Status was just copied.
            Me.tsbRecord.Image = frmHidden.picRecOffInactive.Image

            Me.mnuToolsRecord.Image = frmHidden.picSmallRecOff.Image

        End If


    End Sub

    ''' <summary>
    ''' Toolbar clicks call the menu handler directly, so the button and the menu item share one
    ''' code path.
    ''' </summary>
    Private Sub tsbAttitude_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbAttitude.Click

        mnuViewAttitude_Click(sender, e)

    End Sub

    ''' <summary>
    ''' Hover pairs show the active image on enter and the inactive one on leave. Both images come
    ''' from picture boxes on frmHidden.
    ''' </summary>
    Private Sub tsbAttitude_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbAttitude.MouseEnter

        tsbAttitude.Image = frmHidden.picAttitude.Image

    End Sub

    Private Sub tsbAttitude_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbAttitude.MouseLeave

        tsbAttitude.Image = frmHidden.picAttitudeInactive.Image

    End Sub

    ''' <summary>
    ''' Load sets Visible to False while it builds the window, and activation makes it visible
    ''' again.
    ''' </summary>
    Private Sub mdiMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        Me.Visible = True

    End Sub

    ''' <summary>
    ''' The handler is detached first, so later pubMainEvent raises no longer reach this closed
    ''' form. And Not clears only the FORM_MAIN bit of the pubForms bitmask.
    ''' </summary>
    Private Sub mdiMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        RemoveHandler pubMainEvent, AddressOf LocalMainHandler

        frmHidden.timSettingsDelay.Enabled = False

        pubForms = pubForms And Not FORM_MAIN

        mainShutdown()

    End Sub

    ''' <summary>
    ''' FormClosing runs before FormClosed. If the unit is in IMU mode and not in operating mode 1,
    ''' mode 1 is sent. The result goes to pubRes, and closing is never cancelled on failure.
    ''' </summary>
    Private Sub mdiMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If pubUnits.IMUMode Then

            If pubUnits.OperatingMode <> 1 Then

                pubRes = CInt(comSetMode(1, 0, False))

            End If

        End If

    End Sub

    Private Sub mdiMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        frmSplash.Show()
        ' Double buffering with all painting in WM_PAINT reduces flicker. The form stays hidden
        ' until Load finishes.
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        Me.Visible = False

        Softgroup.NetResize.License.LicenseName = "Example Instruments Ltd"
        Softgroup.NetResize.License.LicenseUser = "licensing@company.example"
        Softgroup.NetResize.License.LicenseKey = "YOUR-NETRESIZE-LICENSE-KEY"

        ' Lets the splash form paint before the slower file work below.
        Application.DoEvents()

        ' Assignment, not Or, so the bitmask starts with only the main-form bit.
        pubForms = FORM_MAIN

        ' Set the pubMainHandler sub to handle events
        AddHandler pubMainEvent, AddressOf LocalMainHandler

        'Get version information from the assembly
        Dim aTitleAttr As AssemblyTitleAttribute = Attribute.GetCustomAttribute(System.Reflection.Assembly.GetExecutingAssembly, GetType(System.Reflection.AssemblyTitleAttribute))

        ' GetCustomAttribute returns Nothing when the assembly has no title attribute, and the
        ' .Title access then throws.
        mnuHelpAbout.Text = "About " & aTitleAttr.Title.ToString
        Me.Text = aTitleAttr.Title.ToString
        Me.Icon = frmSplash.Icon

        ' The delimiter is added only when APP_PATH lacks a trailing backslash. For example,
        ' "C:\Tools" gets "\" and "C:\" gets "".
        If Strings.Right(APP_PATH, 1) <> "\" Then
            pubAppPathDelimiter = "\"
        Else
            pubAppPathDelimiter = ""
        End If

        Dim pathFROM As String
        Dim pathTO As String
        Dim ProgramPath As String

        Dim utilProc As Process

        ' When the install folder's top-level directory is Program Files (or the 64-bit one named
        ' by ProgramW6432) on an OS with major version above 5, writable data goes to the per-user
        ' ApplicationData\Company\Product folder. Otherwise APP_PATH is used.
        If (utilGetTopLevelDirectory(APP_PATH).ToUpper = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles).ToUpper Or utilGetTopLevelDirectory(APP_PATH).ToUpper = UCase(Environment.GetEnvironmentVariable("ProgramW6432"))) And (Environment.OSVersion.Version.Major > 5) Then
            APPDATA_PATH = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\" & Application.CompanyName & "\" & Application.ProductName
            ' Files are copied only when the folder is first created, so later edits in AppData
            ' are not overwritten. File.Copy throws if a source file is missing or a target
            ' exists. Both branches end with a trailing backslash on APPDATA_PATH.
            If Not My.Computer.FileSystem.DirectoryExists(APPDATA_PATH) Then
                My.Computer.FileSystem.CreateDirectory(APPDATA_PATH)
                APPDATA_PATH = APPDATA_PATH & "\"
                'Copy the .INI file to APPDATA_PATH
                'Note: Do not copy Last_MagCompass.xml file in AppData folder as if the INPUT routine tries to load registers from this XML file then CEM will
                'Not assume that its a new XML file and will look into APP_PATH for the XML file
                pathFROM = APP_PATH & pubAppPathDelimiter & Application.ProductName & ".ini"
                pathTO = APPDATA_PATH & Application.ProductName & ".ini"

                IO.File.Copy(pathFROM, pathTO)

                'Copy the settings XML file to APPDATA_PATH
                pathFROM = APP_PATH & pubAppPathDelimiter & Application.ProductName & " Settings.xml"
                pathTO = APPDATA_PATH & Application.ProductName & " Settings.xml"
                IO.File.Copy(pathFROM, pathTO)
            Else
                APPDATA_PATH = APPDATA_PATH & "\"
            End If
        Else
            APPDATA_PATH = APP_PATH & "\"
        End If
        ' Set the location for the help file
        frmHidden.HelpProvider.HelpNamespace = APPDATA_PATH & Application.ProductName & ".chm"
        HelpProvider.HelpNamespace = frmHidden.HelpProvider.HelpNamespace

        Dim msgStr As String

        'this test is for running CEM ac a standalone app
        If fileOpenXMLFile(Application.ProductName & " Settings.XML") = False Then
            msgStr = "Required XML file " & pubXmlFileName & " is missing or invalid." & vbNewLine & vbNewLine
            msgStr = msgStr & "Application will terminate."
            MessageBox.Show(msgStr, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End If

        'go check if there are other instances of this application running (i.e. ConnectivityTest sharing same COM port)
        'if so, do not allow ComTest to open more than one instance

        If Process.GetProcessesByName(Process.GetCurrentProcess().ProcessName).GetUpperBound(0) + 1 > 1 Then

            ProgramPath = Process.GetCurrentProcess().ProcessName

            ' Only when ThisFolderInUse is "1" does this path find another process whose main
            ' module path matches this one. It brings that window forward, restoring it twice with
            ' DoEvents between, and ends. If no path matches, the End after the loop still ends
            ' this copy.
            If pubXmlFile.GetElementsByTagName("ThisFolderInUse").Count > 0 Then
                msgStr = pubXmlApplicationNode("ThisFolderInUse").InnerText
                If Trim(msgStr) = "1" Then
                    For Each utilProc In Process.GetProcessesByName(ProgramPath)
                        If utilProc.Id <> Process.GetCurrentProcess.Id AndAlso utilProc.Modules(0).FileName = Process.GetCurrentProcess.Modules(0).FileName Then
                            AppActivate(utilProc.Id)
                            SetForegroundWindow(utilProc.MainWindowHandle)
                            ShowWindow(CInt(utilProc.MainWindowHandle), SW_RESTORE)
                            Application.DoEvents()
                            ShowWindow(CInt(utilProc.MainWindowHandle), SW_RESTORE)
                            SetForegroundWindow(utilProc.MainWindowHandle)
                            End
                        End If
                    Next
                    End
                End If
            End If
            'end of pubXmlFile.GetElementsByTagName("ThisFolderInUse").Count > 0 Then
        End If
        'File was found but missing required elements, display an error message and quit
        If pubXmlFile.GetElementsByTagName("ThisFolderInUse").Count < 1 Then
            msgStr = "Corrupt XML File:  " & vbNewLine & vbNewLine & _
            "Missing ""ThisFolderInUse"" element in Application node of " & pubXmlFileName & vbNewLine & vbNewLine
            msgStr = msgStr & "Application will terminate."
            MessageBox.Show(msgStr, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        Else
            pubXmlApplicationNode("ThisFolderInUse").InnerText = "1"
            pubXmlFile.Save(pubXmlFileName)
        End If

        'make sure file with calibration constants is present before proceeding
        'if missing, display an error message and quit
        If Not fileOpenINIFile(Application.ProductName & ".INI") Then
            msgStr = "Missing initialization file:" & vbCrLf & APPDATA_PATH & Application.ProductName & ".INI" & vbCrLf & vbCrLf
            msgStr = msgStr & "Application will terminate."
            MessageBox.Show(msgStr, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            mainShutdown()
        End If

        'get maximum number of log files from INI

        frmHidden.Hide()

        ' A non-numeric or empty MaxLogs leaves pubMaxLogs at its earlier value.
        msgStr = fileGetINIEntry("Application", "MaxLogs")
        If IsNumeric(msgStr) = True Then
            pubMaxLogs = Val(msgStr)
        End If
        'get next log number from XML
        msgStr = pubXmlApplicationNode("NextLog").InnerText
        ' NextLog is clamped to 1..pubMaxLogs. With MaxLogs 10, "12" and "0" both give 1, and "7"
        ' gives 7. Val("abc") is 0, so it also gives 1. A blank entry leaves pubNextLog unchanged.
        If Trim(msgStr) <> vbNullString Then
            pubNextLog = Val(msgStr)
            If pubNextLog <= 0 Or pubNextLog > pubMaxLogs Then
                pubNextLog = 1
            Else
                pubNextLog = Val(msgStr)
            End If
        End If

        'get log code from XML
        msgStr = pubXmlApplicationNode("LogCode").InnerText
        ' Val returns 0 for non-numeric text. A blank entry gets the default 3, which is written
        ' back and saved so the file then has the entry.
        If Trim(msgStr) <> vbNullString Then
            'found log code, so use the value
            pubLogCode = Val(msgStr)
        Else
            'didn't find log code entry in xml file, so force the default value
            pubLogCode = 3
            pubXmlApplicationNode("LogCode").InnerText = CStr(pubLogCode)
            pubXmlFile.Save(pubXmlFileName)
        End If


        ' Show followed by Visible = False creates the child forms under this MDI parent while
        ' keeping them out of sight.
        frmLog.MdiParent = Me
        frmLog.Show()
        frmLog.Visible = False

        frmSettingsLog.MdiParent = Me
        frmSettingsLog.Show()
        frmSettingsLog.Visible = False

        ' Create a menu to select our windows
        ' first, make the first window the active one
        RestoreForm()
        '         Can't give up the focus to another form or else restore form will not work

        ' make sure forms get set up as not dirty
        Main()
        ' Main runs before the main window is made visible.
        Me.Visible = True
        ' Mono shows the MDI children shown before their parent, so the log forms are hidden again.
        frmLog.Visible = False
        frmSettingsLog.Visible = False

        frmSplash.Close()

        ' GPS polling starts only when a GPS port index exists (zero or more) and the compass
        ' wants GPS input. The timer interval is in milliseconds.
        If pubGPSPort >= 0 And pubCompass.WantGPSinput Then
            'The compass wants GPS input and we have a GPS available  -- 
            'Try to get valid data
            timGPS.Interval = pubGPSDelay
            timGPS.Enabled = True
        End If

        Me.Focus()
        ' Restores the normal cursor after startup.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

#Region "MouseEnterLeave"
    Private Sub tsbNMEA_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbNMEA.MouseEnter
        tsbNMEA.Image = frmHidden.picNMEA.Image
    End Sub

    Private Sub tsbNMEA_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbNMEA.MouseLeave
        tsbNMEA.Image = frmHidden.picNMEAInactive.Image
    End Sub

    Private Sub tsbNMEA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbNMEA.Click
        mnuViewNMEA_Click(sender, e)
    End Sub

    Private Sub tsbLog_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbLog.Click
        mnuViewCommLog_Click(sender, e)
    End Sub

    Private Sub tsbLog_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbLog.MouseEnter
        tsbLog.Image = frmHidden.picLog.Image
    End Sub

    Private Sub tsbSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbSettings.Click
        mnuToolsSettings_Click(sender, e)
    End Sub

    Private Sub tsbSettings_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbSettings.MouseEnter
        tsbSettings.Image = frmHidden.picSettings.Image
    End Sub

    Private Sub tsbVRef_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbVRef.Click
        mnuToolsVRef_Click(sender, e)
    End Sub

    Private Sub tsbVRef_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbVRef.MouseEnter
        tsbVRef.Image = frmHidden.picVRef.Image
    End Sub


    Private Sub tsbCalMag_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbCalMag.Click
        mnuToolsCalMag_Click(sender, e)
    End Sub

    Private Sub tsbCalMag_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbCalMag.MouseEnter
        tsbCalMag.Image = frmHidden.picCalMag.Image
    End Sub


    Private Sub tsbReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbReset.Click
        mnuToolsReset_Click(sender, e)
    End Sub

    Private Sub tsbReset_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbReset.MouseEnter
        tsbReset.Image = frmHidden.picReset.Image
    End Sub

    Private Sub tsbMode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbMode.Click
        mnuToolsMode_Click(sender, e)
    End Sub

    ''' <summary>
    ''' The Mode button shows the run image only when pubUnits is valid and in operating mode 1, and
    ''' the sample image otherwise. And evaluates both conditions.
    ''' </summary>
    Private Sub tsbMode_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbMode.MouseEnter
        If pubUnits.Valid = True And pubUnits.OperatingMode = 1 Then
            tsbMode.Image = frmHidden.picRun.Image
        Else
            tsbMode.Image = frmHidden.picSample.Image
        End If
    End Sub

    Private Sub tsbRecord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbRecord.Click
        mnuToolsRecord_Click(sender, e)
    End Sub

    ''' <summary>
    ''' The hover image follows the current recording state.
    ''' </summary>
    Private Sub tsbRecord_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbRecord.MouseEnter
        If pubRecord.Status = True Then
            tsbRecord.Image = frmHidden.picRecOn.Image
        Else
            tsbRecord.Image = frmHidden.picRecOff.Image
        End If
    End Sub

    ''' <summary>
    ''' Help button reuses the Help Contents menu handler.
    ''' </summary>
    Private Sub tsbHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbHelp.Click
        mnuHelpContents_Click(sender, e)
    End Sub

    Private Sub tsbLog_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbLog.MouseLeave
        tsbLog.Image = frmHidden.picLogInactive.Image
    End Sub

    Private Sub tsbSettings_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbSettings.MouseLeave
        tsbSettings.Image = frmHidden.picSettingsInactive.Image
    End Sub

    Private Sub tsbVRef_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbVRef.MouseLeave
        tsbVRef.Image = frmHidden.picVRefInactive.Image
    End Sub

    Private Sub tsbCalMag_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbCalMag.MouseLeave
        tsbCalMag.Image = frmHidden.picCalMagInactive.Image
    End Sub

    Private Sub tsbReset_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbReset.MouseLeave
        tsbReset.Image = frmHidden.picResetInactive.Image
    End Sub

    ''' <summary>
    ''' Mirrors the enter handler with inactive images, using the same valid and mode-1 test.
    ''' </summary>
    Private Sub tsbMode_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbMode.MouseLeave
        If pubUnits.Valid = True And pubUnits.OperatingMode = 1 Then
            tsbMode.Image = frmHidden.picRunInactive.Image
        Else
            tsbMode.Image = frmHidden.picSampleInactive.Image
        End If

    End Sub

    ''' <summary>
    ''' Mirrors the enter handler with the inactive record-on or record-off image.
    ''' </summary>
    Private Sub tsbRecord_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbRecord.MouseLeave
        If pubRecord.Status = True Then
            tsbRecord.Image = frmHidden.picRecOnInactive.Image
        Else
            tsbRecord.Image = frmHidden.picRecOffInactive.Image
        End If
    End Sub
#End Region


End Class
