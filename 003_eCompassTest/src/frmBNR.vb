Imports SoftGroup.NetResize

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmBNR
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control field here is Friend, so code anywhere in the same assembly can read or change
    ''' it. WithEvents lets methods attach to its events through Handles clauses, and assigning a
    ''' new control to the field moves those handlers to the new instance. The fields only hold
    ''' references: none is created or added to the form in these lines, so each stays Nothing until
    ''' something assigns it.
    ''' </summary>
    Friend WithEvents lblLabelNormMagAngleH As System.Windows.Forms.Label
    ''' <summary>
    ''' Most labels come in pairs, a field named lblX next to one named lblLabelX. Renaming either
    ''' needs matching edits wherever it is referenced, since Handles clauses and assignments bind
    ''' by field name.
    ''' </summary>
    Friend WithEvents lblRawGyroCNow As System.Windows.Forms.Label
    Friend WithEvents lblLabelRawGyroCNow As System.Windows.Forms.Label
    Friend WithEvents lblRawGyroBNow As System.Windows.Forms.Label
    Friend WithEvents lblLabelRawGyroBNow As System.Windows.Forms.Label
    ''' <summary>
    ''' panCompass is the only Panel declared here. Controls placed in it are positioned relative to
    ''' the panel rather than the form, and hiding or disabling the panel does the same to all of
    ''' them.
    ''' </summary>
    Friend WithEvents panCompass As System.Windows.Forms.Panel
    Friend WithEvents lblCompassGyroR As System.Windows.Forms.Label
    Friend WithEvents lblLabelCompassGyroR As System.Windows.Forms.Label
    Friend WithEvents lblCompassGyroP As System.Windows.Forms.Label
    Friend WithEvents lblLabelCompassGyroP As System.Windows.Forms.Label
    Friend WithEvents lblCompassAmbientTemp As System.Windows.Forms.Label
    Friend WithEvents lblLabelCompassAmbientTemp As System.Windows.Forms.Label
    Friend WithEvents lblCompassInput_mV As System.Windows.Forms.Label
    Friend WithEvents lblLabelCompassInput_mV As System.Windows.Forms.Label
    Friend WithEvents lblCompassAccelTotal As System.Windows.Forms.Label
    Friend WithEvents lblLabelCompassAccelTotal As System.Windows.Forms.Label
    Friend WithEvents lblIMUGyroXNow As System.Windows.Forms.Label
    Friend WithEvents lblLabelIMUGyroXNow As System.Windows.Forms.Label
    Friend WithEvents lblIMUMagZNow As System.Windows.Forms.Label
    Friend WithEvents lblLabelIMUMagZNow As System.Windows.Forms.Label
    ''' <summary>
    ''' chkCompass is the only CheckBox here. Its Checked property is a Boolean, and because the
    ''' field is WithEvents a method can react to a click with Handles chkCompass.CheckedChanged.
    ''' </summary>
    Friend WithEvents chkCompass As System.Windows.Forms.CheckBox
    Friend WithEvents lblIMUMagYNow As System.Windows.Forms.Label
    Friend WithEvents lblLabelIMUMagYNow As System.Windows.Forms.Label
    Friend WithEvents lblIMUMagXNow As System.Windows.Forms.Label
    Friend WithEvents lblLabelIMUMagXNow As System.Windows.Forms.Label
    Friend WithEvents lblIMUAccelZNow As System.Windows.Forms.Label
    Friend WithEvents lblLabelIMUAccelZNow As System.Windows.Forms.Label
    Friend WithEvents lblIMUAccelYNow As System.Windows.Forms.Label
    Friend WithEvents lblLabelIMUAccelYNow As System.Windows.Forms.Label
    Friend WithEvents lblIMUAccelXNow As System.Windows.Forms.Label
    Friend WithEvents lblLabelIMUAccelXNow As System.Windows.Forms.Label
    Friend WithEvents lblCompassGyroH As System.Windows.Forms.Label
    Friend WithEvents lblLabelCompassGyroH As System.Windows.Forms.Label
    ''' <summary>
    ''' The Imports line spells the namespace SoftGroup and this line spells it Softgroup. Visual
    ''' Basic names are not case-sensitive, so both refer to the same namespace.
    ''' </summary>
    Friend WithEvents NetResize As Softgroup.NetResize.NetResize
    ''' <summary>
    ''' The NormTilt pairs from here down cover X, Y and Z for both Accel and Gyro names, six value
    ''' labels in all, declared in Z, Y, X order for Gyro.
    ''' </summary>
    Friend WithEvents lblNormTiltAccelXNow As System.Windows.Forms.Label
    Friend WithEvents lblLabelNormTiltAccelXNow As System.Windows.Forms.Label
    Friend WithEvents lblNormTiltAccelYNow As System.Windows.Forms.Label
    Friend WithEvents lblLabelNormTiltAccelYNow As System.Windows.Forms.Label
    Friend WithEvents lblNormTiltAccelZNow As System.Windows.Forms.Label
    Friend WithEvents lblLabelNormTiltAccelZNow As System.Windows.Forms.Label
    Friend WithEvents lblNormTiltGyroZNow As System.Windows.Forms.Label
    Friend WithEvents lblLabelNormTiltGyroZNow As System.Windows.Forms.Label
    Friend WithEvents lblNormTiltGyroYNow As System.Windows.Forms.Label
    Friend WithEvents lblLabelNormTiltGyroYNow As System.Windows.Forms.Label
    Friend WithEvents lblNormTiltGyroXNow As System.Windows.Forms.Label
    Friend WithEvents lblLabelNormTiltGyroXNow As System.Windows.Forms.Label
    Friend WithEvents lblQueriesTaken As System.Windows.Forms.Label
    Friend WithEvents lblLabelQueriesTaken As System.Windows.Forms.Label
    ''' <summary>
    ''' txtQueryCount is the only TextBox here, so it is the one field in this list whose text the
    ''' user can type. Text is a String, so any use as a count must parse it and handle empty or
    ''' non-numeric input.
    ''' </summary>
    Friend WithEvents txtQueryCount As System.Windows.Forms.TextBox
    Friend WithEvents lblMixDataGyroXNow As System.Windows.Forms.Label
    Friend WithEvents lblLabelMixDataGyroP As System.Windows.Forms.Label
    Friend WithEvents lblMixDataStatusFlags As System.Windows.Forms.Label
    Friend WithEvents lblLabelMixDataStatusFlags As System.Windows.Forms.Label
    Friend WithEvents lblMixDataHeading As System.Windows.Forms.Label
    Friend WithEvents lblLabelMixDataHeading As System.Windows.Forms.Label
    Friend WithEvents lblMixDataGyroZ As System.Windows.Forms.Label
    Friend WithEvents lblLabelMixDataGyroZ As System.Windows.Forms.Label
    ''' <summary>
    ''' The order of these declarations does not set layout or tab order, since those come from
    ''' control property settings rather than from where a field is declared.
    ''' </summary>
    Friend WithEvents lblRawTiltBm As System.Windows.Forms.Label
    Friend WithEvents lblLabelRawTiltBm As System.Windows.Forms.Label

    ' ====================================================================
    ' Public declarations and Global variables.
    ' ====================================================================
    Public Const ORIGINAL_HEIGHT = 658
    ''' <summary>
    ''' Together with ORIGINAL_HEIGHT this gives a 919 x 658 pair, a width to height ratio of about
    ''' 1.40 (919 / 658). Neither constant has an As clause, so each takes the Integer type of its
    ''' literal.
    ''' </summary>
    Public Const ORIGINAL_WIDTH = 919

End Class
