Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    Friend WithEvents TabSettings As System.Windows.Forms.TabControl
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tabTilt As System.Windows.Forms.TabPage
    Friend WithEvents tabMagnetic As System.Windows.Forms.TabPage
    Friend WithEvents tabSerial As System.Windows.Forms.TabPage
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents txtDeviation As System.Windows.Forms.TextBox
    Friend WithEvents lblDeviation As System.Windows.Forms.Label
    Friend WithEvents lblVariationUnits As System.Windows.Forms.Label
    Friend WithEvents txtVariation As System.Windows.Forms.TextBox
    Friend WithEvents lblVariation As System.Windows.Forms.Label
    Friend WithEvents lblDeviationUnits As System.Windows.Forms.Label
    Friend WithEvents lblAngles As System.Windows.Forms.Label
    Friend WithEvents panAngles As System.Windows.Forms.Panel
    Friend WithEvents optMils As System.Windows.Forms.RadioButton
    Friend WithEvents optDegrees As System.Windows.Forms.RadioButton
    Friend WithEvents opt16Bit As System.Windows.Forms.RadioButton
    Friend WithEvents optMillirad As System.Windows.Forms.RadioButton
    Friend WithEvents txtSample As System.Windows.Forms.TextBox
    Friend WithEvents lblSample As System.Windows.Forms.Label
    Friend WithEvents chkEnableLED As System.Windows.Forms.CheckBox
    Friend WithEvents trkSample As System.Windows.Forms.TrackBar
    Friend WithEvents lblSampleMax As System.Windows.Forms.Label
    Friend WithEvents lblSampleMin As System.Windows.Forms.Label
    Friend WithEvents lblResetLevelUnits As System.Windows.Forms.Label
    Friend WithEvents txtResetLevel As System.Windows.Forms.TextBox
    Friend WithEvents lblResetLevel As System.Windows.Forms.Label
    Friend WithEvents lblKneeUnits As System.Windows.Forms.Label
    Friend WithEvents txtKnee As System.Windows.Forms.TextBox
    Friend WithEvents lblKnee As System.Windows.Forms.Label
    Friend WithEvents lblHeadingFilter As System.Windows.Forms.Label
    Friend WithEvents chkSendHTMonWakeup As System.Windows.Forms.CheckBox
    Friend WithEvents lblDiffGainMax As System.Windows.Forms.Label
    Friend WithEvents lblDiffGainMin As System.Windows.Forms.Label
    Friend WithEvents lblTrkDiffGain As System.Windows.Forms.Label
    Friend WithEvents trkDiffGain As System.Windows.Forms.TrackBar
    Friend WithEvents txtDiffGain As System.Windows.Forms.TextBox
    Friend WithEvents lblDiffGain As System.Windows.Forms.Label
    Friend WithEvents lblFilter As System.Windows.Forms.Label
    Friend WithEvents lblTiltOffsets As System.Windows.Forms.Label
    Friend WithEvents lblRollUnits As System.Windows.Forms.Label
    Friend WithEvents txtRoll As System.Windows.Forms.TextBox
    Friend WithEvents lblRoll As System.Windows.Forms.Label

End Class
