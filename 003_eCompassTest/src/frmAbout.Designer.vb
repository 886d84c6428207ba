<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial NotInheritable Class frmAbout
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAbout))
        Me.picIcon = New System.Windows.Forms.PictureBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.lblProductName = New System.Windows.Forms.Label
        Me.lblLabelVersion = New System.Windows.Forms.Label
        Me.lblCopyright = New System.Windows.Forms.Label
        Me.lblLabelCompassID = New System.Windows.Forms.Label
        Me.lblCompassID = New System.Windows.Forms.Label
        Me.lblDLLVersion = New System.Windows.Forms.Label
        Me.lblLabelDLLVersion = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.HelpProvider = New System.Windows.Forms.HelpProvider
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picIcon
        '
        Me.picIcon.BackColor = System.Drawing.Color.Transparent
        Me.picIcon.Image = CType(resources.GetObject("picIcon.Image"), System.Drawing.Image)
        Me.picIcon.Location = New System.Drawing.Point(8, 8)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(32, 32)
        Me.picIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picIcon.TabIndex = 0
        Me.picIcon.TabStop = False
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(360, 224)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 32)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lblProductName
        '
        Me.lblProductName.BackColor = System.Drawing.Color.Transparent
        Me.lblProductName.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductName.ForeColor = System.Drawing.Color.Black
        Me.lblProductName.Location = New System.Drawing.Point(56, 8)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.Size = New System.Drawing.Size(400, 32)
        Me.lblProductName.TabIndex = 2
        Me.lblProductName.Text = "ProductName"
        '
        'lblLabelVersion
        '
        Me.lblLabelVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblLabelVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelVersion.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelVersion.Location = New System.Drawing.Point(56, 48)
        Me.lblLabelVersion.Name = "lblLabelVersion"
        Me.lblLabelVersion.Size = New System.Drawing.Size(64, 24)
        Me.lblLabelVersion.TabIndex = 3
        Me.lblLabelVersion.Text = "Version:"
        '
        'lblCopyright
        '
        Me.lblCopyright.BackColor = System.Drawing.Color.Transparent
        Me.lblCopyright.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyright.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCopyright.Location = New System.Drawing.Point(56, 72)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(400, 24)
        Me.lblCopyright.TabIndex = 4
        Me.lblCopyright.Text = "Copyright"
        '
        'lblLabelCompassID
        '
        Me.lblLabelCompassID.BackColor = System.Drawing.Color.Transparent
        Me.lblLabelCompassID.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelCompassID.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelCompassID.Location = New System.Drawing.Point(56, 144)
        Me.lblLabelCompassID.Name = "lblLabelCompassID"
        Me.lblLabelCompassID.Size = New System.Drawing.Size(88, 24)
        Me.lblLabelCompassID.TabIndex = 5
        Me.lblLabelCompassID.Text = "Compass ID:"
        '
        'lblCompassID
        '
        Me.lblCompassID.BackColor = System.Drawing.Color.Transparent
        Me.lblCompassID.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompassID.Location = New System.Drawing.Point(56, 168)
        Me.lblCompassID.Name = "lblCompassID"
        Me.lblCompassID.Size = New System.Drawing.Size(400, 32)
        Me.lblCompassID.TabIndex = 6
        '
        'lblDLLVersion
        '
        Me.lblDLLVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblDLLVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDLLVersion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDLLVersion.Location = New System.Drawing.Point(152, 96)
        Me.lblDLLVersion.Name = "lblDLLVersion"
        Me.lblDLLVersion.Size = New System.Drawing.Size(120, 24)
        Me.lblDLLVersion.TabIndex = 8
        '
        'lblLabelDLLVersion
        '
        Me.lblLabelDLLVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblLabelDLLVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelDLLVersion.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelDLLVersion.Location = New System.Drawing.Point(56, 96)
        Me.lblLabelDLLVersion.Name = "lblLabelDLLVersion"
        Me.lblLabelDLLVersion.Size = New System.Drawing.Size(96, 24)
        Me.lblLabelDLLVersion.TabIndex = 7
        Me.lblLabelDLLVersion.Text = "DLL Version:"
        '
        'lblVersion
        '
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVersion.Location = New System.Drawing.Point(120, 48)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(80, 24)
        Me.lblVersion.TabIndex = 9
        '
        'HelpProvider
        '
        Me.HelpProvider.HelpNamespace = ""
        '
        'frmAbout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(467, 265)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblDLLVersion)
        Me.Controls.Add(Me.lblLabelDLLVersion)
        Me.Controls.Add(Me.lblCompassID)
        Me.Controls.Add(Me.lblLabelCompassID)
        Me.Controls.Add(Me.lblCopyright)
        Me.Controls.Add(Me.lblLabelVersion)
        Me.Controls.Add(Me.lblProductName)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.picIcon)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpProvider.SetHelpKeyword(Me, "Description.htm")
        Me.HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.Padding = New System.Windows.Forms.Padding(12, 11, 12, 11)
        Me.HelpProvider.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmAbout"
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblProductName As System.Windows.Forms.Label
    Friend WithEvents lblLabelVersion As System.Windows.Forms.Label
    Friend WithEvents lblCopyright As System.Windows.Forms.Label
    Friend WithEvents lblLabelCompassID As System.Windows.Forms.Label
    Friend WithEvents lblCompassID As System.Windows.Forms.Label
    Friend WithEvents lblDLLVersion As System.Windows.Forms.Label
    Friend WithEvents lblLabelDLLVersion As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider

End Class
