<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGains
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
        Me.lblMessage = New System.Windows.Forms.Label
        Me.lblHeading = New System.Windows.Forms.Label
        Me.lblLabelXGain = New System.Windows.Forms.Label
        Me.lblXGain = New System.Windows.Forms.Label
        Me.lblYxGain = New System.Windows.Forms.Label
        Me.lblLabelYxGain = New System.Windows.Forms.Label
        Me.lblZxGain = New System.Windows.Forms.Label
        Me.lblLabelZxGain = New System.Windows.Forms.Label
        Me.lblXyGain = New System.Windows.Forms.Label
        Me.lblLabelXyGain = New System.Windows.Forms.Label
        Me.lblYGain = New System.Windows.Forms.Label
        Me.lblLabelYGain = New System.Windows.Forms.Label
        Me.lblZyGain = New System.Windows.Forms.Label
        Me.lblLabelZyGain = New System.Windows.Forms.Label
        Me.lblXzGain = New System.Windows.Forms.Label
        Me.lblLabelXzGain = New System.Windows.Forms.Label
        Me.lblYzGain = New System.Windows.Forms.Label
        Me.lblLabelYzGain = New System.Windows.Forms.Label
        Me.lblZGain = New System.Windows.Forms.Label
        Me.lblLabelZGain = New System.Windows.Forms.Label
        Me.lblQuestion = New System.Windows.Forms.Label
        Me.btnYes = New System.Windows.Forms.Button
        Me.btnNo = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblMessage
        '
        Me.lblMessage.Location = New System.Drawing.Point(16, 8)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(344, 72)
        Me.lblMessage.TabIndex = 0
        Me.lblMessage.Text = "You have chosen to use the soft iron gains listed below even though they are not " & _
            "the optimal values.  (Suspect values are shown in boldface.)"
        '
        'lblHeading
        '
        Me.lblHeading.Location = New System.Drawing.Point(16, 80)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(344, 16)
        Me.lblHeading.TabIndex = 1
        Me.lblHeading.Text = "Proposed Gain Matrix:"
        '
        'lblLabelXGain
        '
        Me.lblLabelXGain.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelXGain.Location = New System.Drawing.Point(24, 104)
        Me.lblLabelXGain.Name = "lblLabelXGain"
        Me.lblLabelXGain.Size = New System.Drawing.Size(32, 24)
        Me.lblLabelXGain.TabIndex = 2
        Me.lblLabelXGain.Text = "X:"
        '
        'lblXGain
        '
        Me.lblXGain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblXGain.Location = New System.Drawing.Point(56, 104)
        Me.lblXGain.Name = "lblXGain"
        Me.lblXGain.Size = New System.Drawing.Size(72, 24)
        Me.lblXGain.TabIndex = 3
        '
        'lblYxGain
        '
        Me.lblYxGain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblYxGain.Location = New System.Drawing.Point(56, 128)
        Me.lblYxGain.Name = "lblYxGain"
        Me.lblYxGain.Size = New System.Drawing.Size(72, 24)
        Me.lblYxGain.TabIndex = 5
        '
        'lblLabelYxGain
        '
        Me.lblLabelYxGain.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelYxGain.Location = New System.Drawing.Point(24, 128)
        Me.lblLabelYxGain.Name = "lblLabelYxGain"
        Me.lblLabelYxGain.Size = New System.Drawing.Size(32, 24)
        Me.lblLabelYxGain.TabIndex = 4
        Me.lblLabelYxGain.Text = "Yx:"
        '
        'lblZxGain
        '
        Me.lblZxGain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblZxGain.Location = New System.Drawing.Point(56, 152)
        Me.lblZxGain.Name = "lblZxGain"
        Me.lblZxGain.Size = New System.Drawing.Size(72, 24)
        Me.lblZxGain.TabIndex = 7
        '
        'lblLabelZxGain
        '
        Me.lblLabelZxGain.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelZxGain.Location = New System.Drawing.Point(24, 152)
        Me.lblLabelZxGain.Name = "lblLabelZxGain"
        Me.lblLabelZxGain.Size = New System.Drawing.Size(32, 24)
        Me.lblLabelZxGain.TabIndex = 6
        Me.lblLabelZxGain.Text = "Zx:"
        '
        'lblXyGain
        '
        Me.lblXyGain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblXyGain.Location = New System.Drawing.Point(176, 104)
        Me.lblXyGain.Name = "lblXyGain"
        Me.lblXyGain.Size = New System.Drawing.Size(72, 24)
        Me.lblXyGain.TabIndex = 9
        '
        'lblLabelXyGain
        '
        Me.lblLabelXyGain.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelXyGain.Location = New System.Drawing.Point(144, 104)
        Me.lblLabelXyGain.Name = "lblLabelXyGain"
        Me.lblLabelXyGain.Size = New System.Drawing.Size(32, 24)
        Me.lblLabelXyGain.TabIndex = 8
        Me.lblLabelXyGain.Text = "Xy:"
        '
        'lblYGain
        '
        Me.lblYGain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblYGain.Location = New System.Drawing.Point(176, 128)
        Me.lblYGain.Name = "lblYGain"
        Me.lblYGain.Size = New System.Drawing.Size(72, 24)
        Me.lblYGain.TabIndex = 11
        '
        'lblLabelYGain
        '
        Me.lblLabelYGain.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelYGain.Location = New System.Drawing.Point(144, 128)
        Me.lblLabelYGain.Name = "lblLabelYGain"
        Me.lblLabelYGain.Size = New System.Drawing.Size(32, 24)
        Me.lblLabelYGain.TabIndex = 10
        Me.lblLabelYGain.Text = "Y:"
        '
        'lblZyGain
        '
        Me.lblZyGain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblZyGain.Location = New System.Drawing.Point(176, 152)
        Me.lblZyGain.Name = "lblZyGain"
        Me.lblZyGain.Size = New System.Drawing.Size(72, 24)
        Me.lblZyGain.TabIndex = 13
        '
        'lblLabelZyGain
        '
        Me.lblLabelZyGain.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelZyGain.Location = New System.Drawing.Point(144, 152)
        Me.lblLabelZyGain.Name = "lblLabelZyGain"
        Me.lblLabelZyGain.Size = New System.Drawing.Size(32, 24)
        Me.lblLabelZyGain.TabIndex = 12
        Me.lblLabelZyGain.Text = "Zy:"
        '
        'lblXzGain
        '
        Me.lblXzGain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblXzGain.Location = New System.Drawing.Point(296, 104)
        Me.lblXzGain.Name = "lblXzGain"
        Me.lblXzGain.Size = New System.Drawing.Size(72, 24)
        Me.lblXzGain.TabIndex = 15
        '
        'lblLabelXzGain
        '
        Me.lblLabelXzGain.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelXzGain.Location = New System.Drawing.Point(264, 104)
        Me.lblLabelXzGain.Name = "lblLabelXzGain"
        Me.lblLabelXzGain.Size = New System.Drawing.Size(32, 24)
        Me.lblLabelXzGain.TabIndex = 14
        Me.lblLabelXzGain.Text = "Xz:"
        '
        'lblYzGain
        '
        Me.lblYzGain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblYzGain.Location = New System.Drawing.Point(296, 128)
        Me.lblYzGain.Name = "lblYzGain"
        Me.lblYzGain.Size = New System.Drawing.Size(72, 24)
        Me.lblYzGain.TabIndex = 17
        '
        'lblLabelYzGain
        '
        Me.lblLabelYzGain.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelYzGain.Location = New System.Drawing.Point(264, 128)
        Me.lblLabelYzGain.Name = "lblLabelYzGain"
        Me.lblLabelYzGain.Size = New System.Drawing.Size(32, 24)
        Me.lblLabelYzGain.TabIndex = 16
        Me.lblLabelYzGain.Text = "Yz:"
        '
        'lblZGain
        '
        Me.lblZGain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblZGain.Location = New System.Drawing.Point(296, 152)
        Me.lblZGain.Name = "lblZGain"
        Me.lblZGain.Size = New System.Drawing.Size(72, 24)
        Me.lblZGain.TabIndex = 19
        '
        'lblLabelZGain
        '
        Me.lblLabelZGain.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelZGain.Location = New System.Drawing.Point(264, 152)
        Me.lblLabelZGain.Name = "lblLabelZGain"
        Me.lblLabelZGain.Size = New System.Drawing.Size(32, 24)
        Me.lblLabelZGain.TabIndex = 18
        Me.lblLabelZGain.Text = "Z:"
        '
        'lblQuestion
        '
        Me.lblQuestion.Location = New System.Drawing.Point(16, 192)
        Me.lblQuestion.Name = "lblQuestion"
        Me.lblQuestion.Size = New System.Drawing.Size(344, 24)
        Me.lblQuestion.TabIndex = 20
        Me.lblQuestion.Text = "Are you sure that you want to use these gains?"
        '
        'btnYes
        '
        Me.btnYes.Location = New System.Drawing.Point(56, 216)
        Me.btnYes.Name = "btnYes"
        Me.btnYes.Size = New System.Drawing.Size(80, 32)
        Me.btnYes.TabIndex = 21
        Me.btnYes.Text = "&Yes"
        Me.btnYes.UseVisualStyleBackColor = True
        '
        'btnNo
        '
        Me.btnNo.Location = New System.Drawing.Point(152, 216)
        Me.btnNo.Name = "btnNo"
        Me.btnNo.Size = New System.Drawing.Size(80, 32)
        Me.btnNo.TabIndex = 22
        Me.btnNo.Text = "&No"
        Me.btnNo.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(248, 216)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 32)
        Me.btnCancel.TabIndex = 23
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmGains
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(382, 271)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnNo)
        Me.Controls.Add(Me.btnYes)
        Me.Controls.Add(Me.lblQuestion)
        Me.Controls.Add(Me.lblZGain)
        Me.Controls.Add(Me.lblLabelZGain)
        Me.Controls.Add(Me.lblYzGain)
        Me.Controls.Add(Me.lblLabelYzGain)
        Me.Controls.Add(Me.lblXzGain)
        Me.Controls.Add(Me.lblLabelXzGain)
        Me.Controls.Add(Me.lblZyGain)
        Me.Controls.Add(Me.lblLabelZyGain)
        Me.Controls.Add(Me.lblYGain)
        Me.Controls.Add(Me.lblLabelYGain)
        Me.Controls.Add(Me.lblXyGain)
        Me.Controls.Add(Me.lblLabelXyGain)
        Me.Controls.Add(Me.lblZxGain)
        Me.Controls.Add(Me.lblLabelZxGain)
        Me.Controls.Add(Me.lblYxGain)
        Me.Controls.Add(Me.lblLabelYxGain)
        Me.Controls.Add(Me.lblXGain)
        Me.Controls.Add(Me.lblLabelXGain)
        Me.Controls.Add(Me.lblHeading)
        Me.Controls.Add(Me.lblMessage)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGains"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Soft Iron Gains"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents lblLabelXGain As System.Windows.Forms.Label
    Friend WithEvents lblXGain As System.Windows.Forms.Label
    Friend WithEvents lblYxGain As System.Windows.Forms.Label
    Friend WithEvents lblLabelYxGain As System.Windows.Forms.Label
    Friend WithEvents lblZxGain As System.Windows.Forms.Label
    Friend WithEvents lblLabelZxGain As System.Windows.Forms.Label
    Friend WithEvents lblXyGain As System.Windows.Forms.Label
    Friend WithEvents lblLabelXyGain As System.Windows.Forms.Label
    Friend WithEvents lblYGain As System.Windows.Forms.Label
    Friend WithEvents lblLabelYGain As System.Windows.Forms.Label
    Friend WithEvents lblZyGain As System.Windows.Forms.Label
    Friend WithEvents lblLabelZyGain As System.Windows.Forms.Label
    Friend WithEvents lblXzGain As System.Windows.Forms.Label
    Friend WithEvents lblLabelXzGain As System.Windows.Forms.Label
    Friend WithEvents lblYzGain As System.Windows.Forms.Label
    Friend WithEvents lblLabelYzGain As System.Windows.Forms.Label
    Friend WithEvents lblZGain As System.Windows.Forms.Label
    Friend WithEvents lblLabelZGain As System.Windows.Forms.Label
    Friend WithEvents lblQuestion As System.Windows.Forms.Label
    Friend WithEvents btnYes As System.Windows.Forms.Button
    Friend WithEvents btnNo As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
