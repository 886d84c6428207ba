<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAVTiltSettings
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
        Me.txtMaxeTiltInc = New System.Windows.Forms.TextBox
        Me.lblMaxeTiltInc = New System.Windows.Forms.Label
        Me.lblHeading = New System.Windows.Forms.Label
        Me.txtMaxeTiltVar = New System.Windows.Forms.TextBox
        Me.lblMaxeTiltVar = New System.Windows.Forms.Label
        Me.txteTiltSettleCount = New System.Windows.Forms.TextBox
        Me.lbleTiltSettleCount = New System.Windows.Forms.Label
        Me.txtBiasCaptureTimerCount = New System.Windows.Forms.TextBox
        Me.lblBiasCaptureTimeCount = New System.Windows.Forms.Label
        Me.lblAccelBiasErors = New System.Windows.Forms.Label
        Me.lblLabelAccelBiasErrX = New System.Windows.Forms.Label
        Me.btnApply = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.timDelayLoad = New System.Windows.Forms.Timer(Me.components)
        Me.HelpProvider = New System.Windows.Forms.HelpProvider
        Me.lblAccelBiasErrX = New System.Windows.Forms.Label
        Me.lblAccelBiasErrY = New System.Windows.Forms.Label
        Me.lblLabelAccelBiasErrY = New System.Windows.Forms.Label
        Me.lblMaxeTiltIncDegrees = New System.Windows.Forms.Label
        Me.lblMaxeTiltVarDegrees = New System.Windows.Forms.Label
        Me.lblBiasCaptureTimerCountUnits = New System.Windows.Forms.Label
        Me.lbleTiltSettleCountUnits = New System.Windows.Forms.Label
        Me.lblErrNotSettled = New System.Windows.Forms.Label
        Me.lblErrTimeout = New System.Windows.Forms.Label
        Me.btnUpdate = New System.Windows.Forms.Button
        Me.lblErrNoData = New System.Windows.Forms.Label
        Me.lblLabelInitialAccelBiasErrY = New System.Windows.Forms.Label
        Me.lblLabelInitialAccelBiasErrX = New System.Windows.Forms.Label
        Me.lblInitialAccelBiasErors = New System.Windows.Forms.Label
        Me.txtInitialAccelBiasErrX = New System.Windows.Forms.TextBox
        Me.txtInitialAccelBiasErrY = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'txtMaxeTiltInc
        '
        Me.txtMaxeTiltInc.ForeColor = System.Drawing.Color.Black
        Me.txtMaxeTiltInc.Location = New System.Drawing.Point(240, 248)
        Me.txtMaxeTiltInc.Name = "txtMaxeTiltInc"
        Me.txtMaxeTiltInc.Size = New System.Drawing.Size(72, 22)
        Me.txtMaxeTiltInc.TabIndex = 16
        Me.txtMaxeTiltInc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMaxeTiltInc
        '
        Me.lblMaxeTiltInc.ForeColor = System.Drawing.Color.Navy
        Me.lblMaxeTiltInc.Location = New System.Drawing.Point(24, 248)
        Me.lblMaxeTiltInc.Name = "lblMaxeTiltInc"
        Me.lblMaxeTiltInc.Size = New System.Drawing.Size(216, 24)
        Me.lblMaxeTiltInc.TabIndex = 15
        Me.lblMaxeTiltInc.Text = "eTilt &pitch && roll must be below:"
        '
        'lblHeading
        '
        Me.lblHeading.Location = New System.Drawing.Point(16, 200)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(352, 48)
        Me.lblHeading.TabIndex = 14
        Me.lblHeading.Text = "These settings determine how the eTilt sensor is used for accelerometer bias corr" & _
            "ection:"
        '
        'txtMaxeTiltVar
        '
        Me.txtMaxeTiltVar.ForeColor = System.Drawing.Color.Black
        Me.txtMaxeTiltVar.Location = New System.Drawing.Point(240, 272)
        Me.txtMaxeTiltVar.Name = "txtMaxeTiltVar"
        Me.txtMaxeTiltVar.Size = New System.Drawing.Size(72, 22)
        Me.txtMaxeTiltVar.TabIndex = 19
        Me.txtMaxeTiltVar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMaxeTiltVar
        '
        Me.lblMaxeTiltVar.ForeColor = System.Drawing.Color.Navy
        Me.lblMaxeTiltVar.Location = New System.Drawing.Point(24, 272)
        Me.lblMaxeTiltVar.Name = "lblMaxeTiltVar"
        Me.lblMaxeTiltVar.Size = New System.Drawing.Size(216, 24)
        Me.lblMaxeTiltVar.TabIndex = 18
        Me.lblMaxeTiltVar.Text = "eTilt &variation must be below:"
        '
        'txteTiltSettleCount
        '
        Me.txteTiltSettleCount.ForeColor = System.Drawing.Color.Black
        Me.txteTiltSettleCount.Location = New System.Drawing.Point(240, 296)
        Me.txteTiltSettleCount.Name = "txteTiltSettleCount"
        Me.txteTiltSettleCount.Size = New System.Drawing.Size(72, 22)
        Me.txteTiltSettleCount.TabIndex = 22
        Me.txteTiltSettleCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbleTiltSettleCount
        '
        Me.lbleTiltSettleCount.ForeColor = System.Drawing.Color.Navy
        Me.lbleTiltSettleCount.Location = New System.Drawing.Point(24, 296)
        Me.lbleTiltSettleCount.Name = "lbleTiltSettleCount"
        Me.lbleTiltSettleCount.Size = New System.Drawing.Size(216, 24)
        Me.lbleTiltSettleCount.TabIndex = 21
        Me.lbleTiltSettleCount.Text = "eTilt &splash settling time:"
        '
        'txtBiasCaptureTimerCount
        '
        Me.txtBiasCaptureTimerCount.ForeColor = System.Drawing.Color.Black
        Me.txtBiasCaptureTimerCount.Location = New System.Drawing.Point(240, 320)
        Me.txtBiasCaptureTimerCount.Name = "txtBiasCaptureTimerCount"
        Me.txtBiasCaptureTimerCount.Size = New System.Drawing.Size(72, 22)
        Me.txtBiasCaptureTimerCount.TabIndex = 25
        Me.txtBiasCaptureTimerCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBiasCaptureTimeCount
        '
        Me.lblBiasCaptureTimeCount.ForeColor = System.Drawing.Color.Navy
        Me.lblBiasCaptureTimeCount.Location = New System.Drawing.Point(24, 320)
        Me.lblBiasCaptureTimeCount.Name = "lblBiasCaptureTimeCount"
        Me.lblBiasCaptureTimeCount.Size = New System.Drawing.Size(216, 24)
        Me.lblBiasCaptureTimeCount.TabIndex = 24
        Me.lblBiasCaptureTimeCount.Text = "&Reset filters if out-of-range for:"
        '
        'lblAccelBiasErors
        '
        Me.lblAccelBiasErors.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAccelBiasErors.Location = New System.Drawing.Point(16, 8)
        Me.lblAccelBiasErors.Name = "lblAccelBiasErors"
        Me.lblAccelBiasErors.Size = New System.Drawing.Size(296, 24)
        Me.lblAccelBiasErors.TabIndex = 0
        Me.lblAccelBiasErors.Text = "Accel Bias Errors"
        '
        'lblLabelAccelBiasErrX
        '
        Me.lblLabelAccelBiasErrX.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelAccelBiasErrX.Location = New System.Drawing.Point(48, 32)
        Me.lblLabelAccelBiasErrX.Name = "lblLabelAccelBiasErrX"
        Me.lblLabelAccelBiasErrX.Size = New System.Drawing.Size(40, 24)
        Me.lblLabelAccelBiasErrX.TabIndex = 1
        Me.lblLabelAccelBiasErrX.Text = "X:"
        Me.lblLabelAccelBiasErrX.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnApply
        '
        Me.btnApply.Enabled = False
        Me.btnApply.Location = New System.Drawing.Point(80, 360)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(97, 32)
        Me.btnApply.TabIndex = 27
        Me.btnApply.Text = "&Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(184, 360)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(97, 32)
        Me.btnClose.TabIndex = 28
        Me.btnClose.Text = "&Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'timDelayLoad
        '
        Me.timDelayLoad.Interval = 20
        '
        'HelpProvider
        '
        Me.HelpProvider.HelpNamespace = ""
        '
        'lblAccelBiasErrX
        '
        Me.lblAccelBiasErrX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAccelBiasErrX.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAccelBiasErrX.Location = New System.Drawing.Point(88, 32)
        Me.lblAccelBiasErrX.Name = "lblAccelBiasErrX"
        Me.lblAccelBiasErrX.Size = New System.Drawing.Size(72, 24)
        Me.lblAccelBiasErrX.TabIndex = 2
        Me.lblAccelBiasErrX.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblAccelBiasErrY
        '
        Me.lblAccelBiasErrY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAccelBiasErrY.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAccelBiasErrY.Location = New System.Drawing.Point(88, 56)
        Me.lblAccelBiasErrY.Name = "lblAccelBiasErrY"
        Me.lblAccelBiasErrY.Size = New System.Drawing.Size(72, 24)
        Me.lblAccelBiasErrY.TabIndex = 4
        Me.lblAccelBiasErrY.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLabelAccelBiasErrY
        '
        Me.lblLabelAccelBiasErrY.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelAccelBiasErrY.Location = New System.Drawing.Point(48, 56)
        Me.lblLabelAccelBiasErrY.Name = "lblLabelAccelBiasErrY"
        Me.lblLabelAccelBiasErrY.Size = New System.Drawing.Size(40, 24)
        Me.lblLabelAccelBiasErrY.TabIndex = 3
        Me.lblLabelAccelBiasErrY.Text = "Y:"
        Me.lblLabelAccelBiasErrY.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblMaxeTiltIncDegrees
        '
        Me.lblMaxeTiltIncDegrees.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaxeTiltIncDegrees.ForeColor = System.Drawing.Color.Teal
        Me.lblMaxeTiltIncDegrees.Location = New System.Drawing.Point(312, 248)
        Me.lblMaxeTiltIncDegrees.Name = "lblMaxeTiltIncDegrees"
        Me.lblMaxeTiltIncDegrees.Size = New System.Drawing.Size(64, 24)
        Me.lblMaxeTiltIncDegrees.TabIndex = 17
        Me.lblMaxeTiltIncDegrees.Text = "°"
        '
        'lblMaxeTiltVarDegrees
        '
        Me.lblMaxeTiltVarDegrees.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaxeTiltVarDegrees.ForeColor = System.Drawing.Color.Teal
        Me.lblMaxeTiltVarDegrees.Location = New System.Drawing.Point(312, 272)
        Me.lblMaxeTiltVarDegrees.Name = "lblMaxeTiltVarDegrees"
        Me.lblMaxeTiltVarDegrees.Size = New System.Drawing.Size(64, 24)
        Me.lblMaxeTiltVarDegrees.TabIndex = 20
        Me.lblMaxeTiltVarDegrees.Text = "°"
        '
        'lblBiasCaptureTimerCountUnits
        '
        Me.lblBiasCaptureTimerCountUnits.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBiasCaptureTimerCountUnits.ForeColor = System.Drawing.Color.Teal
        Me.lblBiasCaptureTimerCountUnits.Location = New System.Drawing.Point(312, 296)
        Me.lblBiasCaptureTimerCountUnits.Name = "lblBiasCaptureTimerCountUnits"
        Me.lblBiasCaptureTimerCountUnits.Size = New System.Drawing.Size(64, 24)
        Me.lblBiasCaptureTimerCountUnits.TabIndex = 23
        Me.lblBiasCaptureTimerCountUnits.Text = "minutes"
        '
        'lbleTiltSettleCountUnits
        '
        Me.lbleTiltSettleCountUnits.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbleTiltSettleCountUnits.ForeColor = System.Drawing.Color.Teal
        Me.lbleTiltSettleCountUnits.Location = New System.Drawing.Point(312, 320)
        Me.lbleTiltSettleCountUnits.Name = "lbleTiltSettleCountUnits"
        Me.lbleTiltSettleCountUnits.Size = New System.Drawing.Size(64, 24)
        Me.lbleTiltSettleCountUnits.TabIndex = 26
        Me.lbleTiltSettleCountUnits.Text = "minutes"
        '
        'lblErrNotSettled
        '
        Me.lblErrNotSettled.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblErrNotSettled.ForeColor = System.Drawing.Color.SaddleBrown
        Me.lblErrNotSettled.Location = New System.Drawing.Point(24, 112)
        Me.lblErrNotSettled.Name = "lblErrNotSettled"
        Me.lblErrNotSettled.Size = New System.Drawing.Size(344, 24)
        Me.lblErrNotSettled.TabIndex = 7
        Me.lblErrNotSettled.Text = "eTilt not settled"
        Me.lblErrNotSettled.Visible = False
        '
        'lblErrTimeout
        '
        Me.lblErrTimeout.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblErrTimeout.ForeColor = System.Drawing.Color.SaddleBrown
        Me.lblErrTimeout.Location = New System.Drawing.Point(24, 136)
        Me.lblErrTimeout.Name = "lblErrTimeout"
        Me.lblErrTimeout.Size = New System.Drawing.Size(344, 24)
        Me.lblErrTimeout.TabIndex = 8
        Me.lblErrTimeout.Text = "eTilt data capture timed out"
        Me.lblErrTimeout.Visible = False
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(168, 40)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(97, 32)
        Me.btnUpdate.TabIndex = 5
        Me.btnUpdate.Text = "&Update"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'lblErrNoData
        '
        Me.lblErrNoData.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblErrNoData.ForeColor = System.Drawing.Color.SaddleBrown
        Me.lblErrNoData.Location = New System.Drawing.Point(24, 88)
        Me.lblErrNoData.Name = "lblErrNoData"
        Me.lblErrNoData.Size = New System.Drawing.Size(344, 24)
        Me.lblErrNoData.TabIndex = 6
        Me.lblErrNoData.Text = "No eTilt data captured"
        Me.lblErrNoData.Visible = False
        '
        'lblLabelInitialAccelBiasErrY
        '
        Me.lblLabelInitialAccelBiasErrY.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelInitialAccelBiasErrY.Location = New System.Drawing.Point(280, 168)
        Me.lblLabelInitialAccelBiasErrY.Name = "lblLabelInitialAccelBiasErrY"
        Me.lblLabelInitialAccelBiasErrY.Size = New System.Drawing.Size(24, 24)
        Me.lblLabelInitialAccelBiasErrY.TabIndex = 12
        Me.lblLabelInitialAccelBiasErrY.Text = "Y:"
        Me.lblLabelInitialAccelBiasErrY.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblLabelInitialAccelBiasErrY.Visible = False
        '
        'lblLabelInitialAccelBiasErrX
        '
        Me.lblLabelInitialAccelBiasErrX.ForeColor = System.Drawing.Color.Navy
        Me.lblLabelInitialAccelBiasErrX.Location = New System.Drawing.Point(184, 168)
        Me.lblLabelInitialAccelBiasErrX.Name = "lblLabelInitialAccelBiasErrX"
        Me.lblLabelInitialAccelBiasErrX.Size = New System.Drawing.Size(24, 24)
        Me.lblLabelInitialAccelBiasErrX.TabIndex = 10
        Me.lblLabelInitialAccelBiasErrX.Text = "X:"
        Me.lblLabelInitialAccelBiasErrX.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblLabelInitialAccelBiasErrX.Visible = False
        '
        'lblInitialAccelBiasErors
        '
        Me.lblInitialAccelBiasErors.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInitialAccelBiasErors.Location = New System.Drawing.Point(16, 168)
        Me.lblInitialAccelBiasErors.Name = "lblInitialAccelBiasErors"
        Me.lblInitialAccelBiasErors.Size = New System.Drawing.Size(168, 24)
        Me.lblInitialAccelBiasErors.TabIndex = 9
        Me.lblInitialAccelBiasErors.Text = "Initial Accel Bias Errors"
        Me.lblInitialAccelBiasErors.Visible = False
        '
        'txtInitialAccelBiasErrX
        '
        Me.txtInitialAccelBiasErrX.Location = New System.Drawing.Point(208, 168)
        Me.txtInitialAccelBiasErrX.Name = "txtInitialAccelBiasErrX"
        Me.txtInitialAccelBiasErrX.Size = New System.Drawing.Size(72, 22)
        Me.txtInitialAccelBiasErrX.TabIndex = 11
        Me.txtInitialAccelBiasErrX.Visible = False
        '
        'txtInitialAccelBiasErrY
        '
        Me.txtInitialAccelBiasErrY.Location = New System.Drawing.Point(304, 168)
        Me.txtInitialAccelBiasErrY.Name = "txtInitialAccelBiasErrY"
        Me.txtInitialAccelBiasErrY.Size = New System.Drawing.Size(72, 22)
        Me.txtInitialAccelBiasErrY.TabIndex = 13
        Me.txtInitialAccelBiasErrY.Visible = False
        '
        'frmAVTiltSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(389, 415)
        Me.Controls.Add(Me.txtInitialAccelBiasErrY)
        Me.Controls.Add(Me.txtInitialAccelBiasErrX)
        Me.Controls.Add(Me.lblLabelInitialAccelBiasErrY)
        Me.Controls.Add(Me.lblLabelInitialAccelBiasErrX)
        Me.Controls.Add(Me.lblInitialAccelBiasErors)
        Me.Controls.Add(Me.lblErrNoData)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.lblErrTimeout)
        Me.Controls.Add(Me.lblErrNotSettled)
        Me.Controls.Add(Me.lbleTiltSettleCountUnits)
        Me.Controls.Add(Me.lblBiasCaptureTimerCountUnits)
        Me.Controls.Add(Me.lblMaxeTiltVarDegrees)
        Me.Controls.Add(Me.lblMaxeTiltIncDegrees)
        Me.Controls.Add(Me.lblAccelBiasErrY)
        Me.Controls.Add(Me.lblLabelAccelBiasErrY)
        Me.Controls.Add(Me.lblAccelBiasErrX)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblLabelAccelBiasErrX)
        Me.Controls.Add(Me.lblAccelBiasErors)
        Me.Controls.Add(Me.txtBiasCaptureTimerCount)
        Me.Controls.Add(Me.lblBiasCaptureTimeCount)
        Me.Controls.Add(Me.txteTiltSettleCount)
        Me.Controls.Add(Me.lbleTiltSettleCount)
        Me.Controls.Add(Me.txtMaxeTiltVar)
        Me.Controls.Add(Me.lblMaxeTiltVar)
        Me.Controls.Add(Me.lblHeading)
        Me.Controls.Add(Me.txtMaxeTiltInc)
        Me.Controls.Add(Me.lblMaxeTiltInc)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAVTiltSettings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = ""
        Me.Text = "Accelerometer Bias Correction Settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtMaxeTiltInc As System.Windows.Forms.TextBox
    Friend WithEvents lblMaxeTiltInc As System.Windows.Forms.Label
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents txtMaxeTiltVar As System.Windows.Forms.TextBox
    Friend WithEvents lblMaxeTiltVar As System.Windows.Forms.Label
    Friend WithEvents txteTiltSettleCount As System.Windows.Forms.TextBox
    Friend WithEvents lbleTiltSettleCount As System.Windows.Forms.Label
    Friend WithEvents txtBiasCaptureTimerCount As System.Windows.Forms.TextBox
    Friend WithEvents lblBiasCaptureTimeCount As System.Windows.Forms.Label
    Friend WithEvents lblAccelBiasErors As System.Windows.Forms.Label
    Friend WithEvents lblLabelAccelBiasErrX As System.Windows.Forms.Label
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents timDelayLoad As System.Windows.Forms.Timer
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents lblAccelBiasErrX As System.Windows.Forms.Label
    Friend WithEvents lblAccelBiasErrY As System.Windows.Forms.Label
    Friend WithEvents lblLabelAccelBiasErrY As System.Windows.Forms.Label
    Friend WithEvents lblMaxeTiltIncDegrees As System.Windows.Forms.Label
    Friend WithEvents lblMaxeTiltVarDegrees As System.Windows.Forms.Label
    Friend WithEvents lblBiasCaptureTimerCountUnits As System.Windows.Forms.Label
    Friend WithEvents lbleTiltSettleCountUnits As System.Windows.Forms.Label
    Friend WithEvents lblErrNotSettled As System.Windows.Forms.Label
    Friend WithEvents lblErrTimeout As System.Windows.Forms.Label
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents lblErrNoData As System.Windows.Forms.Label
    Friend WithEvents lblLabelInitialAccelBiasErrY As System.Windows.Forms.Label
    Friend WithEvents lblLabelInitialAccelBiasErrX As System.Windows.Forms.Label
    Friend WithEvents lblInitialAccelBiasErors As System.Windows.Forms.Label
    Friend WithEvents txtInitialAccelBiasErrX As System.Windows.Forms.TextBox
    Friend WithEvents txtInitialAccelBiasErrY As System.Windows.Forms.TextBox
End Class
