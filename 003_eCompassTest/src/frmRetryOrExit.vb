' Lets the user choose between retrying communication with the compass and exiting, and reports
' the choice through the shared pubRes: 0 for exit, -1 for retry. Load sets -1 first, so closing
' the form any other way also leaves -1. Retry reapplies the serial settings, pauses, then reads
' and writes back the TiltRef parameter before closing.
Imports Compass

Public Class frmRetryOrExit

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        picIcon.Visible = False
        lblLine1.Visible = False
        lblLine2.Text = "PLEASE WAIT while application exits..."
        lblLine3.Visible = False
        btnRetry.Enabled = False
        btnExit.Enabled = False
        Cursor.Current = Cursors.WaitCursor
        ' Pumps pending messages so the hidden controls and wait cursor repaint before the close.
        Application.DoEvents()
        pubRes = 0
        Me.Close()
    End Sub

    Private Sub btnRetry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRetry.Click
        picIcon.Visible = False
        lblLine1.Visible = False
        lblLine2.Text = "PLEASE WAIT while establishing communication with compass..."
        lblLine3.Visible = False
        btnRetry.Enabled = False
        btnExit.Enabled = False
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()
        ' The baud rate is applied only over a wired link, but the port is always set.
        If Not pubUsingWireless Then pubCompass.SetCommBaud(pubBaudRates(pubBaudIndex).Rate)
        pubCompass.SetCommPort(CShort(pubCommPort))
        ' Gives the reconfigured link 500 ms before the first parameter exchange.
        utilPause(500, SPANTYPE.Milliseconds)
        Cursor.Current = Cursors.Default
        pubSkipResetMsg = True
        'Determine unit's setting of TiltRef:
        pubRes = CInt(comReadParam(eTNT_ID.ID_fSendTiltRef, CStr(0), pubLongRes))
        If pubRes <> 0 Then
            pubSendTiltRef = (pubLongRes = 1)
        End If
        ' Writes back whatever value the read left in pubLongRes; pubSendTiltRef changes only on a
        ' nonzero result.
        pubRes = CInt(comWriteParam(eTNT_ID.ID_fSendTiltRef, CStr(0), pubLongRes))
        If pubRes <> 0 Then
            pubSendTiltRef = (pubLongRes = 1)
        End If
        Application.DoEvents()
        pubSkipResetMsg = False
        ' Reports retry even if both parameter calls returned 0.
        pubRes = -1
        Me.Close()
    End Sub

    Private Sub frmRetryOrExit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Application.ProductName
        pubRes = -1
    End Sub

End Class
