<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExtendedProperties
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExtendedProperties))
        Me.panFrame = New System.Windows.Forms.Panel()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.lblMax = New System.Windows.Forms.Label()
        Me.lblLabelMax = New System.Windows.Forms.Label()
        Me.lblMin = New System.Windows.Forms.Label()
        Me.lblLabelMin = New System.Windows.Forms.Label()
        Me.lblLabelDescription = New System.Windows.Forms.Label()
        Me.txtValue = New System.Windows.Forms.TextBox()
        Me.lblValue = New System.Windows.Forms.Label()
        Me.cboProperty = New System.Windows.Forms.ComboBox()
        Me.lblProperty = New System.Windows.Forms.Label()
        Me.optCategory5 = New System.Windows.Forms.RadioButton()
        Me.optCategory3 = New System.Windows.Forms.RadioButton()
        Me.optCategory1 = New System.Windows.Forms.RadioButton()
        Me.optCategory4 = New System.Windows.Forms.RadioButton()
        Me.optCategory2 = New System.Windows.Forms.RadioButton()
        Me.optCategory0 = New System.Windows.Forms.RadioButton()
        Me.lblCategory = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider = New System.Windows.Forms.HelpProvider()
        Me.timResize = New System.Windows.Forms.Timer(Me.components)
        Me.panHidden = New System.Windows.Forms.Panel()
        Me.NetResize = New Softgroup.NetResize.NetResize(Me.components)
        Me.panFrame.SuspendLayout()
        Me.panHidden.SuspendLayout()
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panFrame
        '
        Me.panFrame.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panFrame.Controls.Add(Me.lblDescription)
        Me.panFrame.Controls.Add(Me.lblMax)
        Me.panFrame.Controls.Add(Me.lblLabelMax)
        Me.panFrame.Controls.Add(Me.lblMin)
        Me.panFrame.Controls.Add(Me.lblLabelMin)
        Me.panFrame.Controls.Add(Me.lblLabelDescription)
        Me.panFrame.Controls.Add(Me.txtValue)
        Me.panFrame.Controls.Add(Me.lblValue)
        Me.panFrame.Controls.Add(Me.cboProperty)
        Me.panFrame.Controls.Add(Me.lblProperty)
        Me.panFrame.Controls.Add(Me.optCategory5)
        Me.panFrame.Controls.Add(Me.optCategory3)
        Me.panFrame.Controls.Add(Me.optCategory1)
        Me.panFrame.Controls.Add(Me.optCategory4)
        Me.panFrame.Controls.Add(Me.optCategory2)
        Me.panFrame.Controls.Add(Me.optCategory0)
        Me.panFrame.Controls.Add(Me.lblCategory)
        Me.panFrame.Location = New System.Drawing.Point(16, 16)
        Me.panFrame.Name = "panFrame"
        Me.panFrame.Size = New System.Drawing.Size(512, 264)
        Me.panFrame.TabIndex = 0
        '
        'lblDescription
        '
        Me.lblDescription.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDescription.Location = New System.Drawing.Point(96, 152)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(400, 96)
        Me.lblDescription.TabIndex = 16
        Me.ToolTip.SetToolTip(Me.lblDescription, "Details about the selected setting")
        '
        'lblMax
        '
        Me.lblMax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMax.Location = New System.Drawing.Point(416, 120)
        Me.lblMax.Name = "lblMax"
        Me.lblMax.Size = New System.Drawing.Size(80, 24)
        Me.lblMax.TabIndex = 15
        Me.ToolTip.SetToolTip(Me.lblMax, "Maximum value allowed for this setting")
        '
        'lblLabelMax
        '
        Me.lblLabelMax.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelMax.Location = New System.Drawing.Point(304, 120)
        Me.lblLabelMax.Name = "lblLabelMax"
        Me.lblLabelMax.Size = New System.Drawing.Size(112, 24)
        Me.lblLabelMax.TabIndex = 14
        Me.lblLabelMax.Text = "Maximum Value:"
        '
        'lblMin
        '
        Me.lblMin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMin.Location = New System.Drawing.Point(416, 88)
        Me.lblMin.Name = "lblMin"
        Me.lblMin.Size = New System.Drawing.Size(80, 24)
        Me.lblMin.TabIndex = 13
        Me.ToolTip.SetToolTip(Me.lblMin, "Minimum value allowed for this setting")
        '
        'lblLabelMin
        '
        Me.lblLabelMin.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelMin.Location = New System.Drawing.Point(304, 88)
        Me.lblLabelMin.Name = "lblLabelMin"
        Me.lblLabelMin.Size = New System.Drawing.Size(112, 24)
        Me.lblLabelMin.TabIndex = 12
        Me.lblLabelMin.Text = "Minimum Value:"
        '
        'lblLabelDescription
        '
        Me.lblLabelDescription.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelDescription.Location = New System.Drawing.Point(8, 152)
        Me.lblLabelDescription.Name = "lblLabelDescription"
        Me.lblLabelDescription.Size = New System.Drawing.Size(88, 24)
        Me.lblLabelDescription.TabIndex = 11
        Me.lblLabelDescription.Text = "Description:"
        '
        'txtValue
        '
        Me.txtValue.Location = New System.Drawing.Point(96, 120)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(192, 22)
        Me.txtValue.TabIndex = 10
        Me.ToolTip.SetToolTip(Me.txtValue, "Enter new value and click Apply to modify the setting")
        '
        'lblValue
        '
        Me.lblValue.ForeColor = System.Drawing.Color.Navy
        Me.lblValue.Location = New System.Drawing.Point(8, 120)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(88, 24)
        Me.lblValue.TabIndex = 9
        Me.lblValue.Text = "Value:"
        '
        'cboProperty
        '
        Me.cboProperty.FormattingEnabled = True
        Me.cboProperty.Location = New System.Drawing.Point(96, 88)
        Me.cboProperty.Name = "cboProperty"
        Me.cboProperty.Size = New System.Drawing.Size(192, 24)
        Me.cboProperty.Sorted = True
        Me.cboProperty.TabIndex = 8
        Me.ToolTip.SetToolTip(Me.cboProperty, "Select a setting to see the current value")
        '
        'lblProperty
        '
        Me.lblProperty.ForeColor = System.Drawing.Color.Navy
        Me.lblProperty.Location = New System.Drawing.Point(8, 88)
        Me.lblProperty.Name = "lblProperty"
        Me.lblProperty.Size = New System.Drawing.Size(88, 24)
        Me.lblProperty.TabIndex = 7
        Me.lblProperty.Text = "Setting:"
        '
        'optCategory5
        '
        Me.optCategory5.Enabled = False
        Me.optCategory5.ForeColor = System.Drawing.Color.Navy
        Me.optCategory5.Location = New System.Drawing.Point(304, 56)
        Me.optCategory5.Name = "optCategory5"
        Me.optCategory5.Size = New System.Drawing.Size(192, 24)
        Me.optCategory5.TabIndex = 6
        Me.optCategory5.Text = "Category5"
        Me.optCategory5.UseVisualStyleBackColor = True
        Me.optCategory5.Visible = False
        '
        'optCategory3
        '
        Me.optCategory3.Enabled = False
        Me.optCategory3.ForeColor = System.Drawing.Color.Navy
        Me.optCategory3.Location = New System.Drawing.Point(304, 32)
        Me.optCategory3.Name = "optCategory3"
        Me.optCategory3.Size = New System.Drawing.Size(192, 24)
        Me.optCategory3.TabIndex = 4
        Me.optCategory3.Text = "Category3"
        Me.optCategory3.UseVisualStyleBackColor = True
        Me.optCategory3.Visible = False
        '
        'optCategory1
        '
        Me.optCategory1.Enabled = False
        Me.optCategory1.ForeColor = System.Drawing.Color.Navy
        Me.optCategory1.Location = New System.Drawing.Point(304, 8)
        Me.optCategory1.Name = "optCategory1"
        Me.optCategory1.Size = New System.Drawing.Size(192, 24)
        Me.optCategory1.TabIndex = 2
        Me.optCategory1.Text = "Category1"
        Me.optCategory1.UseVisualStyleBackColor = True
        Me.optCategory1.Visible = False
        '
        'optCategory4
        '
        Me.optCategory4.Enabled = False
        Me.optCategory4.ForeColor = System.Drawing.Color.Navy
        Me.optCategory4.Location = New System.Drawing.Point(96, 56)
        Me.optCategory4.Name = "optCategory4"
        Me.optCategory4.Size = New System.Drawing.Size(192, 24)
        Me.optCategory4.TabIndex = 5
        Me.optCategory4.Text = "Category4"
        Me.optCategory4.UseVisualStyleBackColor = True
        Me.optCategory4.Visible = False
        '
        'optCategory2
        '
        Me.optCategory2.Enabled = False
        Me.optCategory2.ForeColor = System.Drawing.Color.Navy
        Me.optCategory2.Location = New System.Drawing.Point(96, 32)
        Me.optCategory2.Name = "optCategory2"
        Me.optCategory2.Size = New System.Drawing.Size(192, 24)
        Me.optCategory2.TabIndex = 3
        Me.optCategory2.Text = "Category2"
        Me.optCategory2.UseVisualStyleBackColor = True
        Me.optCategory2.Visible = False
        '
        'optCategory0
        '
        Me.optCategory0.Enabled = False
        Me.optCategory0.ForeColor = System.Drawing.Color.Navy
        Me.optCategory0.Location = New System.Drawing.Point(96, 8)
        Me.optCategory0.Name = "optCategory0"
        Me.optCategory0.Size = New System.Drawing.Size(192, 24)
        Me.optCategory0.TabIndex = 1
        Me.optCategory0.Text = "Category0"
        Me.optCategory0.UseVisualStyleBackColor = True
        Me.optCategory0.Visible = False
        '
        'lblCategory
        '
        Me.lblCategory.ForeColor = System.Drawing.Color.Navy
        Me.lblCategory.Location = New System.Drawing.Point(8, 8)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.Size = New System.Drawing.Size(88, 24)
        Me.lblCategory.TabIndex = 0
        Me.lblCategory.Text = "Category:"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(441, 289)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(88, 32)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "&Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Enabled = False
        Me.btnApply.Location = New System.Drawing.Point(345, 289)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(88, 32)
        Me.btnApply.TabIndex = 6
        Me.btnApply.Text = "&Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'HelpProvider
        '
        Me.HelpProvider.HelpNamespace = ""
        '
        'panHidden
        '
        Me.panHidden.BackgroundImage = CType(resources.GetObject("panHidden.BackgroundImage"), System.Drawing.Image)
        Me.panHidden.Controls.Add(Me.btnClose)
        Me.panHidden.Controls.Add(Me.btnApply)
        Me.panHidden.Controls.Add(Me.panFrame)
        Me.panHidden.Location = New System.Drawing.Point(0, 0)
        Me.panHidden.Name = "panHidden"
        Me.panHidden.Size = New System.Drawing.Size(544, 344)
        Me.panHidden.TabIndex = 8
        '
        'NetResize
        '
        Me.NetResize.AutoSaveLayout = True
        Me.NetResize.DPIAutoResize = False
        Me.NetResize.ParentControl = Me
        '
        'frmExtendedProperties
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(544, 343)
        Me.Controls.Add(Me.panHidden)
        Me.DoubleBuffered = True
        Me.HelpProvider.SetHelpKeyword(Me, "ExtendedSettings.htm")
        Me.HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "frmExtendedProperties"
        Me.HelpProvider.SetShowHelp(Me, True)
        Me.Tag = "131072"
        Me.Text = "Modify Extended Settings"
        Me.panFrame.ResumeLayout(False)
        Me.panFrame.PerformLayout()
        Me.panHidden.ResumeLayout(False)
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panFrame As System.Windows.Forms.Panel
    Friend WithEvents lblCategory As System.Windows.Forms.Label
    Friend WithEvents optCategory5 As System.Windows.Forms.RadioButton
    Friend WithEvents optCategory3 As System.Windows.Forms.RadioButton
    Friend WithEvents optCategory1 As System.Windows.Forms.RadioButton
    Friend WithEvents optCategory4 As System.Windows.Forms.RadioButton
    Friend WithEvents optCategory2 As System.Windows.Forms.RadioButton
    Friend WithEvents optCategory0 As System.Windows.Forms.RadioButton
    Friend WithEvents cboProperty As System.Windows.Forms.ComboBox
    Friend WithEvents lblProperty As System.Windows.Forms.Label
    Friend WithEvents lblValue As System.Windows.Forms.Label
    Friend WithEvents lblLabelDescription As System.Windows.Forms.Label
    Friend WithEvents txtValue As System.Windows.Forms.TextBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents lblMax As System.Windows.Forms.Label
    Friend WithEvents lblLabelMax As System.Windows.Forms.Label
    Friend WithEvents lblMin As System.Windows.Forms.Label
    Friend WithEvents lblLabelMin As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents panHidden As System.Windows.Forms.Panel
    Friend WithEvents timResize As System.Windows.Forms.Timer
    Friend WithEvents NetResize As Softgroup.NetResize.NetResize

End Class
