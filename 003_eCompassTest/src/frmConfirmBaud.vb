''' <summary>
''' Lets the user pick a communication connection and returns it in pubRes: 1 for RJ12, 2 for J2, 0
''' for cancel or none.
''' </summary>
Public Class frmConfirmBaud

    Private Sub frmConfirmBaud_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        HelpProvider.HelpNamespace = My.Forms.frmHidden.HelpProvider.HelpNamespace
        ' Reset so closing the window any other way reports no choice.
        pubRes = 0
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If optRJ12.Checked Then
            pubRes = 1
            Me.Close()
        ElseIf optJ2.Checked Then
            pubRes = 2
            Me.Close()
        Else
            ' No option is checked, so the form stays open for another try.
            MessageBox.Show("Please select a valid form of communication", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            pubRes = 0
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        pubRes = 0
        Me.Close()
    End Sub
End Class
