<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustom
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCustom))
        Me.panFrame = New System.Windows.Forms.Panel()
        Me.lstCustom = New System.Windows.Forms.ListBox()
        Me.lblFileName = New System.Windows.Forms.Label()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.timResize = New System.Windows.Forms.Timer(Me.components)
        Me.panHidden = New System.Windows.Forms.Panel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblQuestion = New System.Windows.Forms.Label()
        Me.NetResize = New Softgroup.NetResize.NetResize(Me.components)
        Me.pbrProgressBar = New System.Windows.Forms.ProgressBar()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.panFrame.SuspendLayout()
        Me.panHidden.SuspendLayout()
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panFrame
        '
        Me.panFrame.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panFrame.Controls.Add(Me.lstCustom)
        Me.panFrame.Controls.Add(Me.lblFileName)
        Me.panFrame.Controls.Add(Me.lblWarning)
        Me.panFrame.Location = New System.Drawing.Point(15, 15)
        Me.panFrame.Name = "panFrame"
        Me.panFrame.Size = New System.Drawing.Size(593, 161)
        Me.panFrame.TabIndex = 0
        '
        'lstCustom
        '
        Me.lstCustom.FormattingEnabled = True
        Me.lstCustom.ItemHeight = 16
        Me.lstCustom.Location = New System.Drawing.Point(8, 64)
        Me.lstCustom.Name = "lstCustom"
        Me.lstCustom.Size = New System.Drawing.Size(568, 84)
        Me.lstCustom.TabIndex = 17
        '
        'lblFileName
        '
        Me.lblFileName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFileName.Location = New System.Drawing.Point(8, 72)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(568, 24)
        Me.lblFileName.TabIndex = 16
        '
        'lblWarning
        '
        Me.lblWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarning.ForeColor = System.Drawing.Color.Navy
        Me.lblWarning.Location = New System.Drawing.Point(8, 8)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(568, 56)
        Me.lblWarning.TabIndex = 0
        Me.lblWarning.Text = "This operation will load the custom settings from the following file:"
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.ForeColor = System.Drawing.Color.Navy
        Me.lblStatus.Location = New System.Drawing.Point(0, 264)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(624, 16)
        Me.lblStatus.TabIndex = 5
        '
        'panHidden
        '
        Me.panHidden.BackgroundImage = CType(resources.GetObject("panHidden.BackgroundImage"), System.Drawing.Image)
        Me.panHidden.Controls.Add(Me.btnCancel)
        Me.panHidden.Controls.Add(Me.btnOK)
        Me.panHidden.Controls.Add(Me.lblQuestion)
        Me.panHidden.Controls.Add(Me.panFrame)
        Me.panHidden.Controls.Add(Me.lblStatus)
        Me.panHidden.Location = New System.Drawing.Point(0, 0)
        Me.panHidden.Name = "panHidden"
        Me.panHidden.Size = New System.Drawing.Size(624, 280)
        Me.panHidden.TabIndex = 1
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(320, 216)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 32)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "&No"
        Me.ToolTip.SetToolTip(Me.btnCancel, "Cancel loading custom settings")
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(216, 216)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(88, 32)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "&Yes"
        Me.ToolTip.SetToolTip(Me.btnOK, "Load the custom settings")
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lblQuestion
        '
        Me.lblQuestion.BackColor = System.Drawing.Color.Transparent
        Me.lblQuestion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuestion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblQuestion.Location = New System.Drawing.Point(112, 184)
        Me.lblQuestion.Name = "lblQuestion"
        Me.lblQuestion.Size = New System.Drawing.Size(432, 32)
        Me.lblQuestion.TabIndex = 7
        Me.lblQuestion.Text = "Are you sure you want to proceed?"
        Me.lblQuestion.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'NetResize
        '
        Me.NetResize.AutoSaveLayout = True
        Me.NetResize.DPIAutoResize = False
        Me.NetResize.ParentControl = Me
        '
        'pbrProgressBar
        '
        Me.pbrProgressBar.Location = New System.Drawing.Point(0, 280)
        Me.pbrProgressBar.Name = "pbrProgressBar"
        Me.pbrProgressBar.Size = New System.Drawing.Size(624, 16)
        Me.pbrProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbrProgressBar.TabIndex = 7
        '
        'frmCustom
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(622, 308)
        Me.Controls.Add(Me.pbrProgressBar)
        Me.Controls.Add(Me.panHidden)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCustom"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = "134217728"
        Me.Text = "Load Custom Settings"
        Me.panFrame.ResumeLayout(False)
        Me.panHidden.ResumeLayout(False)
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panFrame As System.Windows.Forms.Panel
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents panHidden As System.Windows.Forms.Panel
    Friend WithEvents timResize As System.Windows.Forms.Timer
    Friend WithEvents NetResize As Softgroup.NetResize.NetResize
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblQuestion As System.Windows.Forms.Label
    Friend WithEvents pbrProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents lblFileName As System.Windows.Forms.Label
    Friend WithEvents lstCustom As System.Windows.Forms.ListBox
End Class
