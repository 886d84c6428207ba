<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCompass
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCompass))
        Me.lblStopModeWarning = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.panPitchRoll = New System.Windows.Forms.Panel()
        Me.lblRollDegree = New System.Windows.Forms.Label()
        Me.lblRoll = New System.Windows.Forms.Label()
        Me.lblLabelRoll = New System.Windows.Forms.Label()
        Me.lblPitchDegree = New System.Windows.Forms.Label()
        Me.lblPitch = New System.Windows.Forms.Label()
        Me.lblLabelPitch = New System.Windows.Forms.Label()
        Me.AxAirPitchRoll = New AxAIRLib.AxAir()
        Me.panHeading = New System.Windows.Forms.Panel()
        Me.lblHeadingDegree = New System.Windows.Forms.Label()
        Me.lblHeading = New System.Windows.Forms.Label()
        Me.lblLabelHeading = New System.Windows.Forms.Label()
        Me.AxAirHeading = New AxAIRLib.AxAir()
        Me.timQuery = New System.Windows.Forms.Timer(Me.components)
        Me.HelpProvider = New System.Windows.Forms.HelpProvider()
        Me.panHidden = New System.Windows.Forms.Panel()
        Me.timResize = New System.Windows.Forms.Timer(Me.components)
        Me.NetResize = New Softgroup.NetResize.NetResize(Me.components)
        Me.panPitchRoll.SuspendLayout()
        CType(Me.AxAirPitchRoll, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panHeading.SuspendLayout()
        CType(Me.AxAirHeading, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panHidden.SuspendLayout()
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblStopModeWarning
        '
        Me.lblStopModeWarning.BackColor = System.Drawing.Color.Transparent
        Me.lblStopModeWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStopModeWarning.ForeColor = System.Drawing.Color.Red
        Me.lblStopModeWarning.Location = New System.Drawing.Point(9, 353)
        Me.lblStopModeWarning.Name = "lblStopModeWarning"
        Me.lblStopModeWarning.Size = New System.Drawing.Size(455, 32)
        Me.lblStopModeWarning.TabIndex = 6
        Me.lblStopModeWarning.Text = "Compass is in STOP mode"
        Me.lblStopModeWarning.Visible = False
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(480, 352)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(97, 32)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "&Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'panPitchRoll
        '
        Me.panPitchRoll.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panPitchRoll.Controls.Add(Me.lblRollDegree)
        Me.panPitchRoll.Controls.Add(Me.lblRoll)
        Me.panPitchRoll.Controls.Add(Me.lblLabelRoll)
        Me.panPitchRoll.Controls.Add(Me.lblPitchDegree)
        Me.panPitchRoll.Controls.Add(Me.lblPitch)
        Me.panPitchRoll.Controls.Add(Me.lblLabelPitch)
        Me.panPitchRoll.Controls.Add(Me.AxAirPitchRoll)
        Me.panPitchRoll.Location = New System.Drawing.Point(296, 8)
        Me.panPitchRoll.Name = "panPitchRoll"
        Me.panPitchRoll.Size = New System.Drawing.Size(280, 336)
        Me.panPitchRoll.TabIndex = 1
        '
        'lblRollDegree
        '
        Me.lblRollDegree.BackColor = System.Drawing.Color.Transparent
        Me.lblRollDegree.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRollDegree.ForeColor = System.Drawing.Color.Navy
        Me.lblRollDegree.Location = New System.Drawing.Point(248, 288)
        Me.lblRollDegree.Name = "lblRollDegree"
        Me.lblRollDegree.Size = New System.Drawing.Size(24, 32)
        Me.lblRollDegree.TabIndex = 9
        Me.lblRollDegree.Text = "°"
        '
        'lblRoll
        '
        Me.lblRoll.BackColor = System.Drawing.Color.Transparent
        Me.lblRoll.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRoll.ForeColor = System.Drawing.Color.Navy
        Me.lblRoll.Location = New System.Drawing.Point(136, 288)
        Me.lblRoll.Name = "lblRoll"
        Me.lblRoll.Size = New System.Drawing.Size(112, 32)
        Me.lblRoll.TabIndex = 8
        Me.lblRoll.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelRoll
        '
        Me.lblLabelRoll.BackColor = System.Drawing.Color.Transparent
        Me.lblLabelRoll.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelRoll.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelRoll.Location = New System.Drawing.Point(8, 288)
        Me.lblLabelRoll.Name = "lblLabelRoll"
        Me.lblLabelRoll.Size = New System.Drawing.Size(128, 32)
        Me.lblLabelRoll.TabIndex = 7
        Me.lblLabelRoll.Text = "Roll:"
        '
        'lblPitchDegree
        '
        Me.lblPitchDegree.BackColor = System.Drawing.Color.Transparent
        Me.lblPitchDegree.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPitchDegree.ForeColor = System.Drawing.Color.Navy
        Me.lblPitchDegree.Location = New System.Drawing.Point(248, 256)
        Me.lblPitchDegree.Name = "lblPitchDegree"
        Me.lblPitchDegree.Size = New System.Drawing.Size(24, 32)
        Me.lblPitchDegree.TabIndex = 6
        Me.lblPitchDegree.Text = "°"
        '
        'lblPitch
        '
        Me.lblPitch.BackColor = System.Drawing.Color.Transparent
        Me.lblPitch.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPitch.ForeColor = System.Drawing.Color.Navy
        Me.lblPitch.Location = New System.Drawing.Point(136, 256)
        Me.lblPitch.Name = "lblPitch"
        Me.lblPitch.Size = New System.Drawing.Size(112, 32)
        Me.lblPitch.TabIndex = 5
        Me.lblPitch.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelPitch
        '
        Me.lblLabelPitch.BackColor = System.Drawing.Color.Transparent
        Me.lblLabelPitch.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelPitch.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelPitch.Location = New System.Drawing.Point(8, 256)
        Me.lblLabelPitch.Name = "lblLabelPitch"
        Me.lblLabelPitch.Size = New System.Drawing.Size(128, 32)
        Me.lblLabelPitch.TabIndex = 4
        Me.lblLabelPitch.Text = "Pitch:"
        '
        'AxAirPitchRoll
        '
        Me.AxAirPitchRoll.Location = New System.Drawing.Point(8, 8)
        Me.AxAirPitchRoll.Name = "AxAirPitchRoll"
        Me.AxAirPitchRoll.OcxState = CType(resources.GetObject("AxAirPitchRoll.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxAirPitchRoll.Size = New System.Drawing.Size(264, 240)
        Me.AxAirPitchRoll.TabIndex = 1
        '
        'panHeading
        '
        Me.panHeading.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panHeading.Controls.Add(Me.lblHeadingDegree)
        Me.panHeading.Controls.Add(Me.lblHeading)
        Me.panHeading.Controls.Add(Me.lblLabelHeading)
        Me.panHeading.Controls.Add(Me.AxAirHeading)
        Me.panHeading.Location = New System.Drawing.Point(8, 8)
        Me.panHeading.Name = "panHeading"
        Me.panHeading.Size = New System.Drawing.Size(280, 336)
        Me.panHeading.TabIndex = 0
        '
        'lblHeadingDegree
        '
        Me.lblHeadingDegree.BackColor = System.Drawing.Color.Transparent
        Me.lblHeadingDegree.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeadingDegree.ForeColor = System.Drawing.Color.Navy
        Me.lblHeadingDegree.Location = New System.Drawing.Point(248, 256)
        Me.lblHeadingDegree.Name = "lblHeadingDegree"
        Me.lblHeadingDegree.Size = New System.Drawing.Size(24, 32)
        Me.lblHeadingDegree.TabIndex = 3
        Me.lblHeadingDegree.Text = "°"
        '
        'lblHeading
        '
        Me.lblHeading.BackColor = System.Drawing.Color.Transparent
        Me.lblHeading.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeading.ForeColor = System.Drawing.Color.Navy
        Me.lblHeading.Location = New System.Drawing.Point(136, 256)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(112, 32)
        Me.lblHeading.TabIndex = 2
        Me.lblHeading.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelHeading
        '
        Me.lblLabelHeading.BackColor = System.Drawing.Color.Transparent
        Me.lblLabelHeading.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelHeading.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelHeading.Location = New System.Drawing.Point(8, 256)
        Me.lblLabelHeading.Name = "lblLabelHeading"
        Me.lblLabelHeading.Size = New System.Drawing.Size(128, 32)
        Me.lblLabelHeading.TabIndex = 1
        Me.lblLabelHeading.Text = "Heading:"
        '
        'AxAirHeading
        '
        Me.AxAirHeading.Location = New System.Drawing.Point(8, 8)
        Me.AxAirHeading.Name = "AxAirHeading"
        Me.AxAirHeading.OcxState = CType(resources.GetObject("AxAirHeading.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxAirHeading.Size = New System.Drawing.Size(264, 240)
        Me.AxAirHeading.TabIndex = 0
        '
        'timQuery
        '
        Me.timQuery.Interval = 200
        '
        'HelpProvider
        '
        Me.HelpProvider.HelpNamespace = ""
        '
        'panHidden
        '
        Me.panHidden.BackgroundImage = CType(resources.GetObject("panHidden.BackgroundImage"), System.Drawing.Image)
        Me.panHidden.Controls.Add(Me.lblStopModeWarning)
        Me.panHidden.Controls.Add(Me.btnClose)
        Me.panHidden.Controls.Add(Me.panPitchRoll)
        Me.panHidden.Controls.Add(Me.panHeading)
        Me.panHidden.Location = New System.Drawing.Point(0, 0)
        Me.panHidden.Name = "panHidden"
        Me.panHidden.Size = New System.Drawing.Size(584, 400)
        Me.panHidden.TabIndex = 7
        '
        'timResize
        '
        '
        'NetResize
        '
        Me.NetResize.AutoSaveLayout = True
        Me.NetResize.DPIAutoResize = False
        Me.NetResize.ParentControl = Me
        '
        'frmCompass
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(584, 401)
        Me.Controls.Add(Me.panHidden)
        Me.HelpProvider.SetHelpKeyword(Me, "AttitudeDisplay.htm")
        Me.HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmCompass"
        Me.HelpProvider.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = "16"
        Me.Text = "Attitude Display"
        Me.panPitchRoll.ResumeLayout(False)
        CType(Me.AxAirPitchRoll, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panHeading.ResumeLayout(False)
        CType(Me.AxAirHeading, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panHidden.ResumeLayout(False)
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panHeading As System.Windows.Forms.Panel
    Friend WithEvents panPitchRoll As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents timQuery As System.Windows.Forms.Timer
    Friend WithEvents AxAirHeading As AxAIRLib.AxAir
    Friend WithEvents AxAirPitchRoll As AxAIRLib.AxAir
    Friend WithEvents lblHeadingDegree As System.Windows.Forms.Label
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents lblLabelHeading As System.Windows.Forms.Label
    Friend WithEvents lblRollDegree As System.Windows.Forms.Label
    Friend WithEvents lblRoll As System.Windows.Forms.Label
    Friend WithEvents lblLabelRoll As System.Windows.Forms.Label
    Friend WithEvents lblPitchDegree As System.Windows.Forms.Label
    Friend WithEvents lblPitch As System.Windows.Forms.Label
    Friend WithEvents lblLabelPitch As System.Windows.Forms.Label
    Friend WithEvents lblStopModeWarning As System.Windows.Forms.Label
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents panHidden As System.Windows.Forms.Panel
    Friend WithEvents timResize As System.Windows.Forms.Timer
    Friend WithEvents NetResize As Softgroup.NetResize.NetResize
End Class
