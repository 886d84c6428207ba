<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZip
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmZip))
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.panHidden = New System.Windows.Forms.Panel
        Me.pbrProgressBar = New System.Windows.Forms.ProgressBar
        Me.panFiles = New System.Windows.Forms.Panel
        Me.lblLabelFiles = New System.Windows.Forms.Label
        Me.btnRemoveAll = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.lstOther = New System.Windows.Forms.ListBox
        Me.chkOther = New System.Windows.Forms.CheckBox
        Me.chkRecordedData = New System.Windows.Forms.CheckBox
        Me.chkCalLogs = New System.Windows.Forms.CheckBox
        Me.chkSettingsLogs = New System.Windows.Forms.CheckBox
        Me.chkCommLogs = New System.Windows.Forms.CheckBox
        Me.lblFiles = New System.Windows.Forms.Label
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider = New System.Windows.Forms.HelpProvider
        Me.timResize = New System.Windows.Forms.Timer(Me.components)
        Me.NetResize = New Softgroup.NetResize.NetResize(Me.components)
        Me.panHidden.SuspendLayout()
        Me.panFiles.SuspendLayout()
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(520, 424)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(97, 32)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "Create &Zip"
        Me.ToolTip.SetToolTip(Me.btnOK, "Create the zip file")
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(624, 424)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(97, 32)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "&Cancel"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'panHidden
        '
        Me.panHidden.BackgroundImage = CType(resources.GetObject("panHidden.BackgroundImage"), System.Drawing.Image)
        Me.panHidden.Controls.Add(Me.pbrProgressBar)
        Me.panHidden.Controls.Add(Me.panFiles)
        Me.panHidden.Controls.Add(Me.btnOK)
        Me.panHidden.Controls.Add(Me.btnClose)
        Me.panHidden.Location = New System.Drawing.Point(-1, 1)
        Me.panHidden.Name = "panHidden"
        Me.panHidden.Size = New System.Drawing.Size(728, 480)
        Me.panHidden.TabIndex = 0
        Me.panHidden.Tag = ""
        '
        'pbrProgressBar
        '
        Me.pbrProgressBar.Location = New System.Drawing.Point(9, 441)
        Me.pbrProgressBar.Name = "pbrProgressBar"
        Me.pbrProgressBar.Size = New System.Drawing.Size(503, 16)
        Me.pbrProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbrProgressBar.TabIndex = 7
        '
        'panFiles
        '
        Me.panFiles.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panFiles.Controls.Add(Me.lblLabelFiles)
        Me.panFiles.Controls.Add(Me.btnRemoveAll)
        Me.panFiles.Controls.Add(Me.btnRemove)
        Me.panFiles.Controls.Add(Me.btnBrowse)
        Me.panFiles.Controls.Add(Me.lstOther)
        Me.panFiles.Controls.Add(Me.chkOther)
        Me.panFiles.Controls.Add(Me.chkRecordedData)
        Me.panFiles.Controls.Add(Me.chkCalLogs)
        Me.panFiles.Controls.Add(Me.chkSettingsLogs)
        Me.panFiles.Controls.Add(Me.chkCommLogs)
        Me.panFiles.Controls.Add(Me.lblFiles)
        Me.panFiles.Location = New System.Drawing.Point(8, 8)
        Me.panFiles.Name = "panFiles"
        Me.panFiles.Size = New System.Drawing.Size(712, 408)
        Me.panFiles.TabIndex = 0
        '
        'lblLabelFiles
        '
        Me.lblLabelFiles.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelFiles.Location = New System.Drawing.Point(8, 8)
        Me.lblLabelFiles.Name = "lblLabelFiles"
        Me.lblLabelFiles.Size = New System.Drawing.Size(688, 24)
        Me.lblLabelFiles.TabIndex = 17
        Me.lblLabelFiles.Text = "Specify f&iles to be included in zip file:"
        '
        'btnRemoveAll
        '
        Me.btnRemoveAll.Enabled = False
        Me.btnRemoveAll.Location = New System.Drawing.Point(600, 368)
        Me.btnRemoveAll.Name = "btnRemoveAll"
        Me.btnRemoveAll.Size = New System.Drawing.Size(96, 24)
        Me.btnRemoveAll.TabIndex = 16
        Me.btnRemoveAll.Text = "Remo&ve All"
        Me.ToolTip.SetToolTip(Me.btnRemoveAll, "Remove all files from the list")
        Me.btnRemoveAll.UseVisualStyleBackColor = True
        '
        'btnRemove
        '
        Me.btnRemove.Enabled = False
        Me.btnRemove.Location = New System.Drawing.Point(496, 368)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(96, 24)
        Me.btnRemove.TabIndex = 15
        Me.btnRemove.Text = "Re&move"
        Me.ToolTip.SetToolTip(Me.btnRemove, "Remove selected file from the list")
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'btnBrowse
        '
        Me.btnBrowse.Enabled = False
        Me.btnBrowse.Location = New System.Drawing.Point(392, 368)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(96, 24)
        Me.btnBrowse.TabIndex = 14
        Me.btnBrowse.Text = "&Add..."
        Me.ToolTip.SetToolTip(Me.btnBrowse, "Select files to be added to the zip file")
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'lstOther
        '
        Me.lstOther.BackColor = System.Drawing.SystemColors.Control
        Me.lstOther.Enabled = False
        Me.lstOther.FormattingEnabled = True
        Me.lstOther.ItemHeight = 16
        Me.lstOther.Location = New System.Drawing.Point(40, 224)
        Me.lstOther.Name = "lstOther"
        Me.lstOther.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstOther.Size = New System.Drawing.Size(656, 132)
        Me.lstOther.TabIndex = 13
        '
        'chkOther
        '
        Me.chkOther.AutoSize = True
        Me.chkOther.ForeColor = System.Drawing.Color.Navy
        Me.chkOther.Location = New System.Drawing.Point(24, 192)
        Me.chkOther.Name = "chkOther"
        Me.chkOther.Size = New System.Drawing.Size(111, 21)
        Me.chkOther.TabIndex = 12
        Me.chkOther.Text = "&Other Files..."
        Me.chkOther.UseVisualStyleBackColor = True
        '
        'chkRecordedData
        '
        Me.chkRecordedData.AutoSize = True
        Me.chkRecordedData.ForeColor = System.Drawing.Color.Navy
        Me.chkRecordedData.Location = New System.Drawing.Point(24, 168)
        Me.chkRecordedData.Name = "chkRecordedData"
        Me.chkRecordedData.Size = New System.Drawing.Size(159, 21)
        Me.chkRecordedData.TabIndex = 11
        Me.chkRecordedData.Text = "&Recorded Data Files"
        Me.ToolTip.SetToolTip(Me.chkRecordedData, "Files containing recorded data")
        Me.chkRecordedData.UseVisualStyleBackColor = True
        '
        'chkCalLogs
        '
        Me.chkCalLogs.AutoSize = True
        Me.chkCalLogs.ForeColor = System.Drawing.Color.Navy
        Me.chkCalLogs.Location = New System.Drawing.Point(24, 144)
        Me.chkCalLogs.Name = "chkCalLogs"
        Me.chkCalLogs.Size = New System.Drawing.Size(132, 21)
        Me.chkCalLogs.TabIndex = 10
        Me.chkCalLogs.Text = "Cal&ibration Logs"
        Me.ToolTip.SetToolTip(Me.chkCalLogs, "Files from magnetic calibration")
        Me.chkCalLogs.UseVisualStyleBackColor = True
        '
        'chkSettingsLogs
        '
        Me.chkSettingsLogs.AutoSize = True
        Me.chkSettingsLogs.ForeColor = System.Drawing.Color.Navy
        Me.chkSettingsLogs.Location = New System.Drawing.Point(24, 120)
        Me.chkSettingsLogs.Name = "chkSettingsLogs"
        Me.chkSettingsLogs.Size = New System.Drawing.Size(116, 21)
        Me.chkSettingsLogs.TabIndex = 9
        Me.chkSettingsLogs.Text = "&Settings Logs"
        Me.ToolTip.SetToolTip(Me.chkSettingsLogs, "Files listing all modifications to compass settings")
        Me.chkSettingsLogs.UseVisualStyleBackColor = True
        '
        'chkCommLogs
        '
        Me.chkCommLogs.AutoSize = True
        Me.chkCommLogs.ForeColor = System.Drawing.Color.Navy
        Me.chkCommLogs.Location = New System.Drawing.Point(24, 96)
        Me.chkCommLogs.Name = "chkCommLogs"
        Me.chkCommLogs.Size = New System.Drawing.Size(161, 21)
        Me.chkCommLogs.TabIndex = 8
        Me.chkCommLogs.Text = "Communication &Logs"
        Me.ToolTip.SetToolTip(Me.chkCommLogs, "Files listing communication with compass")
        Me.chkCommLogs.UseVisualStyleBackColor = True
        '
        'lblFiles
        '
        Me.lblFiles.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblFiles.Location = New System.Drawing.Point(16, 32)
        Me.lblFiles.MaximumSize = New System.Drawing.Size(688, 0)
        Me.lblFiles.Name = "lblFiles"
        Me.lblFiles.Size = New System.Drawing.Size(680, 56)
        Me.lblFiles.TabIndex = 7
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
        'frmZip
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(727, 482)
        Me.Controls.Add(Me.panHidden)
        Me.DoubleBuffered = True
        Me.HelpProvider.SetHelpKeyword(Me, "CreateZip.htm")
        Me.HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "frmZip"
        Me.HelpProvider.SetShowHelp(Me, True)
        Me.Tag = "524288"
        Me.Text = "Create Zip File"
        Me.panHidden.ResumeLayout(False)
        Me.panFiles.ResumeLayout(False)
        Me.panFiles.PerformLayout()
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panHidden As System.Windows.Forms.Panel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents panFiles As System.Windows.Forms.Panel
    Friend WithEvents lblFiles As System.Windows.Forms.Label
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents timResize As System.Windows.Forms.Timer
    Friend WithEvents chkCommLogs As System.Windows.Forms.CheckBox
    Friend WithEvents chkRecordedData As System.Windows.Forms.CheckBox
    Friend WithEvents chkCalLogs As System.Windows.Forms.CheckBox
    Friend WithEvents chkSettingsLogs As System.Windows.Forms.CheckBox
    Friend WithEvents chkOther As System.Windows.Forms.CheckBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents lstOther As System.Windows.Forms.ListBox
    Friend WithEvents btnRemoveAll As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents NetResize As Softgroup.NetResize.NetResize
    Friend WithEvents lblLabelFiles As System.Windows.Forms.Label
    Friend WithEvents pbrProgressBar As System.Windows.Forms.ProgressBar
End Class
