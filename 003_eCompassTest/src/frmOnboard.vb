' Holds the settings and setup for a Windows Forms window that demonstrates onboard magnetic
' calibration. Public flags and a sample count can be set from outside the form, while private
' fields track loading, dirty state and three offsets. The constructor stores the caption before
' building controls.
Option Strict Off
Option Explicit On


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOnboard
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents btnSwitch As System.Windows.Forms.Button
    Friend WithEvents lblOldVariation As System.Windows.Forms.Label
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
#End Region
    Public Const ORIGINAL_HEIGHT As Integer = 598
	Public Const ORIGINAL_WIDTH As Integer = 780
    Public frmOnBoardIs3D As Boolean 'Is the dimensionality 3D?
    Public frmOnBoardUseVRef As Boolean
    Public frmOnBoardIsTimed As Boolean
	Public frmOnBoardIsMultiStep As Boolean
	Public frmOnBoardNoCALMsg As Boolean
	Public frmOnBoardAutoApply As Boolean
	Public frmOnBoardSampleCount As Integer
	Public FORM_CAPTION As Object
	Private frmLoading As Integer
	Private frmDirty As Integer
	Private frmOnBoardMagCal As Boolean
	Private frmOnBoardGyroCalibrateMode As Boolean
	Private frmOffsetX As Long
	Private frmOffsetY As Long
	Private frmOffsetZ As Long
	Public Sub New()
		MyBase.New()
		' Assigned before InitializeComponent, so the value already exists while the controls are
		' built.
		FORM_CAPTION = "Demonstrate Onboard Calibrate Magnetics"

		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			' The container can be Nothing when no designer components were created, so this check
			' avoids a null reference.
			If Disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			' In Finally, so base disposal still runs if disposing the container throws.
			MyBase.Dispose(Disposing)
		End Try
	End Sub
End Class
