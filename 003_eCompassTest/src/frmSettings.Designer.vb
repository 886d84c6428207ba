Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public FORM_CAPTION = "Modify eCompass Settings"

    Public optRecYes As New List(Of RadioButton)
    Public optRecNo As New List(Of RadioButton)
    Public txtRecReadings As New List(Of TextBox)

End Class
