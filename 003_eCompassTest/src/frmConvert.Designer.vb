<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConvert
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConvert))
        Me.NetResize = New Softgroup.NetResize.NetResize(Me.components)
        Me.timResize = New System.Windows.Forms.Timer(Me.components)
        Me.panHidden = New System.Windows.Forms.Panel
        Me.panFrame = New System.Windows.Forms.Panel
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.txtSourceFile = New System.Windows.Forms.TextBox
        Me.lblLabelTargetFile = New System.Windows.Forms.Label
        Me.lblTargetFile = New System.Windows.Forms.Label
        Me.lblSourceFile = New System.Windows.Forms.Label
        Me.optTxt2Bin = New System.Windows.Forms.RadioButton
        Me.optBin2Txt = New System.Windows.Forms.RadioButton
        Me.lblConversionType = New System.Windows.Forms.Label
        Me.pbrProgressBar = New System.Windows.Forms.ProgressBar
        Me.lblStatus = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panHidden.SuspendLayout()
        Me.panFrame.SuspendLayout()
        Me.SuspendLayout()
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
        'panHidden
        '
        Me.panHidden.BackgroundImage = CType(resources.GetObject("panHidden.BackgroundImage"), System.Drawing.Image)
        Me.panHidden.Controls.Add(Me.panFrame)
        Me.panHidden.Location = New System.Drawing.Point(-1, -1)
        Me.panHidden.Name = "panHidden"
        Me.panHidden.Size = New System.Drawing.Size(753, 393)
        Me.panHidden.TabIndex = 2
        '
        'panFrame
        '
        Me.panFrame.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panFrame.Controls.Add(Me.btnBrowse)
        Me.panFrame.Controls.Add(Me.txtSourceFile)
        Me.panFrame.Controls.Add(Me.lblLabelTargetFile)
        Me.panFrame.Controls.Add(Me.lblTargetFile)
        Me.panFrame.Controls.Add(Me.lblSourceFile)
        Me.panFrame.Controls.Add(Me.optTxt2Bin)
        Me.panFrame.Controls.Add(Me.optBin2Txt)
        Me.panFrame.Controls.Add(Me.lblConversionType)
        Me.panFrame.Controls.Add(Me.pbrProgressBar)
        Me.panFrame.Controls.Add(Me.lblStatus)
        Me.panFrame.Controls.Add(Me.btnCancel)
        Me.panFrame.Controls.Add(Me.btnOK)
        Me.panFrame.Location = New System.Drawing.Point(15, 15)
        Me.panFrame.Name = "panFrame"
        Me.panFrame.Size = New System.Drawing.Size(721, 361)
        Me.panFrame.TabIndex = 0
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(624, 168)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(81, 24)
        Me.btnBrowse.TabIndex = 14
        Me.btnBrowse.Text = "Browse..."
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'txtSourceFile
        '
        Me.txtSourceFile.Location = New System.Drawing.Point(16, 112)
        Me.txtSourceFile.Multiline = True
        Me.txtSourceFile.Name = "txtSourceFile"
        Me.txtSourceFile.Size = New System.Drawing.Size(688, 56)
        Me.txtSourceFile.TabIndex = 13
        '
        'lblLabelTargetFile
        '
        Me.lblLabelTargetFile.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelTargetFile.Location = New System.Drawing.Point(8, 192)
        Me.lblLabelTargetFile.Name = "lblLabelTargetFile"
        Me.lblLabelTargetFile.Size = New System.Drawing.Size(216, 24)
        Me.lblLabelTargetFile.TabIndex = 12
        Me.lblLabelTargetFile.Text = "Target file"
        '
        'lblTargetFile
        '
        Me.lblTargetFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTargetFile.ForeColor = System.Drawing.Color.Black
        Me.lblTargetFile.Location = New System.Drawing.Point(16, 216)
        Me.lblTargetFile.Name = "lblTargetFile"
        Me.lblTargetFile.Size = New System.Drawing.Size(688, 48)
        Me.lblTargetFile.TabIndex = 11
        '
        'lblSourceFile
        '
        Me.lblSourceFile.ForeColor = System.Drawing.Color.Navy
        Me.lblSourceFile.Location = New System.Drawing.Point(8, 88)
        Me.lblSourceFile.Name = "lblSourceFile"
        Me.lblSourceFile.Size = New System.Drawing.Size(472, 24)
        Me.lblSourceFile.TabIndex = 10
        Me.lblSourceFile.Text = "Select file to be decoded:"
        '
        'optTxt2Bin
        '
        Me.optTxt2Bin.Location = New System.Drawing.Point(16, 56)
        Me.optTxt2Bin.Name = "optTxt2Bin"
        Me.optTxt2Bin.Size = New System.Drawing.Size(464, 24)
        Me.optTxt2Bin.TabIndex = 9
        Me.optTxt2Bin.Text = ".TXT to .BIN  (encode the file)"
        Me.optTxt2Bin.UseVisualStyleBackColor = True
        '
        'optBin2Txt
        '
        Me.optBin2Txt.Checked = True
        Me.optBin2Txt.Location = New System.Drawing.Point(16, 32)
        Me.optBin2Txt.Name = "optBin2Txt"
        Me.optBin2Txt.Size = New System.Drawing.Size(464, 24)
        Me.optBin2Txt.TabIndex = 8
        Me.optBin2Txt.TabStop = True
        Me.optBin2Txt.Text = ".BIN to .TXT  (decode the file)"
        Me.optBin2Txt.UseVisualStyleBackColor = True
        '
        'lblConversionType
        '
        Me.lblConversionType.ForeColor = System.Drawing.Color.Navy
        Me.lblConversionType.Location = New System.Drawing.Point(8, 8)
        Me.lblConversionType.Name = "lblConversionType"
        Me.lblConversionType.Size = New System.Drawing.Size(472, 24)
        Me.lblConversionType.TabIndex = 7
        Me.lblConversionType.Text = "Select conversion type:"
        '
        'pbrProgressBar
        '
        Me.pbrProgressBar.Location = New System.Drawing.Point(8, 336)
        Me.pbrProgressBar.Name = "pbrProgressBar"
        Me.pbrProgressBar.Size = New System.Drawing.Size(704, 16)
        Me.pbrProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbrProgressBar.TabIndex = 6
        '
        'lblStatus
        '
        Me.lblStatus.ForeColor = System.Drawing.Color.Navy
        Me.lblStatus.Location = New System.Drawing.Point(8, 320)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(704, 16)
        Me.lblStatus.TabIndex = 5
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(368, 280)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 32)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Enabled = False
        Me.btnOK.Location = New System.Drawing.Point(264, 280)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(88, 32)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "&OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'frmConvert
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(755, 389)
        Me.Controls.Add(Me.panHidden)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmConvert"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = "67108864"
        Me.Text = "Encode/Decode Settings File"
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panHidden.ResumeLayout(False)
        Me.panFrame.ResumeLayout(False)
        Me.panFrame.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents NetResize As Softgroup.NetResize.NetResize
    Friend WithEvents timResize As System.Windows.Forms.Timer
    Friend WithEvents panHidden As System.Windows.Forms.Panel
    Friend WithEvents panFrame As System.Windows.Forms.Panel
    Friend WithEvents pbrProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblConversionType As System.Windows.Forms.Label
    Friend WithEvents lblSourceFile As System.Windows.Forms.Label
    Friend WithEvents optTxt2Bin As System.Windows.Forms.RadioButton
    Friend WithEvents optBin2Txt As System.Windows.Forms.RadioButton
    Friend WithEvents txtSourceFile As System.Windows.Forms.TextBox
    Friend WithEvents lblLabelTargetFile As System.Windows.Forms.Label
    Friend WithEvents lblTargetFile As System.Windows.Forms.Label
    Friend WithEvents btnBrowse As System.Windows.Forms.Button

End Class
