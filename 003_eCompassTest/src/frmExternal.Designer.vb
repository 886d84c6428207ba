Partial Class frmExternal
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExternal))
        Me.panModeFrame = New System.Windows.Forms.Panel()
        Me.panCol = New System.Windows.Forms.Panel()
        Me.lblStepReadings = New System.Windows.Forms.Label()
        Me.txtStepReadings = New System.Windows.Forms.TextBox()
        Me.optColMultiStep = New System.Windows.Forms.RadioButton()
        Me.lblAngleRevolutions = New System.Windows.Forms.Label()
        Me.txtAngleRevolutions = New System.Windows.Forms.TextBox()
        Me.lblAngleDegrees = New System.Windows.Forms.Label()
        Me.txtAngleDegrees = New System.Windows.Forms.TextBox()
        Me.optColContinuousAngle = New System.Windows.Forms.RadioButton()
        Me.lblTimeReadings = New System.Windows.Forms.Label()
        Me.txtTimeReadings = New System.Windows.Forms.TextBox()
        Me.lblTimeSkip = New System.Windows.Forms.Label()
        Me.txtTimeSkip = New System.Windows.Forms.TextBox()
        Me.optColContinuousTime = New System.Windows.Forms.RadioButton()
        Me.lblCollectionOptions = New System.Windows.Forms.Label()
        Me.panGeo = New System.Windows.Forms.Panel()
        Me.optGeo2DFile = New System.Windows.Forms.RadioButton()
        Me.optGeo3DFile = New System.Windows.Forms.RadioButton()
        Me.optGeo2DVRef = New System.Windows.Forms.RadioButton()
        Me.optGeo2D = New System.Windows.Forms.RadioButton()
        Me.optGeo3D = New System.Windows.Forms.RadioButton()
        Me.lblGeometryOptions = New System.Windows.Forms.Label()
        Me.lblLabelOptions = New System.Windows.Forms.Label()
        Me.panFile = New System.Windows.Forms.Panel()
        Me.btnRead = New System.Windows.Forms.Button()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.txtFile = New System.Windows.Forms.TextBox()
        Me.lblLabelFile = New System.Windows.Forms.Label()
        Me.lblFileOptions = New System.Windows.Forms.Label()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkUseZOffset = New System.Windows.Forms.CheckBox()
        Me.lblUseZOffset = New System.Windows.Forms.Label()
        Me.lblUseSoftIron = New System.Windows.Forms.Label()
        Me.chkUseSoftIron = New System.Windows.Forms.CheckBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.btnSample = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnFinish = New System.Windows.Forms.Button()
        Me.panResultsFrame = New System.Windows.Forms.Panel()
        Me.lblOldEllipsePercent = New System.Windows.Forms.Label()
        Me.lblOldEllipse = New System.Windows.Forms.Label()
        Me.btnRestart = New System.Windows.Forms.Button()
        Me.lblTimedOutResults = New System.Windows.Forms.Label()
        Me.lblDiscardedTilt = New System.Windows.Forms.Label()
        Me.lblLabelDiscardedTilt = New System.Windows.Forms.Label()
        Me.lblDiscardedMag = New System.Windows.Forms.Label()
        Me.lblLabelDiscardedMag = New System.Windows.Forms.Label()
        Me.lblResults = New System.Windows.Forms.Label()
        Me.lblRollDegree = New System.Windows.Forms.Label()
        Me.lblRoll = New System.Windows.Forms.Label()
        Me.lblLabelRoll = New System.Windows.Forms.Label()
        Me.lblPitchDegree = New System.Windows.Forms.Label()
        Me.lblPitch = New System.Windows.Forms.Label()
        Me.lblLabelPitch = New System.Windows.Forms.Label()
        Me.btnUseNew = New System.Windows.Forms.Button()
        Me.btnUseOld = New System.Windows.Forms.Button()
        Me.lblEllipsePercent = New System.Windows.Forms.Label()
        Me.lblEllipse = New System.Windows.Forms.Label()
        Me.lblLabelEllipse = New System.Windows.Forms.Label()
        Me.lblNewVariationPercent = New System.Windows.Forms.Label()
        Me.lblOldVariationPercent = New System.Windows.Forms.Label()
        Me.lblNewVariation = New System.Windows.Forms.Label()
        Me.lblOldVariation = New System.Windows.Forms.Label()
        Me.lblLabelVariation = New System.Windows.Forms.Label()
        Me.lblNewOffsetZ = New System.Windows.Forms.Label()
        Me.lblOldOffsetZ = New System.Windows.Forms.Label()
        Me.lblOffsetZ = New System.Windows.Forms.Label()
        Me.lblNewOffsetY = New System.Windows.Forms.Label()
        Me.lblOldOffsetY = New System.Windows.Forms.Label()
        Me.lblOffsetY = New System.Windows.Forms.Label()
        Me.lblNewOffsetX = New System.Windows.Forms.Label()
        Me.lblOldOffsetX = New System.Windows.Forms.Label()
        Me.lblNew = New System.Windows.Forms.Label()
        Me.lblOld = New System.Windows.Forms.Label()
        Me.lblLabelResults = New System.Windows.Forms.Label()
        Me.lblOffsetX = New System.Windows.Forms.Label()
        Me.lblTiltOutOfRange = New System.Windows.Forms.Label()
        Me.lblMagOutOfRange = New System.Windows.Forms.Label()
        Me.panStatusFrame = New System.Windows.Forms.Panel()
        Me.pan2DHidden = New System.Windows.Forms.Panel()
        Me.lbl2DPaused = New System.Windows.Forms.Label()
        Me.zed2DGraph = New ZedGraph.ZedGraphControl()
        Me.lblS = New System.Windows.Forms.Label()
        Me.lblE = New System.Windows.Forms.Label()
        Me.lblW = New System.Windows.Forms.Label()
        Me.lblN = New System.Windows.Forms.Label()
        Me.lblLabelStatus = New System.Windows.Forms.Label()
        Me.lblTimedOutStatus = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblDiscarded = New System.Windows.Forms.Label()
        Me.lblLabelDiscarded = New System.Windows.Forms.Label()
        Me.lblSaved = New System.Windows.Forms.Label()
        Me.lblLabelSaved = New System.Windows.Forms.Label()
        Me.pan3DHidden = New System.Windows.Forms.Panel()
        Me.grph3DMagZ = New ZedGraph.ZedGraphControl()
        Me.lbl3DPaused = New System.Windows.Forms.Label()
        Me.grph3DMagY = New ZedGraph.ZedGraphControl()
        Me.grph3DMagX = New ZedGraph.ZedGraphControl()
        Me.lblZ = New System.Windows.Forms.Label()
        Me.lblY = New System.Windows.Forms.Label()
        Me.lblX = New System.Windows.Forms.Label()
        Me.timResize = New System.Windows.Forms.Timer(Me.components)
        Me.panHidden = New System.Windows.Forms.Panel()
        Me.btnSwitch = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.NetResize = New Softgroup.NetResize.NetResize(Me.components)
        Me.HelpProvider = New System.Windows.Forms.HelpProvider()
        Me.panModeFrame.SuspendLayout()
        Me.panCol.SuspendLayout()
        Me.panGeo.SuspendLayout()
        Me.panFile.SuspendLayout()
        Me.panResultsFrame.SuspendLayout()
        Me.panStatusFrame.SuspendLayout()
        Me.pan2DHidden.SuspendLayout()
        Me.pan3DHidden.SuspendLayout()
        Me.panHidden.SuspendLayout()
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panModeFrame
        '
        Me.panModeFrame.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panModeFrame.Controls.Add(Me.panCol)
        Me.panModeFrame.Controls.Add(Me.lblCollectionOptions)
        Me.panModeFrame.Controls.Add(Me.panGeo)
        Me.panModeFrame.Controls.Add(Me.lblGeometryOptions)
        Me.panModeFrame.Controls.Add(Me.lblLabelOptions)
        Me.panModeFrame.Controls.Add(Me.panFile)
        Me.panModeFrame.Location = New System.Drawing.Point(8, 32)
        Me.panModeFrame.Name = "panModeFrame"
        Me.panModeFrame.Size = New System.Drawing.Size(368, 456)
        Me.panModeFrame.TabIndex = 2
        '
        'panCol
        '
        Me.panCol.Controls.Add(Me.lblStepReadings)
        Me.panCol.Controls.Add(Me.txtStepReadings)
        Me.panCol.Controls.Add(Me.optColMultiStep)
        Me.panCol.Controls.Add(Me.lblAngleRevolutions)
        Me.panCol.Controls.Add(Me.txtAngleRevolutions)
        Me.panCol.Controls.Add(Me.lblAngleDegrees)
        Me.panCol.Controls.Add(Me.txtAngleDegrees)
        Me.panCol.Controls.Add(Me.optColContinuousAngle)
        Me.panCol.Controls.Add(Me.lblTimeReadings)
        Me.panCol.Controls.Add(Me.txtTimeReadings)
        Me.panCol.Controls.Add(Me.lblTimeSkip)
        Me.panCol.Controls.Add(Me.txtTimeSkip)
        Me.panCol.Controls.Add(Me.optColContinuousTime)
        Me.panCol.Location = New System.Drawing.Point(16, 216)
        Me.panCol.Name = "panCol"
        Me.panCol.Size = New System.Drawing.Size(352, 208)
        Me.panCol.TabIndex = 4
        '
        'lblStepReadings
        '
        Me.lblStepReadings.ForeColor = System.Drawing.Color.Navy
        Me.lblStepReadings.Location = New System.Drawing.Point(72, 176)
        Me.lblStepReadings.Name = "lblStepReadings"
        Me.lblStepReadings.Size = New System.Drawing.Size(272, 24)
        Me.lblStepReadings.TabIndex = 12
        Me.lblStepReadings.Text = "Readings to avg for captured sample"
        '
        'txtStepReadings
        '
        Me.txtStepReadings.Location = New System.Drawing.Point(24, 176)
        Me.txtStepReadings.Name = "txtStepReadings"
        Me.txtStepReadings.Size = New System.Drawing.Size(48, 22)
        Me.txtStepReadings.TabIndex = 11
        Me.ToolTip.SetToolTip(Me.txtStepReadings, "Number of readings to average per captured sample")
        '
        'optColMultiStep
        '
        Me.optColMultiStep.ForeColor = System.Drawing.Color.Navy
        Me.optColMultiStep.Location = New System.Drawing.Point(8, 152)
        Me.optColMultiStep.Name = "optColMultiStep"
        Me.optColMultiStep.Size = New System.Drawing.Size(336, 24)
        Me.optColMultiStep.TabIndex = 10
        Me.optColMultiStep.TabStop = True
        Me.optColMultiStep.Text = "Multi-step samples triggered manually"
        Me.ToolTip.SetToolTip(Me.optColMultiStep, "Multi-step samples triggered manually")
        Me.optColMultiStep.UseVisualStyleBackColor = True
        '
        'lblAngleRevolutions
        '
        Me.lblAngleRevolutions.ForeColor = System.Drawing.Color.Navy
        Me.lblAngleRevolutions.Location = New System.Drawing.Point(72, 128)
        Me.lblAngleRevolutions.Name = "lblAngleRevolutions"
        Me.lblAngleRevolutions.Size = New System.Drawing.Size(272, 24)
        Me.lblAngleRevolutions.TabIndex = 9
        Me.lblAngleRevolutions.Text = "Stop automatically after x revolutions"
        '
        'txtAngleRevolutions
        '
        Me.txtAngleRevolutions.Location = New System.Drawing.Point(24, 128)
        Me.txtAngleRevolutions.Name = "txtAngleRevolutions"
        Me.txtAngleRevolutions.Size = New System.Drawing.Size(48, 22)
        Me.txtAngleRevolutions.TabIndex = 8
        Me.ToolTip.SetToolTip(Me.txtAngleRevolutions, "Number of revolutions required to automatically complete calibration")
        '
        'lblAngleDegrees
        '
        Me.lblAngleDegrees.ForeColor = System.Drawing.Color.Navy
        Me.lblAngleDegrees.Location = New System.Drawing.Point(72, 104)
        Me.lblAngleDegrees.Name = "lblAngleDegrees"
        Me.lblAngleDegrees.Size = New System.Drawing.Size(272, 24)
        Me.lblAngleDegrees.TabIndex = 7
        Me.lblAngleDegrees.Text = "Degrees [n] between captures"
        '
        'txtAngleDegrees
        '
        Me.txtAngleDegrees.Location = New System.Drawing.Point(24, 104)
        Me.txtAngleDegrees.Name = "txtAngleDegrees"
        Me.txtAngleDegrees.Size = New System.Drawing.Size(48, 22)
        Me.txtAngleDegrees.TabIndex = 6
        Me.ToolTip.SetToolTip(Me.txtAngleDegrees, "Number of degrees between captures")
        '
        'optColContinuousAngle
        '
        Me.optColContinuousAngle.ForeColor = System.Drawing.Color.Navy
        Me.optColContinuousAngle.Location = New System.Drawing.Point(8, 80)
        Me.optColContinuousAngle.Name = "optColContinuousAngle"
        Me.optColContinuousAngle.Size = New System.Drawing.Size(336, 24)
        Me.optColContinuousAngle.TabIndex = 5
        Me.optColContinuousAngle.TabStop = True
        Me.optColContinuousAngle.Text = "Capture reading every [n] degrees of rotation"
        Me.ToolTip.SetToolTip(Me.optColContinuousAngle, "Capture data by rotation (sample every 3 degrees of rotation)")
        Me.optColContinuousAngle.UseVisualStyleBackColor = True
        '
        'lblTimeReadings
        '
        Me.lblTimeReadings.ForeColor = System.Drawing.Color.Navy
        Me.lblTimeReadings.Location = New System.Drawing.Point(72, 56)
        Me.lblTimeReadings.Name = "lblTimeReadings"
        Me.lblTimeReadings.Size = New System.Drawing.Size(272, 24)
        Me.lblTimeReadings.TabIndex = 4
        Me.lblTimeReadings.Text = "Number of readings to take"
        '
        'txtTimeReadings
        '
        Me.txtTimeReadings.Location = New System.Drawing.Point(24, 56)
        Me.txtTimeReadings.Name = "txtTimeReadings"
        Me.txtTimeReadings.Size = New System.Drawing.Size(48, 22)
        Me.txtTimeReadings.TabIndex = 3
        Me.ToolTip.SetToolTip(Me.txtTimeReadings, "Number of readings to capture before automatically completing calibration")
        '
        'lblTimeSkip
        '
        Me.lblTimeSkip.ForeColor = System.Drawing.Color.Navy
        Me.lblTimeSkip.Location = New System.Drawing.Point(72, 32)
        Me.lblTimeSkip.Name = "lblTimeSkip"
        Me.lblTimeSkip.Size = New System.Drawing.Size(272, 24)
        Me.lblTimeSkip.TabIndex = 2
        Me.lblTimeSkip.Text = "Readings [n] to skip between captures"
        '
        'txtTimeSkip
        '
        Me.txtTimeSkip.Location = New System.Drawing.Point(24, 32)
        Me.txtTimeSkip.Name = "txtTimeSkip"
        Me.txtTimeSkip.Size = New System.Drawing.Size(48, 22)
        Me.txtTimeSkip.TabIndex = 1
        Me.ToolTip.SetToolTip(Me.txtTimeSkip, "Number of readings to skip between captures")
        '
        'optColContinuousTime
        '
        Me.optColContinuousTime.ForeColor = System.Drawing.Color.Navy
        Me.optColContinuousTime.Location = New System.Drawing.Point(8, 8)
        Me.optColContinuousTime.Name = "optColContinuousTime"
        Me.optColContinuousTime.Size = New System.Drawing.Size(336, 24)
        Me.optColContinuousTime.TabIndex = 0
        Me.optColContinuousTime.TabStop = True
        Me.optColContinuousTime.Text = "Capture every [n] readings"
        Me.ToolTip.SetToolTip(Me.optColContinuousTime, "Capture data by time")
        Me.optColContinuousTime.UseVisualStyleBackColor = True
        '
        'lblCollectionOptions
        '
        Me.lblCollectionOptions.BackColor = System.Drawing.Color.Transparent
        Me.lblCollectionOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCollectionOptions.ForeColor = System.Drawing.Color.Navy
        Me.lblCollectionOptions.Location = New System.Drawing.Point(16, 192)
        Me.lblCollectionOptions.Name = "lblCollectionOptions"
        Me.lblCollectionOptions.Size = New System.Drawing.Size(320, 24)
        Me.lblCollectionOptions.TabIndex = 3
        Me.lblCollectionOptions.Text = "Sample data collection options"
        '
        'panGeo
        '
        Me.panGeo.Controls.Add(Me.optGeo2DFile)
        Me.panGeo.Controls.Add(Me.optGeo3DFile)
        Me.panGeo.Controls.Add(Me.optGeo2DVRef)
        Me.panGeo.Controls.Add(Me.optGeo2D)
        Me.panGeo.Controls.Add(Me.optGeo3D)
        Me.panGeo.Location = New System.Drawing.Point(16, 48)
        Me.panGeo.Name = "panGeo"
        Me.panGeo.Size = New System.Drawing.Size(336, 136)
        Me.panGeo.TabIndex = 2
        '
        'optGeo2DFile
        '
        Me.optGeo2DFile.ForeColor = System.Drawing.Color.Navy
        Me.optGeo2DFile.Location = New System.Drawing.Point(8, 96)
        Me.optGeo2DFile.Name = "optGeo2DFile"
        Me.optGeo2DFile.Size = New System.Drawing.Size(312, 24)
        Me.optGeo2DFile.TabIndex = 4
        Me.optGeo2DFile.TabStop = True
        Me.optGeo2DFile.Text = "2D (read data from file)"
        Me.ToolTip.SetToolTip(Me.optGeo2DFile, "Read 2D calibration data from file")
        Me.optGeo2DFile.UseVisualStyleBackColor = True
        '
        'optGeo3DFile
        '
        Me.optGeo3DFile.ForeColor = System.Drawing.Color.Navy
        Me.optGeo3DFile.Location = New System.Drawing.Point(8, 72)
        Me.optGeo3DFile.Name = "optGeo3DFile"
        Me.optGeo3DFile.Size = New System.Drawing.Size(312, 24)
        Me.optGeo3DFile.TabIndex = 3
        Me.optGeo3DFile.TabStop = True
        Me.optGeo3DFile.Text = "3D  (read data from file)"
        Me.ToolTip.SetToolTip(Me.optGeo3DFile, "Read 3D calibration data from file")
        Me.optGeo3DFile.UseVisualStyleBackColor = True
        '
        'optGeo2DVRef
        '
        Me.optGeo2DVRef.ForeColor = System.Drawing.Color.Navy
        Me.optGeo2DVRef.Location = New System.Drawing.Point(8, 48)
        Me.optGeo2DVRef.Name = "optGeo2DVRef"
        Me.optGeo2DVRef.Size = New System.Drawing.Size(312, 24)
        Me.optGeo2DVRef.TabIndex = 2
        Me.optGeo2DVRef.TabStop = True
        Me.optGeo2DVRef.Text = "2D with vertical reference"
        Me.ToolTip.SetToolTip(Me.optGeo2DVRef, "Use 2D Calibration (Vertical Reference used to estimate Z Offset)")
        Me.optGeo2DVRef.UseVisualStyleBackColor = True
        '
        'optGeo2D
        '
        Me.optGeo2D.ForeColor = System.Drawing.Color.Navy
        Me.optGeo2D.Location = New System.Drawing.Point(8, 24)
        Me.optGeo2D.Name = "optGeo2D"
        Me.optGeo2D.Size = New System.Drawing.Size(312, 24)
        Me.optGeo2D.TabIndex = 1
        Me.optGeo2D.TabStop = True
        Me.optGeo2D.Text = "2D  (sample points lie in horizontal plane)"
        Me.ToolTip.SetToolTip(Me.optGeo2D, "Use 2D Calibration (sample points in approx. horizontal plane)")
        Me.optGeo2D.UseVisualStyleBackColor = True
        '
        'optGeo3D
        '
        Me.optGeo3D.ForeColor = System.Drawing.Color.Navy
        Me.optGeo3D.Location = New System.Drawing.Point(8, 0)
        Me.optGeo3D.Name = "optGeo3D"
        Me.optGeo3D.Size = New System.Drawing.Size(312, 24)
        Me.optGeo3D.TabIndex = 0
        Me.optGeo3D.TabStop = True
        Me.optGeo3D.Text = "3D  (sample points not coplanar)"
        Me.ToolTip.SetToolTip(Me.optGeo3D, "Use 3D Calibration (sample points not coplanar)")
        Me.optGeo3D.UseVisualStyleBackColor = True
        '
        'lblGeometryOptions
        '
        Me.lblGeometryOptions.BackColor = System.Drawing.Color.Transparent
        Me.lblGeometryOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGeometryOptions.ForeColor = System.Drawing.Color.Navy
        Me.lblGeometryOptions.Location = New System.Drawing.Point(16, 24)
        Me.lblGeometryOptions.Name = "lblGeometryOptions"
        Me.lblGeometryOptions.Size = New System.Drawing.Size(320, 24)
        Me.lblGeometryOptions.TabIndex = 1
        Me.lblGeometryOptions.Text = "Sample data geometry options"
        '
        'lblLabelOptions
        '
        Me.lblLabelOptions.BackColor = System.Drawing.Color.Transparent
        Me.lblLabelOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelOptions.Location = New System.Drawing.Point(8, 0)
        Me.lblLabelOptions.Name = "lblLabelOptions"
        Me.lblLabelOptions.Size = New System.Drawing.Size(328, 24)
        Me.lblLabelOptions.TabIndex = 0
        Me.lblLabelOptions.Text = "Software Options"
        '
        'panFile
        '
        Me.panFile.Controls.Add(Me.btnRead)
        Me.panFile.Controls.Add(Me.btnBrowse)
        Me.panFile.Controls.Add(Me.txtFile)
        Me.panFile.Controls.Add(Me.lblLabelFile)
        Me.panFile.Controls.Add(Me.lblFileOptions)
        Me.panFile.Location = New System.Drawing.Point(16, 216)
        Me.panFile.Name = "panFile"
        Me.panFile.Size = New System.Drawing.Size(335, 199)
        Me.panFile.TabIndex = 3
        Me.panFile.Visible = False
        '
        'btnRead
        '
        Me.btnRead.Enabled = False
        Me.btnRead.Location = New System.Drawing.Point(8, 144)
        Me.btnRead.Name = "btnRead"
        Me.btnRead.Size = New System.Drawing.Size(96, 32)
        Me.btnRead.TabIndex = 65
        Me.btnRead.Text = "&Read file"
        Me.btnRead.UseVisualStyleBackColor = True
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(232, 88)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(96, 32)
        Me.btnBrowse.TabIndex = 64
        Me.btnBrowse.Text = "Browse..."
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(8, 56)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(320, 22)
        Me.txtFile.TabIndex = 3
        Me.ToolTip.SetToolTip(Me.txtFile, "File containing calibration data")
        '
        'lblLabelFile
        '
        Me.lblLabelFile.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelFile.Location = New System.Drawing.Point(8, 32)
        Me.lblLabelFile.Name = "lblLabelFile"
        Me.lblLabelFile.Size = New System.Drawing.Size(264, 24)
        Me.lblLabelFile.TabIndex = 2
        Me.lblLabelFile.Text = "File containing calibration data:"
        Me.ToolTip.SetToolTip(Me.lblLabelFile, "File containing calibration data")
        '
        'lblFileOptions
        '
        Me.lblFileOptions.BackColor = System.Drawing.Color.Transparent
        Me.lblFileOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileOptions.ForeColor = System.Drawing.Color.Navy
        Me.lblFileOptions.Location = New System.Drawing.Point(8, 8)
        Me.lblFileOptions.Name = "lblFileOptions"
        Me.lblFileOptions.Size = New System.Drawing.Size(264, 24)
        Me.lblFileOptions.TabIndex = 1
        Me.lblFileOptions.Text = "Data file options"
        '
        'chkUseZOffset
        '
        Me.chkUseZOffset.AutoSize = True
        Me.chkUseZOffset.Location = New System.Drawing.Point(24, 96)
        Me.chkUseZOffset.Name = "chkUseZOffset"
        Me.chkUseZOffset.Size = New System.Drawing.Size(18, 17)
        Me.chkUseZOffset.TabIndex = 11
        Me.ToolTip.SetToolTip(Me.chkUseZOffset, "Include the specified Z Offset when applying old or new results")
        Me.chkUseZOffset.UseVisualStyleBackColor = True
        Me.chkUseZOffset.Visible = False
        '
        'lblUseZOffset
        '
        Me.lblUseZOffset.ForeColor = System.Drawing.Color.Navy
        Me.lblUseZOffset.Location = New System.Drawing.Point(40, 96)
        Me.lblUseZOffset.Name = "lblUseZOffset"
        Me.lblUseZOffset.Size = New System.Drawing.Size(136, 24)
        Me.lblUseZOffset.TabIndex = 12
        Me.lblUseZOffset.Text = "Use &Z Offset"
        Me.ToolTip.SetToolTip(Me.lblUseZOffset, "Include the specified Z Offset when applying old or new results")
        Me.lblUseZOffset.Visible = False
        '
        'lblUseSoftIron
        '
        Me.lblUseSoftIron.ForeColor = System.Drawing.Color.Navy
        Me.lblUseSoftIron.Location = New System.Drawing.Point(40, 128)
        Me.lblUseSoftIron.Name = "lblUseSoftIron"
        Me.lblUseSoftIron.Size = New System.Drawing.Size(136, 24)
        Me.lblUseSoftIron.TabIndex = 17
        Me.lblUseSoftIron.Text = "&Use Soft Iron Gains"
        Me.ToolTip.SetToolTip(Me.lblUseSoftIron, "Include the Soft Iron Gains when applying old or new results")
        '
        'chkUseSoftIron
        '
        Me.chkUseSoftIron.AutoSize = True
        Me.chkUseSoftIron.Location = New System.Drawing.Point(24, 128)
        Me.chkUseSoftIron.Name = "chkUseSoftIron"
        Me.chkUseSoftIron.Size = New System.Drawing.Size(18, 17)
        Me.chkUseSoftIron.TabIndex = 16
        Me.ToolTip.SetToolTip(Me.chkUseSoftIron, "Include the Soft Iron Gains when applying old or new results")
        Me.chkUseSoftIron.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(657, 497)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 32)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "C&lose"
        Me.ToolTip.SetToolTip(Me.btnClose, "Exit calibration")
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnStart
        '
        Me.btnStart.Location = New System.Drawing.Point(8, 368)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(80, 32)
        Me.btnStart.TabIndex = 78
        Me.btnStart.Text = "&Start"
        Me.ToolTip.SetToolTip(Me.btnStart, "Start calibration")
        Me.btnStart.UseVisualStyleBackColor = True
        '
        'btnSample
        '
        Me.btnSample.Enabled = False
        Me.btnSample.Location = New System.Drawing.Point(96, 368)
        Me.btnSample.Name = "btnSample"
        Me.btnSample.Size = New System.Drawing.Size(80, 32)
        Me.btnSample.TabIndex = 79
        Me.btnSample.Text = "&Sample"
        Me.ToolTip.SetToolTip(Me.btnSample, "Capture a sample")
        Me.btnSample.UseVisualStyleBackColor = True
        '
        'btnRemove
        '
        Me.btnRemove.Enabled = False
        Me.btnRemove.Location = New System.Drawing.Point(184, 368)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(80, 32)
        Me.btnRemove.TabIndex = 80
        Me.btnRemove.Text = "&Remove"
        Me.ToolTip.SetToolTip(Me.btnRemove, "Remove last sample")
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'btnFinish
        '
        Me.btnFinish.Enabled = False
        Me.btnFinish.Location = New System.Drawing.Point(272, 368)
        Me.btnFinish.Name = "btnFinish"
        Me.btnFinish.Size = New System.Drawing.Size(80, 32)
        Me.btnFinish.TabIndex = 81
        Me.btnFinish.Text = "&Finish"
        Me.ToolTip.SetToolTip(Me.btnFinish, "Complete the calibration")
        Me.btnFinish.UseVisualStyleBackColor = True
        '
        'panResultsFrame
        '
        Me.panResultsFrame.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panResultsFrame.Controls.Add(Me.lblOldEllipsePercent)
        Me.panResultsFrame.Controls.Add(Me.lblOldEllipse)
        Me.panResultsFrame.Controls.Add(Me.btnRestart)
        Me.panResultsFrame.Controls.Add(Me.lblTimedOutResults)
        Me.panResultsFrame.Controls.Add(Me.lblDiscardedTilt)
        Me.panResultsFrame.Controls.Add(Me.lblLabelDiscardedTilt)
        Me.panResultsFrame.Controls.Add(Me.lblDiscardedMag)
        Me.panResultsFrame.Controls.Add(Me.lblLabelDiscardedMag)
        Me.panResultsFrame.Controls.Add(Me.lblResults)
        Me.panResultsFrame.Controls.Add(Me.lblRollDegree)
        Me.panResultsFrame.Controls.Add(Me.lblRoll)
        Me.panResultsFrame.Controls.Add(Me.lblLabelRoll)
        Me.panResultsFrame.Controls.Add(Me.lblPitchDegree)
        Me.panResultsFrame.Controls.Add(Me.lblPitch)
        Me.panResultsFrame.Controls.Add(Me.lblLabelPitch)
        Me.panResultsFrame.Controls.Add(Me.btnUseNew)
        Me.panResultsFrame.Controls.Add(Me.btnUseOld)
        Me.panResultsFrame.Controls.Add(Me.lblEllipsePercent)
        Me.panResultsFrame.Controls.Add(Me.lblEllipse)
        Me.panResultsFrame.Controls.Add(Me.lblLabelEllipse)
        Me.panResultsFrame.Controls.Add(Me.lblNewVariationPercent)
        Me.panResultsFrame.Controls.Add(Me.lblOldVariationPercent)
        Me.panResultsFrame.Controls.Add(Me.lblNewVariation)
        Me.panResultsFrame.Controls.Add(Me.lblOldVariation)
        Me.panResultsFrame.Controls.Add(Me.lblLabelVariation)
        Me.panResultsFrame.Controls.Add(Me.lblUseSoftIron)
        Me.panResultsFrame.Controls.Add(Me.chkUseSoftIron)
        Me.panResultsFrame.Controls.Add(Me.lblNewOffsetZ)
        Me.panResultsFrame.Controls.Add(Me.lblOldOffsetZ)
        Me.panResultsFrame.Controls.Add(Me.lblOffsetZ)
        Me.panResultsFrame.Controls.Add(Me.lblUseZOffset)
        Me.panResultsFrame.Controls.Add(Me.chkUseZOffset)
        Me.panResultsFrame.Controls.Add(Me.lblNewOffsetY)
        Me.panResultsFrame.Controls.Add(Me.lblOldOffsetY)
        Me.panResultsFrame.Controls.Add(Me.lblOffsetY)
        Me.panResultsFrame.Controls.Add(Me.lblNewOffsetX)
        Me.panResultsFrame.Controls.Add(Me.lblOldOffsetX)
        Me.panResultsFrame.Controls.Add(Me.lblNew)
        Me.panResultsFrame.Controls.Add(Me.lblOld)
        Me.panResultsFrame.Controls.Add(Me.lblLabelResults)
        Me.panResultsFrame.Controls.Add(Me.lblOffsetX)
        Me.panResultsFrame.Location = New System.Drawing.Point(384, 32)
        Me.panResultsFrame.Name = "panResultsFrame"
        Me.panResultsFrame.Size = New System.Drawing.Size(368, 456)
        Me.panResultsFrame.TabIndex = 2
        Me.panResultsFrame.Visible = False
        '
        'lblOldEllipsePercent
        '
        Me.lblOldEllipsePercent.ForeColor = System.Drawing.Color.Black
        Me.lblOldEllipsePercent.Location = New System.Drawing.Point(240, 176)
        Me.lblOldEllipsePercent.Name = "lblOldEllipsePercent"
        Me.lblOldEllipsePercent.Size = New System.Drawing.Size(21, 24)
        Me.lblOldEllipsePercent.TabIndex = 79
        Me.lblOldEllipsePercent.Text = "%"
        '
        'lblOldEllipse
        '
        Me.lblOldEllipse.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOldEllipse.ForeColor = System.Drawing.Color.Black
        Me.lblOldEllipse.Location = New System.Drawing.Point(160, 176)
        Me.lblOldEllipse.Name = "lblOldEllipse"
        Me.lblOldEllipse.Size = New System.Drawing.Size(80, 24)
        Me.lblOldEllipse.TabIndex = 78
        Me.lblOldEllipse.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnRestart
        '
        Me.btnRestart.Location = New System.Drawing.Point(152, 416)
        Me.btnRestart.Name = "btnRestart"
        Me.btnRestart.Size = New System.Drawing.Size(192, 32)
        Me.btnRestart.TabIndex = 77
        Me.btnRestart.Text = "&Restart magnetic calibration"
        Me.btnRestart.UseVisualStyleBackColor = True
        '
        'lblTimedOutResults
        '
        Me.lblTimedOutResults.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimedOutResults.ForeColor = System.Drawing.Color.Yellow
        Me.lblTimedOutResults.Location = New System.Drawing.Point(8, 392)
        Me.lblTimedOutResults.Name = "lblTimedOutResults"
        Me.lblTimedOutResults.Size = New System.Drawing.Size(352, 24)
        Me.lblTimedOutResults.TabIndex = 76
        Me.lblTimedOutResults.Text = "DATA COLLECTION TIMED OUT"
        Me.lblTimedOutResults.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblTimedOutResults.Visible = False
        '
        'lblDiscardedTilt
        '
        Me.lblDiscardedTilt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDiscardedTilt.ForeColor = System.Drawing.Color.Black
        Me.lblDiscardedTilt.Location = New System.Drawing.Point(312, 368)
        Me.lblDiscardedTilt.Name = "lblDiscardedTilt"
        Me.lblDiscardedTilt.Size = New System.Drawing.Size(48, 24)
        Me.lblDiscardedTilt.TabIndex = 75
        Me.lblDiscardedTilt.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblDiscardedTilt.Visible = False
        '
        'lblLabelDiscardedTilt
        '
        Me.lblLabelDiscardedTilt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblLabelDiscardedTilt.Location = New System.Drawing.Point(8, 368)
        Me.lblLabelDiscardedTilt.Name = "lblLabelDiscardedTilt"
        Me.lblLabelDiscardedTilt.Size = New System.Drawing.Size(296, 24)
        Me.lblLabelDiscardedTilt.TabIndex = 74
        Me.lblLabelDiscardedTilt.Text = "Readings discarded due to Tilt out of range:"
        Me.lblLabelDiscardedTilt.Visible = False
        '
        'lblDiscardedMag
        '
        Me.lblDiscardedMag.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDiscardedMag.ForeColor = System.Drawing.Color.Black
        Me.lblDiscardedMag.Location = New System.Drawing.Point(312, 344)
        Me.lblDiscardedMag.Name = "lblDiscardedMag"
        Me.lblDiscardedMag.Size = New System.Drawing.Size(48, 24)
        Me.lblDiscardedMag.TabIndex = 73
        Me.lblDiscardedMag.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblDiscardedMag.Visible = False
        '
        'lblLabelDiscardedMag
        '
        Me.lblLabelDiscardedMag.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblLabelDiscardedMag.Location = New System.Drawing.Point(8, 344)
        Me.lblLabelDiscardedMag.Name = "lblLabelDiscardedMag"
        Me.lblLabelDiscardedMag.Size = New System.Drawing.Size(296, 24)
        Me.lblLabelDiscardedMag.TabIndex = 72
        Me.lblLabelDiscardedMag.Text = "Readings discarded due to Mag out of range:"
        Me.lblLabelDiscardedMag.Visible = False
        '
        'lblResults
        '
        Me.lblResults.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResults.ForeColor = System.Drawing.Color.Navy
        Me.lblResults.Location = New System.Drawing.Point(8, 296)
        Me.lblResults.Name = "lblResults"
        Me.lblResults.Size = New System.Drawing.Size(352, 48)
        Me.lblResults.TabIndex = 71
        Me.lblResults.Text = "results"
        Me.lblResults.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblRollDegree
        '
        Me.lblRollDegree.ForeColor = System.Drawing.Color.Black
        Me.lblRollDegree.Location = New System.Drawing.Point(176, 272)
        Me.lblRollDegree.Name = "lblRollDegree"
        Me.lblRollDegree.Size = New System.Drawing.Size(21, 24)
        Me.lblRollDegree.TabIndex = 70
        Me.lblRollDegree.Text = "°"
        '
        'lblRoll
        '
        Me.lblRoll.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRoll.ForeColor = System.Drawing.Color.Black
        Me.lblRoll.Location = New System.Drawing.Point(128, 272)
        Me.lblRoll.Name = "lblRoll"
        Me.lblRoll.Size = New System.Drawing.Size(48, 24)
        Me.lblRoll.TabIndex = 69
        Me.lblRoll.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRoll
        '
        Me.lblLabelRoll.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRoll.Location = New System.Drawing.Point(24, 272)
        Me.lblLabelRoll.Name = "lblLabelRoll"
        Me.lblLabelRoll.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelRoll.TabIndex = 68
        Me.lblLabelRoll.Text = "Average Roll:"
        '
        'lblPitchDegree
        '
        Me.lblPitchDegree.ForeColor = System.Drawing.Color.Black
        Me.lblPitchDegree.Location = New System.Drawing.Point(176, 248)
        Me.lblPitchDegree.Name = "lblPitchDegree"
        Me.lblPitchDegree.Size = New System.Drawing.Size(21, 24)
        Me.lblPitchDegree.TabIndex = 67
        Me.lblPitchDegree.Text = "°"
        '
        'lblPitch
        '
        Me.lblPitch.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPitch.ForeColor = System.Drawing.Color.Black
        Me.lblPitch.Location = New System.Drawing.Point(128, 248)
        Me.lblPitch.Name = "lblPitch"
        Me.lblPitch.Size = New System.Drawing.Size(48, 24)
        Me.lblPitch.TabIndex = 66
        Me.lblPitch.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelPitch
        '
        Me.lblLabelPitch.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelPitch.Location = New System.Drawing.Point(24, 248)
        Me.lblLabelPitch.Name = "lblLabelPitch"
        Me.lblLabelPitch.Size = New System.Drawing.Size(104, 24)
        Me.lblLabelPitch.TabIndex = 65
        Me.lblLabelPitch.Text = "Average Pitch:"
        '
        'btnUseNew
        '
        Me.btnUseNew.Location = New System.Drawing.Point(264, 208)
        Me.btnUseNew.Name = "btnUseNew"
        Me.btnUseNew.Size = New System.Drawing.Size(80, 32)
        Me.btnUseNew.TabIndex = 64
        Me.btnUseNew.Text = "Use &New"
        Me.btnUseNew.UseVisualStyleBackColor = True
        '
        'btnUseOld
        '
        Me.btnUseOld.Location = New System.Drawing.Point(160, 208)
        Me.btnUseOld.Name = "btnUseOld"
        Me.btnUseOld.Size = New System.Drawing.Size(80, 32)
        Me.btnUseOld.TabIndex = 63
        Me.btnUseOld.Text = "Use &Old"
        Me.btnUseOld.UseVisualStyleBackColor = True
        '
        'lblEllipsePercent
        '
        Me.lblEllipsePercent.ForeColor = System.Drawing.Color.Black
        Me.lblEllipsePercent.Location = New System.Drawing.Point(344, 176)
        Me.lblEllipsePercent.Name = "lblEllipsePercent"
        Me.lblEllipsePercent.Size = New System.Drawing.Size(21, 24)
        Me.lblEllipsePercent.TabIndex = 62
        Me.lblEllipsePercent.Text = "%"
        '
        'lblEllipse
        '
        Me.lblEllipse.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEllipse.ForeColor = System.Drawing.Color.Black
        Me.lblEllipse.Location = New System.Drawing.Point(264, 176)
        Me.lblEllipse.Name = "lblEllipse"
        Me.lblEllipse.Size = New System.Drawing.Size(80, 24)
        Me.lblEllipse.TabIndex = 61
        Me.lblEllipse.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelEllipse
        '
        Me.lblLabelEllipse.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelEllipse.Location = New System.Drawing.Point(24, 176)
        Me.lblLabelEllipse.Name = "lblLabelEllipse"
        Me.lblLabelEllipse.Size = New System.Drawing.Size(136, 24)
        Me.lblLabelEllipse.TabIndex = 60
        Me.lblLabelEllipse.Text = "Ellipticity:"
        '
        'lblNewVariationPercent
        '
        Me.lblNewVariationPercent.ForeColor = System.Drawing.Color.Black
        Me.lblNewVariationPercent.Location = New System.Drawing.Point(344, 152)
        Me.lblNewVariationPercent.Name = "lblNewVariationPercent"
        Me.lblNewVariationPercent.Size = New System.Drawing.Size(21, 24)
        Me.lblNewVariationPercent.TabIndex = 59
        Me.lblNewVariationPercent.Text = "%"
        '
        'lblOldVariationPercent
        '
        Me.lblOldVariationPercent.ForeColor = System.Drawing.Color.Black
        Me.lblOldVariationPercent.Location = New System.Drawing.Point(240, 152)
        Me.lblOldVariationPercent.Name = "lblOldVariationPercent"
        Me.lblOldVariationPercent.Size = New System.Drawing.Size(21, 24)
        Me.lblOldVariationPercent.TabIndex = 58
        Me.lblOldVariationPercent.Text = "%"
        '
        'lblNewVariation
        '
        Me.lblNewVariation.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNewVariation.ForeColor = System.Drawing.Color.Black
        Me.lblNewVariation.Location = New System.Drawing.Point(264, 152)
        Me.lblNewVariation.Name = "lblNewVariation"
        Me.lblNewVariation.Size = New System.Drawing.Size(80, 24)
        Me.lblNewVariation.TabIndex = 20
        Me.lblNewVariation.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblOldVariation
        '
        Me.lblOldVariation.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOldVariation.ForeColor = System.Drawing.Color.Black
        Me.lblOldVariation.Location = New System.Drawing.Point(160, 152)
        Me.lblOldVariation.Name = "lblOldVariation"
        Me.lblOldVariation.Size = New System.Drawing.Size(80, 24)
        Me.lblOldVariation.TabIndex = 19
        Me.lblOldVariation.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelVariation
        '
        Me.lblLabelVariation.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelVariation.Location = New System.Drawing.Point(24, 152)
        Me.lblLabelVariation.Name = "lblLabelVariation"
        Me.lblLabelVariation.Size = New System.Drawing.Size(136, 24)
        Me.lblLabelVariation.TabIndex = 18
        Me.lblLabelVariation.Text = "Mag Total 3 sigma:"
        '
        'lblNewOffsetZ
        '
        Me.lblNewOffsetZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNewOffsetZ.ForeColor = System.Drawing.Color.Black
        Me.lblNewOffsetZ.Location = New System.Drawing.Point(264, 72)
        Me.lblNewOffsetZ.Name = "lblNewOffsetZ"
        Me.lblNewOffsetZ.Size = New System.Drawing.Size(80, 24)
        Me.lblNewOffsetZ.TabIndex = 15
        Me.lblNewOffsetZ.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblOldOffsetZ
        '
        Me.lblOldOffsetZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOldOffsetZ.ForeColor = System.Drawing.Color.Black
        Me.lblOldOffsetZ.Location = New System.Drawing.Point(160, 72)
        Me.lblOldOffsetZ.Name = "lblOldOffsetZ"
        Me.lblOldOffsetZ.Size = New System.Drawing.Size(80, 24)
        Me.lblOldOffsetZ.TabIndex = 14
        Me.lblOldOffsetZ.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblOffsetZ
        '
        Me.lblOffsetZ.ForeColor = System.Drawing.Color.Navy
        Me.lblOffsetZ.Location = New System.Drawing.Point(24, 72)
        Me.lblOffsetZ.Name = "lblOffsetZ"
        Me.lblOffsetZ.Size = New System.Drawing.Size(136, 24)
        Me.lblOffsetZ.TabIndex = 13
        Me.lblOffsetZ.Text = "Z Offset:"
        '
        'lblNewOffsetY
        '
        Me.lblNewOffsetY.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNewOffsetY.ForeColor = System.Drawing.Color.Black
        Me.lblNewOffsetY.Location = New System.Drawing.Point(264, 48)
        Me.lblNewOffsetY.Name = "lblNewOffsetY"
        Me.lblNewOffsetY.Size = New System.Drawing.Size(80, 24)
        Me.lblNewOffsetY.TabIndex = 10
        Me.lblNewOffsetY.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblOldOffsetY
        '
        Me.lblOldOffsetY.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOldOffsetY.ForeColor = System.Drawing.Color.Black
        Me.lblOldOffsetY.Location = New System.Drawing.Point(160, 48)
        Me.lblOldOffsetY.Name = "lblOldOffsetY"
        Me.lblOldOffsetY.Size = New System.Drawing.Size(80, 24)
        Me.lblOldOffsetY.TabIndex = 9
        Me.lblOldOffsetY.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblOffsetY
        '
        Me.lblOffsetY.ForeColor = System.Drawing.Color.Navy
        Me.lblOffsetY.Location = New System.Drawing.Point(24, 48)
        Me.lblOffsetY.Name = "lblOffsetY"
        Me.lblOffsetY.Size = New System.Drawing.Size(136, 24)
        Me.lblOffsetY.TabIndex = 8
        Me.lblOffsetY.Text = "Y Offset:"
        '
        'lblNewOffsetX
        '
        Me.lblNewOffsetX.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNewOffsetX.ForeColor = System.Drawing.Color.Black
        Me.lblNewOffsetX.Location = New System.Drawing.Point(264, 24)
        Me.lblNewOffsetX.Name = "lblNewOffsetX"
        Me.lblNewOffsetX.Size = New System.Drawing.Size(80, 24)
        Me.lblNewOffsetX.TabIndex = 7
        Me.lblNewOffsetX.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblOldOffsetX
        '
        Me.lblOldOffsetX.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOldOffsetX.ForeColor = System.Drawing.Color.Black
        Me.lblOldOffsetX.Location = New System.Drawing.Point(160, 24)
        Me.lblOldOffsetX.Name = "lblOldOffsetX"
        Me.lblOldOffsetX.Size = New System.Drawing.Size(80, 24)
        Me.lblOldOffsetX.TabIndex = 6
        Me.lblOldOffsetX.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblNew
        '
        Me.lblNew.ForeColor = System.Drawing.Color.Navy
        Me.lblNew.Location = New System.Drawing.Point(264, 0)
        Me.lblNew.Name = "lblNew"
        Me.lblNew.Size = New System.Drawing.Size(80, 24)
        Me.lblNew.TabIndex = 5
        Me.lblNew.Text = "New"
        Me.lblNew.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblOld
        '
        Me.lblOld.ForeColor = System.Drawing.Color.Navy
        Me.lblOld.Location = New System.Drawing.Point(160, 0)
        Me.lblOld.Name = "lblOld"
        Me.lblOld.Size = New System.Drawing.Size(80, 24)
        Me.lblOld.TabIndex = 4
        Me.lblOld.Text = "Old"
        Me.lblOld.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelResults
        '
        Me.lblLabelResults.BackColor = System.Drawing.Color.Transparent
        Me.lblLabelResults.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelResults.Location = New System.Drawing.Point(8, 0)
        Me.lblLabelResults.Name = "lblLabelResults"
        Me.lblLabelResults.Size = New System.Drawing.Size(88, 24)
        Me.lblLabelResults.TabIndex = 1
        Me.lblLabelResults.Text = "Results"
        '
        'lblOffsetX
        '
        Me.lblOffsetX.ForeColor = System.Drawing.Color.Navy
        Me.lblOffsetX.Location = New System.Drawing.Point(24, 24)
        Me.lblOffsetX.Name = "lblOffsetX"
        Me.lblOffsetX.Size = New System.Drawing.Size(136, 24)
        Me.lblOffsetX.TabIndex = 3
        Me.lblOffsetX.Text = "X Offset:"
        '
        'lblTiltOutOfRange
        '
        Me.lblTiltOutOfRange.BackColor = System.Drawing.Color.Transparent
        Me.lblTiltOutOfRange.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTiltOutOfRange.Location = New System.Drawing.Point(8, 512)
        Me.lblTiltOutOfRange.Name = "lblTiltOutOfRange"
        Me.lblTiltOutOfRange.Size = New System.Drawing.Size(135, 24)
        Me.lblTiltOutOfRange.TabIndex = 4
        Me.lblTiltOutOfRange.Text = "Tilt out of range"
        Me.lblTiltOutOfRange.Visible = False
        '
        'lblMagOutOfRange
        '
        Me.lblMagOutOfRange.BackColor = System.Drawing.Color.Transparent
        Me.lblMagOutOfRange.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMagOutOfRange.Location = New System.Drawing.Point(8, 488)
        Me.lblMagOutOfRange.Name = "lblMagOutOfRange"
        Me.lblMagOutOfRange.Size = New System.Drawing.Size(135, 24)
        Me.lblMagOutOfRange.TabIndex = 3
        Me.lblMagOutOfRange.Text = "Mag out of range"
        Me.lblMagOutOfRange.Visible = False
        '
        'panStatusFrame
        '
        Me.panStatusFrame.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panStatusFrame.Controls.Add(Me.pan2DHidden)
        Me.panStatusFrame.Controls.Add(Me.lblLabelStatus)
        Me.panStatusFrame.Controls.Add(Me.lblTimedOutStatus)
        Me.panStatusFrame.Controls.Add(Me.lblStatus)
        Me.panStatusFrame.Controls.Add(Me.btnFinish)
        Me.panStatusFrame.Controls.Add(Me.btnRemove)
        Me.panStatusFrame.Controls.Add(Me.btnSample)
        Me.panStatusFrame.Controls.Add(Me.btnStart)
        Me.panStatusFrame.Controls.Add(Me.lblDiscarded)
        Me.panStatusFrame.Controls.Add(Me.lblLabelDiscarded)
        Me.panStatusFrame.Controls.Add(Me.lblSaved)
        Me.panStatusFrame.Controls.Add(Me.lblLabelSaved)
        Me.panStatusFrame.Controls.Add(Me.pan3DHidden)
        Me.panStatusFrame.Location = New System.Drawing.Point(384, 32)
        Me.panStatusFrame.Name = "panStatusFrame"
        Me.panStatusFrame.Size = New System.Drawing.Size(368, 456)
        Me.panStatusFrame.TabIndex = 78
        '
        'pan2DHidden
        '
        Me.pan2DHidden.BackColor = System.Drawing.SystemColors.Control
        Me.pan2DHidden.Controls.Add(Me.lbl2DPaused)
        Me.pan2DHidden.Controls.Add(Me.zed2DGraph)
        Me.pan2DHidden.Controls.Add(Me.lblS)
        Me.pan2DHidden.Controls.Add(Me.lblE)
        Me.pan2DHidden.Controls.Add(Me.lblW)
        Me.pan2DHidden.Controls.Add(Me.lblN)
        Me.pan2DHidden.Location = New System.Drawing.Point(8, 16)
        Me.pan2DHidden.Name = "pan2DHidden"
        Me.pan2DHidden.Size = New System.Drawing.Size(352, 296)
        Me.pan2DHidden.TabIndex = 85
        '
        'lbl2DPaused
        '
        Me.lbl2DPaused.BackColor = System.Drawing.Color.Yellow
        Me.lbl2DPaused.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl2DPaused.Location = New System.Drawing.Point(112, 128)
        Me.lbl2DPaused.Name = "lbl2DPaused"
        Me.lbl2DPaused.Size = New System.Drawing.Size(152, 40)
        Me.lbl2DPaused.TabIndex = 0
        Me.lbl2DPaused.Text = "PAUSED"
        Me.lbl2DPaused.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbl2DPaused.Visible = False
        '
        'zed2DGraph
        '
        Me.zed2DGraph.Location = New System.Drawing.Point(56, 24)
        Me.zed2DGraph.Margin = New System.Windows.Forms.Padding(0)
        Me.zed2DGraph.Name = "zed2DGraph"
        Me.zed2DGraph.ScrollGrace = 0R
        Me.zed2DGraph.ScrollMaxX = 0R
        Me.zed2DGraph.ScrollMaxY = 0R
        Me.zed2DGraph.ScrollMaxY2 = 0R
        Me.zed2DGraph.ScrollMinX = 0R
        Me.zed2DGraph.ScrollMinY = 0R
        Me.zed2DGraph.ScrollMinY2 = 0R
        Me.zed2DGraph.Size = New System.Drawing.Size(248, 248)
        Me.zed2DGraph.TabIndex = 95
        '
        'lblS
        '
        Me.lblS.BackColor = System.Drawing.Color.Transparent
        Me.lblS.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS.ForeColor = System.Drawing.Color.Black
        Me.lblS.Location = New System.Drawing.Point(168, 272)
        Me.lblS.Name = "lblS"
        Me.lblS.Size = New System.Drawing.Size(24, 24)
        Me.lblS.TabIndex = 12
        Me.lblS.Text = "S"
        Me.lblS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblE
        '
        Me.lblE.BackColor = System.Drawing.Color.Transparent
        Me.lblE.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblE.ForeColor = System.Drawing.Color.Black
        Me.lblE.Location = New System.Drawing.Point(304, 136)
        Me.lblE.Name = "lblE"
        Me.lblE.Size = New System.Drawing.Size(24, 24)
        Me.lblE.TabIndex = 11
        Me.lblE.Text = "E"
        Me.lblE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblW
        '
        Me.lblW.BackColor = System.Drawing.Color.Transparent
        Me.lblW.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblW.ForeColor = System.Drawing.Color.Black
        Me.lblW.Location = New System.Drawing.Point(32, 136)
        Me.lblW.Name = "lblW"
        Me.lblW.Size = New System.Drawing.Size(24, 24)
        Me.lblW.TabIndex = 10
        Me.lblW.Text = "W"
        Me.lblW.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblN
        '
        Me.lblN.BackColor = System.Drawing.Color.Transparent
        Me.lblN.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblN.ForeColor = System.Drawing.Color.Black
        Me.lblN.Location = New System.Drawing.Point(168, 0)
        Me.lblN.Name = "lblN"
        Me.lblN.Size = New System.Drawing.Size(24, 24)
        Me.lblN.TabIndex = 9
        Me.lblN.Text = "N"
        Me.lblN.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLabelStatus
        '
        Me.lblLabelStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblLabelStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelStatus.ForeColor = System.Drawing.Color.Black
        Me.lblLabelStatus.Location = New System.Drawing.Point(8, 0)
        Me.lblLabelStatus.Name = "lblLabelStatus"
        Me.lblLabelStatus.Size = New System.Drawing.Size(64, 25)
        Me.lblLabelStatus.TabIndex = 85
        Me.lblLabelStatus.Text = "Status"
        '
        'lblTimedOutStatus
        '
        Me.lblTimedOutStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimedOutStatus.ForeColor = System.Drawing.Color.Yellow
        Me.lblTimedOutStatus.Location = New System.Drawing.Point(8, 424)
        Me.lblTimedOutStatus.Name = "lblTimedOutStatus"
        Me.lblTimedOutStatus.Size = New System.Drawing.Size(352, 24)
        Me.lblTimedOutStatus.TabIndex = 83
        Me.lblTimedOutStatus.Text = "DATA COLLECTION TIMED OUT"
        Me.lblTimedOutStatus.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.lblTimedOutStatus.Visible = False
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Blue
        Me.lblStatus.Location = New System.Drawing.Point(8, 408)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(352, 24)
        Me.lblStatus.TabIndex = 82
        Me.lblStatus.Text = "Unexpected return from Cal Abort command"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDiscarded
        '
        Me.lblDiscarded.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiscarded.ForeColor = System.Drawing.Color.Black
        Me.lblDiscarded.Location = New System.Drawing.Point(248, 344)
        Me.lblDiscarded.Name = "lblDiscarded"
        Me.lblDiscarded.Size = New System.Drawing.Size(48, 24)
        Me.lblDiscarded.TabIndex = 77
        Me.lblDiscarded.Text = "0"
        Me.lblDiscarded.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelDiscarded
        '
        Me.lblLabelDiscarded.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelDiscarded.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelDiscarded.Location = New System.Drawing.Point(8, 344)
        Me.lblLabelDiscarded.Name = "lblLabelDiscarded"
        Me.lblLabelDiscarded.Size = New System.Drawing.Size(240, 24)
        Me.lblLabelDiscarded.TabIndex = 76
        Me.lblLabelDiscarded.Text = "Number of readings discarded:"
        '
        'lblSaved
        '
        Me.lblSaved.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaved.ForeColor = System.Drawing.Color.Black
        Me.lblSaved.Location = New System.Drawing.Point(248, 320)
        Me.lblSaved.Name = "lblSaved"
        Me.lblSaved.Size = New System.Drawing.Size(48, 24)
        Me.lblSaved.TabIndex = 75
        Me.lblSaved.Text = "0"
        Me.lblSaved.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelSaved
        '
        Me.lblLabelSaved.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelSaved.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelSaved.Location = New System.Drawing.Point(8, 320)
        Me.lblLabelSaved.Name = "lblLabelSaved"
        Me.lblLabelSaved.Size = New System.Drawing.Size(240, 24)
        Me.lblLabelSaved.TabIndex = 74
        Me.lblLabelSaved.Text = "Number of readings taken:"
        '
        'pan3DHidden
        '
        Me.pan3DHidden.BackColor = System.Drawing.SystemColors.Control
        Me.pan3DHidden.Controls.Add(Me.grph3DMagZ)
        Me.pan3DHidden.Controls.Add(Me.lbl3DPaused)
        Me.pan3DHidden.Controls.Add(Me.grph3DMagY)
        Me.pan3DHidden.Controls.Add(Me.grph3DMagX)
        Me.pan3DHidden.Controls.Add(Me.lblZ)
        Me.pan3DHidden.Controls.Add(Me.lblY)
        Me.pan3DHidden.Controls.Add(Me.lblX)
        Me.pan3DHidden.Location = New System.Drawing.Point(8, 16)
        Me.pan3DHidden.Name = "pan3DHidden"
        Me.pan3DHidden.Size = New System.Drawing.Size(352, 296)
        Me.pan3DHidden.TabIndex = 0
        Me.pan3DHidden.Visible = False
        '
        'grph3DMagZ
        '
        Me.grph3DMagZ.IsEnableHPan = False
        Me.grph3DMagZ.IsEnableHZoom = False
        Me.grph3DMagZ.IsEnableVPan = False
        Me.grph3DMagZ.IsEnableVZoom = False
        Me.grph3DMagZ.IsEnableWheelZoom = False
        Me.grph3DMagZ.Location = New System.Drawing.Point(48, 200)
        Me.grph3DMagZ.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.grph3DMagZ.Name = "grph3DMagZ"
        Me.grph3DMagZ.ScrollGrace = 0R
        Me.grph3DMagZ.ScrollMaxX = 0R
        Me.grph3DMagZ.ScrollMaxY = 0R
        Me.grph3DMagZ.ScrollMaxY2 = 0R
        Me.grph3DMagZ.ScrollMinX = 0R
        Me.grph3DMagZ.ScrollMinY = 0R
        Me.grph3DMagZ.ScrollMinY2 = 0R
        Me.grph3DMagZ.Size = New System.Drawing.Size(304, 80)
        Me.grph3DMagZ.TabIndex = 101
        '
        'lbl3DPaused
        '
        Me.lbl3DPaused.BackColor = System.Drawing.Color.Yellow
        Me.lbl3DPaused.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl3DPaused.Location = New System.Drawing.Point(112, 128)
        Me.lbl3DPaused.Name = "lbl3DPaused"
        Me.lbl3DPaused.Size = New System.Drawing.Size(152, 40)
        Me.lbl3DPaused.TabIndex = 91
        Me.lbl3DPaused.Text = "PAUSED"
        Me.lbl3DPaused.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbl3DPaused.Visible = False
        '
        'grph3DMagY
        '
        Me.grph3DMagY.IsEnableHPan = False
        Me.grph3DMagY.IsEnableHZoom = False
        Me.grph3DMagY.IsEnableVPan = False
        Me.grph3DMagY.IsEnableVZoom = False
        Me.grph3DMagY.IsEnableWheelZoom = False
        Me.grph3DMagY.Location = New System.Drawing.Point(48, 112)
        Me.grph3DMagY.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.grph3DMagY.Name = "grph3DMagY"
        Me.grph3DMagY.ScrollGrace = 0R
        Me.grph3DMagY.ScrollMaxX = 0R
        Me.grph3DMagY.ScrollMaxY = 0R
        Me.grph3DMagY.ScrollMaxY2 = 0R
        Me.grph3DMagY.ScrollMinX = 0R
        Me.grph3DMagY.ScrollMinY = 0R
        Me.grph3DMagY.ScrollMinY2 = 0R
        Me.grph3DMagY.Size = New System.Drawing.Size(304, 80)
        Me.grph3DMagY.TabIndex = 100
        '
        'grph3DMagX
        '
        Me.grph3DMagX.IsEnableHPan = False
        Me.grph3DMagX.IsEnableHZoom = False
        Me.grph3DMagX.IsEnableVPan = False
        Me.grph3DMagX.IsEnableVZoom = False
        Me.grph3DMagX.IsEnableWheelZoom = False
        Me.grph3DMagX.Location = New System.Drawing.Point(48, 24)
        Me.grph3DMagX.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.grph3DMagX.Name = "grph3DMagX"
        Me.grph3DMagX.ScrollGrace = 0R
        Me.grph3DMagX.ScrollMaxX = 0R
        Me.grph3DMagX.ScrollMaxY = 0R
        Me.grph3DMagX.ScrollMaxY2 = 0R
        Me.grph3DMagX.ScrollMinX = 0R
        Me.grph3DMagX.ScrollMinY = 0R
        Me.grph3DMagX.ScrollMinY2 = 0R
        Me.grph3DMagX.Size = New System.Drawing.Size(304, 80)
        Me.grph3DMagX.TabIndex = 99
        '
        'lblZ
        '
        Me.lblZ.BackColor = System.Drawing.Color.Transparent
        Me.lblZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZ.ForeColor = System.Drawing.Color.Black
        Me.lblZ.Location = New System.Drawing.Point(16, 224)
        Me.lblZ.Name = "lblZ"
        Me.lblZ.Size = New System.Drawing.Size(24, 24)
        Me.lblZ.TabIndex = 11
        Me.lblZ.Text = "Z"
        Me.lblZ.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblY
        '
        Me.lblY.BackColor = System.Drawing.Color.Transparent
        Me.lblY.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblY.ForeColor = System.Drawing.Color.Black
        Me.lblY.Location = New System.Drawing.Point(16, 136)
        Me.lblY.Name = "lblY"
        Me.lblY.Size = New System.Drawing.Size(24, 24)
        Me.lblY.TabIndex = 10
        Me.lblY.Text = "Y"
        Me.lblY.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblX
        '
        Me.lblX.BackColor = System.Drawing.Color.Transparent
        Me.lblX.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblX.ForeColor = System.Drawing.Color.Black
        Me.lblX.Location = New System.Drawing.Point(16, 48)
        Me.lblX.Name = "lblX"
        Me.lblX.Size = New System.Drawing.Size(24, 24)
        Me.lblX.TabIndex = 9
        Me.lblX.Text = "X"
        Me.lblX.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panHidden
        '
        Me.panHidden.BackgroundImage = CType(resources.GetObject("panHidden.BackgroundImage"), System.Drawing.Image)
        Me.panHidden.Controls.Add(Me.btnSwitch)
        Me.panHidden.Controls.Add(Me.panResultsFrame)
        Me.panHidden.Controls.Add(Me.lblTitle)
        Me.panHidden.Controls.Add(Me.panStatusFrame)
        Me.panHidden.Controls.Add(Me.btnClose)
        Me.panHidden.Controls.Add(Me.lblTiltOutOfRange)
        Me.panHidden.Controls.Add(Me.lblMagOutOfRange)
        Me.panHidden.Controls.Add(Me.panModeFrame)
        Me.panHidden.Location = New System.Drawing.Point(0, 0)
        Me.panHidden.Name = "panHidden"
        Me.panHidden.Size = New System.Drawing.Size(768, 560)
        Me.panHidden.TabIndex = 79
        '
        'btnSwitch
        '
        Me.btnSwitch.Location = New System.Drawing.Point(385, 497)
        Me.btnSwitch.Name = "btnSwitch"
        Me.btnSwitch.Size = New System.Drawing.Size(264, 32)
        Me.btnSwitch.TabIndex = 88
        Me.btnSwitch.Text = "S&witch to Onboard Magnetic Calibration"
        Me.btnSwitch.UseVisualStyleBackColor = True
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(8, 8)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(816, 24)
        Me.lblTitle.TabIndex = 79
        Me.lblTitle.Text = "External Magnetic Calibration"
        '
        'NetResize
        '
        Me.NetResize.AutoSaveLayout = True
        Me.NetResize.DPIAutoResize = False
        Me.NetResize.ParentControl = Me
        '
        'HelpProvider
        '
        Me.HelpProvider.HelpNamespace = ""
        '
        'frmExternal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(762, 553)
        Me.Controls.Add(Me.panHidden)
        Me.DoubleBuffered = True
        Me.HelpProvider.SetHelpKeyword(Me, "ExtCalMag.htm")
        Me.HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmExternal"
        Me.HelpProvider.SetShowHelp(Me, True)
        Me.Tag = "2048"
        Me.Text = "Calibrate Magnetics"
        Me.panModeFrame.ResumeLayout(False)
        Me.panCol.ResumeLayout(False)
        Me.panCol.PerformLayout()
        Me.panGeo.ResumeLayout(False)
        Me.panFile.ResumeLayout(False)
        Me.panFile.PerformLayout()
        Me.panResultsFrame.ResumeLayout(False)
        Me.panResultsFrame.PerformLayout()
        Me.panStatusFrame.ResumeLayout(False)
        Me.pan2DHidden.ResumeLayout(False)
        Me.pan3DHidden.ResumeLayout(False)
        Me.panHidden.ResumeLayout(False)
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
