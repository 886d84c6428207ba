<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptions))
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.TabOptions = New System.Windows.Forms.TabControl
        Me.tabRecord = New System.Windows.Forms.TabPage
        Me.btnBrowseBNR = New System.Windows.Forms.Button
        Me.txtFileNameBNR = New System.Windows.Forms.TextBox
        Me.txtNumBNR = New System.Windows.Forms.TextBox
        Me.chkAppendBNR = New System.Windows.Forms.CheckBox
        Me.lblSentenceTypeBNR = New System.Windows.Forms.Label
        Me.lblDisabled = New System.Windows.Forms.Label
        Me.btnBrowseBIN = New System.Windows.Forms.Button
        Me.txtFileNameBIN = New System.Windows.Forms.TextBox
        Me.txtNumBIN = New System.Windows.Forms.TextBox
        Me.chkAppendBIN = New System.Windows.Forms.CheckBox
        Me.lblSentenceTypeBIN = New System.Windows.Forms.Label
        Me.btnBrowseXDR = New System.Windows.Forms.Button
        Me.txtFileNameXDR = New System.Windows.Forms.TextBox
        Me.txtNumXDR = New System.Windows.Forms.TextBox
        Me.chkAppendXDR = New System.Windows.Forms.CheckBox
        Me.lblSentenceTypeXDR = New System.Windows.Forms.Label
        Me.btnBrowseRCD = New System.Windows.Forms.Button
        Me.txtFileNameRCD = New System.Windows.Forms.TextBox
        Me.txtNumRCD = New System.Windows.Forms.TextBox
        Me.chkAppendRCD = New System.Windows.Forms.CheckBox
        Me.lblSentenceTypeRCD = New System.Windows.Forms.Label
        Me.btnBrowseNCD = New System.Windows.Forms.Button
        Me.txtFileNameNCD = New System.Windows.Forms.TextBox
        Me.txtNumNCD = New System.Windows.Forms.TextBox
        Me.chkAppendNCD = New System.Windows.Forms.CheckBox
        Me.lblSentenceTypeNCD = New System.Windows.Forms.Label
        Me.btnBrowseHTM = New System.Windows.Forms.Button
        Me.txtFileNameHTM = New System.Windows.Forms.TextBox
        Me.txtNumHTM = New System.Windows.Forms.TextBox
        Me.chkAppendHTM = New System.Windows.Forms.CheckBox
        Me.lblSentenceTypeHTM = New System.Windows.Forms.Label
        Me.btnBrowseHDT = New System.Windows.Forms.Button
        Me.txtFileNameHDT = New System.Windows.Forms.TextBox
        Me.txtNumHDT = New System.Windows.Forms.TextBox
        Me.chkAppendHDT = New System.Windows.Forms.CheckBox
        Me.lblSentenceTypeHDT = New System.Windows.Forms.Label
        Me.btnBrowseHDG = New System.Windows.Forms.Button
        Me.txtFileNameHDG = New System.Windows.Forms.TextBox
        Me.txtNumHDG = New System.Windows.Forms.TextBox
        Me.chkAppendHDG = New System.Windows.Forms.CheckBox
        Me.lblSentenceTypeHDG = New System.Windows.Forms.Label
        Me.btnBrowseCCD = New System.Windows.Forms.Button
        Me.txtFileNameCCD = New System.Windows.Forms.TextBox
        Me.txtNumCCD = New System.Windows.Forms.TextBox
        Me.chkAppendCCD = New System.Windows.Forms.CheckBox
        Me.lblSentenceTypeCCD = New System.Windows.Forms.Label
        Me.lblFilename = New System.Windows.Forms.Label
        Me.lblSeries = New System.Windows.Forms.Label
        Me.lblAppend = New System.Windows.Forms.Label
        Me.lblTitleRecord = New System.Windows.Forms.Label
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider = New System.Windows.Forms.HelpProvider
        Me.timResize = New System.Windows.Forms.Timer(Me.components)
        Me.panHidden = New System.Windows.Forms.Panel
        Me.NetResize = New Softgroup.NetResize.NetResize(Me.components)
        Me.TabOptions.SuspendLayout()
        Me.tabRecord.SuspendLayout()
        Me.panHidden.SuspendLayout()
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Enabled = False
        Me.btnOK.Location = New System.Drawing.Point(416, 424)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(97, 32)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "&OK"
        Me.ToolTip.SetToolTip(Me.btnOK, "Apply changes and close dialog")
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Enabled = False
        Me.btnApply.Location = New System.Drawing.Point(520, 424)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(97, 32)
        Me.btnApply.TabIndex = 3
        Me.btnApply.Text = "&Apply"
        Me.ToolTip.SetToolTip(Me.btnApply, "Apply changes")
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(624, 424)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(97, 32)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "&Close"
        Me.ToolTip.SetToolTip(Me.btnClose, "Close dialog")
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'TabOptions
        '
        Me.TabOptions.Controls.Add(Me.tabRecord)
        Me.TabOptions.Location = New System.Drawing.Point(8, 8)
        Me.TabOptions.Name = "TabOptions"
        Me.TabOptions.SelectedIndex = 0
        Me.TabOptions.Size = New System.Drawing.Size(712, 408)
        Me.TabOptions.TabIndex = 0
        '
        'tabRecord
        '
        Me.tabRecord.Controls.Add(Me.btnBrowseBNR)
        Me.tabRecord.Controls.Add(Me.txtFileNameBNR)
        Me.tabRecord.Controls.Add(Me.txtNumBNR)
        Me.tabRecord.Controls.Add(Me.chkAppendBNR)
        Me.tabRecord.Controls.Add(Me.lblSentenceTypeBNR)
        Me.tabRecord.Controls.Add(Me.lblDisabled)
        Me.tabRecord.Controls.Add(Me.btnBrowseBIN)
        Me.tabRecord.Controls.Add(Me.txtFileNameBIN)
        Me.tabRecord.Controls.Add(Me.txtNumBIN)
        Me.tabRecord.Controls.Add(Me.chkAppendBIN)
        Me.tabRecord.Controls.Add(Me.lblSentenceTypeBIN)
        Me.tabRecord.Controls.Add(Me.btnBrowseXDR)
        Me.tabRecord.Controls.Add(Me.txtFileNameXDR)
        Me.tabRecord.Controls.Add(Me.txtNumXDR)
        Me.tabRecord.Controls.Add(Me.chkAppendXDR)
        Me.tabRecord.Controls.Add(Me.lblSentenceTypeXDR)
        Me.tabRecord.Controls.Add(Me.btnBrowseRCD)
        Me.tabRecord.Controls.Add(Me.txtFileNameRCD)
        Me.tabRecord.Controls.Add(Me.txtNumRCD)
        Me.tabRecord.Controls.Add(Me.chkAppendRCD)
        Me.tabRecord.Controls.Add(Me.lblSentenceTypeRCD)
        Me.tabRecord.Controls.Add(Me.btnBrowseNCD)
        Me.tabRecord.Controls.Add(Me.txtFileNameNCD)
        Me.tabRecord.Controls.Add(Me.txtNumNCD)
        Me.tabRecord.Controls.Add(Me.chkAppendNCD)
        Me.tabRecord.Controls.Add(Me.lblSentenceTypeNCD)
        Me.tabRecord.Controls.Add(Me.btnBrowseHTM)
        Me.tabRecord.Controls.Add(Me.txtFileNameHTM)
        Me.tabRecord.Controls.Add(Me.txtNumHTM)
        Me.tabRecord.Controls.Add(Me.chkAppendHTM)
        Me.tabRecord.Controls.Add(Me.lblSentenceTypeHTM)
        Me.tabRecord.Controls.Add(Me.btnBrowseHDT)
        Me.tabRecord.Controls.Add(Me.txtFileNameHDT)
        Me.tabRecord.Controls.Add(Me.txtNumHDT)
        Me.tabRecord.Controls.Add(Me.chkAppendHDT)
        Me.tabRecord.Controls.Add(Me.lblSentenceTypeHDT)
        Me.tabRecord.Controls.Add(Me.btnBrowseHDG)
        Me.tabRecord.Controls.Add(Me.txtFileNameHDG)
        Me.tabRecord.Controls.Add(Me.txtNumHDG)
        Me.tabRecord.Controls.Add(Me.chkAppendHDG)
        Me.tabRecord.Controls.Add(Me.lblSentenceTypeHDG)
        Me.tabRecord.Controls.Add(Me.btnBrowseCCD)
        Me.tabRecord.Controls.Add(Me.txtFileNameCCD)
        Me.tabRecord.Controls.Add(Me.txtNumCCD)
        Me.tabRecord.Controls.Add(Me.chkAppendCCD)
        Me.tabRecord.Controls.Add(Me.lblSentenceTypeCCD)
        Me.tabRecord.Controls.Add(Me.lblFilename)
        Me.tabRecord.Controls.Add(Me.lblSeries)
        Me.tabRecord.Controls.Add(Me.lblAppend)
        Me.tabRecord.Controls.Add(Me.lblTitleRecord)
        Me.tabRecord.Location = New System.Drawing.Point(4, 25)
        Me.tabRecord.Name = "tabRecord"
        Me.tabRecord.Padding = New System.Windows.Forms.Padding(3)
        Me.tabRecord.Size = New System.Drawing.Size(704, 379)
        Me.tabRecord.TabIndex = 0
        Me.tabRecord.Text = "Record Data"
        Me.tabRecord.UseVisualStyleBackColor = True
        '
        'btnBrowseBNR
        '
        Me.btnBrowseBNR.Location = New System.Drawing.Point(608, 304)
        Me.btnBrowseBNR.Name = "btnBrowseBNR"
        Me.btnBrowseBNR.Size = New System.Drawing.Size(81, 24)
        Me.btnBrowseBNR.TabIndex = 49
        Me.btnBrowseBNR.Text = "Browse..."
        Me.ToolTip.SetToolTip(Me.btnBrowseBNR, "Select text file to which this type of recorded sentences will be written")
        Me.btnBrowseBNR.UseVisualStyleBackColor = True
        Me.btnBrowseBNR.Visible = False
        '
        'txtFileNameBNR
        '
        Me.txtFileNameBNR.Location = New System.Drawing.Point(152, 304)
        Me.txtFileNameBNR.Name = "txtFileNameBNR"
        Me.txtFileNameBNR.Size = New System.Drawing.Size(448, 22)
        Me.txtFileNameBNR.TabIndex = 48
        Me.ToolTip.SetToolTip(Me.txtFileNameBNR, "Specify text file to which this type of recorded sentences will be written")
        Me.txtFileNameBNR.Visible = False
        '
        'txtNumBNR
        '
        Me.txtNumBNR.Location = New System.Drawing.Point(96, 304)
        Me.txtNumBNR.Name = "txtNumBNR"
        Me.txtNumBNR.Size = New System.Drawing.Size(40, 22)
        Me.txtNumBNR.TabIndex = 47
        Me.ToolTip.SetToolTip(Me.txtNumBNR, "Maintain series of x files (appends -x to base filename)")
        Me.txtNumBNR.Visible = False
        '
        'chkAppendBNR
        '
        Me.chkAppendBNR.Location = New System.Drawing.Point(56, 306)
        Me.chkAppendBNR.Name = "chkAppendBNR"
        Me.chkAppendBNR.Size = New System.Drawing.Size(16, 16)
        Me.chkAppendBNR.TabIndex = 46
        Me.ToolTip.SetToolTip(Me.chkAppendBNR, "Check to append recorded sentences to existing file (rather than to overwrite the" & _
                " file)")
        Me.chkAppendBNR.UseVisualStyleBackColor = True
        Me.chkAppendBNR.Visible = False
        '
        'lblSentenceTypeBNR
        '
        Me.lblSentenceTypeBNR.ForeColor = System.Drawing.Color.Navy
        Me.lblSentenceTypeBNR.Location = New System.Drawing.Point(8, 304)
        Me.lblSentenceTypeBNR.Name = "lblSentenceTypeBNR"
        Me.lblSentenceTypeBNR.Size = New System.Drawing.Size(48, 24)
        Me.lblSentenceTypeBNR.TabIndex = 45
        Me.lblSentenceTypeBNR.Text = "BNR:"
        Me.lblSentenceTypeBNR.Visible = False
        '
        'lblDisabled
        '
        Me.lblDisabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisabled.ForeColor = System.Drawing.Color.Red
        Me.lblDisabled.Location = New System.Drawing.Point(8, 344)
        Me.lblDisabled.Name = "lblDisabled"
        Me.lblDisabled.Size = New System.Drawing.Size(688, 24)
        Me.lblDisabled.TabIndex = 44
        Me.lblDisabled.Text = "...Disabled while recording..."
        Me.lblDisabled.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblDisabled.Visible = False
        '
        'btnBrowseBIN
        '
        Me.btnBrowseBIN.Location = New System.Drawing.Point(608, 304)
        Me.btnBrowseBIN.Name = "btnBrowseBIN"
        Me.btnBrowseBIN.Size = New System.Drawing.Size(81, 24)
        Me.btnBrowseBIN.TabIndex = 43
        Me.btnBrowseBIN.Text = "Browse..."
        Me.ToolTip.SetToolTip(Me.btnBrowseBIN, "Select text file to which this type of recorded sentences will be written")
        Me.btnBrowseBIN.UseVisualStyleBackColor = True
        Me.btnBrowseBIN.Visible = False
        '
        'txtFileNameBIN
        '
        Me.txtFileNameBIN.Location = New System.Drawing.Point(152, 304)
        Me.txtFileNameBIN.Name = "txtFileNameBIN"
        Me.txtFileNameBIN.Size = New System.Drawing.Size(448, 22)
        Me.txtFileNameBIN.TabIndex = 42
        Me.ToolTip.SetToolTip(Me.txtFileNameBIN, "Specify text file to which this type of recorded sentences will be written")
        Me.txtFileNameBIN.Visible = False
        '
        'txtNumBIN
        '
        Me.txtNumBIN.Location = New System.Drawing.Point(96, 304)
        Me.txtNumBIN.Name = "txtNumBIN"
        Me.txtNumBIN.Size = New System.Drawing.Size(40, 22)
        Me.txtNumBIN.TabIndex = 41
        Me.ToolTip.SetToolTip(Me.txtNumBIN, "Maintain series of x files (appends -x to base filename)")
        Me.txtNumBIN.Visible = False
        '
        'chkAppendBIN
        '
        Me.chkAppendBIN.Location = New System.Drawing.Point(56, 306)
        Me.chkAppendBIN.Name = "chkAppendBIN"
        Me.chkAppendBIN.Size = New System.Drawing.Size(16, 16)
        Me.chkAppendBIN.TabIndex = 40
        Me.ToolTip.SetToolTip(Me.chkAppendBIN, "Check to append recorded sentences to existing file (rather than to overwrite the" & _
                " file)")
        Me.chkAppendBIN.UseVisualStyleBackColor = True
        Me.chkAppendBIN.Visible = False
        '
        'lblSentenceTypeBIN
        '
        Me.lblSentenceTypeBIN.ForeColor = System.Drawing.Color.Navy
        Me.lblSentenceTypeBIN.Location = New System.Drawing.Point(8, 304)
        Me.lblSentenceTypeBIN.Name = "lblSentenceTypeBIN"
        Me.lblSentenceTypeBIN.Size = New System.Drawing.Size(48, 24)
        Me.lblSentenceTypeBIN.TabIndex = 39
        Me.lblSentenceTypeBIN.Text = "BIN:"
        Me.lblSentenceTypeBIN.Visible = False
        '
        'btnBrowseXDR
        '
        Me.btnBrowseXDR.Location = New System.Drawing.Point(608, 272)
        Me.btnBrowseXDR.Name = "btnBrowseXDR"
        Me.btnBrowseXDR.Size = New System.Drawing.Size(81, 24)
        Me.btnBrowseXDR.TabIndex = 38
        Me.btnBrowseXDR.Text = "Browse..."
        Me.ToolTip.SetToolTip(Me.btnBrowseXDR, "Select text file to which this type of recorded sentences will be written")
        Me.btnBrowseXDR.UseVisualStyleBackColor = True
        '
        'txtFileNameXDR
        '
        Me.txtFileNameXDR.Location = New System.Drawing.Point(152, 272)
        Me.txtFileNameXDR.Name = "txtFileNameXDR"
        Me.txtFileNameXDR.Size = New System.Drawing.Size(448, 22)
        Me.txtFileNameXDR.TabIndex = 37
        Me.ToolTip.SetToolTip(Me.txtFileNameXDR, "Specify text file to which this type of recorded sentences will be written")
        '
        'txtNumXDR
        '
        Me.txtNumXDR.Location = New System.Drawing.Point(96, 272)
        Me.txtNumXDR.Name = "txtNumXDR"
        Me.txtNumXDR.Size = New System.Drawing.Size(40, 22)
        Me.txtNumXDR.TabIndex = 36
        Me.ToolTip.SetToolTip(Me.txtNumXDR, "Maintain series of x files (appends -x to base filename)")
        '
        'chkAppendXDR
        '
        Me.chkAppendXDR.Location = New System.Drawing.Point(56, 274)
        Me.chkAppendXDR.Name = "chkAppendXDR"
        Me.chkAppendXDR.Size = New System.Drawing.Size(16, 16)
        Me.chkAppendXDR.TabIndex = 35
        Me.ToolTip.SetToolTip(Me.chkAppendXDR, "Check to append recorded sentences to existing file (rather than to overwrite the" & _
                " file)")
        Me.chkAppendXDR.UseVisualStyleBackColor = True
        '
        'lblSentenceTypeXDR
        '
        Me.lblSentenceTypeXDR.ForeColor = System.Drawing.Color.Navy
        Me.lblSentenceTypeXDR.Location = New System.Drawing.Point(8, 272)
        Me.lblSentenceTypeXDR.Name = "lblSentenceTypeXDR"
        Me.lblSentenceTypeXDR.Size = New System.Drawing.Size(48, 24)
        Me.lblSentenceTypeXDR.TabIndex = 34
        Me.lblSentenceTypeXDR.Text = "XDR:"
        '
        'btnBrowseRCD
        '
        Me.btnBrowseRCD.Location = New System.Drawing.Point(608, 240)
        Me.btnBrowseRCD.Name = "btnBrowseRCD"
        Me.btnBrowseRCD.Size = New System.Drawing.Size(81, 24)
        Me.btnBrowseRCD.TabIndex = 33
        Me.btnBrowseRCD.Text = "Browse..."
        Me.ToolTip.SetToolTip(Me.btnBrowseRCD, "Select text file to which this type of recorded sentences will be written")
        Me.btnBrowseRCD.UseVisualStyleBackColor = True
        '
        'txtFileNameRCD
        '
        Me.txtFileNameRCD.Location = New System.Drawing.Point(152, 240)
        Me.txtFileNameRCD.Name = "txtFileNameRCD"
        Me.txtFileNameRCD.Size = New System.Drawing.Size(448, 22)
        Me.txtFileNameRCD.TabIndex = 32
        Me.ToolTip.SetToolTip(Me.txtFileNameRCD, "Specify text file to which this type of recorded sentences will be written")
        '
        'txtNumRCD
        '
        Me.txtNumRCD.Location = New System.Drawing.Point(96, 240)
        Me.txtNumRCD.Name = "txtNumRCD"
        Me.txtNumRCD.Size = New System.Drawing.Size(40, 22)
        Me.txtNumRCD.TabIndex = 31
        Me.ToolTip.SetToolTip(Me.txtNumRCD, "Maintain series of x files (appends -x to base filename)")
        '
        'chkAppendRCD
        '
        Me.chkAppendRCD.Location = New System.Drawing.Point(56, 242)
        Me.chkAppendRCD.Name = "chkAppendRCD"
        Me.chkAppendRCD.Size = New System.Drawing.Size(16, 16)
        Me.chkAppendRCD.TabIndex = 30
        Me.ToolTip.SetToolTip(Me.chkAppendRCD, "Check to append recorded sentences to existing file (rather than to overwrite the" & _
                " file)")
        Me.chkAppendRCD.UseVisualStyleBackColor = True
        '
        'lblSentenceTypeRCD
        '
        Me.lblSentenceTypeRCD.ForeColor = System.Drawing.Color.Navy
        Me.lblSentenceTypeRCD.Location = New System.Drawing.Point(8, 240)
        Me.lblSentenceTypeRCD.Name = "lblSentenceTypeRCD"
        Me.lblSentenceTypeRCD.Size = New System.Drawing.Size(48, 24)
        Me.lblSentenceTypeRCD.TabIndex = 29
        Me.lblSentenceTypeRCD.Text = "RCD:"
        '
        'btnBrowseNCD
        '
        Me.btnBrowseNCD.Location = New System.Drawing.Point(608, 208)
        Me.btnBrowseNCD.Name = "btnBrowseNCD"
        Me.btnBrowseNCD.Size = New System.Drawing.Size(81, 24)
        Me.btnBrowseNCD.TabIndex = 28
        Me.btnBrowseNCD.Text = "Browse..."
        Me.ToolTip.SetToolTip(Me.btnBrowseNCD, "Select text file to which this type of recorded sentences will be written")
        Me.btnBrowseNCD.UseVisualStyleBackColor = True
        '
        'txtFileNameNCD
        '
        Me.txtFileNameNCD.Location = New System.Drawing.Point(152, 208)
        Me.txtFileNameNCD.Name = "txtFileNameNCD"
        Me.txtFileNameNCD.Size = New System.Drawing.Size(448, 22)
        Me.txtFileNameNCD.TabIndex = 27
        Me.ToolTip.SetToolTip(Me.txtFileNameNCD, "Specify text file to which this type of recorded sentences will be written")
        '
        'txtNumNCD
        '
        Me.txtNumNCD.Location = New System.Drawing.Point(96, 208)
        Me.txtNumNCD.Name = "txtNumNCD"
        Me.txtNumNCD.Size = New System.Drawing.Size(40, 22)
        Me.txtNumNCD.TabIndex = 26
        Me.ToolTip.SetToolTip(Me.txtNumNCD, "Maintain series of x files (appends -x to base filename)")
        '
        'chkAppendNCD
        '
        Me.chkAppendNCD.Location = New System.Drawing.Point(56, 210)
        Me.chkAppendNCD.Name = "chkAppendNCD"
        Me.chkAppendNCD.Size = New System.Drawing.Size(16, 16)
        Me.chkAppendNCD.TabIndex = 25
        Me.ToolTip.SetToolTip(Me.chkAppendNCD, "Check to append recorded sentences to existing file (rather than to overwrite the" & _
                " file)")
        Me.chkAppendNCD.UseVisualStyleBackColor = True
        '
        'lblSentenceTypeNCD
        '
        Me.lblSentenceTypeNCD.ForeColor = System.Drawing.Color.Navy
        Me.lblSentenceTypeNCD.Location = New System.Drawing.Point(8, 208)
        Me.lblSentenceTypeNCD.Name = "lblSentenceTypeNCD"
        Me.lblSentenceTypeNCD.Size = New System.Drawing.Size(48, 24)
        Me.lblSentenceTypeNCD.TabIndex = 24
        Me.lblSentenceTypeNCD.Text = "NCD:"
        '
        'btnBrowseHTM
        '
        Me.btnBrowseHTM.Location = New System.Drawing.Point(608, 176)
        Me.btnBrowseHTM.Name = "btnBrowseHTM"
        Me.btnBrowseHTM.Size = New System.Drawing.Size(81, 24)
        Me.btnBrowseHTM.TabIndex = 23
        Me.btnBrowseHTM.Text = "Browse..."
        Me.ToolTip.SetToolTip(Me.btnBrowseHTM, "Select text file to which this type of recorded sentences will be written")
        Me.btnBrowseHTM.UseVisualStyleBackColor = True
        '
        'txtFileNameHTM
        '
        Me.txtFileNameHTM.Location = New System.Drawing.Point(152, 176)
        Me.txtFileNameHTM.Name = "txtFileNameHTM"
        Me.txtFileNameHTM.Size = New System.Drawing.Size(448, 22)
        Me.txtFileNameHTM.TabIndex = 22
        Me.ToolTip.SetToolTip(Me.txtFileNameHTM, "Specify text file to which this type of recorded sentences will be written")
        '
        'txtNumHTM
        '
        Me.txtNumHTM.Location = New System.Drawing.Point(96, 176)
        Me.txtNumHTM.Name = "txtNumHTM"
        Me.txtNumHTM.Size = New System.Drawing.Size(40, 22)
        Me.txtNumHTM.TabIndex = 21
        Me.ToolTip.SetToolTip(Me.txtNumHTM, "Maintain series of x files (appends -x to base filename)")
        '
        'chkAppendHTM
        '
        Me.chkAppendHTM.Location = New System.Drawing.Point(56, 178)
        Me.chkAppendHTM.Name = "chkAppendHTM"
        Me.chkAppendHTM.Size = New System.Drawing.Size(16, 16)
        Me.chkAppendHTM.TabIndex = 20
        Me.ToolTip.SetToolTip(Me.chkAppendHTM, "Check to append recorded sentences to existing file (rather than to overwrite the" & _
                " file)")
        Me.chkAppendHTM.UseVisualStyleBackColor = True
        '
        'lblSentenceTypeHTM
        '
        Me.lblSentenceTypeHTM.ForeColor = System.Drawing.Color.Navy
        Me.lblSentenceTypeHTM.Location = New System.Drawing.Point(8, 176)
        Me.lblSentenceTypeHTM.Name = "lblSentenceTypeHTM"
        Me.lblSentenceTypeHTM.Size = New System.Drawing.Size(48, 24)
        Me.lblSentenceTypeHTM.TabIndex = 19
        Me.lblSentenceTypeHTM.Text = "HTM:"
        '
        'btnBrowseHDT
        '
        Me.btnBrowseHDT.Location = New System.Drawing.Point(608, 144)
        Me.btnBrowseHDT.Name = "btnBrowseHDT"
        Me.btnBrowseHDT.Size = New System.Drawing.Size(81, 24)
        Me.btnBrowseHDT.TabIndex = 18
        Me.btnBrowseHDT.Text = "Browse..."
        Me.ToolTip.SetToolTip(Me.btnBrowseHDT, "Select text file to which this type of recorded sentences will be written")
        Me.btnBrowseHDT.UseVisualStyleBackColor = True
        '
        'txtFileNameHDT
        '
        Me.txtFileNameHDT.Location = New System.Drawing.Point(152, 144)
        Me.txtFileNameHDT.Name = "txtFileNameHDT"
        Me.txtFileNameHDT.Size = New System.Drawing.Size(448, 22)
        Me.txtFileNameHDT.TabIndex = 17
        Me.ToolTip.SetToolTip(Me.txtFileNameHDT, "Specify text file to which this type of recorded sentences will be written")
        '
        'txtNumHDT
        '
        Me.txtNumHDT.Location = New System.Drawing.Point(96, 144)
        Me.txtNumHDT.Name = "txtNumHDT"
        Me.txtNumHDT.Size = New System.Drawing.Size(40, 22)
        Me.txtNumHDT.TabIndex = 16
        Me.ToolTip.SetToolTip(Me.txtNumHDT, "Maintain series of x files (appends -x to base filename)")
        '
        'chkAppendHDT
        '
        Me.chkAppendHDT.Location = New System.Drawing.Point(56, 146)
        Me.chkAppendHDT.Name = "chkAppendHDT"
        Me.chkAppendHDT.Size = New System.Drawing.Size(16, 16)
        Me.chkAppendHDT.TabIndex = 15
        Me.ToolTip.SetToolTip(Me.chkAppendHDT, "Check to append recorded sentences to existing file (rather than to overwrite the" & _
                " file)")
        Me.chkAppendHDT.UseVisualStyleBackColor = True
        '
        'lblSentenceTypeHDT
        '
        Me.lblSentenceTypeHDT.ForeColor = System.Drawing.Color.Navy
        Me.lblSentenceTypeHDT.Location = New System.Drawing.Point(8, 144)
        Me.lblSentenceTypeHDT.Name = "lblSentenceTypeHDT"
        Me.lblSentenceTypeHDT.Size = New System.Drawing.Size(48, 24)
        Me.lblSentenceTypeHDT.TabIndex = 14
        Me.lblSentenceTypeHDT.Text = "HDT:"
        '
        'btnBrowseHDG
        '
        Me.btnBrowseHDG.Location = New System.Drawing.Point(608, 112)
        Me.btnBrowseHDG.Name = "btnBrowseHDG"
        Me.btnBrowseHDG.Size = New System.Drawing.Size(81, 24)
        Me.btnBrowseHDG.TabIndex = 13
        Me.btnBrowseHDG.Text = "Browse..."
        Me.ToolTip.SetToolTip(Me.btnBrowseHDG, "Select text file to which this type of recorded sentences will be written")
        Me.btnBrowseHDG.UseVisualStyleBackColor = True
        '
        'txtFileNameHDG
        '
        Me.txtFileNameHDG.Location = New System.Drawing.Point(152, 112)
        Me.txtFileNameHDG.Name = "txtFileNameHDG"
        Me.txtFileNameHDG.Size = New System.Drawing.Size(448, 22)
        Me.txtFileNameHDG.TabIndex = 12
        Me.ToolTip.SetToolTip(Me.txtFileNameHDG, "Specify text file to which this type of recorded sentences will be written")
        '
        'txtNumHDG
        '
        Me.txtNumHDG.Location = New System.Drawing.Point(96, 112)
        Me.txtNumHDG.Name = "txtNumHDG"
        Me.txtNumHDG.Size = New System.Drawing.Size(40, 22)
        Me.txtNumHDG.TabIndex = 11
        Me.ToolTip.SetToolTip(Me.txtNumHDG, "Maintain series of x files (appends -x to base filename)")
        '
        'chkAppendHDG
        '
        Me.chkAppendHDG.Location = New System.Drawing.Point(56, 114)
        Me.chkAppendHDG.Name = "chkAppendHDG"
        Me.chkAppendHDG.Size = New System.Drawing.Size(16, 16)
        Me.chkAppendHDG.TabIndex = 10
        Me.ToolTip.SetToolTip(Me.chkAppendHDG, "Check to append recorded sentences to existing file (rather than to overwrite the" & _
                " file)")
        Me.chkAppendHDG.UseVisualStyleBackColor = True
        '
        'lblSentenceTypeHDG
        '
        Me.lblSentenceTypeHDG.ForeColor = System.Drawing.Color.Navy
        Me.lblSentenceTypeHDG.Location = New System.Drawing.Point(8, 112)
        Me.lblSentenceTypeHDG.Name = "lblSentenceTypeHDG"
        Me.lblSentenceTypeHDG.Size = New System.Drawing.Size(48, 24)
        Me.lblSentenceTypeHDG.TabIndex = 9
        Me.lblSentenceTypeHDG.Text = "HDG:"
        '
        'btnBrowseCCD
        '
        Me.btnBrowseCCD.Location = New System.Drawing.Point(608, 80)
        Me.btnBrowseCCD.Name = "btnBrowseCCD"
        Me.btnBrowseCCD.Size = New System.Drawing.Size(81, 24)
        Me.btnBrowseCCD.TabIndex = 8
        Me.btnBrowseCCD.Text = "Browse..."
        Me.ToolTip.SetToolTip(Me.btnBrowseCCD, "Select text file to which this type of recorded sentences will be written")
        Me.btnBrowseCCD.UseVisualStyleBackColor = True
        '
        'txtFileNameCCD
        '
        Me.txtFileNameCCD.Location = New System.Drawing.Point(152, 80)
        Me.txtFileNameCCD.Name = "txtFileNameCCD"
        Me.txtFileNameCCD.Size = New System.Drawing.Size(448, 22)
        Me.txtFileNameCCD.TabIndex = 7
        Me.ToolTip.SetToolTip(Me.txtFileNameCCD, "Specify text file to which this type of recorded sentences will be written")
        '
        'txtNumCCD
        '
        Me.txtNumCCD.Location = New System.Drawing.Point(96, 80)
        Me.txtNumCCD.Name = "txtNumCCD"
        Me.txtNumCCD.Size = New System.Drawing.Size(40, 22)
        Me.txtNumCCD.TabIndex = 6
        Me.ToolTip.SetToolTip(Me.txtNumCCD, "Maintain series of x files (appends -x to base filename)")
        '
        'chkAppendCCD
        '
        Me.chkAppendCCD.Location = New System.Drawing.Point(56, 82)
        Me.chkAppendCCD.Name = "chkAppendCCD"
        Me.chkAppendCCD.Size = New System.Drawing.Size(16, 16)
        Me.chkAppendCCD.TabIndex = 5
        Me.ToolTip.SetToolTip(Me.chkAppendCCD, "Check to append recorded sentences to existing file (rather than to overwrite the" & _
                " file)")
        Me.chkAppendCCD.UseVisualStyleBackColor = True
        '
        'lblSentenceTypeCCD
        '
        Me.lblSentenceTypeCCD.ForeColor = System.Drawing.Color.Navy
        Me.lblSentenceTypeCCD.Location = New System.Drawing.Point(8, 80)
        Me.lblSentenceTypeCCD.Name = "lblSentenceTypeCCD"
        Me.lblSentenceTypeCCD.Size = New System.Drawing.Size(48, 24)
        Me.lblSentenceTypeCCD.TabIndex = 4
        Me.lblSentenceTypeCCD.Text = "CCD:"
        '
        'lblFilename
        '
        Me.lblFilename.ForeColor = System.Drawing.Color.Navy
        Me.lblFilename.Location = New System.Drawing.Point(152, 56)
        Me.lblFilename.Name = "lblFilename"
        Me.lblFilename.Size = New System.Drawing.Size(448, 24)
        Me.lblFilename.TabIndex = 3
        Me.lblFilename.Text = "File to hold recorded sentences"
        Me.lblFilename.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblSeries
        '
        Me.lblSeries.ForeColor = System.Drawing.Color.Navy
        Me.lblSeries.Location = New System.Drawing.Point(96, 40)
        Me.lblSeries.Name = "lblSeries"
        Me.lblSeries.Size = New System.Drawing.Size(56, 40)
        Me.lblSeries.TabIndex = 2
        Me.lblSeries.Text = "File in Series"
        '
        'lblAppend
        '
        Me.lblAppend.ForeColor = System.Drawing.Color.Navy
        Me.lblAppend.Location = New System.Drawing.Point(24, 56)
        Me.lblAppend.Name = "lblAppend"
        Me.lblAppend.Size = New System.Drawing.Size(64, 24)
        Me.lblAppend.TabIndex = 1
        Me.lblAppend.Text = "Append"
        '
        'lblTitleRecord
        '
        Me.lblTitleRecord.Location = New System.Drawing.Point(8, 8)
        Me.lblTitleRecord.Name = "lblTitleRecord"
        Me.lblTitleRecord.Size = New System.Drawing.Size(296, 24)
        Me.lblTitleRecord.TabIndex = 0
        Me.lblTitleRecord.Text = "Specifications for recording data"
        '
        'HelpProvider
        '
        Me.HelpProvider.HelpNamespace = ""
        '
        'timResize
        '
        '
        'panHidden
        '
        Me.panHidden.BackgroundImage = CType(resources.GetObject("panHidden.BackgroundImage"), System.Drawing.Image)
        Me.panHidden.Controls.Add(Me.btnOK)
        Me.panHidden.Controls.Add(Me.btnApply)
        Me.panHidden.Controls.Add(Me.btnClose)
        Me.panHidden.Controls.Add(Me.TabOptions)
        Me.panHidden.Location = New System.Drawing.Point(0, 0)
        Me.panHidden.Name = "panHidden"
        Me.panHidden.Size = New System.Drawing.Size(728, 480)
        Me.panHidden.TabIndex = 6
        '
        'NetResize
        '
        Me.NetResize.AutoSaveLayout = True
        Me.NetResize.DPIAutoResize = False
        Me.NetResize.ParentControl = Me
        '
        'frmOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(727, 482)
        Me.Controls.Add(Me.panHidden)
        Me.DoubleBuffered = True
        Me.HelpProvider.SetHelpKeyword(Me, "Options.htm")
        Me.HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "frmOptions"
        Me.HelpProvider.SetShowHelp(Me, True)
        Me.Tag = "65536"
        Me.Text = "Options"
        Me.TabOptions.ResumeLayout(False)
        Me.tabRecord.ResumeLayout(False)
        Me.tabRecord.PerformLayout()
        Me.panHidden.ResumeLayout(False)
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabOptions As System.Windows.Forms.TabControl
    Friend WithEvents tabRecord As System.Windows.Forms.TabPage
    Friend WithEvents lblAppend As System.Windows.Forms.Label
    Friend WithEvents lblTitleRecord As System.Windows.Forms.Label
    Friend WithEvents lblSentenceTypeCCD As System.Windows.Forms.Label
    Friend WithEvents lblFilename As System.Windows.Forms.Label
    Friend WithEvents lblSeries As System.Windows.Forms.Label
    Friend WithEvents txtFileNameCCD As System.Windows.Forms.TextBox
    Friend WithEvents txtNumCCD As System.Windows.Forms.TextBox
    Friend WithEvents chkAppendCCD As System.Windows.Forms.CheckBox
    Friend WithEvents btnBrowseCCD As System.Windows.Forms.Button
    Friend WithEvents btnBrowseBIN As System.Windows.Forms.Button
    Friend WithEvents txtFileNameBIN As System.Windows.Forms.TextBox
    Friend WithEvents txtNumBIN As System.Windows.Forms.TextBox
    Friend WithEvents chkAppendBIN As System.Windows.Forms.CheckBox
    Friend WithEvents lblSentenceTypeBIN As System.Windows.Forms.Label
    Friend WithEvents btnBrowseXDR As System.Windows.Forms.Button
    Friend WithEvents txtFileNameXDR As System.Windows.Forms.TextBox
    Friend WithEvents txtNumXDR As System.Windows.Forms.TextBox
    Friend WithEvents chkAppendXDR As System.Windows.Forms.CheckBox
    Friend WithEvents lblSentenceTypeXDR As System.Windows.Forms.Label
    Friend WithEvents btnBrowseRCD As System.Windows.Forms.Button
    Friend WithEvents txtFileNameRCD As System.Windows.Forms.TextBox
    Friend WithEvents txtNumRCD As System.Windows.Forms.TextBox
    Friend WithEvents chkAppendRCD As System.Windows.Forms.CheckBox
    Friend WithEvents lblSentenceTypeRCD As System.Windows.Forms.Label
    Friend WithEvents btnBrowseNCD As System.Windows.Forms.Button
    Friend WithEvents txtFileNameNCD As System.Windows.Forms.TextBox
    Friend WithEvents txtNumNCD As System.Windows.Forms.TextBox
    Friend WithEvents chkAppendNCD As System.Windows.Forms.CheckBox
    Friend WithEvents lblSentenceTypeNCD As System.Windows.Forms.Label
    Friend WithEvents btnBrowseHTM As System.Windows.Forms.Button
    Friend WithEvents txtFileNameHTM As System.Windows.Forms.TextBox
    Friend WithEvents txtNumHTM As System.Windows.Forms.TextBox
    Friend WithEvents chkAppendHTM As System.Windows.Forms.CheckBox
    Friend WithEvents lblSentenceTypeHTM As System.Windows.Forms.Label
    Friend WithEvents btnBrowseHDT As System.Windows.Forms.Button
    Friend WithEvents txtFileNameHDT As System.Windows.Forms.TextBox
    Friend WithEvents txtNumHDT As System.Windows.Forms.TextBox
    Friend WithEvents chkAppendHDT As System.Windows.Forms.CheckBox
    Friend WithEvents lblSentenceTypeHDT As System.Windows.Forms.Label
    Friend WithEvents btnBrowseHDG As System.Windows.Forms.Button
    Friend WithEvents txtFileNameHDG As System.Windows.Forms.TextBox
    Friend WithEvents txtNumHDG As System.Windows.Forms.TextBox
    Friend WithEvents chkAppendHDG As System.Windows.Forms.CheckBox
    Friend WithEvents lblSentenceTypeHDG As System.Windows.Forms.Label
    Friend WithEvents lblDisabled As System.Windows.Forms.Label
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents panHidden As System.Windows.Forms.Panel
    Friend WithEvents timResize As System.Windows.Forms.Timer
    Friend WithEvents NetResize As Softgroup.NetResize.NetResize
    Friend WithEvents lblSentenceTypeBNR As System.Windows.Forms.Label
    Friend WithEvents txtFileNameBNR As System.Windows.Forms.TextBox
    Friend WithEvents txtNumBNR As System.Windows.Forms.TextBox
    Friend WithEvents chkAppendBNR As System.Windows.Forms.CheckBox
    Friend WithEvents btnBrowseBNR As System.Windows.Forms.Button
End Class
