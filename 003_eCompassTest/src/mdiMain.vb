' Declares part of the main MDI form: WithEvents fields for its toolbar buttons, menu items,
' message panels, GPS status panel and timer, plus Win32 imports for finding and restoring a
' window. The constructor builds the controls through InitializeComponent, and Dispose releases
' the components container before the base form cleans up. Because the fields are WithEvents,
' Handles clauses elsewhere in the partial class can attach to their events.
Option Explicit On
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class mdiMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes these controls reachable from the rest of the assembly, and assigning a new
    ''' control to one of these WithEvents fields moves its Handles-bound handlers to that control.
    ''' </summary>
    Friend WithEvents tsbRecord As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSep3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuToolsRestoreSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbConnect As System.Windows.Forms.ToolStripButton
    Friend WithEvents tspSep4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuViewRestore As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWindowsSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents panMessage As System.Windows.Forms.Panel
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents mnuToolsZip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewBNR As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NetResize As Global.Softgroup.NetResize.NetResize
    Friend WithEvents mnuToolsCreate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsOrientation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsRemoteMagCal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsSaveSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsEncodeDecodeSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsCustomlSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents panGPS As System.Windows.Forms.StatusBarPanel
    Friend WithEvents timGPS As System.Windows.Forms.Timer
    Friend WithEvents panGPSMessage As System.Windows.Forms.Panel
    Friend WithEvents btnGPSClose As System.Windows.Forms.Button
    Friend WithEvents lblGPSMessage As System.Windows.Forms.Label
    Friend WithEvents mnuViewIMU As System.Windows.Forms.ToolStripMenuItem

#Region "Private Variables"
    'Windows API calls to find and restore the application if there is a previous instance running
    Public Declare Auto Function FindWindow Lib "user32.dll" (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
    ''' <summary>
    ''' SetForegroundWindow takes the handle as IntPtr while FindWindow returns Integer, so the
    ''' handle must be converted before it is passed here.
    ''' </summary>
    Public Declare Function SetForegroundWindow Lib "user32.dll" (ByVal hwnd As IntPtr) As Integer
    Public Declare Function ShowWindow Lib "user32.dll" (ByVal hwnd As Integer, ByVal nCmdShow As Integer) As Integer
    ''' <summary>
    ''' SW_RESTORE is the Win32 ShowWindow command that returns a minimized or maximized window to
    ''' its normal size and position.
    ''' </summary>
    Public Const SW_RESTORE As Integer = 9
    Public Const ORIGINAL_HEIGHT As Integer = 900
    Public Const ORIGINAL_WIDTH As Integer = 1200
#End Region

    ''' <summary>
    ''' InitializeComponent runs first so each control field is set before any handler or caller
    ''' uses it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only the managed pass, with disposing True, frees the components container; the base
        ' Dispose runs either way.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
