<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettingsLog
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettingsLog))
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider = New System.Windows.Forms.HelpProvider
        Me.lstLog = New System.Windows.Forms.ListBox
        Me.mnuForm = New System.Windows.Forms.MenuStrip
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditClear = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuEditNewLogFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFont = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFontSizeUp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFontSizeDown = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFontSizeDefault = New System.Windows.Forms.ToolStripMenuItem
        Me.NetResize = New Softgroup.NetResize.NetResize(Me.components)
        Me.mnuForm.SuspendLayout()
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'HelpProvider
        '
        Me.HelpProvider.HelpNamespace = ""
        '
        'lstLog
        '
        Me.lstLog.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lstLog.Font = New System.Drawing.Font("Courier New", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstLog.FormattingEnabled = True
        Me.lstLog.HorizontalScrollbar = True
        Me.lstLog.ItemHeight = 16
        Me.lstLog.Location = New System.Drawing.Point(0, 24)
        Me.lstLog.Name = "lstLog"
        Me.NetResize.SetResizeFont(Me.lstLog, False)
        Me.lstLog.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstLog.Size = New System.Drawing.Size(600, 276)
        Me.lstLog.TabIndex = 9
        '
        'mnuForm
        '
        Me.mnuForm.AllowMerge = False
        Me.mnuForm.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEdit, Me.mnuFont})
        Me.mnuForm.Location = New System.Drawing.Point(0, 0)
        Me.mnuForm.Name = "mnuForm"
        Me.mnuForm.Size = New System.Drawing.Size(599, 28)
        Me.mnuForm.TabIndex = 10
        Me.mnuForm.Text = "MenuStrip1"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditCopy, Me.mnuEditClear, Me.mnuEditSep1, Me.mnuEditNewLogFile})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(47, 24)
        Me.mnuEdit.Text = "&Edit"
        '
        'mnuEditCopy
        '
        Me.mnuEditCopy.Name = "mnuEditCopy"
        Me.mnuEditCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuEditCopy.Size = New System.Drawing.Size(251, 24)
        Me.mnuEditCopy.Text = "&Copy to Clipboard"
        '
        'mnuEditClear
        '
        Me.mnuEditClear.Name = "mnuEditClear"
        Me.mnuEditClear.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.mnuEditClear.Size = New System.Drawing.Size(251, 24)
        Me.mnuEditClear.Text = "Clear &Display"
        '
        'mnuEditSep1
        '
        Me.mnuEditSep1.Name = "mnuEditSep1"
        Me.mnuEditSep1.Size = New System.Drawing.Size(248, 6)
        '
        'mnuEditNewLogFile
        '
        Me.mnuEditNewLogFile.Name = "mnuEditNewLogFile"
        Me.mnuEditNewLogFile.Size = New System.Drawing.Size(251, 24)
        Me.mnuEditNewLogFile.Text = "&New Settings Log File"
        '
        'mnuFont
        '
        Me.mnuFont.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFontSizeUp, Me.mnuFontSizeDown, Me.mnuFontSizeDefault})
        Me.mnuFont.Name = "mnuFont"
        Me.mnuFont.Size = New System.Drawing.Size(81, 24)
        Me.mnuFont.Text = "&Font Size"
        '
        'mnuFontSizeUp
        '
        Me.mnuFontSizeUp.Name = "mnuFontSizeUp"
        Me.mnuFontSizeUp.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Up), System.Windows.Forms.Keys)
        Me.mnuFontSizeUp.Size = New System.Drawing.Size(251, 24)
        Me.mnuFontSizeUp.Text = "&Increase Size"
        '
        'mnuFontSizeDown
        '
        Me.mnuFontSizeDown.Name = "mnuFontSizeDown"
        Me.mnuFontSizeDown.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Down), System.Windows.Forms.Keys)
        Me.mnuFontSizeDown.Size = New System.Drawing.Size(251, 24)
        Me.mnuFontSizeDown.Text = "&Decrease Size"
        '
        'mnuFontSizeDefault
        '
        Me.mnuFontSizeDefault.Name = "mnuFontSizeDefault"
        Me.mnuFontSizeDefault.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.mnuFontSizeDefault.Size = New System.Drawing.Size(251, 24)
        Me.mnuFontSizeDefault.Text = "Default &Font Size"
        '
        'NetResize
        '
        Me.NetResize.AutoSaveLayout = True
        Me.NetResize.DPIAutoResize = False
        Me.NetResize.ParentControl = Me
        '
        'frmSettingsLog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(599, 298)
        Me.Controls.Add(Me.lstLog)
        Me.Controls.Add(Me.mnuForm)
        Me.DoubleBuffered = True
        Me.HelpProvider.SetHelpKeyword(Me, "SettingsLog.htm")
        Me.HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.MainMenuStrip = Me.mnuForm
        Me.Name = "frmSettingsLog"
        Me.HelpProvider.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = "256"
        Me.Text = "Settings Log File"
        Me.mnuForm.ResumeLayout(False)
        Me.mnuForm.PerformLayout()
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents lstLog As System.Windows.Forms.ListBox
    Friend WithEvents mnuForm As System.Windows.Forms.MenuStrip
    Friend WithEvents NetResize As Softgroup.NetResize.NetResize
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEditNewLogFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFontSizeUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFontSizeDown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFontSizeDefault As System.Windows.Forms.ToolStripMenuItem
End Class
