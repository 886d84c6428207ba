<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLog))
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider = New System.Windows.Forms.HelpProvider
        Me.MenuForm = New System.Windows.Forms.MenuStrip
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditClear = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuEditNewLogFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFont = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFontSizeUp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFontDown = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFontSizeDefault = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOptionsShowRecent = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOptionsLogNMEA = New System.Windows.Forms.ToolStripMenuItem
        Me.NetResize = New Softgroup.NetResize.NetResize(Me.components)
        Me.lstLog = New System.Windows.Forms.ListBox
        Me.timGetLogForIMU = New System.Windows.Forms.Timer(Me.components)
        Me.MenuForm.SuspendLayout()
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'HelpProvider
        '
        Me.HelpProvider.HelpNamespace = ""
        '
        'MenuForm
        '
        Me.MenuForm.AllowMerge = False
        Me.MenuForm.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEdit, Me.mnuFont, Me.mnuOptions})
        Me.MenuForm.Location = New System.Drawing.Point(0, 0)
        Me.MenuForm.Name = "MenuForm"
        Me.MenuForm.ShowItemToolTips = True
        Me.MenuForm.Size = New System.Drawing.Size(599, 28)
        Me.MenuForm.TabIndex = 2
        Me.MenuForm.Text = "MenuStrip1"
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
        Me.mnuEditNewLogFile.Text = "&New Log File"
        '
        'mnuFont
        '
        Me.mnuFont.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFontSizeUp, Me.mnuFontDown, Me.mnuFontSizeDefault})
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
        'mnuFontDown
        '
        Me.mnuFontDown.Name = "mnuFontDown"
        Me.mnuFontDown.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Down), System.Windows.Forms.Keys)
        Me.mnuFontDown.Size = New System.Drawing.Size(251, 24)
        Me.mnuFontDown.Text = "&Decrease Size"
        '
        'mnuFontSizeDefault
        '
        Me.mnuFontSizeDefault.Name = "mnuFontSizeDefault"
        Me.mnuFontSizeDefault.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.mnuFontSizeDefault.Size = New System.Drawing.Size(251, 24)
        Me.mnuFontSizeDefault.Text = "Default &Font Size"
        '
        'mnuOptions
        '
        Me.mnuOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOptionsShowRecent, Me.mnuOptionsLogNMEA})
        Me.mnuOptions.Name = "mnuOptions"
        Me.mnuOptions.Size = New System.Drawing.Size(73, 24)
        Me.mnuOptions.Text = "&Options"
        '
        'mnuOptionsShowRecent
        '
        Me.mnuOptionsShowRecent.Name = "mnuOptionsShowRecent"
        Me.mnuOptionsShowRecent.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.mnuOptionsShowRecent.Size = New System.Drawing.Size(270, 24)
        Me.mnuOptionsShowRecent.Text = "Stay on &most recent entry"
        '
        'mnuOptionsLogNMEA
        '
        Me.mnuOptionsLogNMEA.Name = "mnuOptionsLogNMEA"
        Me.mnuOptionsLogNMEA.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.mnuOptionsLogNMEA.Size = New System.Drawing.Size(270, 24)
        Me.mnuOptionsLogNMEA.Text = "&Log all NMEA sentences"
        '
        'NetResize
        '
        Me.NetResize.AutoSaveLayout = True
        Me.NetResize.DPIAutoResize = False
        Me.NetResize.ParentControl = Me
        Me.NetResize.ResizeFont = False
        '
        'lstLog
        '
        Me.lstLog.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lstLog.FormattingEnabled = True
        Me.lstLog.HorizontalScrollbar = True
        Me.lstLog.ItemHeight = 16
        Me.lstLog.Location = New System.Drawing.Point(0, 24)
        Me.lstLog.Name = "lstLog"
        Me.lstLog.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstLog.Size = New System.Drawing.Size(600, 276)
        Me.lstLog.TabIndex = 1
        '
        'timGetLogForIMU
        '
        Me.timGetLogForIMU.Interval = 1000
        '
        'frmLog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(599, 298)
        Me.Controls.Add(Me.lstLog)
        Me.Controls.Add(Me.MenuForm)
        Me.DoubleBuffered = True
        Me.HelpProvider.SetHelpKeyword(Me, "Log.htm")
        Me.HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.MainMenuStrip = Me.MenuForm
        Me.Name = "frmLog"
        Me.HelpProvider.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = "128"
        Me.Text = "View Comm Log"
        Me.MenuForm.ResumeLayout(False)
        Me.MenuForm.PerformLayout()
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents MenuForm As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEditNewLogFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFontSizeUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFontDown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFontSizeDefault As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOptionsShowRecent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOptionsLogNMEA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NetResize As Softgroup.NetResize.NetResize
    Friend WithEvents lstLog As System.Windows.Forms.ListBox
    Friend WithEvents timGetLogForIMU As System.Windows.Forms.Timer
End Class
