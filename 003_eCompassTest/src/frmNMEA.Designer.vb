Partial Class frmNMEA
	Inherits System.Windows.Forms.Form

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNMEA))
        Me.panHDG = New System.Windows.Forms.Panel()
        Me.btnHDG = New System.Windows.Forms.Button()
        Me.lblHDGVarDirection = New System.Windows.Forms.Label()
        Me.lblLabelHDGVarDirection = New System.Windows.Forms.Label()
        Me.lblHDGVariation = New System.Windows.Forms.Label()
        Me.lblLabelHDGVariation = New System.Windows.Forms.Label()
        Me.lblHDGDevDirection = New System.Windows.Forms.Label()
        Me.lblLabelHDGDevDirection = New System.Windows.Forms.Label()
        Me.lblHDGDeviation = New System.Windows.Forms.Label()
        Me.lblLabelHDGDeviation = New System.Windows.Forms.Label()
        Me.lblHDGHeading = New System.Windows.Forms.Label()
        Me.lblLabelHDGHeading = New System.Windows.Forms.Label()
        Me.lblHDGUpdateRate = New System.Windows.Forms.Label()
        Me.lblLabelHDGUpdateRate = New System.Windows.Forms.Label()
        Me.panXDR = New System.Windows.Forms.Panel()
        Me.btnXDR = New System.Windows.Forms.Button()
        Me.lblXDRMagZ = New System.Windows.Forms.Label()
        Me.lblLabelXDRMagZ = New System.Windows.Forms.Label()
        Me.lblXDRMagY = New System.Windows.Forms.Label()
        Me.lblLabelXDRMagY = New System.Windows.Forms.Label()
        Me.lblXDRMagX = New System.Windows.Forms.Label()
        Me.lblLabelXDRMagX = New System.Windows.Forms.Label()
        Me.lblXDRRoll = New System.Windows.Forms.Label()
        Me.lblLabelXDRRoll = New System.Windows.Forms.Label()
        Me.lblXDRPitch = New System.Windows.Forms.Label()
        Me.lblLabelXDRPitch = New System.Windows.Forms.Label()
        Me.lblXDRUpdateRate = New System.Windows.Forms.Label()
        Me.lblLabelXDRUpdateRate = New System.Windows.Forms.Label()
        Me.panRCD = New System.Windows.Forms.Panel()
        Me.lblRCDMagCsr = New System.Windows.Forms.Label()
        Me.lblLabelRCDMagCsr = New System.Windows.Forms.Label()
        Me.lblRCDMagBsr = New System.Windows.Forms.Label()
        Me.lblLabelRCDMagBsr = New System.Windows.Forms.Label()
        Me.lblRCDMagAsr = New System.Windows.Forms.Label()
        Me.lblLabelRCDMagAsr = New System.Windows.Forms.Label()
        Me.lblRCDTiltBm = New System.Windows.Forms.Label()
        Me.lblLabelRCDTiltBm = New System.Windows.Forms.Label()
        Me.lblRCDTiltBp = New System.Windows.Forms.Label()
        Me.lblLabelRCDTiltBp = New System.Windows.Forms.Label()
        Me.btnRCD = New System.Windows.Forms.Button()
        Me.lblRCDMagC = New System.Windows.Forms.Label()
        Me.lblLabelRCDMagC = New System.Windows.Forms.Label()
        Me.lblRCDMagB = New System.Windows.Forms.Label()
        Me.lblLabelRCDMagB = New System.Windows.Forms.Label()
        Me.lblRCDMagA = New System.Windows.Forms.Label()
        Me.lblLabelRCDMagA = New System.Windows.Forms.Label()
        Me.lblRCDTiltAm = New System.Windows.Forms.Label()
        Me.lblLabelRCDTiltAm = New System.Windows.Forms.Label()
        Me.lblRCDTiltAp = New System.Windows.Forms.Label()
        Me.lblLabelRCDTiltAp = New System.Windows.Forms.Label()
        Me.lblRCDUpdateRate = New System.Windows.Forms.Label()
        Me.lblLabelRCDUpdateRate = New System.Windows.Forms.Label()
        Me.panHDT = New System.Windows.Forms.Panel()
        Me.btnHDT = New System.Windows.Forms.Button()
        Me.lblHDTHeading = New System.Windows.Forms.Label()
        Me.lblLabelHDTHeading = New System.Windows.Forms.Label()
        Me.lblHDTUpdateRate = New System.Windows.Forms.Label()
        Me.lblLabelHDTUpdateRate = New System.Windows.Forms.Label()
        Me.panHTM = New System.Windows.Forms.Panel()
        Me.lblHTMMagH = New System.Windows.Forms.Label()
        Me.lblLabelHTMMagH = New System.Windows.Forms.Label()
        Me.lblHTMDip = New System.Windows.Forms.Label()
        Me.lblLabelHTMDip = New System.Windows.Forms.Label()
        Me.lblHTMRollStatus = New System.Windows.Forms.Label()
        Me.lblLabelHTMRollStatus = New System.Windows.Forms.Label()
        Me.btnHTM = New System.Windows.Forms.Button()
        Me.lblHTMRoll = New System.Windows.Forms.Label()
        Me.lblLabelHTMRoll = New System.Windows.Forms.Label()
        Me.lblHTMPitchStatus = New System.Windows.Forms.Label()
        Me.lblLabelHTMPitchStatus = New System.Windows.Forms.Label()
        Me.lblHTMPitch = New System.Windows.Forms.Label()
        Me.lblLabelHTMPitch = New System.Windows.Forms.Label()
        Me.lblHTMHeadStatus = New System.Windows.Forms.Label()
        Me.lblLabelHTMHeadStatus = New System.Windows.Forms.Label()
        Me.lblHTMHeading = New System.Windows.Forms.Label()
        Me.lblLabelHTMHeading = New System.Windows.Forms.Label()
        Me.lblHTMUpdateRate = New System.Windows.Forms.Label()
        Me.lblLabelHTMUpdateRate = New System.Windows.Forms.Label()
        Me.panCCD = New System.Windows.Forms.Panel()
        Me.lblCCDHeading = New System.Windows.Forms.Label()
        Me.lblLabelCCDHeading = New System.Windows.Forms.Label()
        Me.lblCCDMagTotal = New System.Windows.Forms.Label()
        Me.lblLabelCCDMagTotal = New System.Windows.Forms.Label()
        Me.btnCCD = New System.Windows.Forms.Button()
        Me.lblCCDMagZ = New System.Windows.Forms.Label()
        Me.lblLabelCCDMagZ = New System.Windows.Forms.Label()
        Me.lblCCDMagY = New System.Windows.Forms.Label()
        Me.lblLabelCCDMagY = New System.Windows.Forms.Label()
        Me.lblCCDMagX = New System.Windows.Forms.Label()
        Me.lblLabelCCDMagX = New System.Windows.Forms.Label()
        Me.lblCCDTanR = New System.Windows.Forms.Label()
        Me.lblLabelCCDTanR = New System.Windows.Forms.Label()
        Me.lblCCDTanP = New System.Windows.Forms.Label()
        Me.lblLabelCCDTanP = New System.Windows.Forms.Label()
        Me.lblCCDUpdateRate = New System.Windows.Forms.Label()
        Me.lblLabelCCDUpdateRate = New System.Windows.Forms.Label()
        Me.panNCD = New System.Windows.Forms.Panel()
        Me.lblNCDHeading = New System.Windows.Forms.Label()
        Me.lblLabelNCDHeading = New System.Windows.Forms.Label()
        Me.lblNCDMagV = New System.Windows.Forms.Label()
        Me.lblLabelNCDMagV = New System.Windows.Forms.Label()
        Me.btnNCD = New System.Windows.Forms.Button()
        Me.lblNCDMagH = New System.Windows.Forms.Label()
        Me.lblLabelNCDMagH = New System.Windows.Forms.Label()
        Me.lblNCDMagE = New System.Windows.Forms.Label()
        Me.lblLabelNCDMagE = New System.Windows.Forms.Label()
        Me.lblNCDMagN = New System.Windows.Forms.Label()
        Me.lblLabelNCDMagN = New System.Windows.Forms.Label()
        Me.lblNCDTanR = New System.Windows.Forms.Label()
        Me.lblLabelNCDTanR = New System.Windows.Forms.Label()
        Me.lblNCDTanP = New System.Windows.Forms.Label()
        Me.lblLabelNCDTanP = New System.Windows.Forms.Label()
        Me.lblNCDUpdateRate = New System.Windows.Forms.Label()
        Me.lblLabelNCDUpdateRate = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.HelpProvider = New System.Windows.Forms.HelpProvider()
        Me.timResize = New System.Windows.Forms.Timer(Me.components)
        Me.panHidden = New System.Windows.Forms.Panel()
        Me.NetResize = New Softgroup.NetResize.NetResize(Me.components)
        Me.panHDG.SuspendLayout()
        Me.panXDR.SuspendLayout()
        Me.panRCD.SuspendLayout()
        Me.panHDT.SuspendLayout()
        Me.panHTM.SuspendLayout()
        Me.panCCD.SuspendLayout()
        Me.panNCD.SuspendLayout()
        Me.panHidden.SuspendLayout()
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panHDG
        '
        Me.panHDG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panHDG.Controls.Add(Me.btnHDG)
        Me.panHDG.Controls.Add(Me.lblHDGVarDirection)
        Me.panHDG.Controls.Add(Me.lblLabelHDGVarDirection)
        Me.panHDG.Controls.Add(Me.lblHDGVariation)
        Me.panHDG.Controls.Add(Me.lblLabelHDGVariation)
        Me.panHDG.Controls.Add(Me.lblHDGDevDirection)
        Me.panHDG.Controls.Add(Me.lblLabelHDGDevDirection)
        Me.panHDG.Controls.Add(Me.lblHDGDeviation)
        Me.panHDG.Controls.Add(Me.lblLabelHDGDeviation)
        Me.panHDG.Controls.Add(Me.lblHDGHeading)
        Me.panHDG.Controls.Add(Me.lblLabelHDGHeading)
        Me.panHDG.Controls.Add(Me.lblHDGUpdateRate)
        Me.panHDG.Controls.Add(Me.lblLabelHDGUpdateRate)
        Me.panHDG.Location = New System.Drawing.Point(8, 8)
        Me.panHDG.Name = "panHDG"
        Me.panHDG.Size = New System.Drawing.Size(176, 184)
        Me.panHDG.TabIndex = 0
        '
        'btnHDG
        '
        Me.btnHDG.Location = New System.Drawing.Point(8, 152)
        Me.btnHDG.Name = "btnHDG"
        Me.btnHDG.Size = New System.Drawing.Size(88, 24)
        Me.btnHDG.TabIndex = 12
        Me.btnHDG.Text = "Query"
        Me.btnHDG.UseVisualStyleBackColor = True
        '
        'lblHDGVarDirection
        '
        Me.lblHDGVarDirection.BackColor = System.Drawing.Color.White
        Me.lblHDGVarDirection.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHDGVarDirection.Location = New System.Drawing.Point(112, 128)
        Me.lblHDGVarDirection.Name = "lblHDGVarDirection"
        Me.lblHDGVarDirection.Size = New System.Drawing.Size(56, 24)
        Me.lblHDGVarDirection.TabIndex = 11
        Me.lblHDGVarDirection.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelHDGVarDirection
        '
        Me.lblLabelHDGVarDirection.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelHDGVarDirection.Location = New System.Drawing.Point(8, 128)
        Me.lblLabelHDGVarDirection.Name = "lblLabelHDGVarDirection"
        Me.lblLabelHDGVarDirection.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelHDGVarDirection.TabIndex = 10
        Me.lblLabelHDGVarDirection.Text = "Var. Direction:"
        '
        'lblHDGVariation
        '
        Me.lblHDGVariation.BackColor = System.Drawing.Color.White
        Me.lblHDGVariation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHDGVariation.Location = New System.Drawing.Point(112, 104)
        Me.lblHDGVariation.Name = "lblHDGVariation"
        Me.lblHDGVariation.Size = New System.Drawing.Size(56, 24)
        Me.lblHDGVariation.TabIndex = 9
        Me.lblHDGVariation.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelHDGVariation
        '
        Me.lblLabelHDGVariation.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelHDGVariation.Location = New System.Drawing.Point(8, 104)
        Me.lblLabelHDGVariation.Name = "lblLabelHDGVariation"
        Me.lblLabelHDGVariation.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelHDGVariation.TabIndex = 8
        Me.lblLabelHDGVariation.Text = "Variation:"
        '
        'lblHDGDevDirection
        '
        Me.lblHDGDevDirection.BackColor = System.Drawing.Color.White
        Me.lblHDGDevDirection.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHDGDevDirection.Location = New System.Drawing.Point(112, 80)
        Me.lblHDGDevDirection.Name = "lblHDGDevDirection"
        Me.lblHDGDevDirection.Size = New System.Drawing.Size(56, 24)
        Me.lblHDGDevDirection.TabIndex = 7
        Me.lblHDGDevDirection.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelHDGDevDirection
        '
        Me.lblLabelHDGDevDirection.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelHDGDevDirection.Location = New System.Drawing.Point(8, 80)
        Me.lblLabelHDGDevDirection.Name = "lblLabelHDGDevDirection"
        Me.lblLabelHDGDevDirection.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelHDGDevDirection.TabIndex = 6
        Me.lblLabelHDGDevDirection.Text = "Dev. Direction:"
        '
        'lblHDGDeviation
        '
        Me.lblHDGDeviation.BackColor = System.Drawing.Color.White
        Me.lblHDGDeviation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHDGDeviation.Location = New System.Drawing.Point(112, 56)
        Me.lblHDGDeviation.Name = "lblHDGDeviation"
        Me.lblHDGDeviation.Size = New System.Drawing.Size(56, 24)
        Me.lblHDGDeviation.TabIndex = 5
        Me.lblHDGDeviation.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelHDGDeviation
        '
        Me.lblLabelHDGDeviation.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelHDGDeviation.Location = New System.Drawing.Point(8, 56)
        Me.lblLabelHDGDeviation.Name = "lblLabelHDGDeviation"
        Me.lblLabelHDGDeviation.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelHDGDeviation.TabIndex = 4
        Me.lblLabelHDGDeviation.Text = "Deviation:"
        '
        'lblHDGHeading
        '
        Me.lblHDGHeading.BackColor = System.Drawing.Color.White
        Me.lblHDGHeading.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHDGHeading.Location = New System.Drawing.Point(112, 32)
        Me.lblHDGHeading.Name = "lblHDGHeading"
        Me.lblHDGHeading.Size = New System.Drawing.Size(56, 24)
        Me.lblHDGHeading.TabIndex = 3
        Me.lblHDGHeading.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelHDGHeading
        '
        Me.lblLabelHDGHeading.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelHDGHeading.Location = New System.Drawing.Point(8, 32)
        Me.lblLabelHDGHeading.Name = "lblLabelHDGHeading"
        Me.lblLabelHDGHeading.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelHDGHeading.TabIndex = 2
        Me.lblLabelHDGHeading.Text = "Heading:"
        '
        'lblHDGUpdateRate
        '
        Me.lblHDGUpdateRate.Location = New System.Drawing.Point(112, 8)
        Me.lblHDGUpdateRate.Name = "lblHDGUpdateRate"
        Me.lblHDGUpdateRate.Size = New System.Drawing.Size(56, 24)
        Me.lblHDGUpdateRate.TabIndex = 1
        Me.lblHDGUpdateRate.Text = "0"
        Me.lblHDGUpdateRate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelHDGUpdateRate
        '
        Me.lblLabelHDGUpdateRate.Location = New System.Drawing.Point(8, 8)
        Me.lblLabelHDGUpdateRate.Name = "lblLabelHDGUpdateRate"
        Me.lblLabelHDGUpdateRate.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelHDGUpdateRate.TabIndex = 0
        Me.lblLabelHDGUpdateRate.Text = "HDG Rate:"
        '
        'panXDR
        '
        Me.panXDR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panXDR.Controls.Add(Me.btnXDR)
        Me.panXDR.Controls.Add(Me.lblXDRMagZ)
        Me.panXDR.Controls.Add(Me.lblLabelXDRMagZ)
        Me.panXDR.Controls.Add(Me.lblXDRMagY)
        Me.panXDR.Controls.Add(Me.lblLabelXDRMagY)
        Me.panXDR.Controls.Add(Me.lblXDRMagX)
        Me.panXDR.Controls.Add(Me.lblLabelXDRMagX)
        Me.panXDR.Controls.Add(Me.lblXDRRoll)
        Me.panXDR.Controls.Add(Me.lblLabelXDRRoll)
        Me.panXDR.Controls.Add(Me.lblXDRPitch)
        Me.panXDR.Controls.Add(Me.lblLabelXDRPitch)
        Me.panXDR.Controls.Add(Me.lblXDRUpdateRate)
        Me.panXDR.Controls.Add(Me.lblLabelXDRUpdateRate)
        Me.panXDR.Location = New System.Drawing.Point(192, 8)
        Me.panXDR.Name = "panXDR"
        Me.panXDR.Size = New System.Drawing.Size(176, 184)
        Me.panXDR.TabIndex = 1
        '
        'btnXDR
        '
        Me.btnXDR.Location = New System.Drawing.Point(8, 152)
        Me.btnXDR.Name = "btnXDR"
        Me.btnXDR.Size = New System.Drawing.Size(88, 24)
        Me.btnXDR.TabIndex = 12
        Me.btnXDR.Text = "Query"
        Me.btnXDR.UseVisualStyleBackColor = True
        '
        'lblXDRMagZ
        '
        Me.lblXDRMagZ.BackColor = System.Drawing.Color.White
        Me.lblXDRMagZ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblXDRMagZ.Location = New System.Drawing.Point(112, 128)
        Me.lblXDRMagZ.Name = "lblXDRMagZ"
        Me.lblXDRMagZ.Size = New System.Drawing.Size(56, 24)
        Me.lblXDRMagZ.TabIndex = 11
        Me.lblXDRMagZ.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelXDRMagZ
        '
        Me.lblLabelXDRMagZ.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelXDRMagZ.Location = New System.Drawing.Point(8, 128)
        Me.lblLabelXDRMagZ.Name = "lblLabelXDRMagZ"
        Me.lblLabelXDRMagZ.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelXDRMagZ.TabIndex = 10
        Me.lblLabelXDRMagZ.Text = "Mag Z:"
        '
        'lblXDRMagY
        '
        Me.lblXDRMagY.BackColor = System.Drawing.Color.White
        Me.lblXDRMagY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblXDRMagY.Location = New System.Drawing.Point(112, 104)
        Me.lblXDRMagY.Name = "lblXDRMagY"
        Me.lblXDRMagY.Size = New System.Drawing.Size(56, 24)
        Me.lblXDRMagY.TabIndex = 9
        Me.lblXDRMagY.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelXDRMagY
        '
        Me.lblLabelXDRMagY.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelXDRMagY.Location = New System.Drawing.Point(8, 104)
        Me.lblLabelXDRMagY.Name = "lblLabelXDRMagY"
        Me.lblLabelXDRMagY.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelXDRMagY.TabIndex = 8
        Me.lblLabelXDRMagY.Text = "Mag Y:"
        '
        'lblXDRMagX
        '
        Me.lblXDRMagX.BackColor = System.Drawing.Color.White
        Me.lblXDRMagX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblXDRMagX.Location = New System.Drawing.Point(112, 80)
        Me.lblXDRMagX.Name = "lblXDRMagX"
        Me.lblXDRMagX.Size = New System.Drawing.Size(56, 24)
        Me.lblXDRMagX.TabIndex = 7
        Me.lblXDRMagX.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelXDRMagX
        '
        Me.lblLabelXDRMagX.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelXDRMagX.Location = New System.Drawing.Point(8, 80)
        Me.lblLabelXDRMagX.Name = "lblLabelXDRMagX"
        Me.lblLabelXDRMagX.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelXDRMagX.TabIndex = 6
        Me.lblLabelXDRMagX.Text = "Mag X:"
        '
        'lblXDRRoll
        '
        Me.lblXDRRoll.BackColor = System.Drawing.Color.White
        Me.lblXDRRoll.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblXDRRoll.Location = New System.Drawing.Point(112, 56)
        Me.lblXDRRoll.Name = "lblXDRRoll"
        Me.lblXDRRoll.Size = New System.Drawing.Size(56, 24)
        Me.lblXDRRoll.TabIndex = 5
        Me.lblXDRRoll.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelXDRRoll
        '
        Me.lblLabelXDRRoll.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelXDRRoll.Location = New System.Drawing.Point(8, 56)
        Me.lblLabelXDRRoll.Name = "lblLabelXDRRoll"
        Me.lblLabelXDRRoll.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelXDRRoll.TabIndex = 4
        Me.lblLabelXDRRoll.Text = "Roll:"
        '
        'lblXDRPitch
        '
        Me.lblXDRPitch.BackColor = System.Drawing.Color.White
        Me.lblXDRPitch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblXDRPitch.Location = New System.Drawing.Point(112, 32)
        Me.lblXDRPitch.Name = "lblXDRPitch"
        Me.lblXDRPitch.Size = New System.Drawing.Size(56, 24)
        Me.lblXDRPitch.TabIndex = 3
        Me.lblXDRPitch.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelXDRPitch
        '
        Me.lblLabelXDRPitch.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelXDRPitch.Location = New System.Drawing.Point(8, 32)
        Me.lblLabelXDRPitch.Name = "lblLabelXDRPitch"
        Me.lblLabelXDRPitch.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelXDRPitch.TabIndex = 2
        Me.lblLabelXDRPitch.Text = "Pitch:"
        '
        'lblXDRUpdateRate
        '
        Me.lblXDRUpdateRate.Location = New System.Drawing.Point(112, 8)
        Me.lblXDRUpdateRate.Name = "lblXDRUpdateRate"
        Me.lblXDRUpdateRate.Size = New System.Drawing.Size(56, 24)
        Me.lblXDRUpdateRate.TabIndex = 1
        Me.lblXDRUpdateRate.Text = "0"
        Me.lblXDRUpdateRate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelXDRUpdateRate
        '
        Me.lblLabelXDRUpdateRate.Location = New System.Drawing.Point(8, 8)
        Me.lblLabelXDRUpdateRate.Name = "lblLabelXDRUpdateRate"
        Me.lblLabelXDRUpdateRate.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelXDRUpdateRate.TabIndex = 0
        Me.lblLabelXDRUpdateRate.Text = "XDR Rate:"
        '
        'panRCD
        '
        Me.panRCD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panRCD.Controls.Add(Me.lblRCDMagCsr)
        Me.panRCD.Controls.Add(Me.lblLabelRCDMagCsr)
        Me.panRCD.Controls.Add(Me.lblRCDMagBsr)
        Me.panRCD.Controls.Add(Me.lblLabelRCDMagBsr)
        Me.panRCD.Controls.Add(Me.lblRCDMagAsr)
        Me.panRCD.Controls.Add(Me.lblLabelRCDMagAsr)
        Me.panRCD.Controls.Add(Me.lblRCDTiltBm)
        Me.panRCD.Controls.Add(Me.lblLabelRCDTiltBm)
        Me.panRCD.Controls.Add(Me.lblRCDTiltBp)
        Me.panRCD.Controls.Add(Me.lblLabelRCDTiltBp)
        Me.panRCD.Controls.Add(Me.btnRCD)
        Me.panRCD.Controls.Add(Me.lblRCDMagC)
        Me.panRCD.Controls.Add(Me.lblLabelRCDMagC)
        Me.panRCD.Controls.Add(Me.lblRCDMagB)
        Me.panRCD.Controls.Add(Me.lblLabelRCDMagB)
        Me.panRCD.Controls.Add(Me.lblRCDMagA)
        Me.panRCD.Controls.Add(Me.lblLabelRCDMagA)
        Me.panRCD.Controls.Add(Me.lblRCDTiltAm)
        Me.panRCD.Controls.Add(Me.lblLabelRCDTiltAm)
        Me.panRCD.Controls.Add(Me.lblRCDTiltAp)
        Me.panRCD.Controls.Add(Me.lblLabelRCDTiltAp)
        Me.panRCD.Controls.Add(Me.lblRCDUpdateRate)
        Me.panRCD.Controls.Add(Me.lblLabelRCDUpdateRate)
        Me.panRCD.Location = New System.Drawing.Point(376, 8)
        Me.panRCD.Name = "panRCD"
        Me.panRCD.Size = New System.Drawing.Size(360, 184)
        Me.panRCD.TabIndex = 2
        '
        'lblRCDMagCsr
        '
        Me.lblRCDMagCsr.BackColor = System.Drawing.Color.White
        Me.lblRCDMagCsr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRCDMagCsr.Location = New System.Drawing.Point(296, 128)
        Me.lblRCDMagCsr.Name = "lblRCDMagCsr"
        Me.lblRCDMagCsr.Size = New System.Drawing.Size(56, 24)
        Me.lblRCDMagCsr.TabIndex = 22
        Me.lblRCDMagCsr.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRCDMagCsr
        '
        Me.lblLabelRCDMagCsr.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRCDMagCsr.Location = New System.Drawing.Point(176, 128)
        Me.lblLabelRCDMagCsr.Name = "lblLabelRCDMagCsr"
        Me.lblLabelRCDMagCsr.Size = New System.Drawing.Size(120, 24)
        Me.lblLabelRCDMagCsr.TabIndex = 21
        Me.lblLabelRCDMagCsr.Text = "Mag Csr:"
        '
        'lblRCDMagBsr
        '
        Me.lblRCDMagBsr.BackColor = System.Drawing.Color.White
        Me.lblRCDMagBsr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRCDMagBsr.Location = New System.Drawing.Point(296, 104)
        Me.lblRCDMagBsr.Name = "lblRCDMagBsr"
        Me.lblRCDMagBsr.Size = New System.Drawing.Size(56, 24)
        Me.lblRCDMagBsr.TabIndex = 20
        Me.lblRCDMagBsr.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRCDMagBsr
        '
        Me.lblLabelRCDMagBsr.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRCDMagBsr.Location = New System.Drawing.Point(176, 104)
        Me.lblLabelRCDMagBsr.Name = "lblLabelRCDMagBsr"
        Me.lblLabelRCDMagBsr.Size = New System.Drawing.Size(120, 24)
        Me.lblLabelRCDMagBsr.TabIndex = 19
        Me.lblLabelRCDMagBsr.Text = "Mag Bsr:"
        '
        'lblRCDMagAsr
        '
        Me.lblRCDMagAsr.BackColor = System.Drawing.Color.White
        Me.lblRCDMagAsr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRCDMagAsr.Location = New System.Drawing.Point(296, 80)
        Me.lblRCDMagAsr.Name = "lblRCDMagAsr"
        Me.lblRCDMagAsr.Size = New System.Drawing.Size(56, 24)
        Me.lblRCDMagAsr.TabIndex = 18
        Me.lblRCDMagAsr.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRCDMagAsr
        '
        Me.lblLabelRCDMagAsr.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRCDMagAsr.Location = New System.Drawing.Point(176, 80)
        Me.lblLabelRCDMagAsr.Name = "lblLabelRCDMagAsr"
        Me.lblLabelRCDMagAsr.Size = New System.Drawing.Size(120, 24)
        Me.lblLabelRCDMagAsr.TabIndex = 17
        Me.lblLabelRCDMagAsr.Text = "Mag Asr:"
        '
        'lblRCDTiltBm
        '
        Me.lblRCDTiltBm.BackColor = System.Drawing.Color.White
        Me.lblRCDTiltBm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRCDTiltBm.Location = New System.Drawing.Point(296, 56)
        Me.lblRCDTiltBm.Name = "lblRCDTiltBm"
        Me.lblRCDTiltBm.Size = New System.Drawing.Size(56, 24)
        Me.lblRCDTiltBm.TabIndex = 16
        Me.lblRCDTiltBm.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRCDTiltBm
        '
        Me.lblLabelRCDTiltBm.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRCDTiltBm.Location = New System.Drawing.Point(176, 56)
        Me.lblLabelRCDTiltBm.Name = "lblLabelRCDTiltBm"
        Me.lblLabelRCDTiltBm.Size = New System.Drawing.Size(120, 24)
        Me.lblLabelRCDTiltBm.TabIndex = 15
        Me.lblLabelRCDTiltBm.Text = "Tilt Bm:"
        '
        'lblRCDTiltBp
        '
        Me.lblRCDTiltBp.BackColor = System.Drawing.Color.White
        Me.lblRCDTiltBp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRCDTiltBp.Location = New System.Drawing.Point(296, 32)
        Me.lblRCDTiltBp.Name = "lblRCDTiltBp"
        Me.lblRCDTiltBp.Size = New System.Drawing.Size(56, 24)
        Me.lblRCDTiltBp.TabIndex = 14
        Me.lblRCDTiltBp.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRCDTiltBp
        '
        Me.lblLabelRCDTiltBp.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRCDTiltBp.Location = New System.Drawing.Point(176, 32)
        Me.lblLabelRCDTiltBp.Name = "lblLabelRCDTiltBp"
        Me.lblLabelRCDTiltBp.Size = New System.Drawing.Size(120, 24)
        Me.lblLabelRCDTiltBp.TabIndex = 13
        Me.lblLabelRCDTiltBp.Text = "Tilt Bp:"
        '
        'btnRCD
        '
        Me.btnRCD.Location = New System.Drawing.Point(8, 152)
        Me.btnRCD.Name = "btnRCD"
        Me.btnRCD.Size = New System.Drawing.Size(88, 24)
        Me.btnRCD.TabIndex = 12
        Me.btnRCD.Text = "Query"
        Me.btnRCD.UseVisualStyleBackColor = True
        '
        'lblRCDMagC
        '
        Me.lblRCDMagC.BackColor = System.Drawing.Color.White
        Me.lblRCDMagC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRCDMagC.Location = New System.Drawing.Point(112, 128)
        Me.lblRCDMagC.Name = "lblRCDMagC"
        Me.lblRCDMagC.Size = New System.Drawing.Size(56, 24)
        Me.lblRCDMagC.TabIndex = 11
        Me.lblRCDMagC.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRCDMagC
        '
        Me.lblLabelRCDMagC.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRCDMagC.Location = New System.Drawing.Point(8, 128)
        Me.lblLabelRCDMagC.Name = "lblLabelRCDMagC"
        Me.lblLabelRCDMagC.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelRCDMagC.TabIndex = 10
        Me.lblLabelRCDMagC.Text = "Mag C:"
        '
        'lblRCDMagB
        '
        Me.lblRCDMagB.BackColor = System.Drawing.Color.White
        Me.lblRCDMagB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRCDMagB.Location = New System.Drawing.Point(112, 104)
        Me.lblRCDMagB.Name = "lblRCDMagB"
        Me.lblRCDMagB.Size = New System.Drawing.Size(56, 24)
        Me.lblRCDMagB.TabIndex = 9
        Me.lblRCDMagB.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRCDMagB
        '
        Me.lblLabelRCDMagB.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRCDMagB.Location = New System.Drawing.Point(8, 104)
        Me.lblLabelRCDMagB.Name = "lblLabelRCDMagB"
        Me.lblLabelRCDMagB.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelRCDMagB.TabIndex = 8
        Me.lblLabelRCDMagB.Text = "Mag B:"
        '
        'lblRCDMagA
        '
        Me.lblRCDMagA.BackColor = System.Drawing.Color.White
        Me.lblRCDMagA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRCDMagA.Location = New System.Drawing.Point(112, 80)
        Me.lblRCDMagA.Name = "lblRCDMagA"
        Me.lblRCDMagA.Size = New System.Drawing.Size(56, 24)
        Me.lblRCDMagA.TabIndex = 7
        Me.lblRCDMagA.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRCDMagA
        '
        Me.lblLabelRCDMagA.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRCDMagA.Location = New System.Drawing.Point(8, 80)
        Me.lblLabelRCDMagA.Name = "lblLabelRCDMagA"
        Me.lblLabelRCDMagA.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelRCDMagA.TabIndex = 6
        Me.lblLabelRCDMagA.Text = "Mag A:"
        '
        'lblRCDTiltAm
        '
        Me.lblRCDTiltAm.BackColor = System.Drawing.Color.White
        Me.lblRCDTiltAm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRCDTiltAm.Location = New System.Drawing.Point(112, 56)
        Me.lblRCDTiltAm.Name = "lblRCDTiltAm"
        Me.lblRCDTiltAm.Size = New System.Drawing.Size(56, 24)
        Me.lblRCDTiltAm.TabIndex = 5
        Me.lblRCDTiltAm.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRCDTiltAm
        '
        Me.lblLabelRCDTiltAm.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRCDTiltAm.Location = New System.Drawing.Point(8, 56)
        Me.lblLabelRCDTiltAm.Name = "lblLabelRCDTiltAm"
        Me.lblLabelRCDTiltAm.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelRCDTiltAm.TabIndex = 4
        Me.lblLabelRCDTiltAm.Text = "Tilt Am:"
        '
        'lblRCDTiltAp
        '
        Me.lblRCDTiltAp.BackColor = System.Drawing.Color.White
        Me.lblRCDTiltAp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRCDTiltAp.Location = New System.Drawing.Point(112, 32)
        Me.lblRCDTiltAp.Name = "lblRCDTiltAp"
        Me.lblRCDTiltAp.Size = New System.Drawing.Size(56, 24)
        Me.lblRCDTiltAp.TabIndex = 3
        Me.lblRCDTiltAp.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRCDTiltAp
        '
        Me.lblLabelRCDTiltAp.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRCDTiltAp.Location = New System.Drawing.Point(8, 32)
        Me.lblLabelRCDTiltAp.Name = "lblLabelRCDTiltAp"
        Me.lblLabelRCDTiltAp.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelRCDTiltAp.TabIndex = 2
        Me.lblLabelRCDTiltAp.Text = "Tilt Ap:"
        '
        'lblRCDUpdateRate
        '
        Me.lblRCDUpdateRate.Location = New System.Drawing.Point(112, 8)
        Me.lblRCDUpdateRate.Name = "lblRCDUpdateRate"
        Me.lblRCDUpdateRate.Size = New System.Drawing.Size(56, 24)
        Me.lblRCDUpdateRate.TabIndex = 1
        Me.lblRCDUpdateRate.Text = "0"
        Me.lblRCDUpdateRate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRCDUpdateRate
        '
        Me.lblLabelRCDUpdateRate.Location = New System.Drawing.Point(8, 8)
        Me.lblLabelRCDUpdateRate.Name = "lblLabelRCDUpdateRate"
        Me.lblLabelRCDUpdateRate.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelRCDUpdateRate.TabIndex = 0
        Me.lblLabelRCDUpdateRate.Text = "RCD Rate:"
        '
        'panHDT
        '
        Me.panHDT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panHDT.Controls.Add(Me.btnHDT)
        Me.panHDT.Controls.Add(Me.lblHDTHeading)
        Me.panHDT.Controls.Add(Me.lblLabelHDTHeading)
        Me.panHDT.Controls.Add(Me.lblHDTUpdateRate)
        Me.panHDT.Controls.Add(Me.lblLabelHDTUpdateRate)
        Me.panHDT.Location = New System.Drawing.Point(8, 200)
        Me.panHDT.Name = "panHDT"
        Me.panHDT.Size = New System.Drawing.Size(176, 256)
        Me.panHDT.TabIndex = 3
        '
        'btnHDT
        '
        Me.btnHDT.Location = New System.Drawing.Point(8, 224)
        Me.btnHDT.Name = "btnHDT"
        Me.btnHDT.Size = New System.Drawing.Size(88, 24)
        Me.btnHDT.TabIndex = 12
        Me.btnHDT.Text = "Query"
        Me.btnHDT.UseVisualStyleBackColor = True
        '
        'lblHDTHeading
        '
        Me.lblHDTHeading.BackColor = System.Drawing.Color.White
        Me.lblHDTHeading.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHDTHeading.Location = New System.Drawing.Point(112, 32)
        Me.lblHDTHeading.Name = "lblHDTHeading"
        Me.lblHDTHeading.Size = New System.Drawing.Size(56, 24)
        Me.lblHDTHeading.TabIndex = 3
        Me.lblHDTHeading.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelHDTHeading
        '
        Me.lblLabelHDTHeading.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelHDTHeading.Location = New System.Drawing.Point(8, 32)
        Me.lblLabelHDTHeading.Name = "lblLabelHDTHeading"
        Me.lblLabelHDTHeading.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelHDTHeading.TabIndex = 2
        Me.lblLabelHDTHeading.Text = "True Heading:"
        '
        'lblHDTUpdateRate
        '
        Me.lblHDTUpdateRate.Location = New System.Drawing.Point(112, 8)
        Me.lblHDTUpdateRate.Name = "lblHDTUpdateRate"
        Me.lblHDTUpdateRate.Size = New System.Drawing.Size(56, 24)
        Me.lblHDTUpdateRate.TabIndex = 1
        Me.lblHDTUpdateRate.Text = "0"
        Me.lblHDTUpdateRate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelHDTUpdateRate
        '
        Me.lblLabelHDTUpdateRate.Location = New System.Drawing.Point(8, 8)
        Me.lblLabelHDTUpdateRate.Name = "lblLabelHDTUpdateRate"
        Me.lblLabelHDTUpdateRate.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelHDTUpdateRate.TabIndex = 0
        Me.lblLabelHDTUpdateRate.Text = "HDT Rate:"
        '
        'panHTM
        '
        Me.panHTM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panHTM.Controls.Add(Me.lblHTMMagH)
        Me.panHTM.Controls.Add(Me.lblLabelHTMMagH)
        Me.panHTM.Controls.Add(Me.lblHTMDip)
        Me.panHTM.Controls.Add(Me.lblLabelHTMDip)
        Me.panHTM.Controls.Add(Me.lblHTMRollStatus)
        Me.panHTM.Controls.Add(Me.lblLabelHTMRollStatus)
        Me.panHTM.Controls.Add(Me.btnHTM)
        Me.panHTM.Controls.Add(Me.lblHTMRoll)
        Me.panHTM.Controls.Add(Me.lblLabelHTMRoll)
        Me.panHTM.Controls.Add(Me.lblHTMPitchStatus)
        Me.panHTM.Controls.Add(Me.lblLabelHTMPitchStatus)
        Me.panHTM.Controls.Add(Me.lblHTMPitch)
        Me.panHTM.Controls.Add(Me.lblLabelHTMPitch)
        Me.panHTM.Controls.Add(Me.lblHTMHeadStatus)
        Me.panHTM.Controls.Add(Me.lblLabelHTMHeadStatus)
        Me.panHTM.Controls.Add(Me.lblHTMHeading)
        Me.panHTM.Controls.Add(Me.lblLabelHTMHeading)
        Me.panHTM.Controls.Add(Me.lblHTMUpdateRate)
        Me.panHTM.Controls.Add(Me.lblLabelHTMUpdateRate)
        Me.panHTM.Location = New System.Drawing.Point(192, 200)
        Me.panHTM.Name = "panHTM"
        Me.panHTM.Size = New System.Drawing.Size(176, 256)
        Me.panHTM.TabIndex = 4
        '
        'lblHTMMagH
        '
        Me.lblHTMMagH.BackColor = System.Drawing.Color.White
        Me.lblHTMMagH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHTMMagH.Location = New System.Drawing.Point(112, 200)
        Me.lblHTMMagH.Name = "lblHTMMagH"
        Me.lblHTMMagH.Size = New System.Drawing.Size(56, 24)
        Me.lblHTMMagH.TabIndex = 18
        Me.lblHTMMagH.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelHTMMagH
        '
        Me.lblLabelHTMMagH.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelHTMMagH.Location = New System.Drawing.Point(8, 200)
        Me.lblLabelHTMMagH.Name = "lblLabelHTMMagH"
        Me.lblLabelHTMMagH.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelHTMMagH.TabIndex = 17
        Me.lblLabelHTMMagH.Text = "Mag H:"
        '
        'lblHTMDip
        '
        Me.lblHTMDip.BackColor = System.Drawing.Color.White
        Me.lblHTMDip.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHTMDip.Location = New System.Drawing.Point(112, 176)
        Me.lblHTMDip.Name = "lblHTMDip"
        Me.lblHTMDip.Size = New System.Drawing.Size(56, 24)
        Me.lblHTMDip.TabIndex = 16
        Me.lblHTMDip.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelHTMDip
        '
        Me.lblLabelHTMDip.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelHTMDip.Location = New System.Drawing.Point(8, 176)
        Me.lblLabelHTMDip.Name = "lblLabelHTMDip"
        Me.lblLabelHTMDip.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelHTMDip.TabIndex = 15
        Me.lblLabelHTMDip.Text = "Dip:"
        '
        'lblHTMRollStatus
        '
        Me.lblHTMRollStatus.BackColor = System.Drawing.Color.White
        Me.lblHTMRollStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHTMRollStatus.Location = New System.Drawing.Point(112, 152)
        Me.lblHTMRollStatus.Name = "lblHTMRollStatus"
        Me.lblHTMRollStatus.Size = New System.Drawing.Size(56, 24)
        Me.lblHTMRollStatus.TabIndex = 14
        Me.lblHTMRollStatus.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelHTMRollStatus
        '
        Me.lblLabelHTMRollStatus.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelHTMRollStatus.Location = New System.Drawing.Point(8, 152)
        Me.lblLabelHTMRollStatus.Name = "lblLabelHTMRollStatus"
        Me.lblLabelHTMRollStatus.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelHTMRollStatus.TabIndex = 13
        Me.lblLabelHTMRollStatus.Text = "Roll Status:"
        '
        'btnHTM
        '
        Me.btnHTM.Location = New System.Drawing.Point(8, 224)
        Me.btnHTM.Name = "btnHTM"
        Me.btnHTM.Size = New System.Drawing.Size(88, 24)
        Me.btnHTM.TabIndex = 12
        Me.btnHTM.Text = "Query"
        Me.btnHTM.UseVisualStyleBackColor = True
        '
        'lblHTMRoll
        '
        Me.lblHTMRoll.BackColor = System.Drawing.Color.White
        Me.lblHTMRoll.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHTMRoll.Location = New System.Drawing.Point(112, 128)
        Me.lblHTMRoll.Name = "lblHTMRoll"
        Me.lblHTMRoll.Size = New System.Drawing.Size(56, 24)
        Me.lblHTMRoll.TabIndex = 11
        Me.lblHTMRoll.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelHTMRoll
        '
        Me.lblLabelHTMRoll.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelHTMRoll.Location = New System.Drawing.Point(8, 128)
        Me.lblLabelHTMRoll.Name = "lblLabelHTMRoll"
        Me.lblLabelHTMRoll.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelHTMRoll.TabIndex = 10
        Me.lblLabelHTMRoll.Text = "Roll:"
        '
        'lblHTMPitchStatus
        '
        Me.lblHTMPitchStatus.BackColor = System.Drawing.Color.White
        Me.lblHTMPitchStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHTMPitchStatus.Location = New System.Drawing.Point(112, 104)
        Me.lblHTMPitchStatus.Name = "lblHTMPitchStatus"
        Me.lblHTMPitchStatus.Size = New System.Drawing.Size(56, 24)
        Me.lblHTMPitchStatus.TabIndex = 9
        Me.lblHTMPitchStatus.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelHTMPitchStatus
        '
        Me.lblLabelHTMPitchStatus.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelHTMPitchStatus.Location = New System.Drawing.Point(8, 104)
        Me.lblLabelHTMPitchStatus.Name = "lblLabelHTMPitchStatus"
        Me.lblLabelHTMPitchStatus.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelHTMPitchStatus.TabIndex = 8
        Me.lblLabelHTMPitchStatus.Text = "Pitch Status:"
        '
        'lblHTMPitch
        '
        Me.lblHTMPitch.BackColor = System.Drawing.Color.White
        Me.lblHTMPitch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHTMPitch.Location = New System.Drawing.Point(112, 80)
        Me.lblHTMPitch.Name = "lblHTMPitch"
        Me.lblHTMPitch.Size = New System.Drawing.Size(56, 24)
        Me.lblHTMPitch.TabIndex = 7
        Me.lblHTMPitch.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelHTMPitch
        '
        Me.lblLabelHTMPitch.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelHTMPitch.Location = New System.Drawing.Point(8, 80)
        Me.lblLabelHTMPitch.Name = "lblLabelHTMPitch"
        Me.lblLabelHTMPitch.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelHTMPitch.TabIndex = 6
        Me.lblLabelHTMPitch.Text = "Pitch:"
        '
        'lblHTMHeadStatus
        '
        Me.lblHTMHeadStatus.BackColor = System.Drawing.Color.White
        Me.lblHTMHeadStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHTMHeadStatus.Location = New System.Drawing.Point(112, 56)
        Me.lblHTMHeadStatus.Name = "lblHTMHeadStatus"
        Me.lblHTMHeadStatus.Size = New System.Drawing.Size(56, 24)
        Me.lblHTMHeadStatus.TabIndex = 5
        Me.lblHTMHeadStatus.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelHTMHeadStatus
        '
        Me.lblLabelHTMHeadStatus.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelHTMHeadStatus.Location = New System.Drawing.Point(8, 56)
        Me.lblLabelHTMHeadStatus.Name = "lblLabelHTMHeadStatus"
        Me.lblLabelHTMHeadStatus.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelHTMHeadStatus.TabIndex = 4
        Me.lblLabelHTMHeadStatus.Text = "Head. Status:"
        '
        'lblHTMHeading
        '
        Me.lblHTMHeading.BackColor = System.Drawing.Color.White
        Me.lblHTMHeading.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHTMHeading.Location = New System.Drawing.Point(112, 32)
        Me.lblHTMHeading.Name = "lblHTMHeading"
        Me.lblHTMHeading.Size = New System.Drawing.Size(56, 24)
        Me.lblHTMHeading.TabIndex = 3
        Me.lblHTMHeading.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelHTMHeading
        '
        Me.lblLabelHTMHeading.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelHTMHeading.Location = New System.Drawing.Point(8, 32)
        Me.lblLabelHTMHeading.Name = "lblLabelHTMHeading"
        Me.lblLabelHTMHeading.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelHTMHeading.TabIndex = 2
        Me.lblLabelHTMHeading.Text = "Heading:"
        '
        'lblHTMUpdateRate
        '
        Me.lblHTMUpdateRate.Location = New System.Drawing.Point(112, 8)
        Me.lblHTMUpdateRate.Name = "lblHTMUpdateRate"
        Me.lblHTMUpdateRate.Size = New System.Drawing.Size(56, 24)
        Me.lblHTMUpdateRate.TabIndex = 1
        Me.lblHTMUpdateRate.Text = "0"
        Me.lblHTMUpdateRate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelHTMUpdateRate
        '
        Me.lblLabelHTMUpdateRate.Location = New System.Drawing.Point(8, 8)
        Me.lblLabelHTMUpdateRate.Name = "lblLabelHTMUpdateRate"
        Me.lblLabelHTMUpdateRate.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelHTMUpdateRate.TabIndex = 0
        Me.lblLabelHTMUpdateRate.Text = "HTM Rate:"
        '
        'panCCD
        '
        Me.panCCD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panCCD.Controls.Add(Me.lblCCDHeading)
        Me.panCCD.Controls.Add(Me.lblLabelCCDHeading)
        Me.panCCD.Controls.Add(Me.lblCCDMagTotal)
        Me.panCCD.Controls.Add(Me.lblLabelCCDMagTotal)
        Me.panCCD.Controls.Add(Me.btnCCD)
        Me.panCCD.Controls.Add(Me.lblCCDMagZ)
        Me.panCCD.Controls.Add(Me.lblLabelCCDMagZ)
        Me.panCCD.Controls.Add(Me.lblCCDMagY)
        Me.panCCD.Controls.Add(Me.lblLabelCCDMagY)
        Me.panCCD.Controls.Add(Me.lblCCDMagX)
        Me.panCCD.Controls.Add(Me.lblLabelCCDMagX)
        Me.panCCD.Controls.Add(Me.lblCCDTanR)
        Me.panCCD.Controls.Add(Me.lblLabelCCDTanR)
        Me.panCCD.Controls.Add(Me.lblCCDTanP)
        Me.panCCD.Controls.Add(Me.lblLabelCCDTanP)
        Me.panCCD.Controls.Add(Me.lblCCDUpdateRate)
        Me.panCCD.Controls.Add(Me.lblLabelCCDUpdateRate)
        Me.panCCD.Location = New System.Drawing.Point(376, 200)
        Me.panCCD.Name = "panCCD"
        Me.panCCD.Size = New System.Drawing.Size(176, 256)
        Me.panCCD.TabIndex = 5
        '
        'lblCCDHeading
        '
        Me.lblCCDHeading.BackColor = System.Drawing.Color.White
        Me.lblCCDHeading.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCCDHeading.Location = New System.Drawing.Point(112, 176)
        Me.lblCCDHeading.Name = "lblCCDHeading"
        Me.lblCCDHeading.Size = New System.Drawing.Size(56, 24)
        Me.lblCCDHeading.TabIndex = 16
        Me.lblCCDHeading.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelCCDHeading
        '
        Me.lblLabelCCDHeading.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelCCDHeading.Location = New System.Drawing.Point(8, 176)
        Me.lblLabelCCDHeading.Name = "lblLabelCCDHeading"
        Me.lblLabelCCDHeading.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelCCDHeading.TabIndex = 15
        Me.lblLabelCCDHeading.Text = "Heading:"
        '
        'lblCCDMagTotal
        '
        Me.lblCCDMagTotal.BackColor = System.Drawing.Color.White
        Me.lblCCDMagTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCCDMagTotal.Location = New System.Drawing.Point(112, 152)
        Me.lblCCDMagTotal.Name = "lblCCDMagTotal"
        Me.lblCCDMagTotal.Size = New System.Drawing.Size(56, 24)
        Me.lblCCDMagTotal.TabIndex = 14
        Me.lblCCDMagTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelCCDMagTotal
        '
        Me.lblLabelCCDMagTotal.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelCCDMagTotal.Location = New System.Drawing.Point(8, 152)
        Me.lblLabelCCDMagTotal.Name = "lblLabelCCDMagTotal"
        Me.lblLabelCCDMagTotal.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelCCDMagTotal.TabIndex = 13
        Me.lblLabelCCDMagTotal.Text = "Mag Total:"
        '
        'btnCCD
        '
        Me.btnCCD.Location = New System.Drawing.Point(8, 224)
        Me.btnCCD.Name = "btnCCD"
        Me.btnCCD.Size = New System.Drawing.Size(88, 24)
        Me.btnCCD.TabIndex = 12
        Me.btnCCD.Text = "Query"
        Me.btnCCD.UseVisualStyleBackColor = True
        '
        'lblCCDMagZ
        '
        Me.lblCCDMagZ.BackColor = System.Drawing.Color.White
        Me.lblCCDMagZ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCCDMagZ.Location = New System.Drawing.Point(112, 128)
        Me.lblCCDMagZ.Name = "lblCCDMagZ"
        Me.lblCCDMagZ.Size = New System.Drawing.Size(56, 24)
        Me.lblCCDMagZ.TabIndex = 11
        Me.lblCCDMagZ.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelCCDMagZ
        '
        Me.lblLabelCCDMagZ.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelCCDMagZ.Location = New System.Drawing.Point(8, 128)
        Me.lblLabelCCDMagZ.Name = "lblLabelCCDMagZ"
        Me.lblLabelCCDMagZ.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelCCDMagZ.TabIndex = 10
        Me.lblLabelCCDMagZ.Text = "Mag Z:"
        '
        'lblCCDMagY
        '
        Me.lblCCDMagY.BackColor = System.Drawing.Color.White
        Me.lblCCDMagY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCCDMagY.Location = New System.Drawing.Point(112, 104)
        Me.lblCCDMagY.Name = "lblCCDMagY"
        Me.lblCCDMagY.Size = New System.Drawing.Size(56, 24)
        Me.lblCCDMagY.TabIndex = 9
        Me.lblCCDMagY.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelCCDMagY
        '
        Me.lblLabelCCDMagY.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelCCDMagY.Location = New System.Drawing.Point(8, 104)
        Me.lblLabelCCDMagY.Name = "lblLabelCCDMagY"
        Me.lblLabelCCDMagY.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelCCDMagY.TabIndex = 8
        Me.lblLabelCCDMagY.Text = "Mag Y:"
        '
        'lblCCDMagX
        '
        Me.lblCCDMagX.BackColor = System.Drawing.Color.White
        Me.lblCCDMagX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCCDMagX.Location = New System.Drawing.Point(112, 80)
        Me.lblCCDMagX.Name = "lblCCDMagX"
        Me.lblCCDMagX.Size = New System.Drawing.Size(56, 24)
        Me.lblCCDMagX.TabIndex = 7
        Me.lblCCDMagX.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelCCDMagX
        '
        Me.lblLabelCCDMagX.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelCCDMagX.Location = New System.Drawing.Point(8, 80)
        Me.lblLabelCCDMagX.Name = "lblLabelCCDMagX"
        Me.lblLabelCCDMagX.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelCCDMagX.TabIndex = 6
        Me.lblLabelCCDMagX.Text = "Mag X:"
        '
        'lblCCDTanR
        '
        Me.lblCCDTanR.BackColor = System.Drawing.Color.White
        Me.lblCCDTanR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCCDTanR.Location = New System.Drawing.Point(112, 56)
        Me.lblCCDTanR.Name = "lblCCDTanR"
        Me.lblCCDTanR.Size = New System.Drawing.Size(56, 24)
        Me.lblCCDTanR.TabIndex = 5
        Me.lblCCDTanR.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelCCDTanR
        '
        Me.lblLabelCCDTanR.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelCCDTanR.Location = New System.Drawing.Point(8, 56)
        Me.lblLabelCCDTanR.Name = "lblLabelCCDTanR"
        Me.lblLabelCCDTanR.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelCCDTanR.TabIndex = 4
        Me.lblLabelCCDTanR.Text = "Tan R:"
        '
        'lblCCDTanP
        '
        Me.lblCCDTanP.BackColor = System.Drawing.Color.White
        Me.lblCCDTanP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCCDTanP.Location = New System.Drawing.Point(112, 32)
        Me.lblCCDTanP.Name = "lblCCDTanP"
        Me.lblCCDTanP.Size = New System.Drawing.Size(56, 24)
        Me.lblCCDTanP.TabIndex = 3
        Me.lblCCDTanP.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelCCDTanP
        '
        Me.lblLabelCCDTanP.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelCCDTanP.Location = New System.Drawing.Point(8, 32)
        Me.lblLabelCCDTanP.Name = "lblLabelCCDTanP"
        Me.lblLabelCCDTanP.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelCCDTanP.TabIndex = 2
        Me.lblLabelCCDTanP.Text = "Tan P:"
        '
        'lblCCDUpdateRate
        '
        Me.lblCCDUpdateRate.Location = New System.Drawing.Point(112, 8)
        Me.lblCCDUpdateRate.Name = "lblCCDUpdateRate"
        Me.lblCCDUpdateRate.Size = New System.Drawing.Size(56, 24)
        Me.lblCCDUpdateRate.TabIndex = 1
        Me.lblCCDUpdateRate.Text = "0"
        Me.lblCCDUpdateRate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelCCDUpdateRate
        '
        Me.lblLabelCCDUpdateRate.Location = New System.Drawing.Point(8, 8)
        Me.lblLabelCCDUpdateRate.Name = "lblLabelCCDUpdateRate"
        Me.lblLabelCCDUpdateRate.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelCCDUpdateRate.TabIndex = 0
        Me.lblLabelCCDUpdateRate.Text = "CCD Rate:"
        '
        'panNCD
        '
        Me.panNCD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panNCD.Controls.Add(Me.lblNCDHeading)
        Me.panNCD.Controls.Add(Me.lblLabelNCDHeading)
        Me.panNCD.Controls.Add(Me.lblNCDMagV)
        Me.panNCD.Controls.Add(Me.lblLabelNCDMagV)
        Me.panNCD.Controls.Add(Me.btnNCD)
        Me.panNCD.Controls.Add(Me.lblNCDMagH)
        Me.panNCD.Controls.Add(Me.lblLabelNCDMagH)
        Me.panNCD.Controls.Add(Me.lblNCDMagE)
        Me.panNCD.Controls.Add(Me.lblLabelNCDMagE)
        Me.panNCD.Controls.Add(Me.lblNCDMagN)
        Me.panNCD.Controls.Add(Me.lblLabelNCDMagN)
        Me.panNCD.Controls.Add(Me.lblNCDTanR)
        Me.panNCD.Controls.Add(Me.lblLabelNCDTanR)
        Me.panNCD.Controls.Add(Me.lblNCDTanP)
        Me.panNCD.Controls.Add(Me.lblLabelNCDTanP)
        Me.panNCD.Controls.Add(Me.lblNCDUpdateRate)
        Me.panNCD.Controls.Add(Me.lblLabelNCDUpdateRate)
        Me.panNCD.Location = New System.Drawing.Point(560, 200)
        Me.panNCD.Name = "panNCD"
        Me.panNCD.Size = New System.Drawing.Size(176, 256)
        Me.panNCD.TabIndex = 6
        '
        'lblNCDHeading
        '
        Me.lblNCDHeading.BackColor = System.Drawing.Color.White
        Me.lblNCDHeading.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNCDHeading.Location = New System.Drawing.Point(112, 176)
        Me.lblNCDHeading.Name = "lblNCDHeading"
        Me.lblNCDHeading.Size = New System.Drawing.Size(56, 24)
        Me.lblNCDHeading.TabIndex = 16
        Me.lblNCDHeading.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNCDHeading
        '
        Me.lblLabelNCDHeading.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNCDHeading.Location = New System.Drawing.Point(8, 176)
        Me.lblLabelNCDHeading.Name = "lblLabelNCDHeading"
        Me.lblLabelNCDHeading.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelNCDHeading.TabIndex = 15
        Me.lblLabelNCDHeading.Text = "Heading:"
        '
        'lblNCDMagV
        '
        Me.lblNCDMagV.BackColor = System.Drawing.Color.White
        Me.lblNCDMagV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNCDMagV.Location = New System.Drawing.Point(112, 152)
        Me.lblNCDMagV.Name = "lblNCDMagV"
        Me.lblNCDMagV.Size = New System.Drawing.Size(56, 24)
        Me.lblNCDMagV.TabIndex = 14
        Me.lblNCDMagV.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNCDMagV
        '
        Me.lblLabelNCDMagV.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNCDMagV.Location = New System.Drawing.Point(8, 152)
        Me.lblLabelNCDMagV.Name = "lblLabelNCDMagV"
        Me.lblLabelNCDMagV.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelNCDMagV.TabIndex = 13
        Me.lblLabelNCDMagV.Text = "Mag V:"
        '
        'btnNCD
        '
        Me.btnNCD.Location = New System.Drawing.Point(8, 224)
        Me.btnNCD.Name = "btnNCD"
        Me.btnNCD.Size = New System.Drawing.Size(88, 24)
        Me.btnNCD.TabIndex = 12
        Me.btnNCD.Text = "Query"
        Me.btnNCD.UseVisualStyleBackColor = True
        '
        'lblNCDMagH
        '
        Me.lblNCDMagH.BackColor = System.Drawing.Color.White
        Me.lblNCDMagH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNCDMagH.Location = New System.Drawing.Point(112, 128)
        Me.lblNCDMagH.Name = "lblNCDMagH"
        Me.lblNCDMagH.Size = New System.Drawing.Size(56, 24)
        Me.lblNCDMagH.TabIndex = 11
        Me.lblNCDMagH.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNCDMagH
        '
        Me.lblLabelNCDMagH.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNCDMagH.Location = New System.Drawing.Point(8, 128)
        Me.lblLabelNCDMagH.Name = "lblLabelNCDMagH"
        Me.lblLabelNCDMagH.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelNCDMagH.TabIndex = 10
        Me.lblLabelNCDMagH.Text = "Mag H:"
        '
        'lblNCDMagE
        '
        Me.lblNCDMagE.BackColor = System.Drawing.Color.White
        Me.lblNCDMagE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNCDMagE.Location = New System.Drawing.Point(112, 104)
        Me.lblNCDMagE.Name = "lblNCDMagE"
        Me.lblNCDMagE.Size = New System.Drawing.Size(56, 24)
        Me.lblNCDMagE.TabIndex = 9
        Me.lblNCDMagE.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNCDMagE
        '
        Me.lblLabelNCDMagE.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNCDMagE.Location = New System.Drawing.Point(8, 104)
        Me.lblLabelNCDMagE.Name = "lblLabelNCDMagE"
        Me.lblLabelNCDMagE.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelNCDMagE.TabIndex = 8
        Me.lblLabelNCDMagE.Text = "Mag E:"
        '
        'lblNCDMagN
        '
        Me.lblNCDMagN.BackColor = System.Drawing.Color.White
        Me.lblNCDMagN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNCDMagN.Location = New System.Drawing.Point(112, 80)
        Me.lblNCDMagN.Name = "lblNCDMagN"
        Me.lblNCDMagN.Size = New System.Drawing.Size(56, 24)
        Me.lblNCDMagN.TabIndex = 7
        Me.lblNCDMagN.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNCDMagN
        '
        Me.lblLabelNCDMagN.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNCDMagN.Location = New System.Drawing.Point(8, 80)
        Me.lblLabelNCDMagN.Name = "lblLabelNCDMagN"
        Me.lblLabelNCDMagN.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelNCDMagN.TabIndex = 6
        Me.lblLabelNCDMagN.Text = "Mag N:"
        '
        'lblNCDTanR
        '
        Me.lblNCDTanR.BackColor = System.Drawing.Color.White
        Me.lblNCDTanR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNCDTanR.Location = New System.Drawing.Point(112, 56)
        Me.lblNCDTanR.Name = "lblNCDTanR"
        Me.lblNCDTanR.Size = New System.Drawing.Size(56, 24)
        Me.lblNCDTanR.TabIndex = 5
        Me.lblNCDTanR.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNCDTanR
        '
        Me.lblLabelNCDTanR.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNCDTanR.Location = New System.Drawing.Point(8, 56)
        Me.lblLabelNCDTanR.Name = "lblLabelNCDTanR"
        Me.lblLabelNCDTanR.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelNCDTanR.TabIndex = 4
        Me.lblLabelNCDTanR.Text = "Tan R:"
        '
        'lblNCDTanP
        '
        Me.lblNCDTanP.BackColor = System.Drawing.Color.White
        Me.lblNCDTanP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNCDTanP.Location = New System.Drawing.Point(112, 32)
        Me.lblNCDTanP.Name = "lblNCDTanP"
        Me.lblNCDTanP.Size = New System.Drawing.Size(56, 24)
        Me.lblNCDTanP.TabIndex = 3
        Me.lblNCDTanP.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNCDTanP
        '
        Me.lblLabelNCDTanP.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelNCDTanP.Location = New System.Drawing.Point(8, 32)
        Me.lblLabelNCDTanP.Name = "lblLabelNCDTanP"
        Me.lblLabelNCDTanP.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelNCDTanP.TabIndex = 2
        Me.lblLabelNCDTanP.Text = "Tan P:"
        '
        'lblNCDUpdateRate
        '
        Me.lblNCDUpdateRate.Location = New System.Drawing.Point(112, 8)
        Me.lblNCDUpdateRate.Name = "lblNCDUpdateRate"
        Me.lblNCDUpdateRate.Size = New System.Drawing.Size(56, 24)
        Me.lblNCDUpdateRate.TabIndex = 1
        Me.lblNCDUpdateRate.Text = "0"
        Me.lblNCDUpdateRate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelNCDUpdateRate
        '
        Me.lblLabelNCDUpdateRate.Location = New System.Drawing.Point(8, 8)
        Me.lblLabelNCDUpdateRate.Name = "lblLabelNCDUpdateRate"
        Me.lblLabelNCDUpdateRate.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelNCDUpdateRate.TabIndex = 0
        Me.lblLabelNCDUpdateRate.Text = "NCD Rate:"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(640, 464)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(97, 32)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "&Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'HelpProvider
        '
        Me.HelpProvider.HelpNamespace = ""
        '
        'panHidden
        '
        Me.panHidden.BackgroundImage = CType(resources.GetObject("panHidden.BackgroundImage"), System.Drawing.Image)
        Me.panHidden.Controls.Add(Me.btnClose)
        Me.panHidden.Controls.Add(Me.panNCD)
        Me.panHidden.Controls.Add(Me.panCCD)
        Me.panHidden.Controls.Add(Me.panHTM)
        Me.panHidden.Controls.Add(Me.panHDT)
        Me.panHidden.Controls.Add(Me.panRCD)
        Me.panHidden.Controls.Add(Me.panXDR)
        Me.panHidden.Controls.Add(Me.panHDG)
        Me.panHidden.Location = New System.Drawing.Point(0, 0)
        Me.panHidden.Name = "panHidden"
        Me.panHidden.Size = New System.Drawing.Size(744, 512)
        Me.panHidden.TabIndex = 8
        '
        'NetResize
        '
        Me.NetResize.AutoSaveLayout = True
        Me.NetResize.DPIAutoResize = False
        Me.NetResize.ParentControl = Me
        '
        'frmNMEA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(744, 514)
        Me.Controls.Add(Me.panHidden)
        Me.DoubleBuffered = True
        Me.HelpProvider.SetHelpKeyword(Me, "NMEA.htm")
        Me.HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmNMEA"
        Me.HelpProvider.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = "32"
        Me.Text = "NMEA Sentences"
        Me.panHDG.ResumeLayout(False)
        Me.panXDR.ResumeLayout(False)
        Me.panRCD.ResumeLayout(False)
        Me.panHDT.ResumeLayout(False)
        Me.panHTM.ResumeLayout(False)
        Me.panCCD.ResumeLayout(False)
        Me.panNCD.ResumeLayout(False)
        Me.panHidden.ResumeLayout(False)
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
