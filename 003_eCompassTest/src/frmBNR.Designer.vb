Partial Class frmBNR
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBNR))
        Me.panRawTilt = New System.Windows.Forms.Panel
        Me.lblRawTiltBm = New System.Windows.Forms.Label
        Me.lblLabelRawTiltBm = New System.Windows.Forms.Label
        Me.lblLabelRawTiltBridge = New System.Windows.Forms.Label
        Me.lblRawTiltBridge = New System.Windows.Forms.Label
        Me.lblLabelRawTiltTempGain = New System.Windows.Forms.Label
        Me.lblRawTiltTempGain = New System.Windows.Forms.Label
        Me.lblLabelRawTiltRefBp = New System.Windows.Forms.Label
        Me.lblRawTiltRefBp = New System.Windows.Forms.Label
        Me.lblLabelRawTiltRefBm = New System.Windows.Forms.Label
        Me.lblRawTiltRefBm = New System.Windows.Forms.Label
        Me.lblRawTiltRefAm = New System.Windows.Forms.Label
        Me.lblLabelRawTiltRefAm = New System.Windows.Forms.Label
        Me.lblRawTiltRefAp = New System.Windows.Forms.Label
        Me.lblLabelRawTiltRefAp = New System.Windows.Forms.Label
        Me.chkRawTilt = New System.Windows.Forms.CheckBox
        Me.lblRawTiltBp = New System.Windows.Forms.Label
        Me.lblLabelRawTiltBp = New System.Windows.Forms.Label
        Me.lblRawTiltAm = New System.Windows.Forms.Label
        Me.lblLabelRawTiltAm = New System.Windows.Forms.Label
        Me.lblRawTiltAp = New System.Windows.Forms.Label
        Me.lblLabelRawTiltAp = New System.Windows.Forms.Label
        Me.lblRawTiltAccelTemp = New System.Windows.Forms.Label
        Me.lblLabelRawTiltAccelTemp = New System.Windows.Forms.Label
        Me.lblRawTiltAccelC = New System.Windows.Forms.Label
        Me.lblLabelRawTiltAccelC = New System.Windows.Forms.Label
        Me.lblRawTiltAccelB = New System.Windows.Forms.Label
        Me.lblLabelRawTiltAccelB = New System.Windows.Forms.Label
        Me.lblRawTiltAccelA = New System.Windows.Forms.Label
        Me.lblLabelRawTiltAccelA = New System.Windows.Forms.Label
        Me.panRawMag = New System.Windows.Forms.Panel
        Me.chkRawMag = New System.Windows.Forms.CheckBox
        Me.lblRawMagBridgeMeas = New System.Windows.Forms.Label
        Me.lblLabelRawMagBridgeMeas = New System.Windows.Forms.Label
        Me.lblRawMagSumC = New System.Windows.Forms.Label
        Me.lblLabelRawMagSumC = New System.Windows.Forms.Label
        Me.lblRawMagSumB = New System.Windows.Forms.Label
        Me.lblLabelRawMagSumB = New System.Windows.Forms.Label
        Me.lblRawMagSumA = New System.Windows.Forms.Label
        Me.lblLabelRawMagSumA = New System.Windows.Forms.Label
        Me.lblRawMagC = New System.Windows.Forms.Label
        Me.lblLabelRawMagC = New System.Windows.Forms.Label
        Me.lblRawMagB = New System.Windows.Forms.Label
        Me.lblLabelRawMagB = New System.Windows.Forms.Label
        Me.lblRawMagA = New System.Windows.Forms.Label
        Me.lblLabelRawMagA = New System.Windows.Forms.Label
        Me.panNormTilt = New System.Windows.Forms.Panel
        Me.lblLabelNormTilteTiltXNow = New System.Windows.Forms.Label
        Me.lblNormTilteTiltXNow = New System.Windows.Forms.Label
        Me.lblLabelNormTilteTiltYNow = New System.Windows.Forms.Label
        Me.lblNormTilteTiltYNow = New System.Windows.Forms.Label
        Me.lblNormTiltAccelXNow = New System.Windows.Forms.Label
        Me.lblLabelNormTiltAccelXNow = New System.Windows.Forms.Label
        Me.lblNormTiltAccelYNow = New System.Windows.Forms.Label
        Me.lblLabelNormTiltAccelYNow = New System.Windows.Forms.Label
        Me.lblNormTiltAccelZNow = New System.Windows.Forms.Label
        Me.lblLabelNormTiltAccelZNow = New System.Windows.Forms.Label
        Me.lblNormTiltGyroZNow = New System.Windows.Forms.Label
        Me.lblLabelNormTiltGyroZNow = New System.Windows.Forms.Label
        Me.lblNormTiltGyroYNow = New System.Windows.Forms.Label
        Me.lblLabelNormTiltGyroYNow = New System.Windows.Forms.Label
        Me.lblNormTiltGyroXNow = New System.Windows.Forms.Label
        Me.lblLabelNormTiltGyroXNow = New System.Windows.Forms.Label
        Me.chkNormTilt = New System.Windows.Forms.CheckBox
        Me.lblNormTiltAngleHNow = New System.Windows.Forms.Label
        Me.lblLabelNormTiltAngleHNow = New System.Windows.Forms.Label
        Me.lblNormTiltAngleRNow = New System.Windows.Forms.Label
        Me.lblLabelNormTiltAngleRNow = New System.Windows.Forms.Label
        Me.lblNormTiltAnglePNow = New System.Windows.Forms.Label
        Me.lblLabelNormTiltAnglePNow = New System.Windows.Forms.Label
        Me.panIMU = New System.Windows.Forms.Panel
        Me.lblLabelIMUeTiltXNow = New System.Windows.Forms.Label
        Me.lblIMUeTiltXNow = New System.Windows.Forms.Label
        Me.lblLabelIMUeTiltYNow = New System.Windows.Forms.Label
        Me.lblIMUeTiltYNow = New System.Windows.Forms.Label
        Me.lblIMUGyroZNow = New System.Windows.Forms.Label
        Me.lblLabelIMUGyroZNow = New System.Windows.Forms.Label
        Me.lblIMUGyroYNow = New System.Windows.Forms.Label
        Me.lblLabelIMUGyroYNow = New System.Windows.Forms.Label
        Me.chkIMU = New System.Windows.Forms.CheckBox
        Me.lblLabelIMUAccelXNow = New System.Windows.Forms.Label
        Me.lblIMUAccelXNow = New System.Windows.Forms.Label
        Me.lblLabelIMUAccelYNow = New System.Windows.Forms.Label
        Me.lblIMUAccelYNow = New System.Windows.Forms.Label
        Me.lblLabelIMUAccelZNow = New System.Windows.Forms.Label
        Me.lblIMUAccelZNow = New System.Windows.Forms.Label
        Me.lblLabelIMUMagXNow = New System.Windows.Forms.Label
        Me.lblIMUGyroXNow = New System.Windows.Forms.Label
        Me.lblIMUMagXNow = New System.Windows.Forms.Label
        Me.lblLabelIMUGyroXNow = New System.Windows.Forms.Label
        Me.lblLabelIMUMagYNow = New System.Windows.Forms.Label
        Me.lblIMUMagZNow = New System.Windows.Forms.Label
        Me.lblIMUMagYNow = New System.Windows.Forms.Label
        Me.lblLabelIMUMagZNow = New System.Windows.Forms.Label
        Me.lblCompassMagTotal = New System.Windows.Forms.Label
        Me.lblLabelCompassMagTotal = New System.Windows.Forms.Label
        Me.lblCompassMagH = New System.Windows.Forms.Label
        Me.lblLabelCompassMagH = New System.Windows.Forms.Label
        Me.lblCompassDip = New System.Windows.Forms.Label
        Me.lblLabelCompassDip = New System.Windows.Forms.Label
        Me.lblCompassIncline = New System.Windows.Forms.Label
        Me.lblLabelCompassIncline = New System.Windows.Forms.Label
        Me.lblCompassRoll = New System.Windows.Forms.Label
        Me.lblLabelCompassRoll = New System.Windows.Forms.Label
        Me.lblCompassPitch = New System.Windows.Forms.Label
        Me.lblLabelCompassPitch = New System.Windows.Forms.Label
        Me.lblCompassHeading = New System.Windows.Forms.Label
        Me.lblLabelCompassHeading = New System.Windows.Forms.Label
        Me.panNormMag = New System.Windows.Forms.Panel
        Me.lblNormMagAngleH = New System.Windows.Forms.Label
        Me.lblLabelNormMagAngleH = New System.Windows.Forms.Label
        Me.lblNormMagV = New System.Windows.Forms.Label
        Me.lblLabelNormMagV = New System.Windows.Forms.Label
        Me.chkNormMag = New System.Windows.Forms.CheckBox
        Me.lblNormMagE = New System.Windows.Forms.Label
        Me.lblLabelNormMagE = New System.Windows.Forms.Label
        Me.lblNormMagN = New System.Windows.Forms.Label
        Me.lblLabelNormMagN = New System.Windows.Forms.Label
        Me.lblNormMagZ = New System.Windows.Forms.Label
        Me.lblLabelNormMagZ = New System.Windows.Forms.Label
        Me.lblNormMagY = New System.Windows.Forms.Label
        Me.lblLabelNormMagY = New System.Windows.Forms.Label
        Me.lblNormMagAngleP = New System.Windows.Forms.Label
        Me.lblLabelNormMagAngleP = New System.Windows.Forms.Label
        Me.lblNormMagX = New System.Windows.Forms.Label
        Me.lblLabelNormMagX = New System.Windows.Forms.Label
        Me.lblNormMagAngleR = New System.Windows.Forms.Label
        Me.lblLabelNormMagAngleR = New System.Windows.Forms.Label
        Me.panRawGyro = New System.Windows.Forms.Panel
        Me.lblRawGyroBridge = New System.Windows.Forms.Label
        Me.lblLabelRawGyroBridge = New System.Windows.Forms.Label
        Me.lblRawGyroCNow = New System.Windows.Forms.Label
        Me.lblLabelRawGyroCNow = New System.Windows.Forms.Label
        Me.lblRawGyroBNow = New System.Windows.Forms.Label
        Me.lblLabelRawGyroBNow = New System.Windows.Forms.Label
        Me.chkRawGyro = New System.Windows.Forms.CheckBox
        Me.lblRawGyroANow = New System.Windows.Forms.Label
        Me.lblLabelRawGyroANow = New System.Windows.Forms.Label
        Me.lblRawGyroCTemp = New System.Windows.Forms.Label
        Me.lblLabelRawGyroCTemp = New System.Windows.Forms.Label
        Me.lblRawGyroBTemp = New System.Windows.Forms.Label
        Me.lblLabelRawGyroBTemp = New System.Windows.Forms.Label
        Me.lblRawGyroATemp = New System.Windows.Forms.Label
        Me.lblLabelRawGyroATemp = New System.Windows.Forms.Label
        Me.lblRawGyroC = New System.Windows.Forms.Label
        Me.lblLabelRawGyroC = New System.Windows.Forms.Label
        Me.lblRawGyroB = New System.Windows.Forms.Label
        Me.lblLabelRawGyroB = New System.Windows.Forms.Label
        Me.lblRawGyroA = New System.Windows.Forms.Label
        Me.lblLabelRawGyroA = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.chkDegrees = New System.Windows.Forms.CheckBox
        Me.btnQuery = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.lblUpdateRate = New System.Windows.Forms.Label
        Me.lblLabelUpdateRate = New System.Windows.Forms.Label
        Me.HelpProvider = New System.Windows.Forms.HelpProvider
        Me.timResize = New System.Windows.Forms.Timer(Me.components)
        Me.panHidden = New System.Windows.Forms.Panel
        Me.panMixData = New System.Windows.Forms.Panel
        Me.lblMixDataStatusFlags = New System.Windows.Forms.Label
        Me.lblLabelMixDataStatusFlags = New System.Windows.Forms.Label
        Me.lblMixDataHeading = New System.Windows.Forms.Label
        Me.lblLabelMixDataHeading = New System.Windows.Forms.Label
        Me.lblMixDataGyroZ = New System.Windows.Forms.Label
        Me.lblLabelMixDataGyroZ = New System.Windows.Forms.Label
        Me.lblMixDataGyroZNow = New System.Windows.Forms.Label
        Me.lblLabelMixDataGyroZNow = New System.Windows.Forms.Label
        Me.lblMixDataAccelZ = New System.Windows.Forms.Label
        Me.lblLabelMixDataAccelT = New System.Windows.Forms.Label
        Me.lblMixDataAccelY = New System.Windows.Forms.Label
        Me.lblMixDataAngleR = New System.Windows.Forms.Label
        Me.lblLabelMixDataAngleR = New System.Windows.Forms.Label
        Me.lblLabelMixDataAccelY = New System.Windows.Forms.Label
        Me.lblMixDataAngleRNow = New System.Windows.Forms.Label
        Me.lblLabelMixDataAngleRNow = New System.Windows.Forms.Label
        Me.lblMixDataeTiltYNow = New System.Windows.Forms.Label
        Me.lblMixDataGyroR = New System.Windows.Forms.Label
        Me.lblLabelMixDataGyroR = New System.Windows.Forms.Label
        Me.lblLabelMixDataeTiltYNow = New System.Windows.Forms.Label
        Me.lblMixDataGyroYNow = New System.Windows.Forms.Label
        Me.lblLabelMixDataGyroYNow = New System.Windows.Forms.Label
        Me.chkMixData = New System.Windows.Forms.CheckBox
        Me.lblMixDataAnglePNow = New System.Windows.Forms.Label
        Me.lblLabelMixDataeTiltXNow = New System.Windows.Forms.Label
        Me.lblLabelMixDataAccelX = New System.Windows.Forms.Label
        Me.lblLabelMixDataAnglePNow = New System.Windows.Forms.Label
        Me.lblMixDataAccelX = New System.Windows.Forms.Label
        Me.lblMixDataeTiltXNow = New System.Windows.Forms.Label
        Me.lblMixDataGyroP = New System.Windows.Forms.Label
        Me.lblLabelMixDataGyroXNow = New System.Windows.Forms.Label
        Me.lblMixDataGyroXNow = New System.Windows.Forms.Label
        Me.lblLabelMixDataGyroP = New System.Windows.Forms.Label
        Me.lblQueriesTaken = New System.Windows.Forms.Label
        Me.panCompass = New System.Windows.Forms.Panel
        Me.lblCompassGyroH = New System.Windows.Forms.Label
        Me.lblLabelCompassGyroH = New System.Windows.Forms.Label
        Me.lblCompassGyroR = New System.Windows.Forms.Label
        Me.lblLabelCompassGyroR = New System.Windows.Forms.Label
        Me.lblCompassGyroP = New System.Windows.Forms.Label
        Me.lblLabelCompassGyroP = New System.Windows.Forms.Label
        Me.lblCompassAmbientTemp = New System.Windows.Forms.Label
        Me.lblLabelCompassAmbientTemp = New System.Windows.Forms.Label
        Me.lblCompassInput_mV = New System.Windows.Forms.Label
        Me.lblLabelCompassInput_mV = New System.Windows.Forms.Label
        Me.lblCompassAccelTotal = New System.Windows.Forms.Label
        Me.lblLabelCompassAccelTotal = New System.Windows.Forms.Label
        Me.chkCompass = New System.Windows.Forms.CheckBox
        Me.lblLabelQueriesTaken = New System.Windows.Forms.Label
        Me.txtQueryCount = New System.Windows.Forms.TextBox
        Me.lblQueryCount = New System.Windows.Forms.Label
        Me.NetResize = New Softgroup.NetResize.NetResize(Me.components)
        Me.panRawTilt.SuspendLayout()
        Me.panRawMag.SuspendLayout()
        Me.panNormTilt.SuspendLayout()
        Me.panIMU.SuspendLayout()
        Me.panNormMag.SuspendLayout()
        Me.panRawGyro.SuspendLayout()
        Me.panHidden.SuspendLayout()
        Me.panMixData.SuspendLayout()
        Me.panCompass.SuspendLayout()
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panRawTilt
        '
        Me.panRawTilt.BackColor = System.Drawing.Color.Gainsboro
        Me.panRawTilt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panRawTilt.Controls.Add(Me.lblRawTiltBm)
        Me.panRawTilt.Controls.Add(Me.lblLabelRawTiltBm)
        Me.panRawTilt.Controls.Add(Me.lblLabelRawTiltBridge)
        Me.panRawTilt.Controls.Add(Me.lblRawTiltBridge)
        Me.panRawTilt.Controls.Add(Me.lblLabelRawTiltTempGain)
        Me.panRawTilt.Controls.Add(Me.lblRawTiltTempGain)
        Me.panRawTilt.Controls.Add(Me.lblLabelRawTiltRefBp)
        Me.panRawTilt.Controls.Add(Me.lblRawTiltRefBp)
        Me.panRawTilt.Controls.Add(Me.lblLabelRawTiltRefBm)
        Me.panRawTilt.Controls.Add(Me.lblRawTiltRefBm)
        Me.panRawTilt.Controls.Add(Me.lblRawTiltRefAm)
        Me.panRawTilt.Controls.Add(Me.lblLabelRawTiltRefAm)
        Me.panRawTilt.Controls.Add(Me.lblRawTiltRefAp)
        Me.panRawTilt.Controls.Add(Me.lblLabelRawTiltRefAp)
        Me.panRawTilt.Controls.Add(Me.chkRawTilt)
        Me.panRawTilt.Controls.Add(Me.lblRawTiltBp)
        Me.panRawTilt.Controls.Add(Me.lblLabelRawTiltBp)
        Me.panRawTilt.Controls.Add(Me.lblRawTiltAm)
        Me.panRawTilt.Controls.Add(Me.lblLabelRawTiltAm)
        Me.panRawTilt.Controls.Add(Me.lblRawTiltAp)
        Me.panRawTilt.Controls.Add(Me.lblLabelRawTiltAp)
        Me.panRawTilt.Controls.Add(Me.lblRawTiltAccelTemp)
        Me.panRawTilt.Controls.Add(Me.lblLabelRawTiltAccelTemp)
        Me.panRawTilt.Controls.Add(Me.lblRawTiltAccelC)
        Me.panRawTilt.Controls.Add(Me.lblLabelRawTiltAccelC)
        Me.panRawTilt.Controls.Add(Me.lblRawTiltAccelB)
        Me.panRawTilt.Controls.Add(Me.lblLabelRawTiltAccelB)
        Me.panRawTilt.Controls.Add(Me.lblRawTiltAccelA)
        Me.panRawTilt.Controls.Add(Me.lblLabelRawTiltAccelA)
        Me.panRawTilt.Location = New System.Drawing.Point(536, 8)
        Me.panRawTilt.Name = "panRawTilt"
        Me.panRawTilt.Size = New System.Drawing.Size(176, 392)
        Me.panRawTilt.TabIndex = 6
        '
        'lblRawTiltBm
        '
        Me.lblRawTiltBm.BackColor = System.Drawing.Color.White
        Me.lblRawTiltBm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawTiltBm.Location = New System.Drawing.Point(112, 178)
        Me.lblRawTiltBm.Name = "lblRawTiltBm"
        Me.lblRawTiltBm.Size = New System.Drawing.Size(56, 22)
        Me.lblRawTiltBm.TabIndex = 51
        Me.lblRawTiltBm.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawTiltBm
        '
        Me.lblLabelRawTiltBm.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawTiltBm.Location = New System.Drawing.Point(8, 178)
        Me.lblLabelRawTiltBm.Name = "lblLabelRawTiltBm"
        Me.lblLabelRawTiltBm.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelRawTiltBm.TabIndex = 50
        Me.lblLabelRawTiltBm.Text = "Tilt Bm:"
        '
        'lblLabelRawTiltBridge
        '
        Me.lblLabelRawTiltBridge.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawTiltBridge.Location = New System.Drawing.Point(8, 288)
        Me.lblLabelRawTiltBridge.Name = "lblLabelRawTiltBridge"
        Me.lblLabelRawTiltBridge.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelRawTiltBridge.TabIndex = 46
        Me.lblLabelRawTiltBridge.Text = "Bridge Meas:"
        '
        'lblRawTiltBridge
        '
        Me.lblRawTiltBridge.BackColor = System.Drawing.Color.White
        Me.lblRawTiltBridge.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawTiltBridge.Location = New System.Drawing.Point(112, 288)
        Me.lblRawTiltBridge.Name = "lblRawTiltBridge"
        Me.lblRawTiltBridge.Size = New System.Drawing.Size(56, 22)
        Me.lblRawTiltBridge.TabIndex = 47
        Me.lblRawTiltBridge.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawTiltTempGain
        '
        Me.lblLabelRawTiltTempGain.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawTiltTempGain.Location = New System.Drawing.Point(8, 310)
        Me.lblLabelRawTiltTempGain.Name = "lblLabelRawTiltTempGain"
        Me.lblLabelRawTiltTempGain.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelRawTiltTempGain.TabIndex = 48
        Me.lblLabelRawTiltTempGain.Text = "Temp Gain:"
        '
        'lblRawTiltTempGain
        '
        Me.lblRawTiltTempGain.BackColor = System.Drawing.Color.White
        Me.lblRawTiltTempGain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawTiltTempGain.Location = New System.Drawing.Point(112, 310)
        Me.lblRawTiltTempGain.Name = "lblRawTiltTempGain"
        Me.lblRawTiltTempGain.Size = New System.Drawing.Size(56, 22)
        Me.lblRawTiltTempGain.TabIndex = 49
        Me.lblRawTiltTempGain.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawTiltRefBp
        '
        Me.lblLabelRawTiltRefBp.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawTiltRefBp.Location = New System.Drawing.Point(8, 244)
        Me.lblLabelRawTiltRefBp.Name = "lblLabelRawTiltRefBp"
        Me.lblLabelRawTiltRefBp.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelRawTiltRefBp.TabIndex = 42
        Me.lblLabelRawTiltRefBp.Text = "Ref Bp:"
        '
        'lblRawTiltRefBp
        '
        Me.lblRawTiltRefBp.BackColor = System.Drawing.Color.White
        Me.lblRawTiltRefBp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawTiltRefBp.Location = New System.Drawing.Point(112, 244)
        Me.lblRawTiltRefBp.Name = "lblRawTiltRefBp"
        Me.lblRawTiltRefBp.Size = New System.Drawing.Size(56, 22)
        Me.lblRawTiltRefBp.TabIndex = 43
        Me.lblRawTiltRefBp.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawTiltRefBm
        '
        Me.lblLabelRawTiltRefBm.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawTiltRefBm.Location = New System.Drawing.Point(8, 266)
        Me.lblLabelRawTiltRefBm.Name = "lblLabelRawTiltRefBm"
        Me.lblLabelRawTiltRefBm.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelRawTiltRefBm.TabIndex = 44
        Me.lblLabelRawTiltRefBm.Text = "Ref Bm:"
        '
        'lblRawTiltRefBm
        '
        Me.lblRawTiltRefBm.BackColor = System.Drawing.Color.White
        Me.lblRawTiltRefBm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawTiltRefBm.Location = New System.Drawing.Point(112, 266)
        Me.lblRawTiltRefBm.Name = "lblRawTiltRefBm"
        Me.lblRawTiltRefBm.Size = New System.Drawing.Size(56, 22)
        Me.lblRawTiltRefBm.TabIndex = 45
        Me.lblRawTiltRefBm.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblRawTiltRefAm
        '
        Me.lblRawTiltRefAm.BackColor = System.Drawing.Color.White
        Me.lblRawTiltRefAm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawTiltRefAm.Location = New System.Drawing.Point(112, 222)
        Me.lblRawTiltRefAm.Name = "lblRawTiltRefAm"
        Me.lblRawTiltRefAm.Size = New System.Drawing.Size(56, 22)
        Me.lblRawTiltRefAm.TabIndex = 41
        Me.lblRawTiltRefAm.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawTiltRefAm
        '
        Me.lblLabelRawTiltRefAm.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawTiltRefAm.Location = New System.Drawing.Point(8, 222)
        Me.lblLabelRawTiltRefAm.Name = "lblLabelRawTiltRefAm"
        Me.lblLabelRawTiltRefAm.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelRawTiltRefAm.TabIndex = 40
        Me.lblLabelRawTiltRefAm.Text = "Ref Am:"
        '
        'lblRawTiltRefAp
        '
        Me.lblRawTiltRefAp.BackColor = System.Drawing.Color.White
        Me.lblRawTiltRefAp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawTiltRefAp.Location = New System.Drawing.Point(112, 200)
        Me.lblRawTiltRefAp.Name = "lblRawTiltRefAp"
        Me.lblRawTiltRefAp.Size = New System.Drawing.Size(56, 22)
        Me.lblRawTiltRefAp.TabIndex = 39
        Me.lblRawTiltRefAp.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawTiltRefAp
        '
        Me.lblLabelRawTiltRefAp.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawTiltRefAp.Location = New System.Drawing.Point(8, 200)
        Me.lblLabelRawTiltRefAp.Name = "lblLabelRawTiltRefAp"
        Me.lblLabelRawTiltRefAp.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelRawTiltRefAp.TabIndex = 38
        Me.lblLabelRawTiltRefAp.Text = "Ref Ap:"
        '
        'chkRawTilt
        '
        Me.chkRawTilt.Location = New System.Drawing.Point(8, 0)
        Me.chkRawTilt.Name = "chkRawTilt"
        Me.chkRawTilt.Size = New System.Drawing.Size(160, 24)
        Me.chkRawTilt.TabIndex = 17
        Me.chkRawTilt.Text = "Raw Tilt"
        Me.chkRawTilt.UseVisualStyleBackColor = True
        '
        'lblRawTiltBp
        '
        Me.lblRawTiltBp.BackColor = System.Drawing.Color.White
        Me.lblRawTiltBp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawTiltBp.Location = New System.Drawing.Point(112, 156)
        Me.lblRawTiltBp.Name = "lblRawTiltBp"
        Me.lblRawTiltBp.Size = New System.Drawing.Size(56, 22)
        Me.lblRawTiltBp.TabIndex = 16
        Me.lblRawTiltBp.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawTiltBp
        '
        Me.lblLabelRawTiltBp.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawTiltBp.Location = New System.Drawing.Point(8, 156)
        Me.lblLabelRawTiltBp.Name = "lblLabelRawTiltBp"
        Me.lblLabelRawTiltBp.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelRawTiltBp.TabIndex = 15
        Me.lblLabelRawTiltBp.Text = "Tilt Bp:"
        '
        'lblRawTiltAm
        '
        Me.lblRawTiltAm.BackColor = System.Drawing.Color.White
        Me.lblRawTiltAm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawTiltAm.Location = New System.Drawing.Point(112, 134)
        Me.lblRawTiltAm.Name = "lblRawTiltAm"
        Me.lblRawTiltAm.Size = New System.Drawing.Size(56, 22)
        Me.lblRawTiltAm.TabIndex = 14
        Me.lblRawTiltAm.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawTiltAm
        '
        Me.lblLabelRawTiltAm.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawTiltAm.Location = New System.Drawing.Point(8, 134)
        Me.lblLabelRawTiltAm.Name = "lblLabelRawTiltAm"
        Me.lblLabelRawTiltAm.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelRawTiltAm.TabIndex = 13
        Me.lblLabelRawTiltAm.Text = "Tilt Am:"
        '
        'lblRawTiltAp
        '
        Me.lblRawTiltAp.BackColor = System.Drawing.Color.White
        Me.lblRawTiltAp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawTiltAp.Location = New System.Drawing.Point(112, 112)
        Me.lblRawTiltAp.Name = "lblRawTiltAp"
        Me.lblRawTiltAp.Size = New System.Drawing.Size(56, 22)
        Me.lblRawTiltAp.TabIndex = 11
        Me.lblRawTiltAp.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawTiltAp
        '
        Me.lblLabelRawTiltAp.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawTiltAp.Location = New System.Drawing.Point(8, 112)
        Me.lblLabelRawTiltAp.Name = "lblLabelRawTiltAp"
        Me.lblLabelRawTiltAp.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelRawTiltAp.TabIndex = 10
        Me.lblLabelRawTiltAp.Text = "Tilt Ap:"
        '
        'lblRawTiltAccelTemp
        '
        Me.lblRawTiltAccelTemp.BackColor = System.Drawing.Color.White
        Me.lblRawTiltAccelTemp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawTiltAccelTemp.Location = New System.Drawing.Point(112, 90)
        Me.lblRawTiltAccelTemp.Name = "lblRawTiltAccelTemp"
        Me.lblRawTiltAccelTemp.Size = New System.Drawing.Size(56, 22)
        Me.lblRawTiltAccelTemp.TabIndex = 9
        Me.lblRawTiltAccelTemp.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawTiltAccelTemp
        '
        Me.lblLabelRawTiltAccelTemp.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawTiltAccelTemp.Location = New System.Drawing.Point(8, 90)
        Me.lblLabelRawTiltAccelTemp.Name = "lblLabelRawTiltAccelTemp"
        Me.lblLabelRawTiltAccelTemp.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelRawTiltAccelTemp.TabIndex = 8
        Me.lblLabelRawTiltAccelTemp.Text = "Accel Temp:"
        '
        'lblRawTiltAccelC
        '
        Me.lblRawTiltAccelC.BackColor = System.Drawing.Color.White
        Me.lblRawTiltAccelC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawTiltAccelC.Location = New System.Drawing.Point(112, 68)
        Me.lblRawTiltAccelC.Name = "lblRawTiltAccelC"
        Me.lblRawTiltAccelC.Size = New System.Drawing.Size(56, 22)
        Me.lblRawTiltAccelC.TabIndex = 7
        Me.lblRawTiltAccelC.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawTiltAccelC
        '
        Me.lblLabelRawTiltAccelC.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawTiltAccelC.Location = New System.Drawing.Point(8, 68)
        Me.lblLabelRawTiltAccelC.Name = "lblLabelRawTiltAccelC"
        Me.lblLabelRawTiltAccelC.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelRawTiltAccelC.TabIndex = 6
        Me.lblLabelRawTiltAccelC.Text = "Raw Accel C:"
        '
        'lblRawTiltAccelB
        '
        Me.lblRawTiltAccelB.BackColor = System.Drawing.Color.White
        Me.lblRawTiltAccelB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawTiltAccelB.Location = New System.Drawing.Point(112, 46)
        Me.lblRawTiltAccelB.Name = "lblRawTiltAccelB"
        Me.lblRawTiltAccelB.Size = New System.Drawing.Size(56, 22)
        Me.lblRawTiltAccelB.TabIndex = 5
        Me.lblRawTiltAccelB.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawTiltAccelB
        '
        Me.lblLabelRawTiltAccelB.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawTiltAccelB.Location = New System.Drawing.Point(8, 46)
        Me.lblLabelRawTiltAccelB.Name = "lblLabelRawTiltAccelB"
        Me.lblLabelRawTiltAccelB.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelRawTiltAccelB.TabIndex = 4
        Me.lblLabelRawTiltAccelB.Text = "Raw Accel B:"
        '
        'lblRawTiltAccelA
        '
        Me.lblRawTiltAccelA.BackColor = System.Drawing.Color.White
        Me.lblRawTiltAccelA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawTiltAccelA.Location = New System.Drawing.Point(112, 24)
        Me.lblRawTiltAccelA.Name = "lblRawTiltAccelA"
        Me.lblRawTiltAccelA.Size = New System.Drawing.Size(56, 22)
        Me.lblRawTiltAccelA.TabIndex = 3
        Me.lblRawTiltAccelA.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawTiltAccelA
        '
        Me.lblLabelRawTiltAccelA.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawTiltAccelA.Location = New System.Drawing.Point(8, 24)
        Me.lblLabelRawTiltAccelA.Name = "lblLabelRawTiltAccelA"
        Me.lblLabelRawTiltAccelA.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelRawTiltAccelA.TabIndex = 2
        Me.lblLabelRawTiltAccelA.Text = "Raw Accel A:"
        '
        'panRawMag
        '
        Me.panRawMag.BackColor = System.Drawing.Color.Gainsboro
        Me.panRawMag.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panRawMag.Controls.Add(Me.chkRawMag)
        Me.panRawMag.Controls.Add(Me.lblRawMagBridgeMeas)
        Me.panRawMag.Controls.Add(Me.lblLabelRawMagBridgeMeas)
        Me.panRawMag.Controls.Add(Me.lblRawMagSumC)
        Me.panRawMag.Controls.Add(Me.lblLabelRawMagSumC)
        Me.panRawMag.Controls.Add(Me.lblRawMagSumB)
        Me.panRawMag.Controls.Add(Me.lblLabelRawMagSumB)
        Me.panRawMag.Controls.Add(Me.lblRawMagSumA)
        Me.panRawMag.Controls.Add(Me.lblLabelRawMagSumA)
        Me.panRawMag.Controls.Add(Me.lblRawMagC)
        Me.panRawMag.Controls.Add(Me.lblLabelRawMagC)
        Me.panRawMag.Controls.Add(Me.lblRawMagB)
        Me.panRawMag.Controls.Add(Me.lblLabelRawMagB)
        Me.panRawMag.Controls.Add(Me.lblRawMagA)
        Me.panRawMag.Controls.Add(Me.lblLabelRawMagA)
        Me.panRawMag.Location = New System.Drawing.Point(184, 336)
        Me.panRawMag.Name = "panRawMag"
        Me.panRawMag.Size = New System.Drawing.Size(176, 272)
        Me.panRawMag.TabIndex = 7
        '
        'chkRawMag
        '
        Me.chkRawMag.Location = New System.Drawing.Point(8, 0)
        Me.chkRawMag.Name = "chkRawMag"
        Me.chkRawMag.Size = New System.Drawing.Size(160, 24)
        Me.chkRawMag.TabIndex = 17
        Me.chkRawMag.Text = "Raw Magnetic"
        Me.chkRawMag.UseVisualStyleBackColor = True
        '
        'lblRawMagBridgeMeas
        '
        Me.lblRawMagBridgeMeas.BackColor = System.Drawing.Color.White
        Me.lblRawMagBridgeMeas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawMagBridgeMeas.Location = New System.Drawing.Point(112, 156)
        Me.lblRawMagBridgeMeas.Name = "lblRawMagBridgeMeas"
        Me.lblRawMagBridgeMeas.Size = New System.Drawing.Size(56, 22)
        Me.lblRawMagBridgeMeas.TabIndex = 16
        Me.lblRawMagBridgeMeas.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawMagBridgeMeas
        '
        Me.lblLabelRawMagBridgeMeas.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawMagBridgeMeas.Location = New System.Drawing.Point(8, 156)
        Me.lblLabelRawMagBridgeMeas.Name = "lblLabelRawMagBridgeMeas"
        Me.lblLabelRawMagBridgeMeas.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelRawMagBridgeMeas.TabIndex = 15
        Me.lblLabelRawMagBridgeMeas.Text = "Bridge Meas:"
        '
        'lblRawMagSumC
        '
        Me.lblRawMagSumC.BackColor = System.Drawing.Color.White
        Me.lblRawMagSumC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawMagSumC.Location = New System.Drawing.Point(112, 134)
        Me.lblRawMagSumC.Name = "lblRawMagSumC"
        Me.lblRawMagSumC.Size = New System.Drawing.Size(56, 22)
        Me.lblRawMagSumC.TabIndex = 14
        Me.lblRawMagSumC.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawMagSumC
        '
        Me.lblLabelRawMagSumC.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawMagSumC.Location = New System.Drawing.Point(8, 134)
        Me.lblLabelRawMagSumC.Name = "lblLabelRawMagSumC"
        Me.lblLabelRawMagSumC.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelRawMagSumC.TabIndex = 13
        Me.lblLabelRawMagSumC.Text = "Mag Sum C:"
        '
        'lblRawMagSumB
        '
        Me.lblRawMagSumB.BackColor = System.Drawing.Color.White
        Me.lblRawMagSumB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawMagSumB.Location = New System.Drawing.Point(112, 112)
        Me.lblRawMagSumB.Name = "lblRawMagSumB"
        Me.lblRawMagSumB.Size = New System.Drawing.Size(56, 22)
        Me.lblRawMagSumB.TabIndex = 11
        Me.lblRawMagSumB.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawMagSumB
        '
        Me.lblLabelRawMagSumB.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawMagSumB.Location = New System.Drawing.Point(8, 112)
        Me.lblLabelRawMagSumB.Name = "lblLabelRawMagSumB"
        Me.lblLabelRawMagSumB.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelRawMagSumB.TabIndex = 10
        Me.lblLabelRawMagSumB.Text = "Mag Sum B:"
        '
        'lblRawMagSumA
        '
        Me.lblRawMagSumA.BackColor = System.Drawing.Color.White
        Me.lblRawMagSumA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawMagSumA.Location = New System.Drawing.Point(112, 90)
        Me.lblRawMagSumA.Name = "lblRawMagSumA"
        Me.lblRawMagSumA.Size = New System.Drawing.Size(56, 22)
        Me.lblRawMagSumA.TabIndex = 9
        Me.lblRawMagSumA.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawMagSumA
        '
        Me.lblLabelRawMagSumA.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawMagSumA.Location = New System.Drawing.Point(8, 90)
        Me.lblLabelRawMagSumA.Name = "lblLabelRawMagSumA"
        Me.lblLabelRawMagSumA.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelRawMagSumA.TabIndex = 8
        Me.lblLabelRawMagSumA.Text = "Mag Sum A:"
        '
        'lblRawMagC
        '
        Me.lblRawMagC.BackColor = System.Drawing.Color.White
        Me.lblRawMagC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawMagC.Location = New System.Drawing.Point(112, 68)
        Me.lblRawMagC.Name = "lblRawMagC"
        Me.lblRawMagC.Size = New System.Drawing.Size(56, 22)
        Me.lblRawMagC.TabIndex = 7
        Me.lblRawMagC.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawMagC
        '
        Me.lblLabelRawMagC.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawMagC.Location = New System.Drawing.Point(8, 68)
        Me.lblLabelRawMagC.Name = "lblLabelRawMagC"
        Me.lblLabelRawMagC.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelRawMagC.TabIndex = 6
        Me.lblLabelRawMagC.Text = "Mag C:"
        '
        'lblRawMagB
        '
        Me.lblRawMagB.BackColor = System.Drawing.Color.White
        Me.lblRawMagB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawMagB.Location = New System.Drawing.Point(112, 46)
        Me.lblRawMagB.Name = "lblRawMagB"
        Me.lblRawMagB.Size = New System.Drawing.Size(56, 22)
        Me.lblRawMagB.TabIndex = 5
        Me.lblRawMagB.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawMagB
        '
        Me.lblLabelRawMagB.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawMagB.Location = New System.Drawing.Point(8, 46)
        Me.lblLabelRawMagB.Name = "lblLabelRawMagB"
        Me.lblLabelRawMagB.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelRawMagB.TabIndex = 4
        Me.lblLabelRawMagB.Text = "Mag B:"
        '
        'lblRawMagA
        '
        Me.lblRawMagA.BackColor = System.Drawing.Color.White
        Me.lblRawMagA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawMagA.Location = New System.Drawing.Point(112, 24)
        Me.lblRawMagA.Name = "lblRawMagA"
        Me.lblRawMagA.Size = New System.Drawing.Size(56, 22)
        Me.lblRawMagA.TabIndex = 3
        Me.lblRawMagA.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawMagA
        '
        Me.lblLabelRawMagA.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawMagA.Location = New System.Drawing.Point(8, 24)
        Me.lblLabelRawMagA.Name = "lblLabelRawMagA"
        Me.lblLabelRawMagA.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelRawMagA.TabIndex = 2
        Me.lblLabelRawMagA.Text = "Mag A:"
        '
        'panNormTilt
        '
        Me.panNormTilt.BackColor = System.Drawing.Color.Silver
        Me.panNormTilt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panNormTilt.Controls.Add(Me.lblLabelNormTilteTiltXNow)
        Me.panNormTilt.Controls.Add(Me.lblNormTilteTiltXNow)
        Me.panNormTilt.Controls.Add(Me.lblLabelNormTilteTiltYNow)
        Me.panNormTilt.Controls.Add(Me.lblNormTilteTiltYNow)
        Me.panNormTilt.Controls.Add(Me.lblNormTiltAccelXNow)
        Me.panNormTilt.Controls.Add(Me.lblLabelNormTiltAccelXNow)
        Me.panNormTilt.Controls.Add(Me.lblNormTiltAccelYNow)
        Me.panNormTilt.Controls.Add(Me.lblLabelNormTiltAccelYNow)
        Me.panNormTilt.Controls.Add(Me.lblNormTiltAccelZNow)
        Me.panNormTilt.Controls.Add(Me.lblLabelNormTiltAccelZNow)
        Me.panNormTilt.Controls.Add(Me.lblNormTiltGyroZNow)
        Me.panNormTilt.Controls.Add(Me.lblLabelNormTiltGyroZNow)
        Me.panNormTilt.Controls.Add(Me.lblNormTiltGyroYNow)
        Me.panNormTilt.Controls.Add(Me.lblLabelNormTiltGyroYNow)
        Me.panNormTilt.Controls.Add(Me.lblNormTiltGyroXNow)
        Me.panNormTilt.Controls.Add(Me.lblLabelNormTiltGyroXNow)
        Me.panNormTilt.Controls.Add(Me.chkNormTilt)
        Me.panNormTilt.Controls.Add(Me.lblNormTiltAngleHNow)
        Me.panNormTilt.Controls.Add(Me.lblLabelNormTiltAngleHNow)
        Me.panNormTilt.Controls.Add(Me.lblNormTiltAngleRNow)
        Me.panNormTilt.Controls.Add(Me.lblLabelNormTiltAngleRNow)
        Me.panNormTilt.Controls.Add(Me.lblNormTiltAnglePNow)
        Me.panNormTilt.Controls.Add(Me.lblLabelNormTiltAnglePNow)
        Me.panNormTilt.Location = New System.Drawing.Point(8, 8)
        Me.panNormTilt.Name = "panNormTilt"
        Me.panNormTilt.Size = New System.Drawing.Size(176, 328)
        Me.panNormTilt.TabIndex = 8
        '
        'lblLabelNormTilteTiltXNow
        '
        Me.lblLabelNormTilteTiltXNow.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNormTilteTiltXNow.Location = New System.Drawing.Point(8, 222)
        Me.lblLabelNormTilteTiltXNow.Name = "lblLabelNormTilteTiltXNow"
        Me.lblLabelNormTilteTiltXNow.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelNormTilteTiltXNow.TabIndex = 34
        Me.lblLabelNormTilteTiltXNow.Text = "eTilt X Now:"
        '
        'lblNormTilteTiltXNow
        '
        Me.lblNormTilteTiltXNow.BackColor = System.Drawing.Color.White
        Me.lblNormTilteTiltXNow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNormTilteTiltXNow.Location = New System.Drawing.Point(112, 222)
        Me.lblNormTilteTiltXNow.Name = "lblNormTilteTiltXNow"
        Me.lblNormTilteTiltXNow.Size = New System.Drawing.Size(56, 22)
        Me.lblNormTilteTiltXNow.TabIndex = 35
        Me.lblNormTilteTiltXNow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNormTilteTiltYNow
        '
        Me.lblLabelNormTilteTiltYNow.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNormTilteTiltYNow.Location = New System.Drawing.Point(8, 244)
        Me.lblLabelNormTilteTiltYNow.Name = "lblLabelNormTilteTiltYNow"
        Me.lblLabelNormTilteTiltYNow.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelNormTilteTiltYNow.TabIndex = 36
        Me.lblLabelNormTilteTiltYNow.Text = "eTilt Y Now:"
        '
        'lblNormTilteTiltYNow
        '
        Me.lblNormTilteTiltYNow.BackColor = System.Drawing.Color.White
        Me.lblNormTilteTiltYNow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNormTilteTiltYNow.Location = New System.Drawing.Point(112, 244)
        Me.lblNormTilteTiltYNow.Name = "lblNormTilteTiltYNow"
        Me.lblNormTilteTiltYNow.Size = New System.Drawing.Size(56, 22)
        Me.lblNormTilteTiltYNow.TabIndex = 37
        Me.lblNormTilteTiltYNow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblNormTiltAccelXNow
        '
        Me.lblNormTiltAccelXNow.BackColor = System.Drawing.Color.White
        Me.lblNormTiltAccelXNow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNormTiltAccelXNow.Location = New System.Drawing.Point(112, 24)
        Me.lblNormTiltAccelXNow.Name = "lblNormTiltAccelXNow"
        Me.lblNormTiltAccelXNow.Size = New System.Drawing.Size(56, 22)
        Me.lblNormTiltAccelXNow.TabIndex = 29
        Me.lblNormTiltAccelXNow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNormTiltAccelXNow
        '
        Me.lblLabelNormTiltAccelXNow.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNormTiltAccelXNow.Location = New System.Drawing.Point(8, 24)
        Me.lblLabelNormTiltAccelXNow.Name = "lblLabelNormTiltAccelXNow"
        Me.lblLabelNormTiltAccelXNow.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelNormTiltAccelXNow.TabIndex = 28
        Me.lblLabelNormTiltAccelXNow.Text = "Accel X Now:"
        '
        'lblNormTiltAccelYNow
        '
        Me.lblNormTiltAccelYNow.BackColor = System.Drawing.Color.White
        Me.lblNormTiltAccelYNow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNormTiltAccelYNow.Location = New System.Drawing.Point(112, 46)
        Me.lblNormTiltAccelYNow.Name = "lblNormTiltAccelYNow"
        Me.lblNormTiltAccelYNow.Size = New System.Drawing.Size(56, 22)
        Me.lblNormTiltAccelYNow.TabIndex = 27
        Me.lblNormTiltAccelYNow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNormTiltAccelYNow
        '
        Me.lblLabelNormTiltAccelYNow.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNormTiltAccelYNow.Location = New System.Drawing.Point(8, 46)
        Me.lblLabelNormTiltAccelYNow.Name = "lblLabelNormTiltAccelYNow"
        Me.lblLabelNormTiltAccelYNow.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelNormTiltAccelYNow.TabIndex = 26
        Me.lblLabelNormTiltAccelYNow.Text = "Accel Y Now:"
        '
        'lblNormTiltAccelZNow
        '
        Me.lblNormTiltAccelZNow.BackColor = System.Drawing.Color.White
        Me.lblNormTiltAccelZNow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNormTiltAccelZNow.Location = New System.Drawing.Point(112, 68)
        Me.lblNormTiltAccelZNow.Name = "lblNormTiltAccelZNow"
        Me.lblNormTiltAccelZNow.Size = New System.Drawing.Size(56, 22)
        Me.lblNormTiltAccelZNow.TabIndex = 25
        Me.lblNormTiltAccelZNow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNormTiltAccelZNow
        '
        Me.lblLabelNormTiltAccelZNow.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNormTiltAccelZNow.Location = New System.Drawing.Point(8, 68)
        Me.lblLabelNormTiltAccelZNow.Name = "lblLabelNormTiltAccelZNow"
        Me.lblLabelNormTiltAccelZNow.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelNormTiltAccelZNow.TabIndex = 24
        Me.lblLabelNormTiltAccelZNow.Text = "Accel Z Now:"
        '
        'lblNormTiltGyroZNow
        '
        Me.lblNormTiltGyroZNow.BackColor = System.Drawing.Color.White
        Me.lblNormTiltGyroZNow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNormTiltGyroZNow.Location = New System.Drawing.Point(112, 134)
        Me.lblNormTiltGyroZNow.Name = "lblNormTiltGyroZNow"
        Me.lblNormTiltGyroZNow.Size = New System.Drawing.Size(56, 22)
        Me.lblNormTiltGyroZNow.TabIndex = 23
        Me.lblNormTiltGyroZNow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNormTiltGyroZNow
        '
        Me.lblLabelNormTiltGyroZNow.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNormTiltGyroZNow.Location = New System.Drawing.Point(8, 134)
        Me.lblLabelNormTiltGyroZNow.Name = "lblLabelNormTiltGyroZNow"
        Me.lblLabelNormTiltGyroZNow.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelNormTiltGyroZNow.TabIndex = 22
        Me.lblLabelNormTiltGyroZNow.Text = "Gyro Z Now:"
        '
        'lblNormTiltGyroYNow
        '
        Me.lblNormTiltGyroYNow.BackColor = System.Drawing.Color.White
        Me.lblNormTiltGyroYNow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNormTiltGyroYNow.Location = New System.Drawing.Point(112, 112)
        Me.lblNormTiltGyroYNow.Name = "lblNormTiltGyroYNow"
        Me.lblNormTiltGyroYNow.Size = New System.Drawing.Size(56, 22)
        Me.lblNormTiltGyroYNow.TabIndex = 21
        Me.lblNormTiltGyroYNow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNormTiltGyroYNow
        '
        Me.lblLabelNormTiltGyroYNow.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNormTiltGyroYNow.Location = New System.Drawing.Point(8, 112)
        Me.lblLabelNormTiltGyroYNow.Name = "lblLabelNormTiltGyroYNow"
        Me.lblLabelNormTiltGyroYNow.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelNormTiltGyroYNow.TabIndex = 20
        Me.lblLabelNormTiltGyroYNow.Text = "Gyro Y Now:"
        '
        'lblNormTiltGyroXNow
        '
        Me.lblNormTiltGyroXNow.BackColor = System.Drawing.Color.White
        Me.lblNormTiltGyroXNow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNormTiltGyroXNow.Location = New System.Drawing.Point(112, 90)
        Me.lblNormTiltGyroXNow.Name = "lblNormTiltGyroXNow"
        Me.lblNormTiltGyroXNow.Size = New System.Drawing.Size(56, 22)
        Me.lblNormTiltGyroXNow.TabIndex = 19
        Me.lblNormTiltGyroXNow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNormTiltGyroXNow
        '
        Me.lblLabelNormTiltGyroXNow.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNormTiltGyroXNow.Location = New System.Drawing.Point(8, 90)
        Me.lblLabelNormTiltGyroXNow.Name = "lblLabelNormTiltGyroXNow"
        Me.lblLabelNormTiltGyroXNow.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelNormTiltGyroXNow.TabIndex = 18
        Me.lblLabelNormTiltGyroXNow.Text = "Gyro X Now:"
        '
        'chkNormTilt
        '
        Me.chkNormTilt.Location = New System.Drawing.Point(8, 0)
        Me.chkNormTilt.Name = "chkNormTilt"
        Me.chkNormTilt.Size = New System.Drawing.Size(160, 24)
        Me.chkNormTilt.TabIndex = 17
        Me.chkNormTilt.Text = "Normalized Tilt"
        Me.chkNormTilt.UseVisualStyleBackColor = True
        '
        'lblNormTiltAngleHNow
        '
        Me.lblNormTiltAngleHNow.BackColor = System.Drawing.Color.White
        Me.lblNormTiltAngleHNow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNormTiltAngleHNow.Location = New System.Drawing.Point(112, 200)
        Me.lblNormTiltAngleHNow.Name = "lblNormTiltAngleHNow"
        Me.lblNormTiltAngleHNow.Size = New System.Drawing.Size(56, 22)
        Me.lblNormTiltAngleHNow.TabIndex = 7
        Me.lblNormTiltAngleHNow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNormTiltAngleHNow
        '
        Me.lblLabelNormTiltAngleHNow.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNormTiltAngleHNow.Location = New System.Drawing.Point(8, 200)
        Me.lblLabelNormTiltAngleHNow.Name = "lblLabelNormTiltAngleHNow"
        Me.lblLabelNormTiltAngleHNow.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelNormTiltAngleHNow.TabIndex = 6
        Me.lblLabelNormTiltAngleHNow.Text = "Angle H Now:"
        '
        'lblNormTiltAngleRNow
        '
        Me.lblNormTiltAngleRNow.BackColor = System.Drawing.Color.White
        Me.lblNormTiltAngleRNow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNormTiltAngleRNow.Location = New System.Drawing.Point(112, 178)
        Me.lblNormTiltAngleRNow.Name = "lblNormTiltAngleRNow"
        Me.lblNormTiltAngleRNow.Size = New System.Drawing.Size(56, 22)
        Me.lblNormTiltAngleRNow.TabIndex = 5
        Me.lblNormTiltAngleRNow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNormTiltAngleRNow
        '
        Me.lblLabelNormTiltAngleRNow.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNormTiltAngleRNow.Location = New System.Drawing.Point(8, 178)
        Me.lblLabelNormTiltAngleRNow.Name = "lblLabelNormTiltAngleRNow"
        Me.lblLabelNormTiltAngleRNow.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelNormTiltAngleRNow.TabIndex = 4
        Me.lblLabelNormTiltAngleRNow.Text = "Angle R Now:"
        '
        'lblNormTiltAnglePNow
        '
        Me.lblNormTiltAnglePNow.BackColor = System.Drawing.Color.White
        Me.lblNormTiltAnglePNow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNormTiltAnglePNow.Location = New System.Drawing.Point(112, 156)
        Me.lblNormTiltAnglePNow.Name = "lblNormTiltAnglePNow"
        Me.lblNormTiltAnglePNow.Size = New System.Drawing.Size(56, 22)
        Me.lblNormTiltAnglePNow.TabIndex = 3
        Me.lblNormTiltAnglePNow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNormTiltAnglePNow
        '
        Me.lblLabelNormTiltAnglePNow.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNormTiltAnglePNow.Location = New System.Drawing.Point(8, 156)
        Me.lblLabelNormTiltAnglePNow.Name = "lblLabelNormTiltAnglePNow"
        Me.lblLabelNormTiltAnglePNow.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelNormTiltAnglePNow.TabIndex = 2
        Me.lblLabelNormTiltAnglePNow.Text = "Angle P Now:"
        '
        'panIMU
        '
        Me.panIMU.BackColor = System.Drawing.Color.Gainsboro
        Me.panIMU.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panIMU.Controls.Add(Me.lblLabelIMUeTiltXNow)
        Me.panIMU.Controls.Add(Me.lblIMUeTiltXNow)
        Me.panIMU.Controls.Add(Me.lblLabelIMUeTiltYNow)
        Me.panIMU.Controls.Add(Me.lblIMUeTiltYNow)
        Me.panIMU.Controls.Add(Me.lblIMUGyroZNow)
        Me.panIMU.Controls.Add(Me.lblLabelIMUGyroZNow)
        Me.panIMU.Controls.Add(Me.lblIMUGyroYNow)
        Me.panIMU.Controls.Add(Me.lblLabelIMUGyroYNow)
        Me.panIMU.Controls.Add(Me.chkIMU)
        Me.panIMU.Controls.Add(Me.lblLabelIMUAccelXNow)
        Me.panIMU.Controls.Add(Me.lblIMUAccelXNow)
        Me.panIMU.Controls.Add(Me.lblLabelIMUAccelYNow)
        Me.panIMU.Controls.Add(Me.lblIMUAccelYNow)
        Me.panIMU.Controls.Add(Me.lblLabelIMUAccelZNow)
        Me.panIMU.Controls.Add(Me.lblIMUAccelZNow)
        Me.panIMU.Controls.Add(Me.lblLabelIMUMagXNow)
        Me.panIMU.Controls.Add(Me.lblIMUGyroXNow)
        Me.panIMU.Controls.Add(Me.lblIMUMagXNow)
        Me.panIMU.Controls.Add(Me.lblLabelIMUGyroXNow)
        Me.panIMU.Controls.Add(Me.lblLabelIMUMagYNow)
        Me.panIMU.Controls.Add(Me.lblIMUMagZNow)
        Me.panIMU.Controls.Add(Me.lblIMUMagYNow)
        Me.panIMU.Controls.Add(Me.lblLabelIMUMagZNow)
        Me.panIMU.Location = New System.Drawing.Point(184, 8)
        Me.panIMU.Name = "panIMU"
        Me.panIMU.Size = New System.Drawing.Size(176, 328)
        Me.panIMU.TabIndex = 9
        '
        'lblLabelIMUeTiltXNow
        '
        Me.lblLabelIMUeTiltXNow.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelIMUeTiltXNow.Location = New System.Drawing.Point(8, 222)
        Me.lblLabelIMUeTiltXNow.Name = "lblLabelIMUeTiltXNow"
        Me.lblLabelIMUeTiltXNow.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelIMUeTiltXNow.TabIndex = 30
        Me.lblLabelIMUeTiltXNow.Text = "eTilt X Now:"
        '
        'lblIMUeTiltXNow
        '
        Me.lblIMUeTiltXNow.BackColor = System.Drawing.Color.White
        Me.lblIMUeTiltXNow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIMUeTiltXNow.Location = New System.Drawing.Point(112, 222)
        Me.lblIMUeTiltXNow.Name = "lblIMUeTiltXNow"
        Me.lblIMUeTiltXNow.Size = New System.Drawing.Size(56, 22)
        Me.lblIMUeTiltXNow.TabIndex = 31
        Me.lblIMUeTiltXNow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelIMUeTiltYNow
        '
        Me.lblLabelIMUeTiltYNow.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelIMUeTiltYNow.Location = New System.Drawing.Point(8, 244)
        Me.lblLabelIMUeTiltYNow.Name = "lblLabelIMUeTiltYNow"
        Me.lblLabelIMUeTiltYNow.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelIMUeTiltYNow.TabIndex = 32
        Me.lblLabelIMUeTiltYNow.Text = "eTilt Y Now:"
        '
        'lblIMUeTiltYNow
        '
        Me.lblIMUeTiltYNow.BackColor = System.Drawing.Color.White
        Me.lblIMUeTiltYNow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIMUeTiltYNow.Location = New System.Drawing.Point(112, 244)
        Me.lblIMUeTiltYNow.Name = "lblIMUeTiltYNow"
        Me.lblIMUeTiltYNow.Size = New System.Drawing.Size(56, 22)
        Me.lblIMUeTiltYNow.TabIndex = 33
        Me.lblIMUeTiltYNow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblIMUGyroZNow
        '
        Me.lblIMUGyroZNow.BackColor = System.Drawing.Color.White
        Me.lblIMUGyroZNow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIMUGyroZNow.Location = New System.Drawing.Point(112, 200)
        Me.lblIMUGyroZNow.Name = "lblIMUGyroZNow"
        Me.lblIMUGyroZNow.Size = New System.Drawing.Size(56, 22)
        Me.lblIMUGyroZNow.TabIndex = 29
        Me.lblIMUGyroZNow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelIMUGyroZNow
        '
        Me.lblLabelIMUGyroZNow.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelIMUGyroZNow.Location = New System.Drawing.Point(8, 200)
        Me.lblLabelIMUGyroZNow.Name = "lblLabelIMUGyroZNow"
        Me.lblLabelIMUGyroZNow.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelIMUGyroZNow.TabIndex = 28
        Me.lblLabelIMUGyroZNow.Text = "Gyro Z Now:"
        '
        'lblIMUGyroYNow
        '
        Me.lblIMUGyroYNow.BackColor = System.Drawing.Color.White
        Me.lblIMUGyroYNow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIMUGyroYNow.Location = New System.Drawing.Point(112, 178)
        Me.lblIMUGyroYNow.Name = "lblIMUGyroYNow"
        Me.lblIMUGyroYNow.Size = New System.Drawing.Size(56, 22)
        Me.lblIMUGyroYNow.TabIndex = 27
        Me.lblIMUGyroYNow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelIMUGyroYNow
        '
        Me.lblLabelIMUGyroYNow.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelIMUGyroYNow.Location = New System.Drawing.Point(8, 178)
        Me.lblLabelIMUGyroYNow.Name = "lblLabelIMUGyroYNow"
        Me.lblLabelIMUGyroYNow.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelIMUGyroYNow.TabIndex = 26
        Me.lblLabelIMUGyroYNow.Text = "Gyro Y Now:"
        '
        'chkIMU
        '
        Me.chkIMU.Location = New System.Drawing.Point(8, 0)
        Me.chkIMU.Name = "chkIMU"
        Me.chkIMU.Size = New System.Drawing.Size(160, 24)
        Me.chkIMU.TabIndex = 17
        Me.chkIMU.Text = "IMU"
        Me.chkIMU.UseVisualStyleBackColor = True
        '
        'lblLabelIMUAccelXNow
        '
        Me.lblLabelIMUAccelXNow.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelIMUAccelXNow.Location = New System.Drawing.Point(8, 24)
        Me.lblLabelIMUAccelXNow.Name = "lblLabelIMUAccelXNow"
        Me.lblLabelIMUAccelXNow.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelIMUAccelXNow.TabIndex = 2
        Me.lblLabelIMUAccelXNow.Text = "Accel X Now:"
        '
        'lblIMUAccelXNow
        '
        Me.lblIMUAccelXNow.BackColor = System.Drawing.Color.White
        Me.lblIMUAccelXNow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIMUAccelXNow.Location = New System.Drawing.Point(112, 24)
        Me.lblIMUAccelXNow.Name = "lblIMUAccelXNow"
        Me.lblIMUAccelXNow.Size = New System.Drawing.Size(56, 22)
        Me.lblIMUAccelXNow.TabIndex = 3
        Me.lblIMUAccelXNow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelIMUAccelYNow
        '
        Me.lblLabelIMUAccelYNow.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelIMUAccelYNow.Location = New System.Drawing.Point(8, 46)
        Me.lblLabelIMUAccelYNow.Name = "lblLabelIMUAccelYNow"
        Me.lblLabelIMUAccelYNow.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelIMUAccelYNow.TabIndex = 4
        Me.lblLabelIMUAccelYNow.Text = "Accel Y Now:"
        '
        'lblIMUAccelYNow
        '
        Me.lblIMUAccelYNow.BackColor = System.Drawing.Color.White
        Me.lblIMUAccelYNow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIMUAccelYNow.Location = New System.Drawing.Point(112, 46)
        Me.lblIMUAccelYNow.Name = "lblIMUAccelYNow"
        Me.lblIMUAccelYNow.Size = New System.Drawing.Size(56, 22)
        Me.lblIMUAccelYNow.TabIndex = 5
        Me.lblIMUAccelYNow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelIMUAccelZNow
        '
        Me.lblLabelIMUAccelZNow.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelIMUAccelZNow.Location = New System.Drawing.Point(8, 68)
        Me.lblLabelIMUAccelZNow.Name = "lblLabelIMUAccelZNow"
        Me.lblLabelIMUAccelZNow.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelIMUAccelZNow.TabIndex = 6
        Me.lblLabelIMUAccelZNow.Text = "Accel Z Now:"
        '
        'lblIMUAccelZNow
        '
        Me.lblIMUAccelZNow.BackColor = System.Drawing.Color.White
        Me.lblIMUAccelZNow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIMUAccelZNow.Location = New System.Drawing.Point(112, 68)
        Me.lblIMUAccelZNow.Name = "lblIMUAccelZNow"
        Me.lblIMUAccelZNow.Size = New System.Drawing.Size(56, 22)
        Me.lblIMUAccelZNow.TabIndex = 7
        Me.lblIMUAccelZNow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelIMUMagXNow
        '
        Me.lblLabelIMUMagXNow.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelIMUMagXNow.Location = New System.Drawing.Point(8, 90)
        Me.lblLabelIMUMagXNow.Name = "lblLabelIMUMagXNow"
        Me.lblLabelIMUMagXNow.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelIMUMagXNow.TabIndex = 8
        Me.lblLabelIMUMagXNow.Text = "Mag X Now:"
        '
        'lblIMUGyroXNow
        '
        Me.lblIMUGyroXNow.BackColor = System.Drawing.Color.White
        Me.lblIMUGyroXNow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIMUGyroXNow.Location = New System.Drawing.Point(112, 156)
        Me.lblIMUGyroXNow.Name = "lblIMUGyroXNow"
        Me.lblIMUGyroXNow.Size = New System.Drawing.Size(56, 22)
        Me.lblIMUGyroXNow.TabIndex = 25
        Me.lblIMUGyroXNow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblIMUMagXNow
        '
        Me.lblIMUMagXNow.BackColor = System.Drawing.Color.White
        Me.lblIMUMagXNow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIMUMagXNow.Location = New System.Drawing.Point(112, 90)
        Me.lblIMUMagXNow.Name = "lblIMUMagXNow"
        Me.lblIMUMagXNow.Size = New System.Drawing.Size(56, 22)
        Me.lblIMUMagXNow.TabIndex = 9
        Me.lblIMUMagXNow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelIMUGyroXNow
        '
        Me.lblLabelIMUGyroXNow.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelIMUGyroXNow.Location = New System.Drawing.Point(8, 156)
        Me.lblLabelIMUGyroXNow.Name = "lblLabelIMUGyroXNow"
        Me.lblLabelIMUGyroXNow.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelIMUGyroXNow.TabIndex = 24
        Me.lblLabelIMUGyroXNow.Text = "Gyro X Now:"
        '
        'lblLabelIMUMagYNow
        '
        Me.lblLabelIMUMagYNow.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelIMUMagYNow.Location = New System.Drawing.Point(8, 112)
        Me.lblLabelIMUMagYNow.Name = "lblLabelIMUMagYNow"
        Me.lblLabelIMUMagYNow.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelIMUMagYNow.TabIndex = 10
        Me.lblLabelIMUMagYNow.Text = "Mag Y Now:"
        '
        'lblIMUMagZNow
        '
        Me.lblIMUMagZNow.BackColor = System.Drawing.Color.White
        Me.lblIMUMagZNow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIMUMagZNow.Location = New System.Drawing.Point(112, 134)
        Me.lblIMUMagZNow.Name = "lblIMUMagZNow"
        Me.lblIMUMagZNow.Size = New System.Drawing.Size(56, 22)
        Me.lblIMUMagZNow.TabIndex = 23
        Me.lblIMUMagZNow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblIMUMagYNow
        '
        Me.lblIMUMagYNow.BackColor = System.Drawing.Color.White
        Me.lblIMUMagYNow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIMUMagYNow.Location = New System.Drawing.Point(112, 112)
        Me.lblIMUMagYNow.Name = "lblIMUMagYNow"
        Me.lblIMUMagYNow.Size = New System.Drawing.Size(56, 22)
        Me.lblIMUMagYNow.TabIndex = 11
        Me.lblIMUMagYNow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelIMUMagZNow
        '
        Me.lblLabelIMUMagZNow.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelIMUMagZNow.Location = New System.Drawing.Point(8, 134)
        Me.lblLabelIMUMagZNow.Name = "lblLabelIMUMagZNow"
        Me.lblLabelIMUMagZNow.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelIMUMagZNow.TabIndex = 22
        Me.lblLabelIMUMagZNow.Text = "Mag Z Now:"
        '
        'lblCompassMagTotal
        '
        Me.lblCompassMagTotal.BackColor = System.Drawing.Color.White
        Me.lblCompassMagTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCompassMagTotal.Location = New System.Drawing.Point(112, 156)
        Me.lblCompassMagTotal.Name = "lblCompassMagTotal"
        Me.lblCompassMagTotal.Size = New System.Drawing.Size(56, 22)
        Me.lblCompassMagTotal.TabIndex = 25
        Me.lblCompassMagTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelCompassMagTotal
        '
        Me.lblLabelCompassMagTotal.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelCompassMagTotal.Location = New System.Drawing.Point(8, 156)
        Me.lblLabelCompassMagTotal.Name = "lblLabelCompassMagTotal"
        Me.lblLabelCompassMagTotal.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelCompassMagTotal.TabIndex = 24
        Me.lblLabelCompassMagTotal.Text = "Mag Total:"
        '
        'lblCompassMagH
        '
        Me.lblCompassMagH.BackColor = System.Drawing.Color.White
        Me.lblCompassMagH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCompassMagH.Location = New System.Drawing.Point(112, 134)
        Me.lblCompassMagH.Name = "lblCompassMagH"
        Me.lblCompassMagH.Size = New System.Drawing.Size(56, 22)
        Me.lblCompassMagH.TabIndex = 23
        Me.lblCompassMagH.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelCompassMagH
        '
        Me.lblLabelCompassMagH.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelCompassMagH.Location = New System.Drawing.Point(8, 134)
        Me.lblLabelCompassMagH.Name = "lblLabelCompassMagH"
        Me.lblLabelCompassMagH.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelCompassMagH.TabIndex = 22
        Me.lblLabelCompassMagH.Text = "MagH:"
        '
        'lblCompassDip
        '
        Me.lblCompassDip.BackColor = System.Drawing.Color.White
        Me.lblCompassDip.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCompassDip.Location = New System.Drawing.Point(112, 112)
        Me.lblCompassDip.Name = "lblCompassDip"
        Me.lblCompassDip.Size = New System.Drawing.Size(56, 22)
        Me.lblCompassDip.TabIndex = 11
        Me.lblCompassDip.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelCompassDip
        '
        Me.lblLabelCompassDip.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelCompassDip.Location = New System.Drawing.Point(8, 112)
        Me.lblLabelCompassDip.Name = "lblLabelCompassDip"
        Me.lblLabelCompassDip.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelCompassDip.TabIndex = 10
        Me.lblLabelCompassDip.Text = "Dip:"
        '
        'lblCompassIncline
        '
        Me.lblCompassIncline.BackColor = System.Drawing.Color.White
        Me.lblCompassIncline.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCompassIncline.Location = New System.Drawing.Point(112, 90)
        Me.lblCompassIncline.Name = "lblCompassIncline"
        Me.lblCompassIncline.Size = New System.Drawing.Size(56, 22)
        Me.lblCompassIncline.TabIndex = 9
        Me.lblCompassIncline.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelCompassIncline
        '
        Me.lblLabelCompassIncline.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelCompassIncline.Location = New System.Drawing.Point(8, 90)
        Me.lblLabelCompassIncline.Name = "lblLabelCompassIncline"
        Me.lblLabelCompassIncline.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelCompassIncline.TabIndex = 8
        Me.lblLabelCompassIncline.Text = "Incline:"
        '
        'lblCompassRoll
        '
        Me.lblCompassRoll.BackColor = System.Drawing.Color.White
        Me.lblCompassRoll.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCompassRoll.Location = New System.Drawing.Point(112, 68)
        Me.lblCompassRoll.Name = "lblCompassRoll"
        Me.lblCompassRoll.Size = New System.Drawing.Size(56, 22)
        Me.lblCompassRoll.TabIndex = 7
        Me.lblCompassRoll.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelCompassRoll
        '
        Me.lblLabelCompassRoll.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelCompassRoll.Location = New System.Drawing.Point(8, 68)
        Me.lblLabelCompassRoll.Name = "lblLabelCompassRoll"
        Me.lblLabelCompassRoll.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelCompassRoll.TabIndex = 6
        Me.lblLabelCompassRoll.Text = "Roll:"
        '
        'lblCompassPitch
        '
        Me.lblCompassPitch.BackColor = System.Drawing.Color.White
        Me.lblCompassPitch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCompassPitch.Location = New System.Drawing.Point(112, 46)
        Me.lblCompassPitch.Name = "lblCompassPitch"
        Me.lblCompassPitch.Size = New System.Drawing.Size(56, 22)
        Me.lblCompassPitch.TabIndex = 5
        Me.lblCompassPitch.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelCompassPitch
        '
        Me.lblLabelCompassPitch.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelCompassPitch.Location = New System.Drawing.Point(8, 46)
        Me.lblLabelCompassPitch.Name = "lblLabelCompassPitch"
        Me.lblLabelCompassPitch.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelCompassPitch.TabIndex = 4
        Me.lblLabelCompassPitch.Text = "Pitch:"
        '
        'lblCompassHeading
        '
        Me.lblCompassHeading.BackColor = System.Drawing.Color.White
        Me.lblCompassHeading.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCompassHeading.Location = New System.Drawing.Point(112, 24)
        Me.lblCompassHeading.Name = "lblCompassHeading"
        Me.lblCompassHeading.Size = New System.Drawing.Size(56, 22)
        Me.lblCompassHeading.TabIndex = 3
        Me.lblCompassHeading.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelCompassHeading
        '
        Me.lblLabelCompassHeading.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelCompassHeading.Location = New System.Drawing.Point(8, 24)
        Me.lblLabelCompassHeading.Name = "lblLabelCompassHeading"
        Me.lblLabelCompassHeading.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelCompassHeading.TabIndex = 2
        Me.lblLabelCompassHeading.Text = "Heading:"
        '
        'panNormMag
        '
        Me.panNormMag.BackColor = System.Drawing.Color.Silver
        Me.panNormMag.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panNormMag.Controls.Add(Me.lblNormMagAngleH)
        Me.panNormMag.Controls.Add(Me.lblLabelNormMagAngleH)
        Me.panNormMag.Controls.Add(Me.lblNormMagV)
        Me.panNormMag.Controls.Add(Me.lblLabelNormMagV)
        Me.panNormMag.Controls.Add(Me.chkNormMag)
        Me.panNormMag.Controls.Add(Me.lblNormMagE)
        Me.panNormMag.Controls.Add(Me.lblLabelNormMagE)
        Me.panNormMag.Controls.Add(Me.lblNormMagN)
        Me.panNormMag.Controls.Add(Me.lblLabelNormMagN)
        Me.panNormMag.Controls.Add(Me.lblNormMagZ)
        Me.panNormMag.Controls.Add(Me.lblLabelNormMagZ)
        Me.panNormMag.Controls.Add(Me.lblNormMagY)
        Me.panNormMag.Controls.Add(Me.lblLabelNormMagY)
        Me.panNormMag.Controls.Add(Me.lblNormMagAngleP)
        Me.panNormMag.Controls.Add(Me.lblLabelNormMagAngleP)
        Me.panNormMag.Controls.Add(Me.lblNormMagX)
        Me.panNormMag.Controls.Add(Me.lblLabelNormMagX)
        Me.panNormMag.Controls.Add(Me.lblNormMagAngleR)
        Me.panNormMag.Controls.Add(Me.lblLabelNormMagAngleR)
        Me.panNormMag.Location = New System.Drawing.Point(8, 336)
        Me.panNormMag.Name = "panNormMag"
        Me.panNormMag.Size = New System.Drawing.Size(176, 272)
        Me.panNormMag.TabIndex = 10
        '
        'lblNormMagAngleH
        '
        Me.lblNormMagAngleH.BackColor = System.Drawing.Color.White
        Me.lblNormMagAngleH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNormMagAngleH.Location = New System.Drawing.Point(112, 200)
        Me.lblNormMagAngleH.Name = "lblNormMagAngleH"
        Me.lblNormMagAngleH.Size = New System.Drawing.Size(56, 22)
        Me.lblNormMagAngleH.TabIndex = 21
        Me.lblNormMagAngleH.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNormMagAngleH
        '
        Me.lblLabelNormMagAngleH.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNormMagAngleH.Location = New System.Drawing.Point(8, 200)
        Me.lblLabelNormMagAngleH.Name = "lblLabelNormMagAngleH"
        Me.lblLabelNormMagAngleH.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelNormMagAngleH.TabIndex = 20
        Me.lblLabelNormMagAngleH.Text = "Angle H:"
        '
        'lblNormMagV
        '
        Me.lblNormMagV.BackColor = System.Drawing.Color.White
        Me.lblNormMagV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNormMagV.Location = New System.Drawing.Point(112, 134)
        Me.lblNormMagV.Name = "lblNormMagV"
        Me.lblNormMagV.Size = New System.Drawing.Size(56, 22)
        Me.lblNormMagV.TabIndex = 19
        Me.lblNormMagV.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNormMagV
        '
        Me.lblLabelNormMagV.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNormMagV.Location = New System.Drawing.Point(8, 134)
        Me.lblLabelNormMagV.Name = "lblLabelNormMagV"
        Me.lblLabelNormMagV.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelNormMagV.TabIndex = 18
        Me.lblLabelNormMagV.Text = "Mag V:"
        '
        'chkNormMag
        '
        Me.chkNormMag.Location = New System.Drawing.Point(8, 0)
        Me.chkNormMag.Name = "chkNormMag"
        Me.chkNormMag.Size = New System.Drawing.Size(160, 24)
        Me.chkNormMag.TabIndex = 17
        Me.chkNormMag.Text = "Normalized Mag"
        Me.chkNormMag.UseVisualStyleBackColor = True
        '
        'lblNormMagE
        '
        Me.lblNormMagE.BackColor = System.Drawing.Color.White
        Me.lblNormMagE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNormMagE.Location = New System.Drawing.Point(112, 112)
        Me.lblNormMagE.Name = "lblNormMagE"
        Me.lblNormMagE.Size = New System.Drawing.Size(56, 22)
        Me.lblNormMagE.TabIndex = 16
        Me.lblNormMagE.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNormMagE
        '
        Me.lblLabelNormMagE.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNormMagE.Location = New System.Drawing.Point(8, 112)
        Me.lblLabelNormMagE.Name = "lblLabelNormMagE"
        Me.lblLabelNormMagE.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelNormMagE.TabIndex = 15
        Me.lblLabelNormMagE.Text = "Mag E:"
        '
        'lblNormMagN
        '
        Me.lblNormMagN.BackColor = System.Drawing.Color.White
        Me.lblNormMagN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNormMagN.Location = New System.Drawing.Point(112, 90)
        Me.lblNormMagN.Name = "lblNormMagN"
        Me.lblNormMagN.Size = New System.Drawing.Size(56, 22)
        Me.lblNormMagN.TabIndex = 14
        Me.lblNormMagN.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNormMagN
        '
        Me.lblLabelNormMagN.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNormMagN.Location = New System.Drawing.Point(8, 90)
        Me.lblLabelNormMagN.Name = "lblLabelNormMagN"
        Me.lblLabelNormMagN.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelNormMagN.TabIndex = 13
        Me.lblLabelNormMagN.Text = "Mag N:"
        '
        'lblNormMagZ
        '
        Me.lblNormMagZ.BackColor = System.Drawing.Color.White
        Me.lblNormMagZ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNormMagZ.Location = New System.Drawing.Point(112, 68)
        Me.lblNormMagZ.Name = "lblNormMagZ"
        Me.lblNormMagZ.Size = New System.Drawing.Size(56, 22)
        Me.lblNormMagZ.TabIndex = 11
        Me.lblNormMagZ.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNormMagZ
        '
        Me.lblLabelNormMagZ.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNormMagZ.Location = New System.Drawing.Point(8, 68)
        Me.lblLabelNormMagZ.Name = "lblLabelNormMagZ"
        Me.lblLabelNormMagZ.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelNormMagZ.TabIndex = 10
        Me.lblLabelNormMagZ.Text = "Mag Z:"
        '
        'lblNormMagY
        '
        Me.lblNormMagY.BackColor = System.Drawing.Color.White
        Me.lblNormMagY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNormMagY.Location = New System.Drawing.Point(112, 46)
        Me.lblNormMagY.Name = "lblNormMagY"
        Me.lblNormMagY.Size = New System.Drawing.Size(56, 22)
        Me.lblNormMagY.TabIndex = 9
        Me.lblNormMagY.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNormMagY
        '
        Me.lblLabelNormMagY.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNormMagY.Location = New System.Drawing.Point(8, 46)
        Me.lblLabelNormMagY.Name = "lblLabelNormMagY"
        Me.lblLabelNormMagY.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelNormMagY.TabIndex = 8
        Me.lblLabelNormMagY.Text = "Mag Y:"
        '
        'lblNormMagAngleP
        '
        Me.lblNormMagAngleP.BackColor = System.Drawing.Color.White
        Me.lblNormMagAngleP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNormMagAngleP.Location = New System.Drawing.Point(112, 156)
        Me.lblNormMagAngleP.Name = "lblNormMagAngleP"
        Me.lblNormMagAngleP.Size = New System.Drawing.Size(56, 22)
        Me.lblNormMagAngleP.TabIndex = 3
        Me.lblNormMagAngleP.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNormMagAngleP
        '
        Me.lblLabelNormMagAngleP.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNormMagAngleP.Location = New System.Drawing.Point(8, 156)
        Me.lblLabelNormMagAngleP.Name = "lblLabelNormMagAngleP"
        Me.lblLabelNormMagAngleP.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelNormMagAngleP.TabIndex = 2
        Me.lblLabelNormMagAngleP.Text = "Angle P:"
        '
        'lblNormMagX
        '
        Me.lblNormMagX.BackColor = System.Drawing.Color.White
        Me.lblNormMagX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNormMagX.Location = New System.Drawing.Point(112, 24)
        Me.lblNormMagX.Name = "lblNormMagX"
        Me.lblNormMagX.Size = New System.Drawing.Size(56, 22)
        Me.lblNormMagX.TabIndex = 7
        Me.lblNormMagX.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNormMagX
        '
        Me.lblLabelNormMagX.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNormMagX.Location = New System.Drawing.Point(8, 24)
        Me.lblLabelNormMagX.Name = "lblLabelNormMagX"
        Me.lblLabelNormMagX.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelNormMagX.TabIndex = 6
        Me.lblLabelNormMagX.Text = "Mag X:"
        '
        'lblNormMagAngleR
        '
        Me.lblNormMagAngleR.BackColor = System.Drawing.Color.White
        Me.lblNormMagAngleR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNormMagAngleR.Location = New System.Drawing.Point(112, 178)
        Me.lblNormMagAngleR.Name = "lblNormMagAngleR"
        Me.lblNormMagAngleR.Size = New System.Drawing.Size(56, 22)
        Me.lblNormMagAngleR.TabIndex = 5
        Me.lblNormMagAngleR.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNormMagAngleR
        '
        Me.lblLabelNormMagAngleR.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNormMagAngleR.Location = New System.Drawing.Point(8, 178)
        Me.lblLabelNormMagAngleR.Name = "lblLabelNormMagAngleR"
        Me.lblLabelNormMagAngleR.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelNormMagAngleR.TabIndex = 4
        Me.lblLabelNormMagAngleR.Text = "Angle R:"
        '
        'panRawGyro
        '
        Me.panRawGyro.BackColor = System.Drawing.Color.Silver
        Me.panRawGyro.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panRawGyro.Controls.Add(Me.lblRawGyroBridge)
        Me.panRawGyro.Controls.Add(Me.lblLabelRawGyroBridge)
        Me.panRawGyro.Controls.Add(Me.lblRawGyroCNow)
        Me.panRawGyro.Controls.Add(Me.lblLabelRawGyroCNow)
        Me.panRawGyro.Controls.Add(Me.lblRawGyroBNow)
        Me.panRawGyro.Controls.Add(Me.lblLabelRawGyroBNow)
        Me.panRawGyro.Controls.Add(Me.chkRawGyro)
        Me.panRawGyro.Controls.Add(Me.lblRawGyroANow)
        Me.panRawGyro.Controls.Add(Me.lblLabelRawGyroANow)
        Me.panRawGyro.Controls.Add(Me.lblRawGyroCTemp)
        Me.panRawGyro.Controls.Add(Me.lblLabelRawGyroCTemp)
        Me.panRawGyro.Controls.Add(Me.lblRawGyroBTemp)
        Me.panRawGyro.Controls.Add(Me.lblLabelRawGyroBTemp)
        Me.panRawGyro.Controls.Add(Me.lblRawGyroATemp)
        Me.panRawGyro.Controls.Add(Me.lblLabelRawGyroATemp)
        Me.panRawGyro.Controls.Add(Me.lblRawGyroC)
        Me.panRawGyro.Controls.Add(Me.lblLabelRawGyroC)
        Me.panRawGyro.Controls.Add(Me.lblRawGyroB)
        Me.panRawGyro.Controls.Add(Me.lblLabelRawGyroB)
        Me.panRawGyro.Controls.Add(Me.lblRawGyroA)
        Me.panRawGyro.Controls.Add(Me.lblLabelRawGyroA)
        Me.panRawGyro.Location = New System.Drawing.Point(360, 336)
        Me.panRawGyro.Name = "panRawGyro"
        Me.panRawGyro.Size = New System.Drawing.Size(176, 272)
        Me.panRawGyro.TabIndex = 11
        '
        'lblRawGyroBridge
        '
        Me.lblRawGyroBridge.BackColor = System.Drawing.Color.White
        Me.lblRawGyroBridge.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawGyroBridge.Location = New System.Drawing.Point(112, 222)
        Me.lblRawGyroBridge.Name = "lblRawGyroBridge"
        Me.lblRawGyroBridge.Size = New System.Drawing.Size(56, 22)
        Me.lblRawGyroBridge.TabIndex = 27
        Me.lblRawGyroBridge.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawGyroBridge
        '
        Me.lblLabelRawGyroBridge.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawGyroBridge.Location = New System.Drawing.Point(8, 222)
        Me.lblLabelRawGyroBridge.Name = "lblLabelRawGyroBridge"
        Me.lblLabelRawGyroBridge.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelRawGyroBridge.TabIndex = 26
        Me.lblLabelRawGyroBridge.Text = "Bridge Meas:"
        '
        'lblRawGyroCNow
        '
        Me.lblRawGyroCNow.BackColor = System.Drawing.Color.White
        Me.lblRawGyroCNow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawGyroCNow.Location = New System.Drawing.Point(112, 200)
        Me.lblRawGyroCNow.Name = "lblRawGyroCNow"
        Me.lblRawGyroCNow.Size = New System.Drawing.Size(56, 22)
        Me.lblRawGyroCNow.TabIndex = 25
        Me.lblRawGyroCNow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawGyroCNow
        '
        Me.lblLabelRawGyroCNow.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawGyroCNow.Location = New System.Drawing.Point(8, 200)
        Me.lblLabelRawGyroCNow.Name = "lblLabelRawGyroCNow"
        Me.lblLabelRawGyroCNow.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelRawGyroCNow.TabIndex = 24
        Me.lblLabelRawGyroCNow.Text = "Gyro C Now:"
        '
        'lblRawGyroBNow
        '
        Me.lblRawGyroBNow.BackColor = System.Drawing.Color.White
        Me.lblRawGyroBNow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawGyroBNow.Location = New System.Drawing.Point(112, 178)
        Me.lblRawGyroBNow.Name = "lblRawGyroBNow"
        Me.lblRawGyroBNow.Size = New System.Drawing.Size(56, 22)
        Me.lblRawGyroBNow.TabIndex = 23
        Me.lblRawGyroBNow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawGyroBNow
        '
        Me.lblLabelRawGyroBNow.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawGyroBNow.Location = New System.Drawing.Point(8, 178)
        Me.lblLabelRawGyroBNow.Name = "lblLabelRawGyroBNow"
        Me.lblLabelRawGyroBNow.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelRawGyroBNow.TabIndex = 22
        Me.lblLabelRawGyroBNow.Text = "Gyro B Now:"
        '
        'chkRawGyro
        '
        Me.chkRawGyro.Location = New System.Drawing.Point(8, 0)
        Me.chkRawGyro.Name = "chkRawGyro"
        Me.chkRawGyro.Size = New System.Drawing.Size(160, 24)
        Me.chkRawGyro.TabIndex = 17
        Me.chkRawGyro.Text = "Raw Gyro"
        Me.chkRawGyro.UseVisualStyleBackColor = True
        '
        'lblRawGyroANow
        '
        Me.lblRawGyroANow.BackColor = System.Drawing.Color.White
        Me.lblRawGyroANow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawGyroANow.Location = New System.Drawing.Point(112, 156)
        Me.lblRawGyroANow.Name = "lblRawGyroANow"
        Me.lblRawGyroANow.Size = New System.Drawing.Size(56, 22)
        Me.lblRawGyroANow.TabIndex = 16
        Me.lblRawGyroANow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawGyroANow
        '
        Me.lblLabelRawGyroANow.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawGyroANow.Location = New System.Drawing.Point(8, 156)
        Me.lblLabelRawGyroANow.Name = "lblLabelRawGyroANow"
        Me.lblLabelRawGyroANow.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelRawGyroANow.TabIndex = 15
        Me.lblLabelRawGyroANow.Text = "Gyro A Now:"
        '
        'lblRawGyroCTemp
        '
        Me.lblRawGyroCTemp.BackColor = System.Drawing.Color.White
        Me.lblRawGyroCTemp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawGyroCTemp.Location = New System.Drawing.Point(112, 134)
        Me.lblRawGyroCTemp.Name = "lblRawGyroCTemp"
        Me.lblRawGyroCTemp.Size = New System.Drawing.Size(56, 22)
        Me.lblRawGyroCTemp.TabIndex = 14
        Me.lblRawGyroCTemp.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawGyroCTemp
        '
        Me.lblLabelRawGyroCTemp.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawGyroCTemp.Location = New System.Drawing.Point(8, 134)
        Me.lblLabelRawGyroCTemp.Name = "lblLabelRawGyroCTemp"
        Me.lblLabelRawGyroCTemp.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelRawGyroCTemp.TabIndex = 13
        Me.lblLabelRawGyroCTemp.Text = "Gyro C Temp:"
        '
        'lblRawGyroBTemp
        '
        Me.lblRawGyroBTemp.BackColor = System.Drawing.Color.White
        Me.lblRawGyroBTemp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawGyroBTemp.Location = New System.Drawing.Point(112, 112)
        Me.lblRawGyroBTemp.Name = "lblRawGyroBTemp"
        Me.lblRawGyroBTemp.Size = New System.Drawing.Size(56, 22)
        Me.lblRawGyroBTemp.TabIndex = 11
        Me.lblRawGyroBTemp.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawGyroBTemp
        '
        Me.lblLabelRawGyroBTemp.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawGyroBTemp.Location = New System.Drawing.Point(8, 112)
        Me.lblLabelRawGyroBTemp.Name = "lblLabelRawGyroBTemp"
        Me.lblLabelRawGyroBTemp.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelRawGyroBTemp.TabIndex = 10
        Me.lblLabelRawGyroBTemp.Text = "Gyro B Temp:"
        '
        'lblRawGyroATemp
        '
        Me.lblRawGyroATemp.BackColor = System.Drawing.Color.White
        Me.lblRawGyroATemp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawGyroATemp.Location = New System.Drawing.Point(112, 90)
        Me.lblRawGyroATemp.Name = "lblRawGyroATemp"
        Me.lblRawGyroATemp.Size = New System.Drawing.Size(56, 22)
        Me.lblRawGyroATemp.TabIndex = 9
        Me.lblRawGyroATemp.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawGyroATemp
        '
        Me.lblLabelRawGyroATemp.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawGyroATemp.Location = New System.Drawing.Point(8, 90)
        Me.lblLabelRawGyroATemp.Name = "lblLabelRawGyroATemp"
        Me.lblLabelRawGyroATemp.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelRawGyroATemp.TabIndex = 8
        Me.lblLabelRawGyroATemp.Text = "Gyro A Temp:"
        '
        'lblRawGyroC
        '
        Me.lblRawGyroC.BackColor = System.Drawing.Color.White
        Me.lblRawGyroC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawGyroC.Location = New System.Drawing.Point(112, 68)
        Me.lblRawGyroC.Name = "lblRawGyroC"
        Me.lblRawGyroC.Size = New System.Drawing.Size(56, 22)
        Me.lblRawGyroC.TabIndex = 7
        Me.lblRawGyroC.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawGyroC
        '
        Me.lblLabelRawGyroC.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawGyroC.Location = New System.Drawing.Point(8, 68)
        Me.lblLabelRawGyroC.Name = "lblLabelRawGyroC"
        Me.lblLabelRawGyroC.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelRawGyroC.TabIndex = 6
        Me.lblLabelRawGyroC.Text = "Gyro C:"
        '
        'lblRawGyroB
        '
        Me.lblRawGyroB.BackColor = System.Drawing.Color.White
        Me.lblRawGyroB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawGyroB.Location = New System.Drawing.Point(112, 46)
        Me.lblRawGyroB.Name = "lblRawGyroB"
        Me.lblRawGyroB.Size = New System.Drawing.Size(56, 22)
        Me.lblRawGyroB.TabIndex = 5
        Me.lblRawGyroB.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawGyroB
        '
        Me.lblLabelRawGyroB.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawGyroB.Location = New System.Drawing.Point(8, 46)
        Me.lblLabelRawGyroB.Name = "lblLabelRawGyroB"
        Me.lblLabelRawGyroB.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelRawGyroB.TabIndex = 4
        Me.lblLabelRawGyroB.Text = "Gyro B:"
        '
        'lblRawGyroA
        '
        Me.lblRawGyroA.BackColor = System.Drawing.Color.White
        Me.lblRawGyroA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawGyroA.Location = New System.Drawing.Point(112, 24)
        Me.lblRawGyroA.Name = "lblRawGyroA"
        Me.lblRawGyroA.Size = New System.Drawing.Size(56, 22)
        Me.lblRawGyroA.TabIndex = 3
        Me.lblRawGyroA.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawGyroA
        '
        Me.lblLabelRawGyroA.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawGyroA.Location = New System.Drawing.Point(8, 24)
        Me.lblLabelRawGyroA.Name = "lblLabelRawGyroA"
        Me.lblLabelRawGyroA.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelRawGyroA.TabIndex = 2
        Me.lblLabelRawGyroA.Text = "Gyro A:"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(792, 560)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(97, 32)
        Me.btnClose.TabIndex = 12
        Me.btnClose.Text = "&Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'chkDegrees
        '
        Me.chkDegrees.BackColor = System.Drawing.Color.Transparent
        Me.chkDegrees.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDegrees.Location = New System.Drawing.Point(552, 472)
        Me.chkDegrees.Name = "chkDegrees"
        Me.chkDegrees.Size = New System.Drawing.Size(208, 24)
        Me.chkDegrees.TabIndex = 18
        Me.chkDegrees.Text = "Show angles in degrees"
        Me.chkDegrees.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkDegrees.UseVisualStyleBackColor = False
        '
        'btnQuery
        '
        Me.btnQuery.Location = New System.Drawing.Point(792, 504)
        Me.btnQuery.Name = "btnQuery"
        Me.btnQuery.Size = New System.Drawing.Size(96, 32)
        Me.btnQuery.TabIndex = 19
        Me.btnQuery.Text = "Query"
        Me.btnQuery.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Enabled = False
        Me.btnApply.Location = New System.Drawing.Point(544, 408)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(344, 32)
        Me.btnApply.TabIndex = 20
        Me.btnApply.Text = "Apply BNR Sentence Data Selections"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'lblUpdateRate
        '
        Me.lblUpdateRate.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdateRate.Location = New System.Drawing.Point(704, 448)
        Me.lblUpdateRate.Name = "lblUpdateRate"
        Me.lblUpdateRate.Size = New System.Drawing.Size(56, 24)
        Me.lblUpdateRate.TabIndex = 22
        Me.lblUpdateRate.Text = "0"
        Me.lblUpdateRate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelUpdateRate
        '
        Me.lblLabelUpdateRate.BackColor = System.Drawing.Color.Transparent
        Me.lblLabelUpdateRate.Location = New System.Drawing.Point(552, 448)
        Me.lblLabelUpdateRate.Name = "lblLabelUpdateRate"
        Me.lblLabelUpdateRate.Size = New System.Drawing.Size(152, 24)
        Me.lblLabelUpdateRate.TabIndex = 21
        Me.lblLabelUpdateRate.Text = "BNR Update Rate:"
        '
        'HelpProvider
        '
        Me.HelpProvider.HelpNamespace = ""
        '
        'timResize
        '
        '
        'panHidden
        '
        Me.panHidden.BackgroundImage = CType(resources.GetObject("panHidden.BackgroundImage"), System.Drawing.Image)
        Me.panHidden.Controls.Add(Me.panMixData)
        Me.panHidden.Controls.Add(Me.lblLabelUpdateRate)
        Me.panHidden.Controls.Add(Me.lblQueriesTaken)
        Me.panHidden.Controls.Add(Me.panCompass)
        Me.panHidden.Controls.Add(Me.lblLabelQueriesTaken)
        Me.panHidden.Controls.Add(Me.btnApply)
        Me.panHidden.Controls.Add(Me.txtQueryCount)
        Me.panHidden.Controls.Add(Me.lblUpdateRate)
        Me.panHidden.Controls.Add(Me.lblQueryCount)
        Me.panHidden.Controls.Add(Me.btnQuery)
        Me.panHidden.Controls.Add(Me.chkDegrees)
        Me.panHidden.Controls.Add(Me.btnClose)
        Me.panHidden.Controls.Add(Me.panRawGyro)
        Me.panHidden.Controls.Add(Me.panNormMag)
        Me.panHidden.Controls.Add(Me.panIMU)
        Me.panHidden.Controls.Add(Me.panNormTilt)
        Me.panHidden.Controls.Add(Me.panRawMag)
        Me.panHidden.Controls.Add(Me.panRawTilt)
        Me.panHidden.Location = New System.Drawing.Point(0, 0)
        Me.panHidden.Name = "panHidden"
        Me.panHidden.Size = New System.Drawing.Size(904, 616)
        Me.panHidden.TabIndex = 23
        '
        'panMixData
        '
        Me.panMixData.BackColor = System.Drawing.Color.Silver
        Me.panMixData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panMixData.Controls.Add(Me.lblMixDataStatusFlags)
        Me.panMixData.Controls.Add(Me.lblLabelMixDataStatusFlags)
        Me.panMixData.Controls.Add(Me.lblMixDataHeading)
        Me.panMixData.Controls.Add(Me.lblLabelMixDataHeading)
        Me.panMixData.Controls.Add(Me.lblMixDataGyroZ)
        Me.panMixData.Controls.Add(Me.lblLabelMixDataGyroZ)
        Me.panMixData.Controls.Add(Me.lblMixDataGyroZNow)
        Me.panMixData.Controls.Add(Me.lblLabelMixDataGyroZNow)
        Me.panMixData.Controls.Add(Me.lblMixDataAccelZ)
        Me.panMixData.Controls.Add(Me.lblLabelMixDataAccelT)
        Me.panMixData.Controls.Add(Me.lblMixDataAccelY)
        Me.panMixData.Controls.Add(Me.lblMixDataAngleR)
        Me.panMixData.Controls.Add(Me.lblLabelMixDataAngleR)
        Me.panMixData.Controls.Add(Me.lblLabelMixDataAccelY)
        Me.panMixData.Controls.Add(Me.lblMixDataAngleRNow)
        Me.panMixData.Controls.Add(Me.lblLabelMixDataAngleRNow)
        Me.panMixData.Controls.Add(Me.lblMixDataeTiltYNow)
        Me.panMixData.Controls.Add(Me.lblMixDataGyroR)
        Me.panMixData.Controls.Add(Me.lblLabelMixDataGyroR)
        Me.panMixData.Controls.Add(Me.lblLabelMixDataeTiltYNow)
        Me.panMixData.Controls.Add(Me.lblMixDataGyroYNow)
        Me.panMixData.Controls.Add(Me.lblLabelMixDataGyroYNow)
        Me.panMixData.Controls.Add(Me.chkMixData)
        Me.panMixData.Controls.Add(Me.lblMixDataAnglePNow)
        Me.panMixData.Controls.Add(Me.lblLabelMixDataeTiltXNow)
        Me.panMixData.Controls.Add(Me.lblLabelMixDataAccelX)
        Me.panMixData.Controls.Add(Me.lblLabelMixDataAnglePNow)
        Me.panMixData.Controls.Add(Me.lblMixDataAccelX)
        Me.panMixData.Controls.Add(Me.lblMixDataeTiltXNow)
        Me.panMixData.Controls.Add(Me.lblMixDataGyroP)
        Me.panMixData.Controls.Add(Me.lblLabelMixDataGyroXNow)
        Me.panMixData.Controls.Add(Me.lblMixDataGyroXNow)
        Me.panMixData.Controls.Add(Me.lblLabelMixDataGyroP)
        Me.panMixData.Location = New System.Drawing.Point(712, 8)
        Me.panMixData.Name = "panMixData"
        Me.panMixData.Size = New System.Drawing.Size(176, 392)
        Me.panMixData.TabIndex = 43
        '
        'lblMixDataStatusFlags
        '
        Me.lblMixDataStatusFlags.BackColor = System.Drawing.Color.White
        Me.lblMixDataStatusFlags.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMixDataStatusFlags.Location = New System.Drawing.Point(112, 354)
        Me.lblMixDataStatusFlags.Name = "lblMixDataStatusFlags"
        Me.lblMixDataStatusFlags.Size = New System.Drawing.Size(56, 22)
        Me.lblMixDataStatusFlags.TabIndex = 43
        Me.lblMixDataStatusFlags.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelMixDataStatusFlags
        '
        Me.lblLabelMixDataStatusFlags.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelMixDataStatusFlags.Location = New System.Drawing.Point(8, 354)
        Me.lblLabelMixDataStatusFlags.Name = "lblLabelMixDataStatusFlags"
        Me.lblLabelMixDataStatusFlags.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelMixDataStatusFlags.TabIndex = 42
        Me.lblLabelMixDataStatusFlags.Text = "Status Flags:"
        '
        'lblMixDataHeading
        '
        Me.lblMixDataHeading.BackColor = System.Drawing.Color.White
        Me.lblMixDataHeading.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMixDataHeading.Location = New System.Drawing.Point(112, 332)
        Me.lblMixDataHeading.Name = "lblMixDataHeading"
        Me.lblMixDataHeading.Size = New System.Drawing.Size(56, 22)
        Me.lblMixDataHeading.TabIndex = 41
        Me.lblMixDataHeading.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelMixDataHeading
        '
        Me.lblLabelMixDataHeading.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelMixDataHeading.Location = New System.Drawing.Point(8, 332)
        Me.lblLabelMixDataHeading.Name = "lblLabelMixDataHeading"
        Me.lblLabelMixDataHeading.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelMixDataHeading.TabIndex = 40
        Me.lblLabelMixDataHeading.Text = "Heading:"
        '
        'lblMixDataGyroZ
        '
        Me.lblMixDataGyroZ.BackColor = System.Drawing.Color.White
        Me.lblMixDataGyroZ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMixDataGyroZ.Location = New System.Drawing.Point(112, 310)
        Me.lblMixDataGyroZ.Name = "lblMixDataGyroZ"
        Me.lblMixDataGyroZ.Size = New System.Drawing.Size(56, 22)
        Me.lblMixDataGyroZ.TabIndex = 39
        Me.lblMixDataGyroZ.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelMixDataGyroZ
        '
        Me.lblLabelMixDataGyroZ.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelMixDataGyroZ.Location = New System.Drawing.Point(8, 310)
        Me.lblLabelMixDataGyroZ.Name = "lblLabelMixDataGyroZ"
        Me.lblLabelMixDataGyroZ.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelMixDataGyroZ.TabIndex = 38
        Me.lblLabelMixDataGyroZ.Text = "Gyro Z:"
        '
        'lblMixDataGyroZNow
        '
        Me.lblMixDataGyroZNow.BackColor = System.Drawing.Color.White
        Me.lblMixDataGyroZNow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMixDataGyroZNow.Location = New System.Drawing.Point(112, 288)
        Me.lblMixDataGyroZNow.Name = "lblMixDataGyroZNow"
        Me.lblMixDataGyroZNow.Size = New System.Drawing.Size(56, 22)
        Me.lblMixDataGyroZNow.TabIndex = 37
        Me.lblMixDataGyroZNow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelMixDataGyroZNow
        '
        Me.lblLabelMixDataGyroZNow.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelMixDataGyroZNow.Location = New System.Drawing.Point(8, 288)
        Me.lblLabelMixDataGyroZNow.Name = "lblLabelMixDataGyroZNow"
        Me.lblLabelMixDataGyroZNow.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelMixDataGyroZNow.TabIndex = 36
        Me.lblLabelMixDataGyroZNow.Text = "Gyro Z Now:"
        '
        'lblMixDataAccelZ
        '
        Me.lblMixDataAccelZ.BackColor = System.Drawing.Color.White
        Me.lblMixDataAccelZ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMixDataAccelZ.Location = New System.Drawing.Point(112, 266)
        Me.lblMixDataAccelZ.Name = "lblMixDataAccelZ"
        Me.lblMixDataAccelZ.Size = New System.Drawing.Size(56, 22)
        Me.lblMixDataAccelZ.TabIndex = 35
        Me.lblMixDataAccelZ.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelMixDataAccelT
        '
        Me.lblLabelMixDataAccelT.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelMixDataAccelT.Location = New System.Drawing.Point(8, 266)
        Me.lblLabelMixDataAccelT.Name = "lblLabelMixDataAccelT"
        Me.lblLabelMixDataAccelT.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelMixDataAccelT.TabIndex = 34
        Me.lblLabelMixDataAccelT.Text = "Accel T:"
        '
        'lblMixDataAccelY
        '
        Me.lblMixDataAccelY.BackColor = System.Drawing.Color.White
        Me.lblMixDataAccelY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMixDataAccelY.Location = New System.Drawing.Point(112, 156)
        Me.lblMixDataAccelY.Name = "lblMixDataAccelY"
        Me.lblMixDataAccelY.Size = New System.Drawing.Size(56, 22)
        Me.lblMixDataAccelY.TabIndex = 25
        Me.lblMixDataAccelY.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblMixDataAngleR
        '
        Me.lblMixDataAngleR.BackColor = System.Drawing.Color.White
        Me.lblMixDataAngleR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMixDataAngleR.Location = New System.Drawing.Point(112, 244)
        Me.lblMixDataAngleR.Name = "lblMixDataAngleR"
        Me.lblMixDataAngleR.Size = New System.Drawing.Size(56, 22)
        Me.lblMixDataAngleR.TabIndex = 33
        Me.lblMixDataAngleR.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelMixDataAngleR
        '
        Me.lblLabelMixDataAngleR.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelMixDataAngleR.Location = New System.Drawing.Point(8, 244)
        Me.lblLabelMixDataAngleR.Name = "lblLabelMixDataAngleR"
        Me.lblLabelMixDataAngleR.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelMixDataAngleR.TabIndex = 32
        Me.lblLabelMixDataAngleR.Text = "Angle R:"
        '
        'lblLabelMixDataAccelY
        '
        Me.lblLabelMixDataAccelY.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelMixDataAccelY.Location = New System.Drawing.Point(8, 156)
        Me.lblLabelMixDataAccelY.Name = "lblLabelMixDataAccelY"
        Me.lblLabelMixDataAccelY.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelMixDataAccelY.TabIndex = 24
        Me.lblLabelMixDataAccelY.Text = "Accel Y:"
        '
        'lblMixDataAngleRNow
        '
        Me.lblMixDataAngleRNow.BackColor = System.Drawing.Color.White
        Me.lblMixDataAngleRNow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMixDataAngleRNow.Location = New System.Drawing.Point(112, 222)
        Me.lblMixDataAngleRNow.Name = "lblMixDataAngleRNow"
        Me.lblMixDataAngleRNow.Size = New System.Drawing.Size(56, 22)
        Me.lblMixDataAngleRNow.TabIndex = 31
        Me.lblMixDataAngleRNow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelMixDataAngleRNow
        '
        Me.lblLabelMixDataAngleRNow.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelMixDataAngleRNow.Location = New System.Drawing.Point(8, 222)
        Me.lblLabelMixDataAngleRNow.Name = "lblLabelMixDataAngleRNow"
        Me.lblLabelMixDataAngleRNow.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelMixDataAngleRNow.TabIndex = 30
        Me.lblLabelMixDataAngleRNow.Text = "Angle R Now:"
        '
        'lblMixDataeTiltYNow
        '
        Me.lblMixDataeTiltYNow.BackColor = System.Drawing.Color.White
        Me.lblMixDataeTiltYNow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMixDataeTiltYNow.Location = New System.Drawing.Point(112, 134)
        Me.lblMixDataeTiltYNow.Name = "lblMixDataeTiltYNow"
        Me.lblMixDataeTiltYNow.Size = New System.Drawing.Size(56, 22)
        Me.lblMixDataeTiltYNow.TabIndex = 23
        Me.lblMixDataeTiltYNow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblMixDataGyroR
        '
        Me.lblMixDataGyroR.BackColor = System.Drawing.Color.White
        Me.lblMixDataGyroR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMixDataGyroR.Location = New System.Drawing.Point(112, 200)
        Me.lblMixDataGyroR.Name = "lblMixDataGyroR"
        Me.lblMixDataGyroR.Size = New System.Drawing.Size(56, 22)
        Me.lblMixDataGyroR.TabIndex = 29
        Me.lblMixDataGyroR.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelMixDataGyroR
        '
        Me.lblLabelMixDataGyroR.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelMixDataGyroR.Location = New System.Drawing.Point(8, 200)
        Me.lblLabelMixDataGyroR.Name = "lblLabelMixDataGyroR"
        Me.lblLabelMixDataGyroR.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelMixDataGyroR.TabIndex = 28
        Me.lblLabelMixDataGyroR.Text = "Gyro R:"
        '
        'lblLabelMixDataeTiltYNow
        '
        Me.lblLabelMixDataeTiltYNow.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelMixDataeTiltYNow.Location = New System.Drawing.Point(8, 134)
        Me.lblLabelMixDataeTiltYNow.Name = "lblLabelMixDataeTiltYNow"
        Me.lblLabelMixDataeTiltYNow.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelMixDataeTiltYNow.TabIndex = 22
        Me.lblLabelMixDataeTiltYNow.Text = "eTilt Y Now:"
        '
        'lblMixDataGyroYNow
        '
        Me.lblMixDataGyroYNow.BackColor = System.Drawing.Color.White
        Me.lblMixDataGyroYNow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMixDataGyroYNow.Location = New System.Drawing.Point(112, 178)
        Me.lblMixDataGyroYNow.Name = "lblMixDataGyroYNow"
        Me.lblMixDataGyroYNow.Size = New System.Drawing.Size(56, 22)
        Me.lblMixDataGyroYNow.TabIndex = 27
        Me.lblMixDataGyroYNow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelMixDataGyroYNow
        '
        Me.lblLabelMixDataGyroYNow.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelMixDataGyroYNow.Location = New System.Drawing.Point(8, 178)
        Me.lblLabelMixDataGyroYNow.Name = "lblLabelMixDataGyroYNow"
        Me.lblLabelMixDataGyroYNow.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelMixDataGyroYNow.TabIndex = 26
        Me.lblLabelMixDataGyroYNow.Text = "Gyro Y Now:"
        '
        'chkMixData
        '
        Me.chkMixData.Location = New System.Drawing.Point(8, 0)
        Me.chkMixData.Name = "chkMixData"
        Me.chkMixData.Size = New System.Drawing.Size(160, 24)
        Me.chkMixData.TabIndex = 17
        Me.chkMixData.Text = "Mix Data"
        Me.chkMixData.UseVisualStyleBackColor = True
        '
        'lblMixDataAnglePNow
        '
        Me.lblMixDataAnglePNow.BackColor = System.Drawing.Color.White
        Me.lblMixDataAnglePNow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMixDataAnglePNow.Location = New System.Drawing.Point(112, 112)
        Me.lblMixDataAnglePNow.Name = "lblMixDataAnglePNow"
        Me.lblMixDataAnglePNow.Size = New System.Drawing.Size(56, 22)
        Me.lblMixDataAnglePNow.TabIndex = 11
        Me.lblMixDataAnglePNow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelMixDataeTiltXNow
        '
        Me.lblLabelMixDataeTiltXNow.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelMixDataeTiltXNow.Location = New System.Drawing.Point(8, 24)
        Me.lblLabelMixDataeTiltXNow.Name = "lblLabelMixDataeTiltXNow"
        Me.lblLabelMixDataeTiltXNow.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelMixDataeTiltXNow.TabIndex = 2
        Me.lblLabelMixDataeTiltXNow.Text = "eTilt X Now:"
        '
        'lblLabelMixDataAccelX
        '
        Me.lblLabelMixDataAccelX.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelMixDataAccelX.Location = New System.Drawing.Point(8, 46)
        Me.lblLabelMixDataAccelX.Name = "lblLabelMixDataAccelX"
        Me.lblLabelMixDataAccelX.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelMixDataAccelX.TabIndex = 4
        Me.lblLabelMixDataAccelX.Text = "Accel X:"
        '
        'lblLabelMixDataAnglePNow
        '
        Me.lblLabelMixDataAnglePNow.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelMixDataAnglePNow.Location = New System.Drawing.Point(8, 112)
        Me.lblLabelMixDataAnglePNow.Name = "lblLabelMixDataAnglePNow"
        Me.lblLabelMixDataAnglePNow.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelMixDataAnglePNow.TabIndex = 10
        Me.lblLabelMixDataAnglePNow.Text = "Angle P Now:"
        '
        'lblMixDataAccelX
        '
        Me.lblMixDataAccelX.BackColor = System.Drawing.Color.White
        Me.lblMixDataAccelX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMixDataAccelX.Location = New System.Drawing.Point(112, 46)
        Me.lblMixDataAccelX.Name = "lblMixDataAccelX"
        Me.lblMixDataAccelX.Size = New System.Drawing.Size(56, 22)
        Me.lblMixDataAccelX.TabIndex = 5
        Me.lblMixDataAccelX.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblMixDataeTiltXNow
        '
        Me.lblMixDataeTiltXNow.BackColor = System.Drawing.Color.White
        Me.lblMixDataeTiltXNow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMixDataeTiltXNow.Location = New System.Drawing.Point(112, 24)
        Me.lblMixDataeTiltXNow.Name = "lblMixDataeTiltXNow"
        Me.lblMixDataeTiltXNow.Size = New System.Drawing.Size(56, 22)
        Me.lblMixDataeTiltXNow.TabIndex = 3
        Me.lblMixDataeTiltXNow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblMixDataGyroP
        '
        Me.lblMixDataGyroP.BackColor = System.Drawing.Color.White
        Me.lblMixDataGyroP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMixDataGyroP.Location = New System.Drawing.Point(112, 90)
        Me.lblMixDataGyroP.Name = "lblMixDataGyroP"
        Me.lblMixDataGyroP.Size = New System.Drawing.Size(56, 22)
        Me.lblMixDataGyroP.TabIndex = 9
        Me.lblMixDataGyroP.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelMixDataGyroXNow
        '
        Me.lblLabelMixDataGyroXNow.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelMixDataGyroXNow.Location = New System.Drawing.Point(8, 68)
        Me.lblLabelMixDataGyroXNow.Name = "lblLabelMixDataGyroXNow"
        Me.lblLabelMixDataGyroXNow.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelMixDataGyroXNow.TabIndex = 6
        Me.lblLabelMixDataGyroXNow.Text = "Gyro X Now:"
        '
        'lblMixDataGyroXNow
        '
        Me.lblMixDataGyroXNow.BackColor = System.Drawing.Color.White
        Me.lblMixDataGyroXNow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMixDataGyroXNow.Location = New System.Drawing.Point(112, 68)
        Me.lblMixDataGyroXNow.Name = "lblMixDataGyroXNow"
        Me.lblMixDataGyroXNow.Size = New System.Drawing.Size(56, 22)
        Me.lblMixDataGyroXNow.TabIndex = 7
        Me.lblMixDataGyroXNow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelMixDataGyroP
        '
        Me.lblLabelMixDataGyroP.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelMixDataGyroP.Location = New System.Drawing.Point(8, 90)
        Me.lblLabelMixDataGyroP.Name = "lblLabelMixDataGyroP"
        Me.lblLabelMixDataGyroP.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelMixDataGyroP.TabIndex = 8
        Me.lblLabelMixDataGyroP.Text = "Gyro P:"
        '
        'lblQueriesTaken
        '
        Me.lblQueriesTaken.BackColor = System.Drawing.Color.Transparent
        Me.lblQueriesTaken.Location = New System.Drawing.Point(696, 528)
        Me.lblQueriesTaken.Name = "lblQueriesTaken"
        Me.lblQueriesTaken.Size = New System.Drawing.Size(80, 23)
        Me.lblQueriesTaken.TabIndex = 42
        Me.lblQueriesTaken.Visible = False
        '
        'panCompass
        '
        Me.panCompass.BackColor = System.Drawing.Color.Silver
        Me.panCompass.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panCompass.Controls.Add(Me.lblCompassGyroH)
        Me.panCompass.Controls.Add(Me.lblLabelCompassGyroH)
        Me.panCompass.Controls.Add(Me.lblCompassGyroR)
        Me.panCompass.Controls.Add(Me.lblLabelCompassGyroR)
        Me.panCompass.Controls.Add(Me.lblCompassMagTotal)
        Me.panCompass.Controls.Add(Me.lblCompassGyroP)
        Me.panCompass.Controls.Add(Me.lblLabelCompassGyroP)
        Me.panCompass.Controls.Add(Me.lblLabelCompassMagTotal)
        Me.panCompass.Controls.Add(Me.lblCompassAmbientTemp)
        Me.panCompass.Controls.Add(Me.lblLabelCompassAmbientTemp)
        Me.panCompass.Controls.Add(Me.lblCompassMagH)
        Me.panCompass.Controls.Add(Me.lblCompassInput_mV)
        Me.panCompass.Controls.Add(Me.lblLabelCompassInput_mV)
        Me.panCompass.Controls.Add(Me.lblLabelCompassMagH)
        Me.panCompass.Controls.Add(Me.lblCompassAccelTotal)
        Me.panCompass.Controls.Add(Me.lblLabelCompassAccelTotal)
        Me.panCompass.Controls.Add(Me.chkCompass)
        Me.panCompass.Controls.Add(Me.lblCompassDip)
        Me.panCompass.Controls.Add(Me.lblLabelCompassHeading)
        Me.panCompass.Controls.Add(Me.lblLabelCompassPitch)
        Me.panCompass.Controls.Add(Me.lblLabelCompassDip)
        Me.panCompass.Controls.Add(Me.lblCompassPitch)
        Me.panCompass.Controls.Add(Me.lblCompassHeading)
        Me.panCompass.Controls.Add(Me.lblCompassIncline)
        Me.panCompass.Controls.Add(Me.lblLabelCompassRoll)
        Me.panCompass.Controls.Add(Me.lblCompassRoll)
        Me.panCompass.Controls.Add(Me.lblLabelCompassIncline)
        Me.panCompass.Location = New System.Drawing.Point(360, 8)
        Me.panCompass.Name = "panCompass"
        Me.panCompass.Size = New System.Drawing.Size(176, 328)
        Me.panCompass.TabIndex = 23
        '
        'lblCompassGyroH
        '
        Me.lblCompassGyroH.BackColor = System.Drawing.Color.White
        Me.lblCompassGyroH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCompassGyroH.Location = New System.Drawing.Point(112, 288)
        Me.lblCompassGyroH.Name = "lblCompassGyroH"
        Me.lblCompassGyroH.Size = New System.Drawing.Size(56, 22)
        Me.lblCompassGyroH.TabIndex = 37
        Me.lblCompassGyroH.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelCompassGyroH
        '
        Me.lblLabelCompassGyroH.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelCompassGyroH.Location = New System.Drawing.Point(8, 288)
        Me.lblLabelCompassGyroH.Name = "lblLabelCompassGyroH"
        Me.lblLabelCompassGyroH.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelCompassGyroH.TabIndex = 36
        Me.lblLabelCompassGyroH.Text = "Gyro H:"
        '
        'lblCompassGyroR
        '
        Me.lblCompassGyroR.BackColor = System.Drawing.Color.White
        Me.lblCompassGyroR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCompassGyroR.Location = New System.Drawing.Point(112, 266)
        Me.lblCompassGyroR.Name = "lblCompassGyroR"
        Me.lblCompassGyroR.Size = New System.Drawing.Size(56, 22)
        Me.lblCompassGyroR.TabIndex = 35
        Me.lblCompassGyroR.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelCompassGyroR
        '
        Me.lblLabelCompassGyroR.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelCompassGyroR.Location = New System.Drawing.Point(8, 266)
        Me.lblLabelCompassGyroR.Name = "lblLabelCompassGyroR"
        Me.lblLabelCompassGyroR.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelCompassGyroR.TabIndex = 34
        Me.lblLabelCompassGyroR.Text = "Gyro R:"
        '
        'lblCompassGyroP
        '
        Me.lblCompassGyroP.BackColor = System.Drawing.Color.White
        Me.lblCompassGyroP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCompassGyroP.Location = New System.Drawing.Point(112, 244)
        Me.lblCompassGyroP.Name = "lblCompassGyroP"
        Me.lblCompassGyroP.Size = New System.Drawing.Size(56, 22)
        Me.lblCompassGyroP.TabIndex = 33
        Me.lblCompassGyroP.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelCompassGyroP
        '
        Me.lblLabelCompassGyroP.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelCompassGyroP.Location = New System.Drawing.Point(8, 244)
        Me.lblLabelCompassGyroP.Name = "lblLabelCompassGyroP"
        Me.lblLabelCompassGyroP.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelCompassGyroP.TabIndex = 32
        Me.lblLabelCompassGyroP.Text = "Gyro P:"
        '
        'lblCompassAmbientTemp
        '
        Me.lblCompassAmbientTemp.BackColor = System.Drawing.Color.White
        Me.lblCompassAmbientTemp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCompassAmbientTemp.Location = New System.Drawing.Point(112, 222)
        Me.lblCompassAmbientTemp.Name = "lblCompassAmbientTemp"
        Me.lblCompassAmbientTemp.Size = New System.Drawing.Size(56, 22)
        Me.lblCompassAmbientTemp.TabIndex = 31
        Me.lblCompassAmbientTemp.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelCompassAmbientTemp
        '
        Me.lblLabelCompassAmbientTemp.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelCompassAmbientTemp.Location = New System.Drawing.Point(8, 222)
        Me.lblLabelCompassAmbientTemp.Name = "lblLabelCompassAmbientTemp"
        Me.lblLabelCompassAmbientTemp.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelCompassAmbientTemp.TabIndex = 30
        Me.lblLabelCompassAmbientTemp.Text = "Ambient Temp:"
        '
        'lblCompassInput_mV
        '
        Me.lblCompassInput_mV.BackColor = System.Drawing.Color.White
        Me.lblCompassInput_mV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCompassInput_mV.Location = New System.Drawing.Point(112, 200)
        Me.lblCompassInput_mV.Name = "lblCompassInput_mV"
        Me.lblCompassInput_mV.Size = New System.Drawing.Size(56, 22)
        Me.lblCompassInput_mV.TabIndex = 29
        Me.lblCompassInput_mV.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelCompassInput_mV
        '
        Me.lblLabelCompassInput_mV.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelCompassInput_mV.Location = New System.Drawing.Point(8, 200)
        Me.lblLabelCompassInput_mV.Name = "lblLabelCompassInput_mV"
        Me.lblLabelCompassInput_mV.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelCompassInput_mV.TabIndex = 28
        Me.lblLabelCompassInput_mV.Text = "Input_mV:"
        '
        'lblCompassAccelTotal
        '
        Me.lblCompassAccelTotal.BackColor = System.Drawing.Color.White
        Me.lblCompassAccelTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCompassAccelTotal.Location = New System.Drawing.Point(112, 178)
        Me.lblCompassAccelTotal.Name = "lblCompassAccelTotal"
        Me.lblCompassAccelTotal.Size = New System.Drawing.Size(56, 22)
        Me.lblCompassAccelTotal.TabIndex = 27
        Me.lblCompassAccelTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelCompassAccelTotal
        '
        Me.lblLabelCompassAccelTotal.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelCompassAccelTotal.Location = New System.Drawing.Point(8, 178)
        Me.lblLabelCompassAccelTotal.Name = "lblLabelCompassAccelTotal"
        Me.lblLabelCompassAccelTotal.Size = New System.Drawing.Size(104, 22)
        Me.lblLabelCompassAccelTotal.TabIndex = 26
        Me.lblLabelCompassAccelTotal.Text = "Accel Total:"
        '
        'chkCompass
        '
        Me.chkCompass.Location = New System.Drawing.Point(8, 0)
        Me.chkCompass.Name = "chkCompass"
        Me.chkCompass.Size = New System.Drawing.Size(160, 24)
        Me.chkCompass.TabIndex = 17
        Me.chkCompass.Text = "Compass Data"
        Me.chkCompass.UseVisualStyleBackColor = True
        '
        'lblLabelQueriesTaken
        '
        Me.lblLabelQueriesTaken.BackColor = System.Drawing.Color.Transparent
        Me.lblLabelQueriesTaken.Location = New System.Drawing.Point(552, 528)
        Me.lblLabelQueriesTaken.Name = "lblLabelQueriesTaken"
        Me.lblLabelQueriesTaken.Size = New System.Drawing.Size(144, 24)
        Me.lblLabelQueriesTaken.TabIndex = 41
        Me.lblLabelQueriesTaken.Text = "Queries taken:"
        Me.lblLabelQueriesTaken.Visible = False
        '
        'txtQueryCount
        '
        Me.txtQueryCount.Location = New System.Drawing.Point(696, 504)
        Me.txtQueryCount.Name = "txtQueryCount"
        Me.txtQueryCount.Size = New System.Drawing.Size(80, 22)
        Me.txtQueryCount.TabIndex = 40
        '
        'lblQueryCount
        '
        Me.lblQueryCount.BackColor = System.Drawing.Color.Transparent
        Me.lblQueryCount.Location = New System.Drawing.Point(552, 504)
        Me.lblQueryCount.Name = "lblQueryCount"
        Me.lblQueryCount.Size = New System.Drawing.Size(144, 24)
        Me.lblQueryCount.TabIndex = 39
        Me.lblQueryCount.Text = "Queries to take:"
        '
        'NetResize
        '
        Me.NetResize.AutoSaveLayout = True
        Me.NetResize.DPIAutoResize = False
        Me.NetResize.ParentControl = Me
        '
        'frmBNR
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(901, 613)
        Me.Controls.Add(Me.panHidden)
        Me.DoubleBuffered = True
        Me.HelpProvider.SetHelpKeyword(Me, "BNR.htm")
        Me.HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmBNR"
        Me.HelpProvider.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.Tag = "1048576"
        Me.Text = "Binary Data"
        Me.panRawTilt.ResumeLayout(False)
        Me.panRawMag.ResumeLayout(False)
        Me.panNormTilt.ResumeLayout(False)
        Me.panIMU.ResumeLayout(False)
        Me.panNormMag.ResumeLayout(False)
        Me.panRawGyro.ResumeLayout(False)
        Me.panHidden.ResumeLayout(False)
        Me.panHidden.PerformLayout()
        Me.panMixData.ResumeLayout(False)
        Me.panCompass.ResumeLayout(False)
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
