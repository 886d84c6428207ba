Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    Friend WithEvents chk3DSoftIron As System.Windows.Forms.CheckBox
    Friend WithEvents lblAcquireTimeMax As System.Windows.Forms.Label
    Friend WithEvents lblAcquireTimeMin As System.Windows.Forms.Label
    Friend WithEvents lblTrkAcquireTime As System.Windows.Forms.Label
    Friend WithEvents trkAcquireTime As System.Windows.Forms.TrackBar
    Friend WithEvents txtAcquireTime As System.Windows.Forms.TextBox
    Friend WithEvents lblAcquireTime As System.Windows.Forms.Label
    Friend WithEvents txtAlarmLimit As System.Windows.Forms.TextBox
    Friend WithEvents lblAlarmLimit As System.Windows.Forms.Label
    Friend WithEvents lblAlarmLimitPercent As System.Windows.Forms.Label
    Friend WithEvents lblZ As System.Windows.Forms.Label
    Friend WithEvents cboBaudRJ12 As System.Windows.Forms.ComboBox
    Friend WithEvents lblBaud As System.Windows.Forms.Label
    Friend WithEvents lblJ2 As System.Windows.Forms.Label
    Friend WithEvents cboBaudJ2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblRJ12 As System.Windows.Forms.Label
    Friend WithEvents lblRS485Multidrop As System.Windows.Forms.Label
    Friend WithEvents chkAutoDataRJ12 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRS485Multidrop As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoDataJ2 As System.Windows.Forms.CheckBox
    Friend WithEvents lblAutoData As System.Windows.Forms.Label
    Friend WithEvents cboHDTRate As System.Windows.Forms.ComboBox
    Friend WithEvents lblHDTRate As System.Windows.Forms.Label
    Friend WithEvents cboHDGRate As System.Windows.Forms.ComboBox
    Friend WithEvents lblHDGRate As System.Windows.Forms.Label
    Friend WithEvents cboCCDRate As System.Windows.Forms.ComboBox
    Friend WithEvents lblCCDRate As System.Windows.Forms.Label
    Friend WithEvents lblNMEA As System.Windows.Forms.Label
    Friend WithEvents cboBINRate As System.Windows.Forms.ComboBox
    Friend WithEvents lblBINRate As System.Windows.Forms.Label
    Friend WithEvents cboXDRRate As System.Windows.Forms.ComboBox
    Friend WithEvents lblXDRRate As System.Windows.Forms.Label
    Friend WithEvents cboRCDRate As System.Windows.Forms.ComboBox
    Friend WithEvents lblRCDRate As System.Windows.Forms.Label
    Friend WithEvents cboNCDRate As System.Windows.Forms.ComboBox
    Friend WithEvents lblNCDRate As System.Windows.Forms.Label
    Friend WithEvents cboHTMRate As System.Windows.Forms.ComboBox
    Friend WithEvents lblHTMRate As System.Windows.Forms.Label
    Friend WithEvents lblGyroWarning As System.Windows.Forms.Label
    Friend WithEvents chkXDRMagX As System.Windows.Forms.CheckBox
    Friend WithEvents chkXDRMagZ As System.Windows.Forms.CheckBox
    Friend WithEvents chkXDRMagY As System.Windows.Forms.CheckBox

End Class
