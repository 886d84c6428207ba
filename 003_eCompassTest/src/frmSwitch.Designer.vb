<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSwitch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSwitch))
        Me.panHidden = New System.Windows.Forms.Panel
        Me.panFrame = New System.Windows.Forms.Panel
        Me.optCalExternal = New System.Windows.Forms.RadioButton
        Me.optCalOnboard = New System.Windows.Forms.RadioButton
        Me.lblMagCalMode = New System.Windows.Forms.Label
        Me.lblMessage = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.NetResize = New Softgroup.NetResize.NetResize(Me.components)
        Me.panHidden.SuspendLayout()
        Me.panFrame.SuspendLayout()
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panHidden
        '
        Me.panHidden.BackgroundImage = CType(resources.GetObject("panHidden.BackgroundImage"), System.Drawing.Image)
        Me.panHidden.Controls.Add(Me.panFrame)
        Me.panHidden.Location = New System.Drawing.Point(0, 0)
        Me.panHidden.Name = "panHidden"
        Me.panHidden.Size = New System.Drawing.Size(464, 256)
        Me.panHidden.TabIndex = 2
        '
        'panFrame
        '
        Me.panFrame.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panFrame.Controls.Add(Me.optCalExternal)
        Me.panFrame.Controls.Add(Me.optCalOnboard)
        Me.panFrame.Controls.Add(Me.lblMagCalMode)
        Me.panFrame.Controls.Add(Me.lblMessage)
        Me.panFrame.Controls.Add(Me.btnCancel)
        Me.panFrame.Controls.Add(Me.btnApply)
        Me.panFrame.Location = New System.Drawing.Point(16, 16)
        Me.panFrame.Name = "panFrame"
        Me.panFrame.Size = New System.Drawing.Size(432, 224)
        Me.panFrame.TabIndex = 0
        '
        'optCalExternal
        '
        Me.optCalExternal.ForeColor = System.Drawing.Color.Navy
        Me.optCalExternal.Location = New System.Drawing.Point(120, 128)
        Me.optCalExternal.Name = "optCalExternal"
        Me.optCalExternal.Size = New System.Drawing.Size(232, 21)
        Me.optCalExternal.TabIndex = 11
        Me.optCalExternal.TabStop = True
        Me.optCalExternal.Text = "&External Magnetic Calibration"
        Me.optCalExternal.UseVisualStyleBackColor = True
        '
        'optCalOnboard
        '
        Me.optCalOnboard.ForeColor = System.Drawing.Color.Navy
        Me.optCalOnboard.Location = New System.Drawing.Point(120, 104)
        Me.optCalOnboard.Name = "optCalOnboard"
        Me.optCalOnboard.Size = New System.Drawing.Size(232, 24)
        Me.optCalOnboard.TabIndex = 10
        Me.optCalOnboard.TabStop = True
        Me.optCalOnboard.Text = "&Onboard Magnetic Calibration"
        Me.optCalOnboard.UseVisualStyleBackColor = True
        '
        'lblMagCalMode
        '
        Me.lblMagCalMode.ForeColor = System.Drawing.Color.Navy
        Me.lblMagCalMode.Location = New System.Drawing.Point(112, 80)
        Me.lblMagCalMode.Name = "lblMagCalMode"
        Me.lblMagCalMode.Size = New System.Drawing.Size(237, 24)
        Me.lblMagCalMode.TabIndex = 9
        Me.lblMagCalMode.Text = "Magnetic Calibration Mode"
        '
        'lblMessage
        '
        Me.lblMessage.ForeColor = System.Drawing.Color.Navy
        Me.lblMessage.Location = New System.Drawing.Point(16, 16)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(400, 64)
        Me.lblMessage.TabIndex = 8
        Me.lblMessage.Text = "message text"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(224, 168)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 32)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(120, 168)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(88, 32)
        Me.btnApply.TabIndex = 6
        Me.btnApply.Text = "&Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'NetResize
        '
        Me.NetResize.AutoSaveLayout = True
        Me.NetResize.DPIAutoResize = False
        Me.NetResize.ParentControl = Me
        '
        'frmSwitch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(462, 254)
        Me.Controls.Add(Me.panHidden)
        Me.KeyPreview = True
        Me.Name = "frmSwitch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "4194304"
        Me.Text = FORM_CAPTION
        Me.panHidden.ResumeLayout(False)
        Me.panFrame.ResumeLayout(False)
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panHidden As System.Windows.Forms.Panel
    Friend WithEvents panFrame As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents lblMagCalMode As System.Windows.Forms.Label
    Friend WithEvents optCalOnboard As System.Windows.Forms.RadioButton
    Friend WithEvents optCalExternal As System.Windows.Forms.RadioButton
    Friend WithEvents NetResize As Softgroup.NetResize.NetResize
End Class
