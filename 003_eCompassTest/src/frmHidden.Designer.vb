<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHidden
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHidden))
        Me.picAttitude = New System.Windows.Forms.PictureBox
        Me.picAttitudeInactive = New System.Windows.Forms.PictureBox
        Me.picNMEA = New System.Windows.Forms.PictureBox
        Me.picNMEAInactive = New System.Windows.Forms.PictureBox
        Me.picLog = New System.Windows.Forms.PictureBox
        Me.picLogInactive = New System.Windows.Forms.PictureBox
        Me.picSettings = New System.Windows.Forms.PictureBox
        Me.picSettingsInactive = New System.Windows.Forms.PictureBox
        Me.picVRef = New System.Windows.Forms.PictureBox
        Me.picVRefInactive = New System.Windows.Forms.PictureBox
        Me.picCalMag = New System.Windows.Forms.PictureBox
        Me.picCalMagInactive = New System.Windows.Forms.PictureBox
        Me.picDev = New System.Windows.Forms.PictureBox
        Me.picDevInactive = New System.Windows.Forms.PictureBox
        Me.picReset = New System.Windows.Forms.PictureBox
        Me.picResetInactive = New System.Windows.Forms.PictureBox
        Me.picSample = New System.Windows.Forms.PictureBox
        Me.picSampleInactive = New System.Windows.Forms.PictureBox
        Me.picRun = New System.Windows.Forms.PictureBox
        Me.picRunInactive = New System.Windows.Forms.PictureBox
        Me.picRecOff = New System.Windows.Forms.PictureBox
        Me.picRecOffInactive = New System.Windows.Forms.PictureBox
        Me.picRecOn = New System.Windows.Forms.PictureBox
        Me.picRecOnInactive = New System.Windows.Forms.PictureBox
        Me.picHelp = New System.Windows.Forms.PictureBox
        Me.picHelpInactive = New System.Windows.Forms.PictureBox
        Me.picSmallSample = New System.Windows.Forms.PictureBox
        Me.picSmallRun = New System.Windows.Forms.PictureBox
        Me.picSmallRecOff = New System.Windows.Forms.PictureBox
        Me.picSmallRecOn = New System.Windows.Forms.PictureBox
        Me.timSettingsDelay = New System.Windows.Forms.Timer(Me.components)
        Me.picConnectInactive = New System.Windows.Forms.PictureBox
        Me.picConnect = New System.Windows.Forms.PictureBox
        Me.picRecStart = New System.Windows.Forms.PictureBox
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.picRecStop = New System.Windows.Forms.PictureBox
        Me.HelpProvider = New System.Windows.Forms.HelpProvider
        CType(Me.picAttitude, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAttitudeInactive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNMEA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNMEAInactive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLogInactive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSettingsInactive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picVRef, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picVRefInactive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCalMag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCalMagInactive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDev, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDevInactive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picReset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picResetInactive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSample, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSampleInactive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRun, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRunInactive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRecOff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRecOffInactive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRecOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRecOnInactive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picHelpInactive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSmallSample, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSmallRun, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSmallRecOff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSmallRecOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picConnectInactive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picConnect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRecStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRecStop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picAttitude
        '
        Me.picAttitude.Image = CType(resources.GetObject("picAttitude.Image"), System.Drawing.Image)
        Me.picAttitude.Location = New System.Drawing.Point(8, 8)
        Me.picAttitude.Name = "picAttitude"
        Me.picAttitude.Size = New System.Drawing.Size(32, 32)
        Me.picAttitude.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picAttitude.TabIndex = 0
        Me.picAttitude.TabStop = False
        '
        'picAttitudeInactive
        '
        Me.picAttitudeInactive.Image = CType(resources.GetObject("picAttitudeInactive.Image"), System.Drawing.Image)
        Me.picAttitudeInactive.Location = New System.Drawing.Point(40, 8)
        Me.picAttitudeInactive.Name = "picAttitudeInactive"
        Me.picAttitudeInactive.Size = New System.Drawing.Size(32, 32)
        Me.picAttitudeInactive.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picAttitudeInactive.TabIndex = 2
        Me.picAttitudeInactive.TabStop = False
        '
        'picNMEA
        '
        Me.picNMEA.Image = CType(resources.GetObject("picNMEA.Image"), System.Drawing.Image)
        Me.picNMEA.Location = New System.Drawing.Point(72, 8)
        Me.picNMEA.Name = "picNMEA"
        Me.picNMEA.Size = New System.Drawing.Size(32, 32)
        Me.picNMEA.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picNMEA.TabIndex = 3
        Me.picNMEA.TabStop = False
        '
        'picNMEAInactive
        '
        Me.picNMEAInactive.Image = CType(resources.GetObject("picNMEAInactive.Image"), System.Drawing.Image)
        Me.picNMEAInactive.Location = New System.Drawing.Point(104, 8)
        Me.picNMEAInactive.Name = "picNMEAInactive"
        Me.picNMEAInactive.Size = New System.Drawing.Size(32, 32)
        Me.picNMEAInactive.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picNMEAInactive.TabIndex = 4
        Me.picNMEAInactive.TabStop = False
        '
        'picLog
        '
        Me.picLog.Image = CType(resources.GetObject("picLog.Image"), System.Drawing.Image)
        Me.picLog.Location = New System.Drawing.Point(136, 8)
        Me.picLog.Name = "picLog"
        Me.picLog.Size = New System.Drawing.Size(32, 32)
        Me.picLog.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picLog.TabIndex = 5
        Me.picLog.TabStop = False
        '
        'picLogInactive
        '
        Me.picLogInactive.Image = CType(resources.GetObject("picLogInactive.Image"), System.Drawing.Image)
        Me.picLogInactive.Location = New System.Drawing.Point(168, 8)
        Me.picLogInactive.Name = "picLogInactive"
        Me.picLogInactive.Size = New System.Drawing.Size(32, 32)
        Me.picLogInactive.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picLogInactive.TabIndex = 6
        Me.picLogInactive.TabStop = False
        '
        'picSettings
        '
        Me.picSettings.Image = CType(resources.GetObject("picSettings.Image"), System.Drawing.Image)
        Me.picSettings.Location = New System.Drawing.Point(200, 8)
        Me.picSettings.Name = "picSettings"
        Me.picSettings.Size = New System.Drawing.Size(32, 32)
        Me.picSettings.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picSettings.TabIndex = 7
        Me.picSettings.TabStop = False
        '
        'picSettingsInactive
        '
        Me.picSettingsInactive.Image = CType(resources.GetObject("picSettingsInactive.Image"), System.Drawing.Image)
        Me.picSettingsInactive.Location = New System.Drawing.Point(232, 8)
        Me.picSettingsInactive.Name = "picSettingsInactive"
        Me.picSettingsInactive.Size = New System.Drawing.Size(32, 32)
        Me.picSettingsInactive.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picSettingsInactive.TabIndex = 8
        Me.picSettingsInactive.TabStop = False
        '
        'picVRef
        '
        Me.picVRef.Image = CType(resources.GetObject("picVRef.Image"), System.Drawing.Image)
        Me.picVRef.Location = New System.Drawing.Point(264, 8)
        Me.picVRef.Name = "picVRef"
        Me.picVRef.Size = New System.Drawing.Size(32, 32)
        Me.picVRef.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picVRef.TabIndex = 9
        Me.picVRef.TabStop = False
        '
        'picVRefInactive
        '
        Me.picVRefInactive.Image = CType(resources.GetObject("picVRefInactive.Image"), System.Drawing.Image)
        Me.picVRefInactive.Location = New System.Drawing.Point(296, 8)
        Me.picVRefInactive.Name = "picVRefInactive"
        Me.picVRefInactive.Size = New System.Drawing.Size(32, 32)
        Me.picVRefInactive.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picVRefInactive.TabIndex = 10
        Me.picVRefInactive.TabStop = False
        '
        'picCalMag
        '
        Me.picCalMag.Image = CType(resources.GetObject("picCalMag.Image"), System.Drawing.Image)
        Me.picCalMag.Location = New System.Drawing.Point(328, 8)
        Me.picCalMag.Name = "picCalMag"
        Me.picCalMag.Size = New System.Drawing.Size(32, 32)
        Me.picCalMag.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picCalMag.TabIndex = 11
        Me.picCalMag.TabStop = False
        '
        'picCalMagInactive
        '
        Me.picCalMagInactive.Image = CType(resources.GetObject("picCalMagInactive.Image"), System.Drawing.Image)
        Me.picCalMagInactive.Location = New System.Drawing.Point(360, 8)
        Me.picCalMagInactive.Name = "picCalMagInactive"
        Me.picCalMagInactive.Size = New System.Drawing.Size(32, 32)
        Me.picCalMagInactive.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picCalMagInactive.TabIndex = 12
        Me.picCalMagInactive.TabStop = False
        '
        'picDev
        '
        Me.picDev.Image = CType(resources.GetObject("picDev.Image"), System.Drawing.Image)
        Me.picDev.Location = New System.Drawing.Point(392, 8)
        Me.picDev.Name = "picDev"
        Me.picDev.Size = New System.Drawing.Size(32, 32)
        Me.picDev.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picDev.TabIndex = 13
        Me.picDev.TabStop = False
        '
        'picDevInactive
        '
        Me.picDevInactive.Image = CType(resources.GetObject("picDevInactive.Image"), System.Drawing.Image)
        Me.picDevInactive.Location = New System.Drawing.Point(424, 8)
        Me.picDevInactive.Name = "picDevInactive"
        Me.picDevInactive.Size = New System.Drawing.Size(32, 32)
        Me.picDevInactive.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picDevInactive.TabIndex = 14
        Me.picDevInactive.TabStop = False
        '
        'picReset
        '
        Me.picReset.Image = CType(resources.GetObject("picReset.Image"), System.Drawing.Image)
        Me.picReset.Location = New System.Drawing.Point(8, 40)
        Me.picReset.Name = "picReset"
        Me.picReset.Size = New System.Drawing.Size(32, 32)
        Me.picReset.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picReset.TabIndex = 15
        Me.picReset.TabStop = False
        '
        'picResetInactive
        '
        Me.picResetInactive.Image = CType(resources.GetObject("picResetInactive.Image"), System.Drawing.Image)
        Me.picResetInactive.Location = New System.Drawing.Point(40, 40)
        Me.picResetInactive.Name = "picResetInactive"
        Me.picResetInactive.Size = New System.Drawing.Size(32, 32)
        Me.picResetInactive.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picResetInactive.TabIndex = 16
        Me.picResetInactive.TabStop = False
        '
        'picSample
        '
        Me.picSample.Image = CType(resources.GetObject("picSample.Image"), System.Drawing.Image)
        Me.picSample.Location = New System.Drawing.Point(72, 40)
        Me.picSample.Name = "picSample"
        Me.picSample.Size = New System.Drawing.Size(32, 32)
        Me.picSample.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picSample.TabIndex = 17
        Me.picSample.TabStop = False
        '
        'picSampleInactive
        '
        Me.picSampleInactive.Image = CType(resources.GetObject("picSampleInactive.Image"), System.Drawing.Image)
        Me.picSampleInactive.Location = New System.Drawing.Point(104, 40)
        Me.picSampleInactive.Name = "picSampleInactive"
        Me.picSampleInactive.Size = New System.Drawing.Size(32, 32)
        Me.picSampleInactive.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picSampleInactive.TabIndex = 18
        Me.picSampleInactive.TabStop = False
        '
        'picRun
        '
        Me.picRun.Image = CType(resources.GetObject("picRun.Image"), System.Drawing.Image)
        Me.picRun.Location = New System.Drawing.Point(136, 40)
        Me.picRun.Name = "picRun"
        Me.picRun.Size = New System.Drawing.Size(32, 32)
        Me.picRun.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picRun.TabIndex = 19
        Me.picRun.TabStop = False
        '
        'picRunInactive
        '
        Me.picRunInactive.Image = CType(resources.GetObject("picRunInactive.Image"), System.Drawing.Image)
        Me.picRunInactive.Location = New System.Drawing.Point(168, 40)
        Me.picRunInactive.Name = "picRunInactive"
        Me.picRunInactive.Size = New System.Drawing.Size(32, 32)
        Me.picRunInactive.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picRunInactive.TabIndex = 20
        Me.picRunInactive.TabStop = False
        '
        'picRecOff
        '
        Me.picRecOff.Image = CType(resources.GetObject("picRecOff.Image"), System.Drawing.Image)
        Me.picRecOff.Location = New System.Drawing.Point(200, 40)
        Me.picRecOff.Name = "picRecOff"
        Me.picRecOff.Size = New System.Drawing.Size(32, 32)
        Me.picRecOff.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picRecOff.TabIndex = 21
        Me.picRecOff.TabStop = False
        '
        'picRecOffInactive
        '
        Me.picRecOffInactive.Image = CType(resources.GetObject("picRecOffInactive.Image"), System.Drawing.Image)
        Me.picRecOffInactive.Location = New System.Drawing.Point(232, 40)
        Me.picRecOffInactive.Name = "picRecOffInactive"
        Me.picRecOffInactive.Size = New System.Drawing.Size(32, 32)
        Me.picRecOffInactive.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picRecOffInactive.TabIndex = 22
        Me.picRecOffInactive.TabStop = False
        '
        'picRecOn
        '
        Me.picRecOn.Image = CType(resources.GetObject("picRecOn.Image"), System.Drawing.Image)
        Me.picRecOn.Location = New System.Drawing.Point(264, 40)
        Me.picRecOn.Name = "picRecOn"
        Me.picRecOn.Size = New System.Drawing.Size(32, 32)
        Me.picRecOn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picRecOn.TabIndex = 23
        Me.picRecOn.TabStop = False
        '
        'picRecOnInactive
        '
        Me.picRecOnInactive.Image = CType(resources.GetObject("picRecOnInactive.Image"), System.Drawing.Image)
        Me.picRecOnInactive.Location = New System.Drawing.Point(296, 40)
        Me.picRecOnInactive.Name = "picRecOnInactive"
        Me.picRecOnInactive.Size = New System.Drawing.Size(32, 32)
        Me.picRecOnInactive.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picRecOnInactive.TabIndex = 24
        Me.picRecOnInactive.TabStop = False
        '
        'picHelp
        '
        Me.picHelp.Image = CType(resources.GetObject("picHelp.Image"), System.Drawing.Image)
        Me.picHelp.Location = New System.Drawing.Point(392, 40)
        Me.picHelp.Name = "picHelp"
        Me.picHelp.Size = New System.Drawing.Size(32, 32)
        Me.picHelp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picHelp.TabIndex = 25
        Me.picHelp.TabStop = False
        '
        'picHelpInactive
        '
        Me.picHelpInactive.Image = CType(resources.GetObject("picHelpInactive.Image"), System.Drawing.Image)
        Me.picHelpInactive.Location = New System.Drawing.Point(424, 40)
        Me.picHelpInactive.Name = "picHelpInactive"
        Me.picHelpInactive.Size = New System.Drawing.Size(32, 32)
        Me.picHelpInactive.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picHelpInactive.TabIndex = 26
        Me.picHelpInactive.TabStop = False
        '
        'picSmallSample
        '
        Me.picSmallSample.Image = CType(resources.GetObject("picSmallSample.Image"), System.Drawing.Image)
        Me.picSmallSample.Location = New System.Drawing.Point(8, 80)
        Me.picSmallSample.Name = "picSmallSample"
        Me.picSmallSample.Size = New System.Drawing.Size(13, 13)
        Me.picSmallSample.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picSmallSample.TabIndex = 27
        Me.picSmallSample.TabStop = False
        '
        'picSmallRun
        '
        Me.picSmallRun.Image = CType(resources.GetObject("picSmallRun.Image"), System.Drawing.Image)
        Me.picSmallRun.Location = New System.Drawing.Point(24, 80)
        Me.picSmallRun.Name = "picSmallRun"
        Me.picSmallRun.Size = New System.Drawing.Size(13, 13)
        Me.picSmallRun.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picSmallRun.TabIndex = 28
        Me.picSmallRun.TabStop = False
        '
        'picSmallRecOff
        '
        Me.picSmallRecOff.Image = CType(resources.GetObject("picSmallRecOff.Image"), System.Drawing.Image)
        Me.picSmallRecOff.Location = New System.Drawing.Point(40, 80)
        Me.picSmallRecOff.Name = "picSmallRecOff"
        Me.picSmallRecOff.Size = New System.Drawing.Size(13, 13)
        Me.picSmallRecOff.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picSmallRecOff.TabIndex = 29
        Me.picSmallRecOff.TabStop = False
        '
        'picSmallRecOn
        '
        Me.picSmallRecOn.Image = CType(resources.GetObject("picSmallRecOn.Image"), System.Drawing.Image)
        Me.picSmallRecOn.Location = New System.Drawing.Point(56, 80)
        Me.picSmallRecOn.Name = "picSmallRecOn"
        Me.picSmallRecOn.Size = New System.Drawing.Size(13, 13)
        Me.picSmallRecOn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picSmallRecOn.TabIndex = 30
        Me.picSmallRecOn.TabStop = False
        '
        'timSettingsDelay
        '
        Me.timSettingsDelay.Interval = 250
        '
        'picConnectInactive
        '
        Me.picConnectInactive.Image = CType(resources.GetObject("picConnectInactive.Image"), System.Drawing.Image)
        Me.picConnectInactive.Location = New System.Drawing.Point(360, 40)
        Me.picConnectInactive.Name = "picConnectInactive"
        Me.picConnectInactive.Size = New System.Drawing.Size(32, 32)
        Me.picConnectInactive.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picConnectInactive.TabIndex = 32
        Me.picConnectInactive.TabStop = False
        '
        'picConnect
        '
        Me.picConnect.Image = CType(resources.GetObject("picConnect.Image"), System.Drawing.Image)
        Me.picConnect.Location = New System.Drawing.Point(328, 40)
        Me.picConnect.Name = "picConnect"
        Me.picConnect.Size = New System.Drawing.Size(32, 32)
        Me.picConnect.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picConnect.TabIndex = 31
        Me.picConnect.TabStop = False
        '
        'picRecStart
        '
        Me.picRecStart.Image = CType(resources.GetObject("picRecStart.Image"), System.Drawing.Image)
        Me.picRecStart.Location = New System.Drawing.Point(136, 72)
        Me.picRecStart.Name = "picRecStart"
        Me.picRecStart.Size = New System.Drawing.Size(32, 32)
        Me.picRecStart.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picRecStart.TabIndex = 33
        Me.picRecStart.TabStop = False
        '
        'OpenFileDialog
        '
        '
        'picRecStop
        '
        Me.picRecStop.Image = CType(resources.GetObject("picRecStop.Image"), System.Drawing.Image)
        Me.picRecStop.Location = New System.Drawing.Point(168, 72)
        Me.picRecStop.Name = "picRecStop"
        Me.picRecStop.Size = New System.Drawing.Size(32, 32)
        Me.picRecStop.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picRecStop.TabIndex = 34
        Me.picRecStop.TabStop = False
        '
        'HelpProvider
        '
        Me.HelpProvider.HelpNamespace = "C:\Src\Syvarel\Program Stuff\eCompassTest\bin\Debug\eCompassTest.chm"
        '
        'frmHidden
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(525, 274)
        Me.Controls.Add(Me.picRecStop)
        Me.Controls.Add(Me.picRecStart)
        Me.Controls.Add(Me.picConnectInactive)
        Me.Controls.Add(Me.picConnect)
        Me.Controls.Add(Me.picSmallRecOn)
        Me.Controls.Add(Me.picSmallRecOff)
        Me.Controls.Add(Me.picSmallRun)
        Me.Controls.Add(Me.picSmallSample)
        Me.Controls.Add(Me.picHelpInactive)
        Me.Controls.Add(Me.picHelp)
        Me.Controls.Add(Me.picRecOnInactive)
        Me.Controls.Add(Me.picRecOn)
        Me.Controls.Add(Me.picRecOffInactive)
        Me.Controls.Add(Me.picRecOff)
        Me.Controls.Add(Me.picRunInactive)
        Me.Controls.Add(Me.picRun)
        Me.Controls.Add(Me.picSampleInactive)
        Me.Controls.Add(Me.picSample)
        Me.Controls.Add(Me.picResetInactive)
        Me.Controls.Add(Me.picReset)
        Me.Controls.Add(Me.picDevInactive)
        Me.Controls.Add(Me.picDev)
        Me.Controls.Add(Me.picCalMagInactive)
        Me.Controls.Add(Me.picCalMag)
        Me.Controls.Add(Me.picVRefInactive)
        Me.Controls.Add(Me.picVRef)
        Me.Controls.Add(Me.picSettingsInactive)
        Me.Controls.Add(Me.picSettings)
        Me.Controls.Add(Me.picLogInactive)
        Me.Controls.Add(Me.picLog)
        Me.Controls.Add(Me.picNMEAInactive)
        Me.Controls.Add(Me.picNMEA)
        Me.Controls.Add(Me.picAttitudeInactive)
        Me.Controls.Add(Me.picAttitude)
        Me.Name = "frmHidden"
        Me.Tag = "4"
        Me.Text = "frmHidden"
        CType(Me.picAttitude, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAttitudeInactive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNMEA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNMEAInactive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLogInactive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSettings, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSettingsInactive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picVRef, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picVRefInactive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCalMag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCalMagInactive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDev, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDevInactive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picReset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picResetInactive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSample, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSampleInactive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRun, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRunInactive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRecOff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRecOffInactive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRecOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRecOnInactive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picHelpInactive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSmallSample, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSmallRun, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSmallRecOff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSmallRecOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picConnectInactive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picConnect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRecStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRecStop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picAttitude As System.Windows.Forms.PictureBox
    Friend WithEvents picAttitudeInactive As System.Windows.Forms.PictureBox
    Friend WithEvents picNMEA As System.Windows.Forms.PictureBox
    Friend WithEvents picNMEAInactive As System.Windows.Forms.PictureBox
    Friend WithEvents picLog As System.Windows.Forms.PictureBox
    Friend WithEvents picLogInactive As System.Windows.Forms.PictureBox
    Friend WithEvents picSettings As System.Windows.Forms.PictureBox
    Friend WithEvents picSettingsInactive As System.Windows.Forms.PictureBox
    Friend WithEvents picVRef As System.Windows.Forms.PictureBox
    Friend WithEvents picVRefInactive As System.Windows.Forms.PictureBox
    Friend WithEvents picCalMag As System.Windows.Forms.PictureBox
    Friend WithEvents picCalMagInactive As System.Windows.Forms.PictureBox
    Friend WithEvents picDev As System.Windows.Forms.PictureBox
    Friend WithEvents picDevInactive As System.Windows.Forms.PictureBox
    Friend WithEvents picReset As System.Windows.Forms.PictureBox
    Friend WithEvents picResetInactive As System.Windows.Forms.PictureBox
    Friend WithEvents picSample As System.Windows.Forms.PictureBox
    Friend WithEvents picSampleInactive As System.Windows.Forms.PictureBox
    Friend WithEvents picRun As System.Windows.Forms.PictureBox
    Friend WithEvents picRunInactive As System.Windows.Forms.PictureBox
    Friend WithEvents picRecOff As System.Windows.Forms.PictureBox
    Friend WithEvents picRecOffInactive As System.Windows.Forms.PictureBox
    Friend WithEvents picRecOn As System.Windows.Forms.PictureBox
    Friend WithEvents picRecOnInactive As System.Windows.Forms.PictureBox
    Friend WithEvents picHelp As System.Windows.Forms.PictureBox
    Friend WithEvents picHelpInactive As System.Windows.Forms.PictureBox
    Friend WithEvents picSmallSample As System.Windows.Forms.PictureBox
    Friend WithEvents picSmallRun As System.Windows.Forms.PictureBox
    Friend WithEvents picSmallRecOff As System.Windows.Forms.PictureBox
    Friend WithEvents picSmallRecOn As System.Windows.Forms.PictureBox
    Friend WithEvents timSettingsDelay As System.Windows.Forms.Timer
    Friend WithEvents picConnectInactive As System.Windows.Forms.PictureBox
    Friend WithEvents picConnect As System.Windows.Forms.PictureBox
    Friend WithEvents picRecStart As System.Windows.Forms.PictureBox
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents picRecStop As System.Windows.Forms.PictureBox
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
End Class
