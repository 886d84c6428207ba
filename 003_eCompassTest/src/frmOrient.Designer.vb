<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmOrient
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOrient))
        Me.panHidden = New System.Windows.Forms.Panel
        Me.lblWarning = New System.Windows.Forms.Label
        Me.panPosition = New System.Windows.Forms.Panel
        Me.picNormal = New System.Windows.Forms.PictureBox
        Me.picUpsideDown = New System.Windows.Forms.PictureBox
        Me.picSide = New System.Windows.Forms.PictureBox
        Me.picVert = New System.Windows.Forms.PictureBox
        Me.lblPosition = New System.Windows.Forms.Label
        Me.lblLabelPosition = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.panFrame = New System.Windows.Forms.Panel
        Me.picArrow = New System.Windows.Forms.PictureBox
        Me.optBottom = New System.Windows.Forms.RadioButton
        Me.optTop = New System.Windows.Forms.RadioButton
        Me.lblMessage = New System.Windows.Forms.Label
        Me.optLeftSide = New System.Windows.Forms.RadioButton
        Me.optRightSide = New System.Windows.Forms.RadioButton
        Me.optConnectorEnd = New System.Windows.Forms.RadioButton
        Me.optNonConnectorEnd = New System.Windows.Forms.RadioButton
        Me.picCompass = New System.Windows.Forms.PictureBox
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider = New System.Windows.Forms.HelpProvider
        Me.NetResize = New Softgroup.NetResize.NetResize(Me.components)
        Me.timResize = New System.Windows.Forms.Timer(Me.components)
        Me.timQuery = New System.Windows.Forms.Timer(Me.components)
        Me.panHidden.SuspendLayout()
        Me.panPosition.SuspendLayout()
        CType(Me.picNormal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picUpsideDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSide, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picVert, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panFrame.SuspendLayout()
        CType(Me.picArrow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCompass, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panHidden
        '
        Me.panHidden.BackgroundImage = CType(resources.GetObject("panHidden.BackgroundImage"), System.Drawing.Image)
        Me.panHidden.Controls.Add(Me.lblWarning)
        Me.panHidden.Controls.Add(Me.panPosition)
        Me.panHidden.Controls.Add(Me.btnCancel)
        Me.panHidden.Controls.Add(Me.btnOK)
        Me.panHidden.Controls.Add(Me.panFrame)
        Me.panHidden.Location = New System.Drawing.Point(0, 0)
        Me.panHidden.Name = "panHidden"
        Me.panHidden.Size = New System.Drawing.Size(544, 560)
        Me.panHidden.TabIndex = 3
        '
        'lblWarning
        '
        Me.lblWarning.BackColor = System.Drawing.Color.Transparent
        Me.lblWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarning.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblWarning.Location = New System.Drawing.Point(16, 496)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(312, 48)
        Me.lblWarning.TabIndex = 11
        Me.lblWarning.Text = "FRONT designation is invalid for current position of compass"
        Me.lblWarning.Visible = False
        '
        'panPosition
        '
        Me.panPosition.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panPosition.Controls.Add(Me.picNormal)
        Me.panPosition.Controls.Add(Me.picUpsideDown)
        Me.panPosition.Controls.Add(Me.picSide)
        Me.panPosition.Controls.Add(Me.picVert)
        Me.panPosition.Controls.Add(Me.lblPosition)
        Me.panPosition.Controls.Add(Me.lblLabelPosition)
        Me.panPosition.Location = New System.Drawing.Point(16, 16)
        Me.panPosition.Name = "panPosition"
        Me.panPosition.Size = New System.Drawing.Size(512, 248)
        Me.panPosition.TabIndex = 10
        '
        'picNormal
        '
        Me.picNormal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.picNormal.Image = CType(resources.GetObject("picNormal.Image"), System.Drawing.Image)
        Me.picNormal.Location = New System.Drawing.Point(168, 120)
        Me.picNormal.Name = "picNormal"
        Me.picNormal.Size = New System.Drawing.Size(188, 30)
        Me.picNormal.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picNormal.TabIndex = 11
        Me.picNormal.TabStop = False
        Me.picNormal.Visible = False
        '
        'picUpsideDown
        '
        Me.picUpsideDown.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.picUpsideDown.Image = CType(resources.GetObject("picUpsideDown.Image"), System.Drawing.Image)
        Me.picUpsideDown.Location = New System.Drawing.Point(168, 120)
        Me.picUpsideDown.Name = "picUpsideDown"
        Me.picUpsideDown.Size = New System.Drawing.Size(188, 30)
        Me.picUpsideDown.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picUpsideDown.TabIndex = 14
        Me.picUpsideDown.TabStop = False
        Me.picUpsideDown.Visible = False
        '
        'picSide
        '
        Me.picSide.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.picSide.Image = CType(resources.GetObject("picSide.Image"), System.Drawing.Image)
        Me.picSide.Location = New System.Drawing.Point(168, 88)
        Me.picSide.Name = "picSide"
        Me.picSide.Size = New System.Drawing.Size(186, 90)
        Me.picSide.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picSide.TabIndex = 12
        Me.picSide.TabStop = False
        Me.picSide.Visible = False
        '
        'picVert
        '
        Me.picVert.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.picVert.Image = CType(resources.GetObject("picVert.Image"), System.Drawing.Image)
        Me.picVert.Location = New System.Drawing.Point(216, 48)
        Me.picVert.Name = "picVert"
        Me.picVert.Size = New System.Drawing.Size(90, 186)
        Me.picVert.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picVert.TabIndex = 13
        Me.picVert.TabStop = False
        Me.picVert.Visible = False
        '
        'lblPosition
        '
        Me.lblPosition.ForeColor = System.Drawing.Color.Navy
        Me.lblPosition.Location = New System.Drawing.Point(208, 8)
        Me.lblPosition.Name = "lblPosition"
        Me.lblPosition.Size = New System.Drawing.Size(288, 24)
        Me.lblPosition.TabIndex = 10
        Me.lblPosition.Tag = ""
        '
        'lblLabelPosition
        '
        Me.lblLabelPosition.ForeColor = System.Drawing.Color.Black
        Me.lblLabelPosition.Location = New System.Drawing.Point(8, 8)
        Me.lblLabelPosition.Name = "lblLabelPosition"
        Me.lblLabelPosition.Size = New System.Drawing.Size(200, 24)
        Me.lblLabelPosition.TabIndex = 8
        Me.lblLabelPosition.Tag = ""
        Me.lblLabelPosition.Text = "Current position of compass:"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(440, 504)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 32)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "&Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Enabled = False
        Me.btnOK.Location = New System.Drawing.Point(344, 504)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(88, 32)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "&OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'panFrame
        '
        Me.panFrame.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panFrame.Controls.Add(Me.picArrow)
        Me.panFrame.Controls.Add(Me.optBottom)
        Me.panFrame.Controls.Add(Me.optTop)
        Me.panFrame.Controls.Add(Me.lblMessage)
        Me.panFrame.Controls.Add(Me.optLeftSide)
        Me.panFrame.Controls.Add(Me.optRightSide)
        Me.panFrame.Controls.Add(Me.optConnectorEnd)
        Me.panFrame.Controls.Add(Me.optNonConnectorEnd)
        Me.panFrame.Controls.Add(Me.picCompass)
        Me.panFrame.Location = New System.Drawing.Point(16, 280)
        Me.panFrame.Name = "panFrame"
        Me.panFrame.Size = New System.Drawing.Size(512, 208)
        Me.panFrame.TabIndex = 0
        '
        'picArrow
        '
        Me.picArrow.Image = CType(resources.GetObject("picArrow.Image"), System.Drawing.Image)
        Me.picArrow.Location = New System.Drawing.Point(296, 144)
        Me.picArrow.Name = "picArrow"
        Me.picArrow.Size = New System.Drawing.Size(64, 40)
        Me.picArrow.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picArrow.TabIndex = 16
        Me.picArrow.TabStop = False
        '
        'optBottom
        '
        Me.optBottom.AutoSize = True
        Me.optBottom.ForeColor = System.Drawing.Color.Navy
        Me.optBottom.Location = New System.Drawing.Point(360, 176)
        Me.optBottom.Name = "optBottom"
        Me.optBottom.Size = New System.Drawing.Size(137, 21)
        Me.optBottom.TabIndex = 15
        Me.optBottom.TabStop = True
        Me.optBottom.Text = "Underneath Base"
        Me.ToolTip.SetToolTip(Me.optBottom, "Bottom of the base is the FRONT of the compass")
        Me.optBottom.UseVisualStyleBackColor = True
        '
        'optTop
        '
        Me.optTop.AutoSize = True
        Me.optTop.BackColor = System.Drawing.Color.Silver
        Me.optTop.ForeColor = System.Drawing.Color.Navy
        Me.optTop.Location = New System.Drawing.Point(208, 80)
        Me.optTop.Name = "optTop"
        Me.optTop.Size = New System.Drawing.Size(90, 21)
        Me.optTop.TabIndex = 14
        Me.optTop.TabStop = True
        Me.optTop.Text = "Top of Lid"
        Me.ToolTip.SetToolTip(Me.optTop, "Top of the lid is the FRONT of the compass")
        Me.optTop.UseVisualStyleBackColor = False
        '
        'lblMessage
        '
        Me.lblMessage.ForeColor = System.Drawing.Color.Black
        Me.lblMessage.Location = New System.Drawing.Point(8, 8)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(496, 24)
        Me.lblMessage.TabIndex = 8
        Me.lblMessage.Tag = ""
        Me.lblMessage.Text = "Verify the FRONT side of the compass"
        '
        'optLeftSide
        '
        Me.optLeftSide.AutoSize = True
        Me.optLeftSide.BackColor = System.Drawing.SystemColors.Control
        Me.optLeftSide.ForeColor = System.Drawing.Color.Navy
        Me.optLeftSide.Location = New System.Drawing.Point(240, 144)
        Me.optLeftSide.Name = "optLeftSide"
        Me.optLeftSide.Size = New System.Drawing.Size(54, 21)
        Me.optLeftSide.TabIndex = 13
        Me.optLeftSide.TabStop = True
        Me.optLeftSide.Text = "Side"
        Me.ToolTip.SetToolTip(Me.optLeftSide, "Side to the right (looking at Compass from connector end) is the FRONT of the com" & _
                "pass")
        Me.optLeftSide.UseVisualStyleBackColor = False
        '
        'optRightSide
        '
        Me.optRightSide.AutoSize = True
        Me.optRightSide.ForeColor = System.Drawing.Color.Navy
        Me.optRightSide.Location = New System.Drawing.Point(240, 32)
        Me.optRightSide.Name = "optRightSide"
        Me.optRightSide.Size = New System.Drawing.Size(54, 21)
        Me.optRightSide.TabIndex = 12
        Me.optRightSide.TabStop = True
        Me.optRightSide.Text = "Side"
        Me.ToolTip.SetToolTip(Me.optRightSide, "Side to the left (looking at Compass from connector end) is the FRONT of the comp" & _
                "ass")
        Me.optRightSide.UseVisualStyleBackColor = True
        '
        'optConnectorEnd
        '
        Me.optConnectorEnd.AutoSize = True
        Me.optConnectorEnd.ForeColor = System.Drawing.Color.Navy
        Me.optConnectorEnd.Location = New System.Drawing.Point(360, 88)
        Me.optConnectorEnd.Name = "optConnectorEnd"
        Me.optConnectorEnd.Size = New System.Drawing.Size(120, 21)
        Me.optConnectorEnd.TabIndex = 11
        Me.optConnectorEnd.TabStop = True
        Me.optConnectorEnd.Text = "Connector End"
        Me.ToolTip.SetToolTip(Me.optConnectorEnd, "Connector end is the FRONT of the compass")
        Me.optConnectorEnd.UseVisualStyleBackColor = True
        '
        'optNonConnectorEnd
        '
        Me.optNonConnectorEnd.AutoSize = True
        Me.optNonConnectorEnd.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.optNonConnectorEnd.ForeColor = System.Drawing.Color.Navy
        Me.optNonConnectorEnd.Location = New System.Drawing.Point(16, 88)
        Me.optNonConnectorEnd.Name = "optNonConnectorEnd"
        Me.optNonConnectorEnd.Size = New System.Drawing.Size(149, 21)
        Me.optNonConnectorEnd.TabIndex = 10
        Me.optNonConnectorEnd.TabStop = True
        Me.optNonConnectorEnd.Text = "Non-connector End"
        Me.ToolTip.SetToolTip(Me.optNonConnectorEnd, "End opposite connector is the FRONT of the compass")
        Me.optNonConnectorEnd.UseVisualStyleBackColor = True
        '
        'picCompass
        '
        Me.picCompass.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.picCompass.Image = CType(resources.GetObject("picCompass.Image"), System.Drawing.Image)
        Me.picCompass.Location = New System.Drawing.Point(168, 48)
        Me.picCompass.Name = "picCompass"
        Me.picCompass.Size = New System.Drawing.Size(188, 98)
        Me.picCompass.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picCompass.TabIndex = 9
        Me.picCompass.TabStop = False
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
        'timResize
        '
        '
        'timQuery
        '
        Me.timQuery.Interval = 200
        '
        'frmOrient
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(542, 553)
        Me.Controls.Add(Me.panHidden)
        Me.DoubleBuffered = True
        Me.KeyPreview = True
        Me.Name = "frmOrient"
        Me.HelpProvider.SetShowHelp(Me, True)
        Me.Tag = "8388608"
        Me.Text = "Compass Orientation"
        Me.panHidden.ResumeLayout(False)
        Me.panPosition.ResumeLayout(False)
        Me.panPosition.PerformLayout()
        CType(Me.picNormal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picUpsideDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSide, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picVert, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panFrame.ResumeLayout(False)
        Me.panFrame.PerformLayout()
        CType(Me.picArrow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCompass, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panHidden As System.Windows.Forms.Panel
    Friend WithEvents panFrame As System.Windows.Forms.Panel
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents optNonConnectorEnd As System.Windows.Forms.RadioButton
    Friend WithEvents picCompass As System.Windows.Forms.PictureBox
    Friend WithEvents optBottom As System.Windows.Forms.RadioButton
    Friend WithEvents optTop As System.Windows.Forms.RadioButton
    Friend WithEvents optLeftSide As System.Windows.Forms.RadioButton
    Friend WithEvents optRightSide As System.Windows.Forms.RadioButton
    Friend WithEvents optConnectorEnd As System.Windows.Forms.RadioButton
    Friend WithEvents picArrow As System.Windows.Forms.PictureBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents NetResize As Softgroup.NetResize.NetResize
    Friend WithEvents timResize As System.Windows.Forms.Timer
    Friend WithEvents panPosition As System.Windows.Forms.Panel
    Friend WithEvents lblPosition As System.Windows.Forms.Label
    Friend WithEvents lblLabelPosition As System.Windows.Forms.Label
    Friend WithEvents picNormal As System.Windows.Forms.PictureBox
    Friend WithEvents picSide As System.Windows.Forms.PictureBox
    Friend WithEvents picVert As System.Windows.Forms.PictureBox
    Friend WithEvents picUpsideDown As System.Windows.Forms.PictureBox
    Friend WithEvents timQuery As System.Windows.Forms.Timer
    Friend WithEvents lblWarning As System.Windows.Forms.Label
End Class
