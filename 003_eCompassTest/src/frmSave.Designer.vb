<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSave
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSave))
        Me.panHidden = New System.Windows.Forms.Panel
        Me.panFrame = New System.Windows.Forms.Panel
        Me.pbrProgressBar = New System.Windows.Forms.ProgressBar
        Me.lblStatus = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.lblLine1 = New System.Windows.Forms.Label
        Me.lblWarning = New System.Windows.Forms.Label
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
        Me.panHidden.Controls.Add(Me.panFrame)
        Me.panHidden.Location = New System.Drawing.Point(-1, -1)
        Me.panHidden.Name = "panHidden"
        Me.panHidden.Size = New System.Drawing.Size(528, 264)
        Me.panHidden.TabIndex = 2
        '
        'panFrame
        '
        Me.panFrame.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panFrame.Controls.Add(Me.pbrProgressBar)
        Me.panFrame.Controls.Add(Me.lblStatus)
        Me.panFrame.Controls.Add(Me.btnCancel)
        Me.panFrame.Controls.Add(Me.btnOK)
        Me.panFrame.Controls.Add(Me.lblLine1)
        Me.panFrame.Controls.Add(Me.lblWarning)
        Me.panFrame.Location = New System.Drawing.Point(15, 15)
        Me.panFrame.Name = "panFrame"
        Me.panFrame.Size = New System.Drawing.Size(496, 232)
        Me.panFrame.TabIndex = 0
        '
        'pbrProgressBar
        '
        Me.pbrProgressBar.Location = New System.Drawing.Point(8, 208)
        Me.pbrProgressBar.Name = "pbrProgressBar"
        Me.pbrProgressBar.Size = New System.Drawing.Size(480, 16)
        Me.pbrProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbrProgressBar.TabIndex = 6
        '
        'lblStatus
        '
        Me.lblStatus.ForeColor = System.Drawing.Color.Navy
        Me.lblStatus.Location = New System.Drawing.Point(8, 192)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(480, 16)
        Me.lblStatus.TabIndex = 5
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(256, 152)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 32)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(152, 152)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(88, 32)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "&OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lblLine1
        '
        Me.lblLine1.ForeColor = System.Drawing.Color.Black
        Me.lblLine1.Location = New System.Drawing.Point(8, 72)
        Me.lblLine1.Name = "lblLine1"
        Me.lblLine1.Size = New System.Drawing.Size(480, 72)
        Me.lblLine1.TabIndex = 1
        '
        'lblWarning
        '
        Me.lblWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarning.ForeColor = System.Drawing.Color.Navy
        Me.lblWarning.Location = New System.Drawing.Point(8, 8)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(480, 64)
        Me.lblWarning.TabIndex = 0
        Me.lblWarning.Text = "This operation will save ALL compass settings to the following file:"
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
        'frmSave
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(527, 263)
        Me.ControlBox = False
        Me.Controls.Add(Me.panHidden)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmSave"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = "33554432"
        Me.Text = "Save Compass Settings"
        Me.panHidden.ResumeLayout(False)
        Me.panFrame.ResumeLayout(False)
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panHidden As System.Windows.Forms.Panel
    Friend WithEvents panFrame As System.Windows.Forms.Panel
    Friend WithEvents pbrProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblLine1 As System.Windows.Forms.Label
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents timResize As System.Windows.Forms.Timer
    Friend WithEvents NetResize As Softgroup.NetResize.NetResize
End Class
