<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRemoteMagCal
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRemoteMagCal))
        Me.panModeFrame = New System.Windows.Forms.Panel
        Me.lblLabelOptions = New System.Windows.Forms.Label
        Me.panFile = New System.Windows.Forms.Panel
        Me.btnRead = New System.Windows.Forms.Button
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.txtFile = New System.Windows.Forms.TextBox
        Me.lblLabelFile = New System.Windows.Forms.Label
        Me.lblFileOptions = New System.Windows.Forms.Label
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkUseZOffset = New System.Windows.Forms.CheckBox
        Me.lblUseZOffset = New System.Windows.Forms.Label
        Me.lblUseSoftIron = New System.Windows.Forms.Label
        Me.chkUseSoftIron = New System.Windows.Forms.CheckBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.panResultsFrame = New System.Windows.Forms.Panel
        Me.lblOldEllipsePercent = New System.Windows.Forms.Label
        Me.lblOldEllipse = New System.Windows.Forms.Label
        Me.btnRestart = New System.Windows.Forms.Button
        Me.lblTimedOutResults = New System.Windows.Forms.Label
        Me.lblDiscardedTilt = New System.Windows.Forms.Label
        Me.lblLabelDiscardedTilt = New System.Windows.Forms.Label
        Me.lblDiscardedMag = New System.Windows.Forms.Label
        Me.lblLabelDiscardedMag = New System.Windows.Forms.Label
        Me.lblResults = New System.Windows.Forms.Label
        Me.lblRollDegree = New System.Windows.Forms.Label
        Me.lblRoll = New System.Windows.Forms.Label
        Me.lblLabelRoll = New System.Windows.Forms.Label
        Me.lblPitchDegree = New System.Windows.Forms.Label
        Me.lblPitch = New System.Windows.Forms.Label
        Me.lblLabelPitch = New System.Windows.Forms.Label
        Me.btnUseNew = New System.Windows.Forms.Button
        Me.btnUseOld = New System.Windows.Forms.Button
        Me.lblEllipsePercent = New System.Windows.Forms.Label
        Me.lblEllipse = New System.Windows.Forms.Label
        Me.lblLabelEllipse = New System.Windows.Forms.Label
        Me.lblNewVariationPercent = New System.Windows.Forms.Label
        Me.lblOldVariationPercent = New System.Windows.Forms.Label
        Me.lblNewVariation = New System.Windows.Forms.Label
        Me.lblOldVariation = New System.Windows.Forms.Label
        Me.lblLabelVariation = New System.Windows.Forms.Label
        Me.lblNewOffsetZ = New System.Windows.Forms.Label
        Me.lblOldOffsetZ = New System.Windows.Forms.Label
        Me.lblOffsetZ = New System.Windows.Forms.Label
        Me.lblNewOffsetY = New System.Windows.Forms.Label
        Me.lblOldOffsetY = New System.Windows.Forms.Label
        Me.lblOffsetY = New System.Windows.Forms.Label
        Me.lblNewOffsetX = New System.Windows.Forms.Label
        Me.lblOldOffsetX = New System.Windows.Forms.Label
        Me.lblNew = New System.Windows.Forms.Label
        Me.lblOld = New System.Windows.Forms.Label
        Me.lblLabelResults = New System.Windows.Forms.Label
        Me.lblOffsetX = New System.Windows.Forms.Label
        Me.lblTiltOutOfRange = New System.Windows.Forms.Label
        Me.lblMagOutOfRange = New System.Windows.Forms.Label
        Me.timResize = New System.Windows.Forms.Timer(Me.components)
        Me.panHidden = New System.Windows.Forms.Panel
        Me.lblTitle = New System.Windows.Forms.Label
        Me.NetResize = New Softgroup.NetResize.NetResize(Me.components)
        Me.HelpProvider = New System.Windows.Forms.HelpProvider
        Me.panModeFrame.SuspendLayout()
        Me.panFile.SuspendLayout()
        Me.panResultsFrame.SuspendLayout()
        Me.panHidden.SuspendLayout()
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panModeFrame
        '
        Me.panModeFrame.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panModeFrame.Controls.Add(Me.lblLabelOptions)
        Me.panModeFrame.Controls.Add(Me.panFile)
        Me.panModeFrame.Location = New System.Drawing.Point(8, 32)
        Me.panModeFrame.Name = "panModeFrame"
        Me.panModeFrame.Size = New System.Drawing.Size(368, 456)
        Me.panModeFrame.TabIndex = 2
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
        Me.panFile.Location = New System.Drawing.Point(16, 24)
        Me.panFile.Name = "panFile"
        Me.panFile.Size = New System.Drawing.Size(335, 391)
        Me.panFile.TabIndex = 3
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
        Me.ToolTip.SetToolTip(Me.lblLabelFile, "Include the specified Z Offset when applying old or new results")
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
        Me.chkUseZOffset.Location = New System.Drawing.Point(24, 72)
        Me.chkUseZOffset.Name = "chkUseZOffset"
        Me.chkUseZOffset.Size = New System.Drawing.Size(18, 17)
        Me.chkUseZOffset.TabIndex = 11
        Me.ToolTip.SetToolTip(Me.chkUseZOffset, "Include the specified Z Offset when applying old or new results")
        Me.chkUseZOffset.UseVisualStyleBackColor = True
        '
        'lblUseZOffset
        '
        Me.lblUseZOffset.ForeColor = System.Drawing.Color.Navy
        Me.lblUseZOffset.Location = New System.Drawing.Point(40, 72)
        Me.lblUseZOffset.Name = "lblUseZOffset"
        Me.lblUseZOffset.Size = New System.Drawing.Size(136, 24)
        Me.lblUseZOffset.TabIndex = 12
        Me.lblUseZOffset.Text = "Use &Z Offset"
        Me.ToolTip.SetToolTip(Me.lblUseZOffset, "Include the specified Z Offset when applying old or new results")
        '
        'lblUseSoftIron
        '
        Me.lblUseSoftIron.ForeColor = System.Drawing.Color.Navy
        Me.lblUseSoftIron.Location = New System.Drawing.Point(40, 128)
        Me.lblUseSoftIron.Name = "lblUseSoftIron"
        Me.lblUseSoftIron.Size = New System.Drawing.Size(136, 24)
        Me.lblUseSoftIron.TabIndex = 17
        Me.lblUseSoftIron.Text = "&Use Soft Iron Gains"
        Me.ToolTip.SetToolTip(Me.lblUseSoftIron, "Include the specified Z Offset when applying old or new results")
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
        Me.lblNewOffsetZ.Location = New System.Drawing.Point(264, 96)
        Me.lblNewOffsetZ.Name = "lblNewOffsetZ"
        Me.lblNewOffsetZ.Size = New System.Drawing.Size(80, 24)
        Me.lblNewOffsetZ.TabIndex = 15
        Me.lblNewOffsetZ.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblOldOffsetZ
        '
        Me.lblOldOffsetZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOldOffsetZ.ForeColor = System.Drawing.Color.Black
        Me.lblOldOffsetZ.Location = New System.Drawing.Point(160, 96)
        Me.lblOldOffsetZ.Name = "lblOldOffsetZ"
        Me.lblOldOffsetZ.Size = New System.Drawing.Size(80, 24)
        Me.lblOldOffsetZ.TabIndex = 14
        Me.lblOldOffsetZ.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblOffsetZ
        '
        Me.lblOffsetZ.ForeColor = System.Drawing.Color.Navy
        Me.lblOffsetZ.Location = New System.Drawing.Point(24, 96)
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
        'panHidden
        '
        Me.panHidden.BackgroundImage = CType(resources.GetObject("panHidden.BackgroundImage"), System.Drawing.Image)
        Me.panHidden.Controls.Add(Me.panResultsFrame)
        Me.panHidden.Controls.Add(Me.lblTitle)
        Me.panHidden.Controls.Add(Me.btnClose)
        Me.panHidden.Controls.Add(Me.lblTiltOutOfRange)
        Me.panHidden.Controls.Add(Me.lblMagOutOfRange)
        Me.panHidden.Controls.Add(Me.panModeFrame)
        Me.panHidden.Location = New System.Drawing.Point(0, 0)
        Me.panHidden.Name = "panHidden"
        Me.panHidden.Size = New System.Drawing.Size(768, 560)
        Me.panHidden.TabIndex = 79
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(8, 8)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(744, 24)
        Me.lblTitle.TabIndex = 79
        Me.lblTitle.Text = "Remote Magnetic Calibration"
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
        'frmRemoteMagCal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(762, 553)
        Me.Controls.Add(Me.panHidden)
        Me.DoubleBuffered = True
        Me.HelpProvider.SetHelpKeyword(Me, "")
        Me.HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmRemoteMagCal"
        Me.HelpProvider.SetShowHelp(Me, True)
        Me.Tag = "32768"
        Me.Text = "Remote Mag Cal"
        Me.panModeFrame.ResumeLayout(False)
        Me.panFile.ResumeLayout(False)
        Me.panFile.PerformLayout()
        Me.panResultsFrame.ResumeLayout(False)
        Me.panResultsFrame.PerformLayout()
        Me.panHidden.ResumeLayout(False)
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panModeFrame As System.Windows.Forms.Panel
    Friend WithEvents lblLabelOptions As System.Windows.Forms.Label
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents panResultsFrame As System.Windows.Forms.Panel
    Friend WithEvents lblLabelResults As System.Windows.Forms.Label
    Friend WithEvents lblOffsetX As System.Windows.Forms.Label
    Friend WithEvents lblOld As System.Windows.Forms.Label
    Friend WithEvents lblOldOffsetX As System.Windows.Forms.Label
    Friend WithEvents lblNew As System.Windows.Forms.Label
    Friend WithEvents lblNewOffsetX As System.Windows.Forms.Label
    Friend WithEvents lblNewOffsetY As System.Windows.Forms.Label
    Friend WithEvents lblOldOffsetY As System.Windows.Forms.Label
    Friend WithEvents lblOffsetY As System.Windows.Forms.Label
    Friend WithEvents lblNewOffsetZ As System.Windows.Forms.Label
    Friend WithEvents lblOldOffsetZ As System.Windows.Forms.Label
    Friend WithEvents lblOffsetZ As System.Windows.Forms.Label
    Friend WithEvents lblUseZOffset As System.Windows.Forms.Label
    Friend WithEvents chkUseZOffset As System.Windows.Forms.CheckBox
    Friend WithEvents lblUseSoftIron As System.Windows.Forms.Label
    Friend WithEvents chkUseSoftIron As System.Windows.Forms.CheckBox
    Friend WithEvents lblNewVariation As System.Windows.Forms.Label
    Friend WithEvents lblOldVariation As System.Windows.Forms.Label
    Friend WithEvents lblLabelVariation As System.Windows.Forms.Label
    Friend WithEvents lblOldVariationPercent As System.Windows.Forms.Label
    Friend WithEvents btnUseNew As System.Windows.Forms.Button
    Friend WithEvents btnUseOld As System.Windows.Forms.Button
    Friend WithEvents lblEllipsePercent As System.Windows.Forms.Label
    Friend WithEvents lblEllipse As System.Windows.Forms.Label
    Friend WithEvents lblLabelEllipse As System.Windows.Forms.Label
    Friend WithEvents lblNewVariationPercent As System.Windows.Forms.Label
    Friend WithEvents lblRollDegree As System.Windows.Forms.Label
    Friend WithEvents lblRoll As System.Windows.Forms.Label
    Friend WithEvents lblLabelRoll As System.Windows.Forms.Label
    Friend WithEvents lblPitchDegree As System.Windows.Forms.Label
    Friend WithEvents lblPitch As System.Windows.Forms.Label
    Friend WithEvents lblLabelPitch As System.Windows.Forms.Label
    Friend WithEvents lblResults As System.Windows.Forms.Label
    Friend WithEvents lblDiscardedMag As System.Windows.Forms.Label
    Friend WithEvents lblLabelDiscardedMag As System.Windows.Forms.Label
    Friend WithEvents btnRestart As System.Windows.Forms.Button
    Friend WithEvents lblTimedOutResults As System.Windows.Forms.Label
    Friend WithEvents lblDiscardedTilt As System.Windows.Forms.Label
    Friend WithEvents lblLabelDiscardedTilt As System.Windows.Forms.Label
    Friend WithEvents panFile As System.Windows.Forms.Panel
    Friend WithEvents lblFileOptions As System.Windows.Forms.Label
    Friend WithEvents lblLabelFile As System.Windows.Forms.Label
    Friend WithEvents btnRead As System.Windows.Forms.Button
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents lblTiltOutOfRange As System.Windows.Forms.Label
    Friend WithEvents lblMagOutOfRange As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents panHidden As System.Windows.Forms.Panel
    Friend WithEvents timResize As System.Windows.Forms.Timer
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents NetResize As Softgroup.NetResize.NetResize
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents lblOldEllipsePercent As System.Windows.Forms.Label
    Friend WithEvents lblOldEllipse As System.Windows.Forms.Label
End Class
