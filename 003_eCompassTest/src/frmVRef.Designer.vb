<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVRef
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVRef))
        Me.panHidden = New System.Windows.Forms.Panel()
        Me.grphVRef = New ZedGraph.ZedGraphControl()
        Me.chkUpdate = New System.Windows.Forms.CheckBox()
        Me.btnReadData = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.panFrame = New System.Windows.Forms.Panel()
        Me.txtVRefMaxTilt = New System.Windows.Forms.TextBox()
        Me.lblLabelVRefMaxTilt = New System.Windows.Forms.Label()
        Me.pbrProgressBar = New System.Windows.Forms.ProgressBar()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblIgnoreReadings = New System.Windows.Forms.Label()
        Me.lblLabelIgnoreReadings = New System.Windows.Forms.Label()
        Me.lblVRefReadings = New System.Windows.Forms.Label()
        Me.lblLabelVRefReadings = New System.Windows.Forms.Label()
        Me.txtReadings = New System.Windows.Forms.TextBox()
        Me.lblLabelReadings = New System.Windows.Forms.Label()
        Me.txtUnitsPerDiv = New System.Windows.Forms.TextBox()
        Me.lblUnitsPerDiv = New System.Windows.Forms.Label()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.txtVRef = New System.Windows.Forms.TextBox()
        Me.lblVRef = New System.Windows.Forms.Label()
        Me.lblNew = New System.Windows.Forms.Label()
        Me.lblNow = New System.Windows.Forms.Label()
        Me.lblLabelVRef = New System.Windows.Forms.Label()
        Me.lblInstructions = New System.Windows.Forms.Label()
        Me.HelpProvider = New System.Windows.Forms.HelpProvider()
        Me.timResize = New System.Windows.Forms.Timer(Me.components)
        Me.NetResize = New Softgroup.NetResize.NetResize(Me.components)
        Me.panHidden.SuspendLayout()
        Me.panFrame.SuspendLayout()
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panHidden
        '
        Me.panHidden.BackgroundImage = CType(resources.GetObject("panHidden.BackgroundImage"), System.Drawing.Image)
        Me.panHidden.Controls.Add(Me.grphVRef)
        Me.panHidden.Controls.Add(Me.chkUpdate)
        Me.panHidden.Controls.Add(Me.btnReadData)
        Me.panHidden.Controls.Add(Me.btnCancel)
        Me.panHidden.Controls.Add(Me.panFrame)
        Me.panHidden.Location = New System.Drawing.Point(0, 0)
        Me.panHidden.Name = "panHidden"
        Me.panHidden.Size = New System.Drawing.Size(752, 408)
        Me.panHidden.TabIndex = 0
        '
        'grphVRef
        '
        Me.grphVRef.EditButtons = System.Windows.Forms.MouseButtons.Left
        Me.grphVRef.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grphVRef.IsEnableHPan = False
        Me.grphVRef.IsEnableHZoom = False
        Me.grphVRef.IsEnableVPan = False
        Me.grphVRef.IsEnableVZoom = False
        Me.grphVRef.IsEnableWheelZoom = False
        Me.grphVRef.Location = New System.Drawing.Point(8, 8)
        Me.grphVRef.Margin = New System.Windows.Forms.Padding(5)
        Me.grphVRef.Name = "grphVRef"
        Me.grphVRef.PanModifierKeys = System.Windows.Forms.Keys.Shift
        Me.grphVRef.ScrollGrace = 0R
        Me.grphVRef.ScrollMaxX = 0R
        Me.grphVRef.ScrollMaxY = 0R
        Me.grphVRef.ScrollMaxY2 = 0R
        Me.grphVRef.ScrollMinX = 0R
        Me.grphVRef.ScrollMinY = 0R
        Me.grphVRef.ScrollMinY2 = 0R
        Me.grphVRef.Size = New System.Drawing.Size(360, 328)
        Me.grphVRef.TabIndex = 5
        '
        'chkUpdate
        '
        Me.chkUpdate.BackColor = System.Drawing.Color.Transparent
        Me.chkUpdate.Location = New System.Drawing.Point(8, 344)
        Me.chkUpdate.Name = "chkUpdate"
        Me.chkUpdate.Size = New System.Drawing.Size(272, 24)
        Me.chkUpdate.TabIndex = 1
        Me.chkUpdate.Text = "Update Graph Automatically"
        Me.chkUpdate.UseVisualStyleBackColor = False
        '
        'btnReadData
        '
        Me.btnReadData.Location = New System.Drawing.Point(536, 344)
        Me.btnReadData.Name = "btnReadData"
        Me.btnReadData.Size = New System.Drawing.Size(96, 32)
        Me.btnReadData.TabIndex = 3
        Me.btnReadData.Text = "&Read Data"
        Me.btnReadData.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(640, 344)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 32)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "&Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'panFrame
        '
        Me.panFrame.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panFrame.Controls.Add(Me.txtVRefMaxTilt)
        Me.panFrame.Controls.Add(Me.lblLabelVRefMaxTilt)
        Me.panFrame.Controls.Add(Me.pbrProgressBar)
        Me.panFrame.Controls.Add(Me.lblStatus)
        Me.panFrame.Controls.Add(Me.lblIgnoreReadings)
        Me.panFrame.Controls.Add(Me.lblLabelIgnoreReadings)
        Me.panFrame.Controls.Add(Me.lblVRefReadings)
        Me.panFrame.Controls.Add(Me.lblLabelVRefReadings)
        Me.panFrame.Controls.Add(Me.txtReadings)
        Me.panFrame.Controls.Add(Me.lblLabelReadings)
        Me.panFrame.Controls.Add(Me.txtUnitsPerDiv)
        Me.panFrame.Controls.Add(Me.lblUnitsPerDiv)
        Me.panFrame.Controls.Add(Me.btnApply)
        Me.panFrame.Controls.Add(Me.btnClear)
        Me.panFrame.Controls.Add(Me.txtVRef)
        Me.panFrame.Controls.Add(Me.lblVRef)
        Me.panFrame.Controls.Add(Me.lblNew)
        Me.panFrame.Controls.Add(Me.lblNow)
        Me.panFrame.Controls.Add(Me.lblLabelVRef)
        Me.panFrame.Controls.Add(Me.lblInstructions)
        Me.panFrame.Location = New System.Drawing.Point(376, 8)
        Me.panFrame.Name = "panFrame"
        Me.panFrame.Size = New System.Drawing.Size(360, 328)
        Me.panFrame.TabIndex = 2
        '
        'txtVRefMaxTilt
        '
        Me.txtVRefMaxTilt.Location = New System.Drawing.Point(264, 216)
        Me.txtVRefMaxTilt.Name = "txtVRefMaxTilt"
        Me.txtVRefMaxTilt.Size = New System.Drawing.Size(88, 22)
        Me.txtVRefMaxTilt.TabIndex = 19
        Me.txtVRefMaxTilt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblLabelVRefMaxTilt
        '
        Me.lblLabelVRefMaxTilt.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelVRefMaxTilt.Location = New System.Drawing.Point(8, 216)
        Me.lblLabelVRefMaxTilt.Name = "lblLabelVRefMaxTilt"
        Me.lblLabelVRefMaxTilt.Size = New System.Drawing.Size(248, 24)
        Me.lblLabelVRefMaxTilt.TabIndex = 18
        Me.lblLabelVRefMaxTilt.Text = "Max Tilt Angle:"
        '
        'pbrProgressBar
        '
        Me.pbrProgressBar.Location = New System.Drawing.Point(8, 304)
        Me.pbrProgressBar.Name = "pbrProgressBar"
        Me.pbrProgressBar.Size = New System.Drawing.Size(344, 16)
        Me.pbrProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbrProgressBar.TabIndex = 17
        '
        'lblStatus
        '
        Me.lblStatus.ForeColor = System.Drawing.Color.Navy
        Me.lblStatus.Location = New System.Drawing.Point(8, 288)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(344, 16)
        Me.lblStatus.TabIndex = 16
        '
        'lblIgnoreReadings
        '
        Me.lblIgnoreReadings.Location = New System.Drawing.Point(264, 264)
        Me.lblIgnoreReadings.Name = "lblIgnoreReadings"
        Me.lblIgnoreReadings.Size = New System.Drawing.Size(88, 24)
        Me.lblIgnoreReadings.TabIndex = 15
        Me.lblIgnoreReadings.Text = "0"
        Me.lblIgnoreReadings.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelIgnoreReadings
        '
        Me.lblLabelIgnoreReadings.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelIgnoreReadings.Location = New System.Drawing.Point(8, 264)
        Me.lblLabelIgnoreReadings.Name = "lblLabelIgnoreReadings"
        Me.lblLabelIgnoreReadings.Size = New System.Drawing.Size(248, 24)
        Me.lblLabelIgnoreReadings.TabIndex = 14
        Me.lblLabelIgnoreReadings.Text = "Ignored readings:"
        '
        'lblVRefReadings
        '
        Me.lblVRefReadings.Location = New System.Drawing.Point(264, 240)
        Me.lblVRefReadings.Name = "lblVRefReadings"
        Me.lblVRefReadings.Size = New System.Drawing.Size(88, 24)
        Me.lblVRefReadings.TabIndex = 13
        Me.lblVRefReadings.Text = "0"
        Me.lblVRefReadings.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelVRefReadings
        '
        Me.lblLabelVRefReadings.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelVRefReadings.Location = New System.Drawing.Point(8, 240)
        Me.lblLabelVRefReadings.Name = "lblLabelVRefReadings"
        Me.lblLabelVRefReadings.Size = New System.Drawing.Size(248, 24)
        Me.lblLabelVRefReadings.TabIndex = 12
        Me.lblLabelVRefReadings.Text = "Total Vertical Reference readings:"
        '
        'txtReadings
        '
        Me.txtReadings.Location = New System.Drawing.Point(264, 192)
        Me.txtReadings.Name = "txtReadings"
        Me.txtReadings.Size = New System.Drawing.Size(88, 22)
        Me.txtReadings.TabIndex = 11
        Me.txtReadings.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblLabelReadings
        '
        Me.lblLabelReadings.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelReadings.Location = New System.Drawing.Point(8, 192)
        Me.lblLabelReadings.Name = "lblLabelReadings"
        Me.lblLabelReadings.Size = New System.Drawing.Size(248, 24)
        Me.lblLabelReadings.TabIndex = 10
        Me.lblLabelReadings.Text = "Number of readings to be taken:"
        '
        'txtUnitsPerDiv
        '
        Me.txtUnitsPerDiv.Location = New System.Drawing.Point(264, 168)
        Me.txtUnitsPerDiv.Name = "txtUnitsPerDiv"
        Me.txtUnitsPerDiv.Size = New System.Drawing.Size(88, 22)
        Me.txtUnitsPerDiv.TabIndex = 9
        Me.txtUnitsPerDiv.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblUnitsPerDiv
        '
        Me.lblUnitsPerDiv.ForeColor = System.Drawing.Color.Navy
        Me.lblUnitsPerDiv.Location = New System.Drawing.Point(8, 168)
        Me.lblUnitsPerDiv.Name = "lblUnitsPerDiv"
        Me.lblUnitsPerDiv.Size = New System.Drawing.Size(248, 24)
        Me.lblUnitsPerDiv.TabIndex = 8
        Me.lblUnitsPerDiv.Text = "Units per vertical divistion on graph:"
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(264, 128)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(88, 32)
        Me.btnApply.TabIndex = 7
        Me.btnApply.Text = "&Apply New"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(168, 128)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(88, 32)
        Me.btnClear.TabIndex = 6
        Me.btnClear.Text = "Clear &VRef"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'txtVRef
        '
        Me.txtVRef.Location = New System.Drawing.Point(264, 96)
        Me.txtVRef.Name = "txtVRef"
        Me.txtVRef.Size = New System.Drawing.Size(88, 22)
        Me.txtVRef.TabIndex = 5
        '
        'lblVRef
        '
        Me.lblVRef.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVRef.Location = New System.Drawing.Point(168, 96)
        Me.lblVRef.Name = "lblVRef"
        Me.lblVRef.Size = New System.Drawing.Size(88, 24)
        Me.lblVRef.TabIndex = 4
        Me.lblVRef.Text = "- - -"
        '
        'lblNew
        '
        Me.lblNew.ForeColor = System.Drawing.Color.Navy
        Me.lblNew.Location = New System.Drawing.Point(264, 72)
        Me.lblNew.Name = "lblNew"
        Me.lblNew.Size = New System.Drawing.Size(88, 24)
        Me.lblNew.TabIndex = 2
        Me.lblNew.Text = "New"
        Me.lblNew.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblNow
        '
        Me.lblNow.ForeColor = System.Drawing.Color.Navy
        Me.lblNow.Location = New System.Drawing.Point(168, 72)
        Me.lblNow.Name = "lblNow"
        Me.lblNow.Size = New System.Drawing.Size(88, 24)
        Me.lblNow.TabIndex = 1
        Me.lblNow.Text = "Now"
        Me.lblNow.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblLabelVRef
        '
        Me.lblLabelVRef.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelVRef.Location = New System.Drawing.Point(8, 96)
        Me.lblLabelVRef.Name = "lblLabelVRef"
        Me.lblLabelVRef.Size = New System.Drawing.Size(152, 24)
        Me.lblLabelVRef.TabIndex = 3
        Me.lblLabelVRef.Text = "Vertical Reference:"
        '
        'lblInstructions
        '
        Me.lblInstructions.Location = New System.Drawing.Point(8, 8)
        Me.lblInstructions.Name = "lblInstructions"
        Me.lblInstructions.Size = New System.Drawing.Size(344, 64)
        Me.lblInstructions.TabIndex = 0
        Me.lblInstructions.Text = "Locate the compass in an open place away from large metallic objects or structures" & _
    ", approximately level, and press Read Data."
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
        'frmVRef
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(744, 405)
        Me.Controls.Add(Me.panHidden)
        Me.DoubleBuffered = True
        Me.HelpProvider.SetHelpKeyword(Me, "VRef.htm")
        Me.HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmVRef"
        Me.HelpProvider.SetShowHelp(Me, True)
        Me.Tag = "1024"
        Me.Text = "Vertical Reference"
        Me.panHidden.ResumeLayout(False)
        Me.panFrame.ResumeLayout(False)
        Me.panFrame.PerformLayout()
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panHidden As System.Windows.Forms.Panel
    Friend WithEvents panFrame As System.Windows.Forms.Panel
    Friend WithEvents btnReadData As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblLabelVRef As System.Windows.Forms.Label
    Friend WithEvents lblInstructions As System.Windows.Forms.Label
    Friend WithEvents txtVRef As System.Windows.Forms.TextBox
    Friend WithEvents lblVRef As System.Windows.Forms.Label
    Friend WithEvents lblNew As System.Windows.Forms.Label
    Friend WithEvents lblNow As System.Windows.Forms.Label
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents lblUnitsPerDiv As System.Windows.Forms.Label
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents txtUnitsPerDiv As System.Windows.Forms.TextBox
    Friend WithEvents lblLabelVRefReadings As System.Windows.Forms.Label
    Friend WithEvents txtReadings As System.Windows.Forms.TextBox
    Friend WithEvents lblLabelReadings As System.Windows.Forms.Label
    Friend WithEvents lblIgnoreReadings As System.Windows.Forms.Label
    Friend WithEvents lblLabelIgnoreReadings As System.Windows.Forms.Label
    Friend WithEvents lblVRefReadings As System.Windows.Forms.Label
    Friend WithEvents pbrProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents chkUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents timResize As System.Windows.Forms.Timer
    Friend WithEvents NetResize As Softgroup.NetResize.NetResize
    Friend WithEvents grphVRef As ZedGraph.ZedGraphControl
    Friend WithEvents txtVRefMaxTilt As System.Windows.Forms.TextBox
    Friend WithEvents lblLabelVRefMaxTilt As System.Windows.Forms.Label
End Class
