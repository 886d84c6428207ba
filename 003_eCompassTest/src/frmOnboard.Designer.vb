Partial Class frmOnboard
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOnboard))
        Me.panHidden = New System.Windows.Forms.Panel
        Me.btnSwitch = New System.Windows.Forms.Button
        Me.panStatus = New System.Windows.Forms.Panel
        Me.lblStatus = New System.Windows.Forms.Label
        Me.btnFinish = New System.Windows.Forms.Button
        Me.btnSample = New System.Windows.Forms.Button
        Me.btnStart = New System.Windows.Forms.Button
        Me.lblSaved = New System.Windows.Forms.Label
        Me.lblLabelStatus = New System.Windows.Forms.Label
        Me.lblLabelSaved = New System.Windows.Forms.Label
        Me.panResultsFrame = New System.Windows.Forms.Panel
        Me.lblOldVariation = New System.Windows.Forms.Label
        Me.lblResults = New System.Windows.Forms.Label
        Me.btnUseNew = New System.Windows.Forms.Button
        Me.btnUseOld = New System.Windows.Forms.Button
        Me.lblNewMagZRange = New System.Windows.Forms.Label
        Me.lblMagZRange = New System.Windows.Forms.Label
        Me.lblNewOffsetX = New System.Windows.Forms.Label
        Me.lblOldOffsetX = New System.Windows.Forms.Label
        Me.lblOffsetX = New System.Windows.Forms.Label
        Me.lblNewOffsetZ = New System.Windows.Forms.Label
        Me.lblOldOffsetZ = New System.Windows.Forms.Label
        Me.lblOffsetZ = New System.Windows.Forms.Label
        Me.lblNewOffsetY = New System.Windows.Forms.Label
        Me.lblOldOffsetY = New System.Windows.Forms.Label
        Me.lblOffsetY = New System.Windows.Forms.Label
        Me.lblNewVariation = New System.Windows.Forms.Label
        Me.lblNew = New System.Windows.Forms.Label
        Me.lblOld = New System.Windows.Forms.Label
        Me.lblLabelResults = New System.Windows.Forms.Label
        Me.lblVariation = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.lblTiltOutOfRange = New System.Windows.Forms.Label
        Me.lblMagOutOfRange = New System.Windows.Forms.Label
        Me.panModeFrame = New System.Windows.Forms.Panel
        Me.btnApply = New System.Windows.Forms.Button
        Me.chkCompAuto = New System.Windows.Forms.CheckBox
        Me.lblCompletionOptions = New System.Windows.Forms.Label
        Me.chkProgSampleCompletion = New System.Windows.Forms.CheckBox
        Me.lblProgressOptions = New System.Windows.Forms.Label
        Me.panCol = New System.Windows.Forms.Panel
        Me.optColMultiStep = New System.Windows.Forms.RadioButton
        Me.optColContinuousAngle = New System.Windows.Forms.RadioButton
        Me.optColContinuousTime = New System.Windows.Forms.RadioButton
        Me.lblCollectionOptions = New System.Windows.Forms.Label
        Me.lblNumReadings = New System.Windows.Forms.Label
        Me.panGeo = New System.Windows.Forms.Panel
        Me.optGeo2DVRef = New System.Windows.Forms.RadioButton
        Me.optGeo2D = New System.Windows.Forms.RadioButton
        Me.optGeo3D = New System.Windows.Forms.RadioButton
        Me.txtNumReadings = New System.Windows.Forms.TextBox
        Me.lblGeometryOptions = New System.Windows.Forms.Label
        Me.lblLabelOptions = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.NetResize = New Softgroup.NetResize.NetResize(Me.components)
        Me.timResize = New System.Windows.Forms.Timer(Me.components)
        Me.HelpProvider = New System.Windows.Forms.HelpProvider
        Me.panHidden.SuspendLayout()
        Me.panStatus.SuspendLayout()
        Me.panResultsFrame.SuspendLayout()
        Me.panModeFrame.SuspendLayout()
        Me.panCol.SuspendLayout()
        Me.panGeo.SuspendLayout()
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panHidden
        '
        Me.panHidden.BackgroundImage = CType(resources.GetObject("panHidden.BackgroundImage"), System.Drawing.Image)
        Me.panHidden.Controls.Add(Me.btnSwitch)
        Me.panHidden.Controls.Add(Me.panStatus)
        Me.panHidden.Controls.Add(Me.panResultsFrame)
        Me.panHidden.Controls.Add(Me.btnClose)
        Me.panHidden.Controls.Add(Me.lblTiltOutOfRange)
        Me.panHidden.Controls.Add(Me.lblMagOutOfRange)
        Me.panHidden.Controls.Add(Me.panModeFrame)
        Me.panHidden.Controls.Add(Me.lblTitle)
        Me.panHidden.Location = New System.Drawing.Point(0, 0)
        Me.panHidden.Name = "panHidden"
        Me.panHidden.Size = New System.Drawing.Size(768, 560)
        Me.panHidden.TabIndex = 0
        '
        'btnSwitch
        '
        Me.btnSwitch.Location = New System.Drawing.Point(384, 496)
        Me.btnSwitch.Name = "btnSwitch"
        Me.btnSwitch.Size = New System.Drawing.Size(264, 32)
        Me.btnSwitch.TabIndex = 87
        Me.btnSwitch.Text = "S&witch to External Magnetic Calibration"
        Me.btnSwitch.UseVisualStyleBackColor = True
        '
        'panStatus
        '
        Me.panStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panStatus.Controls.Add(Me.lblStatus)
        Me.panStatus.Controls.Add(Me.btnFinish)
        Me.panStatus.Controls.Add(Me.btnSample)
        Me.panStatus.Controls.Add(Me.btnStart)
        Me.panStatus.Controls.Add(Me.lblSaved)
        Me.panStatus.Controls.Add(Me.lblLabelStatus)
        Me.panStatus.Controls.Add(Me.lblLabelSaved)
        Me.panStatus.Location = New System.Drawing.Point(385, 33)
        Me.panStatus.Name = "panStatus"
        Me.panStatus.Size = New System.Drawing.Size(368, 191)
        Me.panStatus.TabIndex = 86
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Blue
        Me.lblStatus.Location = New System.Drawing.Point(8, 128)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(352, 24)
        Me.lblStatus.TabIndex = 73
        Me.lblStatus.Text = "Onboard Calibration In Progress"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblStatus.Visible = False
        '
        'btnFinish
        '
        Me.btnFinish.Enabled = False
        Me.btnFinish.Location = New System.Drawing.Point(232, 64)
        Me.btnFinish.Name = "btnFinish"
        Me.btnFinish.Size = New System.Drawing.Size(80, 32)
        Me.btnFinish.TabIndex = 72
        Me.btnFinish.Text = "&Finish"
        Me.btnFinish.UseVisualStyleBackColor = True
        '
        'btnSample
        '
        Me.btnSample.Enabled = False
        Me.btnSample.Location = New System.Drawing.Point(144, 64)
        Me.btnSample.Name = "btnSample"
        Me.btnSample.Size = New System.Drawing.Size(80, 32)
        Me.btnSample.TabIndex = 64
        Me.btnSample.Text = "Sam&ple"
        Me.btnSample.UseVisualStyleBackColor = True
        '
        'btnStart
        '
        Me.btnStart.Location = New System.Drawing.Point(56, 64)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(80, 32)
        Me.btnStart.TabIndex = 63
        Me.btnStart.Text = "&Start"
        Me.btnStart.UseVisualStyleBackColor = True
        '
        'lblSaved
        '
        Me.lblSaved.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaved.ForeColor = System.Drawing.Color.Black
        Me.lblSaved.Location = New System.Drawing.Point(264, 24)
        Me.lblSaved.Name = "lblSaved"
        Me.lblSaved.Size = New System.Drawing.Size(80, 24)
        Me.lblSaved.TabIndex = 7
        Me.lblSaved.Text = "0"
        Me.lblSaved.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelStatus
        '
        Me.lblLabelStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblLabelStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelStatus.Location = New System.Drawing.Point(8, 0)
        Me.lblLabelStatus.Name = "lblLabelStatus"
        Me.lblLabelStatus.Size = New System.Drawing.Size(88, 24)
        Me.lblLabelStatus.TabIndex = 1
        Me.lblLabelStatus.Text = "Results"
        '
        'lblLabelSaved
        '
        Me.lblLabelSaved.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelSaved.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelSaved.Location = New System.Drawing.Point(24, 24)
        Me.lblLabelSaved.Name = "lblLabelSaved"
        Me.lblLabelSaved.Size = New System.Drawing.Size(240, 24)
        Me.lblLabelSaved.TabIndex = 3
        Me.lblLabelSaved.Text = "Number of points saved:"
        '
        'panResultsFrame
        '
        Me.panResultsFrame.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panResultsFrame.Controls.Add(Me.lblOldVariation)
        Me.panResultsFrame.Controls.Add(Me.lblResults)
        Me.panResultsFrame.Controls.Add(Me.btnUseNew)
        Me.panResultsFrame.Controls.Add(Me.btnUseOld)
        Me.panResultsFrame.Controls.Add(Me.lblNewMagZRange)
        Me.panResultsFrame.Controls.Add(Me.lblMagZRange)
        Me.panResultsFrame.Controls.Add(Me.lblNewOffsetX)
        Me.panResultsFrame.Controls.Add(Me.lblOldOffsetX)
        Me.panResultsFrame.Controls.Add(Me.lblOffsetX)
        Me.panResultsFrame.Controls.Add(Me.lblNewOffsetZ)
        Me.panResultsFrame.Controls.Add(Me.lblOldOffsetZ)
        Me.panResultsFrame.Controls.Add(Me.lblOffsetZ)
        Me.panResultsFrame.Controls.Add(Me.lblNewOffsetY)
        Me.panResultsFrame.Controls.Add(Me.lblOldOffsetY)
        Me.panResultsFrame.Controls.Add(Me.lblOffsetY)
        Me.panResultsFrame.Controls.Add(Me.lblNewVariation)
        Me.panResultsFrame.Controls.Add(Me.lblNew)
        Me.panResultsFrame.Controls.Add(Me.lblOld)
        Me.panResultsFrame.Controls.Add(Me.lblLabelResults)
        Me.panResultsFrame.Controls.Add(Me.lblVariation)
        Me.panResultsFrame.Location = New System.Drawing.Point(384, 232)
        Me.panResultsFrame.Name = "panResultsFrame"
        Me.panResultsFrame.Size = New System.Drawing.Size(368, 256)
        Me.panResultsFrame.TabIndex = 85
        '
        'lblOldVariation
        '
        Me.lblOldVariation.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOldVariation.ForeColor = System.Drawing.Color.Black
        Me.lblOldVariation.Location = New System.Drawing.Point(160, 24)
        Me.lblOldVariation.Name = "lblOldVariation"
        Me.lblOldVariation.Size = New System.Drawing.Size(80, 24)
        Me.lblOldVariation.TabIndex = 72
        Me.lblOldVariation.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblResults
        '
        Me.lblResults.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResults.ForeColor = System.Drawing.Color.Navy
        Me.lblResults.Location = New System.Drawing.Point(8, 192)
        Me.lblResults.Name = "lblResults"
        Me.lblResults.Size = New System.Drawing.Size(352, 48)
        Me.lblResults.TabIndex = 71
        Me.lblResults.Text = "results"
        Me.lblResults.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblResults.Visible = False
        '
        'btnUseNew
        '
        Me.btnUseNew.Enabled = False
        Me.btnUseNew.Location = New System.Drawing.Point(264, 152)
        Me.btnUseNew.Name = "btnUseNew"
        Me.btnUseNew.Size = New System.Drawing.Size(80, 32)
        Me.btnUseNew.TabIndex = 64
        Me.btnUseNew.Text = "Use &New"
        Me.btnUseNew.UseVisualStyleBackColor = True
        Me.btnUseNew.Visible = False
        '
        'btnUseOld
        '
        Me.btnUseOld.Enabled = False
        Me.btnUseOld.Location = New System.Drawing.Point(160, 152)
        Me.btnUseOld.Name = "btnUseOld"
        Me.btnUseOld.Size = New System.Drawing.Size(80, 32)
        Me.btnUseOld.TabIndex = 63
        Me.btnUseOld.Text = "Use &Old"
        Me.btnUseOld.UseVisualStyleBackColor = True
        Me.btnUseOld.Visible = False
        '
        'lblNewMagZRange
        '
        Me.lblNewMagZRange.ForeColor = System.Drawing.Color.Black
        Me.lblNewMagZRange.Location = New System.Drawing.Point(264, 120)
        Me.lblNewMagZRange.Name = "lblNewMagZRange"
        Me.lblNewMagZRange.Size = New System.Drawing.Size(80, 24)
        Me.lblNewMagZRange.TabIndex = 61
        Me.lblNewMagZRange.Text = "0"
        Me.lblNewMagZRange.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblMagZRange
        '
        Me.lblMagZRange.ForeColor = System.Drawing.Color.Navy
        Me.lblMagZRange.Location = New System.Drawing.Point(24, 120)
        Me.lblMagZRange.Name = "lblMagZRange"
        Me.lblMagZRange.Size = New System.Drawing.Size(232, 24)
        Me.lblMagZRange.TabIndex = 60
        Me.lblMagZRange.Text = "MagZ Range:"
        '
        'lblNewOffsetX
        '
        Me.lblNewOffsetX.ForeColor = System.Drawing.Color.Black
        Me.lblNewOffsetX.Location = New System.Drawing.Point(264, 48)
        Me.lblNewOffsetX.Name = "lblNewOffsetX"
        Me.lblNewOffsetX.Size = New System.Drawing.Size(80, 24)
        Me.lblNewOffsetX.TabIndex = 20
        Me.lblNewOffsetX.Text = "0"
        Me.lblNewOffsetX.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblOldOffsetX
        '
        Me.lblOldOffsetX.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOldOffsetX.ForeColor = System.Drawing.Color.Black
        Me.lblOldOffsetX.Location = New System.Drawing.Point(160, 48)
        Me.lblOldOffsetX.Name = "lblOldOffsetX"
        Me.lblOldOffsetX.Size = New System.Drawing.Size(80, 24)
        Me.lblOldOffsetX.TabIndex = 19
        Me.lblOldOffsetX.Text = "0"
        Me.lblOldOffsetX.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblOffsetX
        '
        Me.lblOffsetX.ForeColor = System.Drawing.Color.Navy
        Me.lblOffsetX.Location = New System.Drawing.Point(24, 48)
        Me.lblOffsetX.Name = "lblOffsetX"
        Me.lblOffsetX.Size = New System.Drawing.Size(232, 24)
        Me.lblOffsetX.TabIndex = 18
        Me.lblOffsetX.Text = "Offset X:"
        '
        'lblNewOffsetZ
        '
        Me.lblNewOffsetZ.ForeColor = System.Drawing.Color.Black
        Me.lblNewOffsetZ.Location = New System.Drawing.Point(264, 96)
        Me.lblNewOffsetZ.Name = "lblNewOffsetZ"
        Me.lblNewOffsetZ.Size = New System.Drawing.Size(80, 24)
        Me.lblNewOffsetZ.TabIndex = 15
        Me.lblNewOffsetZ.Text = "0"
        Me.lblNewOffsetZ.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblOldOffsetZ
        '
        Me.lblOldOffsetZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOldOffsetZ.ForeColor = System.Drawing.Color.Black
        Me.lblOldOffsetZ.Location = New System.Drawing.Point(160, 96)
        Me.lblOldOffsetZ.Name = "lblOldOffsetZ"
        Me.lblOldOffsetZ.Size = New System.Drawing.Size(80, 24)
        Me.lblOldOffsetZ.TabIndex = 14
        Me.lblOldOffsetZ.Text = "0"
        Me.lblOldOffsetZ.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblOffsetZ
        '
        Me.lblOffsetZ.ForeColor = System.Drawing.Color.Navy
        Me.lblOffsetZ.Location = New System.Drawing.Point(24, 96)
        Me.lblOffsetZ.Name = "lblOffsetZ"
        Me.lblOffsetZ.Size = New System.Drawing.Size(232, 24)
        Me.lblOffsetZ.TabIndex = 13
        Me.lblOffsetZ.Text = "Offset Z:"
        '
        'lblNewOffsetY
        '
        Me.lblNewOffsetY.ForeColor = System.Drawing.Color.Black
        Me.lblNewOffsetY.Location = New System.Drawing.Point(264, 72)
        Me.lblNewOffsetY.Name = "lblNewOffsetY"
        Me.lblNewOffsetY.Size = New System.Drawing.Size(80, 24)
        Me.lblNewOffsetY.TabIndex = 10
        Me.lblNewOffsetY.Text = "0"
        Me.lblNewOffsetY.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblOldOffsetY
        '
        Me.lblOldOffsetY.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOldOffsetY.ForeColor = System.Drawing.Color.Black
        Me.lblOldOffsetY.Location = New System.Drawing.Point(160, 72)
        Me.lblOldOffsetY.Name = "lblOldOffsetY"
        Me.lblOldOffsetY.Size = New System.Drawing.Size(80, 24)
        Me.lblOldOffsetY.TabIndex = 9
        Me.lblOldOffsetY.Text = "0"
        Me.lblOldOffsetY.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblOffsetY
        '
        Me.lblOffsetY.ForeColor = System.Drawing.Color.Navy
        Me.lblOffsetY.Location = New System.Drawing.Point(24, 72)
        Me.lblOffsetY.Name = "lblOffsetY"
        Me.lblOffsetY.Size = New System.Drawing.Size(232, 24)
        Me.lblOffsetY.TabIndex = 8
        Me.lblOffsetY.Text = "Offset Y:"
        '
        'lblNewVariation
        '
        Me.lblNewVariation.ForeColor = System.Drawing.Color.Black
        Me.lblNewVariation.Location = New System.Drawing.Point(264, 24)
        Me.lblNewVariation.Name = "lblNewVariation"
        Me.lblNewVariation.Size = New System.Drawing.Size(80, 24)
        Me.lblNewVariation.TabIndex = 7
        Me.lblNewVariation.Text = "0"
        Me.lblNewVariation.TextAlign = System.Drawing.ContentAlignment.TopRight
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
        'lblVariation
        '
        Me.lblVariation.ForeColor = System.Drawing.Color.Navy
        Me.lblVariation.Location = New System.Drawing.Point(24, 24)
        Me.lblVariation.Name = "lblVariation"
        Me.lblVariation.Size = New System.Drawing.Size(232, 24)
        Me.lblVariation.TabIndex = 3
        Me.lblVariation.Text = "Variation:"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(657, 497)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 32)
        Me.btnClose.TabIndex = 84
        Me.btnClose.Text = "C&lose"
        Me.ToolTip.SetToolTip(Me.btnClose, "Exit calibration")
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblTiltOutOfRange
        '
        Me.lblTiltOutOfRange.BackColor = System.Drawing.Color.Transparent
        Me.lblTiltOutOfRange.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTiltOutOfRange.Location = New System.Drawing.Point(8, 512)
        Me.lblTiltOutOfRange.Name = "lblTiltOutOfRange"
        Me.lblTiltOutOfRange.Size = New System.Drawing.Size(135, 24)
        Me.lblTiltOutOfRange.TabIndex = 83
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
        Me.lblMagOutOfRange.TabIndex = 82
        Me.lblMagOutOfRange.Text = "Mag out of range"
        Me.lblMagOutOfRange.Visible = False
        '
        'panModeFrame
        '
        Me.panModeFrame.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panModeFrame.Controls.Add(Me.btnApply)
        Me.panModeFrame.Controls.Add(Me.chkCompAuto)
        Me.panModeFrame.Controls.Add(Me.lblCompletionOptions)
        Me.panModeFrame.Controls.Add(Me.chkProgSampleCompletion)
        Me.panModeFrame.Controls.Add(Me.lblProgressOptions)
        Me.panModeFrame.Controls.Add(Me.panCol)
        Me.panModeFrame.Controls.Add(Me.lblCollectionOptions)
        Me.panModeFrame.Controls.Add(Me.lblNumReadings)
        Me.panModeFrame.Controls.Add(Me.panGeo)
        Me.panModeFrame.Controls.Add(Me.txtNumReadings)
        Me.panModeFrame.Controls.Add(Me.lblGeometryOptions)
        Me.panModeFrame.Controls.Add(Me.lblLabelOptions)
        Me.panModeFrame.Location = New System.Drawing.Point(8, 32)
        Me.panModeFrame.Name = "panModeFrame"
        Me.panModeFrame.Size = New System.Drawing.Size(368, 456)
        Me.panModeFrame.TabIndex = 81
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(136, 400)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(88, 32)
        Me.btnApply.TabIndex = 9
        Me.btnApply.Text = "&Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'chkCompAuto
        '
        Me.chkCompAuto.ForeColor = System.Drawing.Color.Navy
        Me.chkCompAuto.Location = New System.Drawing.Point(24, 368)
        Me.chkCompAuto.Name = "chkCompAuto"
        Me.chkCompAuto.Size = New System.Drawing.Size(336, 24)
        Me.chkCompAuto.TabIndex = 8
        Me.chkCompAuto.Text = "Apply results automatically"
        Me.ToolTip.SetToolTip(Me.chkCompAuto, "Apply suggested calibration results automatically")
        Me.chkCompAuto.UseVisualStyleBackColor = True
        '
        'lblCompletionOptions
        '
        Me.lblCompletionOptions.BackColor = System.Drawing.Color.Transparent
        Me.lblCompletionOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompletionOptions.ForeColor = System.Drawing.Color.Navy
        Me.lblCompletionOptions.Location = New System.Drawing.Point(16, 344)
        Me.lblCompletionOptions.Name = "lblCompletionOptions"
        Me.lblCompletionOptions.Size = New System.Drawing.Size(320, 24)
        Me.lblCompletionOptions.TabIndex = 7
        Me.lblCompletionOptions.Text = "Completion"
        '
        'chkProgSampleCompletion
        '
        Me.chkProgSampleCompletion.ForeColor = System.Drawing.Color.Navy
        Me.chkProgSampleCompletion.Location = New System.Drawing.Point(24, 312)
        Me.chkProgSampleCompletion.Name = "chkProgSampleCompletion"
        Me.chkProgSampleCompletion.Size = New System.Drawing.Size(336, 24)
        Me.chkProgSampleCompletion.TabIndex = 6
        Me.chkProgSampleCompletion.Text = "Send CAL progress sentences during capture"
        Me.ToolTip.SetToolTip(Me.chkProgSampleCompletion, "Send CAL progress sentences during capture")
        Me.chkProgSampleCompletion.UseVisualStyleBackColor = True
        '
        'lblProgressOptions
        '
        Me.lblProgressOptions.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgressOptions.ForeColor = System.Drawing.Color.Navy
        Me.lblProgressOptions.Location = New System.Drawing.Point(16, 288)
        Me.lblProgressOptions.Name = "lblProgressOptions"
        Me.lblProgressOptions.Size = New System.Drawing.Size(320, 24)
        Me.lblProgressOptions.TabIndex = 5
        Me.lblProgressOptions.Text = "Progress notification"
        '
        'panCol
        '
        Me.panCol.Controls.Add(Me.optColMultiStep)
        Me.panCol.Controls.Add(Me.optColContinuousAngle)
        Me.panCol.Controls.Add(Me.optColContinuousTime)
        Me.panCol.Location = New System.Drawing.Point(16, 160)
        Me.panCol.Name = "panCol"
        Me.panCol.Size = New System.Drawing.Size(336, 88)
        Me.panCol.TabIndex = 4
        '
        'optColMultiStep
        '
        Me.optColMultiStep.ForeColor = System.Drawing.Color.Navy
        Me.optColMultiStep.Location = New System.Drawing.Point(8, 56)
        Me.optColMultiStep.Name = "optColMultiStep"
        Me.optColMultiStep.Size = New System.Drawing.Size(320, 24)
        Me.optColMultiStep.TabIndex = 10
        Me.optColMultiStep.TabStop = True
        Me.optColMultiStep.Text = "Multi-step samples triggered manually"
        Me.ToolTip.SetToolTip(Me.optColMultiStep, "Multi-step samples triggered manually")
        Me.optColMultiStep.UseVisualStyleBackColor = True
        '
        'optColContinuousAngle
        '
        Me.optColContinuousAngle.ForeColor = System.Drawing.Color.Navy
        Me.optColContinuousAngle.Location = New System.Drawing.Point(8, 32)
        Me.optColContinuousAngle.Name = "optColContinuousAngle"
        Me.optColContinuousAngle.Size = New System.Drawing.Size(320, 24)
        Me.optColContinuousAngle.TabIndex = 5
        Me.optColContinuousAngle.TabStop = True
        Me.optColContinuousAngle.Text = "Capture reading every 3 degrees of rotation"
        Me.ToolTip.SetToolTip(Me.optColContinuousAngle, "Capture data by rotation (sample every 3 degrees of rotation)")
        Me.optColContinuousAngle.UseVisualStyleBackColor = True
        '
        'optColContinuousTime
        '
        Me.optColContinuousTime.ForeColor = System.Drawing.Color.Navy
        Me.optColContinuousTime.Location = New System.Drawing.Point(8, 8)
        Me.optColContinuousTime.Name = "optColContinuousTime"
        Me.optColContinuousTime.Size = New System.Drawing.Size(320, 24)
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
        Me.lblCollectionOptions.Location = New System.Drawing.Point(16, 136)
        Me.lblCollectionOptions.Name = "lblCollectionOptions"
        Me.lblCollectionOptions.Size = New System.Drawing.Size(320, 24)
        Me.lblCollectionOptions.TabIndex = 3
        Me.lblCollectionOptions.Text = "Sample data collection options"
        '
        'lblNumReadings
        '
        Me.lblNumReadings.ForeColor = System.Drawing.Color.Navy
        Me.lblNumReadings.Location = New System.Drawing.Point(72, 248)
        Me.lblNumReadings.Name = "lblNumReadings"
        Me.lblNumReadings.Size = New System.Drawing.Size(280, 40)
        Me.lblNumReadings.TabIndex = 2
        Me.lblNumReadings.Text = "Readings [n] to skip between captures"
        '
        'panGeo
        '
        Me.panGeo.Controls.Add(Me.optGeo2DVRef)
        Me.panGeo.Controls.Add(Me.optGeo2D)
        Me.panGeo.Controls.Add(Me.optGeo3D)
        Me.panGeo.Location = New System.Drawing.Point(16, 48)
        Me.panGeo.Name = "panGeo"
        Me.panGeo.Size = New System.Drawing.Size(336, 80)
        Me.panGeo.TabIndex = 2
        '
        'optGeo2DVRef
        '
        Me.optGeo2DVRef.ForeColor = System.Drawing.Color.Navy
        Me.optGeo2DVRef.Location = New System.Drawing.Point(8, 48)
        Me.optGeo2DVRef.Name = "optGeo2DVRef"
        Me.optGeo2DVRef.Size = New System.Drawing.Size(312, 24)
        Me.optGeo2DVRef.TabIndex = 2
        Me.optGeo2DVRef.TabStop = True
        Me.optGeo2DVRef.Text = "2D with veritcal reference"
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
        'txtNumReadings
        '
        Me.txtNumReadings.Location = New System.Drawing.Point(24, 248)
        Me.txtNumReadings.Name = "txtNumReadings"
        Me.txtNumReadings.Size = New System.Drawing.Size(48, 22)
        Me.txtNumReadings.TabIndex = 1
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
        Me.lblLabelOptions.Text = "Onboard Options"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(8, 8)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(816, 24)
        Me.lblTitle.TabIndex = 80
        Me.lblTitle.Text = "Onboard Magnetic Calibration"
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
        'frmOnboard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(762, 553)
        Me.Controls.Add(Me.panHidden)
        Me.HelpProvider.SetHelpKeyword(Me, "Onboard.htm")
        Me.HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmOnboard"
        Me.HelpProvider.SetShowHelp(Me, True)
        Me.Tag = "4096"
        Me.Text = "Demonstrate Onboard Calibrate Magnetics"
        Me.panHidden.ResumeLayout(False)
        Me.panStatus.ResumeLayout(False)
        Me.panResultsFrame.ResumeLayout(False)
        Me.panModeFrame.ResumeLayout(False)
        Me.panModeFrame.PerformLayout()
        Me.panCol.ResumeLayout(False)
        Me.panGeo.ResumeLayout(False)
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
