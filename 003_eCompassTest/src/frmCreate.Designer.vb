<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCreate))
        Me.panHidden = New System.Windows.Forms.Panel
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnSend = New System.Windows.Forms.Button
        Me.TabCreate = New System.Windows.Forms.TabControl
        Me.tabStandard = New System.Windows.Forms.TabPage
        Me.lblStdPreview = New System.Windows.Forms.Label
        Me.cboStdMessage = New System.Windows.Forms.ComboBox
        Me.lblStdMessage = New System.Windows.Forms.Label
        Me.tabInteractive = New System.Windows.Forms.TabPage
        Me.lblIntChecksum = New System.Windows.Forms.Label
        Me.lblIntStar = New System.Windows.Forms.Label
        Me.txtIntData = New System.Windows.Forms.TextBox
        Me.cboIntReadWrite = New System.Windows.Forms.ComboBox
        Me.txtIntFlag = New System.Windows.Forms.TextBox
        Me.lblIntFlagSep = New System.Windows.Forms.Label
        Me.cboIntDH = New System.Windows.Forms.ComboBox
        Me.txtIntAddress = New System.Windows.Forms.TextBox
        Me.cboIntType = New System.Windows.Forms.ComboBox
        Me.lblIntCommand = New System.Windows.Forms.Label
        Me.lblIntMessage = New System.Windows.Forms.Label
        Me.tabFreeForm = New System.Windows.Forms.TabPage
        Me.lblFreeChecksum = New System.Windows.Forms.Label
        Me.lblFreeStar = New System.Windows.Forms.Label
        Me.txtFreeMessage = New System.Windows.Forms.TextBox
        Me.lblFreeMessage = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider = New System.Windows.Forms.HelpProvider
        Me.NetResize = New Softgroup.NetResize.NetResize(Me.components)
        Me.timResize = New System.Windows.Forms.Timer(Me.components)
        Me.panHidden.SuspendLayout()
        Me.TabCreate.SuspendLayout()
        Me.tabStandard.SuspendLayout()
        Me.tabInteractive.SuspendLayout()
        Me.tabFreeForm.SuspendLayout()
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panHidden
        '
        Me.panHidden.BackgroundImage = CType(resources.GetObject("panHidden.BackgroundImage"), System.Drawing.Image)
        Me.panHidden.Controls.Add(Me.btnClose)
        Me.panHidden.Controls.Add(Me.btnSend)
        Me.panHidden.Controls.Add(Me.TabCreate)
        Me.panHidden.Controls.Add(Me.lblStatus)
        Me.panHidden.Location = New System.Drawing.Point(0, 0)
        Me.panHidden.Name = "panHidden"
        Me.panHidden.Size = New System.Drawing.Size(600, 264)
        Me.panHidden.TabIndex = 0
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(504, 184)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(88, 32)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "&Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnSend
        '
        Me.btnSend.Location = New System.Drawing.Point(408, 184)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Size = New System.Drawing.Size(88, 32)
        Me.btnSend.TabIndex = 2
        Me.btnSend.Text = "&Send"
        Me.btnSend.UseVisualStyleBackColor = True
        '
        'TabCreate
        '
        Me.TabCreate.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabCreate.Controls.Add(Me.tabStandard)
        Me.TabCreate.Controls.Add(Me.tabInteractive)
        Me.TabCreate.Controls.Add(Me.tabFreeForm)
        Me.TabCreate.Location = New System.Drawing.Point(8, 8)
        Me.TabCreate.Name = "TabCreate"
        Me.TabCreate.SelectedIndex = 0
        Me.TabCreate.Size = New System.Drawing.Size(584, 168)
        Me.TabCreate.TabIndex = 1
        '
        'tabStandard
        '
        Me.tabStandard.Controls.Add(Me.lblStdPreview)
        Me.tabStandard.Controls.Add(Me.cboStdMessage)
        Me.tabStandard.Controls.Add(Me.lblStdMessage)
        Me.tabStandard.Location = New System.Drawing.Point(4, 4)
        Me.tabStandard.Name = "tabStandard"
        Me.tabStandard.Padding = New System.Windows.Forms.Padding(3)
        Me.tabStandard.Size = New System.Drawing.Size(576, 139)
        Me.tabStandard.TabIndex = 0
        Me.tabStandard.Text = "Standard NMEA"
        Me.tabStandard.UseVisualStyleBackColor = True
        '
        'lblStdPreview
        '
        Me.lblStdPreview.Location = New System.Drawing.Point(88, 56)
        Me.lblStdPreview.Name = "lblStdPreview"
        Me.lblStdPreview.Size = New System.Drawing.Size(464, 24)
        Me.lblStdPreview.TabIndex = 2
        '
        'cboStdMessage
        '
        Me.cboStdMessage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStdMessage.DropDownWidth = 464
        Me.cboStdMessage.FormattingEnabled = True
        Me.cboStdMessage.Location = New System.Drawing.Point(88, 24)
        Me.cboStdMessage.Name = "cboStdMessage"
        Me.cboStdMessage.Size = New System.Drawing.Size(480, 24)
        Me.cboStdMessage.TabIndex = 1
        '
        'lblStdMessage
        '
        Me.lblStdMessage.Location = New System.Drawing.Point(8, 24)
        Me.lblStdMessage.Name = "lblStdMessage"
        Me.lblStdMessage.Size = New System.Drawing.Size(80, 24)
        Me.lblStdMessage.TabIndex = 0
        Me.lblStdMessage.Text = "&Message:"
        '
        'tabInteractive
        '
        Me.tabInteractive.Controls.Add(Me.lblIntChecksum)
        Me.tabInteractive.Controls.Add(Me.lblIntStar)
        Me.tabInteractive.Controls.Add(Me.txtIntData)
        Me.tabInteractive.Controls.Add(Me.cboIntReadWrite)
        Me.tabInteractive.Controls.Add(Me.txtIntFlag)
        Me.tabInteractive.Controls.Add(Me.lblIntFlagSep)
        Me.tabInteractive.Controls.Add(Me.cboIntDH)
        Me.tabInteractive.Controls.Add(Me.txtIntAddress)
        Me.tabInteractive.Controls.Add(Me.cboIntType)
        Me.tabInteractive.Controls.Add(Me.lblIntCommand)
        Me.tabInteractive.Controls.Add(Me.lblIntMessage)
        Me.tabInteractive.Location = New System.Drawing.Point(4, 4)
        Me.tabInteractive.Name = "tabInteractive"
        Me.tabInteractive.Padding = New System.Windows.Forms.Padding(3)
        Me.tabInteractive.Size = New System.Drawing.Size(576, 139)
        Me.tabInteractive.TabIndex = 1
        Me.tabInteractive.Text = "Interactive Commands"
        Me.tabInteractive.UseVisualStyleBackColor = True
        '
        'lblIntChecksum
        '
        Me.lblIntChecksum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIntChecksum.Location = New System.Drawing.Point(520, 96)
        Me.lblIntChecksum.Name = "lblIntChecksum"
        Me.lblIntChecksum.Size = New System.Drawing.Size(32, 24)
        Me.lblIntChecksum.TabIndex = 11
        Me.ToolTip.SetToolTip(Me.lblIntChecksum, "Checksum (calculated automatically)")
        '
        'lblIntStar
        '
        Me.lblIntStar.Location = New System.Drawing.Point(504, 96)
        Me.lblIntStar.Name = "lblIntStar"
        Me.lblIntStar.Size = New System.Drawing.Size(16, 24)
        Me.lblIntStar.TabIndex = 10
        Me.lblIntStar.Text = "*"
        '
        'txtIntData
        '
        Me.txtIntData.Location = New System.Drawing.Point(112, 56)
        Me.txtIntData.Multiline = True
        Me.txtIntData.Name = "txtIntData"
        Me.txtIntData.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtIntData.Size = New System.Drawing.Size(384, 64)
        Me.txtIntData.TabIndex = 9
        Me.ToolTip.SetToolTip(Me.txtIntData, "Comma-separated data (Hex if not specified)")
        '
        'cboIntReadWrite
        '
        Me.cboIntReadWrite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIntReadWrite.DropDownWidth = 56
        Me.cboIntReadWrite.FormattingEnabled = True
        Me.cboIntReadWrite.Location = New System.Drawing.Point(376, 24)
        Me.cboIntReadWrite.Name = "cboIntReadWrite"
        Me.cboIntReadWrite.Size = New System.Drawing.Size(56, 24)
        Me.cboIntReadWrite.TabIndex = 8
        Me.ToolTip.SetToolTip(Me.cboIntReadWrite, "Read(?) or Write(=)")
        '
        'txtIntFlag
        '
        Me.txtIntFlag.Location = New System.Drawing.Point(344, 24)
        Me.txtIntFlag.Name = "txtIntFlag"
        Me.txtIntFlag.Size = New System.Drawing.Size(24, 22)
        Me.txtIntFlag.TabIndex = 7
        Me.ToolTip.SetToolTip(Me.txtIntFlag, "Bit Postion (0-7)")
        '
        'lblIntFlagSep
        '
        Me.lblIntFlagSep.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntFlagSep.Location = New System.Drawing.Point(328, 24)
        Me.lblIntFlagSep.Name = "lblIntFlagSep"
        Me.lblIntFlagSep.Size = New System.Drawing.Size(15, 24)
        Me.lblIntFlagSep.TabIndex = 6
        Me.lblIntFlagSep.Text = "."
        Me.lblIntFlagSep.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cboIntDH
        '
        Me.cboIntDH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIntDH.DropDownWidth = 56
        Me.cboIntDH.FormattingEnabled = True
        Me.cboIntDH.Location = New System.Drawing.Point(272, 24)
        Me.cboIntDH.Name = "cboIntDH"
        Me.cboIntDH.Size = New System.Drawing.Size(56, 24)
        Me.cboIntDH.TabIndex = 5
        Me.ToolTip.SetToolTip(Me.cboIntDH, "Decimal or Hex (Hex if blank)")
        '
        'txtIntAddress
        '
        Me.txtIntAddress.Location = New System.Drawing.Point(184, 24)
        Me.txtIntAddress.Name = "txtIntAddress"
        Me.txtIntAddress.Size = New System.Drawing.Size(80, 22)
        Me.txtIntAddress.TabIndex = 4
        Me.ToolTip.SetToolTip(Me.txtIntAddress, "Address")
        '
        'cboIntType
        '
        Me.cboIntType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIntType.DropDownWidth = 64
        Me.cboIntType.FormattingEnabled = True
        Me.cboIntType.Location = New System.Drawing.Point(112, 24)
        Me.cboIntType.Name = "cboIntType"
        Me.cboIntType.Size = New System.Drawing.Size(64, 24)
        Me.cboIntType.TabIndex = 3
        Me.ToolTip.SetToolTip(Me.cboIntType, "Data Type")
        '
        'lblIntCommand
        '
        Me.lblIntCommand.Location = New System.Drawing.Point(88, 24)
        Me.lblIntCommand.Name = "lblIntCommand"
        Me.lblIntCommand.Size = New System.Drawing.Size(24, 24)
        Me.lblIntCommand.TabIndex = 2
        Me.lblIntCommand.Text = "@"
        Me.lblIntCommand.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblIntMessage
        '
        Me.lblIntMessage.Location = New System.Drawing.Point(8, 24)
        Me.lblIntMessage.Name = "lblIntMessage"
        Me.lblIntMessage.Size = New System.Drawing.Size(80, 24)
        Me.lblIntMessage.TabIndex = 1
        Me.lblIntMessage.Text = "&Message:"
        '
        'tabFreeForm
        '
        Me.tabFreeForm.Controls.Add(Me.lblFreeChecksum)
        Me.tabFreeForm.Controls.Add(Me.lblFreeStar)
        Me.tabFreeForm.Controls.Add(Me.txtFreeMessage)
        Me.tabFreeForm.Controls.Add(Me.lblFreeMessage)
        Me.tabFreeForm.Location = New System.Drawing.Point(4, 4)
        Me.tabFreeForm.Name = "tabFreeForm"
        Me.tabFreeForm.Size = New System.Drawing.Size(576, 139)
        Me.tabFreeForm.TabIndex = 2
        Me.tabFreeForm.Text = "Free-form"
        Me.tabFreeForm.UseVisualStyleBackColor = True
        '
        'lblFreeChecksum
        '
        Me.lblFreeChecksum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFreeChecksum.Location = New System.Drawing.Point(520, 72)
        Me.lblFreeChecksum.Name = "lblFreeChecksum"
        Me.lblFreeChecksum.Size = New System.Drawing.Size(32, 24)
        Me.lblFreeChecksum.TabIndex = 5
        Me.ToolTip.SetToolTip(Me.lblFreeChecksum, "Checksum (calculated automatically)")
        '
        'lblFreeStar
        '
        Me.lblFreeStar.Location = New System.Drawing.Point(504, 72)
        Me.lblFreeStar.Name = "lblFreeStar"
        Me.lblFreeStar.Size = New System.Drawing.Size(16, 24)
        Me.lblFreeStar.TabIndex = 4
        Me.lblFreeStar.Text = "*"
        '
        'txtFreeMessage
        '
        Me.txtFreeMessage.Location = New System.Drawing.Point(88, 24)
        Me.txtFreeMessage.Multiline = True
        Me.txtFreeMessage.Name = "txtFreeMessage"
        Me.txtFreeMessage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFreeMessage.Size = New System.Drawing.Size(408, 72)
        Me.txtFreeMessage.TabIndex = 3
        Me.ToolTip.SetToolTip(Me.txtFreeMessage, "Type NMEA sentence starting with @ or # and ending with ? or =")
        '
        'lblFreeMessage
        '
        Me.lblFreeMessage.Location = New System.Drawing.Point(8, 24)
        Me.lblFreeMessage.Name = "lblFreeMessage"
        Me.lblFreeMessage.Size = New System.Drawing.Size(80, 24)
        Me.lblFreeMessage.TabIndex = 2
        Me.lblFreeMessage.Text = "&Message:"
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(0, 240)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(600, 24)
        Me.lblStatus.TabIndex = 0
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
        'frmCreate
        '
        Me.AcceptButton = Me.btnSend
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(600, 263)
        Me.Controls.Add(Me.panHidden)
        Me.DoubleBuffered = True
        Me.HelpProvider.SetHelpKeyword(Me, "CreateMessage.htm")
        Me.HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCreate"
        Me.HelpProvider.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = "2097152"
        Me.Text = "Create NMEA Message"
        Me.panHidden.ResumeLayout(False)
        Me.TabCreate.ResumeLayout(False)
        Me.tabStandard.ResumeLayout(False)
        Me.tabInteractive.ResumeLayout(False)
        Me.tabInteractive.PerformLayout()
        Me.tabFreeForm.ResumeLayout(False)
        Me.tabFreeForm.PerformLayout()
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panHidden As System.Windows.Forms.Panel
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents TabCreate As System.Windows.Forms.TabControl
    Friend WithEvents tabStandard As System.Windows.Forms.TabPage
    Friend WithEvents tabInteractive As System.Windows.Forms.TabPage
    Friend WithEvents tabFreeForm As System.Windows.Forms.TabPage
    Friend WithEvents lblStdMessage As System.Windows.Forms.Label
    Friend WithEvents lblStdPreview As System.Windows.Forms.Label
    Friend WithEvents cboStdMessage As System.Windows.Forms.ComboBox
    Friend WithEvents lblIntMessage As System.Windows.Forms.Label
    Friend WithEvents lblIntCommand As System.Windows.Forms.Label
    Friend WithEvents cboIntType As System.Windows.Forms.ComboBox
    Friend WithEvents txtIntAddress As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents NetResize As Softgroup.NetResize.NetResize
    Friend WithEvents timResize As System.Windows.Forms.Timer
    Friend WithEvents cboIntDH As System.Windows.Forms.ComboBox
    Friend WithEvents lblIntFlagSep As System.Windows.Forms.Label
    Friend WithEvents cboIntReadWrite As System.Windows.Forms.ComboBox
    Friend WithEvents txtIntFlag As System.Windows.Forms.TextBox
    Friend WithEvents lblIntStar As System.Windows.Forms.Label
    Friend WithEvents txtIntData As System.Windows.Forms.TextBox
    Friend WithEvents lblIntChecksum As System.Windows.Forms.Label
    Friend WithEvents lblFreeMessage As System.Windows.Forms.Label
    Friend WithEvents txtFreeMessage As System.Windows.Forms.TextBox
    Friend WithEvents lblFreeChecksum As System.Windows.Forms.Label
    Friend WithEvents lblFreeStar As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSend As System.Windows.Forms.Button

End Class
