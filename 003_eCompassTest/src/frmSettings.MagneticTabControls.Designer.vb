Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblVRef As System.Windows.Forms.Label
    Friend WithEvents lblLabelGain As System.Windows.Forms.Label
    Friend WithEvents txtZGain As System.Windows.Forms.TextBox
    Friend WithEvents lblZGain As System.Windows.Forms.Label
    Friend WithEvents txtZyGain As System.Windows.Forms.TextBox
    Friend WithEvents lblZyGain As System.Windows.Forms.Label
    Friend WithEvents txtZxGain As System.Windows.Forms.TextBox
    Friend WithEvents lblZxGain As System.Windows.Forms.Label
    Friend WithEvents txtYzGain As System.Windows.Forms.TextBox
    Friend WithEvents lblYzGain As System.Windows.Forms.Label
    Friend WithEvents txtXzGain As System.Windows.Forms.TextBox
    Friend WithEvents lblXzGain As System.Windows.Forms.Label
    Friend WithEvents txtYGain As System.Windows.Forms.TextBox
    Friend WithEvents lblYGain As System.Windows.Forms.Label
    Friend WithEvents txtXyGain As System.Windows.Forms.TextBox
    Friend WithEvents lblXyGain As System.Windows.Forms.Label
    Friend WithEvents txtYxGain As System.Windows.Forms.TextBox
    Friend WithEvents lblYxGain As System.Windows.Forms.Label
    Friend WithEvents txtXGain As System.Windows.Forms.TextBox
    Friend WithEvents lblXGain As System.Windows.Forms.Label
    Friend WithEvents lblUserGains As System.Windows.Forms.Label
    Friend WithEvents txtZr As System.Windows.Forms.TextBox
    Friend WithEvents lblLabelZr As System.Windows.Forms.Label
    Friend WithEvents txtY As System.Windows.Forms.TextBox
    Friend WithEvents lblLabelY As System.Windows.Forms.Label
    Friend WithEvents lblLabelZ As System.Windows.Forms.Label
    Friend WithEvents lblAlarmTCMax As System.Windows.Forms.Label
    Friend WithEvents lblAlarmTCMin As System.Windows.Forms.Label
    Friend WithEvents lblTrkAlarmTC As System.Windows.Forms.Label
    Friend WithEvents trkAlarmTC As System.Windows.Forms.TrackBar
    Friend WithEvents txtAlarmTC As System.Windows.Forms.TextBox
    Friend WithEvents lblAlarmTC As System.Windows.Forms.Label
    Friend WithEvents lblMagTCMax As System.Windows.Forms.Label
    Friend WithEvents lblMagTCMin As System.Windows.Forms.Label
    Friend WithEvents lblTrkMagTC As System.Windows.Forms.Label
    Friend WithEvents trkMagTC As System.Windows.Forms.TrackBar
    Friend WithEvents txtMagTC As System.Windows.Forms.TextBox
    Friend WithEvents lblMagTC As System.Windows.Forms.Label
    Friend WithEvents chkDoSoftIron As System.Windows.Forms.CheckBox
End Class
