Partial Class frmBIN
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBIN))
        Me.panRawTilt = New System.Windows.Forms.Panel()
        Me.lblRawTiltRefBm = New System.Windows.Forms.Label()
        Me.lblLabelRawTiltRefBm = New System.Windows.Forms.Label()
        Me.chkRawTilt = New System.Windows.Forms.CheckBox()
        Me.lblRawTiltRefBp = New System.Windows.Forms.Label()
        Me.lblLabelRawTiltRefBp = New System.Windows.Forms.Label()
        Me.lblRawTiltRefAm = New System.Windows.Forms.Label()
        Me.lblLabelRawTiltRefAm = New System.Windows.Forms.Label()
        Me.lblRawTiltRefAp = New System.Windows.Forms.Label()
        Me.lblLabelRawTiltRefAp = New System.Windows.Forms.Label()
        Me.lblRawTiltBm = New System.Windows.Forms.Label()
        Me.lblLabelRawTiltBm = New System.Windows.Forms.Label()
        Me.lblRawTiltBp = New System.Windows.Forms.Label()
        Me.lblLabelRawTiltBp = New System.Windows.Forms.Label()
        Me.lblRawTiltAm = New System.Windows.Forms.Label()
        Me.lblLabelRawTiltAm = New System.Windows.Forms.Label()
        Me.lblRawTiltAp = New System.Windows.Forms.Label()
        Me.lblLabelRawTiltAp = New System.Windows.Forms.Label()
        Me.panRawMag = New System.Windows.Forms.Panel()
        Me.chkRawMag = New System.Windows.Forms.CheckBox()
        Me.lblRawMagBridgeVoltage = New System.Windows.Forms.Label()
        Me.lblLabelRawMagBridgeVoltage = New System.Windows.Forms.Label()
        Me.lblRawMagSumC = New System.Windows.Forms.Label()
        Me.lblLabelRawMagSumC = New System.Windows.Forms.Label()
        Me.lblRawMagSumB = New System.Windows.Forms.Label()
        Me.lblLabelRawMagSumB = New System.Windows.Forms.Label()
        Me.lblRawMagSumA = New System.Windows.Forms.Label()
        Me.lblLabelRawMagSumA = New System.Windows.Forms.Label()
        Me.lblRawMagC = New System.Windows.Forms.Label()
        Me.lblLabelRawMagC = New System.Windows.Forms.Label()
        Me.lblRawMagB = New System.Windows.Forms.Label()
        Me.lblLabelRawMagB = New System.Windows.Forms.Label()
        Me.lblRawMagA = New System.Windows.Forms.Label()
        Me.lblLabelRawMagA = New System.Windows.Forms.Label()
        Me.panRawGyro = New System.Windows.Forms.Panel()
        Me.chkRawGyro = New System.Windows.Forms.CheckBox()
        Me.lblRawGyroBtemp = New System.Windows.Forms.Label()
        Me.lblLabelRawGyroBtemp = New System.Windows.Forms.Label()
        Me.lblRawGyroAtemp = New System.Windows.Forms.Label()
        Me.lblLabelRawGyroAtemp = New System.Windows.Forms.Label()
        Me.lblRawGyroBvref = New System.Windows.Forms.Label()
        Me.lblLabelRawGyroBvref = New System.Windows.Forms.Label()
        Me.lblRawGyroAvref = New System.Windows.Forms.Label()
        Me.lblLabelRawGyroAvref = New System.Windows.Forms.Label()
        Me.lblRawGyroB = New System.Windows.Forms.Label()
        Me.lblLabelRawGyroB = New System.Windows.Forms.Label()
        Me.lblRawGyroA = New System.Windows.Forms.Label()
        Me.lblLabelRawGyroA = New System.Windows.Forms.Label()
        Me.panNormTilt = New System.Windows.Forms.Panel()
        Me.chkNormTilt = New System.Windows.Forms.CheckBox()
        Me.lblNormTiltBridgeMeas = New System.Windows.Forms.Label()
        Me.lblLabelNormTiltBridgeMeas = New System.Windows.Forms.Label()
        Me.lblNormTiltGyroB = New System.Windows.Forms.Label()
        Me.lblLabelNormTiltGyroB = New System.Windows.Forms.Label()
        Me.lblNormTiltGyroA = New System.Windows.Forms.Label()
        Me.lblLabelNormTiltGyroA = New System.Windows.Forms.Label()
        Me.lblNormTiltB = New System.Windows.Forms.Label()
        Me.lblLabelNormTiltB = New System.Windows.Forms.Label()
        Me.lblNormTiltA = New System.Windows.Forms.Label()
        Me.lblLabelNormTiltA = New System.Windows.Forms.Label()
        Me.panNormMag = New System.Windows.Forms.Panel()
        Me.lblNormMagV = New System.Windows.Forms.Label()
        Me.lblLabelNormMagV = New System.Windows.Forms.Label()
        Me.chkNormMag = New System.Windows.Forms.CheckBox()
        Me.lblNormMagE = New System.Windows.Forms.Label()
        Me.lblLabelNormMagE = New System.Windows.Forms.Label()
        Me.lblNormMagN = New System.Windows.Forms.Label()
        Me.lblLabelNormMagN = New System.Windows.Forms.Label()
        Me.lblNormMagZ = New System.Windows.Forms.Label()
        Me.lblLabelNormMagZ = New System.Windows.Forms.Label()
        Me.lblNormMagY = New System.Windows.Forms.Label()
        Me.lblLabelNormMagY = New System.Windows.Forms.Label()
        Me.lblNormMagX = New System.Windows.Forms.Label()
        Me.lblLabelNormMagX = New System.Windows.Forms.Label()
        Me.lblNormMagTiltY = New System.Windows.Forms.Label()
        Me.lblLabelNormMagTiltY = New System.Windows.Forms.Label()
        Me.lblNormMagTiltX = New System.Windows.Forms.Label()
        Me.lblLabelNormMagTiltX = New System.Windows.Forms.Label()
        Me.panAngle = New System.Windows.Forms.Panel()
        Me.chkAngle = New System.Windows.Forms.CheckBox()
        Me.lblAngleAmbientTemp = New System.Windows.Forms.Label()
        Me.lblLabelAngleAmbientTemp = New System.Windows.Forms.Label()
        Me.lblAngleInputMv = New System.Windows.Forms.Label()
        Me.lblLabelAngleInputMv = New System.Windows.Forms.Label()
        Me.lblAngleMagH = New System.Windows.Forms.Label()
        Me.lblLabelAngleMagH = New System.Windows.Forms.Label()
        Me.lblAngleDip = New System.Windows.Forms.Label()
        Me.lblLabelAngleDip = New System.Windows.Forms.Label()
        Me.lblAngleRoll = New System.Windows.Forms.Label()
        Me.lblLabelAngleRoll = New System.Windows.Forms.Label()
        Me.lblAnglePitch = New System.Windows.Forms.Label()
        Me.lblLabelAnglePitch = New System.Windows.Forms.Label()
        Me.lblAngleHeading = New System.Windows.Forms.Label()
        Me.lblLabelAngleHeading = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.chkDegrees = New System.Windows.Forms.CheckBox()
        Me.btnQuery = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.lblUpdateRate = New System.Windows.Forms.Label()
        Me.lblLabelUpdateRate = New System.Windows.Forms.Label()
        Me.HelpProvider = New System.Windows.Forms.HelpProvider()
        Me.timResize = New System.Windows.Forms.Timer(Me.components)
        Me.panHidden = New System.Windows.Forms.Panel()
        Me.NetResize = New Softgroup.NetResize.NetResize(Me.components)
        Me.panRawTilt.SuspendLayout()
        Me.panRawMag.SuspendLayout()
        Me.panRawGyro.SuspendLayout()
        Me.panNormTilt.SuspendLayout()
        Me.panNormMag.SuspendLayout()
        Me.panAngle.SuspendLayout()
        Me.panHidden.SuspendLayout()
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panRawTilt
        '
        Me.panRawTilt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panRawTilt.Controls.Add(Me.lblRawTiltRefBm)
        Me.panRawTilt.Controls.Add(Me.lblLabelRawTiltRefBm)
        Me.panRawTilt.Controls.Add(Me.chkRawTilt)
        Me.panRawTilt.Controls.Add(Me.lblRawTiltRefBp)
        Me.panRawTilt.Controls.Add(Me.lblLabelRawTiltRefBp)
        Me.panRawTilt.Controls.Add(Me.lblRawTiltRefAm)
        Me.panRawTilt.Controls.Add(Me.lblLabelRawTiltRefAm)
        Me.panRawTilt.Controls.Add(Me.lblRawTiltRefAp)
        Me.panRawTilt.Controls.Add(Me.lblLabelRawTiltRefAp)
        Me.panRawTilt.Controls.Add(Me.lblRawTiltBm)
        Me.panRawTilt.Controls.Add(Me.lblLabelRawTiltBm)
        Me.panRawTilt.Controls.Add(Me.lblRawTiltBp)
        Me.panRawTilt.Controls.Add(Me.lblLabelRawTiltBp)
        Me.panRawTilt.Controls.Add(Me.lblRawTiltAm)
        Me.panRawTilt.Controls.Add(Me.lblLabelRawTiltAm)
        Me.panRawTilt.Controls.Add(Me.lblRawTiltAp)
        Me.panRawTilt.Controls.Add(Me.lblLabelRawTiltAp)
        Me.panRawTilt.Location = New System.Drawing.Point(8, 8)
        Me.panRawTilt.Name = "panRawTilt"
        Me.panRawTilt.Size = New System.Drawing.Size(176, 240)
        Me.panRawTilt.TabIndex = 6
        '
        'lblRawTiltRefBm
        '
        Me.lblRawTiltRefBm.BackColor = System.Drawing.Color.White
        Me.lblRawTiltRefBm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawTiltRefBm.Location = New System.Drawing.Point(112, 208)
        Me.lblRawTiltRefBm.Name = "lblRawTiltRefBm"
        Me.lblRawTiltRefBm.Size = New System.Drawing.Size(56, 24)
        Me.lblRawTiltRefBm.TabIndex = 19
        Me.lblRawTiltRefBm.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawTiltRefBm
        '
        Me.lblLabelRawTiltRefBm.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawTiltRefBm.Location = New System.Drawing.Point(8, 208)
        Me.lblLabelRawTiltRefBm.Name = "lblLabelRawTiltRefBm"
        Me.lblLabelRawTiltRefBm.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelRawTiltRefBm.TabIndex = 18
        Me.lblLabelRawTiltRefBm.Text = "Ref Bm:"
        '
        'chkRawTilt
        '
        Me.chkRawTilt.Location = New System.Drawing.Point(8, 8)
        Me.chkRawTilt.Name = "chkRawTilt"
        Me.chkRawTilt.Size = New System.Drawing.Size(160, 24)
        Me.chkRawTilt.TabIndex = 17
        Me.chkRawTilt.Text = "Raw Tilt"
        Me.chkRawTilt.UseVisualStyleBackColor = True
        '
        'lblRawTiltRefBp
        '
        Me.lblRawTiltRefBp.BackColor = System.Drawing.Color.White
        Me.lblRawTiltRefBp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawTiltRefBp.Location = New System.Drawing.Point(112, 184)
        Me.lblRawTiltRefBp.Name = "lblRawTiltRefBp"
        Me.lblRawTiltRefBp.Size = New System.Drawing.Size(56, 24)
        Me.lblRawTiltRefBp.TabIndex = 16
        Me.lblRawTiltRefBp.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawTiltRefBp
        '
        Me.lblLabelRawTiltRefBp.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawTiltRefBp.Location = New System.Drawing.Point(8, 184)
        Me.lblLabelRawTiltRefBp.Name = "lblLabelRawTiltRefBp"
        Me.lblLabelRawTiltRefBp.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelRawTiltRefBp.TabIndex = 15
        Me.lblLabelRawTiltRefBp.Text = "Ref Bp:"
        '
        'lblRawTiltRefAm
        '
        Me.lblRawTiltRefAm.BackColor = System.Drawing.Color.White
        Me.lblRawTiltRefAm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawTiltRefAm.Location = New System.Drawing.Point(112, 160)
        Me.lblRawTiltRefAm.Name = "lblRawTiltRefAm"
        Me.lblRawTiltRefAm.Size = New System.Drawing.Size(56, 24)
        Me.lblRawTiltRefAm.TabIndex = 14
        Me.lblRawTiltRefAm.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawTiltRefAm
        '
        Me.lblLabelRawTiltRefAm.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawTiltRefAm.Location = New System.Drawing.Point(8, 160)
        Me.lblLabelRawTiltRefAm.Name = "lblLabelRawTiltRefAm"
        Me.lblLabelRawTiltRefAm.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelRawTiltRefAm.TabIndex = 13
        Me.lblLabelRawTiltRefAm.Text = "Ref Am:"
        '
        'lblRawTiltRefAp
        '
        Me.lblRawTiltRefAp.BackColor = System.Drawing.Color.White
        Me.lblRawTiltRefAp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawTiltRefAp.Location = New System.Drawing.Point(112, 136)
        Me.lblRawTiltRefAp.Name = "lblRawTiltRefAp"
        Me.lblRawTiltRefAp.Size = New System.Drawing.Size(56, 24)
        Me.lblRawTiltRefAp.TabIndex = 11
        Me.lblRawTiltRefAp.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawTiltRefAp
        '
        Me.lblLabelRawTiltRefAp.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawTiltRefAp.Location = New System.Drawing.Point(8, 136)
        Me.lblLabelRawTiltRefAp.Name = "lblLabelRawTiltRefAp"
        Me.lblLabelRawTiltRefAp.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelRawTiltRefAp.TabIndex = 10
        Me.lblLabelRawTiltRefAp.Text = "Ref Ap:"
        '
        'lblRawTiltBm
        '
        Me.lblRawTiltBm.BackColor = System.Drawing.Color.White
        Me.lblRawTiltBm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawTiltBm.Location = New System.Drawing.Point(112, 112)
        Me.lblRawTiltBm.Name = "lblRawTiltBm"
        Me.lblRawTiltBm.Size = New System.Drawing.Size(56, 24)
        Me.lblRawTiltBm.TabIndex = 9
        Me.lblRawTiltBm.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawTiltBm
        '
        Me.lblLabelRawTiltBm.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawTiltBm.Location = New System.Drawing.Point(8, 112)
        Me.lblLabelRawTiltBm.Name = "lblLabelRawTiltBm"
        Me.lblLabelRawTiltBm.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelRawTiltBm.TabIndex = 8
        Me.lblLabelRawTiltBm.Text = "Tilt Bm:"
        '
        'lblRawTiltBp
        '
        Me.lblRawTiltBp.BackColor = System.Drawing.Color.White
        Me.lblRawTiltBp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawTiltBp.Location = New System.Drawing.Point(112, 88)
        Me.lblRawTiltBp.Name = "lblRawTiltBp"
        Me.lblRawTiltBp.Size = New System.Drawing.Size(56, 24)
        Me.lblRawTiltBp.TabIndex = 7
        Me.lblRawTiltBp.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawTiltBp
        '
        Me.lblLabelRawTiltBp.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawTiltBp.Location = New System.Drawing.Point(8, 88)
        Me.lblLabelRawTiltBp.Name = "lblLabelRawTiltBp"
        Me.lblLabelRawTiltBp.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelRawTiltBp.TabIndex = 6
        Me.lblLabelRawTiltBp.Text = "Tilt Bp:"
        '
        'lblRawTiltAm
        '
        Me.lblRawTiltAm.BackColor = System.Drawing.Color.White
        Me.lblRawTiltAm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawTiltAm.Location = New System.Drawing.Point(112, 64)
        Me.lblRawTiltAm.Name = "lblRawTiltAm"
        Me.lblRawTiltAm.Size = New System.Drawing.Size(56, 24)
        Me.lblRawTiltAm.TabIndex = 5
        Me.lblRawTiltAm.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawTiltAm
        '
        Me.lblLabelRawTiltAm.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawTiltAm.Location = New System.Drawing.Point(8, 64)
        Me.lblLabelRawTiltAm.Name = "lblLabelRawTiltAm"
        Me.lblLabelRawTiltAm.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelRawTiltAm.TabIndex = 4
        Me.lblLabelRawTiltAm.Text = "Tilt Am:"
        '
        'lblRawTiltAp
        '
        Me.lblRawTiltAp.BackColor = System.Drawing.Color.White
        Me.lblRawTiltAp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawTiltAp.Location = New System.Drawing.Point(112, 40)
        Me.lblRawTiltAp.Name = "lblRawTiltAp"
        Me.lblRawTiltAp.Size = New System.Drawing.Size(56, 24)
        Me.lblRawTiltAp.TabIndex = 3
        Me.lblRawTiltAp.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawTiltAp
        '
        Me.lblLabelRawTiltAp.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawTiltAp.Location = New System.Drawing.Point(8, 40)
        Me.lblLabelRawTiltAp.Name = "lblLabelRawTiltAp"
        Me.lblLabelRawTiltAp.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelRawTiltAp.TabIndex = 2
        Me.lblLabelRawTiltAp.Text = "Tilt Ap:"
        '
        'panRawMag
        '
        Me.panRawMag.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panRawMag.Controls.Add(Me.chkRawMag)
        Me.panRawMag.Controls.Add(Me.lblRawMagBridgeVoltage)
        Me.panRawMag.Controls.Add(Me.lblLabelRawMagBridgeVoltage)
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
        Me.panRawMag.Location = New System.Drawing.Point(192, 8)
        Me.panRawMag.Name = "panRawMag"
        Me.panRawMag.Size = New System.Drawing.Size(176, 240)
        Me.panRawMag.TabIndex = 7
        '
        'chkRawMag
        '
        Me.chkRawMag.Location = New System.Drawing.Point(8, 8)
        Me.chkRawMag.Name = "chkRawMag"
        Me.chkRawMag.Size = New System.Drawing.Size(160, 24)
        Me.chkRawMag.TabIndex = 17
        Me.chkRawMag.Text = "Raw Magnetic"
        Me.chkRawMag.UseVisualStyleBackColor = True
        '
        'lblRawMagBridgeVoltage
        '
        Me.lblRawMagBridgeVoltage.BackColor = System.Drawing.Color.White
        Me.lblRawMagBridgeVoltage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawMagBridgeVoltage.Location = New System.Drawing.Point(112, 184)
        Me.lblRawMagBridgeVoltage.Name = "lblRawMagBridgeVoltage"
        Me.lblRawMagBridgeVoltage.Size = New System.Drawing.Size(56, 24)
        Me.lblRawMagBridgeVoltage.TabIndex = 16
        Me.lblRawMagBridgeVoltage.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawMagBridgeVoltage
        '
        Me.lblLabelRawMagBridgeVoltage.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawMagBridgeVoltage.Location = New System.Drawing.Point(8, 184)
        Me.lblLabelRawMagBridgeVoltage.Name = "lblLabelRawMagBridgeVoltage"
        Me.lblLabelRawMagBridgeVoltage.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelRawMagBridgeVoltage.TabIndex = 15
        Me.lblLabelRawMagBridgeVoltage.Text = "Bridge:"
        '
        'lblRawMagSumC
        '
        Me.lblRawMagSumC.BackColor = System.Drawing.Color.White
        Me.lblRawMagSumC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawMagSumC.Location = New System.Drawing.Point(112, 160)
        Me.lblRawMagSumC.Name = "lblRawMagSumC"
        Me.lblRawMagSumC.Size = New System.Drawing.Size(56, 24)
        Me.lblRawMagSumC.TabIndex = 14
        Me.lblRawMagSumC.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawMagSumC
        '
        Me.lblLabelRawMagSumC.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawMagSumC.Location = New System.Drawing.Point(8, 160)
        Me.lblLabelRawMagSumC.Name = "lblLabelRawMagSumC"
        Me.lblLabelRawMagSumC.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelRawMagSumC.TabIndex = 13
        Me.lblLabelRawMagSumC.Text = "Mag Sum C:"
        '
        'lblRawMagSumB
        '
        Me.lblRawMagSumB.BackColor = System.Drawing.Color.White
        Me.lblRawMagSumB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawMagSumB.Location = New System.Drawing.Point(112, 136)
        Me.lblRawMagSumB.Name = "lblRawMagSumB"
        Me.lblRawMagSumB.Size = New System.Drawing.Size(56, 24)
        Me.lblRawMagSumB.TabIndex = 11
        Me.lblRawMagSumB.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawMagSumB
        '
        Me.lblLabelRawMagSumB.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawMagSumB.Location = New System.Drawing.Point(8, 136)
        Me.lblLabelRawMagSumB.Name = "lblLabelRawMagSumB"
        Me.lblLabelRawMagSumB.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelRawMagSumB.TabIndex = 10
        Me.lblLabelRawMagSumB.Text = "Mag Sum B:"
        '
        'lblRawMagSumA
        '
        Me.lblRawMagSumA.BackColor = System.Drawing.Color.White
        Me.lblRawMagSumA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawMagSumA.Location = New System.Drawing.Point(112, 112)
        Me.lblRawMagSumA.Name = "lblRawMagSumA"
        Me.lblRawMagSumA.Size = New System.Drawing.Size(56, 24)
        Me.lblRawMagSumA.TabIndex = 9
        Me.lblRawMagSumA.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawMagSumA
        '
        Me.lblLabelRawMagSumA.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawMagSumA.Location = New System.Drawing.Point(8, 112)
        Me.lblLabelRawMagSumA.Name = "lblLabelRawMagSumA"
        Me.lblLabelRawMagSumA.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelRawMagSumA.TabIndex = 8
        Me.lblLabelRawMagSumA.Text = "Mag Sum A:"
        '
        'lblRawMagC
        '
        Me.lblRawMagC.BackColor = System.Drawing.Color.White
        Me.lblRawMagC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawMagC.Location = New System.Drawing.Point(112, 88)
        Me.lblRawMagC.Name = "lblRawMagC"
        Me.lblRawMagC.Size = New System.Drawing.Size(56, 24)
        Me.lblRawMagC.TabIndex = 7
        Me.lblRawMagC.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawMagC
        '
        Me.lblLabelRawMagC.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawMagC.Location = New System.Drawing.Point(8, 88)
        Me.lblLabelRawMagC.Name = "lblLabelRawMagC"
        Me.lblLabelRawMagC.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelRawMagC.TabIndex = 6
        Me.lblLabelRawMagC.Text = "Mag C:"
        '
        'lblRawMagB
        '
        Me.lblRawMagB.BackColor = System.Drawing.Color.White
        Me.lblRawMagB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawMagB.Location = New System.Drawing.Point(112, 64)
        Me.lblRawMagB.Name = "lblRawMagB"
        Me.lblRawMagB.Size = New System.Drawing.Size(56, 24)
        Me.lblRawMagB.TabIndex = 5
        Me.lblRawMagB.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawMagB
        '
        Me.lblLabelRawMagB.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawMagB.Location = New System.Drawing.Point(8, 64)
        Me.lblLabelRawMagB.Name = "lblLabelRawMagB"
        Me.lblLabelRawMagB.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelRawMagB.TabIndex = 4
        Me.lblLabelRawMagB.Text = "Mag B:"
        '
        'lblRawMagA
        '
        Me.lblRawMagA.BackColor = System.Drawing.Color.White
        Me.lblRawMagA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawMagA.Location = New System.Drawing.Point(112, 40)
        Me.lblRawMagA.Name = "lblRawMagA"
        Me.lblRawMagA.Size = New System.Drawing.Size(56, 24)
        Me.lblRawMagA.TabIndex = 3
        Me.lblRawMagA.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawMagA
        '
        Me.lblLabelRawMagA.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawMagA.Location = New System.Drawing.Point(8, 40)
        Me.lblLabelRawMagA.Name = "lblLabelRawMagA"
        Me.lblLabelRawMagA.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelRawMagA.TabIndex = 2
        Me.lblLabelRawMagA.Text = "Mag A:"
        '
        'panRawGyro
        '
        Me.panRawGyro.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panRawGyro.Controls.Add(Me.chkRawGyro)
        Me.panRawGyro.Controls.Add(Me.lblRawGyroBtemp)
        Me.panRawGyro.Controls.Add(Me.lblLabelRawGyroBtemp)
        Me.panRawGyro.Controls.Add(Me.lblRawGyroAtemp)
        Me.panRawGyro.Controls.Add(Me.lblLabelRawGyroAtemp)
        Me.panRawGyro.Controls.Add(Me.lblRawGyroBvref)
        Me.panRawGyro.Controls.Add(Me.lblLabelRawGyroBvref)
        Me.panRawGyro.Controls.Add(Me.lblRawGyroAvref)
        Me.panRawGyro.Controls.Add(Me.lblLabelRawGyroAvref)
        Me.panRawGyro.Controls.Add(Me.lblRawGyroB)
        Me.panRawGyro.Controls.Add(Me.lblLabelRawGyroB)
        Me.panRawGyro.Controls.Add(Me.lblRawGyroA)
        Me.panRawGyro.Controls.Add(Me.lblLabelRawGyroA)
        Me.panRawGyro.Location = New System.Drawing.Point(377, 9)
        Me.panRawGyro.Name = "panRawGyro"
        Me.panRawGyro.Size = New System.Drawing.Size(176, 240)
        Me.panRawGyro.TabIndex = 8
        '
        'chkRawGyro
        '
        Me.chkRawGyro.Location = New System.Drawing.Point(8, 8)
        Me.chkRawGyro.Name = "chkRawGyro"
        Me.chkRawGyro.Size = New System.Drawing.Size(160, 24)
        Me.chkRawGyro.TabIndex = 17
        Me.chkRawGyro.Text = "Raw Gyro"
        Me.chkRawGyro.UseVisualStyleBackColor = True
        '
        'lblRawGyroBtemp
        '
        Me.lblRawGyroBtemp.BackColor = System.Drawing.Color.White
        Me.lblRawGyroBtemp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawGyroBtemp.Location = New System.Drawing.Point(112, 160)
        Me.lblRawGyroBtemp.Name = "lblRawGyroBtemp"
        Me.lblRawGyroBtemp.Size = New System.Drawing.Size(56, 24)
        Me.lblRawGyroBtemp.TabIndex = 14
        Me.lblRawGyroBtemp.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawGyroBtemp
        '
        Me.lblLabelRawGyroBtemp.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawGyroBtemp.Location = New System.Drawing.Point(8, 160)
        Me.lblLabelRawGyroBtemp.Name = "lblLabelRawGyroBtemp"
        Me.lblLabelRawGyroBtemp.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelRawGyroBtemp.TabIndex = 13
        Me.lblLabelRawGyroBtemp.Text = "B Temp:"
        '
        'lblRawGyroAtemp
        '
        Me.lblRawGyroAtemp.BackColor = System.Drawing.Color.White
        Me.lblRawGyroAtemp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawGyroAtemp.Location = New System.Drawing.Point(112, 136)
        Me.lblRawGyroAtemp.Name = "lblRawGyroAtemp"
        Me.lblRawGyroAtemp.Size = New System.Drawing.Size(56, 24)
        Me.lblRawGyroAtemp.TabIndex = 11
        Me.lblRawGyroAtemp.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawGyroAtemp
        '
        Me.lblLabelRawGyroAtemp.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawGyroAtemp.Location = New System.Drawing.Point(8, 136)
        Me.lblLabelRawGyroAtemp.Name = "lblLabelRawGyroAtemp"
        Me.lblLabelRawGyroAtemp.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelRawGyroAtemp.TabIndex = 10
        Me.lblLabelRawGyroAtemp.Text = "A Temp:"
        '
        'lblRawGyroBvref
        '
        Me.lblRawGyroBvref.BackColor = System.Drawing.Color.White
        Me.lblRawGyroBvref.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawGyroBvref.Location = New System.Drawing.Point(112, 112)
        Me.lblRawGyroBvref.Name = "lblRawGyroBvref"
        Me.lblRawGyroBvref.Size = New System.Drawing.Size(56, 24)
        Me.lblRawGyroBvref.TabIndex = 9
        Me.lblRawGyroBvref.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawGyroBvref
        '
        Me.lblLabelRawGyroBvref.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawGyroBvref.Location = New System.Drawing.Point(8, 112)
        Me.lblLabelRawGyroBvref.Name = "lblLabelRawGyroBvref"
        Me.lblLabelRawGyroBvref.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelRawGyroBvref.TabIndex = 8
        Me.lblLabelRawGyroBvref.Text = "B VRef:"
        '
        'lblRawGyroAvref
        '
        Me.lblRawGyroAvref.BackColor = System.Drawing.Color.White
        Me.lblRawGyroAvref.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawGyroAvref.Location = New System.Drawing.Point(112, 88)
        Me.lblRawGyroAvref.Name = "lblRawGyroAvref"
        Me.lblRawGyroAvref.Size = New System.Drawing.Size(56, 24)
        Me.lblRawGyroAvref.TabIndex = 7
        Me.lblRawGyroAvref.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawGyroAvref
        '
        Me.lblLabelRawGyroAvref.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawGyroAvref.Location = New System.Drawing.Point(8, 88)
        Me.lblLabelRawGyroAvref.Name = "lblLabelRawGyroAvref"
        Me.lblLabelRawGyroAvref.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelRawGyroAvref.TabIndex = 6
        Me.lblLabelRawGyroAvref.Text = "A VRef:"
        '
        'lblRawGyroB
        '
        Me.lblRawGyroB.BackColor = System.Drawing.Color.White
        Me.lblRawGyroB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawGyroB.Location = New System.Drawing.Point(112, 64)
        Me.lblRawGyroB.Name = "lblRawGyroB"
        Me.lblRawGyroB.Size = New System.Drawing.Size(56, 24)
        Me.lblRawGyroB.TabIndex = 5
        Me.lblRawGyroB.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawGyroB
        '
        Me.lblLabelRawGyroB.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawGyroB.Location = New System.Drawing.Point(8, 64)
        Me.lblLabelRawGyroB.Name = "lblLabelRawGyroB"
        Me.lblLabelRawGyroB.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelRawGyroB.TabIndex = 4
        Me.lblLabelRawGyroB.Text = "Gyro B:"
        '
        'lblRawGyroA
        '
        Me.lblRawGyroA.BackColor = System.Drawing.Color.White
        Me.lblRawGyroA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawGyroA.Location = New System.Drawing.Point(112, 40)
        Me.lblRawGyroA.Name = "lblRawGyroA"
        Me.lblRawGyroA.Size = New System.Drawing.Size(56, 24)
        Me.lblRawGyroA.TabIndex = 3
        Me.lblRawGyroA.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRawGyroA
        '
        Me.lblLabelRawGyroA.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRawGyroA.Location = New System.Drawing.Point(8, 40)
        Me.lblLabelRawGyroA.Name = "lblLabelRawGyroA"
        Me.lblLabelRawGyroA.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelRawGyroA.TabIndex = 2
        Me.lblLabelRawGyroA.Text = "Gyro A:"
        '
        'panNormTilt
        '
        Me.panNormTilt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panNormTilt.Controls.Add(Me.chkNormTilt)
        Me.panNormTilt.Controls.Add(Me.lblNormTiltBridgeMeas)
        Me.panNormTilt.Controls.Add(Me.lblLabelNormTiltBridgeMeas)
        Me.panNormTilt.Controls.Add(Me.lblNormTiltGyroB)
        Me.panNormTilt.Controls.Add(Me.lblLabelNormTiltGyroB)
        Me.panNormTilt.Controls.Add(Me.lblNormTiltGyroA)
        Me.panNormTilt.Controls.Add(Me.lblLabelNormTiltGyroA)
        Me.panNormTilt.Controls.Add(Me.lblNormTiltB)
        Me.panNormTilt.Controls.Add(Me.lblLabelNormTiltB)
        Me.panNormTilt.Controls.Add(Me.lblNormTiltA)
        Me.panNormTilt.Controls.Add(Me.lblLabelNormTiltA)
        Me.panNormTilt.Location = New System.Drawing.Point(9, 257)
        Me.panNormTilt.Name = "panNormTilt"
        Me.panNormTilt.Size = New System.Drawing.Size(176, 240)
        Me.panNormTilt.TabIndex = 9
        '
        'chkNormTilt
        '
        Me.chkNormTilt.Location = New System.Drawing.Point(8, 8)
        Me.chkNormTilt.Name = "chkNormTilt"
        Me.chkNormTilt.Size = New System.Drawing.Size(160, 24)
        Me.chkNormTilt.TabIndex = 17
        Me.chkNormTilt.Text = "Normalized Tilt"
        Me.chkNormTilt.UseVisualStyleBackColor = True
        '
        'lblNormTiltBridgeMeas
        '
        Me.lblNormTiltBridgeMeas.BackColor = System.Drawing.Color.White
        Me.lblNormTiltBridgeMeas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNormTiltBridgeMeas.Location = New System.Drawing.Point(112, 136)
        Me.lblNormTiltBridgeMeas.Name = "lblNormTiltBridgeMeas"
        Me.lblNormTiltBridgeMeas.Size = New System.Drawing.Size(56, 24)
        Me.lblNormTiltBridgeMeas.TabIndex = 11
        Me.lblNormTiltBridgeMeas.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNormTiltBridgeMeas
        '
        Me.lblLabelNormTiltBridgeMeas.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNormTiltBridgeMeas.Location = New System.Drawing.Point(8, 136)
        Me.lblLabelNormTiltBridgeMeas.Name = "lblLabelNormTiltBridgeMeas"
        Me.lblLabelNormTiltBridgeMeas.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelNormTiltBridgeMeas.TabIndex = 10
        Me.lblLabelNormTiltBridgeMeas.Text = "Bridge Meas:"
        '
        'lblNormTiltGyroB
        '
        Me.lblNormTiltGyroB.BackColor = System.Drawing.Color.White
        Me.lblNormTiltGyroB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNormTiltGyroB.Location = New System.Drawing.Point(112, 112)
        Me.lblNormTiltGyroB.Name = "lblNormTiltGyroB"
        Me.lblNormTiltGyroB.Size = New System.Drawing.Size(56, 24)
        Me.lblNormTiltGyroB.TabIndex = 9
        Me.lblNormTiltGyroB.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNormTiltGyroB
        '
        Me.lblLabelNormTiltGyroB.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNormTiltGyroB.Location = New System.Drawing.Point(8, 112)
        Me.lblLabelNormTiltGyroB.Name = "lblLabelNormTiltGyroB"
        Me.lblLabelNormTiltGyroB.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelNormTiltGyroB.TabIndex = 8
        Me.lblLabelNormTiltGyroB.Text = "Gyro B:"
        '
        'lblNormTiltGyroA
        '
        Me.lblNormTiltGyroA.BackColor = System.Drawing.Color.White
        Me.lblNormTiltGyroA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNormTiltGyroA.Location = New System.Drawing.Point(112, 88)
        Me.lblNormTiltGyroA.Name = "lblNormTiltGyroA"
        Me.lblNormTiltGyroA.Size = New System.Drawing.Size(56, 24)
        Me.lblNormTiltGyroA.TabIndex = 7
        Me.lblNormTiltGyroA.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNormTiltGyroA
        '
        Me.lblLabelNormTiltGyroA.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNormTiltGyroA.Location = New System.Drawing.Point(8, 88)
        Me.lblLabelNormTiltGyroA.Name = "lblLabelNormTiltGyroA"
        Me.lblLabelNormTiltGyroA.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelNormTiltGyroA.TabIndex = 6
        Me.lblLabelNormTiltGyroA.Text = "Gyro A:"
        '
        'lblNormTiltB
        '
        Me.lblNormTiltB.BackColor = System.Drawing.Color.White
        Me.lblNormTiltB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNormTiltB.Location = New System.Drawing.Point(112, 64)
        Me.lblNormTiltB.Name = "lblNormTiltB"
        Me.lblNormTiltB.Size = New System.Drawing.Size(56, 24)
        Me.lblNormTiltB.TabIndex = 5
        Me.lblNormTiltB.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNormTiltB
        '
        Me.lblLabelNormTiltB.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNormTiltB.Location = New System.Drawing.Point(8, 64)
        Me.lblLabelNormTiltB.Name = "lblLabelNormTiltB"
        Me.lblLabelNormTiltB.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelNormTiltB.TabIndex = 4
        Me.lblLabelNormTiltB.Text = "Tilt B:"
        '
        'lblNormTiltA
        '
        Me.lblNormTiltA.BackColor = System.Drawing.Color.White
        Me.lblNormTiltA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNormTiltA.Location = New System.Drawing.Point(112, 40)
        Me.lblNormTiltA.Name = "lblNormTiltA"
        Me.lblNormTiltA.Size = New System.Drawing.Size(56, 24)
        Me.lblNormTiltA.TabIndex = 3
        Me.lblNormTiltA.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNormTiltA
        '
        Me.lblLabelNormTiltA.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNormTiltA.Location = New System.Drawing.Point(8, 40)
        Me.lblLabelNormTiltA.Name = "lblLabelNormTiltA"
        Me.lblLabelNormTiltA.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelNormTiltA.TabIndex = 2
        Me.lblLabelNormTiltA.Text = "Tilt A:"
        '
        'panNormMag
        '
        Me.panNormMag.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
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
        Me.panNormMag.Controls.Add(Me.lblNormMagX)
        Me.panNormMag.Controls.Add(Me.lblLabelNormMagX)
        Me.panNormMag.Controls.Add(Me.lblNormMagTiltY)
        Me.panNormMag.Controls.Add(Me.lblLabelNormMagTiltY)
        Me.panNormMag.Controls.Add(Me.lblNormMagTiltX)
        Me.panNormMag.Controls.Add(Me.lblLabelNormMagTiltX)
        Me.panNormMag.Location = New System.Drawing.Point(193, 257)
        Me.panNormMag.Name = "panNormMag"
        Me.panNormMag.Size = New System.Drawing.Size(176, 240)
        Me.panNormMag.TabIndex = 10
        '
        'lblNormMagV
        '
        Me.lblNormMagV.BackColor = System.Drawing.Color.White
        Me.lblNormMagV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNormMagV.Location = New System.Drawing.Point(112, 208)
        Me.lblNormMagV.Name = "lblNormMagV"
        Me.lblNormMagV.Size = New System.Drawing.Size(56, 24)
        Me.lblNormMagV.TabIndex = 19
        Me.lblNormMagV.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNormMagV
        '
        Me.lblLabelNormMagV.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNormMagV.Location = New System.Drawing.Point(8, 208)
        Me.lblLabelNormMagV.Name = "lblLabelNormMagV"
        Me.lblLabelNormMagV.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelNormMagV.TabIndex = 18
        Me.lblLabelNormMagV.Text = "Mag V:"
        '
        'chkNormMag
        '
        Me.chkNormMag.Location = New System.Drawing.Point(8, 8)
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
        Me.lblNormMagE.Location = New System.Drawing.Point(112, 184)
        Me.lblNormMagE.Name = "lblNormMagE"
        Me.lblNormMagE.Size = New System.Drawing.Size(56, 24)
        Me.lblNormMagE.TabIndex = 16
        Me.lblNormMagE.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNormMagE
        '
        Me.lblLabelNormMagE.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNormMagE.Location = New System.Drawing.Point(8, 184)
        Me.lblLabelNormMagE.Name = "lblLabelNormMagE"
        Me.lblLabelNormMagE.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelNormMagE.TabIndex = 15
        Me.lblLabelNormMagE.Text = "Mag E:"
        '
        'lblNormMagN
        '
        Me.lblNormMagN.BackColor = System.Drawing.Color.White
        Me.lblNormMagN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNormMagN.Location = New System.Drawing.Point(112, 160)
        Me.lblNormMagN.Name = "lblNormMagN"
        Me.lblNormMagN.Size = New System.Drawing.Size(56, 24)
        Me.lblNormMagN.TabIndex = 14
        Me.lblNormMagN.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNormMagN
        '
        Me.lblLabelNormMagN.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNormMagN.Location = New System.Drawing.Point(8, 160)
        Me.lblLabelNormMagN.Name = "lblLabelNormMagN"
        Me.lblLabelNormMagN.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelNormMagN.TabIndex = 13
        Me.lblLabelNormMagN.Text = "Mag N:"
        '
        'lblNormMagZ
        '
        Me.lblNormMagZ.BackColor = System.Drawing.Color.White
        Me.lblNormMagZ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNormMagZ.Location = New System.Drawing.Point(112, 136)
        Me.lblNormMagZ.Name = "lblNormMagZ"
        Me.lblNormMagZ.Size = New System.Drawing.Size(56, 24)
        Me.lblNormMagZ.TabIndex = 11
        Me.lblNormMagZ.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNormMagZ
        '
        Me.lblLabelNormMagZ.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNormMagZ.Location = New System.Drawing.Point(8, 136)
        Me.lblLabelNormMagZ.Name = "lblLabelNormMagZ"
        Me.lblLabelNormMagZ.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelNormMagZ.TabIndex = 10
        Me.lblLabelNormMagZ.Text = "Mag Z:"
        '
        'lblNormMagY
        '
        Me.lblNormMagY.BackColor = System.Drawing.Color.White
        Me.lblNormMagY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNormMagY.Location = New System.Drawing.Point(112, 112)
        Me.lblNormMagY.Name = "lblNormMagY"
        Me.lblNormMagY.Size = New System.Drawing.Size(56, 24)
        Me.lblNormMagY.TabIndex = 9
        Me.lblNormMagY.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNormMagY
        '
        Me.lblLabelNormMagY.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNormMagY.Location = New System.Drawing.Point(8, 112)
        Me.lblLabelNormMagY.Name = "lblLabelNormMagY"
        Me.lblLabelNormMagY.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelNormMagY.TabIndex = 8
        Me.lblLabelNormMagY.Text = "Mag Y:"
        '
        'lblNormMagX
        '
        Me.lblNormMagX.BackColor = System.Drawing.Color.White
        Me.lblNormMagX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNormMagX.Location = New System.Drawing.Point(112, 88)
        Me.lblNormMagX.Name = "lblNormMagX"
        Me.lblNormMagX.Size = New System.Drawing.Size(56, 24)
        Me.lblNormMagX.TabIndex = 7
        Me.lblNormMagX.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNormMagX
        '
        Me.lblLabelNormMagX.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNormMagX.Location = New System.Drawing.Point(8, 88)
        Me.lblLabelNormMagX.Name = "lblLabelNormMagX"
        Me.lblLabelNormMagX.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelNormMagX.TabIndex = 6
        Me.lblLabelNormMagX.Text = "Mag X:"
        '
        'lblNormMagTiltY
        '
        Me.lblNormMagTiltY.BackColor = System.Drawing.Color.White
        Me.lblNormMagTiltY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNormMagTiltY.Location = New System.Drawing.Point(112, 64)
        Me.lblNormMagTiltY.Name = "lblNormMagTiltY"
        Me.lblNormMagTiltY.Size = New System.Drawing.Size(56, 24)
        Me.lblNormMagTiltY.TabIndex = 5
        Me.lblNormMagTiltY.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNormMagTiltY
        '
        Me.lblLabelNormMagTiltY.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNormMagTiltY.Location = New System.Drawing.Point(8, 64)
        Me.lblLabelNormMagTiltY.Name = "lblLabelNormMagTiltY"
        Me.lblLabelNormMagTiltY.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelNormMagTiltY.TabIndex = 4
        Me.lblLabelNormMagTiltY.Text = "Tan Y:"
        '
        'lblNormMagTiltX
        '
        Me.lblNormMagTiltX.BackColor = System.Drawing.Color.White
        Me.lblNormMagTiltX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNormMagTiltX.Location = New System.Drawing.Point(112, 40)
        Me.lblNormMagTiltX.Name = "lblNormMagTiltX"
        Me.lblNormMagTiltX.Size = New System.Drawing.Size(56, 24)
        Me.lblNormMagTiltX.TabIndex = 3
        Me.lblNormMagTiltX.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNormMagTiltX
        '
        Me.lblLabelNormMagTiltX.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNormMagTiltX.Location = New System.Drawing.Point(8, 40)
        Me.lblLabelNormMagTiltX.Name = "lblLabelNormMagTiltX"
        Me.lblLabelNormMagTiltX.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelNormMagTiltX.TabIndex = 2
        Me.lblLabelNormMagTiltX.Text = "Tan X:"
        '
        'panAngle
        '
        Me.panAngle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panAngle.Controls.Add(Me.chkAngle)
        Me.panAngle.Controls.Add(Me.lblAngleAmbientTemp)
        Me.panAngle.Controls.Add(Me.lblLabelAngleAmbientTemp)
        Me.panAngle.Controls.Add(Me.lblAngleInputMv)
        Me.panAngle.Controls.Add(Me.lblLabelAngleInputMv)
        Me.panAngle.Controls.Add(Me.lblAngleMagH)
        Me.panAngle.Controls.Add(Me.lblLabelAngleMagH)
        Me.panAngle.Controls.Add(Me.lblAngleDip)
        Me.panAngle.Controls.Add(Me.lblLabelAngleDip)
        Me.panAngle.Controls.Add(Me.lblAngleRoll)
        Me.panAngle.Controls.Add(Me.lblLabelAngleRoll)
        Me.panAngle.Controls.Add(Me.lblAnglePitch)
        Me.panAngle.Controls.Add(Me.lblLabelAnglePitch)
        Me.panAngle.Controls.Add(Me.lblAngleHeading)
        Me.panAngle.Controls.Add(Me.lblLabelAngleHeading)
        Me.panAngle.Location = New System.Drawing.Point(377, 257)
        Me.panAngle.Name = "panAngle"
        Me.panAngle.Size = New System.Drawing.Size(176, 240)
        Me.panAngle.TabIndex = 11
        '
        'chkAngle
        '
        Me.chkAngle.Location = New System.Drawing.Point(8, 8)
        Me.chkAngle.Name = "chkAngle"
        Me.chkAngle.Size = New System.Drawing.Size(160, 24)
        Me.chkAngle.TabIndex = 17
        Me.chkAngle.Text = "Angle"
        Me.chkAngle.UseVisualStyleBackColor = True
        '
        'lblAngleAmbientTemp
        '
        Me.lblAngleAmbientTemp.BackColor = System.Drawing.Color.White
        Me.lblAngleAmbientTemp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAngleAmbientTemp.Location = New System.Drawing.Point(112, 184)
        Me.lblAngleAmbientTemp.Name = "lblAngleAmbientTemp"
        Me.lblAngleAmbientTemp.Size = New System.Drawing.Size(56, 24)
        Me.lblAngleAmbientTemp.TabIndex = 16
        Me.lblAngleAmbientTemp.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelAngleAmbientTemp
        '
        Me.lblLabelAngleAmbientTemp.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelAngleAmbientTemp.Location = New System.Drawing.Point(8, 184)
        Me.lblLabelAngleAmbientTemp.Name = "lblLabelAngleAmbientTemp"
        Me.lblLabelAngleAmbientTemp.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelAngleAmbientTemp.TabIndex = 15
        Me.lblLabelAngleAmbientTemp.Text = "Temp (°C):"
        '
        'lblAngleInputMv
        '
        Me.lblAngleInputMv.BackColor = System.Drawing.Color.White
        Me.lblAngleInputMv.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAngleInputMv.Location = New System.Drawing.Point(112, 160)
        Me.lblAngleInputMv.Name = "lblAngleInputMv"
        Me.lblAngleInputMv.Size = New System.Drawing.Size(56, 24)
        Me.lblAngleInputMv.TabIndex = 14
        Me.lblAngleInputMv.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelAngleInputMv
        '
        Me.lblLabelAngleInputMv.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelAngleInputMv.Location = New System.Drawing.Point(8, 160)
        Me.lblLabelAngleInputMv.Name = "lblLabelAngleInputMv"
        Me.lblLabelAngleInputMv.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelAngleInputMv.TabIndex = 13
        Me.lblLabelAngleInputMv.Text = "Input mV:"
        '
        'lblAngleMagH
        '
        Me.lblAngleMagH.BackColor = System.Drawing.Color.White
        Me.lblAngleMagH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAngleMagH.Location = New System.Drawing.Point(112, 136)
        Me.lblAngleMagH.Name = "lblAngleMagH"
        Me.lblAngleMagH.Size = New System.Drawing.Size(56, 24)
        Me.lblAngleMagH.TabIndex = 11
        Me.lblAngleMagH.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelAngleMagH
        '
        Me.lblLabelAngleMagH.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelAngleMagH.Location = New System.Drawing.Point(8, 136)
        Me.lblLabelAngleMagH.Name = "lblLabelAngleMagH"
        Me.lblLabelAngleMagH.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelAngleMagH.TabIndex = 10
        Me.lblLabelAngleMagH.Text = "Mag H:"
        '
        'lblAngleDip
        '
        Me.lblAngleDip.BackColor = System.Drawing.Color.White
        Me.lblAngleDip.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAngleDip.Location = New System.Drawing.Point(112, 112)
        Me.lblAngleDip.Name = "lblAngleDip"
        Me.lblAngleDip.Size = New System.Drawing.Size(56, 24)
        Me.lblAngleDip.TabIndex = 9
        Me.lblAngleDip.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelAngleDip
        '
        Me.lblLabelAngleDip.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelAngleDip.Location = New System.Drawing.Point(8, 112)
        Me.lblLabelAngleDip.Name = "lblLabelAngleDip"
        Me.lblLabelAngleDip.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelAngleDip.TabIndex = 8
        Me.lblLabelAngleDip.Text = "Dip:"
        '
        'lblAngleRoll
        '
        Me.lblAngleRoll.BackColor = System.Drawing.Color.White
        Me.lblAngleRoll.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAngleRoll.Location = New System.Drawing.Point(112, 88)
        Me.lblAngleRoll.Name = "lblAngleRoll"
        Me.lblAngleRoll.Size = New System.Drawing.Size(56, 24)
        Me.lblAngleRoll.TabIndex = 7
        Me.lblAngleRoll.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelAngleRoll
        '
        Me.lblLabelAngleRoll.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelAngleRoll.Location = New System.Drawing.Point(8, 88)
        Me.lblLabelAngleRoll.Name = "lblLabelAngleRoll"
        Me.lblLabelAngleRoll.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelAngleRoll.TabIndex = 6
        Me.lblLabelAngleRoll.Text = "Roll:"
        '
        'lblAnglePitch
        '
        Me.lblAnglePitch.BackColor = System.Drawing.Color.White
        Me.lblAnglePitch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAnglePitch.Location = New System.Drawing.Point(112, 64)
        Me.lblAnglePitch.Name = "lblAnglePitch"
        Me.lblAnglePitch.Size = New System.Drawing.Size(56, 24)
        Me.lblAnglePitch.TabIndex = 5
        Me.lblAnglePitch.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelAnglePitch
        '
        Me.lblLabelAnglePitch.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelAnglePitch.Location = New System.Drawing.Point(8, 64)
        Me.lblLabelAnglePitch.Name = "lblLabelAnglePitch"
        Me.lblLabelAnglePitch.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelAnglePitch.TabIndex = 4
        Me.lblLabelAnglePitch.Text = "Pitch:"
        '
        'lblAngleHeading
        '
        Me.lblAngleHeading.BackColor = System.Drawing.Color.White
        Me.lblAngleHeading.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAngleHeading.Location = New System.Drawing.Point(112, 40)
        Me.lblAngleHeading.Name = "lblAngleHeading"
        Me.lblAngleHeading.Size = New System.Drawing.Size(56, 24)
        Me.lblAngleHeading.TabIndex = 3
        Me.lblAngleHeading.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelAngleHeading
        '
        Me.lblLabelAngleHeading.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelAngleHeading.Location = New System.Drawing.Point(8, 40)
        Me.lblLabelAngleHeading.Name = "lblLabelAngleHeading"
        Me.lblLabelAngleHeading.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelAngleHeading.TabIndex = 2
        Me.lblLabelAngleHeading.Text = "Heading:"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(640, 464)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 32)
        Me.btnClose.TabIndex = 12
        Me.btnClose.Text = "&Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'chkDegrees
        '
        Me.chkDegrees.BackColor = System.Drawing.Color.Transparent
        Me.chkDegrees.Location = New System.Drawing.Point(560, 432)
        Me.chkDegrees.Name = "chkDegrees"
        Me.chkDegrees.Size = New System.Drawing.Size(184, 24)
        Me.chkDegrees.TabIndex = 18
        Me.chkDegrees.Text = "Show angles in degrees"
        Me.chkDegrees.UseVisualStyleBackColor = False
        '
        'btnQuery
        '
        Me.btnQuery.Location = New System.Drawing.Point(640, 72)
        Me.btnQuery.Name = "btnQuery"
        Me.btnQuery.Size = New System.Drawing.Size(96, 32)
        Me.btnQuery.TabIndex = 19
        Me.btnQuery.Text = "Query"
        Me.btnQuery.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Enabled = False
        Me.btnApply.Location = New System.Drawing.Point(640, 32)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(96, 32)
        Me.btnApply.TabIndex = 20
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'lblUpdateRate
        '
        Me.lblUpdateRate.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdateRate.Location = New System.Drawing.Point(680, 8)
        Me.lblUpdateRate.Name = "lblUpdateRate"
        Me.lblUpdateRate.Size = New System.Drawing.Size(56, 24)
        Me.lblUpdateRate.TabIndex = 22
        Me.lblUpdateRate.Text = "0"
        Me.lblUpdateRate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelUpdateRate
        '
        Me.lblLabelUpdateRate.BackColor = System.Drawing.Color.Transparent
        Me.lblLabelUpdateRate.ForeColor = System.Drawing.Color.Black
        Me.lblLabelUpdateRate.Location = New System.Drawing.Point(560, 8)
        Me.lblLabelUpdateRate.Name = "lblLabelUpdateRate"
        Me.lblLabelUpdateRate.Size = New System.Drawing.Size(120, 24)
        Me.lblLabelUpdateRate.TabIndex = 21
        Me.lblLabelUpdateRate.Text = "BIN Update Rate:"
        '
        'HelpProvider
        '
        Me.HelpProvider.HelpNamespace = ""
        '
        'panHidden
        '
        Me.panHidden.BackgroundImage = CType(resources.GetObject("panHidden.BackgroundImage"), System.Drawing.Image)
        Me.panHidden.Controls.Add(Me.btnApply)
        Me.panHidden.Controls.Add(Me.lblUpdateRate)
        Me.panHidden.Controls.Add(Me.lblLabelUpdateRate)
        Me.panHidden.Controls.Add(Me.btnQuery)
        Me.panHidden.Controls.Add(Me.chkDegrees)
        Me.panHidden.Controls.Add(Me.btnClose)
        Me.panHidden.Controls.Add(Me.panAngle)
        Me.panHidden.Controls.Add(Me.panNormMag)
        Me.panHidden.Controls.Add(Me.panNormTilt)
        Me.panHidden.Controls.Add(Me.panRawGyro)
        Me.panHidden.Controls.Add(Me.panRawMag)
        Me.panHidden.Controls.Add(Me.panRawTilt)
        Me.panHidden.Location = New System.Drawing.Point(0, 0)
        Me.panHidden.Name = "panHidden"
        Me.panHidden.Size = New System.Drawing.Size(744, 512)
        Me.panHidden.TabIndex = 23
        '
        'NetResize
        '
        Me.NetResize.AutoSaveLayout = True
        Me.NetResize.DPIAutoResize = False
        Me.NetResize.ParentControl = Me
        '
        'frmBIN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(744, 514)
        Me.Controls.Add(Me.panHidden)
        Me.DoubleBuffered = True
        Me.HelpProvider.SetHelpKeyword(Me, "BIN.htm")
        Me.HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmBIN"
        Me.HelpProvider.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.Tag = "64"
        Me.Text = "Binary Data"
        Me.panRawTilt.ResumeLayout(False)
        Me.panRawMag.ResumeLayout(False)
        Me.panRawGyro.ResumeLayout(False)
        Me.panNormTilt.ResumeLayout(False)
        Me.panNormMag.ResumeLayout(False)
        Me.panAngle.ResumeLayout(False)
        Me.panHidden.ResumeLayout(False)
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
