' Declares the state of a Windows Forms dialog: the designer's component container and one label,
' two fixed size constants, a caption, two ZedGraph panes with point lists for lines, dashes, a
' circle and sample points, and paired "old" and "current" string copies of offset, gain and
' soft-iron settings. Option Strict Off lets the Object-typed caption and other fields be used
' late-bound. The constructor runs InitializeComponent before anything else.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports ZedGraph

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmExternal
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' The Finally makes sure the base form is disposed even if disposing the component
		' container throws.
		Try
			' The container may be Nothing when the form has no components that need it, and it is
			' only released on an explicit Dispose, not during finalization.
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	''' <summary>
	''' Because it is declared WithEvents, any handler with a Handles clause for this label attaches
	''' when the field is assigned and detaches when it is reassigned or set to Nothing.
	''' </summary>
	Friend WithEvents lblOldEllipse As System.Windows.Forms.Label


    '*****************************************************************************************
    '** Constants
    '*****************************************************************************************

    Public Const ORIGINAL_HEIGHT As Integer = 595
    Public Const ORIGINAL_WIDTH As Integer = 780



    '*****************************************************************************************
    '** Control Data
    '*****************************************************************************************

    Public FORM_CAPTION As Object = "Calibrate Magnetics" 'String



    '*****************************************************************************************
    '** Zed Graph Panes
    '*****************************************************************************************

    Public my2DPane As ZedGraph.GraphPane
    Public my3DPane As ZedGraph.GraphPane
    ''' <summary>
    ''' Dim at class level makes this field Private, and it is Nothing until some code assigns it a
    ''' point list.
    ''' </summary>
    Dim ip As ZedGraph.IPointListEdit 'graphing purposes


    '*****************************************************************************************
    '** Zed Graph Lists
    '*****************************************************************************************

    Public listLineVert As New ZedGraph.PointPairList
    Public listLineHoriz As New ZedGraph.PointPairList

    ''' <summary>
    ''' Two dashed lists per axis, separate from the solid vertical and horizontal lists above.
    ''' </summary>
    Public listDashVert1 As New ZedGraph.PointPairList
    Public listDashVert2 As New ZedGraph.PointPairList
    Public listDashHoriz1 As New ZedGraph.PointPairList
    Public listDashHoriz2 As New ZedGraph.PointPairList

    Public listCircle As New ZedGraph.PointPairList

    ''' <summary>
    ''' The array has no size, so it is Nothing until it is assigned or sized with ReDim, and
    ''' indexing it before then throws.
    ''' </summary>
    Public listLine() As LineType 'PointPairList

    Public listSampleLine As New ZedGraph.PointPairList 'points connecting samples with a line
    Public listSampleX As New ZedGraph.PointPairList 'samples taken


    '*****************************************************************************************
    '** Form Data
    '*****************************************************************************************

    ' Form Data
    ' ----------

    'keep a local record of the current values for cancel purpose
    Public frmNeedToApply As Boolean
    Public frmOldOffsetX As String
    Public frmOldOffsetY As String
    Public frmOldOffsetZ As String
    Public frmOldOffsetZr As String
    Public frmOldUsrMagXGain As String
    Public frmOldUsrMagXyGain As String
    Public frmOldUsrMagXzGain As String
    Public frmOldUsrMagYGain As String
    Public frmOldUsrMagYxGain As String
    Public frmOldUsrMagYzGain As String
    Public frmOldUsrMagZGain As String
    Public frmOldUsrMagZxGain As String
    Public frmOldUsrMagZyGain As String
    Public frmOldDoSoftIron As String
    Public frmOld3DSoftIron As String

    ''' <summary>
    ''' Each old field has a current counterpart with the same suffix, except OffsetZr, which has no
    ''' current copy.
    ''' </summary>
    Public frmCurrentOffsetX As String
    Public frmCurrentOffsetY As String
    Public frmCurrentOffsetZ As String
    Public frmCurrentUsrMagXGain As String
    Public frmCurrentUsrMagXyGain As String
    Public frmCurrentUsrMagXzGain As String
    Public frmCurrentUsrMagYGain As String
    Public frmCurrentUsrMagYxGain As String
    Public frmCurrentUsrMagYzGain As String
    Public frmCurrentUsrMagZGain As String
    Public frmCurrentUsrMagZxGain As String
    Public frmCurrentUsrMagZyGain As String
    Public frmCurrentDoSoftIron As String
    Public frmCurrent3DSoftIron As String

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
