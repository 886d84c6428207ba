Public Class frmHidden

#Region "EVENT: timSettingsDelay_Tick"
    ''' <summary>
    ''' Disabling the timer first makes each 250 ms start fire only one tick.
    ''' </summary>
    Private Sub timSettingsDelay_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timSettingsDelay.Tick
        'turn off the timer and create the settings log
        timSettingsDelay.Enabled = False

        pubSettingsLog = New clsSettingsLog
        pubSettingsLog.OpenFile(False)

    End Sub
#End Region

End Class
