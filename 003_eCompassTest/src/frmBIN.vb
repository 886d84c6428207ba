' Declares the controls and design-time size of a Windows Forms dialog that shows several groups
' of readings: normalized tilt values, normalized magnetometer axes and components, and angle and
' temperature values. Each group has check boxes and labels, and the form has query, apply and
' close buttons. A timer, a hidden panel and a third-party resizing component support layout
' changes. Dispose releases the designer's component container before the base form cleans up. The
' two public constants keep the form's design size so that other code can scale against it.
Option Explicit On
Option Strict On
Option Infer Off

#Region "frmBIN Class"
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmBIN
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on the explicit Dispose path (disposing True), not from
        ' the finalizer. The Nothing check covers a form that never created any container-backed
        ' components.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This runs whether disposing is True or False, so the base form always releases its own
        ' handle and controls, even when the container was skipped.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is declared WithEvents, so handlers can attach through Handles clauses, and
    ''' swapping the field's instance moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents lblLabelNormTiltBridgeMeas As System.Windows.Forms.Label
    Friend WithEvents lblNormTiltGyroB As System.Windows.Forms.Label
    Friend WithEvents lblLabelNormTiltGyroB As System.Windows.Forms.Label
    Friend WithEvents lblNormTiltGyroA As System.Windows.Forms.Label
    Friend WithEvents lblLabelNormTiltGyroA As System.Windows.Forms.Label
    Friend WithEvents lblNormTiltB As System.Windows.Forms.Label
    Friend WithEvents lblLabelNormTiltB As System.Windows.Forms.Label
    Friend WithEvents lblNormTiltA As System.Windows.Forms.Label
    Friend WithEvents lblLabelNormTiltA As System.Windows.Forms.Label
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
    Friend WithEvents lblNormMagTiltY As System.Windows.Forms.Label
    Friend WithEvents lblLabelNormMagTiltY As System.Windows.Forms.Label
    Friend WithEvents lblNormMagTiltX As System.Windows.Forms.Label
    Friend WithEvents lblLabelNormMagTiltX As System.Windows.Forms.Label
    Friend WithEvents panAngle As System.Windows.Forms.Panel
    Friend WithEvents chkAngle As System.Windows.Forms.CheckBox
    Friend WithEvents lblAngleAmbientTemp As System.Windows.Forms.Label
    Friend WithEvents lblLabelAngleAmbientTemp As System.Windows.Forms.Label
    Friend WithEvents lblAngleInputMv As System.Windows.Forms.Label
    Friend WithEvents lblLabelAngleInputMv As System.Windows.Forms.Label
    Friend WithEvents lblAngleMagH As System.Windows.Forms.Label
    Friend WithEvents lblLabelAngleMagH As System.Windows.Forms.Label
    Friend WithEvents lblAngleDip As System.Windows.Forms.Label
    Friend WithEvents lblLabelAngleDip As System.Windows.Forms.Label
    Friend WithEvents lblAngleRoll As System.Windows.Forms.Label
    Friend WithEvents lblLabelAngleRoll As System.Windows.Forms.Label
    Friend WithEvents lblAnglePitch As System.Windows.Forms.Label
    Friend WithEvents lblLabelAnglePitch As System.Windows.Forms.Label
    Friend WithEvents lblAngleHeading As System.Windows.Forms.Label
    Friend WithEvents lblLabelAngleHeading As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents chkDegrees As System.Windows.Forms.CheckBox
    Friend WithEvents btnQuery As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents lblUpdateRate As System.Windows.Forms.Label
    Friend WithEvents lblLabelUpdateRate As System.Windows.Forms.Label
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    ''' <summary>
    ''' Being WithEvents, this timer's Tick can be handled declaratively. It has no effect until it
    ''' is enabled and given an interval elsewhere.
    ''' </summary>
    Friend WithEvents timResize As System.Windows.Forms.Timer
    Friend WithEvents panHidden As System.Windows.Forms.Panel
    ''' <summary>
    ''' The resizing component is a WithEvents field like the controls, so its events can also be
    ''' handled with Handles clauses.
    ''' </summary>
    Friend WithEvents NetResize As Softgroup.NetResize.NetResize

    'Original dimensions of form at design time
    Public Const ORIGINAL_HEIGHT As Integer = 559
    ''' <summary>
    ''' Because these are Public Const values, they are compiled into any caller. A ratio against
    ''' them gives a scale factor: a current width of 1143 gives 1143 / 762 = 1.5.
    ''' </summary>
    Public Const ORIGINAL_WIDTH As Integer = 762

End Class
#End Region
