<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIntro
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
        Me.lblCommPort = New System.Windows.Forms.Label()
        Me.lblBaudRate = New System.Windows.Forms.Label()
        Me.cboBaudRate = New System.Windows.Forms.ComboBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.optDirect = New System.Windows.Forms.RadioButton()
        Me.optWireless = New System.Windows.Forms.RadioButton()
        Me.HelpProvider = New System.Windows.Forms.HelpProvider()
        Me.cboCommPort = New System.Windows.Forms.ComboBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblConnection = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblCommPort
        '
        Me.lblCommPort.ForeColor = System.Drawing.Color.Navy
        Me.lblCommPort.Location = New System.Drawing.Point(16, 16)
        Me.lblCommPort.Name = "lblCommPort"
        Me.lblCommPort.Size = New System.Drawing.Size(96, 24)
        Me.lblCommPort.TabIndex = 0
        Me.lblCommPort.Text = "Comm &Port:"
        '
        'lblBaudRate
        '
        Me.lblBaudRate.ForeColor = System.Drawing.Color.Navy
        Me.lblBaudRate.Location = New System.Drawing.Point(16, 48)
        Me.lblBaudRate.Name = "lblBaudRate"
        Me.lblBaudRate.Size = New System.Drawing.Size(96, 24)
        Me.lblBaudRate.TabIndex = 2
        Me.lblBaudRate.Text = "&Baud Rate:"
        '
        'cboBaudRate
        '
        Me.cboBaudRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBaudRate.FormattingEnabled = True
        Me.cboBaudRate.Location = New System.Drawing.Point(112, 48)
        Me.cboBaudRate.Name = "cboBaudRate"
        Me.cboBaudRate.Size = New System.Drawing.Size(232, 24)
        Me.cboBaudRate.TabIndex = 3
        Me.ToolTip.SetToolTip(Me.cboBaudRate, "Baud Rate at which to communicate with compass")
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(88, 128)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(88, 32)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "&OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(192, 128)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 32)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'optDirect
        '
        Me.optDirect.Location = New System.Drawing.Point(112, 80)
        Me.optDirect.Name = "optDirect"
        Me.optDirect.Size = New System.Drawing.Size(248, 24)
        Me.optDirect.TabIndex = 13
        Me.optDirect.TabStop = True
        Me.optDirect.Text = "&Direct connection"
        Me.ToolTip.SetToolTip(Me.optDirect, "Talk to compass connected directly to specified port")
        Me.optDirect.UseVisualStyleBackColor = True
        Me.optDirect.Visible = False
        '
        'optWireless
        '
        Me.optWireless.Location = New System.Drawing.Point(112, 104)
        Me.optWireless.Name = "optWireless"
        Me.optWireless.Size = New System.Drawing.Size(240, 24)
        Me.optWireless.TabIndex = 14
        Me.optWireless.TabStop = True
        Me.optWireless.Text = "&Wireless connection"
        Me.ToolTip.SetToolTip(Me.optWireless, "Talk to compass through wireless device connect to specified port")
        Me.optWireless.UseVisualStyleBackColor = True
        Me.optWireless.Visible = False
        '
        'HelpProvider
        '
        Me.HelpProvider.HelpNamespace = ""
        '
        'cboCommPort
        '
        Me.cboCommPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCommPort.FormattingEnabled = True
        Me.cboCommPort.Location = New System.Drawing.Point(112, 16)
        Me.cboCommPort.Name = "cboCommPort"
        Me.cboCommPort.Size = New System.Drawing.Size(232, 24)
        Me.cboCommPort.TabIndex = 6
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.ForeColor = System.Drawing.Color.Blue
        Me.lblStatus.Location = New System.Drawing.Point(8, 168)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(352, 24)
        Me.lblStatus.TabIndex = 12
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblConnection
        '
        Me.lblConnection.ForeColor = System.Drawing.Color.Navy
        Me.lblConnection.Location = New System.Drawing.Point(16, 80)
        Me.lblConnection.Name = "lblConnection"
        Me.lblConnection.Size = New System.Drawing.Size(96, 24)
        Me.lblConnection.TabIndex = 15
        Me.lblConnection.Text = "Co&nnection:"
        Me.lblConnection.Visible = False
        '
        'frmIntro
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(364, 211)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblConnection)
        Me.Controls.Add(Me.optWireless)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.cboCommPort)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.cboBaudRate)
        Me.Controls.Add(Me.lblBaudRate)
        Me.Controls.Add(Me.lblCommPort)
        Me.Controls.Add(Me.optDirect)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpProvider.SetHelpKeyword(Me, "Connect.htm")
        Me.HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "frmIntro"
        Me.HelpProvider.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "2"
        Me.Text = "Communication Details"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblCommPort As System.Windows.Forms.Label
    Friend WithEvents lblBaudRate As System.Windows.Forms.Label
    Friend WithEvents cboBaudRate As System.Windows.Forms.ComboBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents cboCommPort As System.Windows.Forms.ComboBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents optDirect As System.Windows.Forms.RadioButton
    Friend WithEvents optWireless As System.Windows.Forms.RadioButton
    Friend WithEvents lblConnection As System.Windows.Forms.Label
End Class
