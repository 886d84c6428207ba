Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
        Me.TabSettings = New System.Windows.Forms.TabControl()
        Me.tabGeneral = New System.Windows.Forms.TabPage()
        Me.lblGyroHTCMax = New System.Windows.Forms.Label()
        Me.lblGyroHTCMin = New System.Windows.Forms.Label()
        Me.txtGyroHTC = New System.Windows.Forms.TextBox()
        Me.trkGyroHTC = New System.Windows.Forms.TrackBar()
        Me.lblGyroHTC = New System.Windows.Forms.Label()
        Me.chkHGyroEnabled = New System.Windows.Forms.CheckBox()
        Me.lblAngles = New System.Windows.Forms.Label()
        Me.panAngles = New System.Windows.Forms.Panel()
        Me.opt16Bit = New System.Windows.Forms.RadioButton()
        Me.optMillirad = New System.Windows.Forms.RadioButton()
        Me.optMils = New System.Windows.Forms.RadioButton()
        Me.optDegrees = New System.Windows.Forms.RadioButton()
        Me.lblTrkSample = New System.Windows.Forms.Label()
        Me.chkVerticalMount = New System.Windows.Forms.CheckBox()
        Me.lblResetLevelUnits = New System.Windows.Forms.Label()
        Me.lblSampleMax = New System.Windows.Forms.Label()
        Me.lblSampleMin = New System.Windows.Forms.Label()
        Me.lblDiffGainMax = New System.Windows.Forms.Label()
        Me.lblDiffGainMin = New System.Windows.Forms.Label()
        Me.trkDiffGain = New System.Windows.Forms.TrackBar()
        Me.trkSample = New System.Windows.Forms.TrackBar()
        Me.lblTrkDiffGain = New System.Windows.Forms.Label()
        Me.txtDiffGain = New System.Windows.Forms.TextBox()
        Me.lblDiffGain = New System.Windows.Forms.Label()
        Me.txtResetLevel = New System.Windows.Forms.TextBox()
        Me.lblResetLevel = New System.Windows.Forms.Label()
        Me.lblKneeUnits = New System.Windows.Forms.Label()
        Me.txtKnee = New System.Windows.Forms.TextBox()
        Me.lblKnee = New System.Windows.Forms.Label()
        Me.lblHeadingFilter = New System.Windows.Forms.Label()
        Me.chkSendHTMonWakeup = New System.Windows.Forms.CheckBox()
        Me.txtSample = New System.Windows.Forms.TextBox()
        Me.lblSample = New System.Windows.Forms.Label()
        Me.chkEnableLED = New System.Windows.Forms.CheckBox()
        Me.lblVariationUnits = New System.Windows.Forms.Label()
        Me.txtVariation = New System.Windows.Forms.TextBox()
        Me.lblVariation = New System.Windows.Forms.Label()
        Me.lblDeviationUnits = New System.Windows.Forms.Label()
        Me.txtDeviation = New System.Windows.Forms.TextBox()
        Me.lblDeviation = New System.Windows.Forms.Label()
        Me.tabTilt = New System.Windows.Forms.TabPage()
        Me.lblWarnUnits = New System.Windows.Forms.Label()
        Me.chkEnableTiltAlarms = New System.Windows.Forms.CheckBox()
        Me.panAVSensor = New System.Windows.Forms.Panel()
        Me.btnSpecialTilt = New System.Windows.Forms.Button()
        Me.optAVBoth = New System.Windows.Forms.RadioButton()
        Me.lblAutoZeroWait = New System.Windows.Forms.Label()
        Me.lblAVSelectSensor = New System.Windows.Forms.Label()
        Me.optAVeTilt = New System.Windows.Forms.RadioButton()
        Me.optAVAccel = New System.Windows.Forms.RadioButton()
        Me.lblGyroRTCMax = New System.Windows.Forms.Label()
        Me.lblGyroRTCMin = New System.Windows.Forms.Label()
        Me.lblGyroPTCMax = New System.Windows.Forms.Label()
        Me.lblGyroPTCMin = New System.Windows.Forms.Label()
        Me.txtGyroRTC = New System.Windows.Forms.TextBox()
        Me.trkGyroRTC = New System.Windows.Forms.TrackBar()
        Me.lblGyroRTC = New System.Windows.Forms.Label()
        Me.txtGyroPTC = New System.Windows.Forms.TextBox()
        Me.trkGyroPTC = New System.Windows.Forms.TrackBar()
        Me.lblGyroPTC = New System.Windows.Forms.Label()
        Me.chkPRGyrosEnabled = New System.Windows.Forms.CheckBox()
        Me.txtGyroTC = New System.Windows.Forms.TextBox()
        Me.lblTiltTCMin = New System.Windows.Forms.Label()
        Me.chkEnableGyros = New System.Windows.Forms.CheckBox()
        Me.lblScaleAdjustMid = New System.Windows.Forms.Label()
        Me.lblScaleAdjustMax = New System.Windows.Forms.Label()
        Me.lblScaleAdjustMin = New System.Windows.Forms.Label()
        Me.lblGyroTCMax = New System.Windows.Forms.Label()
        Me.lblGyroTCMin = New System.Windows.Forms.Label()
        Me.lblTiltTCMax = New System.Windows.Forms.Label()
        Me.trkScaleAdjust = New System.Windows.Forms.TrackBar()
        Me.lblHiddenGyroTCIrrelevant = New System.Windows.Forms.Label()
        Me.btnRevert = New System.Windows.Forms.Button()
        Me.btnAutoZero = New System.Windows.Forms.Button()
        Me.chkRoll = New System.Windows.Forms.CheckBox()
        Me.chkPitch = New System.Windows.Forms.CheckBox()
        Me.lblAutoZero = New System.Windows.Forms.Label()
        Me.lblTrkScaleAdjust = New System.Windows.Forms.Label()
        Me.txtScaleAdjust = New System.Windows.Forms.TextBox()
        Me.lblScaleAdjust = New System.Windows.Forms.Label()
        Me.txtWarn = New System.Windows.Forms.TextBox()
        Me.lblWarn = New System.Windows.Forms.Label()
        Me.lblAlarmUnits = New System.Windows.Forms.Label()
        Me.txtAlarm = New System.Windows.Forms.TextBox()
        Me.lblAlarm = New System.Windows.Forms.Label()
        Me.trkGyroTC = New System.Windows.Forms.TrackBar()
        Me.trkTiltTC = New System.Windows.Forms.TrackBar()
        Me.lblGyroTC = New System.Windows.Forms.Label()
        Me.txtTiltTC = New System.Windows.Forms.TextBox()
        Me.lblTiltTC = New System.Windows.Forms.Label()
        Me.chkRateLimiting = New System.Windows.Forms.CheckBox()
        Me.lblFilter = New System.Windows.Forms.Label()
        Me.lblTiltOffsets = New System.Windows.Forms.Label()
        Me.lblRollUnits = New System.Windows.Forms.Label()
        Me.txtRoll = New System.Windows.Forms.TextBox()
        Me.lblRoll = New System.Windows.Forms.Label()
        Me.lblPitchUnits = New System.Windows.Forms.Label()
        Me.txtPitch = New System.Windows.Forms.TextBox()
        Me.lblPitch = New System.Windows.Forms.Label()
        Me.tabMagnetic = New System.Windows.Forms.TabPage()
        Me.lblAlarmLimitPercent = New System.Windows.Forms.Label()
        Me.lblAcquireTimeMax = New System.Windows.Forms.Label()
        Me.lblAcquireTimeMin = New System.Windows.Forms.Label()
        Me.lblAlarmTCMax = New System.Windows.Forms.Label()
        Me.lblAlarmTCMin = New System.Windows.Forms.Label()
        Me.lblMagTCMax = New System.Windows.Forms.Label()
        Me.lblMagTCMin = New System.Windows.Forms.Label()
        Me.lblGain = New System.Windows.Forms.Label()
        Me.btnGainDown = New System.Windows.Forms.Button()
        Me.btnGainUp = New System.Windows.Forms.Button()
        Me.lblZ = New System.Windows.Forms.Label()
        Me.txtAlarmLimit = New System.Windows.Forms.TextBox()
        Me.lblAlarmLimit = New System.Windows.Forms.Label()
        Me.lblTrkAcquireTime = New System.Windows.Forms.Label()
        Me.trkAcquireTime = New System.Windows.Forms.TrackBar()
        Me.txtAcquireTime = New System.Windows.Forms.TextBox()
        Me.lblAcquireTime = New System.Windows.Forms.Label()
        Me.lblTrkAlarmTC = New System.Windows.Forms.Label()
        Me.trkAlarmTC = New System.Windows.Forms.TrackBar()
        Me.txtAlarmTC = New System.Windows.Forms.TextBox()
        Me.lblAlarmTC = New System.Windows.Forms.Label()
        Me.lblTrkMagTC = New System.Windows.Forms.Label()
        Me.trkMagTC = New System.Windows.Forms.TrackBar()
        Me.txtMagTC = New System.Windows.Forms.TextBox()
        Me.lblMagTC = New System.Windows.Forms.Label()
        Me.chkDoSoftIron = New System.Windows.Forms.CheckBox()
        Me.chk3DSoftIron = New System.Windows.Forms.CheckBox()
        Me.panCal = New System.Windows.Forms.Panel()
        Me.optCalExternal = New System.Windows.Forms.RadioButton()
        Me.optCalOnboard = New System.Windows.Forms.RadioButton()
        Me.lblGainHidden = New System.Windows.Forms.Label()
        Me.txtVRef = New System.Windows.Forms.TextBox()
        Me.lblVRef = New System.Windows.Forms.Label()
        Me.lblLabelGain = New System.Windows.Forms.Label()
        Me.txtZGain = New System.Windows.Forms.TextBox()
        Me.lblZGain = New System.Windows.Forms.Label()
        Me.txtZyGain = New System.Windows.Forms.TextBox()
        Me.lblZyGain = New System.Windows.Forms.Label()
        Me.txtZxGain = New System.Windows.Forms.TextBox()
        Me.lblZxGain = New System.Windows.Forms.Label()
        Me.txtYzGain = New System.Windows.Forms.TextBox()
        Me.lblYzGain = New System.Windows.Forms.Label()
        Me.txtXzGain = New System.Windows.Forms.TextBox()
        Me.lblXzGain = New System.Windows.Forms.Label()
        Me.txtYGain = New System.Windows.Forms.TextBox()
        Me.lblYGain = New System.Windows.Forms.Label()
        Me.txtXyGain = New System.Windows.Forms.TextBox()
        Me.lblXyGain = New System.Windows.Forms.Label()
        Me.txtYxGain = New System.Windows.Forms.TextBox()
        Me.lblYxGain = New System.Windows.Forms.Label()
        Me.txtXGain = New System.Windows.Forms.TextBox()
        Me.lblXGain = New System.Windows.Forms.Label()
        Me.lblUserGains = New System.Windows.Forms.Label()
        Me.txtZr = New System.Windows.Forms.TextBox()
        Me.lblLabelZr = New System.Windows.Forms.Label()
        Me.txtY = New System.Windows.Forms.TextBox()
        Me.lblLabelY = New System.Windows.Forms.Label()
        Me.lblLabelZ = New System.Windows.Forms.Label()
        Me.lblMagOffsets = New System.Windows.Forms.Label()
        Me.txtX = New System.Windows.Forms.TextBox()
        Me.lblLabelX = New System.Windows.Forms.Label()
        Me.tabSerial = New System.Windows.Forms.TabPage()
        Me.cboBNRRate = New System.Windows.Forms.ComboBox()
        Me.lblBNRRate = New System.Windows.Forms.Label()
        Me.panOuterRecord = New System.Windows.Forms.Panel()
        Me.btnRecord = New System.Windows.Forms.Button()
        Me.panRecord = New System.Windows.Forms.Panel()
        Me.panRecBNRHidden = New System.Windows.Forms.Panel()
        Me.optRecBNRNo = New System.Windows.Forms.RadioButton()
        Me.optRecBNRYes = New System.Windows.Forms.RadioButton()
        Me.txtRecBNRReadings = New System.Windows.Forms.TextBox()
        Me.lblRecBNR = New System.Windows.Forms.Label()
        Me.txtRecBINReadings = New System.Windows.Forms.TextBox()
        Me.txtRecXDRReadings = New System.Windows.Forms.TextBox()
        Me.txtRecRCDReadings = New System.Windows.Forms.TextBox()
        Me.txtRecNCDReadings = New System.Windows.Forms.TextBox()
        Me.txtRecHTMReadings = New System.Windows.Forms.TextBox()
        Me.txtRecHDTReadings = New System.Windows.Forms.TextBox()
        Me.txtRecHDGReadings = New System.Windows.Forms.TextBox()
        Me.txtRecCCDReadings = New System.Windows.Forms.TextBox()
        Me.panRecBINHidden = New System.Windows.Forms.Panel()
        Me.optRecBINNo = New System.Windows.Forms.RadioButton()
        Me.optRecBINYes = New System.Windows.Forms.RadioButton()
        Me.lblRecBIN = New System.Windows.Forms.Label()
        Me.panRecXDRHidden = New System.Windows.Forms.Panel()
        Me.optRecXDRNo = New System.Windows.Forms.RadioButton()
        Me.optRecXDRYes = New System.Windows.Forms.RadioButton()
        Me.lblRecXDR = New System.Windows.Forms.Label()
        Me.panRecRCDHidden = New System.Windows.Forms.Panel()
        Me.optRecRCDNo = New System.Windows.Forms.RadioButton()
        Me.optRecRCDYes = New System.Windows.Forms.RadioButton()
        Me.lblRecRCD = New System.Windows.Forms.Label()
        Me.panRecNCDHidden = New System.Windows.Forms.Panel()
        Me.optRecNCDNo = New System.Windows.Forms.RadioButton()
        Me.optRecNCDYes = New System.Windows.Forms.RadioButton()
        Me.lblRecNCD = New System.Windows.Forms.Label()
        Me.panRecHTMHidden = New System.Windows.Forms.Panel()
        Me.optRecHTMNo = New System.Windows.Forms.RadioButton()
        Me.optRecHTMYes = New System.Windows.Forms.RadioButton()
        Me.lblRecHTM = New System.Windows.Forms.Label()
        Me.panRecHDTHidden = New System.Windows.Forms.Panel()
        Me.optRecHDTNo = New System.Windows.Forms.RadioButton()
        Me.optRecHDTYes = New System.Windows.Forms.RadioButton()
        Me.lblRecHDT = New System.Windows.Forms.Label()
        Me.panRecHDGHidden = New System.Windows.Forms.Panel()
        Me.optRecHDGNo = New System.Windows.Forms.RadioButton()
        Me.optRecHDGYes = New System.Windows.Forms.RadioButton()
        Me.lblRecHDG = New System.Windows.Forms.Label()
        Me.panRecCCDHidden = New System.Windows.Forms.Panel()
        Me.optRecCCDNo = New System.Windows.Forms.RadioButton()
        Me.optRecCCDYes = New System.Windows.Forms.RadioButton()
        Me.lblRecCCD = New System.Windows.Forms.Label()
        Me.lblRecNo = New System.Windows.Forms.Label()
        Me.lblRecYes = New System.Windows.Forms.Label()
        Me.lblReadings = New System.Windows.Forms.Label()
        Me.lblEnableRecording = New System.Windows.Forms.Label()
        Me.lblDisabled = New System.Windows.Forms.Label()
        Me.lblGyroWarning = New System.Windows.Forms.Label()
        Me.chkXDRMagX = New System.Windows.Forms.CheckBox()
        Me.chkXDRMagZ = New System.Windows.Forms.CheckBox()
        Me.chkXDRMagY = New System.Windows.Forms.CheckBox()
        Me.chkXDRRoll = New System.Windows.Forms.CheckBox()
        Me.chkXDRPitch = New System.Windows.Forms.CheckBox()
        Me.lblXDRHas = New System.Windows.Forms.Label()
        Me.cboBINRate = New System.Windows.Forms.ComboBox()
        Me.lblBINRate = New System.Windows.Forms.Label()
        Me.cboXDRRate = New System.Windows.Forms.ComboBox()
        Me.lblXDRRate = New System.Windows.Forms.Label()
        Me.cboRCDRate = New System.Windows.Forms.ComboBox()
        Me.lblRCDRate = New System.Windows.Forms.Label()
        Me.cboNCDRate = New System.Windows.Forms.ComboBox()
        Me.lblNCDRate = New System.Windows.Forms.Label()
        Me.cboHTMRate = New System.Windows.Forms.ComboBox()
        Me.lblHTMRate = New System.Windows.Forms.Label()
        Me.cboHDTRate = New System.Windows.Forms.ComboBox()
        Me.lblHDTRate = New System.Windows.Forms.Label()
        Me.cboHDGRate = New System.Windows.Forms.ComboBox()
        Me.lblHDGRate = New System.Windows.Forms.Label()
        Me.cboCCDRate = New System.Windows.Forms.ComboBox()
        Me.lblCCDRate = New System.Windows.Forms.Label()
        Me.lblNMEA = New System.Windows.Forms.Label()
        Me.lblRS485Multidrop = New System.Windows.Forms.Label()
        Me.chkAutoDataRJ12 = New System.Windows.Forms.CheckBox()
        Me.chkRS485Multidrop = New System.Windows.Forms.CheckBox()
        Me.chkAutoDataJ2 = New System.Windows.Forms.CheckBox()
        Me.lblAutoData = New System.Windows.Forms.Label()
        Me.lblJ2 = New System.Windows.Forms.Label()
        Me.cboBaudJ2 = New System.Windows.Forms.ComboBox()
        Me.lblRJ12 = New System.Windows.Forms.Label()
        Me.cboBaudRJ12 = New System.Windows.Forms.ComboBox()
        Me.lblBaud = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.timDelayLoad = New System.Windows.Forms.Timer(Me.components)
        Me.timDelaySwitch = New System.Windows.Forms.Timer(Me.components)
        Me.HelpProvider = New System.Windows.Forms.HelpProvider()
        Me.timResize = New System.Windows.Forms.Timer(Me.components)
        Me.panHidden = New System.Windows.Forms.Panel()
        Me.NetResize = New Softgroup.NetResize.NetResize(Me.components)
        Me.TabSettings.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        CType(Me.trkGyroHTC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panAngles.SuspendLayout()
        CType(Me.trkDiffGain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trkSample, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabTilt.SuspendLayout()
        Me.panAVSensor.SuspendLayout()
        CType(Me.trkGyroRTC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trkGyroPTC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trkScaleAdjust, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trkGyroTC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trkTiltTC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMagnetic.SuspendLayout()
        CType(Me.trkAcquireTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trkAlarmTC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trkMagTC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panCal.SuspendLayout()
        Me.tabSerial.SuspendLayout()
        Me.panOuterRecord.SuspendLayout()
        Me.panRecord.SuspendLayout()
        Me.panRecBNRHidden.SuspendLayout()
        Me.panRecBINHidden.SuspendLayout()
        Me.panRecXDRHidden.SuspendLayout()
        Me.panRecRCDHidden.SuspendLayout()
        Me.panRecNCDHidden.SuspendLayout()
        Me.panRecHTMHidden.SuspendLayout()
        Me.panRecHDTHidden.SuspendLayout()
        Me.panRecHDGHidden.SuspendLayout()
        Me.panRecCCDHidden.SuspendLayout()
        Me.panHidden.SuspendLayout()
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabSettings
        '
        Me.TabSettings.Controls.Add(Me.tabGeneral)
        Me.TabSettings.Controls.Add(Me.tabTilt)
        Me.TabSettings.Controls.Add(Me.tabMagnetic)
        Me.TabSettings.Controls.Add(Me.tabSerial)
        Me.TabSettings.Location = New System.Drawing.Point(8, 8)
        Me.TabSettings.Name = "TabSettings"
        Me.TabSettings.SelectedIndex = 0
        Me.TabSettings.Size = New System.Drawing.Size(608, 568)
        Me.TabSettings.TabIndex = 0
        '
        'tabGeneral
        '
        Me.tabGeneral.BackColor = System.Drawing.SystemColors.Control
        Me.tabGeneral.Controls.Add(Me.lblGyroHTCMax)
        Me.tabGeneral.Controls.Add(Me.lblGyroHTCMin)
        Me.tabGeneral.Controls.Add(Me.txtGyroHTC)
        Me.tabGeneral.Controls.Add(Me.trkGyroHTC)
        Me.tabGeneral.Controls.Add(Me.lblGyroHTC)
        Me.tabGeneral.Controls.Add(Me.chkHGyroEnabled)
        Me.tabGeneral.Controls.Add(Me.lblAngles)
        Me.tabGeneral.Controls.Add(Me.panAngles)
        Me.tabGeneral.Controls.Add(Me.lblTrkSample)
        Me.tabGeneral.Controls.Add(Me.chkVerticalMount)
        Me.tabGeneral.Controls.Add(Me.lblResetLevelUnits)
        Me.tabGeneral.Controls.Add(Me.lblSampleMax)
        Me.tabGeneral.Controls.Add(Me.lblSampleMin)
        Me.tabGeneral.Controls.Add(Me.lblDiffGainMax)
        Me.tabGeneral.Controls.Add(Me.lblDiffGainMin)
        Me.tabGeneral.Controls.Add(Me.trkDiffGain)
        Me.tabGeneral.Controls.Add(Me.trkSample)
        Me.tabGeneral.Controls.Add(Me.lblTrkDiffGain)
        Me.tabGeneral.Controls.Add(Me.txtDiffGain)
        Me.tabGeneral.Controls.Add(Me.lblDiffGain)
        Me.tabGeneral.Controls.Add(Me.txtResetLevel)
        Me.tabGeneral.Controls.Add(Me.lblResetLevel)
        Me.tabGeneral.Controls.Add(Me.lblKneeUnits)
        Me.tabGeneral.Controls.Add(Me.txtKnee)
        Me.tabGeneral.Controls.Add(Me.lblKnee)
        Me.tabGeneral.Controls.Add(Me.lblHeadingFilter)
        Me.tabGeneral.Controls.Add(Me.chkSendHTMonWakeup)
        Me.tabGeneral.Controls.Add(Me.txtSample)
        Me.tabGeneral.Controls.Add(Me.lblSample)
        Me.tabGeneral.Controls.Add(Me.chkEnableLED)
        Me.tabGeneral.Controls.Add(Me.lblVariationUnits)
        Me.tabGeneral.Controls.Add(Me.txtVariation)
        Me.tabGeneral.Controls.Add(Me.lblVariation)
        Me.tabGeneral.Controls.Add(Me.lblDeviationUnits)
        Me.tabGeneral.Controls.Add(Me.txtDeviation)
        Me.tabGeneral.Controls.Add(Me.lblDeviation)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 25)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGeneral.Size = New System.Drawing.Size(600, 539)
        Me.tabGeneral.TabIndex = 0
        Me.tabGeneral.Text = "General"
        '
        'lblGyroHTCMax
        '
        Me.lblGyroHTCMax.ForeColor = System.Drawing.Color.Black
        Me.lblGyroHTCMax.Location = New System.Drawing.Point(552, 224)
        Me.lblGyroHTCMax.Name = "lblGyroHTCMax"
        Me.lblGyroHTCMax.Size = New System.Drawing.Size(40, 24)
        Me.lblGyroHTCMax.TabIndex = 16
        Me.lblGyroHTCMax.Text = "18.5"
        Me.lblGyroHTCMax.Visible = False
        '
        'lblGyroHTCMin
        '
        Me.lblGyroHTCMin.ForeColor = System.Drawing.Color.Black
        Me.lblGyroHTCMin.Location = New System.Drawing.Point(176, 224)
        Me.lblGyroHTCMin.Name = "lblGyroHTCMin"
        Me.lblGyroHTCMin.Size = New System.Drawing.Size(32, 24)
        Me.lblGyroHTCMin.TabIndex = 15
        Me.lblGyroHTCMin.Text = "0.0"
        Me.lblGyroHTCMin.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblGyroHTCMin.Visible = False
        '
        'txtGyroHTC
        '
        Me.txtGyroHTC.Location = New System.Drawing.Point(104, 194)
        Me.txtGyroHTC.Name = "txtGyroHTC"
        Me.txtGyroHTC.Size = New System.Drawing.Size(72, 22)
        Me.txtGyroHTC.TabIndex = 13
        Me.txtGyroHTC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtGyroHTC.Visible = False
        '
        'trkGyroHTC
        '
        Me.trkGyroHTC.Location = New System.Drawing.Point(176, 192)
        Me.trkGyroHTC.Maximum = 185
        Me.trkGyroHTC.Name = "trkGyroHTC"
        Me.trkGyroHTC.Size = New System.Drawing.Size(408, 56)
        Me.trkGyroHTC.TabIndex = 14
        Me.trkGyroHTC.TickFrequency = 10
        Me.trkGyroHTC.Visible = False
        '
        'lblGyroHTC
        '
        Me.lblGyroHTC.ForeColor = System.Drawing.Color.Navy
        Me.lblGyroHTC.Location = New System.Drawing.Point(16, 194)
        Me.lblGyroHTC.Name = "lblGyroHTC"
        Me.lblGyroHTC.Size = New System.Drawing.Size(88, 70)
        Me.lblGyroHTC.TabIndex = 12
        Me.lblGyroHTC.Text = "Heading Crossover Time Constant:"
        Me.lblGyroHTC.Visible = False
        '
        'chkHGyroEnabled
        '
        Me.chkHGyroEnabled.ForeColor = System.Drawing.Color.Navy
        Me.chkHGyroEnabled.Location = New System.Drawing.Point(16, 168)
        Me.chkHGyroEnabled.Name = "chkHGyroEnabled"
        Me.chkHGyroEnabled.Size = New System.Drawing.Size(384, 21)
        Me.chkHGyroEnabled.TabIndex = 11
        Me.chkHGyroEnabled.Text = "Enable Heading Complementary Filter"
        Me.chkHGyroEnabled.UseVisualStyleBackColor = True
        Me.chkHGyroEnabled.Visible = False
        '
        'lblAngles
        '
        Me.lblAngles.BackColor = System.Drawing.Color.Transparent
        Me.lblAngles.ForeColor = System.Drawing.Color.Navy
        Me.lblAngles.Location = New System.Drawing.Point(408, 8)
        Me.lblAngles.Name = "lblAngles"
        Me.lblAngles.Size = New System.Drawing.Size(88, 24)
        Me.lblAngles.TabIndex = 6
        Me.lblAngles.Text = "Angles in:"
        '
        'panAngles
        '
        Me.panAngles.Controls.Add(Me.opt16Bit)
        Me.panAngles.Controls.Add(Me.optMillirad)
        Me.panAngles.Controls.Add(Me.optMils)
        Me.panAngles.Controls.Add(Me.optDegrees)
        Me.panAngles.Location = New System.Drawing.Point(416, 32)
        Me.panAngles.Name = "panAngles"
        Me.panAngles.Size = New System.Drawing.Size(104, 88)
        Me.panAngles.TabIndex = 7
        '
        'opt16Bit
        '
        Me.opt16Bit.ForeColor = System.Drawing.Color.Navy
        Me.opt16Bit.Location = New System.Drawing.Point(8, 60)
        Me.opt16Bit.Name = "opt16Bit"
        Me.opt16Bit.Size = New System.Drawing.Size(88, 21)
        Me.opt16Bit.TabIndex = 3
        Me.opt16Bit.TabStop = True
        Me.opt16Bit.Text = "16-bit"
        Me.opt16Bit.UseVisualStyleBackColor = True
        '
        'optMillirad
        '
        Me.optMillirad.ForeColor = System.Drawing.Color.Navy
        Me.optMillirad.Location = New System.Drawing.Point(8, 40)
        Me.optMillirad.Name = "optMillirad"
        Me.optMillirad.Size = New System.Drawing.Size(88, 21)
        Me.optMillirad.TabIndex = 2
        Me.optMillirad.TabStop = True
        Me.optMillirad.Text = "Millirad"
        Me.optMillirad.UseVisualStyleBackColor = True
        '
        'optMils
        '
        Me.optMils.ForeColor = System.Drawing.Color.Navy
        Me.optMils.Location = New System.Drawing.Point(8, 20)
        Me.optMils.Name = "optMils"
        Me.optMils.Size = New System.Drawing.Size(88, 21)
        Me.optMils.TabIndex = 1
        Me.optMils.TabStop = True
        Me.optMils.Text = "Mils"
        Me.optMils.UseVisualStyleBackColor = True
        '
        'optDegrees
        '
        Me.optDegrees.ForeColor = System.Drawing.Color.Navy
        Me.optDegrees.Location = New System.Drawing.Point(8, 0)
        Me.optDegrees.Name = "optDegrees"
        Me.optDegrees.Size = New System.Drawing.Size(88, 21)
        Me.optDegrees.TabIndex = 0
        Me.optDegrees.TabStop = True
        Me.optDegrees.Text = "Degrees"
        Me.optDegrees.UseVisualStyleBackColor = True
        '
        'lblTrkSample
        '
        Me.lblTrkSample.BackColor = System.Drawing.Color.Transparent
        Me.lblTrkSample.ForeColor = System.Drawing.Color.Navy
        Me.lblTrkSample.Location = New System.Drawing.Point(184, 256)
        Me.lblTrkSample.Name = "lblTrkSample"
        Me.lblTrkSample.Size = New System.Drawing.Size(400, 24)
        Me.lblTrkSample.TabIndex = 19
        Me.lblTrkSample.Text = "Sample Mode Averaging Time"
        Me.lblTrkSample.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkVerticalMount
        '
        Me.chkVerticalMount.AutoSize = True
        Me.chkVerticalMount.ForeColor = System.Drawing.Color.Navy
        Me.chkVerticalMount.Location = New System.Drawing.Point(16, 136)
        Me.chkVerticalMount.Name = "chkVerticalMount"
        Me.chkVerticalMount.Size = New System.Drawing.Size(146, 21)
        Me.chkVerticalMount.TabIndex = 10
        Me.chkVerticalMount.Text = "Mounted Vertically"
        Me.chkVerticalMount.UseVisualStyleBackColor = True
        Me.chkVerticalMount.Visible = False
        '
        'lblResetLevelUnits
        '
        Me.lblResetLevelUnits.ForeColor = System.Drawing.Color.Teal
        Me.lblResetLevelUnits.Location = New System.Drawing.Point(176, 384)
        Me.lblResetLevelUnits.Name = "lblResetLevelUnits"
        Me.lblResetLevelUnits.Size = New System.Drawing.Size(72, 24)
        Me.lblResetLevelUnits.TabIndex = 29
        '
        'lblSampleMax
        '
        Me.lblSampleMax.ForeColor = System.Drawing.Color.Black
        Me.lblSampleMax.Location = New System.Drawing.Point(552, 320)
        Me.lblSampleMax.Name = "lblSampleMax"
        Me.lblSampleMax.Size = New System.Drawing.Size(40, 24)
        Me.lblSampleMax.TabIndex = 22
        Me.lblSampleMax.Text = "18.5"
        '
        'lblSampleMin
        '
        Me.lblSampleMin.ForeColor = System.Drawing.Color.Black
        Me.lblSampleMin.Location = New System.Drawing.Point(176, 320)
        Me.lblSampleMin.Name = "lblSampleMin"
        Me.lblSampleMin.Size = New System.Drawing.Size(32, 24)
        Me.lblSampleMin.TabIndex = 21
        Me.lblSampleMin.Text = "0.0"
        Me.lblSampleMin.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDiffGainMax
        '
        Me.lblDiffGainMax.ForeColor = System.Drawing.Color.Black
        Me.lblDiffGainMax.Location = New System.Drawing.Point(560, 448)
        Me.lblDiffGainMax.Name = "lblDiffGainMax"
        Me.lblDiffGainMax.Size = New System.Drawing.Size(24, 24)
        Me.lblDiffGainMax.TabIndex = 35
        Me.lblDiffGainMax.Text = "1"
        Me.lblDiffGainMax.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDiffGainMin
        '
        Me.lblDiffGainMin.ForeColor = System.Drawing.Color.Black
        Me.lblDiffGainMin.Location = New System.Drawing.Point(176, 448)
        Me.lblDiffGainMin.Name = "lblDiffGainMin"
        Me.lblDiffGainMin.Size = New System.Drawing.Size(32, 24)
        Me.lblDiffGainMin.TabIndex = 34
        Me.lblDiffGainMin.Text = "0"
        Me.lblDiffGainMin.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'trkDiffGain
        '
        Me.trkDiffGain.Location = New System.Drawing.Point(176, 408)
        Me.trkDiffGain.Maximum = 10000
        Me.trkDiffGain.Name = "trkDiffGain"
        Me.trkDiffGain.Size = New System.Drawing.Size(408, 56)
        Me.trkDiffGain.TabIndex = 32
        Me.trkDiffGain.TickFrequency = 500
        '
        'trkSample
        '
        Me.trkSample.Location = New System.Drawing.Point(176, 280)
        Me.trkSample.Maximum = 185
        Me.trkSample.Name = "trkSample"
        Me.trkSample.Size = New System.Drawing.Size(408, 56)
        Me.trkSample.TabIndex = 20
        Me.trkSample.TickFrequency = 10
        '
        'lblTrkDiffGain
        '
        Me.lblTrkDiffGain.BackColor = System.Drawing.Color.Transparent
        Me.lblTrkDiffGain.ForeColor = System.Drawing.Color.Navy
        Me.lblTrkDiffGain.Location = New System.Drawing.Point(328, 384)
        Me.lblTrkDiffGain.Name = "lblTrkDiffGain"
        Me.lblTrkDiffGain.Size = New System.Drawing.Size(120, 24)
        Me.lblTrkDiffGain.TabIndex = 33
        Me.lblTrkDiffGain.Text = "Difference Gain"
        Me.lblTrkDiffGain.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtDiffGain
        '
        Me.txtDiffGain.Location = New System.Drawing.Point(104, 408)
        Me.txtDiffGain.Name = "txtDiffGain"
        Me.txtDiffGain.Size = New System.Drawing.Size(72, 22)
        Me.txtDiffGain.TabIndex = 31
        Me.txtDiffGain.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDiffGain
        '
        Me.lblDiffGain.ForeColor = System.Drawing.Color.Navy
        Me.lblDiffGain.Location = New System.Drawing.Point(16, 408)
        Me.lblDiffGain.Name = "lblDiffGain"
        Me.lblDiffGain.Size = New System.Drawing.Size(88, 40)
        Me.lblDiffGain.TabIndex = 30
        Me.lblDiffGain.Text = "Difference Gain:"
        '
        'txtResetLevel
        '
        Me.txtResetLevel.Location = New System.Drawing.Point(104, 384)
        Me.txtResetLevel.Name = "txtResetLevel"
        Me.txtResetLevel.Size = New System.Drawing.Size(72, 22)
        Me.txtResetLevel.TabIndex = 28
        Me.txtResetLevel.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblResetLevel
        '
        Me.lblResetLevel.ForeColor = System.Drawing.Color.Navy
        Me.lblResetLevel.Location = New System.Drawing.Point(16, 384)
        Me.lblResetLevel.Name = "lblResetLevel"
        Me.lblResetLevel.Size = New System.Drawing.Size(88, 24)
        Me.lblResetLevel.TabIndex = 27
        Me.lblResetLevel.Text = "Reset Level:"
        '
        'lblKneeUnits
        '
        Me.lblKneeUnits.ForeColor = System.Drawing.Color.Teal
        Me.lblKneeUnits.Location = New System.Drawing.Point(176, 360)
        Me.lblKneeUnits.Name = "lblKneeUnits"
        Me.lblKneeUnits.Size = New System.Drawing.Size(72, 24)
        Me.lblKneeUnits.TabIndex = 26
        '
        'txtKnee
        '
        Me.txtKnee.Location = New System.Drawing.Point(104, 360)
        Me.txtKnee.Name = "txtKnee"
        Me.txtKnee.Size = New System.Drawing.Size(72, 22)
        Me.txtKnee.TabIndex = 25
        Me.txtKnee.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblKnee
        '
        Me.lblKnee.ForeColor = System.Drawing.Color.Navy
        Me.lblKnee.Location = New System.Drawing.Point(16, 360)
        Me.lblKnee.Name = "lblKnee"
        Me.lblKnee.Size = New System.Drawing.Size(88, 24)
        Me.lblKnee.TabIndex = 24
        Me.lblKnee.Text = "Knee:"
        '
        'lblHeadingFilter
        '
        Me.lblHeadingFilter.ForeColor = System.Drawing.Color.Black
        Me.lblHeadingFilter.Location = New System.Drawing.Point(8, 336)
        Me.lblHeadingFilter.Name = "lblHeadingFilter"
        Me.lblHeadingFilter.Size = New System.Drawing.Size(104, 24)
        Me.lblHeadingFilter.TabIndex = 23
        Me.lblHeadingFilter.Text = "Heading Filter"
        '
        'chkSendHTMonWakeup
        '
        Me.chkSendHTMonWakeup.AutoSize = True
        Me.chkSendHTMonWakeup.ForeColor = System.Drawing.Color.Navy
        Me.chkSendHTMonWakeup.Location = New System.Drawing.Point(16, 104)
        Me.chkSendHTMonWakeup.Name = "chkSendHTMonWakeup"
        Me.chkSendHTMonWakeup.Size = New System.Drawing.Size(173, 21)
        Me.chkSendHTMonWakeup.TabIndex = 9
        Me.chkSendHTMonWakeup.Text = "Send HTM on Wakeup"
        Me.chkSendHTMonWakeup.UseVisualStyleBackColor = True
        Me.chkSendHTMonWakeup.Visible = False
        '
        'txtSample
        '
        Me.txtSample.Location = New System.Drawing.Point(104, 288)
        Me.txtSample.Name = "txtSample"
        Me.txtSample.Size = New System.Drawing.Size(72, 22)
        Me.txtSample.TabIndex = 18
        Me.txtSample.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSample
        '
        Me.lblSample.ForeColor = System.Drawing.Color.Navy
        Me.lblSample.Location = New System.Drawing.Point(16, 288)
        Me.lblSample.Name = "lblSample"
        Me.lblSample.Size = New System.Drawing.Size(88, 24)
        Me.lblSample.TabIndex = 17
        Me.lblSample.Text = "Sample:"
        '
        'chkEnableLED
        '
        Me.chkEnableLED.AutoSize = True
        Me.chkEnableLED.ForeColor = System.Drawing.Color.Navy
        Me.chkEnableLED.Location = New System.Drawing.Point(16, 72)
        Me.chkEnableLED.Name = "chkEnableLED"
        Me.chkEnableLED.Size = New System.Drawing.Size(105, 21)
        Me.chkEnableLED.TabIndex = 8
        Me.chkEnableLED.Text = "Enable LED"
        Me.chkEnableLED.UseVisualStyleBackColor = True
        '
        'lblVariationUnits
        '
        Me.lblVariationUnits.ForeColor = System.Drawing.Color.Teal
        Me.lblVariationUnits.Location = New System.Drawing.Point(176, 32)
        Me.lblVariationUnits.Name = "lblVariationUnits"
        Me.lblVariationUnits.Size = New System.Drawing.Size(72, 24)
        Me.lblVariationUnits.TabIndex = 5
        '
        'txtVariation
        '
        Me.txtVariation.Location = New System.Drawing.Point(104, 32)
        Me.txtVariation.Name = "txtVariation"
        Me.txtVariation.Size = New System.Drawing.Size(72, 22)
        Me.txtVariation.TabIndex = 4
        Me.txtVariation.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblVariation
        '
        Me.lblVariation.ForeColor = System.Drawing.Color.Navy
        Me.lblVariation.Location = New System.Drawing.Point(16, 32)
        Me.lblVariation.Name = "lblVariation"
        Me.lblVariation.Size = New System.Drawing.Size(88, 24)
        Me.lblVariation.TabIndex = 3
        Me.lblVariation.Text = "Variation:"
        '
        'lblDeviationUnits
        '
        Me.lblDeviationUnits.ForeColor = System.Drawing.Color.Teal
        Me.lblDeviationUnits.Location = New System.Drawing.Point(176, 8)
        Me.lblDeviationUnits.Name = "lblDeviationUnits"
        Me.lblDeviationUnits.Size = New System.Drawing.Size(72, 24)
        Me.lblDeviationUnits.TabIndex = 2
        '
        'txtDeviation
        '
        Me.txtDeviation.ForeColor = System.Drawing.Color.Black
        Me.txtDeviation.Location = New System.Drawing.Point(104, 8)
        Me.txtDeviation.Name = "txtDeviation"
        Me.txtDeviation.Size = New System.Drawing.Size(72, 22)
        Me.txtDeviation.TabIndex = 1
        Me.txtDeviation.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDeviation
        '
        Me.lblDeviation.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviation.Location = New System.Drawing.Point(16, 8)
        Me.lblDeviation.Name = "lblDeviation"
        Me.lblDeviation.Size = New System.Drawing.Size(88, 24)
        Me.lblDeviation.TabIndex = 0
        Me.lblDeviation.Text = "Deviation:"
        '
        'tabTilt
        '
        Me.tabTilt.BackColor = System.Drawing.SystemColors.Control
        Me.tabTilt.Controls.Add(Me.lblWarnUnits)
        Me.tabTilt.Controls.Add(Me.chkEnableTiltAlarms)
        Me.tabTilt.Controls.Add(Me.panAVSensor)
        Me.tabTilt.Controls.Add(Me.lblGyroRTCMax)
        Me.tabTilt.Controls.Add(Me.lblGyroRTCMin)
        Me.tabTilt.Controls.Add(Me.lblGyroPTCMax)
        Me.tabTilt.Controls.Add(Me.lblGyroPTCMin)
        Me.tabTilt.Controls.Add(Me.txtGyroRTC)
        Me.tabTilt.Controls.Add(Me.trkGyroRTC)
        Me.tabTilt.Controls.Add(Me.lblGyroRTC)
        Me.tabTilt.Controls.Add(Me.txtGyroPTC)
        Me.tabTilt.Controls.Add(Me.trkGyroPTC)
        Me.tabTilt.Controls.Add(Me.lblGyroPTC)
        Me.tabTilt.Controls.Add(Me.chkPRGyrosEnabled)
        Me.tabTilt.Controls.Add(Me.txtGyroTC)
        Me.tabTilt.Controls.Add(Me.lblTiltTCMin)
        Me.tabTilt.Controls.Add(Me.chkEnableGyros)
        Me.tabTilt.Controls.Add(Me.lblScaleAdjustMid)
        Me.tabTilt.Controls.Add(Me.lblScaleAdjustMax)
        Me.tabTilt.Controls.Add(Me.lblScaleAdjustMin)
        Me.tabTilt.Controls.Add(Me.lblGyroTCMax)
        Me.tabTilt.Controls.Add(Me.lblGyroTCMin)
        Me.tabTilt.Controls.Add(Me.lblTiltTCMax)
        Me.tabTilt.Controls.Add(Me.trkScaleAdjust)
        Me.tabTilt.Controls.Add(Me.lblHiddenGyroTCIrrelevant)
        Me.tabTilt.Controls.Add(Me.btnRevert)
        Me.tabTilt.Controls.Add(Me.btnAutoZero)
        Me.tabTilt.Controls.Add(Me.chkRoll)
        Me.tabTilt.Controls.Add(Me.chkPitch)
        Me.tabTilt.Controls.Add(Me.lblAutoZero)
        Me.tabTilt.Controls.Add(Me.lblTrkScaleAdjust)
        Me.tabTilt.Controls.Add(Me.txtScaleAdjust)
        Me.tabTilt.Controls.Add(Me.lblScaleAdjust)
        Me.tabTilt.Controls.Add(Me.txtWarn)
        Me.tabTilt.Controls.Add(Me.lblWarn)
        Me.tabTilt.Controls.Add(Me.lblAlarmUnits)
        Me.tabTilt.Controls.Add(Me.txtAlarm)
        Me.tabTilt.Controls.Add(Me.lblAlarm)
        Me.tabTilt.Controls.Add(Me.trkGyroTC)
        Me.tabTilt.Controls.Add(Me.trkTiltTC)
        Me.tabTilt.Controls.Add(Me.lblGyroTC)
        Me.tabTilt.Controls.Add(Me.txtTiltTC)
        Me.tabTilt.Controls.Add(Me.lblTiltTC)
        Me.tabTilt.Controls.Add(Me.chkRateLimiting)
        Me.tabTilt.Controls.Add(Me.lblFilter)
        Me.tabTilt.Controls.Add(Me.lblTiltOffsets)
        Me.tabTilt.Controls.Add(Me.lblRollUnits)
        Me.tabTilt.Controls.Add(Me.txtRoll)
        Me.tabTilt.Controls.Add(Me.lblRoll)
        Me.tabTilt.Controls.Add(Me.lblPitchUnits)
        Me.tabTilt.Controls.Add(Me.txtPitch)
        Me.tabTilt.Controls.Add(Me.lblPitch)
        Me.tabTilt.Location = New System.Drawing.Point(4, 25)
        Me.tabTilt.Name = "tabTilt"
        Me.tabTilt.Size = New System.Drawing.Size(600, 539)
        Me.tabTilt.TabIndex = 1
        Me.tabTilt.Text = "Tilt"
        '
        'lblWarnUnits
        '
        Me.lblWarnUnits.ForeColor = System.Drawing.Color.Teal
        Me.lblWarnUnits.Location = New System.Drawing.Point(208, 456)
        Me.lblWarnUnits.Name = "lblWarnUnits"
        Me.lblWarnUnits.Size = New System.Drawing.Size(72, 24)
        Me.lblWarnUnits.TabIndex = 43
        '
        'chkEnableTiltAlarms
        '
        Me.chkEnableTiltAlarms.ForeColor = System.Drawing.Color.Navy
        Me.chkEnableTiltAlarms.Location = New System.Drawing.Point(16, 400)
        Me.chkEnableTiltAlarms.Name = "chkEnableTiltAlarms"
        Me.chkEnableTiltAlarms.Size = New System.Drawing.Size(312, 21)
        Me.chkEnableTiltAlarms.TabIndex = 38
        Me.chkEnableTiltAlarms.Text = "Enable Tilt Alarms"
        Me.chkEnableTiltAlarms.UseVisualStyleBackColor = True
        Me.chkEnableTiltAlarms.Visible = False
        '
        'panAVSensor
        '
        Me.panAVSensor.Controls.Add(Me.btnSpecialTilt)
        Me.panAVSensor.Controls.Add(Me.optAVBoth)
        Me.panAVSensor.Controls.Add(Me.lblAutoZeroWait)
        Me.panAVSensor.Controls.Add(Me.lblAVSelectSensor)
        Me.panAVSensor.Controls.Add(Me.optAVeTilt)
        Me.panAVSensor.Controls.Add(Me.optAVAccel)
        Me.panAVSensor.Location = New System.Drawing.Point(392, 8)
        Me.panAVSensor.Name = "panAVSensor"
        Me.panAVSensor.Size = New System.Drawing.Size(200, 120)
        Me.panAVSensor.TabIndex = 12
        Me.panAVSensor.Visible = False
        '
        'btnSpecialTilt
        '
        Me.btnSpecialTilt.BackColor = System.Drawing.SystemColors.Control
        Me.btnSpecialTilt.Location = New System.Drawing.Point(8, 96)
        Me.btnSpecialTilt.Name = "btnSpecialTilt"
        Me.btnSpecialTilt.Size = New System.Drawing.Size(184, 24)
        Me.btnSpecialTilt.TabIndex = 10
        Me.btnSpecialTilt.Text = "Edit Special Settings"
        Me.ToolTip.SetToolTip(Me.btnSpecialTilt, "Edit special tilt parameters when using both Accelerometer and Electrolytic tilt s" & _
        "ensors")
        Me.btnSpecialTilt.UseVisualStyleBackColor = False
        Me.btnSpecialTilt.Visible = False
        '
        'optAVBoth
        '
        Me.optAVBoth.ForeColor = System.Drawing.Color.Navy
        Me.optAVBoth.Location = New System.Drawing.Point(16, 72)
        Me.optAVBoth.Name = "optAVBoth"
        Me.optAVBoth.Size = New System.Drawing.Size(72, 24)
        Me.optAVBoth.TabIndex = 4
        Me.optAVBoth.TabStop = True
        Me.optAVBoth.Text = "Both"
        Me.ToolTip.SetToolTip(Me.optAVBoth, "Use both Accelerometer and Electrolytic sensors for tilt")
        Me.optAVBoth.UseVisualStyleBackColor = True
        Me.optAVBoth.Visible = False
        '
        'lblAutoZeroWait
        '
        Me.lblAutoZeroWait.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblAutoZeroWait.Location = New System.Drawing.Point(8, 16)
        Me.lblAutoZeroWait.Name = "lblAutoZeroWait"
        Me.lblAutoZeroWait.Size = New System.Drawing.Size(192, 56)
        Me.lblAutoZeroWait.TabIndex = 1
        Me.lblAutoZeroWait.Text = "Please wait while data is collected for AutoZero calculation"
        Me.lblAutoZeroWait.Visible = False
        '
        'lblAVSelectSensor
        '
        Me.lblAVSelectSensor.ForeColor = System.Drawing.Color.Black
        Me.lblAVSelectSensor.Location = New System.Drawing.Point(8, 0)
        Me.lblAVSelectSensor.Name = "lblAVSelectSensor"
        Me.lblAVSelectSensor.Size = New System.Drawing.Size(152, 24)
        Me.lblAVSelectSensor.TabIndex = 0
        Me.lblAVSelectSensor.Text = "Select Tilt Sensor"
        '
        'optAVeTilt
        '
        Me.optAVeTilt.ForeColor = System.Drawing.Color.Navy
        Me.optAVeTilt.Location = New System.Drawing.Point(16, 48)
        Me.optAVeTilt.Name = "optAVeTilt"
        Me.optAVeTilt.Size = New System.Drawing.Size(144, 24)
        Me.optAVeTilt.TabIndex = 3
        Me.optAVeTilt.TabStop = True
        Me.optAVeTilt.Text = "eTilt"
        Me.ToolTip.SetToolTip(Me.optAVeTilt, "Use electrolytic sensor for tilt")
        Me.optAVeTilt.UseVisualStyleBackColor = True
        '
        'optAVAccel
        '
        Me.optAVAccel.ForeColor = System.Drawing.Color.Navy
        Me.optAVAccel.Location = New System.Drawing.Point(16, 24)
        Me.optAVAccel.Name = "optAVAccel"
        Me.optAVAccel.Size = New System.Drawing.Size(144, 24)
        Me.optAVAccel.TabIndex = 2
        Me.optAVAccel.TabStop = True
        Me.optAVAccel.Text = "Accelerometer"
        Me.ToolTip.SetToolTip(Me.optAVAccel, "Use Accelerometer for tilt sensor")
        Me.optAVAccel.UseVisualStyleBackColor = True
        '
        'lblGyroRTCMax
        '
        Me.lblGyroRTCMax.ForeColor = System.Drawing.Color.Black
        Me.lblGyroRTCMax.Location = New System.Drawing.Point(552, 368)
        Me.lblGyroRTCMax.Name = "lblGyroRTCMax"
        Me.lblGyroRTCMax.Size = New System.Drawing.Size(40, 24)
        Me.lblGyroRTCMax.TabIndex = 36
        Me.lblGyroRTCMax.Text = "18.5"
        Me.lblGyroRTCMax.Visible = False
        '
        'lblGyroRTCMin
        '
        Me.lblGyroRTCMin.ForeColor = System.Drawing.Color.Black
        Me.lblGyroRTCMin.Location = New System.Drawing.Point(208, 368)
        Me.lblGyroRTCMin.Name = "lblGyroRTCMin"
        Me.lblGyroRTCMin.Size = New System.Drawing.Size(32, 24)
        Me.lblGyroRTCMin.TabIndex = 35
        Me.lblGyroRTCMin.Text = "0.0"
        Me.lblGyroRTCMin.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblGyroRTCMin.Visible = False
        '
        'lblGyroPTCMax
        '
        Me.lblGyroPTCMax.ForeColor = System.Drawing.Color.Black
        Me.lblGyroPTCMax.Location = New System.Drawing.Point(552, 312)
        Me.lblGyroPTCMax.Name = "lblGyroPTCMax"
        Me.lblGyroPTCMax.Size = New System.Drawing.Size(40, 24)
        Me.lblGyroPTCMax.TabIndex = 31
        Me.lblGyroPTCMax.Text = "18.5"
        Me.lblGyroPTCMax.Visible = False
        '
        'lblGyroPTCMin
        '
        Me.lblGyroPTCMin.ForeColor = System.Drawing.Color.Black
        Me.lblGyroPTCMin.Location = New System.Drawing.Point(208, 312)
        Me.lblGyroPTCMin.Name = "lblGyroPTCMin"
        Me.lblGyroPTCMin.Size = New System.Drawing.Size(32, 24)
        Me.lblGyroPTCMin.TabIndex = 30
        Me.lblGyroPTCMin.Text = "0.0"
        Me.lblGyroPTCMin.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblGyroPTCMin.Visible = False
        '
        'txtGyroRTC
        '
        Me.txtGyroRTC.Location = New System.Drawing.Point(128, 336)
        Me.txtGyroRTC.Name = "txtGyroRTC"
        Me.txtGyroRTC.Size = New System.Drawing.Size(72, 22)
        Me.txtGyroRTC.TabIndex = 33
        Me.txtGyroRTC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtGyroRTC.Visible = False
        '
        'trkGyroRTC
        '
        Me.trkGyroRTC.Location = New System.Drawing.Point(208, 336)
        Me.trkGyroRTC.Maximum = 185
        Me.trkGyroRTC.Name = "trkGyroRTC"
        Me.trkGyroRTC.Size = New System.Drawing.Size(376, 56)
        Me.trkGyroRTC.TabIndex = 34
        Me.trkGyroRTC.TickFrequency = 10
        Me.trkGyroRTC.Visible = False
        '
        'lblGyroRTC
        '
        Me.lblGyroRTC.ForeColor = System.Drawing.Color.Navy
        Me.lblGyroRTC.Location = New System.Drawing.Point(16, 338)
        Me.lblGyroRTC.Name = "lblGyroRTC"
        Me.lblGyroRTC.Size = New System.Drawing.Size(112, 46)
        Me.lblGyroRTC.TabIndex = 32
        Me.lblGyroRTC.Text = "Roll Crossover Time Constant:"
        Me.lblGyroRTC.Visible = False
        '
        'txtGyroPTC
        '
        Me.txtGyroPTC.Location = New System.Drawing.Point(128, 280)
        Me.txtGyroPTC.Name = "txtGyroPTC"
        Me.txtGyroPTC.Size = New System.Drawing.Size(72, 22)
        Me.txtGyroPTC.TabIndex = 28
        Me.txtGyroPTC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtGyroPTC.Visible = False
        '
        'trkGyroPTC
        '
        Me.trkGyroPTC.Location = New System.Drawing.Point(208, 280)
        Me.trkGyroPTC.Maximum = 185
        Me.trkGyroPTC.Name = "trkGyroPTC"
        Me.trkGyroPTC.Size = New System.Drawing.Size(376, 56)
        Me.trkGyroPTC.TabIndex = 29
        Me.trkGyroPTC.TickFrequency = 10
        Me.trkGyroPTC.Visible = False
        '
        'lblGyroPTC
        '
        Me.lblGyroPTC.ForeColor = System.Drawing.Color.Navy
        Me.lblGyroPTC.Location = New System.Drawing.Point(16, 282)
        Me.lblGyroPTC.Name = "lblGyroPTC"
        Me.lblGyroPTC.Size = New System.Drawing.Size(112, 38)
        Me.lblGyroPTC.TabIndex = 27
        Me.lblGyroPTC.Text = "Pitch Crossover Time Constant:"
        Me.lblGyroPTC.Visible = False
        '
        'chkPRGyrosEnabled
        '
        Me.chkPRGyrosEnabled.ForeColor = System.Drawing.Color.Navy
        Me.chkPRGyrosEnabled.Location = New System.Drawing.Point(16, 256)
        Me.chkPRGyrosEnabled.Name = "chkPRGyrosEnabled"
        Me.chkPRGyrosEnabled.Size = New System.Drawing.Size(432, 21)
        Me.chkPRGyrosEnabled.TabIndex = 26
        Me.chkPRGyrosEnabled.Text = "Enable Pitch && Roll Complementary Filters"
        Me.chkPRGyrosEnabled.UseVisualStyleBackColor = True
        Me.chkPRGyrosEnabled.Visible = False
        '
        'txtGyroTC
        '
        Me.txtGyroTC.Location = New System.Drawing.Point(128, 194)
        Me.txtGyroTC.Name = "txtGyroTC"
        Me.txtGyroTC.Size = New System.Drawing.Size(72, 22)
        Me.txtGyroTC.TabIndex = 22
        Me.txtGyroTC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtGyroTC.Visible = False
        '
        'lblTiltTCMin
        '
        Me.lblTiltTCMin.ForeColor = System.Drawing.Color.Black
        Me.lblTiltTCMin.Location = New System.Drawing.Point(208, 168)
        Me.lblTiltTCMin.Name = "lblTiltTCMin"
        Me.lblTiltTCMin.Size = New System.Drawing.Size(32, 24)
        Me.lblTiltTCMin.TabIndex = 19
        Me.lblTiltTCMin.Text = "0.0"
        Me.lblTiltTCMin.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'chkEnableGyros
        '
        Me.chkEnableGyros.AutoSize = True
        Me.chkEnableGyros.ForeColor = System.Drawing.Color.Navy
        Me.chkEnableGyros.Location = New System.Drawing.Point(16, 176)
        Me.chkEnableGyros.Name = "chkEnableGyros"
        Me.chkEnableGyros.Size = New System.Drawing.Size(116, 21)
        Me.chkEnableGyros.TabIndex = 14
        Me.chkEnableGyros.Text = "Enable Gyros"
        Me.chkEnableGyros.UseVisualStyleBackColor = True
        Me.chkEnableGyros.Visible = False
        '
        'lblScaleAdjustMid
        '
        Me.lblScaleAdjustMid.ForeColor = System.Drawing.Color.Black
        Me.lblScaleAdjustMid.Location = New System.Drawing.Point(376, 520)
        Me.lblScaleAdjustMid.Name = "lblScaleAdjustMid"
        Me.lblScaleAdjustMid.Size = New System.Drawing.Size(48, 24)
        Me.lblScaleAdjustMid.TabIndex = 49
        Me.lblScaleAdjustMid.Text = "1.000"
        '
        'lblScaleAdjustMax
        '
        Me.lblScaleAdjustMax.ForeColor = System.Drawing.Color.Black
        Me.lblScaleAdjustMax.Location = New System.Drawing.Point(544, 520)
        Me.lblScaleAdjustMax.Name = "lblScaleAdjustMax"
        Me.lblScaleAdjustMax.Size = New System.Drawing.Size(48, 24)
        Me.lblScaleAdjustMax.TabIndex = 50
        Me.lblScaleAdjustMax.Text = "1.080"
        '
        'lblScaleAdjustMin
        '
        Me.lblScaleAdjustMin.ForeColor = System.Drawing.Color.Black
        Me.lblScaleAdjustMin.Location = New System.Drawing.Point(200, 520)
        Me.lblScaleAdjustMin.Name = "lblScaleAdjustMin"
        Me.lblScaleAdjustMin.Size = New System.Drawing.Size(48, 24)
        Me.lblScaleAdjustMin.TabIndex = 48
        Me.lblScaleAdjustMin.Text = "0.920"
        Me.lblScaleAdjustMin.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblGyroTCMax
        '
        Me.lblGyroTCMax.ForeColor = System.Drawing.Color.Black
        Me.lblGyroTCMax.Location = New System.Drawing.Point(552, 224)
        Me.lblGyroTCMax.Name = "lblGyroTCMax"
        Me.lblGyroTCMax.Size = New System.Drawing.Size(40, 24)
        Me.lblGyroTCMax.TabIndex = 25
        Me.lblGyroTCMax.Text = "18.5"
        Me.lblGyroTCMax.Visible = False
        '
        'lblGyroTCMin
        '
        Me.lblGyroTCMin.ForeColor = System.Drawing.Color.Black
        Me.lblGyroTCMin.Location = New System.Drawing.Point(208, 226)
        Me.lblGyroTCMin.Name = "lblGyroTCMin"
        Me.lblGyroTCMin.Size = New System.Drawing.Size(32, 24)
        Me.lblGyroTCMin.TabIndex = 24
        Me.lblGyroTCMin.Text = "0.0"
        Me.lblGyroTCMin.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblGyroTCMin.Visible = False
        '
        'lblTiltTCMax
        '
        Me.lblTiltTCMax.ForeColor = System.Drawing.Color.Black
        Me.lblTiltTCMax.Location = New System.Drawing.Point(552, 168)
        Me.lblTiltTCMax.Name = "lblTiltTCMax"
        Me.lblTiltTCMax.Size = New System.Drawing.Size(40, 24)
        Me.lblTiltTCMax.TabIndex = 20
        Me.lblTiltTCMax.Text = "18.5"
        '
        'trkScaleAdjust
        '
        Me.trkScaleAdjust.Location = New System.Drawing.Point(208, 480)
        Me.trkScaleAdjust.Maximum = 108
        Me.trkScaleAdjust.Minimum = 92
        Me.trkScaleAdjust.Name = "trkScaleAdjust"
        Me.trkScaleAdjust.Size = New System.Drawing.Size(376, 56)
        Me.trkScaleAdjust.TabIndex = 46
        Me.trkScaleAdjust.Value = 92
        '
        'lblHiddenGyroTCIrrelevant
        '
        Me.lblHiddenGyroTCIrrelevant.ForeColor = System.Drawing.Color.Black
        Me.lblHiddenGyroTCIrrelevant.Location = New System.Drawing.Point(360, 392)
        Me.lblHiddenGyroTCIrrelevant.Name = "lblHiddenGyroTCIrrelevant"
        Me.lblHiddenGyroTCIrrelevant.Size = New System.Drawing.Size(224, 24)
        Me.lblHiddenGyroTCIrrelevant.TabIndex = 37
        Me.lblHiddenGyroTCIrrelevant.Text = " (Not used when Gyros Disabled)"
        Me.lblHiddenGyroTCIrrelevant.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblHiddenGyroTCIrrelevant.Visible = False
        '
        'btnRevert
        '
        Me.btnRevert.BackColor = System.Drawing.SystemColors.Control
        Me.btnRevert.Location = New System.Drawing.Point(288, 56)
        Me.btnRevert.Name = "btnRevert"
        Me.btnRevert.Size = New System.Drawing.Size(97, 24)
        Me.btnRevert.TabIndex = 11
        Me.btnRevert.Text = "Revert"
        Me.btnRevert.UseVisualStyleBackColor = False
        '
        'btnAutoZero
        '
        Me.btnAutoZero.BackColor = System.Drawing.SystemColors.Control
        Me.btnAutoZero.Location = New System.Drawing.Point(288, 24)
        Me.btnAutoZero.Name = "btnAutoZero"
        Me.btnAutoZero.Size = New System.Drawing.Size(97, 24)
        Me.btnAutoZero.TabIndex = 9
        Me.btnAutoZero.Text = "Auto Zero"
        Me.btnAutoZero.UseVisualStyleBackColor = False
        '
        'chkRoll
        '
        Me.chkRoll.AutoSize = True
        Me.chkRoll.Checked = True
        Me.chkRoll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRoll.ForeColor = System.Drawing.Color.Navy
        Me.chkRoll.Location = New System.Drawing.Point(256, 60)
        Me.chkRoll.Name = "chkRoll"
        Me.chkRoll.Size = New System.Drawing.Size(18, 17)
        Me.chkRoll.TabIndex = 10
        Me.chkRoll.UseVisualStyleBackColor = True
        '
        'chkPitch
        '
        Me.chkPitch.AutoSize = True
        Me.chkPitch.Checked = True
        Me.chkPitch.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPitch.ForeColor = System.Drawing.Color.Navy
        Me.chkPitch.Location = New System.Drawing.Point(256, 32)
        Me.chkPitch.Name = "chkPitch"
        Me.chkPitch.Size = New System.Drawing.Size(18, 17)
        Me.chkPitch.TabIndex = 8
        Me.chkPitch.UseVisualStyleBackColor = True
        '
        'lblAutoZero
        '
        Me.lblAutoZero.ForeColor = System.Drawing.Color.Black
        Me.lblAutoZero.Location = New System.Drawing.Point(232, 8)
        Me.lblAutoZero.Name = "lblAutoZero"
        Me.lblAutoZero.Size = New System.Drawing.Size(72, 24)
        Me.lblAutoZero.TabIndex = 7
        Me.lblAutoZero.Text = "AutoZero"
        '
        'lblTrkScaleAdjust
        '
        Me.lblTrkScaleAdjust.BackColor = System.Drawing.Color.Transparent
        Me.lblTrkScaleAdjust.ForeColor = System.Drawing.Color.Navy
        Me.lblTrkScaleAdjust.Location = New System.Drawing.Point(288, 458)
        Me.lblTrkScaleAdjust.Name = "lblTrkScaleAdjust"
        Me.lblTrkScaleAdjust.Size = New System.Drawing.Size(200, 24)
        Me.lblTrkScaleAdjust.TabIndex = 47
        Me.lblTrkScaleAdjust.Text = "Scale Adjust"
        Me.lblTrkScaleAdjust.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtScaleAdjust
        '
        Me.txtScaleAdjust.Location = New System.Drawing.Point(128, 488)
        Me.txtScaleAdjust.Name = "txtScaleAdjust"
        Me.txtScaleAdjust.Size = New System.Drawing.Size(72, 22)
        Me.txtScaleAdjust.TabIndex = 45
        Me.txtScaleAdjust.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblScaleAdjust
        '
        Me.lblScaleAdjust.ForeColor = System.Drawing.Color.Navy
        Me.lblScaleAdjust.Location = New System.Drawing.Point(16, 488)
        Me.lblScaleAdjust.Name = "lblScaleAdjust"
        Me.lblScaleAdjust.Size = New System.Drawing.Size(112, 40)
        Me.lblScaleAdjust.TabIndex = 44
        Me.lblScaleAdjust.Text = "Scale Adjust:"
        '
        'txtWarn
        '
        Me.txtWarn.Location = New System.Drawing.Point(128, 456)
        Me.txtWarn.Name = "txtWarn"
        Me.txtWarn.Size = New System.Drawing.Size(72, 22)
        Me.txtWarn.TabIndex = 42
        Me.txtWarn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblWarn
        '
        Me.lblWarn.ForeColor = System.Drawing.Color.Navy
        Me.lblWarn.Location = New System.Drawing.Point(16, 456)
        Me.lblWarn.Name = "lblWarn"
        Me.lblWarn.Size = New System.Drawing.Size(112, 24)
        Me.lblWarn.TabIndex = 41
        Me.lblWarn.Text = "Warn:"
        '
        'lblAlarmUnits
        '
        Me.lblAlarmUnits.ForeColor = System.Drawing.Color.Teal
        Me.lblAlarmUnits.Location = New System.Drawing.Point(208, 424)
        Me.lblAlarmUnits.Name = "lblAlarmUnits"
        Me.lblAlarmUnits.Size = New System.Drawing.Size(72, 24)
        Me.lblAlarmUnits.TabIndex = 40
        '
        'txtAlarm
        '
        Me.txtAlarm.Location = New System.Drawing.Point(128, 426)
        Me.txtAlarm.Name = "txtAlarm"
        Me.txtAlarm.Size = New System.Drawing.Size(72, 22)
        Me.txtAlarm.TabIndex = 39
        Me.txtAlarm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAlarm
        '
        Me.lblAlarm.ForeColor = System.Drawing.Color.Navy
        Me.lblAlarm.Location = New System.Drawing.Point(16, 428)
        Me.lblAlarm.Name = "lblAlarm"
        Me.lblAlarm.Size = New System.Drawing.Size(112, 24)
        Me.lblAlarm.TabIndex = 38
        Me.lblAlarm.Text = "Alarm:"
        '
        'trkGyroTC
        '
        Me.trkGyroTC.Location = New System.Drawing.Point(208, 192)
        Me.trkGyroTC.Maximum = 185
        Me.trkGyroTC.Name = "trkGyroTC"
        Me.trkGyroTC.Size = New System.Drawing.Size(376, 56)
        Me.trkGyroTC.TabIndex = 23
        Me.trkGyroTC.TickFrequency = 10
        Me.trkGyroTC.Visible = False
        '
        'trkTiltTC
        '
        Me.trkTiltTC.Location = New System.Drawing.Point(208, 136)
        Me.trkTiltTC.Maximum = 185
        Me.trkTiltTC.Name = "trkTiltTC"
        Me.trkTiltTC.Size = New System.Drawing.Size(376, 56)
        Me.trkTiltTC.TabIndex = 18
        Me.trkTiltTC.TickFrequency = 10
        '
        'lblGyroTC
        '
        Me.lblGyroTC.ForeColor = System.Drawing.Color.Navy
        Me.lblGyroTC.Location = New System.Drawing.Point(16, 194)
        Me.lblGyroTC.Name = "lblGyroTC"
        Me.lblGyroTC.Size = New System.Drawing.Size(112, 48)
        Me.lblGyroTC.TabIndex = 21
        Me.lblGyroTC.Text = "Gyro Time Constant:"
        Me.lblGyroTC.Visible = False
        '
        'txtTiltTC
        '
        Me.txtTiltTC.Location = New System.Drawing.Point(128, 136)
        Me.txtTiltTC.Name = "txtTiltTC"
        Me.txtTiltTC.Size = New System.Drawing.Size(72, 22)
        Me.txtTiltTC.TabIndex = 17
        Me.txtTiltTC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTiltTC
        '
        Me.lblTiltTC.ForeColor = System.Drawing.Color.Navy
        Me.lblTiltTC.Location = New System.Drawing.Point(16, 134)
        Me.lblTiltTC.Name = "lblTiltTC"
        Me.lblTiltTC.Size = New System.Drawing.Size(112, 40)
        Me.lblTiltTC.TabIndex = 16
        Me.lblTiltTC.Text = "Tilt Time Constant:"
        '
        'chkRateLimiting
        '
        Me.chkRateLimiting.AutoSize = True
        Me.chkRateLimiting.ForeColor = System.Drawing.Color.Navy
        Me.chkRateLimiting.Location = New System.Drawing.Point(16, 112)
        Me.chkRateLimiting.Name = "chkRateLimiting"
        Me.chkRateLimiting.Size = New System.Drawing.Size(160, 21)
        Me.chkRateLimiting.TabIndex = 15
        Me.chkRateLimiting.Text = "Enable Rate Limiting"
        Me.chkRateLimiting.UseVisualStyleBackColor = True
        Me.chkRateLimiting.Visible = False
        '
        'lblFilter
        '
        Me.lblFilter.ForeColor = System.Drawing.Color.Black
        Me.lblFilter.Location = New System.Drawing.Point(8, 88)
        Me.lblFilter.Name = "lblFilter"
        Me.lblFilter.Size = New System.Drawing.Size(104, 24)
        Me.lblFilter.TabIndex = 13
        Me.lblFilter.Text = "Filter"
        '
        'lblTiltOffsets
        '
        Me.lblTiltOffsets.ForeColor = System.Drawing.Color.Black
        Me.lblTiltOffsets.Location = New System.Drawing.Point(8, 8)
        Me.lblTiltOffsets.Name = "lblTiltOffsets"
        Me.lblTiltOffsets.Size = New System.Drawing.Size(104, 24)
        Me.lblTiltOffsets.TabIndex = 0
        Me.lblTiltOffsets.Text = "Offsets"
        '
        'lblRollUnits
        '
        Me.lblRollUnits.ForeColor = System.Drawing.Color.Teal
        Me.lblRollUnits.Location = New System.Drawing.Point(176, 56)
        Me.lblRollUnits.Name = "lblRollUnits"
        Me.lblRollUnits.Size = New System.Drawing.Size(72, 24)
        Me.lblRollUnits.TabIndex = 6
        '
        'txtRoll
        '
        Me.txtRoll.Location = New System.Drawing.Point(104, 56)
        Me.txtRoll.Name = "txtRoll"
        Me.txtRoll.Size = New System.Drawing.Size(72, 22)
        Me.txtRoll.TabIndex = 5
        Me.txtRoll.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblRoll
        '
        Me.lblRoll.ForeColor = System.Drawing.Color.Navy
        Me.lblRoll.Location = New System.Drawing.Point(16, 56)
        Me.lblRoll.Name = "lblRoll"
        Me.lblRoll.Size = New System.Drawing.Size(88, 24)
        Me.lblRoll.TabIndex = 4
        Me.lblRoll.Text = "Roll:"
        '
        'lblPitchUnits
        '
        Me.lblPitchUnits.ForeColor = System.Drawing.Color.Teal
        Me.lblPitchUnits.Location = New System.Drawing.Point(176, 32)
        Me.lblPitchUnits.Name = "lblPitchUnits"
        Me.lblPitchUnits.Size = New System.Drawing.Size(72, 24)
        Me.lblPitchUnits.TabIndex = 3
        '
        'txtPitch
        '
        Me.txtPitch.Location = New System.Drawing.Point(104, 32)
        Me.txtPitch.Name = "txtPitch"
        Me.txtPitch.Size = New System.Drawing.Size(72, 22)
        Me.txtPitch.TabIndex = 2
        Me.txtPitch.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPitch
        '
        Me.lblPitch.ForeColor = System.Drawing.Color.Navy
        Me.lblPitch.Location = New System.Drawing.Point(16, 32)
        Me.lblPitch.Name = "lblPitch"
        Me.lblPitch.Size = New System.Drawing.Size(88, 24)
        Me.lblPitch.TabIndex = 1
        Me.lblPitch.Text = "Pitch:"
        '
        'tabMagnetic
        '
        Me.tabMagnetic.BackColor = System.Drawing.SystemColors.Control
        Me.tabMagnetic.Controls.Add(Me.lblAlarmLimitPercent)
        Me.tabMagnetic.Controls.Add(Me.lblAcquireTimeMax)
        Me.tabMagnetic.Controls.Add(Me.lblAcquireTimeMin)
        Me.tabMagnetic.Controls.Add(Me.lblAlarmTCMax)
        Me.tabMagnetic.Controls.Add(Me.lblAlarmTCMin)
        Me.tabMagnetic.Controls.Add(Me.lblMagTCMax)
        Me.tabMagnetic.Controls.Add(Me.lblMagTCMin)
        Me.tabMagnetic.Controls.Add(Me.lblGain)
        Me.tabMagnetic.Controls.Add(Me.btnGainDown)
        Me.tabMagnetic.Controls.Add(Me.btnGainUp)
        Me.tabMagnetic.Controls.Add(Me.lblZ)
        Me.tabMagnetic.Controls.Add(Me.txtAlarmLimit)
        Me.tabMagnetic.Controls.Add(Me.lblAlarmLimit)
        Me.tabMagnetic.Controls.Add(Me.lblTrkAcquireTime)
        Me.tabMagnetic.Controls.Add(Me.trkAcquireTime)
        Me.tabMagnetic.Controls.Add(Me.txtAcquireTime)
        Me.tabMagnetic.Controls.Add(Me.lblAcquireTime)
        Me.tabMagnetic.Controls.Add(Me.lblTrkAlarmTC)
        Me.tabMagnetic.Controls.Add(Me.trkAlarmTC)
        Me.tabMagnetic.Controls.Add(Me.txtAlarmTC)
        Me.tabMagnetic.Controls.Add(Me.lblAlarmTC)
        Me.tabMagnetic.Controls.Add(Me.lblTrkMagTC)
        Me.tabMagnetic.Controls.Add(Me.trkMagTC)
        Me.tabMagnetic.Controls.Add(Me.txtMagTC)
        Me.tabMagnetic.Controls.Add(Me.lblMagTC)
        Me.tabMagnetic.Controls.Add(Me.chkDoSoftIron)
        Me.tabMagnetic.Controls.Add(Me.chk3DSoftIron)
        Me.tabMagnetic.Controls.Add(Me.panCal)
        Me.tabMagnetic.Controls.Add(Me.lblGainHidden)
        Me.tabMagnetic.Controls.Add(Me.txtVRef)
        Me.tabMagnetic.Controls.Add(Me.lblVRef)
        Me.tabMagnetic.Controls.Add(Me.lblLabelGain)
        Me.tabMagnetic.Controls.Add(Me.txtZGain)
        Me.tabMagnetic.Controls.Add(Me.lblZGain)
        Me.tabMagnetic.Controls.Add(Me.txtZyGain)
        Me.tabMagnetic.Controls.Add(Me.lblZyGain)
        Me.tabMagnetic.Controls.Add(Me.txtZxGain)
        Me.tabMagnetic.Controls.Add(Me.lblZxGain)
        Me.tabMagnetic.Controls.Add(Me.txtYzGain)
        Me.tabMagnetic.Controls.Add(Me.lblYzGain)
        Me.tabMagnetic.Controls.Add(Me.txtXzGain)
        Me.tabMagnetic.Controls.Add(Me.lblXzGain)
        Me.tabMagnetic.Controls.Add(Me.txtYGain)
        Me.tabMagnetic.Controls.Add(Me.lblYGain)
        Me.tabMagnetic.Controls.Add(Me.txtXyGain)
        Me.tabMagnetic.Controls.Add(Me.lblXyGain)
        Me.tabMagnetic.Controls.Add(Me.txtYxGain)
        Me.tabMagnetic.Controls.Add(Me.lblYxGain)
        Me.tabMagnetic.Controls.Add(Me.txtXGain)
        Me.tabMagnetic.Controls.Add(Me.lblXGain)
        Me.tabMagnetic.Controls.Add(Me.lblUserGains)
        Me.tabMagnetic.Controls.Add(Me.txtZr)
        Me.tabMagnetic.Controls.Add(Me.lblLabelZr)
        Me.tabMagnetic.Controls.Add(Me.txtY)
        Me.tabMagnetic.Controls.Add(Me.lblLabelY)
        Me.tabMagnetic.Controls.Add(Me.lblLabelZ)
        Me.tabMagnetic.Controls.Add(Me.lblMagOffsets)
        Me.tabMagnetic.Controls.Add(Me.txtX)
        Me.tabMagnetic.Controls.Add(Me.lblLabelX)
        Me.tabMagnetic.Location = New System.Drawing.Point(4, 25)
        Me.tabMagnetic.Name = "tabMagnetic"
        Me.tabMagnetic.Size = New System.Drawing.Size(600, 539)
        Me.tabMagnetic.TabIndex = 2
        Me.tabMagnetic.Text = "Magnetic"
        '
        'lblAlarmLimitPercent
        '
        Me.lblAlarmLimitPercent.ForeColor = System.Drawing.Color.Navy
        Me.lblAlarmLimitPercent.Location = New System.Drawing.Point(176, 448)
        Me.lblAlarmLimitPercent.Name = "lblAlarmLimitPercent"
        Me.lblAlarmLimitPercent.Size = New System.Drawing.Size(72, 24)
        Me.lblAlarmLimitPercent.TabIndex = 58
        Me.lblAlarmLimitPercent.Text = "%"
        '
        'lblAcquireTimeMax
        '
        Me.lblAcquireTimeMax.ForeColor = System.Drawing.Color.Black
        Me.lblAcquireTimeMax.Location = New System.Drawing.Point(552, 392)
        Me.lblAcquireTimeMax.Name = "lblAcquireTimeMax"
        Me.lblAcquireTimeMax.Size = New System.Drawing.Size(40, 24)
        Me.lblAcquireTimeMax.TabIndex = 55
        Me.lblAcquireTimeMax.Text = "18.5"
        '
        'lblAcquireTimeMin
        '
        Me.lblAcquireTimeMin.ForeColor = System.Drawing.Color.Black
        Me.lblAcquireTimeMin.Location = New System.Drawing.Point(184, 392)
        Me.lblAcquireTimeMin.Name = "lblAcquireTimeMin"
        Me.lblAcquireTimeMin.Size = New System.Drawing.Size(32, 24)
        Me.lblAcquireTimeMin.TabIndex = 54
        Me.lblAcquireTimeMin.Text = "0.0"
        Me.lblAcquireTimeMin.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblAlarmTCMax
        '
        Me.lblAlarmTCMax.ForeColor = System.Drawing.Color.Black
        Me.lblAlarmTCMax.Location = New System.Drawing.Point(552, 320)
        Me.lblAlarmTCMax.Name = "lblAlarmTCMax"
        Me.lblAlarmTCMax.Size = New System.Drawing.Size(40, 24)
        Me.lblAlarmTCMax.TabIndex = 49
        Me.lblAlarmTCMax.Text = "18.5"
        '
        'lblAlarmTCMin
        '
        Me.lblAlarmTCMin.ForeColor = System.Drawing.Color.Black
        Me.lblAlarmTCMin.Location = New System.Drawing.Point(184, 320)
        Me.lblAlarmTCMin.Name = "lblAlarmTCMin"
        Me.lblAlarmTCMin.Size = New System.Drawing.Size(32, 24)
        Me.lblAlarmTCMin.TabIndex = 48
        Me.lblAlarmTCMin.Text = "0.0"
        Me.lblAlarmTCMin.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblMagTCMax
        '
        Me.lblMagTCMax.ForeColor = System.Drawing.Color.Black
        Me.lblMagTCMax.Location = New System.Drawing.Point(552, 248)
        Me.lblMagTCMax.Name = "lblMagTCMax"
        Me.lblMagTCMax.Size = New System.Drawing.Size(40, 24)
        Me.lblMagTCMax.TabIndex = 43
        Me.lblMagTCMax.Text = "18.5"
        '
        'lblMagTCMin
        '
        Me.lblMagTCMin.ForeColor = System.Drawing.Color.Black
        Me.lblMagTCMin.Location = New System.Drawing.Point(184, 248)
        Me.lblMagTCMin.Name = "lblMagTCMin"
        Me.lblMagTCMin.Size = New System.Drawing.Size(32, 24)
        Me.lblMagTCMin.TabIndex = 42
        Me.lblMagTCMin.Text = "0.0"
        Me.lblMagTCMin.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblGain
        '
        Me.lblGain.BackColor = System.Drawing.Color.White
        Me.lblGain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGain.ForeColor = System.Drawing.Color.Navy
        Me.lblGain.Location = New System.Drawing.Point(56, 88)
        Me.lblGain.Name = "lblGain"
        Me.lblGain.Size = New System.Drawing.Size(70, 22)
        Me.lblGain.TabIndex = 30
        Me.lblGain.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnGainDown
        '
        Me.btnGainDown.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnGainDown.Image = CType(resources.GetObject("btnGainDown.Image"), System.Drawing.Image)
        Me.btnGainDown.Location = New System.Drawing.Point(127, 100)
        Me.btnGainDown.Margin = New System.Windows.Forms.Padding(0)
        Me.btnGainDown.Name = "btnGainDown"
        Me.btnGainDown.Size = New System.Drawing.Size(18, 11)
        Me.btnGainDown.TabIndex = 32
        Me.btnGainDown.UseVisualStyleBackColor = True
        '
        'btnGainUp
        '
        Me.btnGainUp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnGainUp.Image = CType(resources.GetObject("btnGainUp.Image"), System.Drawing.Image)
        Me.btnGainUp.Location = New System.Drawing.Point(127, 88)
        Me.btnGainUp.Margin = New System.Windows.Forms.Padding(0)
        Me.btnGainUp.Name = "btnGainUp"
        Me.btnGainUp.Size = New System.Drawing.Size(18, 11)
        Me.btnGainUp.TabIndex = 31
        Me.btnGainUp.UseVisualStyleBackColor = True
        '
        'lblZ
        '
        Me.lblZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblZ.ForeColor = System.Drawing.Color.Navy
        Me.lblZ.Location = New System.Drawing.Point(56, 56)
        Me.lblZ.Name = "lblZ"
        Me.lblZ.Size = New System.Drawing.Size(72, 22)
        Me.lblZ.TabIndex = 6
        Me.lblZ.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtAlarmLimit
        '
        Me.txtAlarmLimit.Location = New System.Drawing.Point(104, 448)
        Me.txtAlarmLimit.Name = "txtAlarmLimit"
        Me.txtAlarmLimit.Size = New System.Drawing.Size(72, 22)
        Me.txtAlarmLimit.TabIndex = 57
        Me.txtAlarmLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAlarmLimit
        '
        Me.lblAlarmLimit.ForeColor = System.Drawing.Color.Navy
        Me.lblAlarmLimit.Location = New System.Drawing.Point(8, 448)
        Me.lblAlarmLimit.Name = "lblAlarmLimit"
        Me.lblAlarmLimit.Size = New System.Drawing.Size(88, 24)
        Me.lblAlarmLimit.TabIndex = 56
        Me.lblAlarmLimit.Text = "Alarm Limit:"
        '
        'lblTrkAcquireTime
        '
        Me.lblTrkAcquireTime.BackColor = System.Drawing.Color.Transparent
        Me.lblTrkAcquireTime.ForeColor = System.Drawing.Color.Navy
        Me.lblTrkAcquireTime.Location = New System.Drawing.Point(192, 338)
        Me.lblTrkAcquireTime.Name = "lblTrkAcquireTime"
        Me.lblTrkAcquireTime.Size = New System.Drawing.Size(384, 24)
        Me.lblTrkAcquireTime.TabIndex = 52
        Me.lblTrkAcquireTime.Text = "Acquire Time"
        Me.lblTrkAcquireTime.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'trkAcquireTime
        '
        Me.trkAcquireTime.BackColor = System.Drawing.SystemColors.Control
        Me.trkAcquireTime.Location = New System.Drawing.Point(184, 360)
        Me.trkAcquireTime.Maximum = 185
        Me.trkAcquireTime.Name = "trkAcquireTime"
        Me.trkAcquireTime.Size = New System.Drawing.Size(400, 56)
        Me.trkAcquireTime.TabIndex = 53
        Me.trkAcquireTime.TickFrequency = 10
        '
        'txtAcquireTime
        '
        Me.txtAcquireTime.Location = New System.Drawing.Point(104, 360)
        Me.txtAcquireTime.Name = "txtAcquireTime"
        Me.txtAcquireTime.Size = New System.Drawing.Size(72, 22)
        Me.txtAcquireTime.TabIndex = 51
        Me.txtAcquireTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAcquireTime
        '
        Me.lblAcquireTime.ForeColor = System.Drawing.Color.Navy
        Me.lblAcquireTime.Location = New System.Drawing.Point(24, 360)
        Me.lblAcquireTime.Name = "lblAcquireTime"
        Me.lblAcquireTime.Size = New System.Drawing.Size(80, 40)
        Me.lblAcquireTime.TabIndex = 50
        Me.lblAcquireTime.Text = "Acquire Time:"
        '
        'lblTrkAlarmTC
        '
        Me.lblTrkAlarmTC.BackColor = System.Drawing.Color.Transparent
        Me.lblTrkAlarmTC.ForeColor = System.Drawing.Color.Navy
        Me.lblTrkAlarmTC.Location = New System.Drawing.Point(192, 266)
        Me.lblTrkAlarmTC.Name = "lblTrkAlarmTC"
        Me.lblTrkAlarmTC.Size = New System.Drawing.Size(384, 24)
        Me.lblTrkAlarmTC.TabIndex = 46
        Me.lblTrkAlarmTC.Text = "Alarm Time Constant"
        Me.lblTrkAlarmTC.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'trkAlarmTC
        '
        Me.trkAlarmTC.BackColor = System.Drawing.SystemColors.Control
        Me.trkAlarmTC.Location = New System.Drawing.Point(184, 288)
        Me.trkAlarmTC.Maximum = 185
        Me.trkAlarmTC.Name = "trkAlarmTC"
        Me.trkAlarmTC.Size = New System.Drawing.Size(400, 56)
        Me.trkAlarmTC.TabIndex = 47
        Me.trkAlarmTC.TickFrequency = 10
        '
        'txtAlarmTC
        '
        Me.txtAlarmTC.Location = New System.Drawing.Point(104, 288)
        Me.txtAlarmTC.Name = "txtAlarmTC"
        Me.txtAlarmTC.Size = New System.Drawing.Size(72, 22)
        Me.txtAlarmTC.TabIndex = 45
        Me.txtAlarmTC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAlarmTC
        '
        Me.lblAlarmTC.ForeColor = System.Drawing.Color.Navy
        Me.lblAlarmTC.Location = New System.Drawing.Point(24, 288)
        Me.lblAlarmTC.Name = "lblAlarmTC"
        Me.lblAlarmTC.Size = New System.Drawing.Size(80, 40)
        Me.lblAlarmTC.TabIndex = 44
        Me.lblAlarmTC.Text = "Alarm Time Constant:"
        '
        'lblTrkMagTC
        '
        Me.lblTrkMagTC.BackColor = System.Drawing.Color.Transparent
        Me.lblTrkMagTC.ForeColor = System.Drawing.Color.Navy
        Me.lblTrkMagTC.Location = New System.Drawing.Point(192, 194)
        Me.lblTrkMagTC.Name = "lblTrkMagTC"
        Me.lblTrkMagTC.Size = New System.Drawing.Size(384, 24)
        Me.lblTrkMagTC.TabIndex = 40
        Me.lblTrkMagTC.Text = "Mag Time Constant"
        Me.lblTrkMagTC.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'trkMagTC
        '
        Me.trkMagTC.BackColor = System.Drawing.SystemColors.Control
        Me.trkMagTC.Location = New System.Drawing.Point(184, 216)
        Me.trkMagTC.Maximum = 185
        Me.trkMagTC.Name = "trkMagTC"
        Me.trkMagTC.Size = New System.Drawing.Size(400, 56)
        Me.trkMagTC.TabIndex = 41
        Me.trkMagTC.TickFrequency = 10
        '
        'txtMagTC
        '
        Me.txtMagTC.Location = New System.Drawing.Point(104, 216)
        Me.txtMagTC.Name = "txtMagTC"
        Me.txtMagTC.Size = New System.Drawing.Size(72, 22)
        Me.txtMagTC.TabIndex = 39
        Me.txtMagTC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMagTC
        '
        Me.lblMagTC.ForeColor = System.Drawing.Color.Navy
        Me.lblMagTC.Location = New System.Drawing.Point(24, 216)
        Me.lblMagTC.Name = "lblMagTC"
        Me.lblMagTC.Size = New System.Drawing.Size(80, 40)
        Me.lblMagTC.TabIndex = 38
        Me.lblMagTC.Text = "Mag Time Constant:"
        '
        'chkDoSoftIron
        '
        Me.chkDoSoftIron.ForeColor = System.Drawing.Color.Navy
        Me.chkDoSoftIron.Location = New System.Drawing.Point(400, 144)
        Me.chkDoSoftIron.Name = "chkDoSoftIron"
        Me.chkDoSoftIron.Size = New System.Drawing.Size(176, 21)
        Me.chkDoSoftIron.TabIndex = 37
        Me.chkDoSoftIron.Text = "Use Soft Iron Gains"
        Me.chkDoSoftIron.UseVisualStyleBackColor = True
        '
        'chk3DSoftIron
        '
        Me.chk3DSoftIron.ForeColor = System.Drawing.Color.Navy
        Me.chk3DSoftIron.Location = New System.Drawing.Point(400, 120)
        Me.chk3DSoftIron.Name = "chk3DSoftIron"
        Me.chk3DSoftIron.Size = New System.Drawing.Size(176, 21)
        Me.chk3DSoftIron.TabIndex = 36
        Me.chk3DSoftIron.Text = "3D Soft Iron"
        Me.chk3DSoftIron.UseVisualStyleBackColor = True
        '
        'panCal
        '
        Me.panCal.Controls.Add(Me.optCalExternal)
        Me.panCal.Controls.Add(Me.optCalOnboard)
        Me.panCal.Location = New System.Drawing.Point(144, 120)
        Me.panCal.Name = "panCal"
        Me.panCal.Size = New System.Drawing.Size(232, 48)
        Me.panCal.TabIndex = 35
        '
        'optCalExternal
        '
        Me.optCalExternal.ForeColor = System.Drawing.Color.Navy
        Me.optCalExternal.Location = New System.Drawing.Point(16, 24)
        Me.optCalExternal.Name = "optCalExternal"
        Me.optCalExternal.Size = New System.Drawing.Size(200, 21)
        Me.optCalExternal.TabIndex = 1
        Me.optCalExternal.TabStop = True
        Me.optCalExternal.Text = "External magnetic calibration"
        Me.optCalExternal.UseVisualStyleBackColor = True
        '
        'optCalOnboard
        '
        Me.optCalOnboard.ForeColor = System.Drawing.Color.Navy
        Me.optCalOnboard.Location = New System.Drawing.Point(16, 0)
        Me.optCalOnboard.Name = "optCalOnboard"
        Me.optCalOnboard.Size = New System.Drawing.Size(216, 21)
        Me.optCalOnboard.TabIndex = 0
        Me.optCalOnboard.TabStop = True
        Me.optCalOnboard.Text = "Onboard magnetic calibration"
        Me.optCalOnboard.UseVisualStyleBackColor = True
        '
        'lblGainHidden
        '
        Me.lblGainHidden.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGainHidden.ForeColor = System.Drawing.Color.Navy
        Me.lblGainHidden.Location = New System.Drawing.Point(160, 80)
        Me.lblGainHidden.Name = "lblGainHidden"
        Me.lblGainHidden.Size = New System.Drawing.Size(72, 24)
        Me.lblGainHidden.TabIndex = 28
        Me.lblGainHidden.Visible = False
        '
        'txtVRef
        '
        Me.txtVRef.Location = New System.Drawing.Point(56, 120)
        Me.txtVRef.Name = "txtVRef"
        Me.txtVRef.Size = New System.Drawing.Size(72, 22)
        Me.txtVRef.TabIndex = 34
        Me.txtVRef.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblVRef
        '
        Me.lblVRef.ForeColor = System.Drawing.Color.Navy
        Me.lblVRef.Location = New System.Drawing.Point(8, 120)
        Me.lblVRef.Name = "lblVRef"
        Me.lblVRef.Size = New System.Drawing.Size(48, 24)
        Me.lblVRef.TabIndex = 33
        Me.lblVRef.Text = "Vref:"
        '
        'lblLabelGain
        '
        Me.lblLabelGain.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelGain.Location = New System.Drawing.Point(8, 88)
        Me.lblLabelGain.Name = "lblLabelGain"
        Me.lblLabelGain.Size = New System.Drawing.Size(48, 24)
        Me.lblLabelGain.TabIndex = 29
        Me.lblLabelGain.Text = "Gain:"
        '
        'txtZGain
        '
        Me.txtZGain.Location = New System.Drawing.Point(504, 80)
        Me.txtZGain.Name = "txtZGain"
        Me.txtZGain.Size = New System.Drawing.Size(72, 22)
        Me.txtZGain.TabIndex = 27
        Me.txtZGain.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblZGain
        '
        Me.lblZGain.ForeColor = System.Drawing.Color.Navy
        Me.lblZGain.Location = New System.Drawing.Point(480, 80)
        Me.lblZGain.Name = "lblZGain"
        Me.lblZGain.Size = New System.Drawing.Size(24, 24)
        Me.lblZGain.TabIndex = 26
        Me.lblZGain.Text = "Z:"
        '
        'txtZyGain
        '
        Me.txtZyGain.Location = New System.Drawing.Point(400, 80)
        Me.txtZyGain.Name = "txtZyGain"
        Me.txtZyGain.Size = New System.Drawing.Size(72, 22)
        Me.txtZyGain.TabIndex = 25
        Me.txtZyGain.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblZyGain
        '
        Me.lblZyGain.ForeColor = System.Drawing.Color.Navy
        Me.lblZyGain.Location = New System.Drawing.Point(376, 80)
        Me.lblZyGain.Name = "lblZyGain"
        Me.lblZyGain.Size = New System.Drawing.Size(32, 24)
        Me.lblZyGain.TabIndex = 24
        Me.lblZyGain.Text = "Zy:"
        '
        'txtZxGain
        '
        Me.txtZxGain.Location = New System.Drawing.Point(296, 80)
        Me.txtZxGain.Name = "txtZxGain"
        Me.txtZxGain.Size = New System.Drawing.Size(72, 22)
        Me.txtZxGain.TabIndex = 23
        Me.txtZxGain.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblZxGain
        '
        Me.lblZxGain.ForeColor = System.Drawing.Color.Navy
        Me.lblZxGain.Location = New System.Drawing.Point(272, 80)
        Me.lblZxGain.Name = "lblZxGain"
        Me.lblZxGain.Size = New System.Drawing.Size(32, 24)
        Me.lblZxGain.TabIndex = 22
        Me.lblZxGain.Text = "Zx:"
        '
        'txtYzGain
        '
        Me.txtYzGain.Location = New System.Drawing.Point(504, 56)
        Me.txtYzGain.Name = "txtYzGain"
        Me.txtYzGain.Size = New System.Drawing.Size(72, 22)
        Me.txtYzGain.TabIndex = 21
        Me.txtYzGain.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblYzGain
        '
        Me.lblYzGain.ForeColor = System.Drawing.Color.Navy
        Me.lblYzGain.Location = New System.Drawing.Point(480, 56)
        Me.lblYzGain.Name = "lblYzGain"
        Me.lblYzGain.Size = New System.Drawing.Size(32, 24)
        Me.lblYzGain.TabIndex = 20
        Me.lblYzGain.Text = "Yz:"
        '
        'txtXzGain
        '
        Me.txtXzGain.Location = New System.Drawing.Point(504, 32)
        Me.txtXzGain.Name = "txtXzGain"
        Me.txtXzGain.Size = New System.Drawing.Size(72, 22)
        Me.txtXzGain.TabIndex = 15
        Me.txtXzGain.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblXzGain
        '
        Me.lblXzGain.ForeColor = System.Drawing.Color.Navy
        Me.lblXzGain.Location = New System.Drawing.Point(480, 32)
        Me.lblXzGain.Name = "lblXzGain"
        Me.lblXzGain.Size = New System.Drawing.Size(32, 24)
        Me.lblXzGain.TabIndex = 14
        Me.lblXzGain.Text = "Xz:"
        '
        'txtYGain
        '
        Me.txtYGain.Location = New System.Drawing.Point(400, 56)
        Me.txtYGain.Name = "txtYGain"
        Me.txtYGain.Size = New System.Drawing.Size(72, 22)
        Me.txtYGain.TabIndex = 19
        Me.txtYGain.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblYGain
        '
        Me.lblYGain.ForeColor = System.Drawing.Color.Navy
        Me.lblYGain.Location = New System.Drawing.Point(376, 56)
        Me.lblYGain.Name = "lblYGain"
        Me.lblYGain.Size = New System.Drawing.Size(24, 24)
        Me.lblYGain.TabIndex = 18
        Me.lblYGain.Text = "Y:"
        '
        'txtXyGain
        '
        Me.txtXyGain.Location = New System.Drawing.Point(400, 32)
        Me.txtXyGain.Name = "txtXyGain"
        Me.txtXyGain.Size = New System.Drawing.Size(72, 22)
        Me.txtXyGain.TabIndex = 13
        Me.txtXyGain.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblXyGain
        '
        Me.lblXyGain.ForeColor = System.Drawing.Color.Navy
        Me.lblXyGain.Location = New System.Drawing.Point(376, 32)
        Me.lblXyGain.Name = "lblXyGain"
        Me.lblXyGain.Size = New System.Drawing.Size(32, 24)
        Me.lblXyGain.TabIndex = 12
        Me.lblXyGain.Text = "Xy:"
        '
        'txtYxGain
        '
        Me.txtYxGain.Location = New System.Drawing.Point(296, 56)
        Me.txtYxGain.Name = "txtYxGain"
        Me.txtYxGain.Size = New System.Drawing.Size(72, 22)
        Me.txtYxGain.TabIndex = 17
        Me.txtYxGain.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblYxGain
        '
        Me.lblYxGain.ForeColor = System.Drawing.Color.Navy
        Me.lblYxGain.Location = New System.Drawing.Point(272, 56)
        Me.lblYxGain.Name = "lblYxGain"
        Me.lblYxGain.Size = New System.Drawing.Size(32, 24)
        Me.lblYxGain.TabIndex = 16
        Me.lblYxGain.Text = "Yx:"
        '
        'txtXGain
        '
        Me.txtXGain.Location = New System.Drawing.Point(296, 32)
        Me.txtXGain.Name = "txtXGain"
        Me.txtXGain.Size = New System.Drawing.Size(72, 22)
        Me.txtXGain.TabIndex = 11
        Me.txtXGain.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblXGain
        '
        Me.lblXGain.ForeColor = System.Drawing.Color.Navy
        Me.lblXGain.Location = New System.Drawing.Point(272, 32)
        Me.lblXGain.Name = "lblXGain"
        Me.lblXGain.Size = New System.Drawing.Size(24, 24)
        Me.lblXGain.TabIndex = 10
        Me.lblXGain.Text = "X:"
        '
        'lblUserGains
        '
        Me.lblUserGains.ForeColor = System.Drawing.Color.Black
        Me.lblUserGains.Location = New System.Drawing.Point(248, 8)
        Me.lblUserGains.Name = "lblUserGains"
        Me.lblUserGains.Size = New System.Drawing.Size(104, 24)
        Me.lblUserGains.TabIndex = 9
        Me.lblUserGains.Text = "Gains"
        '
        'txtZr
        '
        Me.txtZr.Location = New System.Drawing.Point(160, 56)
        Me.txtZr.Name = "txtZr"
        Me.txtZr.Size = New System.Drawing.Size(72, 22)
        Me.txtZr.TabIndex = 8
        Me.txtZr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblLabelZr
        '
        Me.lblLabelZr.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelZr.Location = New System.Drawing.Point(136, 56)
        Me.lblLabelZr.Name = "lblLabelZr"
        Me.lblLabelZr.Size = New System.Drawing.Size(32, 24)
        Me.lblLabelZr.TabIndex = 7
        Me.lblLabelZr.Text = "Zr:"
        '
        'txtY
        '
        Me.txtY.Location = New System.Drawing.Point(160, 32)
        Me.txtY.Name = "txtY"
        Me.txtY.Size = New System.Drawing.Size(72, 22)
        Me.txtY.TabIndex = 4
        Me.txtY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblLabelY
        '
        Me.lblLabelY.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelY.Location = New System.Drawing.Point(136, 32)
        Me.lblLabelY.Name = "lblLabelY"
        Me.lblLabelY.Size = New System.Drawing.Size(24, 24)
        Me.lblLabelY.TabIndex = 3
        Me.lblLabelY.Text = "Y:"
        '
        'lblLabelZ
        '
        Me.lblLabelZ.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelZ.Location = New System.Drawing.Point(32, 56)
        Me.lblLabelZ.Name = "lblLabelZ"
        Me.lblLabelZ.Size = New System.Drawing.Size(24, 24)
        Me.lblLabelZ.TabIndex = 5
        Me.lblLabelZ.Text = "Z:"
        '
        'lblMagOffsets
        '
        Me.lblMagOffsets.ForeColor = System.Drawing.Color.Black
        Me.lblMagOffsets.Location = New System.Drawing.Point(8, 8)
        Me.lblMagOffsets.Name = "lblMagOffsets"
        Me.lblMagOffsets.Size = New System.Drawing.Size(104, 24)
        Me.lblMagOffsets.TabIndex = 0
        Me.lblMagOffsets.Text = "Offsets"
        '
        'txtX
        '
        Me.txtX.Location = New System.Drawing.Point(56, 32)
        Me.txtX.Name = "txtX"
        Me.txtX.Size = New System.Drawing.Size(72, 22)
        Me.txtX.TabIndex = 2
        Me.txtX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblLabelX
        '
        Me.lblLabelX.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelX.Location = New System.Drawing.Point(32, 32)
        Me.lblLabelX.Name = "lblLabelX"
        Me.lblLabelX.Size = New System.Drawing.Size(24, 24)
        Me.lblLabelX.TabIndex = 1
        Me.lblLabelX.Text = "X:"
        '
        'tabSerial
        '
        Me.tabSerial.BackColor = System.Drawing.SystemColors.Control
        Me.tabSerial.Controls.Add(Me.cboBNRRate)
        Me.tabSerial.Controls.Add(Me.lblBNRRate)
        Me.tabSerial.Controls.Add(Me.panOuterRecord)
        Me.tabSerial.Controls.Add(Me.lblGyroWarning)
        Me.tabSerial.Controls.Add(Me.chkXDRMagX)
        Me.tabSerial.Controls.Add(Me.chkXDRMagZ)
        Me.tabSerial.Controls.Add(Me.chkXDRMagY)
        Me.tabSerial.Controls.Add(Me.chkXDRRoll)
        Me.tabSerial.Controls.Add(Me.chkXDRPitch)
        Me.tabSerial.Controls.Add(Me.lblXDRHas)
        Me.tabSerial.Controls.Add(Me.cboBINRate)
        Me.tabSerial.Controls.Add(Me.lblBINRate)
        Me.tabSerial.Controls.Add(Me.cboXDRRate)
        Me.tabSerial.Controls.Add(Me.lblXDRRate)
        Me.tabSerial.Controls.Add(Me.cboRCDRate)
        Me.tabSerial.Controls.Add(Me.lblRCDRate)
        Me.tabSerial.Controls.Add(Me.cboNCDRate)
        Me.tabSerial.Controls.Add(Me.lblNCDRate)
        Me.tabSerial.Controls.Add(Me.cboHTMRate)
        Me.tabSerial.Controls.Add(Me.lblHTMRate)
        Me.tabSerial.Controls.Add(Me.cboHDTRate)
        Me.tabSerial.Controls.Add(Me.lblHDTRate)
        Me.tabSerial.Controls.Add(Me.cboHDGRate)
        Me.tabSerial.Controls.Add(Me.lblHDGRate)
        Me.tabSerial.Controls.Add(Me.cboCCDRate)
        Me.tabSerial.Controls.Add(Me.lblCCDRate)
        Me.tabSerial.Controls.Add(Me.lblNMEA)
        Me.tabSerial.Controls.Add(Me.lblRS485Multidrop)
        Me.tabSerial.Controls.Add(Me.chkAutoDataRJ12)
        Me.tabSerial.Controls.Add(Me.chkRS485Multidrop)
        Me.tabSerial.Controls.Add(Me.chkAutoDataJ2)
        Me.tabSerial.Controls.Add(Me.lblAutoData)
        Me.tabSerial.Controls.Add(Me.lblJ2)
        Me.tabSerial.Controls.Add(Me.cboBaudJ2)
        Me.tabSerial.Controls.Add(Me.lblRJ12)
        Me.tabSerial.Controls.Add(Me.cboBaudRJ12)
        Me.tabSerial.Controls.Add(Me.lblBaud)
        Me.tabSerial.Location = New System.Drawing.Point(4, 25)
        Me.tabSerial.Name = "tabSerial"
        Me.tabSerial.Size = New System.Drawing.Size(600, 539)
        Me.tabSerial.TabIndex = 3
        Me.tabSerial.Text = "Serial"
        '
        'cboBNRRate
        '
        Me.cboBNRRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBNRRate.FormattingEnabled = True
        Me.cboBNRRate.Location = New System.Drawing.Point(80, 340)
        Me.cboBNRRate.Name = "cboBNRRate"
        Me.cboBNRRate.Size = New System.Drawing.Size(72, 24)
        Me.cboBNRRate.TabIndex = 27
        Me.cboBNRRate.Visible = False
        '
        'lblBNRRate
        '
        Me.lblBNRRate.ForeColor = System.Drawing.Color.Navy
        Me.lblBNRRate.Location = New System.Drawing.Point(24, 340)
        Me.lblBNRRate.Name = "lblBNRRate"
        Me.lblBNRRate.Size = New System.Drawing.Size(56, 24)
        Me.lblBNRRate.TabIndex = 26
        Me.lblBNRRate.Text = "BNR:"
        Me.lblBNRRate.Visible = False
        '
        'panOuterRecord
        '
        Me.panOuterRecord.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panOuterRecord.Controls.Add(Me.btnRecord)
        Me.panOuterRecord.Controls.Add(Me.panRecord)
        Me.panOuterRecord.Controls.Add(Me.lblDisabled)
        Me.panOuterRecord.Location = New System.Drawing.Point(312, 8)
        Me.panOuterRecord.Name = "panOuterRecord"
        Me.panOuterRecord.Size = New System.Drawing.Size(280, 432)
        Me.panOuterRecord.TabIndex = 34
        '
        'btnRecord
        '
        Me.btnRecord.Image = CType(resources.GetObject("btnRecord.Image"), System.Drawing.Image)
        Me.btnRecord.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnRecord.Location = New System.Drawing.Point(24, 336)
        Me.btnRecord.Name = "btnRecord"
        Me.btnRecord.Size = New System.Drawing.Size(232, 57)
        Me.btnRecord.TabIndex = 1
        Me.btnRecord.Text = "Start Record"
        Me.btnRecord.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnRecord.UseVisualStyleBackColor = True
        '
        'panRecord
        '
        Me.panRecord.Controls.Add(Me.panRecBNRHidden)
        Me.panRecord.Controls.Add(Me.txtRecBNRReadings)
        Me.panRecord.Controls.Add(Me.lblRecBNR)
        Me.panRecord.Controls.Add(Me.txtRecBINReadings)
        Me.panRecord.Controls.Add(Me.txtRecXDRReadings)
        Me.panRecord.Controls.Add(Me.txtRecRCDReadings)
        Me.panRecord.Controls.Add(Me.txtRecNCDReadings)
        Me.panRecord.Controls.Add(Me.txtRecHTMReadings)
        Me.panRecord.Controls.Add(Me.txtRecHDTReadings)
        Me.panRecord.Controls.Add(Me.txtRecHDGReadings)
        Me.panRecord.Controls.Add(Me.txtRecCCDReadings)
        Me.panRecord.Controls.Add(Me.panRecBINHidden)
        Me.panRecord.Controls.Add(Me.lblRecBIN)
        Me.panRecord.Controls.Add(Me.panRecXDRHidden)
        Me.panRecord.Controls.Add(Me.lblRecXDR)
        Me.panRecord.Controls.Add(Me.panRecRCDHidden)
        Me.panRecord.Controls.Add(Me.lblRecRCD)
        Me.panRecord.Controls.Add(Me.panRecNCDHidden)
        Me.panRecord.Controls.Add(Me.lblRecNCD)
        Me.panRecord.Controls.Add(Me.panRecHTMHidden)
        Me.panRecord.Controls.Add(Me.lblRecHTM)
        Me.panRecord.Controls.Add(Me.panRecHDTHidden)
        Me.panRecord.Controls.Add(Me.lblRecHDT)
        Me.panRecord.Controls.Add(Me.panRecHDGHidden)
        Me.panRecord.Controls.Add(Me.lblRecHDG)
        Me.panRecord.Controls.Add(Me.panRecCCDHidden)
        Me.panRecord.Controls.Add(Me.lblRecCCD)
        Me.panRecord.Controls.Add(Me.lblRecNo)
        Me.panRecord.Controls.Add(Me.lblRecYes)
        Me.panRecord.Controls.Add(Me.lblReadings)
        Me.panRecord.Controls.Add(Me.lblEnableRecording)
        Me.panRecord.Location = New System.Drawing.Point(8, 0)
        Me.panRecord.Name = "panRecord"
        Me.panRecord.Size = New System.Drawing.Size(272, 320)
        Me.panRecord.TabIndex = 0
        '
        'panRecBNRHidden
        '
        Me.panRecBNRHidden.Controls.Add(Me.optRecBNRNo)
        Me.panRecBNRHidden.Controls.Add(Me.optRecBNRYes)
        Me.panRecBNRHidden.Location = New System.Drawing.Point(64, 288)
        Me.panRecBNRHidden.Name = "panRecBNRHidden"
        Me.panRecBNRHidden.Size = New System.Drawing.Size(80, 24)
        Me.panRecBNRHidden.TabIndex = 26
        Me.panRecBNRHidden.Visible = False
        '
        'optRecBNRNo
        '
        Me.optRecBNRNo.AutoSize = True
        Me.optRecBNRNo.ForeColor = System.Drawing.Color.Navy
        Me.optRecBNRNo.Location = New System.Drawing.Point(56, 4)
        Me.optRecBNRNo.Name = "optRecBNRNo"
        Me.optRecBNRNo.Size = New System.Drawing.Size(17, 16)
        Me.optRecBNRNo.TabIndex = 1
        Me.optRecBNRNo.TabStop = True
        Me.optRecBNRNo.UseVisualStyleBackColor = True
        '
        'optRecBNRYes
        '
        Me.optRecBNRYes.AutoSize = True
        Me.optRecBNRYes.ForeColor = System.Drawing.Color.Navy
        Me.optRecBNRYes.Location = New System.Drawing.Point(10, 4)
        Me.optRecBNRYes.Name = "optRecBNRYes"
        Me.optRecBNRYes.Size = New System.Drawing.Size(17, 16)
        Me.optRecBNRYes.TabIndex = 0
        Me.optRecBNRYes.TabStop = True
        Me.optRecBNRYes.UseVisualStyleBackColor = True
        '
        'txtRecBNRReadings
        '
        Me.txtRecBNRReadings.Location = New System.Drawing.Point(176, 288)
        Me.txtRecBNRReadings.Name = "txtRecBNRReadings"
        Me.txtRecBNRReadings.Size = New System.Drawing.Size(72, 22)
        Me.txtRecBNRReadings.TabIndex = 27
        Me.txtRecBNRReadings.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRecBNRReadings.Visible = False
        '
        'lblRecBNR
        '
        Me.lblRecBNR.ForeColor = System.Drawing.Color.Navy
        Me.lblRecBNR.Location = New System.Drawing.Point(8, 288)
        Me.lblRecBNR.Name = "lblRecBNR"
        Me.lblRecBNR.Size = New System.Drawing.Size(56, 24)
        Me.lblRecBNR.TabIndex = 25
        Me.lblRecBNR.Text = "BNR:"
        Me.lblRecBNR.Visible = False
        '
        'txtRecBINReadings
        '
        Me.txtRecBINReadings.Location = New System.Drawing.Point(176, 288)
        Me.txtRecBINReadings.Name = "txtRecBINReadings"
        Me.txtRecBINReadings.Size = New System.Drawing.Size(72, 22)
        Me.txtRecBINReadings.TabIndex = 27
        Me.txtRecBINReadings.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRecBINReadings.Visible = False
        '
        'txtRecXDRReadings
        '
        Me.txtRecXDRReadings.Location = New System.Drawing.Point(176, 256)
        Me.txtRecXDRReadings.Name = "txtRecXDRReadings"
        Me.txtRecXDRReadings.Size = New System.Drawing.Size(72, 22)
        Me.txtRecXDRReadings.TabIndex = 24
        Me.txtRecXDRReadings.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRecRCDReadings
        '
        Me.txtRecRCDReadings.Location = New System.Drawing.Point(176, 224)
        Me.txtRecRCDReadings.Name = "txtRecRCDReadings"
        Me.txtRecRCDReadings.Size = New System.Drawing.Size(72, 22)
        Me.txtRecRCDReadings.TabIndex = 21
        Me.txtRecRCDReadings.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRecNCDReadings
        '
        Me.txtRecNCDReadings.Location = New System.Drawing.Point(176, 192)
        Me.txtRecNCDReadings.Name = "txtRecNCDReadings"
        Me.txtRecNCDReadings.Size = New System.Drawing.Size(72, 22)
        Me.txtRecNCDReadings.TabIndex = 18
        Me.txtRecNCDReadings.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRecHTMReadings
        '
        Me.txtRecHTMReadings.Location = New System.Drawing.Point(176, 160)
        Me.txtRecHTMReadings.Name = "txtRecHTMReadings"
        Me.txtRecHTMReadings.Size = New System.Drawing.Size(72, 22)
        Me.txtRecHTMReadings.TabIndex = 15
        Me.txtRecHTMReadings.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRecHDTReadings
        '
        Me.txtRecHDTReadings.Location = New System.Drawing.Point(176, 128)
        Me.txtRecHDTReadings.Name = "txtRecHDTReadings"
        Me.txtRecHDTReadings.Size = New System.Drawing.Size(72, 22)
        Me.txtRecHDTReadings.TabIndex = 12
        Me.txtRecHDTReadings.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRecHDGReadings
        '
        Me.txtRecHDGReadings.Location = New System.Drawing.Point(176, 96)
        Me.txtRecHDGReadings.Name = "txtRecHDGReadings"
        Me.txtRecHDGReadings.Size = New System.Drawing.Size(72, 22)
        Me.txtRecHDGReadings.TabIndex = 9
        Me.txtRecHDGReadings.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRecCCDReadings
        '
        Me.txtRecCCDReadings.Location = New System.Drawing.Point(176, 64)
        Me.txtRecCCDReadings.Name = "txtRecCCDReadings"
        Me.txtRecCCDReadings.Size = New System.Drawing.Size(72, 22)
        Me.txtRecCCDReadings.TabIndex = 6
        Me.txtRecCCDReadings.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'panRecBINHidden
        '
        Me.panRecBINHidden.Controls.Add(Me.optRecBINNo)
        Me.panRecBINHidden.Controls.Add(Me.optRecBINYes)
        Me.panRecBINHidden.Location = New System.Drawing.Point(64, 288)
        Me.panRecBINHidden.Name = "panRecBINHidden"
        Me.panRecBINHidden.Size = New System.Drawing.Size(80, 24)
        Me.panRecBINHidden.TabIndex = 26
        Me.panRecBINHidden.Visible = False
        '
        'optRecBINNo
        '
        Me.optRecBINNo.AutoSize = True
        Me.optRecBINNo.ForeColor = System.Drawing.Color.Navy
        Me.optRecBINNo.Location = New System.Drawing.Point(56, 4)
        Me.optRecBINNo.Name = "optRecBINNo"
        Me.optRecBINNo.Size = New System.Drawing.Size(17, 16)
        Me.optRecBINNo.TabIndex = 1
        Me.optRecBINNo.TabStop = True
        Me.optRecBINNo.UseVisualStyleBackColor = True
        '
        'optRecBINYes
        '
        Me.optRecBINYes.AutoSize = True
        Me.optRecBINYes.ForeColor = System.Drawing.Color.Navy
        Me.optRecBINYes.Location = New System.Drawing.Point(10, 4)
        Me.optRecBINYes.Name = "optRecBINYes"
        Me.optRecBINYes.Size = New System.Drawing.Size(17, 16)
        Me.optRecBINYes.TabIndex = 0
        Me.optRecBINYes.TabStop = True
        Me.optRecBINYes.UseVisualStyleBackColor = True
        '
        'lblRecBIN
        '
        Me.lblRecBIN.ForeColor = System.Drawing.Color.Navy
        Me.lblRecBIN.Location = New System.Drawing.Point(8, 288)
        Me.lblRecBIN.Name = "lblRecBIN"
        Me.lblRecBIN.Size = New System.Drawing.Size(56, 24)
        Me.lblRecBIN.TabIndex = 25
        Me.lblRecBIN.Text = "BIN:"
        Me.lblRecBIN.Visible = False
        '
        'panRecXDRHidden
        '
        Me.panRecXDRHidden.Controls.Add(Me.optRecXDRNo)
        Me.panRecXDRHidden.Controls.Add(Me.optRecXDRYes)
        Me.panRecXDRHidden.Location = New System.Drawing.Point(64, 256)
        Me.panRecXDRHidden.Name = "panRecXDRHidden"
        Me.panRecXDRHidden.Size = New System.Drawing.Size(80, 24)
        Me.panRecXDRHidden.TabIndex = 23
        '
        'optRecXDRNo
        '
        Me.optRecXDRNo.AutoSize = True
        Me.optRecXDRNo.ForeColor = System.Drawing.Color.Navy
        Me.optRecXDRNo.Location = New System.Drawing.Point(56, 4)
        Me.optRecXDRNo.Name = "optRecXDRNo"
        Me.optRecXDRNo.Size = New System.Drawing.Size(17, 16)
        Me.optRecXDRNo.TabIndex = 1
        Me.optRecXDRNo.TabStop = True
        Me.optRecXDRNo.UseVisualStyleBackColor = True
        '
        'optRecXDRYes
        '
        Me.optRecXDRYes.AutoSize = True
        Me.optRecXDRYes.ForeColor = System.Drawing.Color.Navy
        Me.optRecXDRYes.Location = New System.Drawing.Point(10, 4)
        Me.optRecXDRYes.Name = "optRecXDRYes"
        Me.optRecXDRYes.Size = New System.Drawing.Size(17, 16)
        Me.optRecXDRYes.TabIndex = 0
        Me.optRecXDRYes.TabStop = True
        Me.optRecXDRYes.UseVisualStyleBackColor = True
        '
        'lblRecXDR
        '
        Me.lblRecXDR.ForeColor = System.Drawing.Color.Navy
        Me.lblRecXDR.Location = New System.Drawing.Point(8, 256)
        Me.lblRecXDR.Name = "lblRecXDR"
        Me.lblRecXDR.Size = New System.Drawing.Size(56, 24)
        Me.lblRecXDR.TabIndex = 22
        Me.lblRecXDR.Text = "XDR:"
        '
        'panRecRCDHidden
        '
        Me.panRecRCDHidden.Controls.Add(Me.optRecRCDNo)
        Me.panRecRCDHidden.Controls.Add(Me.optRecRCDYes)
        Me.panRecRCDHidden.Location = New System.Drawing.Point(64, 224)
        Me.panRecRCDHidden.Name = "panRecRCDHidden"
        Me.panRecRCDHidden.Size = New System.Drawing.Size(80, 24)
        Me.panRecRCDHidden.TabIndex = 20
        '
        'optRecRCDNo
        '
        Me.optRecRCDNo.AutoSize = True
        Me.optRecRCDNo.ForeColor = System.Drawing.Color.Navy
        Me.optRecRCDNo.Location = New System.Drawing.Point(56, 4)
        Me.optRecRCDNo.Name = "optRecRCDNo"
        Me.optRecRCDNo.Size = New System.Drawing.Size(17, 16)
        Me.optRecRCDNo.TabIndex = 1
        Me.optRecRCDNo.TabStop = True
        Me.optRecRCDNo.UseVisualStyleBackColor = True
        '
        'optRecRCDYes
        '
        Me.optRecRCDYes.AutoSize = True
        Me.optRecRCDYes.ForeColor = System.Drawing.Color.Navy
        Me.optRecRCDYes.Location = New System.Drawing.Point(10, 4)
        Me.optRecRCDYes.Name = "optRecRCDYes"
        Me.optRecRCDYes.Size = New System.Drawing.Size(17, 16)
        Me.optRecRCDYes.TabIndex = 0
        Me.optRecRCDYes.TabStop = True
        Me.optRecRCDYes.UseVisualStyleBackColor = True
        '
        'lblRecRCD
        '
        Me.lblRecRCD.ForeColor = System.Drawing.Color.Navy
        Me.lblRecRCD.Location = New System.Drawing.Point(8, 224)
        Me.lblRecRCD.Name = "lblRecRCD"
        Me.lblRecRCD.Size = New System.Drawing.Size(56, 24)
        Me.lblRecRCD.TabIndex = 19
        Me.lblRecRCD.Text = "RCD:"
        '
        'panRecNCDHidden
        '
        Me.panRecNCDHidden.Controls.Add(Me.optRecNCDNo)
        Me.panRecNCDHidden.Controls.Add(Me.optRecNCDYes)
        Me.panRecNCDHidden.Location = New System.Drawing.Point(64, 192)
        Me.panRecNCDHidden.Name = "panRecNCDHidden"
        Me.panRecNCDHidden.Size = New System.Drawing.Size(80, 24)
        Me.panRecNCDHidden.TabIndex = 17
        '
        'optRecNCDNo
        '
        Me.optRecNCDNo.AutoSize = True
        Me.optRecNCDNo.ForeColor = System.Drawing.Color.Navy
        Me.optRecNCDNo.Location = New System.Drawing.Point(56, 4)
        Me.optRecNCDNo.Name = "optRecNCDNo"
        Me.optRecNCDNo.Size = New System.Drawing.Size(17, 16)
        Me.optRecNCDNo.TabIndex = 1
        Me.optRecNCDNo.TabStop = True
        Me.optRecNCDNo.UseVisualStyleBackColor = True
        '
        'optRecNCDYes
        '
        Me.optRecNCDYes.AutoSize = True
        Me.optRecNCDYes.ForeColor = System.Drawing.Color.Navy
        Me.optRecNCDYes.Location = New System.Drawing.Point(10, 4)
        Me.optRecNCDYes.Name = "optRecNCDYes"
        Me.optRecNCDYes.Size = New System.Drawing.Size(17, 16)
        Me.optRecNCDYes.TabIndex = 0
        Me.optRecNCDYes.TabStop = True
        Me.optRecNCDYes.UseVisualStyleBackColor = True
        '
        'lblRecNCD
        '
        Me.lblRecNCD.ForeColor = System.Drawing.Color.Navy
        Me.lblRecNCD.Location = New System.Drawing.Point(8, 192)
        Me.lblRecNCD.Name = "lblRecNCD"
        Me.lblRecNCD.Size = New System.Drawing.Size(56, 24)
        Me.lblRecNCD.TabIndex = 16
        Me.lblRecNCD.Text = "NCD:"
        '
        'panRecHTMHidden
        '
        Me.panRecHTMHidden.Controls.Add(Me.optRecHTMNo)
        Me.panRecHTMHidden.Controls.Add(Me.optRecHTMYes)
        Me.panRecHTMHidden.Location = New System.Drawing.Point(64, 160)
        Me.panRecHTMHidden.Name = "panRecHTMHidden"
        Me.panRecHTMHidden.Size = New System.Drawing.Size(80, 24)
        Me.panRecHTMHidden.TabIndex = 14
        '
        'optRecHTMNo
        '
        Me.optRecHTMNo.AutoSize = True
        Me.optRecHTMNo.ForeColor = System.Drawing.Color.Navy
        Me.optRecHTMNo.Location = New System.Drawing.Point(56, 4)
        Me.optRecHTMNo.Name = "optRecHTMNo"
        Me.optRecHTMNo.Size = New System.Drawing.Size(17, 16)
        Me.optRecHTMNo.TabIndex = 1
        Me.optRecHTMNo.TabStop = True
        Me.optRecHTMNo.UseVisualStyleBackColor = True
        '
        'optRecHTMYes
        '
        Me.optRecHTMYes.AutoSize = True
        Me.optRecHTMYes.ForeColor = System.Drawing.Color.Navy
        Me.optRecHTMYes.Location = New System.Drawing.Point(10, 4)
        Me.optRecHTMYes.Name = "optRecHTMYes"
        Me.optRecHTMYes.Size = New System.Drawing.Size(17, 16)
        Me.optRecHTMYes.TabIndex = 0
        Me.optRecHTMYes.TabStop = True
        Me.optRecHTMYes.UseVisualStyleBackColor = True
        '
        'lblRecHTM
        '
        Me.lblRecHTM.ForeColor = System.Drawing.Color.Navy
        Me.lblRecHTM.Location = New System.Drawing.Point(8, 160)
        Me.lblRecHTM.Name = "lblRecHTM"
        Me.lblRecHTM.Size = New System.Drawing.Size(56, 24)
        Me.lblRecHTM.TabIndex = 13
        Me.lblRecHTM.Text = "HTM:"
        '
        'panRecHDTHidden
        '
        Me.panRecHDTHidden.Controls.Add(Me.optRecHDTNo)
        Me.panRecHDTHidden.Controls.Add(Me.optRecHDTYes)
        Me.panRecHDTHidden.Location = New System.Drawing.Point(64, 128)
        Me.panRecHDTHidden.Name = "panRecHDTHidden"
        Me.panRecHDTHidden.Size = New System.Drawing.Size(80, 24)
        Me.panRecHDTHidden.TabIndex = 11
        '
        'optRecHDTNo
        '
        Me.optRecHDTNo.AutoSize = True
        Me.optRecHDTNo.ForeColor = System.Drawing.Color.Navy
        Me.optRecHDTNo.Location = New System.Drawing.Point(56, 4)
        Me.optRecHDTNo.Name = "optRecHDTNo"
        Me.optRecHDTNo.Size = New System.Drawing.Size(17, 16)
        Me.optRecHDTNo.TabIndex = 1
        Me.optRecHDTNo.TabStop = True
        Me.optRecHDTNo.UseVisualStyleBackColor = True
        '
        'optRecHDTYes
        '
        Me.optRecHDTYes.AutoSize = True
        Me.optRecHDTYes.ForeColor = System.Drawing.Color.Navy
        Me.optRecHDTYes.Location = New System.Drawing.Point(10, 4)
        Me.optRecHDTYes.Name = "optRecHDTYes"
        Me.optRecHDTYes.Size = New System.Drawing.Size(17, 16)
        Me.optRecHDTYes.TabIndex = 0
        Me.optRecHDTYes.TabStop = True
        Me.optRecHDTYes.UseVisualStyleBackColor = True
        '
        'lblRecHDT
        '
        Me.lblRecHDT.ForeColor = System.Drawing.Color.Navy
        Me.lblRecHDT.Location = New System.Drawing.Point(8, 128)
        Me.lblRecHDT.Name = "lblRecHDT"
        Me.lblRecHDT.Size = New System.Drawing.Size(56, 24)
        Me.lblRecHDT.TabIndex = 10
        Me.lblRecHDT.Text = "HDT:"
        '
        'panRecHDGHidden
        '
        Me.panRecHDGHidden.Controls.Add(Me.optRecHDGNo)
        Me.panRecHDGHidden.Controls.Add(Me.optRecHDGYes)
        Me.panRecHDGHidden.Location = New System.Drawing.Point(64, 96)
        Me.panRecHDGHidden.Name = "panRecHDGHidden"
        Me.panRecHDGHidden.Size = New System.Drawing.Size(80, 24)
        Me.panRecHDGHidden.TabIndex = 8
        '
        'optRecHDGNo
        '
        Me.optRecHDGNo.AutoSize = True
        Me.optRecHDGNo.ForeColor = System.Drawing.Color.Navy
        Me.optRecHDGNo.Location = New System.Drawing.Point(56, 4)
        Me.optRecHDGNo.Name = "optRecHDGNo"
        Me.optRecHDGNo.Size = New System.Drawing.Size(17, 16)
        Me.optRecHDGNo.TabIndex = 1
        Me.optRecHDGNo.TabStop = True
        Me.optRecHDGNo.UseVisualStyleBackColor = True
        '
        'optRecHDGYes
        '
        Me.optRecHDGYes.AutoSize = True
        Me.optRecHDGYes.ForeColor = System.Drawing.Color.Navy
        Me.optRecHDGYes.Location = New System.Drawing.Point(10, 4)
        Me.optRecHDGYes.Name = "optRecHDGYes"
        Me.optRecHDGYes.Size = New System.Drawing.Size(17, 16)
        Me.optRecHDGYes.TabIndex = 0
        Me.optRecHDGYes.TabStop = True
        Me.optRecHDGYes.UseVisualStyleBackColor = True
        '
        'lblRecHDG
        '
        Me.lblRecHDG.ForeColor = System.Drawing.Color.Navy
        Me.lblRecHDG.Location = New System.Drawing.Point(8, 96)
        Me.lblRecHDG.Name = "lblRecHDG"
        Me.lblRecHDG.Size = New System.Drawing.Size(56, 24)
        Me.lblRecHDG.TabIndex = 7
        Me.lblRecHDG.Text = "HDG:"
        '
        'panRecCCDHidden
        '
        Me.panRecCCDHidden.Controls.Add(Me.optRecCCDNo)
        Me.panRecCCDHidden.Controls.Add(Me.optRecCCDYes)
        Me.panRecCCDHidden.Location = New System.Drawing.Point(64, 64)
        Me.panRecCCDHidden.Name = "panRecCCDHidden"
        Me.panRecCCDHidden.Size = New System.Drawing.Size(80, 24)
        Me.panRecCCDHidden.TabIndex = 5
        '
        'optRecCCDNo
        '
        Me.optRecCCDNo.AutoSize = True
        Me.optRecCCDNo.ForeColor = System.Drawing.Color.Navy
        Me.optRecCCDNo.Location = New System.Drawing.Point(56, 4)
        Me.optRecCCDNo.Name = "optRecCCDNo"
        Me.optRecCCDNo.Size = New System.Drawing.Size(17, 16)
        Me.optRecCCDNo.TabIndex = 1
        Me.optRecCCDNo.TabStop = True
        Me.optRecCCDNo.UseVisualStyleBackColor = True
        '
        'optRecCCDYes
        '
        Me.optRecCCDYes.AutoSize = True
        Me.optRecCCDYes.ForeColor = System.Drawing.Color.Navy
        Me.optRecCCDYes.Location = New System.Drawing.Point(10, 4)
        Me.optRecCCDYes.Name = "optRecCCDYes"
        Me.optRecCCDYes.Size = New System.Drawing.Size(17, 16)
        Me.optRecCCDYes.TabIndex = 0
        Me.optRecCCDYes.TabStop = True
        Me.optRecCCDYes.UseVisualStyleBackColor = True
        '
        'lblRecCCD
        '
        Me.lblRecCCD.ForeColor = System.Drawing.Color.Navy
        Me.lblRecCCD.Location = New System.Drawing.Point(8, 64)
        Me.lblRecCCD.Name = "lblRecCCD"
        Me.lblRecCCD.Size = New System.Drawing.Size(56, 24)
        Me.lblRecCCD.TabIndex = 4
        Me.lblRecCCD.Text = "CCD:"
        '
        'lblRecNo
        '
        Me.lblRecNo.ForeColor = System.Drawing.Color.Navy
        Me.lblRecNo.Location = New System.Drawing.Point(112, 40)
        Me.lblRecNo.Name = "lblRecNo"
        Me.lblRecNo.Size = New System.Drawing.Size(40, 24)
        Me.lblRecNo.TabIndex = 3
        Me.lblRecNo.Text = "No"
        '
        'lblRecYes
        '
        Me.lblRecYes.ForeColor = System.Drawing.Color.Navy
        Me.lblRecYes.Location = New System.Drawing.Point(64, 40)
        Me.lblRecYes.Name = "lblRecYes"
        Me.lblRecYes.Size = New System.Drawing.Size(40, 24)
        Me.lblRecYes.TabIndex = 2
        Me.lblRecYes.Text = "Yes"
        '
        'lblReadings
        '
        Me.lblReadings.ForeColor = System.Drawing.Color.Black
        Me.lblReadings.Location = New System.Drawing.Point(168, 8)
        Me.lblReadings.Name = "lblReadings"
        Me.lblReadings.Size = New System.Drawing.Size(96, 56)
        Me.lblReadings.TabIndex = 1
        Me.lblReadings.Text = "Number of Sentences to Record"
        Me.lblReadings.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblEnableRecording
        '
        Me.lblEnableRecording.ForeColor = System.Drawing.Color.Black
        Me.lblEnableRecording.Location = New System.Drawing.Point(72, 16)
        Me.lblEnableRecording.Name = "lblEnableRecording"
        Me.lblEnableRecording.Size = New System.Drawing.Size(72, 24)
        Me.lblEnableRecording.TabIndex = 0
        Me.lblEnableRecording.Text = "Record"
        '
        'lblDisabled
        '
        Me.lblDisabled.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDisabled.Location = New System.Drawing.Point(32, 396)
        Me.lblDisabled.Name = "lblDisabled"
        Me.lblDisabled.Size = New System.Drawing.Size(224, 24)
        Me.lblDisabled.TabIndex = 2
        Me.lblDisabled.Text = "...Disabled while recording..."
        Me.lblDisabled.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblDisabled.Visible = False
        '
        'lblGyroWarning
        '
        Me.lblGyroWarning.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblGyroWarning.Location = New System.Drawing.Point(160, 144)
        Me.lblGyroWarning.Name = "lblGyroWarning"
        Me.lblGyroWarning.Size = New System.Drawing.Size(128, 184)
        Me.lblGyroWarning.TabIndex = 13
        Me.lblGyroWarning.Text = "Auto data must be enabled for at least one port (RJ12 or J2) for data to be trans" & _
            "mitted from the compass."
        Me.lblGyroWarning.Visible = False
        '
        'chkXDRMagX
        '
        Me.chkXDRMagX.AutoSize = True
        Me.chkXDRMagX.ForeColor = System.Drawing.Color.Navy
        Me.chkXDRMagX.Location = New System.Drawing.Point(88, 424)
        Me.chkXDRMagX.Name = "chkXDRMagX"
        Me.chkXDRMagX.Size = New System.Drawing.Size(66, 21)
        Me.chkXDRMagX.TabIndex = 31
        Me.chkXDRMagX.Text = "MagX"
        Me.chkXDRMagX.UseVisualStyleBackColor = True
        '
        'chkXDRMagZ
        '
        Me.chkXDRMagZ.AutoSize = True
        Me.chkXDRMagZ.ForeColor = System.Drawing.Color.Navy
        Me.chkXDRMagZ.Location = New System.Drawing.Point(232, 424)
        Me.chkXDRMagZ.Name = "chkXDRMagZ"
        Me.chkXDRMagZ.Size = New System.Drawing.Size(66, 21)
        Me.chkXDRMagZ.TabIndex = 33
        Me.chkXDRMagZ.Text = "MagZ"
        Me.chkXDRMagZ.UseVisualStyleBackColor = True
        '
        'chkXDRMagY
        '
        Me.chkXDRMagY.AutoSize = True
        Me.chkXDRMagY.ForeColor = System.Drawing.Color.Navy
        Me.chkXDRMagY.Location = New System.Drawing.Point(160, 424)
        Me.chkXDRMagY.Name = "chkXDRMagY"
        Me.chkXDRMagY.Size = New System.Drawing.Size(66, 21)
        Me.chkXDRMagY.TabIndex = 32
        Me.chkXDRMagY.Text = "MagY"
        Me.chkXDRMagY.UseVisualStyleBackColor = True
        '
        'chkXDRRoll
        '
        Me.chkXDRRoll.AutoSize = True
        Me.chkXDRRoll.ForeColor = System.Drawing.Color.Navy
        Me.chkXDRRoll.Location = New System.Drawing.Point(232, 400)
        Me.chkXDRRoll.Name = "chkXDRRoll"
        Me.chkXDRRoll.Size = New System.Drawing.Size(54, 21)
        Me.chkXDRRoll.TabIndex = 30
        Me.chkXDRRoll.Text = "Roll"
        Me.chkXDRRoll.UseVisualStyleBackColor = True
        '
        'chkXDRPitch
        '
        Me.chkXDRPitch.AutoSize = True
        Me.chkXDRPitch.ForeColor = System.Drawing.Color.Navy
        Me.chkXDRPitch.Location = New System.Drawing.Point(160, 400)
        Me.chkXDRPitch.Name = "chkXDRPitch"
        Me.chkXDRPitch.Size = New System.Drawing.Size(61, 21)
        Me.chkXDRPitch.TabIndex = 29
        Me.chkXDRPitch.Text = "Pitch"
        Me.chkXDRPitch.UseVisualStyleBackColor = True
        '
        'lblXDRHas
        '
        Me.lblXDRHas.ForeColor = System.Drawing.Color.Black
        Me.lblXDRHas.Location = New System.Drawing.Point(8, 400)
        Me.lblXDRHas.Name = "lblXDRHas"
        Me.lblXDRHas.Size = New System.Drawing.Size(152, 24)
        Me.lblXDRHas.TabIndex = 28
        Me.lblXDRHas.Text = "XDR Sentences have:"
        '
        'cboBINRate
        '
        Me.cboBINRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBINRate.FormattingEnabled = True
        Me.cboBINRate.Location = New System.Drawing.Point(80, 340)
        Me.cboBINRate.Name = "cboBINRate"
        Me.cboBINRate.Size = New System.Drawing.Size(72, 24)
        Me.cboBINRate.TabIndex = 27
        Me.cboBINRate.Visible = False
        '
        'lblBINRate
        '
        Me.lblBINRate.ForeColor = System.Drawing.Color.Navy
        Me.lblBINRate.Location = New System.Drawing.Point(24, 340)
        Me.lblBINRate.Name = "lblBINRate"
        Me.lblBINRate.Size = New System.Drawing.Size(56, 24)
        Me.lblBINRate.TabIndex = 26
        Me.lblBINRate.Text = "BIN:"
        Me.lblBINRate.Visible = False
        '
        'cboXDRRate
        '
        Me.cboXDRRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboXDRRate.FormattingEnabled = True
        Me.cboXDRRate.Location = New System.Drawing.Point(80, 312)
        Me.cboXDRRate.Name = "cboXDRRate"
        Me.cboXDRRate.Size = New System.Drawing.Size(72, 24)
        Me.cboXDRRate.TabIndex = 25
        '
        'lblXDRRate
        '
        Me.lblXDRRate.ForeColor = System.Drawing.Color.Navy
        Me.lblXDRRate.Location = New System.Drawing.Point(24, 312)
        Me.lblXDRRate.Name = "lblXDRRate"
        Me.lblXDRRate.Size = New System.Drawing.Size(56, 24)
        Me.lblXDRRate.TabIndex = 24
        Me.lblXDRRate.Text = "XDR:"
        '
        'cboRCDRate
        '
        Me.cboRCDRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRCDRate.FormattingEnabled = True
        Me.cboRCDRate.Location = New System.Drawing.Point(80, 284)
        Me.cboRCDRate.Name = "cboRCDRate"
        Me.cboRCDRate.Size = New System.Drawing.Size(72, 24)
        Me.cboRCDRate.TabIndex = 23
        '
        'lblRCDRate
        '
        Me.lblRCDRate.ForeColor = System.Drawing.Color.Navy
        Me.lblRCDRate.Location = New System.Drawing.Point(24, 284)
        Me.lblRCDRate.Name = "lblRCDRate"
        Me.lblRCDRate.Size = New System.Drawing.Size(56, 24)
        Me.lblRCDRate.TabIndex = 22
        Me.lblRCDRate.Text = "RCD:"
        '
        'cboNCDRate
        '
        Me.cboNCDRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNCDRate.FormattingEnabled = True
        Me.cboNCDRate.Location = New System.Drawing.Point(80, 256)
        Me.cboNCDRate.Name = "cboNCDRate"
        Me.cboNCDRate.Size = New System.Drawing.Size(72, 24)
        Me.cboNCDRate.TabIndex = 21
        '
        'lblNCDRate
        '
        Me.lblNCDRate.ForeColor = System.Drawing.Color.Navy
        Me.lblNCDRate.Location = New System.Drawing.Point(24, 256)
        Me.lblNCDRate.Name = "lblNCDRate"
        Me.lblNCDRate.Size = New System.Drawing.Size(56, 24)
        Me.lblNCDRate.TabIndex = 20
        Me.lblNCDRate.Text = "NCD:"
        '
        'cboHTMRate
        '
        Me.cboHTMRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHTMRate.FormattingEnabled = True
        Me.cboHTMRate.Location = New System.Drawing.Point(80, 228)
        Me.cboHTMRate.Name = "cboHTMRate"
        Me.cboHTMRate.Size = New System.Drawing.Size(72, 24)
        Me.cboHTMRate.TabIndex = 19
        '
        'lblHTMRate
        '
        Me.lblHTMRate.ForeColor = System.Drawing.Color.Navy
        Me.lblHTMRate.Location = New System.Drawing.Point(24, 228)
        Me.lblHTMRate.Name = "lblHTMRate"
        Me.lblHTMRate.Size = New System.Drawing.Size(56, 24)
        Me.lblHTMRate.TabIndex = 18
        Me.lblHTMRate.Text = "HTM:"
        '
        'cboHDTRate
        '
        Me.cboHDTRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHDTRate.FormattingEnabled = True
        Me.cboHDTRate.Location = New System.Drawing.Point(80, 200)
        Me.cboHDTRate.Name = "cboHDTRate"
        Me.cboHDTRate.Size = New System.Drawing.Size(72, 24)
        Me.cboHDTRate.TabIndex = 17
        '
        'lblHDTRate
        '
        Me.lblHDTRate.ForeColor = System.Drawing.Color.Navy
        Me.lblHDTRate.Location = New System.Drawing.Point(24, 200)
        Me.lblHDTRate.Name = "lblHDTRate"
        Me.lblHDTRate.Size = New System.Drawing.Size(56, 24)
        Me.lblHDTRate.TabIndex = 16
        Me.lblHDTRate.Text = "HDT:"
        '
        'cboHDGRate
        '
        Me.cboHDGRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHDGRate.FormattingEnabled = True
        Me.cboHDGRate.Location = New System.Drawing.Point(80, 172)
        Me.cboHDGRate.Name = "cboHDGRate"
        Me.cboHDGRate.Size = New System.Drawing.Size(72, 24)
        Me.cboHDGRate.TabIndex = 15
        '
        'lblHDGRate
        '
        Me.lblHDGRate.ForeColor = System.Drawing.Color.Navy
        Me.lblHDGRate.Location = New System.Drawing.Point(24, 172)
        Me.lblHDGRate.Name = "lblHDGRate"
        Me.lblHDGRate.Size = New System.Drawing.Size(56, 24)
        Me.lblHDGRate.TabIndex = 14
        Me.lblHDGRate.Text = "HDG:"
        '
        'cboCCDRate
        '
        Me.cboCCDRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCCDRate.FormattingEnabled = True
        Me.cboCCDRate.Location = New System.Drawing.Point(80, 144)
        Me.cboCCDRate.Name = "cboCCDRate"
        Me.cboCCDRate.Size = New System.Drawing.Size(72, 24)
        Me.cboCCDRate.TabIndex = 12
        '
        'lblCCDRate
        '
        Me.lblCCDRate.ForeColor = System.Drawing.Color.Navy
        Me.lblCCDRate.Location = New System.Drawing.Point(24, 144)
        Me.lblCCDRate.Name = "lblCCDRate"
        Me.lblCCDRate.Size = New System.Drawing.Size(56, 24)
        Me.lblCCDRate.TabIndex = 11
        Me.lblCCDRate.Text = "CCD:"
        '
        'lblNMEA
        '
        Me.lblNMEA.ForeColor = System.Drawing.Color.Black
        Me.lblNMEA.Location = New System.Drawing.Point(8, 120)
        Me.lblNMEA.Name = "lblNMEA"
        Me.lblNMEA.Size = New System.Drawing.Size(264, 24)
        Me.lblNMEA.TabIndex = 10
        Me.lblNMEA.Text = "NMEA Out (sentences per minutes):"
        '
        'lblRS485Multidrop
        '
        Me.lblRS485Multidrop.ForeColor = System.Drawing.Color.Navy
        Me.lblRS485Multidrop.Location = New System.Drawing.Point(8, 88)
        Me.lblRS485Multidrop.Name = "lblRS485Multidrop"
        Me.lblRS485Multidrop.Size = New System.Drawing.Size(160, 24)
        Me.lblRS485Multidrop.TabIndex = 8
        Me.lblRS485Multidrop.Text = "RS485 Multidrop Mode:"
        Me.lblRS485Multidrop.Visible = False
        '
        'chkAutoDataRJ12
        '
        Me.chkAutoDataRJ12.AutoSize = True
        Me.chkAutoDataRJ12.ForeColor = System.Drawing.Color.Navy
        Me.chkAutoDataRJ12.Location = New System.Drawing.Point(152, 60)
        Me.chkAutoDataRJ12.Name = "chkAutoDataRJ12"
        Me.chkAutoDataRJ12.Size = New System.Drawing.Size(18, 17)
        Me.chkAutoDataRJ12.TabIndex = 6
        Me.chkAutoDataRJ12.UseVisualStyleBackColor = True
        Me.chkAutoDataRJ12.Visible = False
        '
        'chkRS485Multidrop
        '
        Me.chkRS485Multidrop.AutoSize = True
        Me.chkRS485Multidrop.Location = New System.Drawing.Point(224, 92)
        Me.chkRS485Multidrop.Name = "chkRS485Multidrop"
        Me.chkRS485Multidrop.Size = New System.Drawing.Size(18, 17)
        Me.chkRS485Multidrop.TabIndex = 9
        Me.chkRS485Multidrop.UseVisualStyleBackColor = True
        Me.chkRS485Multidrop.Visible = False
        '
        'chkAutoDataJ2
        '
        Me.chkAutoDataJ2.AutoSize = True
        Me.chkAutoDataJ2.ForeColor = System.Drawing.Color.Navy
        Me.chkAutoDataJ2.Location = New System.Drawing.Point(224, 60)
        Me.chkAutoDataJ2.Name = "chkAutoDataJ2"
        Me.chkAutoDataJ2.Size = New System.Drawing.Size(18, 17)
        Me.chkAutoDataJ2.TabIndex = 7
        Me.chkAutoDataJ2.UseVisualStyleBackColor = True
        Me.chkAutoDataJ2.Visible = False
        '
        'lblAutoData
        '
        Me.lblAutoData.ForeColor = System.Drawing.Color.Navy
        Me.lblAutoData.Location = New System.Drawing.Point(8, 56)
        Me.lblAutoData.Name = "lblAutoData"
        Me.lblAutoData.Size = New System.Drawing.Size(128, 24)
        Me.lblAutoData.TabIndex = 5
        Me.lblAutoData.Text = "Enable auto data:"
        Me.lblAutoData.Visible = False
        '
        'lblJ2
        '
        Me.lblJ2.ForeColor = System.Drawing.Color.Black
        Me.lblJ2.Location = New System.Drawing.Point(200, 8)
        Me.lblJ2.Name = "lblJ2"
        Me.lblJ2.Size = New System.Drawing.Size(72, 16)
        Me.lblJ2.TabIndex = 3
        Me.lblJ2.Text = "J2"
        Me.lblJ2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblJ2.Visible = False
        '
        'cboBaudJ2
        '
        Me.cboBaudJ2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBaudJ2.FormattingEnabled = True
        Me.cboBaudJ2.Location = New System.Drawing.Point(200, 24)
        Me.cboBaudJ2.Name = "cboBaudJ2"
        Me.cboBaudJ2.Size = New System.Drawing.Size(72, 24)
        Me.cboBaudJ2.TabIndex = 4
        Me.cboBaudJ2.Visible = False
        '
        'lblRJ12
        '
        Me.lblRJ12.ForeColor = System.Drawing.Color.Black
        Me.lblRJ12.Location = New System.Drawing.Point(120, 8)
        Me.lblRJ12.Name = "lblRJ12"
        Me.lblRJ12.Size = New System.Drawing.Size(72, 16)
        Me.lblRJ12.TabIndex = 1
        Me.lblRJ12.Text = "RJ12"
        Me.lblRJ12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblRJ12.Visible = False
        '
        'cboBaudRJ12
        '
        Me.cboBaudRJ12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBaudRJ12.FormattingEnabled = True
        Me.cboBaudRJ12.Location = New System.Drawing.Point(120, 24)
        Me.cboBaudRJ12.Name = "cboBaudRJ12"
        Me.cboBaudRJ12.Size = New System.Drawing.Size(72, 24)
        Me.cboBaudRJ12.TabIndex = 2
        Me.cboBaudRJ12.Visible = False
        '
        'lblBaud
        '
        Me.lblBaud.ForeColor = System.Drawing.Color.Navy
        Me.lblBaud.Location = New System.Drawing.Point(8, 24)
        Me.lblBaud.Name = "lblBaud"
        Me.lblBaud.Size = New System.Drawing.Size(88, 24)
        Me.lblBaud.TabIndex = 0
        Me.lblBaud.Text = "Baud Rate:"
        Me.lblBaud.Visible = False
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(520, 584)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(97, 32)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "&Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Enabled = False
        Me.btnApply.Location = New System.Drawing.Point(416, 584)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(97, 32)
        Me.btnApply.TabIndex = 1
        Me.btnApply.Text = "&Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'timDelayLoad
        '
        Me.timDelayLoad.Interval = 20
        '
        'timDelaySwitch
        '
        Me.timDelaySwitch.Interval = 20
        '
        'HelpProvider
        '
        Me.HelpProvider.HelpNamespace = ""
        '
        'panHidden
        '
        Me.panHidden.BackgroundImage = CType(resources.GetObject("panHidden.BackgroundImage"), System.Drawing.Image)
        Me.panHidden.Controls.Add(Me.btnApply)
        Me.panHidden.Controls.Add(Me.btnClose)
        Me.panHidden.Controls.Add(Me.TabSettings)
        Me.panHidden.Location = New System.Drawing.Point(0, 0)
        Me.panHidden.Name = "panHidden"
        Me.panHidden.Size = New System.Drawing.Size(624, 640)
        Me.panHidden.TabIndex = 0
        '
        'NetResize
        '
        Me.NetResize.AutoSaveLayout = True
        Me.NetResize.DPIAutoResize = False
        Me.NetResize.ParentControl = Me
        '
        'frmSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(626, 641)
        Me.Controls.Add(Me.panHidden)
        Me.DoubleBuffered = True
        Me.HelpProvider.SetHelpKeyword(Me, "Settings.htm")
        Me.HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSettings"
        Me.HelpProvider.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.Tag = "512"
        Me.Text = "Modify eCompass Settings"
        Me.TabSettings.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.tabGeneral.PerformLayout()
        CType(Me.trkGyroHTC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panAngles.ResumeLayout(False)
        CType(Me.trkDiffGain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trkSample, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabTilt.ResumeLayout(False)
        Me.tabTilt.PerformLayout()
        Me.panAVSensor.ResumeLayout(False)
        CType(Me.trkGyroRTC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trkGyroPTC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trkScaleAdjust, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trkGyroTC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trkTiltTC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMagnetic.ResumeLayout(False)
        Me.tabMagnetic.PerformLayout()
        CType(Me.trkAcquireTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trkAlarmTC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trkMagTC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panCal.ResumeLayout(False)
        Me.tabSerial.ResumeLayout(False)
        Me.tabSerial.PerformLayout()
        Me.panOuterRecord.ResumeLayout(False)
        Me.panRecord.ResumeLayout(False)
        Me.panRecord.PerformLayout()
        Me.panRecBNRHidden.ResumeLayout(False)
        Me.panRecBNRHidden.PerformLayout()
        Me.panRecBINHidden.ResumeLayout(False)
        Me.panRecBINHidden.PerformLayout()
        Me.panRecXDRHidden.ResumeLayout(False)
        Me.panRecXDRHidden.PerformLayout()
        Me.panRecRCDHidden.ResumeLayout(False)
        Me.panRecRCDHidden.PerformLayout()
        Me.panRecNCDHidden.ResumeLayout(False)
        Me.panRecNCDHidden.PerformLayout()
        Me.panRecHTMHidden.ResumeLayout(False)
        Me.panRecHTMHidden.PerformLayout()
        Me.panRecHDTHidden.ResumeLayout(False)
        Me.panRecHDTHidden.PerformLayout()
        Me.panRecHDGHidden.ResumeLayout(False)
        Me.panRecHDGHidden.PerformLayout()
        Me.panRecCCDHidden.ResumeLayout(False)
        Me.panRecCCDHidden.PerformLayout()
        Me.panHidden.ResumeLayout(False)
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
