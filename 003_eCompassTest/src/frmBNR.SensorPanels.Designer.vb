Partial Class frmBNR
    Inherits System.Windows.Forms.Form

    Friend WithEvents panRawTilt As System.Windows.Forms.Panel
    Friend WithEvents chkRawTilt As System.Windows.Forms.CheckBox
    Friend WithEvents lblRawTiltBp As System.Windows.Forms.Label
    Friend WithEvents lblLabelRawTiltBp As System.Windows.Forms.Label
    Friend WithEvents lblRawTiltAm As System.Windows.Forms.Label
    Friend WithEvents lblLabelRawTiltAm As System.Windows.Forms.Label
    Friend WithEvents lblRawTiltAp As System.Windows.Forms.Label
    Friend WithEvents lblLabelRawTiltAp As System.Windows.Forms.Label
    Friend WithEvents lblRawTiltAccelTemp As System.Windows.Forms.Label
    Friend WithEvents lblLabelRawTiltAccelTemp As System.Windows.Forms.Label
    Friend WithEvents lblRawTiltAccelC As System.Windows.Forms.Label
    Friend WithEvents lblLabelRawTiltAccelC As System.Windows.Forms.Label
    Friend WithEvents lblRawTiltAccelB As System.Windows.Forms.Label
    Friend WithEvents lblLabelRawTiltAccelB As System.Windows.Forms.Label
    Friend WithEvents lblRawTiltAccelA As System.Windows.Forms.Label
    Friend WithEvents lblLabelRawTiltAccelA As System.Windows.Forms.Label
    Friend WithEvents panRawMag As System.Windows.Forms.Panel
    Friend WithEvents chkRawMag As System.Windows.Forms.CheckBox
    Friend WithEvents lblRawMagBridgeMeas As System.Windows.Forms.Label
    Friend WithEvents lblLabelRawMagBridgeMeas As System.Windows.Forms.Label
    Friend WithEvents lblRawMagSumC As System.Windows.Forms.Label
    Friend WithEvents lblLabelRawMagSumC As System.Windows.Forms.Label
    Friend WithEvents lblRawMagSumB As System.Windows.Forms.Label
    Friend WithEvents lblLabelRawMagSumB As System.Windows.Forms.Label
    Friend WithEvents lblRawMagSumA As System.Windows.Forms.Label
    Friend WithEvents lblLabelRawMagSumA As System.Windows.Forms.Label
    Friend WithEvents lblRawMagC As System.Windows.Forms.Label
    Friend WithEvents lblLabelRawMagC As System.Windows.Forms.Label
    Friend WithEvents lblRawMagB As System.Windows.Forms.Label
    Friend WithEvents lblLabelRawMagB As System.Windows.Forms.Label
    Friend WithEvents lblRawMagA As System.Windows.Forms.Label
    Friend WithEvents lblLabelRawMagA As System.Windows.Forms.Label
    Friend WithEvents panNormTilt As System.Windows.Forms.Panel
    Friend WithEvents chkNormTilt As System.Windows.Forms.CheckBox
    Friend WithEvents lblNormTiltAngleHNow As System.Windows.Forms.Label
    Friend WithEvents lblLabelNormTiltAngleHNow As System.Windows.Forms.Label
    Friend WithEvents lblNormTiltAngleRNow As System.Windows.Forms.Label
    Friend WithEvents lblLabelNormTiltAngleRNow As System.Windows.Forms.Label
    Friend WithEvents lblNormTiltAnglePNow As System.Windows.Forms.Label
    Friend WithEvents lblLabelNormTiltAnglePNow As System.Windows.Forms.Label
    Friend WithEvents panIMU As System.Windows.Forms.Panel
    Friend WithEvents chkIMU As System.Windows.Forms.CheckBox
    Friend WithEvents lblCompassDip As System.Windows.Forms.Label
    Friend WithEvents lblLabelCompassDip As System.Windows.Forms.Label
    Friend WithEvents lblCompassIncline As System.Windows.Forms.Label
    Friend WithEvents lblLabelCompassIncline As System.Windows.Forms.Label
    Friend WithEvents lblCompassRoll As System.Windows.Forms.Label
    Friend WithEvents lblLabelCompassRoll As System.Windows.Forms.Label
    Friend WithEvents lblCompassPitch As System.Windows.Forms.Label
    Friend WithEvents lblLabelCompassPitch As System.Windows.Forms.Label
    Friend WithEvents lblCompassHeading As System.Windows.Forms.Label

End Class
