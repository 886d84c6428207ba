' Designer-side part of a Windows Form titled for NMEA sentences, holding the label, button, help,
' timer, panel and resize-component fields that the other part of the class wires up. Dispose
' releases the designer's component container before the base form cleans up.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmNMEA
    Inherits System.Windows.Forms.Form

    Public Const ORIGINAL_HEIGHT As Integer = 559
    Public Const ORIGINAL_WIDTH As Integer = 762
    ''' <summary>
    ''' Unlike the size constants, this is a per-instance Object field, so callers can replace it on
    ''' any form.
    ''' </summary>
    Public FORM_CAPTION As Object = "NMEA Sentences"

    ''' <summary>
    ''' InitializeComponent creates the controls, so until it runs every WithEvents field below is
    ''' Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' The components field stays Nothing when no container-owned components exist, so this
            ' check prevents a NullReferenceException.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' This runs for both True and False so the base form always releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods declared with Handles attach to these controls' events.
    ''' </summary>
    Friend WithEvents lblLabelRCDMagCsr As System.Windows.Forms.Label
    Friend WithEvents lblRCDMagBsr As System.Windows.Forms.Label
    Friend WithEvents lblLabelRCDMagBsr As System.Windows.Forms.Label
    Friend WithEvents lblRCDMagAsr As System.Windows.Forms.Label
    Friend WithEvents lblLabelRCDMagAsr As System.Windows.Forms.Label
    Friend WithEvents lblRCDTiltBm As System.Windows.Forms.Label
    Friend WithEvents lblLabelRCDTiltBm As System.Windows.Forms.Label
    Friend WithEvents lblRCDTiltBp As System.Windows.Forms.Label
    Friend WithEvents lblLabelRCDTiltBp As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Public WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents timResize As System.Windows.Forms.Timer
    Friend WithEvents panHidden As System.Windows.Forms.Panel
    Friend WithEvents NetResize As Softgroup.NetResize.NetResize
End Class
