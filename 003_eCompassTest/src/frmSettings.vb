<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Friend WithEvents chkXDRRoll As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Check boxes are not grouped, so Roll and Pitch can be ticked in any combination, unlike the
    ''' Yes/No radio pairs below.
    ''' </summary>
    Friend WithEvents chkXDRPitch As System.Windows.Forms.CheckBox
    Friend WithEvents lblXDRHas As System.Windows.Forms.Label
    ''' <summary>
    ''' Setting Enabled or Visible on a panel also applies to every control placed inside it, so one
    ''' assignment can switch a whole group of controls at once.
    ''' </summary>
    Friend WithEvents panRecord As System.Windows.Forms.Panel
    ''' <summary>
    ''' Each Yes/No pair needs a container of its own. If two pairs shared one parent, choosing Yes
    ''' in one pair would clear the choice made in the other.
    ''' </summary>
    Friend WithEvents panRecCCDHidden As System.Windows.Forms.Panel
    ''' <summary>
    ''' Because these fields are declared WithEvents, any Handles clause that names them is
    ''' connected when the field is assigned. Setting Checked to True in code also raises
    ''' CheckedChanged twice: once for the button turned on and once for its partner turned off.
    ''' </summary>
    Friend WithEvents optRecCCDNo As System.Windows.Forms.RadioButton
    Friend WithEvents optRecCCDYes As System.Windows.Forms.RadioButton
    Friend WithEvents lblRecCCD As System.Windows.Forms.Label
    Friend WithEvents lblRecNo As System.Windows.Forms.Label
    Friend WithEvents lblRecYes As System.Windows.Forms.Label
    Friend WithEvents lblReadings As System.Windows.Forms.Label
    Friend WithEvents lblEnableRecording As System.Windows.Forms.Label
    ''' <summary>
    ''' Text is always a String, so a count typed here has to be parsed before it can be used as a
    ''' number. The box may also be empty.
    ''' </summary>
    Friend WithEvents txtRecCCDReadings As System.Windows.Forms.TextBox
    Friend WithEvents panRecBINHidden As System.Windows.Forms.Panel
    Friend WithEvents optRecBINNo As System.Windows.Forms.RadioButton
    Friend WithEvents optRecBINYes As System.Windows.Forms.RadioButton
    Friend WithEvents lblRecBIN As System.Windows.Forms.Label
    Friend WithEvents panRecXDRHidden As System.Windows.Forms.Panel
    Friend WithEvents optRecXDRNo As System.Windows.Forms.RadioButton
    Friend WithEvents optRecXDRYes As System.Windows.Forms.RadioButton
    Friend WithEvents lblRecXDR As System.Windows.Forms.Label
    Friend WithEvents panRecRCDHidden As System.Windows.Forms.Panel
    Friend WithEvents optRecRCDNo As System.Windows.Forms.RadioButton
    Friend WithEvents optRecRCDYes As System.Windows.Forms.RadioButton
    Friend WithEvents lblRecRCD As System.Windows.Forms.Label
    Friend WithEvents panRecNCDHidden As System.Windows.Forms.Panel
    Friend WithEvents optRecNCDNo As System.Windows.Forms.RadioButton
    Friend WithEvents optRecNCDYes As System.Windows.Forms.RadioButton
    Friend WithEvents lblRecNCD As System.Windows.Forms.Label
    Friend WithEvents panRecHTMHidden As System.Windows.Forms.Panel
    Friend WithEvents optRecHTMNo As System.Windows.Forms.RadioButton
    Friend WithEvents optRecHTMYes As System.Windows.Forms.RadioButton
    Friend WithEvents lblRecHTM As System.Windows.Forms.Label
    Friend WithEvents panRecHDTHidden As System.Windows.Forms.Panel
    Friend WithEvents optRecHDTNo As System.Windows.Forms.RadioButton
    Friend WithEvents optRecHDTYes As System.Windows.Forms.RadioButton
    Friend WithEvents lblRecHDT As System.Windows.Forms.Label
    Friend WithEvents panRecHDGHidden As System.Windows.Forms.Panel
    Friend WithEvents optRecHDGNo As System.Windows.Forms.RadioButton
    Friend WithEvents optRecHDGYes As System.Windows.Forms.RadioButton
    Friend WithEvents lblRecHDG As System.Windows.Forms.Label
    ''' <summary>
    ''' Like txtRecCCDReadings, each of these six boxes holds its own free text, which must be
    ''' parsed before it is used as a number.
    ''' </summary>
    Friend WithEvents txtRecBINReadings As System.Windows.Forms.TextBox
    Friend WithEvents txtRecXDRReadings As System.Windows.Forms.TextBox
    Friend WithEvents txtRecRCDReadings As System.Windows.Forms.TextBox
    Friend WithEvents txtRecNCDReadings As System.Windows.Forms.TextBox
    Friend WithEvents txtRecHTMReadings As System.Windows.Forms.TextBox
    Friend WithEvents txtRecHDTReadings As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A radio button excludes only the buttons in its own parent container, so the choices
    ''' optAVBoth clears depend on where it is placed.
    ''' </summary>
    Friend WithEvents optAVBoth As System.Windows.Forms.RadioButton
    Friend WithEvents btnSpecialTilt As System.Windows.Forms.Button
    ''' <summary>
    ''' Assigning Checked from code raises CheckedChanged just as a click does, so any handler runs
    ''' even when the value is set programmatically.
    ''' </summary>
    Friend WithEvents chkEnableTiltAlarms As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Both fields start at their defaults, False and 0, until something assigns them. Long is 64
    ''' bits here.
    ''' </summary>
    Private frmWarnAboutGain As Boolean
    Private frmOriginalSendTiltRef As Long

End Class
