Partial Class mdiMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mdiMain))
        Me.panMessage = New System.Windows.Forms.Panel()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.panStatus = New System.Windows.Forms.StatusBar()
        Me.panCompassID = New System.Windows.Forms.StatusBarPanel()
        Me.panGPS = New System.Windows.Forms.StatusBarPanel()
        Me.panPort = New System.Windows.Forms.StatusBarPanel()
        Me.panBaudRate = New System.Windows.Forms.StatusBarPanel()
        Me.panUnitID = New System.Windows.Forms.StatusBarPanel()
        Me.panAngles = New System.Windows.Forms.StatusBarPanel()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.tsbAttitude = New System.Windows.Forms.ToolStripButton()
        Me.tsbNMEA = New System.Windows.Forms.ToolStripButton()
        Me.tsbLog = New System.Windows.Forms.ToolStripButton()
        Me.tspSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbSettings = New System.Windows.Forms.ToolStripButton()
        Me.tsbVRef = New System.Windows.Forms.ToolStripButton()
        Me.tsbCalMag = New System.Windows.Forms.ToolStripButton()
        Me.tsbSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbReset = New System.Windows.Forms.ToolStripButton()
        Me.tsbMode = New System.Windows.Forms.ToolStripButton()
        Me.tsbRecord = New System.Windows.Forms.ToolStripButton()
        Me.tsbSep3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbConnect = New System.Windows.Forms.ToolStripButton()
        Me.tspSep4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbHelp = New System.Windows.Forms.ToolStripButton()
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewAttitude = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewNMEA = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewBIN = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewBNR = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewIMU = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuViewCommLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewSettingsLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuViewClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewRestore = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewSep3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuViewExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolsVRef = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsCalMag = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsRemoteMagCal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsResetMag = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolsReset = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsMode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsRecord = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsSep3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolsConnect = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsCreate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsExtendedSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsZip = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsCustomlSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsSaveSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsRestoreSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsEncodeDecodeSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsOrientation = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWindows = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWindowsCloseAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWindowsSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuWindowsCascade = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWindowsTileVertical = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWindowsTileHorizontal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWindowsArrangeIcons = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWindowsSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpContents = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpIndex = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpSearch = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider = New System.Windows.Forms.HelpProvider()
        Me.NetResize = New Softgroup.NetResize.NetResize(Me.components)
        Me.panGPSMessage = New System.Windows.Forms.Panel()
        Me.btnGPSClose = New System.Windows.Forms.Button()
        Me.lblGPSMessage = New System.Windows.Forms.Label()
        Me.timGPS = New System.Windows.Forms.Timer(Me.components)
        Me.panMessage.SuspendLayout()
        CType(Me.panCompassID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.panGPS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.panPort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.panBaudRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.panUnitID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.panAngles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip.SuspendLayout()
        Me.MenuStrip.SuspendLayout()
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panGPSMessage.SuspendLayout()
        Me.SuspendLayout()
        '
        'panMessage
        '
        Me.panMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panMessage.Controls.Add(Me.btnClose)
        Me.panMessage.Controls.Add(Me.lblMessage)
        Me.panMessage.Location = New System.Drawing.Point(216, 248)
        Me.panMessage.Name = "panMessage"
        Me.NetResize.SetResizeControl(Me.panMessage, False)
        Me.panMessage.Size = New System.Drawing.Size(488, 112)
        Me.panMessage.TabIndex = 13
        Me.panMessage.Visible = False
        '
        'btnClose
        '
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(192, 72)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(104, 32)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "&Close"
        '
        'lblMessage
        '
        Me.lblMessage.Location = New System.Drawing.Point(8, 8)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(472, 56)
        Me.lblMessage.TabIndex = 0
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panStatus
        '
        Me.panStatus.Dock = System.Windows.Forms.DockStyle.Top
        Me.panStatus.Location = New System.Drawing.Point(0, 67)
        Me.panStatus.Name = "panStatus"
        Me.panStatus.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.panCompassID, Me.panGPS, Me.panPort, Me.panBaudRate, Me.panUnitID, Me.panAngles})
        Me.panStatus.ShowPanels = True
        Me.panStatus.Size = New System.Drawing.Size(1182, 24)
        Me.panStatus.SizingGrip = False
        Me.panStatus.TabIndex = 8
        Me.panStatus.Text = "panStatus"
        '
        'panCompassID
        '
        Me.panCompassID.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.panCompassID.Name = "panCompassID"
        Me.panCompassID.Text = "Compass ID:"
        Me.panCompassID.ToolTipText = "Compass Identification String"
        Me.panCompassID.Width = 622
        '
        'panGPS
        '
        Me.panGPS.MinWidth = 0
        Me.panGPS.Name = "panGPS"
        Me.panGPS.Text = "GPS Status:"
        Me.panGPS.ToolTipText = "Status of GPS Connection"
        Me.panGPS.Width = 120
        '
        'panPort
        '
        Me.panPort.Name = "panPort"
        Me.panPort.Text = "Port:"
        Me.panPort.ToolTipText = "Communication Port"
        Me.panPort.Width = 65
        '
        'panBaudRate
        '
        Me.panBaudRate.Name = "panBaudRate"
        Me.panBaudRate.Text = "Baud Rate:"
        Me.panBaudRate.ToolTipText = "Baud Rate of compass"
        Me.panBaudRate.Width = 125
        '
        'panUnitID
        '
        Me.panUnitID.Name = "panUnitID"
        Me.panUnitID.Text = "Unit ID:"
        Me.panUnitID.ToolTipText = "Compass Serial Number"
        Me.panUnitID.Width = 125
        '
        'panAngles
        '
        Me.panAngles.Name = "panAngles"
        Me.panAngles.Text = "Angles:"
        Me.panAngles.ToolTipText = "Method of representing angle values"
        Me.panAngles.Width = 125
        '
        'ToolStrip
        '
        Me.ToolStrip.BackgroundImage = CType(resources.GetObject("ToolStrip.BackgroundImage"), System.Drawing.Image)
        Me.HelpProvider.SetHelpKeyword(Me.ToolStrip, "MainWindow.htm")
        Me.HelpProvider.SetHelpNavigator(Me.ToolStrip, System.Windows.Forms.HelpNavigator.Topic)
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbAttitude, Me.tsbNMEA, Me.tsbLog, Me.tspSep1, Me.tsbSettings, Me.tsbVRef, Me.tsbCalMag, Me.tsbSep2, Me.tsbReset, Me.tsbMode, Me.tsbRecord, Me.tsbSep3, Me.tsbConnect, Me.tspSep4, Me.tsbHelp})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 28)
        Me.ToolStrip.Name = "ToolStrip"
        Me.HelpProvider.SetShowHelp(Me.ToolStrip, True)
        Me.ToolStrip.Size = New System.Drawing.Size(1182, 39)
        Me.ToolStrip.TabIndex = 6
        Me.ToolStrip.Text = "ToolStrip"
        '
        'tsbAttitude
        '
        Me.tsbAttitude.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAttitude.Image = CType(resources.GetObject("tsbAttitude.Image"), System.Drawing.Image)
        Me.tsbAttitude.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbAttitude.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tsbAttitude.Name = "tsbAttitude"
        Me.tsbAttitude.Size = New System.Drawing.Size(36, 36)
        Me.tsbAttitude.Text = "New"
        Me.tsbAttitude.ToolTipText = "Attitude Display"
        '
        'tsbNMEA
        '
        Me.tsbNMEA.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbNMEA.Image = CType(resources.GetObject("tsbNMEA.Image"), System.Drawing.Image)
        Me.tsbNMEA.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbNMEA.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tsbNMEA.Name = "tsbNMEA"
        Me.tsbNMEA.Size = New System.Drawing.Size(36, 36)
        Me.tsbNMEA.Text = "Open"
        Me.tsbNMEA.ToolTipText = "NMEA Sentences"
        '
        'tsbLog
        '
        Me.tsbLog.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbLog.Image = CType(resources.GetObject("tsbLog.Image"), System.Drawing.Image)
        Me.tsbLog.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbLog.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tsbLog.Name = "tsbLog"
        Me.tsbLog.Size = New System.Drawing.Size(36, 36)
        Me.tsbLog.Text = "Save"
        Me.tsbLog.ToolTipText = "Comm Log File"
        '
        'tspSep1
        '
        Me.tspSep1.Name = "tspSep1"
        Me.tspSep1.Size = New System.Drawing.Size(6, 39)
        '
        'tsbSettings
        '
        Me.tsbSettings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSettings.Image = CType(resources.GetObject("tsbSettings.Image"), System.Drawing.Image)
        Me.tsbSettings.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbSettings.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tsbSettings.Name = "tsbSettings"
        Me.tsbSettings.Size = New System.Drawing.Size(36, 36)
        Me.tsbSettings.Text = "Print"
        Me.tsbSettings.ToolTipText = "Modify eCompass Settings"
        '
        'tsbVRef
        '
        Me.tsbVRef.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbVRef.Image = CType(resources.GetObject("tsbVRef.Image"), System.Drawing.Image)
        Me.tsbVRef.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbVRef.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tsbVRef.Name = "tsbVRef"
        Me.tsbVRef.Size = New System.Drawing.Size(36, 36)
        Me.tsbVRef.Text = "Capture Vertical Reference"
        '
        'tsbCalMag
        '
        Me.tsbCalMag.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbCalMag.Image = CType(resources.GetObject("tsbCalMag.Image"), System.Drawing.Image)
        Me.tsbCalMag.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbCalMag.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbCalMag.Name = "tsbCalMag"
        Me.tsbCalMag.Size = New System.Drawing.Size(36, 36)
        Me.tsbCalMag.Text = "Calibrate Magnetics"
        '
        'tsbSep2
        '
        Me.tsbSep2.Name = "tsbSep2"
        Me.tsbSep2.Size = New System.Drawing.Size(6, 39)
        '
        'tsbReset
        '
        Me.tsbReset.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbReset.Image = CType(resources.GetObject("tsbReset.Image"), System.Drawing.Image)
        Me.tsbReset.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbReset.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbReset.Name = "tsbReset"
        Me.tsbReset.Size = New System.Drawing.Size(36, 36)
        Me.tsbReset.Text = "Reset eCompass"
        '
        'tsbMode
        '
        Me.tsbMode.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbMode.Image = CType(resources.GetObject("tsbMode.Image"), System.Drawing.Image)
        Me.tsbMode.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbMode.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbMode.Name = "tsbMode"
        Me.tsbMode.Size = New System.Drawing.Size(36, 36)
        Me.tsbMode.Text = "Operating Mode:  Sample or Run"
        '
        'tsbRecord
        '
        Me.tsbRecord.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbRecord.Image = CType(resources.GetObject("tsbRecord.Image"), System.Drawing.Image)
        Me.tsbRecord.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbRecord.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRecord.Name = "tsbRecord"
        Me.tsbRecord.Size = New System.Drawing.Size(36, 36)
        Me.tsbRecord.Text = "Record NMEA Sentences"
        '
        'tsbSep3
        '
        Me.tsbSep3.Name = "tsbSep3"
        Me.tsbSep3.Size = New System.Drawing.Size(6, 39)
        '
        'tsbConnect
        '
        Me.tsbConnect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbConnect.Image = CType(resources.GetObject("tsbConnect.Image"), System.Drawing.Image)
        Me.tsbConnect.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbConnect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbConnect.Name = "tsbConnect"
        Me.tsbConnect.Size = New System.Drawing.Size(36, 36)
        Me.tsbConnect.Text = "ToolStripButton1"
        Me.tsbConnect.ToolTipText = "Connect to Compass"
        '
        'tspSep4
        '
        Me.tspSep4.Name = "tspSep4"
        Me.tspSep4.Size = New System.Drawing.Size(6, 39)
        '
        'tsbHelp
        '
        Me.tsbHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbHelp.Image = CType(resources.GetObject("tsbHelp.Image"), System.Drawing.Image)
        Me.tsbHelp.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbHelp.ImageTransparentColor = System.Drawing.Color.Red
        Me.tsbHelp.Name = "tsbHelp"
        Me.tsbHelp.Size = New System.Drawing.Size(36, 36)
        Me.tsbHelp.Text = "Help"
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuView, Me.mnuTools, Me.mnuWindows, Me.mnuHelp})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MenuStrip.Size = New System.Drawing.Size(1182, 28)
        Me.MenuStrip.TabIndex = 5
        Me.MenuStrip.Text = "MenuStrip"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewAttitude, Me.mnuViewNMEA, Me.mnuViewBIN, Me.mnuViewBNR, Me.mnuViewIMU, Me.mnuViewSep1, Me.mnuViewCommLog, Me.mnuViewSettingsLog, Me.mnuViewSep2, Me.mnuViewClose, Me.mnuViewRestore, Me.mnuViewSep3, Me.mnuViewExit})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(53, 24)
        Me.mnuView.Text = "&View"
        '
        'mnuViewAttitude
        '
        Me.mnuViewAttitude.Image = CType(resources.GetObject("mnuViewAttitude.Image"), System.Drawing.Image)
        Me.mnuViewAttitude.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuViewAttitude.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuViewAttitude.Name = "mnuViewAttitude"
        Me.mnuViewAttitude.Size = New System.Drawing.Size(381, 24)
        Me.mnuViewAttitude.Text = "&Attitude Display"
        '
        'mnuViewNMEA
        '
        Me.mnuViewNMEA.Image = CType(resources.GetObject("mnuViewNMEA.Image"), System.Drawing.Image)
        Me.mnuViewNMEA.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuViewNMEA.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuViewNMEA.Name = "mnuViewNMEA"
        Me.mnuViewNMEA.Size = New System.Drawing.Size(381, 24)
        Me.mnuViewNMEA.Text = "&NMEA Sentences"
        '
        'mnuViewBIN
        '
        Me.mnuViewBIN.Image = CType(resources.GetObject("mnuViewBIN.Image"), System.Drawing.Image)
        Me.mnuViewBIN.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuViewBIN.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuViewBIN.Name = "mnuViewBIN"
        Me.mnuViewBIN.Size = New System.Drawing.Size(381, 24)
        Me.mnuViewBIN.Text = "&Binary Sentences"
        '
        'mnuViewBNR
        '
        Me.mnuViewBNR.Image = CType(resources.GetObject("mnuViewBNR.Image"), System.Drawing.Image)
        Me.mnuViewBNR.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuViewBNR.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuViewBNR.Name = "mnuViewBNR"
        Me.mnuViewBNR.Size = New System.Drawing.Size(381, 24)
        Me.mnuViewBNR.Text = "&Binary Sentences"
        '
        'mnuViewIMU
        '
        Me.mnuViewIMU.Image = CType(resources.GetObject("mnuViewIMU.Image"), System.Drawing.Image)
        Me.mnuViewIMU.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuViewIMU.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuViewIMU.Name = "mnuViewIMU"
        Me.mnuViewIMU.Size = New System.Drawing.Size(381, 24)
        Me.mnuViewIMU.Text = "&Binary IMU Sentences"
        '
        'mnuViewSep1
        '
        Me.mnuViewSep1.Name = "mnuViewSep1"
        Me.mnuViewSep1.Size = New System.Drawing.Size(378, 6)
        '
        'mnuViewCommLog
        '
        Me.mnuViewCommLog.Image = CType(resources.GetObject("mnuViewCommLog.Image"), System.Drawing.Image)
        Me.mnuViewCommLog.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuViewCommLog.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuViewCommLog.Name = "mnuViewCommLog"
        Me.mnuViewCommLog.Size = New System.Drawing.Size(381, 24)
        Me.mnuViewCommLog.Text = "&Communication Log File"
        '
        'mnuViewSettingsLog
        '
        Me.mnuViewSettingsLog.Name = "mnuViewSettingsLog"
        Me.mnuViewSettingsLog.Size = New System.Drawing.Size(381, 24)
        Me.mnuViewSettingsLog.Text = "&Settings Log File"
        '
        'mnuViewSep2
        '
        Me.mnuViewSep2.Name = "mnuViewSep2"
        Me.mnuViewSep2.Size = New System.Drawing.Size(378, 6)
        '
        'mnuViewClose
        '
        Me.mnuViewClose.Enabled = False
        Me.mnuViewClose.Name = "mnuViewClose"
        Me.mnuViewClose.Size = New System.Drawing.Size(381, 24)
        Me.mnuViewClose.Text = "Close &Window"
        '
        'mnuViewRestore
        '
        Me.mnuViewRestore.Name = "mnuViewRestore"
        Me.mnuViewRestore.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.mnuViewRestore.Size = New System.Drawing.Size(381, 24)
        Me.mnuViewRestore.Text = "&Restore Default Window Size and Position"
        '
        'mnuViewSep3
        '
        Me.mnuViewSep3.Name = "mnuViewSep3"
        Me.mnuViewSep3.Size = New System.Drawing.Size(378, 6)
        '
        'mnuViewExit
        '
        Me.mnuViewExit.Name = "mnuViewExit"
        Me.mnuViewExit.Size = New System.Drawing.Size(381, 24)
        Me.mnuViewExit.Text = "E&xit"
        '
        'mnuTools
        '
        Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolsSettings, Me.mnuToolsSep1, Me.mnuToolsVRef, Me.mnuToolsCalMag, Me.mnuToolsRemoteMagCal, Me.mnuToolsResetMag, Me.mnuToolsSep2, Me.mnuToolsReset, Me.mnuToolsMode, Me.mnuToolsRecord, Me.mnuToolsSep3, Me.mnuToolsConnect, Me.mnuToolsOptions, Me.mnuToolsCreate, Me.mnuToolsExtendedSettings, Me.mnuToolsZip, Me.mnuToolsCustomlSettings, Me.mnuToolsSaveSettings, Me.mnuToolsRestoreSettings, Me.mnuToolsEncodeDecodeSettings, Me.mnuToolsOrientation})
        Me.mnuTools.Name = "mnuTools"
        Me.mnuTools.Size = New System.Drawing.Size(57, 24)
        Me.mnuTools.Text = "&Tools"
        '
        'mnuToolsSettings
        '
        Me.mnuToolsSettings.Image = CType(resources.GetObject("mnuToolsSettings.Image"), System.Drawing.Image)
        Me.mnuToolsSettings.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuToolsSettings.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuToolsSettings.Name = "mnuToolsSettings"
        Me.mnuToolsSettings.Size = New System.Drawing.Size(278, 24)
        Me.mnuToolsSettings.Text = "&Modify eCompass Settings"
        '
        'mnuToolsSep1
        '
        Me.mnuToolsSep1.Name = "mnuToolsSep1"
        Me.mnuToolsSep1.Size = New System.Drawing.Size(275, 6)
        '
        'mnuToolsVRef
        '
        Me.mnuToolsVRef.Image = CType(resources.GetObject("mnuToolsVRef.Image"), System.Drawing.Image)
        Me.mnuToolsVRef.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuToolsVRef.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuToolsVRef.Name = "mnuToolsVRef"
        Me.mnuToolsVRef.Size = New System.Drawing.Size(278, 24)
        Me.mnuToolsVRef.Text = "Capture &Vertical Reference"
        '
        'mnuToolsCalMag
        '
        Me.mnuToolsCalMag.Image = CType(resources.GetObject("mnuToolsCalMag.Image"), System.Drawing.Image)
        Me.mnuToolsCalMag.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuToolsCalMag.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuToolsCalMag.Name = "mnuToolsCalMag"
        Me.mnuToolsCalMag.Size = New System.Drawing.Size(278, 24)
        Me.mnuToolsCalMag.Text = "Cal&ibrate Magnetics"
        '
        'mnuToolsRemoteMagCal
        '
        Me.mnuToolsRemoteMagCal.Name = "mnuToolsRemoteMagCal"
        Me.mnuToolsRemoteMagCal.Size = New System.Drawing.Size(278, 24)
        Me.mnuToolsRemoteMagCal.Text = "Remote Mag Cal"
        Me.mnuToolsRemoteMagCal.Visible = False
        '
        'mnuToolsResetMag
        '
        Me.mnuToolsResetMag.Image = CType(resources.GetObject("mnuToolsResetMag.Image"), System.Drawing.Image)
        Me.mnuToolsResetMag.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuToolsResetMag.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuToolsResetMag.Name = "mnuToolsResetMag"
        Me.mnuToolsResetMag.Size = New System.Drawing.Size(278, 24)
        Me.mnuToolsResetMag.Text = "Reset Ma&gnetic Calibration"
        '
        'mnuToolsSep2
        '
        Me.mnuToolsSep2.Name = "mnuToolsSep2"
        Me.mnuToolsSep2.Size = New System.Drawing.Size(275, 6)
        '
        'mnuToolsReset
        '
        Me.mnuToolsReset.Image = CType(resources.GetObject("mnuToolsReset.Image"), System.Drawing.Image)
        Me.mnuToolsReset.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuToolsReset.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuToolsReset.Name = "mnuToolsReset"
        Me.mnuToolsReset.Size = New System.Drawing.Size(278, 24)
        Me.mnuToolsReset.Text = "&Reset eCompass"
        '
        'mnuToolsMode
        '
        Me.mnuToolsMode.Image = CType(resources.GetObject("mnuToolsMode.Image"), System.Drawing.Image)
        Me.mnuToolsMode.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuToolsMode.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuToolsMode.Name = "mnuToolsMode"
        Me.mnuToolsMode.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.mnuToolsMode.Size = New System.Drawing.Size(278, 24)
        Me.mnuToolsMode.Text = "&Sample Mode"
        '
        'mnuToolsRecord
        '
        Me.mnuToolsRecord.Image = CType(resources.GetObject("mnuToolsRecord.Image"), System.Drawing.Image)
        Me.mnuToolsRecord.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuToolsRecord.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuToolsRecord.Name = "mnuToolsRecord"
        Me.mnuToolsRecord.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.mnuToolsRecord.Size = New System.Drawing.Size(278, 24)
        Me.mnuToolsRecord.Text = "Record &NMEA Sentences"
        '
        'mnuToolsSep3
        '
        Me.mnuToolsSep3.Name = "mnuToolsSep3"
        Me.mnuToolsSep3.Size = New System.Drawing.Size(275, 6)
        '
        'mnuToolsConnect
        '
        Me.mnuToolsConnect.Name = "mnuToolsConnect"
        Me.mnuToolsConnect.Size = New System.Drawing.Size(278, 24)
        Me.mnuToolsConnect.Text = "&Connect to Compass"
        '
        'mnuToolsOptions
        '
        Me.mnuToolsOptions.Name = "mnuToolsOptions"
        Me.mnuToolsOptions.Size = New System.Drawing.Size(278, 24)
        Me.mnuToolsOptions.Text = "O&ptions"
        '
        'mnuToolsCreate
        '
        Me.mnuToolsCreate.Name = "mnuToolsCreate"
        Me.mnuToolsCreate.Size = New System.Drawing.Size(278, 24)
        Me.mnuToolsCreate.Text = "Cr&eate NMEA Message"
        '
        'mnuToolsExtendedSettings
        '
        Me.mnuToolsExtendedSettings.Name = "mnuToolsExtendedSettings"
        Me.mnuToolsExtendedSettings.Size = New System.Drawing.Size(278, 24)
        Me.mnuToolsExtendedSettings.Text = "Modify E&xtended Settings"
        '
        'mnuToolsZip
        '
        Me.mnuToolsZip.Name = "mnuToolsZip"
        Me.mnuToolsZip.Size = New System.Drawing.Size(278, 24)
        Me.mnuToolsZip.Text = "Create zip &file"
        '
        'mnuToolsCustomlSettings
        '
        Me.mnuToolsCustomlSettings.Name = "mnuToolsCustomlSettings"
        Me.mnuToolsCustomlSettings.Size = New System.Drawing.Size(278, 24)
        Me.mnuToolsCustomlSettings.Text = "&Load Custom Settings..."
        '
        'mnuToolsSaveSettings
        '
        Me.mnuToolsSaveSettings.Name = "mnuToolsSaveSettings"
        Me.mnuToolsSaveSettings.Size = New System.Drawing.Size(278, 24)
        Me.mnuToolsSaveSettings.Text = "S&ave Compass Settings..."
        '
        'mnuToolsRestoreSettings
        '
        Me.mnuToolsRestoreSettings.Name = "mnuToolsRestoreSettings"
        Me.mnuToolsRestoreSettings.Size = New System.Drawing.Size(278, 24)
        Me.mnuToolsRestoreSettings.Text = "Restore Compass Settin&gs..."
        Me.mnuToolsRestoreSettings.Visible = False
        '
        'mnuToolsEncodeDecodeSettings
        '
        Me.mnuToolsEncodeDecodeSettings.Name = "mnuToolsEncodeDecodeSettings"
        Me.mnuToolsEncodeDecodeSettings.Size = New System.Drawing.Size(278, 24)
        Me.mnuToolsEncodeDecodeSettings.Text = "Encode/&Decode Settings File..."
        Me.mnuToolsEncodeDecodeSettings.Visible = False
        '
        'mnuToolsOrientation
        '
        Me.mnuToolsOrientation.Name = "mnuToolsOrientation"
        Me.mnuToolsOrientation.Size = New System.Drawing.Size(278, 24)
        Me.mnuToolsOrientation.Text = "Specify Compass &Orientation"
        Me.mnuToolsOrientation.Visible = False
        '
        'mnuWindows
        '
        Me.mnuWindows.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuWindowsCloseAll, Me.mnuWindowsSep1, Me.mnuWindowsCascade, Me.mnuWindowsTileVertical, Me.mnuWindowsTileHorizontal, Me.mnuWindowsArrangeIcons, Me.mnuWindowsSep2})
        Me.mnuWindows.Name = "mnuWindows"
        Me.mnuWindows.Size = New System.Drawing.Size(82, 24)
        Me.mnuWindows.Text = "&Windows"
        '
        'mnuWindowsCloseAll
        '
        Me.mnuWindowsCloseAll.Enabled = False
        Me.mnuWindowsCloseAll.Name = "mnuWindowsCloseAll"
        Me.mnuWindowsCloseAll.Size = New System.Drawing.Size(176, 24)
        Me.mnuWindowsCloseAll.Text = "C&lose All"
        '
        'mnuWindowsSep1
        '
        Me.mnuWindowsSep1.Name = "mnuWindowsSep1"
        Me.mnuWindowsSep1.Size = New System.Drawing.Size(173, 6)
        '
        'mnuWindowsCascade
        '
        Me.mnuWindowsCascade.Enabled = False
        Me.mnuWindowsCascade.Name = "mnuWindowsCascade"
        Me.mnuWindowsCascade.Size = New System.Drawing.Size(176, 24)
        Me.mnuWindowsCascade.Text = "&Cascade"
        '
        'mnuWindowsTileVertical
        '
        Me.mnuWindowsTileVertical.Enabled = False
        Me.mnuWindowsTileVertical.Name = "mnuWindowsTileVertical"
        Me.mnuWindowsTileVertical.Size = New System.Drawing.Size(176, 24)
        Me.mnuWindowsTileVertical.Text = "Tile &Vertical"
        '
        'mnuWindowsTileHorizontal
        '
        Me.mnuWindowsTileHorizontal.Enabled = False
        Me.mnuWindowsTileHorizontal.Name = "mnuWindowsTileHorizontal"
        Me.mnuWindowsTileHorizontal.Size = New System.Drawing.Size(176, 24)
        Me.mnuWindowsTileHorizontal.Text = "Tile &Horizontal"
        '
        'mnuWindowsArrangeIcons
        '
        Me.mnuWindowsArrangeIcons.Enabled = False
        Me.mnuWindowsArrangeIcons.Name = "mnuWindowsArrangeIcons"
        Me.mnuWindowsArrangeIcons.Size = New System.Drawing.Size(176, 24)
        Me.mnuWindowsArrangeIcons.Text = "&Arrange Icons"
        '
        'mnuWindowsSep2
        '
        Me.mnuWindowsSep2.Name = "mnuWindowsSep2"
        Me.mnuWindowsSep2.Size = New System.Drawing.Size(173, 6)
        Me.mnuWindowsSep2.Visible = False
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpContents, Me.mnuHelpIndex, Me.mnuHelpSearch, Me.mnuHelpSep1, Me.mnuHelpAbout})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(53, 24)
        Me.mnuHelp.Text = "&Help"
        '
        'mnuHelpContents
        '
        Me.mnuHelpContents.Name = "mnuHelpContents"
        Me.mnuHelpContents.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.mnuHelpContents.Size = New System.Drawing.Size(193, 24)
        Me.mnuHelpContents.Text = "&Contents"
        '
        'mnuHelpIndex
        '
        Me.mnuHelpIndex.Image = CType(resources.GetObject("mnuHelpIndex.Image"), System.Drawing.Image)
        Me.mnuHelpIndex.ImageTransparentColor = System.Drawing.Color.Black
        Me.mnuHelpIndex.Name = "mnuHelpIndex"
        Me.mnuHelpIndex.Size = New System.Drawing.Size(193, 24)
        Me.mnuHelpIndex.Text = "&Index"
        '
        'mnuHelpSearch
        '
        Me.mnuHelpSearch.Image = CType(resources.GetObject("mnuHelpSearch.Image"), System.Drawing.Image)
        Me.mnuHelpSearch.ImageTransparentColor = System.Drawing.Color.Black
        Me.mnuHelpSearch.Name = "mnuHelpSearch"
        Me.mnuHelpSearch.Size = New System.Drawing.Size(193, 24)
        Me.mnuHelpSearch.Text = "&Search"
        '
        'mnuHelpSep1
        '
        Me.mnuHelpSep1.Name = "mnuHelpSep1"
        Me.mnuHelpSep1.Size = New System.Drawing.Size(190, 6)
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Name = "mnuHelpAbout"
        Me.mnuHelpAbout.Size = New System.Drawing.Size(193, 24)
        Me.mnuHelpAbout.Text = "&About ..."
        '
        'HelpProvider
        '
        Me.HelpProvider.HelpNamespace = ""
        '
        'NetResize
        '
        Me.NetResize.AutoSaveLayout = True
        Me.NetResize.DPIAutoResize = False
        Me.NetResize.ParentControl = Me
        '
        'panGPSMessage
        '
        Me.panGPSMessage.BackColor = System.Drawing.SystemColors.Control
        Me.panGPSMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panGPSMessage.Controls.Add(Me.btnGPSClose)
        Me.panGPSMessage.Controls.Add(Me.lblGPSMessage)
        Me.panGPSMessage.Location = New System.Drawing.Point(8, 96)
        Me.panGPSMessage.Name = "panGPSMessage"
        Me.NetResize.SetResizeControl(Me.panGPSMessage, False)
        Me.panGPSMessage.Size = New System.Drawing.Size(368, 104)
        Me.panGPSMessage.TabIndex = 15
        Me.panGPSMessage.Visible = False
        '
        'btnGPSClose
        '
        Me.btnGPSClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGPSClose.Location = New System.Drawing.Point(136, 56)
        Me.btnGPSClose.Name = "btnGPSClose"
        Me.btnGPSClose.Size = New System.Drawing.Size(104, 32)
        Me.btnGPSClose.TabIndex = 6
        Me.btnGPSClose.Text = "&Close"
        '
        'lblGPSMessage
        '
        Me.lblGPSMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGPSMessage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblGPSMessage.Location = New System.Drawing.Point(8, 8)
        Me.lblGPSMessage.Name = "lblGPSMessage"
        Me.lblGPSMessage.Size = New System.Drawing.Size(352, 40)
        Me.lblGPSMessage.TabIndex = 0
        Me.lblGPSMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'timGPS
        '
        Me.timGPS.Interval = 200
        '
        'mdiMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1182, 855)
        Me.Controls.Add(Me.panGPSMessage)
        Me.Controls.Add(Me.panMessage)
        Me.Controls.Add(Me.panStatus)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.MenuStrip)
        Me.DoubleBuffered = True
        Me.HelpProvider.SetHelpKeyword(Me, "MainWindow.htm")
        Me.HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "mdiMain"
        Me.HelpProvider.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = "1"
        Me.Text = "mdiMain"
        Me.panMessage.ResumeLayout(False)
        CType(Me.panCompassID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.panGPS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.panPort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.panBaudRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.panUnitID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.panAngles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panGPSMessage.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
