Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblPitchUnits As System.Windows.Forms.Label
    Friend WithEvents txtPitch As System.Windows.Forms.TextBox
    Friend WithEvents lblPitch As System.Windows.Forms.Label
    Friend WithEvents lblWarnUnits As System.Windows.Forms.Label
    Friend WithEvents txtWarn As System.Windows.Forms.TextBox
    Friend WithEvents lblWarn As System.Windows.Forms.Label
    Friend WithEvents lblAlarmUnits As System.Windows.Forms.Label
    Friend WithEvents txtAlarm As System.Windows.Forms.TextBox
    Friend WithEvents lblAlarm As System.Windows.Forms.Label
    Friend WithEvents lblGyroTCMax As System.Windows.Forms.Label
    Friend WithEvents lblGyroTCMin As System.Windows.Forms.Label
    Friend WithEvents trkGyroTC As System.Windows.Forms.TrackBar
    Friend WithEvents lblTiltTCMax As System.Windows.Forms.Label
    Friend WithEvents lblTiltTCMin As System.Windows.Forms.Label
    Friend WithEvents trkTiltTC As System.Windows.Forms.TrackBar
    Friend WithEvents txtGyroTC As System.Windows.Forms.TextBox
    Friend WithEvents lblGyroTC As System.Windows.Forms.Label
    Friend WithEvents txtTiltTC As System.Windows.Forms.TextBox
    Friend WithEvents lblTiltTC As System.Windows.Forms.Label
    Friend WithEvents chkRateLimiting As System.Windows.Forms.CheckBox
    Friend WithEvents lblScaleAdjustMax As System.Windows.Forms.Label
    Friend WithEvents lblScaleAdjustMin As System.Windows.Forms.Label
    Friend WithEvents lblTrkScaleAdjust As System.Windows.Forms.Label
    Friend WithEvents trkScaleAdjust As System.Windows.Forms.TrackBar
    Friend WithEvents txtScaleAdjust As System.Windows.Forms.TextBox
    Friend WithEvents lblScaleAdjust As System.Windows.Forms.Label
    Friend WithEvents btnRevert As System.Windows.Forms.Button
    Friend WithEvents btnAutoZero As System.Windows.Forms.Button
    Friend WithEvents chkRoll As System.Windows.Forms.CheckBox
    Friend WithEvents chkPitch As System.Windows.Forms.CheckBox
    Friend WithEvents lblAutoZero As System.Windows.Forms.Label
    Friend WithEvents chkEnableGyros As System.Windows.Forms.CheckBox
    Friend WithEvents lblAutoZeroWait As System.Windows.Forms.Label
    Friend WithEvents lblScaleAdjustMid As System.Windows.Forms.Label
    Friend WithEvents lblMagOffsets As System.Windows.Forms.Label
    Friend WithEvents txtX As System.Windows.Forms.TextBox
    Friend WithEvents lblLabelX As System.Windows.Forms.Label
    Friend WithEvents panCal As System.Windows.Forms.Panel
    Friend WithEvents optCalExternal As System.Windows.Forms.RadioButton
    Friend WithEvents optCalOnboard As System.Windows.Forms.RadioButton
    Friend WithEvents lblGainHidden As System.Windows.Forms.Label
    Friend WithEvents txtVRef As System.Windows.Forms.TextBox
End Class
