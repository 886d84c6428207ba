Partial Class frmBNR
    Inherits System.Windows.Forms.Form

#Region " Components"
    Friend WithEvents lblLabelCompassHeading As System.Windows.Forms.Label
    Friend WithEvents panNormMag As System.Windows.Forms.Panel
    Friend WithEvents lblNormMagV As System.Windows.Forms.Label
    Friend WithEvents lblLabelNormMagV As System.Windows.Forms.Label
    Friend WithEvents chkNormMag As System.Windows.Forms.CheckBox
    Friend WithEvents lblNormMagE As System.Windows.Forms.Label
    Friend WithEvents lblLabelNormMagE As System.Windows.Forms.Label
    Friend WithEvents lblNormMagN As System.Windows.Forms.Label
    Friend WithEvents lblLabelNormMagN As System.Windows.Forms.Label
    Friend WithEvents lblNormMagZ As System.Windows.Forms.Label
    Friend WithEvents lblLabelNormMagZ As System.Windows.Forms.Label
    Friend WithEvents lblNormMagY As System.Windows.Forms.Label
    Friend WithEvents lblLabelNormMagY As System.Windows.Forms.Label
    Friend WithEvents lblNormMagX As System.Windows.Forms.Label
    Friend WithEvents lblLabelNormMagX As System.Windows.Forms.Label
    Friend WithEvents lblNormMagAngleR As System.Windows.Forms.Label
    Friend WithEvents lblLabelNormMagAngleR As System.Windows.Forms.Label
    Friend WithEvents lblNormMagAngleP As System.Windows.Forms.Label
    Friend WithEvents lblLabelNormMagAngleP As System.Windows.Forms.Label
    Friend WithEvents panRawGyro As System.Windows.Forms.Panel
    Friend WithEvents chkRawGyro As System.Windows.Forms.CheckBox
    Friend WithEvents lblRawGyroANow As System.Windows.Forms.Label
    Friend WithEvents lblLabelRawGyroANow As System.Windows.Forms.Label
    Friend WithEvents lblRawGyroCTemp As System.Windows.Forms.Label
    Friend WithEvents lblLabelRawGyroCTemp As System.Windows.Forms.Label
    Friend WithEvents lblRawGyroBTemp As System.Windows.Forms.Label
    Friend WithEvents lblLabelRawGyroBTemp As System.Windows.Forms.Label
    Friend WithEvents lblRawGyroATemp As System.Windows.Forms.Label
    Friend WithEvents lblLabelRawGyroATemp As System.Windows.Forms.Label
    Friend WithEvents lblRawGyroC As System.Windows.Forms.Label
    Friend WithEvents lblLabelRawGyroC As System.Windows.Forms.Label
    Friend WithEvents lblRawGyroB As System.Windows.Forms.Label
    Friend WithEvents lblLabelRawGyroB As System.Windows.Forms.Label
    Friend WithEvents lblRawGyroA As System.Windows.Forms.Label
    Friend WithEvents lblLabelRawGyroA As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents chkDegrees As System.Windows.Forms.CheckBox
    Friend WithEvents btnQuery As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents lblUpdateRate As System.Windows.Forms.Label
    Friend WithEvents lblLabelUpdateRate As System.Windows.Forms.Label
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents timResize As System.Windows.Forms.Timer
    Friend WithEvents panHidden As System.Windows.Forms.Panel
    Friend WithEvents lblIMUGyroZNow As System.Windows.Forms.Label
    Friend WithEvents lblLabelIMUGyroZNow As System.Windows.Forms.Label
    Friend WithEvents lblIMUGyroYNow As System.Windows.Forms.Label
    Friend WithEvents lblLabelIMUGyroYNow As System.Windows.Forms.Label
    Friend WithEvents lblCompassMagTotal As System.Windows.Forms.Label
    Friend WithEvents lblLabelCompassMagTotal As System.Windows.Forms.Label
    Friend WithEvents lblCompassMagH As System.Windows.Forms.Label
    Friend WithEvents lblLabelCompassMagH As System.Windows.Forms.Label
    Friend WithEvents lblNormMagAngleH As System.Windows.Forms.Label

#End Region
End Class
