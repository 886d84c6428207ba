<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIMU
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIMU))
        Me.NetResize = New Softgroup.NetResize.NetResize(Me.components)
        Me.HelpProvider = New System.Windows.Forms.HelpProvider
        Me.timResize = New System.Windows.Forms.Timer(Me.components)
        Me.panHidden = New System.Windows.Forms.Panel
        Me.txtDisplayUpdateRate = New System.Windows.Forms.TextBox
        Me.lblDisplayUpdateRateUnits = New System.Windows.Forms.Label
        Me.lblLabelDisplayUpdateRate = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.panDblIMU = New System.Windows.Forms.Panel
        Me.lblChecksumErrors = New System.Windows.Forms.Label
        Me.lblLabelChecksumErrors = New System.Windows.Forms.Label
        Me.lblDroppedBytes = New System.Windows.Forms.Label
        Me.lblLabelDroppedBytes = New System.Windows.Forms.Label
        Me.lblGoodPackets = New System.Windows.Forms.Label
        Me.lblLabelGoodPackets = New System.Windows.Forms.Label
        Me.lblDblTempUnits = New System.Windows.Forms.Label
        Me.lblDblGyroXUnits = New System.Windows.Forms.Label
        Me.lblDblGyro = New System.Windows.Forms.Label
        Me.lblDblMagXUnits = New System.Windows.Forms.Label
        Me.lblDblMag = New System.Windows.Forms.Label
        Me.lblDblAccelXUnits = New System.Windows.Forms.Label
        Me.lblLabelDblAccel = New System.Windows.Forms.Label
        Me.lblConvertedData = New System.Windows.Forms.Label
        Me.lblLabelDblGyroZ = New System.Windows.Forms.Label
        Me.lblDblGyroZ = New System.Windows.Forms.Label
        Me.lblLabelDblGyroY = New System.Windows.Forms.Label
        Me.lblDblGyroY = New System.Windows.Forms.Label
        Me.lblLabelDblMagZ = New System.Windows.Forms.Label
        Me.lblDblMagZ = New System.Windows.Forms.Label
        Me.lblLabelDblMagY = New System.Windows.Forms.Label
        Me.lblDblMagY = New System.Windows.Forms.Label
        Me.lblLabelDblTemp = New System.Windows.Forms.Label
        Me.lblDblTemp = New System.Windows.Forms.Label
        Me.lblLabelDblGyroX = New System.Windows.Forms.Label
        Me.lblDblGyroX = New System.Windows.Forms.Label
        Me.lblLabelDblMagX = New System.Windows.Forms.Label
        Me.lblDblMagX = New System.Windows.Forms.Label
        Me.lblLabelDblAccelZ = New System.Windows.Forms.Label
        Me.lblDblAccelZ = New System.Windows.Forms.Label
        Me.lblLabelDblAccelY = New System.Windows.Forms.Label
        Me.lblDblAccelY = New System.Windows.Forms.Label
        Me.lblLabeDblAccelX = New System.Windows.Forms.Label
        Me.lblDblAccelX = New System.Windows.Forms.Label
        Me.panIntIMU = New System.Windows.Forms.Panel
        Me.lblMaxInputLength = New System.Windows.Forms.Label
        Me.lblLabelMaxInputLength = New System.Windows.Forms.Label
        Me.lblReceivedIntegers = New System.Windows.Forms.Label
        Me.lblIntGyro = New System.Windows.Forms.Label
        Me.lblIntMag = New System.Windows.Forms.Label
        Me.lblIntAccel = New System.Windows.Forms.Label
        Me.lblChecksum = New System.Windows.Forms.Label
        Me.lblLabelChecksum = New System.Windows.Forms.Label
        Me.lblPacketCount = New System.Windows.Forms.Label
        Me.lblLabelPacketCount = New System.Windows.Forms.Label
        Me.lblLabelIntGyroZ = New System.Windows.Forms.Label
        Me.lblIntGyroZ = New System.Windows.Forms.Label
        Me.lblLabelIntGyroY = New System.Windows.Forms.Label
        Me.lblIntGyroY = New System.Windows.Forms.Label
        Me.lblLabelIntMagZ = New System.Windows.Forms.Label
        Me.lblIntMagZ = New System.Windows.Forms.Label
        Me.lblLabelIntMagY = New System.Windows.Forms.Label
        Me.lblIntMagY = New System.Windows.Forms.Label
        Me.lblLabelIntTemp = New System.Windows.Forms.Label
        Me.lblIntTemp = New System.Windows.Forms.Label
        Me.lblLabelIntGyroX = New System.Windows.Forms.Label
        Me.lblIntGyroX = New System.Windows.Forms.Label
        Me.lblLabelIntMagX = New System.Windows.Forms.Label
        Me.lblIntMagX = New System.Windows.Forms.Label
        Me.lblLabelIntAccelZ = New System.Windows.Forms.Label
        Me.lblIntAccelZ = New System.Windows.Forms.Label
        Me.lblLabelIntAccelY = New System.Windows.Forms.Label
        Me.lblIntAccelY = New System.Windows.Forms.Label
        Me.lblLabeIntAccelX = New System.Windows.Forms.Label
        Me.lblIntAccelX = New System.Windows.Forms.Label
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panHidden.SuspendLayout()
        Me.panDblIMU.SuspendLayout()
        Me.panIntIMU.SuspendLayout()
        Me.SuspendLayout()
        '
        'NetResize
        '
        Me.NetResize.AutoSaveLayout = True
        Me.NetResize.DPIAutoResize = False
        Me.NetResize.ParentControl = Me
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
        Me.panHidden.BackColor = System.Drawing.Color.Transparent
        Me.panHidden.BackgroundImage = CType(resources.GetObject("panHidden.BackgroundImage"), System.Drawing.Image)
        Me.panHidden.Controls.Add(Me.txtDisplayUpdateRate)
        Me.panHidden.Controls.Add(Me.lblDisplayUpdateRateUnits)
        Me.panHidden.Controls.Add(Me.lblLabelDisplayUpdateRate)
        Me.panHidden.Controls.Add(Me.btnClose)
        Me.panHidden.Controls.Add(Me.panDblIMU)
        Me.panHidden.Controls.Add(Me.panIntIMU)
        Me.panHidden.Location = New System.Drawing.Point(-2, -2)
        Me.panHidden.Name = "panHidden"
        Me.panHidden.Size = New System.Drawing.Size(634, 554)
        Me.panHidden.TabIndex = 0
        '
        'txtDisplayUpdateRate
        '
        Me.txtDisplayUpdateRate.Location = New System.Drawing.Point(240, 488)
        Me.txtDisplayUpdateRate.Name = "txtDisplayUpdateRate"
        Me.txtDisplayUpdateRate.Size = New System.Drawing.Size(48, 22)
        Me.txtDisplayUpdateRate.TabIndex = 6
        Me.txtDisplayUpdateRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip.SetToolTip(Me.txtDisplayUpdateRate, "Hit Enter or Tab to accept")
        '
        'lblDisplayUpdateRateUnits
        '
        Me.lblDisplayUpdateRateUnits.Font = New System.Drawing.Font("Courier New", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisplayUpdateRateUnits.ForeColor = System.Drawing.Color.Navy
        Me.lblDisplayUpdateRateUnits.Location = New System.Drawing.Point(296, 488)
        Me.lblDisplayUpdateRateUnits.Name = "lblDisplayUpdateRateUnits"
        Me.lblDisplayUpdateRateUnits.Size = New System.Drawing.Size(39, 24)
        Me.lblDisplayUpdateRateUnits.TabIndex = 4
        Me.lblDisplayUpdateRateUnits.Text = "Hz"
        '
        'lblLabelDisplayUpdateRate
        '
        Me.lblLabelDisplayUpdateRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelDisplayUpdateRate.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelDisplayUpdateRate.Location = New System.Drawing.Point(17, 489)
        Me.lblLabelDisplayUpdateRate.Name = "lblLabelDisplayUpdateRate"
        Me.lblLabelDisplayUpdateRate.Size = New System.Drawing.Size(223, 24)
        Me.lblLabelDisplayUpdateRate.TabIndex = 2
        Me.lblLabelDisplayUpdateRate.Text = "Display Update Rate:"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(520, 488)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 32)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "&Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'panDblIMU
        '
        Me.panDblIMU.BackColor = System.Drawing.Color.Gainsboro
        Me.panDblIMU.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panDblIMU.Controls.Add(Me.lblChecksumErrors)
        Me.panDblIMU.Controls.Add(Me.lblLabelChecksumErrors)
        Me.panDblIMU.Controls.Add(Me.lblDroppedBytes)
        Me.panDblIMU.Controls.Add(Me.lblLabelDroppedBytes)
        Me.panDblIMU.Controls.Add(Me.lblGoodPackets)
        Me.panDblIMU.Controls.Add(Me.lblLabelGoodPackets)
        Me.panDblIMU.Controls.Add(Me.lblDblTempUnits)
        Me.panDblIMU.Controls.Add(Me.lblDblGyroXUnits)
        Me.panDblIMU.Controls.Add(Me.lblDblGyro)
        Me.panDblIMU.Controls.Add(Me.lblDblMagXUnits)
        Me.panDblIMU.Controls.Add(Me.lblDblMag)
        Me.panDblIMU.Controls.Add(Me.lblDblAccelXUnits)
        Me.panDblIMU.Controls.Add(Me.lblLabelDblAccel)
        Me.panDblIMU.Controls.Add(Me.lblConvertedData)
        Me.panDblIMU.Controls.Add(Me.lblLabelDblGyroZ)
        Me.panDblIMU.Controls.Add(Me.lblDblGyroZ)
        Me.panDblIMU.Controls.Add(Me.lblLabelDblGyroY)
        Me.panDblIMU.Controls.Add(Me.lblDblGyroY)
        Me.panDblIMU.Controls.Add(Me.lblLabelDblMagZ)
        Me.panDblIMU.Controls.Add(Me.lblDblMagZ)
        Me.panDblIMU.Controls.Add(Me.lblLabelDblMagY)
        Me.panDblIMU.Controls.Add(Me.lblDblMagY)
        Me.panDblIMU.Controls.Add(Me.lblLabelDblTemp)
        Me.panDblIMU.Controls.Add(Me.lblDblTemp)
        Me.panDblIMU.Controls.Add(Me.lblLabelDblGyroX)
        Me.panDblIMU.Controls.Add(Me.lblDblGyroX)
        Me.panDblIMU.Controls.Add(Me.lblLabelDblMagX)
        Me.panDblIMU.Controls.Add(Me.lblDblMagX)
        Me.panDblIMU.Controls.Add(Me.lblLabelDblAccelZ)
        Me.panDblIMU.Controls.Add(Me.lblDblAccelZ)
        Me.panDblIMU.Controls.Add(Me.lblLabelDblAccelY)
        Me.panDblIMU.Controls.Add(Me.lblDblAccelY)
        Me.panDblIMU.Controls.Add(Me.lblLabeDblAccelX)
        Me.panDblIMU.Controls.Add(Me.lblDblAccelX)
        Me.panDblIMU.Location = New System.Drawing.Point(296, 16)
        Me.panDblIMU.Name = "panDblIMU"
        Me.panDblIMU.Size = New System.Drawing.Size(320, 464)
        Me.panDblIMU.TabIndex = 1
        '
        'lblChecksumErrors
        '
        Me.lblChecksumErrors.Font = New System.Drawing.Font("Courier New", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChecksumErrors.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblChecksumErrors.Location = New System.Drawing.Point(216, 424)
        Me.lblChecksumErrors.Name = "lblChecksumErrors"
        Me.lblChecksumErrors.Size = New System.Drawing.Size(88, 24)
        Me.lblChecksumErrors.TabIndex = 33
        Me.lblChecksumErrors.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelChecksumErrors
        '
        Me.lblLabelChecksumErrors.Font = New System.Drawing.Font("Courier New", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelChecksumErrors.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelChecksumErrors.Location = New System.Drawing.Point(8, 424)
        Me.lblLabelChecksumErrors.Name = "lblLabelChecksumErrors"
        Me.lblLabelChecksumErrors.Size = New System.Drawing.Size(208, 24)
        Me.lblLabelChecksumErrors.TabIndex = 32
        Me.lblLabelChecksumErrors.Text = "Checksum Errors:"
        '
        'lblDroppedBytes
        '
        Me.lblDroppedBytes.Font = New System.Drawing.Font("Courier New", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDroppedBytes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDroppedBytes.Location = New System.Drawing.Point(216, 400)
        Me.lblDroppedBytes.Name = "lblDroppedBytes"
        Me.lblDroppedBytes.Size = New System.Drawing.Size(88, 24)
        Me.lblDroppedBytes.TabIndex = 31
        Me.lblDroppedBytes.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelDroppedBytes
        '
        Me.lblLabelDroppedBytes.Font = New System.Drawing.Font("Courier New", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelDroppedBytes.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelDroppedBytes.Location = New System.Drawing.Point(8, 400)
        Me.lblLabelDroppedBytes.Name = "lblLabelDroppedBytes"
        Me.lblLabelDroppedBytes.Size = New System.Drawing.Size(208, 24)
        Me.lblLabelDroppedBytes.TabIndex = 30
        Me.lblLabelDroppedBytes.Text = "Dropped Bytes:"
        '
        'lblGoodPackets
        '
        Me.lblGoodPackets.Font = New System.Drawing.Font("Courier New", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGoodPackets.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGoodPackets.Location = New System.Drawing.Point(216, 376)
        Me.lblGoodPackets.Name = "lblGoodPackets"
        Me.lblGoodPackets.Size = New System.Drawing.Size(88, 24)
        Me.lblGoodPackets.TabIndex = 29
        Me.lblGoodPackets.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelGoodPackets
        '
        Me.lblLabelGoodPackets.Font = New System.Drawing.Font("Courier New", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelGoodPackets.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelGoodPackets.Location = New System.Drawing.Point(8, 376)
        Me.lblLabelGoodPackets.Name = "lblLabelGoodPackets"
        Me.lblLabelGoodPackets.Size = New System.Drawing.Size(208, 24)
        Me.lblLabelGoodPackets.TabIndex = 28
        Me.lblLabelGoodPackets.Text = "Good Packets:"
        '
        'lblDblTempUnits
        '
        Me.lblDblTempUnits.Font = New System.Drawing.Font("Courier New", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDblTempUnits.ForeColor = System.Drawing.Color.Navy
        Me.lblDblTempUnits.Location = New System.Drawing.Point(240, 344)
        Me.lblDblTempUnits.Name = "lblDblTempUnits"
        Me.lblDblTempUnits.Size = New System.Drawing.Size(64, 24)
        Me.lblDblTempUnits.TabIndex = 27
        Me.lblDblTempUnits.Text = "°C"
        '
        'lblDblGyroXUnits
        '
        Me.lblDblGyroXUnits.Font = New System.Drawing.Font("Courier New", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDblGyroXUnits.ForeColor = System.Drawing.Color.Navy
        Me.lblDblGyroXUnits.Location = New System.Drawing.Point(240, 264)
        Me.lblDblGyroXUnits.Name = "lblDblGyroXUnits"
        Me.lblDblGyroXUnits.Size = New System.Drawing.Size(64, 24)
        Me.lblDblGyroXUnits.TabIndex = 20
        Me.lblDblGyroXUnits.Text = "°/sec"
        '
        'lblDblGyro
        '
        Me.lblDblGyro.Font = New System.Drawing.Font("Arial", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDblGyro.ForeColor = System.Drawing.Color.Black
        Me.lblDblGyro.Location = New System.Drawing.Point(8, 240)
        Me.lblDblGyro.Name = "lblDblGyro"
        Me.lblDblGyro.Size = New System.Drawing.Size(136, 24)
        Me.lblDblGyro.TabIndex = 17
        Me.lblDblGyro.Text = "Gyro"
        '
        'lblDblMagXUnits
        '
        Me.lblDblMagXUnits.Font = New System.Drawing.Font("Courier New", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDblMagXUnits.ForeColor = System.Drawing.Color.Navy
        Me.lblDblMagXUnits.Location = New System.Drawing.Point(240, 168)
        Me.lblDblMagXUnits.Name = "lblDblMagXUnits"
        Me.lblDblMagXUnits.Size = New System.Drawing.Size(64, 24)
        Me.lblDblMagXUnits.TabIndex = 12
        Me.lblDblMagXUnits.Text = "gauss"
        '
        'lblDblMag
        '
        Me.lblDblMag.Font = New System.Drawing.Font("Arial", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDblMag.ForeColor = System.Drawing.Color.Black
        Me.lblDblMag.Location = New System.Drawing.Point(8, 144)
        Me.lblDblMag.Name = "lblDblMag"
        Me.lblDblMag.Size = New System.Drawing.Size(136, 24)
        Me.lblDblMag.TabIndex = 9
        Me.lblDblMag.Text = "Mag"
        '
        'lblDblAccelXUnits
        '
        Me.lblDblAccelXUnits.Font = New System.Drawing.Font("Courier New", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDblAccelXUnits.ForeColor = System.Drawing.Color.Navy
        Me.lblDblAccelXUnits.Location = New System.Drawing.Point(240, 72)
        Me.lblDblAccelXUnits.Name = "lblDblAccelXUnits"
        Me.lblDblAccelXUnits.Size = New System.Drawing.Size(24, 24)
        Me.lblDblAccelXUnits.TabIndex = 4
        Me.lblDblAccelXUnits.Text = "g"
        '
        'lblLabelDblAccel
        '
        Me.lblLabelDblAccel.Font = New System.Drawing.Font("Arial", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelDblAccel.ForeColor = System.Drawing.Color.Black
        Me.lblLabelDblAccel.Location = New System.Drawing.Point(8, 48)
        Me.lblLabelDblAccel.Name = "lblLabelDblAccel"
        Me.lblLabelDblAccel.Size = New System.Drawing.Size(136, 24)
        Me.lblLabelDblAccel.TabIndex = 1
        Me.lblLabelDblAccel.Text = "Accel"
        '
        'lblConvertedData
        '
        Me.lblConvertedData.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConvertedData.ForeColor = System.Drawing.Color.Black
        Me.lblConvertedData.Location = New System.Drawing.Point(8, 8)
        Me.lblConvertedData.Name = "lblConvertedData"
        Me.lblConvertedData.Size = New System.Drawing.Size(224, 32)
        Me.lblConvertedData.TabIndex = 0
        Me.lblConvertedData.Text = "Converted Data"
        '
        'lblLabelDblGyroZ
        '
        Me.lblLabelDblGyroZ.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelDblGyroZ.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelDblGyroZ.Location = New System.Drawing.Point(24, 312)
        Me.lblLabelDblGyroZ.Name = "lblLabelDblGyroZ"
        Me.lblLabelDblGyroZ.Size = New System.Drawing.Size(48, 24)
        Me.lblLabelDblGyroZ.TabIndex = 23
        Me.lblLabelDblGyroZ.Text = "Z:"
        '
        'lblDblGyroZ
        '
        Me.lblDblGyroZ.BackColor = System.Drawing.Color.Gainsboro
        Me.lblDblGyroZ.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDblGyroZ.Location = New System.Drawing.Point(88, 312)
        Me.lblDblGyroZ.Name = "lblDblGyroZ"
        Me.lblDblGyroZ.Size = New System.Drawing.Size(152, 24)
        Me.lblDblGyroZ.TabIndex = 24
        Me.lblDblGyroZ.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelDblGyroY
        '
        Me.lblLabelDblGyroY.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelDblGyroY.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelDblGyroY.Location = New System.Drawing.Point(24, 288)
        Me.lblLabelDblGyroY.Name = "lblLabelDblGyroY"
        Me.lblLabelDblGyroY.Size = New System.Drawing.Size(48, 24)
        Me.lblLabelDblGyroY.TabIndex = 21
        Me.lblLabelDblGyroY.Text = "Y:"
        '
        'lblDblGyroY
        '
        Me.lblDblGyroY.BackColor = System.Drawing.Color.Gainsboro
        Me.lblDblGyroY.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDblGyroY.Location = New System.Drawing.Point(88, 288)
        Me.lblDblGyroY.Name = "lblDblGyroY"
        Me.lblDblGyroY.Size = New System.Drawing.Size(152, 24)
        Me.lblDblGyroY.TabIndex = 22
        Me.lblDblGyroY.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelDblMagZ
        '
        Me.lblLabelDblMagZ.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelDblMagZ.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelDblMagZ.Location = New System.Drawing.Point(24, 216)
        Me.lblLabelDblMagZ.Name = "lblLabelDblMagZ"
        Me.lblLabelDblMagZ.Size = New System.Drawing.Size(48, 24)
        Me.lblLabelDblMagZ.TabIndex = 15
        Me.lblLabelDblMagZ.Text = "Z:"
        '
        'lblDblMagZ
        '
        Me.lblDblMagZ.BackColor = System.Drawing.Color.Gainsboro
        Me.lblDblMagZ.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDblMagZ.Location = New System.Drawing.Point(88, 216)
        Me.lblDblMagZ.Name = "lblDblMagZ"
        Me.lblDblMagZ.Size = New System.Drawing.Size(152, 24)
        Me.lblDblMagZ.TabIndex = 16
        Me.lblDblMagZ.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelDblMagY
        '
        Me.lblLabelDblMagY.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelDblMagY.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelDblMagY.Location = New System.Drawing.Point(24, 192)
        Me.lblLabelDblMagY.Name = "lblLabelDblMagY"
        Me.lblLabelDblMagY.Size = New System.Drawing.Size(48, 24)
        Me.lblLabelDblMagY.TabIndex = 13
        Me.lblLabelDblMagY.Text = "Y:"
        '
        'lblDblMagY
        '
        Me.lblDblMagY.BackColor = System.Drawing.Color.Gainsboro
        Me.lblDblMagY.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDblMagY.Location = New System.Drawing.Point(88, 192)
        Me.lblDblMagY.Name = "lblDblMagY"
        Me.lblDblMagY.Size = New System.Drawing.Size(152, 24)
        Me.lblDblMagY.TabIndex = 14
        Me.lblDblMagY.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelDblTemp
        '
        Me.lblLabelDblTemp.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelDblTemp.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelDblTemp.Location = New System.Drawing.Point(8, 344)
        Me.lblLabelDblTemp.Name = "lblLabelDblTemp"
        Me.lblLabelDblTemp.Size = New System.Drawing.Size(120, 24)
        Me.lblLabelDblTemp.TabIndex = 25
        Me.lblLabelDblTemp.Text = "Temp:"
        '
        'lblDblTemp
        '
        Me.lblDblTemp.BackColor = System.Drawing.Color.Gainsboro
        Me.lblDblTemp.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDblTemp.Location = New System.Drawing.Point(128, 344)
        Me.lblDblTemp.Name = "lblDblTemp"
        Me.lblDblTemp.Size = New System.Drawing.Size(112, 24)
        Me.lblDblTemp.TabIndex = 26
        Me.lblDblTemp.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelDblGyroX
        '
        Me.lblLabelDblGyroX.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelDblGyroX.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelDblGyroX.Location = New System.Drawing.Point(24, 264)
        Me.lblLabelDblGyroX.Name = "lblLabelDblGyroX"
        Me.lblLabelDblGyroX.Size = New System.Drawing.Size(48, 24)
        Me.lblLabelDblGyroX.TabIndex = 18
        Me.lblLabelDblGyroX.Text = "X:"
        '
        'lblDblGyroX
        '
        Me.lblDblGyroX.BackColor = System.Drawing.Color.Gainsboro
        Me.lblDblGyroX.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDblGyroX.Location = New System.Drawing.Point(88, 264)
        Me.lblDblGyroX.Name = "lblDblGyroX"
        Me.lblDblGyroX.Size = New System.Drawing.Size(152, 24)
        Me.lblDblGyroX.TabIndex = 19
        Me.lblDblGyroX.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelDblMagX
        '
        Me.lblLabelDblMagX.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelDblMagX.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelDblMagX.Location = New System.Drawing.Point(24, 168)
        Me.lblLabelDblMagX.Name = "lblLabelDblMagX"
        Me.lblLabelDblMagX.Size = New System.Drawing.Size(48, 24)
        Me.lblLabelDblMagX.TabIndex = 10
        Me.lblLabelDblMagX.Text = "X:"
        '
        'lblDblMagX
        '
        Me.lblDblMagX.BackColor = System.Drawing.Color.Gainsboro
        Me.lblDblMagX.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDblMagX.Location = New System.Drawing.Point(88, 168)
        Me.lblDblMagX.Name = "lblDblMagX"
        Me.lblDblMagX.Size = New System.Drawing.Size(152, 24)
        Me.lblDblMagX.TabIndex = 11
        Me.lblDblMagX.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelDblAccelZ
        '
        Me.lblLabelDblAccelZ.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelDblAccelZ.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelDblAccelZ.Location = New System.Drawing.Point(24, 120)
        Me.lblLabelDblAccelZ.Name = "lblLabelDblAccelZ"
        Me.lblLabelDblAccelZ.Size = New System.Drawing.Size(48, 24)
        Me.lblLabelDblAccelZ.TabIndex = 7
        Me.lblLabelDblAccelZ.Text = "Z:"
        '
        'lblDblAccelZ
        '
        Me.lblDblAccelZ.BackColor = System.Drawing.Color.Gainsboro
        Me.lblDblAccelZ.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDblAccelZ.Location = New System.Drawing.Point(88, 120)
        Me.lblDblAccelZ.Name = "lblDblAccelZ"
        Me.lblDblAccelZ.Size = New System.Drawing.Size(152, 24)
        Me.lblDblAccelZ.TabIndex = 8
        Me.lblDblAccelZ.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelDblAccelY
        '
        Me.lblLabelDblAccelY.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelDblAccelY.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelDblAccelY.Location = New System.Drawing.Point(24, 96)
        Me.lblLabelDblAccelY.Name = "lblLabelDblAccelY"
        Me.lblLabelDblAccelY.Size = New System.Drawing.Size(48, 24)
        Me.lblLabelDblAccelY.TabIndex = 5
        Me.lblLabelDblAccelY.Text = "Y:"
        '
        'lblDblAccelY
        '
        Me.lblDblAccelY.BackColor = System.Drawing.Color.Gainsboro
        Me.lblDblAccelY.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDblAccelY.Location = New System.Drawing.Point(88, 96)
        Me.lblDblAccelY.Name = "lblDblAccelY"
        Me.lblDblAccelY.Size = New System.Drawing.Size(152, 24)
        Me.lblDblAccelY.TabIndex = 6
        Me.lblDblAccelY.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabeDblAccelX
        '
        Me.lblLabeDblAccelX.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabeDblAccelX.ForeColor = System.Drawing.Color.Navy
        Me.lblLabeDblAccelX.Location = New System.Drawing.Point(24, 72)
        Me.lblLabeDblAccelX.Name = "lblLabeDblAccelX"
        Me.lblLabeDblAccelX.Size = New System.Drawing.Size(48, 24)
        Me.lblLabeDblAccelX.TabIndex = 2
        Me.lblLabeDblAccelX.Text = "X:"
        '
        'lblDblAccelX
        '
        Me.lblDblAccelX.BackColor = System.Drawing.Color.Gainsboro
        Me.lblDblAccelX.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDblAccelX.Location = New System.Drawing.Point(88, 72)
        Me.lblDblAccelX.Name = "lblDblAccelX"
        Me.lblDblAccelX.Size = New System.Drawing.Size(152, 24)
        Me.lblDblAccelX.TabIndex = 3
        Me.lblDblAccelX.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'panIntIMU
        '
        Me.panIntIMU.BackColor = System.Drawing.Color.Gainsboro
        Me.panIntIMU.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panIntIMU.Controls.Add(Me.lblMaxInputLength)
        Me.panIntIMU.Controls.Add(Me.lblLabelMaxInputLength)
        Me.panIntIMU.Controls.Add(Me.lblReceivedIntegers)
        Me.panIntIMU.Controls.Add(Me.lblIntGyro)
        Me.panIntIMU.Controls.Add(Me.lblIntMag)
        Me.panIntIMU.Controls.Add(Me.lblIntAccel)
        Me.panIntIMU.Controls.Add(Me.lblChecksum)
        Me.panIntIMU.Controls.Add(Me.lblLabelChecksum)
        Me.panIntIMU.Controls.Add(Me.lblPacketCount)
        Me.panIntIMU.Controls.Add(Me.lblLabelPacketCount)
        Me.panIntIMU.Controls.Add(Me.lblLabelIntGyroZ)
        Me.panIntIMU.Controls.Add(Me.lblIntGyroZ)
        Me.panIntIMU.Controls.Add(Me.lblLabelIntGyroY)
        Me.panIntIMU.Controls.Add(Me.lblIntGyroY)
        Me.panIntIMU.Controls.Add(Me.lblLabelIntMagZ)
        Me.panIntIMU.Controls.Add(Me.lblIntMagZ)
        Me.panIntIMU.Controls.Add(Me.lblLabelIntMagY)
        Me.panIntIMU.Controls.Add(Me.lblIntMagY)
        Me.panIntIMU.Controls.Add(Me.lblLabelIntTemp)
        Me.panIntIMU.Controls.Add(Me.lblIntTemp)
        Me.panIntIMU.Controls.Add(Me.lblLabelIntGyroX)
        Me.panIntIMU.Controls.Add(Me.lblIntGyroX)
        Me.panIntIMU.Controls.Add(Me.lblLabelIntMagX)
        Me.panIntIMU.Controls.Add(Me.lblIntMagX)
        Me.panIntIMU.Controls.Add(Me.lblLabelIntAccelZ)
        Me.panIntIMU.Controls.Add(Me.lblIntAccelZ)
        Me.panIntIMU.Controls.Add(Me.lblLabelIntAccelY)
        Me.panIntIMU.Controls.Add(Me.lblIntAccelY)
        Me.panIntIMU.Controls.Add(Me.lblLabeIntAccelX)
        Me.panIntIMU.Controls.Add(Me.lblIntAccelX)
        Me.panIntIMU.Font = New System.Drawing.Font("Courier New", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panIntIMU.Location = New System.Drawing.Point(16, 16)
        Me.panIntIMU.Name = "panIntIMU"
        Me.panIntIMU.Size = New System.Drawing.Size(256, 464)
        Me.panIntIMU.TabIndex = 0
        '
        'lblMaxInputLength
        '
        Me.lblMaxInputLength.Font = New System.Drawing.Font("Courier New", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaxInputLength.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMaxInputLength.Location = New System.Drawing.Point(168, 424)
        Me.lblMaxInputLength.Name = "lblMaxInputLength"
        Me.lblMaxInputLength.Size = New System.Drawing.Size(72, 24)
        Me.lblMaxInputLength.TabIndex = 29
        Me.lblMaxInputLength.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblMaxInputLength.Visible = False
        '
        'lblLabelMaxInputLength
        '
        Me.lblLabelMaxInputLength.Font = New System.Drawing.Font("Courier New", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelMaxInputLength.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelMaxInputLength.Location = New System.Drawing.Point(8, 424)
        Me.lblLabelMaxInputLength.Name = "lblLabelMaxInputLength"
        Me.lblLabelMaxInputLength.Size = New System.Drawing.Size(160, 24)
        Me.lblLabelMaxInputLength.TabIndex = 28
        Me.lblLabelMaxInputLength.Text = "Max Input Len:"
        Me.lblLabelMaxInputLength.Visible = False
        '
        'lblReceivedIntegers
        '
        Me.lblReceivedIntegers.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReceivedIntegers.ForeColor = System.Drawing.Color.Black
        Me.lblReceivedIntegers.Location = New System.Drawing.Point(8, 8)
        Me.lblReceivedIntegers.Name = "lblReceivedIntegers"
        Me.lblReceivedIntegers.Size = New System.Drawing.Size(224, 32)
        Me.lblReceivedIntegers.TabIndex = 0
        Me.lblReceivedIntegers.Text = "Received Integers"
        '
        'lblIntGyro
        '
        Me.lblIntGyro.Font = New System.Drawing.Font("Arial", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntGyro.ForeColor = System.Drawing.Color.Black
        Me.lblIntGyro.Location = New System.Drawing.Point(8, 240)
        Me.lblIntGyro.Name = "lblIntGyro"
        Me.lblIntGyro.Size = New System.Drawing.Size(104, 24)
        Me.lblIntGyro.TabIndex = 15
        Me.lblIntGyro.Text = "Gyro"
        '
        'lblIntMag
        '
        Me.lblIntMag.Font = New System.Drawing.Font("Arial", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntMag.ForeColor = System.Drawing.Color.Black
        Me.lblIntMag.Location = New System.Drawing.Point(8, 144)
        Me.lblIntMag.Name = "lblIntMag"
        Me.lblIntMag.Size = New System.Drawing.Size(104, 24)
        Me.lblIntMag.TabIndex = 8
        Me.lblIntMag.Text = "Mag"
        '
        'lblIntAccel
        '
        Me.lblIntAccel.Font = New System.Drawing.Font("Arial", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntAccel.ForeColor = System.Drawing.Color.Black
        Me.lblIntAccel.Location = New System.Drawing.Point(8, 48)
        Me.lblIntAccel.Name = "lblIntAccel"
        Me.lblIntAccel.Size = New System.Drawing.Size(104, 24)
        Me.lblIntAccel.TabIndex = 1
        Me.lblIntAccel.Text = "Accel"
        '
        'lblChecksum
        '
        Me.lblChecksum.Font = New System.Drawing.Font("Courier New", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChecksum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblChecksum.Location = New System.Drawing.Point(168, 400)
        Me.lblChecksum.Name = "lblChecksum"
        Me.lblChecksum.Size = New System.Drawing.Size(72, 24)
        Me.lblChecksum.TabIndex = 27
        Me.lblChecksum.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelChecksum
        '
        Me.lblLabelChecksum.Font = New System.Drawing.Font("Courier New", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelChecksum.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelChecksum.Location = New System.Drawing.Point(8, 400)
        Me.lblLabelChecksum.Name = "lblLabelChecksum"
        Me.lblLabelChecksum.Size = New System.Drawing.Size(160, 24)
        Me.lblLabelChecksum.TabIndex = 26
        Me.lblLabelChecksum.Text = "Checksum:"
        '
        'lblPacketCount
        '
        Me.lblPacketCount.Font = New System.Drawing.Font("Courier New", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPacketCount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPacketCount.Location = New System.Drawing.Point(168, 376)
        Me.lblPacketCount.Name = "lblPacketCount"
        Me.lblPacketCount.Size = New System.Drawing.Size(72, 24)
        Me.lblPacketCount.TabIndex = 25
        Me.lblPacketCount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelPacketCount
        '
        Me.lblLabelPacketCount.Font = New System.Drawing.Font("Courier New", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelPacketCount.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelPacketCount.Location = New System.Drawing.Point(8, 376)
        Me.lblLabelPacketCount.Name = "lblLabelPacketCount"
        Me.lblLabelPacketCount.Size = New System.Drawing.Size(160, 24)
        Me.lblLabelPacketCount.TabIndex = 24
        Me.lblLabelPacketCount.Text = "Packet Count:"
        '
        'lblLabelIntGyroZ
        '
        Me.lblLabelIntGyroZ.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelIntGyroZ.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelIntGyroZ.Location = New System.Drawing.Point(24, 312)
        Me.lblLabelIntGyroZ.Name = "lblLabelIntGyroZ"
        Me.lblLabelIntGyroZ.Size = New System.Drawing.Size(48, 24)
        Me.lblLabelIntGyroZ.TabIndex = 20
        Me.lblLabelIntGyroZ.Text = "Z:"
        '
        'lblIntGyroZ
        '
        Me.lblIntGyroZ.BackColor = System.Drawing.Color.Gainsboro
        Me.lblIntGyroZ.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntGyroZ.Location = New System.Drawing.Point(128, 312)
        Me.lblIntGyroZ.Name = "lblIntGyroZ"
        Me.lblIntGyroZ.Size = New System.Drawing.Size(112, 24)
        Me.lblIntGyroZ.TabIndex = 21
        Me.lblIntGyroZ.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelIntGyroY
        '
        Me.lblLabelIntGyroY.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelIntGyroY.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelIntGyroY.Location = New System.Drawing.Point(24, 288)
        Me.lblLabelIntGyroY.Name = "lblLabelIntGyroY"
        Me.lblLabelIntGyroY.Size = New System.Drawing.Size(48, 24)
        Me.lblLabelIntGyroY.TabIndex = 18
        Me.lblLabelIntGyroY.Text = "Y:"
        '
        'lblIntGyroY
        '
        Me.lblIntGyroY.BackColor = System.Drawing.Color.Gainsboro
        Me.lblIntGyroY.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntGyroY.Location = New System.Drawing.Point(128, 288)
        Me.lblIntGyroY.Name = "lblIntGyroY"
        Me.lblIntGyroY.Size = New System.Drawing.Size(112, 24)
        Me.lblIntGyroY.TabIndex = 19
        Me.lblIntGyroY.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelIntMagZ
        '
        Me.lblLabelIntMagZ.BackColor = System.Drawing.Color.Gainsboro
        Me.lblLabelIntMagZ.Font = New System.Drawing.Font("Courier New", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelIntMagZ.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelIntMagZ.Location = New System.Drawing.Point(24, 216)
        Me.lblLabelIntMagZ.Name = "lblLabelIntMagZ"
        Me.lblLabelIntMagZ.Size = New System.Drawing.Size(48, 24)
        Me.lblLabelIntMagZ.TabIndex = 13
        Me.lblLabelIntMagZ.Text = "Z:"
        '
        'lblIntMagZ
        '
        Me.lblIntMagZ.BackColor = System.Drawing.Color.Gainsboro
        Me.lblIntMagZ.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntMagZ.Location = New System.Drawing.Point(128, 216)
        Me.lblIntMagZ.Name = "lblIntMagZ"
        Me.lblIntMagZ.Size = New System.Drawing.Size(112, 24)
        Me.lblIntMagZ.TabIndex = 14
        Me.lblIntMagZ.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelIntMagY
        '
        Me.lblLabelIntMagY.BackColor = System.Drawing.Color.Gainsboro
        Me.lblLabelIntMagY.Font = New System.Drawing.Font("Courier New", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelIntMagY.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelIntMagY.Location = New System.Drawing.Point(24, 192)
        Me.lblLabelIntMagY.Name = "lblLabelIntMagY"
        Me.lblLabelIntMagY.Size = New System.Drawing.Size(48, 24)
        Me.lblLabelIntMagY.TabIndex = 11
        Me.lblLabelIntMagY.Text = "Y:"
        '
        'lblIntMagY
        '
        Me.lblIntMagY.BackColor = System.Drawing.Color.Gainsboro
        Me.lblIntMagY.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntMagY.Location = New System.Drawing.Point(128, 192)
        Me.lblIntMagY.Name = "lblIntMagY"
        Me.lblIntMagY.Size = New System.Drawing.Size(112, 24)
        Me.lblIntMagY.TabIndex = 12
        Me.lblIntMagY.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelIntTemp
        '
        Me.lblLabelIntTemp.BackColor = System.Drawing.Color.Gainsboro
        Me.lblLabelIntTemp.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelIntTemp.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelIntTemp.Location = New System.Drawing.Point(8, 344)
        Me.lblLabelIntTemp.Name = "lblLabelIntTemp"
        Me.lblLabelIntTemp.Size = New System.Drawing.Size(120, 24)
        Me.lblLabelIntTemp.TabIndex = 22
        Me.lblLabelIntTemp.Text = "Temp:"
        '
        'lblIntTemp
        '
        Me.lblIntTemp.BackColor = System.Drawing.Color.Gainsboro
        Me.lblIntTemp.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntTemp.Location = New System.Drawing.Point(128, 344)
        Me.lblIntTemp.Name = "lblIntTemp"
        Me.lblIntTemp.Size = New System.Drawing.Size(112, 24)
        Me.lblIntTemp.TabIndex = 23
        Me.lblIntTemp.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelIntGyroX
        '
        Me.lblLabelIntGyroX.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelIntGyroX.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelIntGyroX.Location = New System.Drawing.Point(24, 264)
        Me.lblLabelIntGyroX.Name = "lblLabelIntGyroX"
        Me.lblLabelIntGyroX.Size = New System.Drawing.Size(48, 24)
        Me.lblLabelIntGyroX.TabIndex = 16
        Me.lblLabelIntGyroX.Text = "X:"
        '
        'lblIntGyroX
        '
        Me.lblIntGyroX.BackColor = System.Drawing.Color.Gainsboro
        Me.lblIntGyroX.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntGyroX.Location = New System.Drawing.Point(128, 264)
        Me.lblIntGyroX.Name = "lblIntGyroX"
        Me.lblIntGyroX.Size = New System.Drawing.Size(112, 24)
        Me.lblIntGyroX.TabIndex = 17
        Me.lblIntGyroX.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelIntMagX
        '
        Me.lblLabelIntMagX.BackColor = System.Drawing.Color.Gainsboro
        Me.lblLabelIntMagX.Font = New System.Drawing.Font("Courier New", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelIntMagX.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelIntMagX.Location = New System.Drawing.Point(24, 168)
        Me.lblLabelIntMagX.Name = "lblLabelIntMagX"
        Me.lblLabelIntMagX.Size = New System.Drawing.Size(48, 24)
        Me.lblLabelIntMagX.TabIndex = 9
        Me.lblLabelIntMagX.Text = "X:"
        '
        'lblIntMagX
        '
        Me.lblIntMagX.BackColor = System.Drawing.Color.Gainsboro
        Me.lblIntMagX.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntMagX.Location = New System.Drawing.Point(128, 168)
        Me.lblIntMagX.Name = "lblIntMagX"
        Me.lblIntMagX.Size = New System.Drawing.Size(112, 24)
        Me.lblIntMagX.TabIndex = 10
        Me.lblIntMagX.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelIntAccelZ
        '
        Me.lblLabelIntAccelZ.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelIntAccelZ.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelIntAccelZ.Location = New System.Drawing.Point(24, 120)
        Me.lblLabelIntAccelZ.Name = "lblLabelIntAccelZ"
        Me.lblLabelIntAccelZ.Size = New System.Drawing.Size(48, 24)
        Me.lblLabelIntAccelZ.TabIndex = 6
        Me.lblLabelIntAccelZ.Text = "Z:"
        '
        'lblIntAccelZ
        '
        Me.lblIntAccelZ.BackColor = System.Drawing.Color.Gainsboro
        Me.lblIntAccelZ.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntAccelZ.Location = New System.Drawing.Point(128, 120)
        Me.lblIntAccelZ.Name = "lblIntAccelZ"
        Me.lblIntAccelZ.Size = New System.Drawing.Size(112, 24)
        Me.lblIntAccelZ.TabIndex = 7
        Me.lblIntAccelZ.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelIntAccelY
        '
        Me.lblLabelIntAccelY.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelIntAccelY.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelIntAccelY.Location = New System.Drawing.Point(24, 96)
        Me.lblLabelIntAccelY.Name = "lblLabelIntAccelY"
        Me.lblLabelIntAccelY.Size = New System.Drawing.Size(48, 24)
        Me.lblLabelIntAccelY.TabIndex = 4
        Me.lblLabelIntAccelY.Text = "Y:"
        '
        'lblIntAccelY
        '
        Me.lblIntAccelY.BackColor = System.Drawing.Color.Gainsboro
        Me.lblIntAccelY.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntAccelY.Location = New System.Drawing.Point(128, 96)
        Me.lblIntAccelY.Name = "lblIntAccelY"
        Me.lblIntAccelY.Size = New System.Drawing.Size(112, 24)
        Me.lblIntAccelY.TabIndex = 5
        Me.lblIntAccelY.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabeIntAccelX
        '
        Me.lblLabeIntAccelX.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabeIntAccelX.ForeColor = System.Drawing.Color.Navy
        Me.lblLabeIntAccelX.Location = New System.Drawing.Point(24, 72)
        Me.lblLabeIntAccelX.Name = "lblLabeIntAccelX"
        Me.lblLabeIntAccelX.Size = New System.Drawing.Size(48, 24)
        Me.lblLabeIntAccelX.TabIndex = 2
        Me.lblLabeIntAccelX.Text = "X:"
        '
        'lblIntAccelX
        '
        Me.lblIntAccelX.BackColor = System.Drawing.Color.Gainsboro
        Me.lblIntAccelX.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntAccelX.Location = New System.Drawing.Point(128, 72)
        Me.lblIntAccelX.Name = "lblIntAccelX"
        Me.lblIntAccelX.Size = New System.Drawing.Size(112, 24)
        Me.lblIntAccelX.TabIndex = 3
        Me.lblIntAccelX.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmIMU
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(629, 550)
        Me.Controls.Add(Me.panHidden)
        Me.DoubleBuffered = True
        Me.HelpProvider.SetHelpKeyword(Me, "IMU.htm")
        Me.HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmIMU"
        Me.HelpProvider.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.Tag = "268435456"
        Me.Text = "IMU Data"
        CType(Me.NetResize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panHidden.ResumeLayout(False)
        Me.panHidden.PerformLayout()
        Me.panDblIMU.ResumeLayout(False)
        Me.panIntIMU.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents NetResize As Softgroup.NetResize.NetResize
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents timResize As System.Windows.Forms.Timer
    Friend WithEvents panHidden As System.Windows.Forms.Panel
    Friend WithEvents panIntIMU As System.Windows.Forms.Panel
    Friend WithEvents lblLabeIntAccelX As System.Windows.Forms.Label
    Friend WithEvents lblIntAccelX As System.Windows.Forms.Label
    Friend WithEvents lblLabelIntTemp As System.Windows.Forms.Label
    Friend WithEvents lblIntTemp As System.Windows.Forms.Label
    Friend WithEvents lblLabelIntGyroX As System.Windows.Forms.Label
    Friend WithEvents lblIntGyroX As System.Windows.Forms.Label
    Friend WithEvents lblLabelIntMagX As System.Windows.Forms.Label
    Friend WithEvents lblIntMagX As System.Windows.Forms.Label
    Friend WithEvents lblLabelIntAccelZ As System.Windows.Forms.Label
    Friend WithEvents lblIntAccelZ As System.Windows.Forms.Label
    Friend WithEvents lblLabelIntAccelY As System.Windows.Forms.Label
    Friend WithEvents lblIntAccelY As System.Windows.Forms.Label
    Friend WithEvents lblLabelIntMagZ As System.Windows.Forms.Label
    Friend WithEvents lblIntMagZ As System.Windows.Forms.Label
    Friend WithEvents lblLabelIntMagY As System.Windows.Forms.Label
    Friend WithEvents lblIntMagY As System.Windows.Forms.Label
    Friend WithEvents lblLabelIntGyroZ As System.Windows.Forms.Label
    Friend WithEvents lblIntGyroZ As System.Windows.Forms.Label
    Friend WithEvents lblLabelIntGyroY As System.Windows.Forms.Label
    Friend WithEvents lblIntGyroY As System.Windows.Forms.Label
    Friend WithEvents panDblIMU As System.Windows.Forms.Panel
    Friend WithEvents lblLabelDblGyroZ As System.Windows.Forms.Label
    Friend WithEvents lblDblGyroZ As System.Windows.Forms.Label
    Friend WithEvents lblLabelDblGyroY As System.Windows.Forms.Label
    Friend WithEvents lblDblGyroY As System.Windows.Forms.Label
    Friend WithEvents lblLabelDblMagZ As System.Windows.Forms.Label
    Friend WithEvents lblDblMagZ As System.Windows.Forms.Label
    Friend WithEvents lblLabelDblMagY As System.Windows.Forms.Label
    Friend WithEvents lblDblMagY As System.Windows.Forms.Label
    Friend WithEvents lblLabelDblTemp As System.Windows.Forms.Label
    Friend WithEvents lblDblTemp As System.Windows.Forms.Label
    Friend WithEvents lblLabelDblGyroX As System.Windows.Forms.Label
    Friend WithEvents lblDblGyroX As System.Windows.Forms.Label
    Friend WithEvents lblLabelDblMagX As System.Windows.Forms.Label
    Friend WithEvents lblDblMagX As System.Windows.Forms.Label
    Friend WithEvents lblLabelDblAccelZ As System.Windows.Forms.Label
    Friend WithEvents lblDblAccelZ As System.Windows.Forms.Label
    Friend WithEvents lblLabelDblAccelY As System.Windows.Forms.Label
    Friend WithEvents lblDblAccelY As System.Windows.Forms.Label
    Friend WithEvents lblLabeDblAccelX As System.Windows.Forms.Label
    Friend WithEvents lblDblAccelX As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblChecksum As System.Windows.Forms.Label
    Friend WithEvents lblLabelChecksum As System.Windows.Forms.Label
    Friend WithEvents lblPacketCount As System.Windows.Forms.Label
    Friend WithEvents lblLabelPacketCount As System.Windows.Forms.Label
    Friend WithEvents lblIntMag As System.Windows.Forms.Label
    Friend WithEvents lblIntAccel As System.Windows.Forms.Label
    Friend WithEvents lblReceivedIntegers As System.Windows.Forms.Label
    Friend WithEvents lblIntGyro As System.Windows.Forms.Label
    Friend WithEvents lblConvertedData As System.Windows.Forms.Label
    Friend WithEvents lblDblMag As System.Windows.Forms.Label
    Friend WithEvents lblDblAccelXUnits As System.Windows.Forms.Label
    Friend WithEvents lblLabelDblAccel As System.Windows.Forms.Label
    Friend WithEvents lblDblTempUnits As System.Windows.Forms.Label
    Friend WithEvents lblDblGyroXUnits As System.Windows.Forms.Label
    Friend WithEvents lblDblGyro As System.Windows.Forms.Label
    Friend WithEvents lblDblMagXUnits As System.Windows.Forms.Label
    Friend WithEvents lblChecksumErrors As System.Windows.Forms.Label
    Friend WithEvents lblLabelChecksumErrors As System.Windows.Forms.Label
    Friend WithEvents lblDroppedBytes As System.Windows.Forms.Label
    Friend WithEvents lblLabelDroppedBytes As System.Windows.Forms.Label
    Friend WithEvents lblGoodPackets As System.Windows.Forms.Label
    Friend WithEvents lblLabelGoodPackets As System.Windows.Forms.Label
    Friend WithEvents lblLabelDisplayUpdateRate As System.Windows.Forms.Label
    Friend WithEvents lblDisplayUpdateRateUnits As System.Windows.Forms.Label
    Friend WithEvents lblMaxInputLength As System.Windows.Forms.Label
    Friend WithEvents lblLabelMaxInputLength As System.Windows.Forms.Label
    Friend WithEvents txtDisplayUpdateRate As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
End Class
