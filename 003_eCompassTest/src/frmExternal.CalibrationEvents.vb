' Records that external data has begun arriving, with its time, on each progress event, then
' passes progress and results for a port to the form's display routines.
Partial Public Class frmExternal
    Inherits System.Windows.Forms.Form

    Public Sub LocalProgressHandler(ByVal iPort As Short)
        'We're actually taking it here.
        pubExtStartedToReceiveData = True
        ' The receive time is refreshed on every progress call, so it holds the latest arrival.
        pubExtReceiveTimer = Now

        ShowProgress(iPort)
    End Sub

    Public Sub LocalResultsHandler(ByVal iPort As Short)
        ShowResults(iPort)
    End Sub

End Class
