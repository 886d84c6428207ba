' Declares one callback signature per supported sentence type so parsed values can be handed to
' the form, and shows decoded XDR transducer readings in the form's labels. ShowXDR can be called
' from any thread. Off the UI thread it queues itself through BeginInvoke with an XDRDelegate, and
' the queued call then updates the labels on the UI thread. The other handlers deal with the form
' itself: a one-shot resize timer brings back the hidden panel and the caption, label and panel
' clicks clear the main window's message and take focus, and the first showing refreshes
' NetResize.
Partial Public Class frmNMEA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each delegate's parameters must match, in count, order and type, the object array passed to
    ''' BeginInvoke, because that array is bound to the parameters by position when the queued call
    ''' runs.
    ''' </summary>
    Delegate Sub NCDDelegate(ByVal TanP As Integer, ByVal TanR As Integer, ByVal MagN As Integer, ByVal MagE As Integer, ByVal MagH As Integer, ByVal MagV As Integer, ByVal NoHeading As Integer, ByVal Heading As Single, ByVal TimeRcvd As Date)
    Delegate Sub CCDDelegate(ByVal TanP As Integer, ByVal TanR As Integer, ByVal MagX As Integer, ByVal MagY As Integer, ByVal MagZ As Integer, ByVal MagT As Integer, ByVal NoHeading As Integer, ByVal Heading As Single, ByVal TimeRcvd As Date)
    Delegate Sub HDTDelegate(ByVal NoHeading As Integer, ByVal Heading As Single, ByVal TimeRcvd As Date)
    Delegate Sub HTMDelegate(ByVal Pitch As Single, ByVal PitchStatus As String, ByVal Roll As Single, ByVal RollStatus As String, ByVal Dip As Single, ByVal MagH As Integer, ByVal MagStatus As String, ByVal Heading As Single, ByVal TimeRcvd As Date)
    Delegate Sub HDGDelegate(ByVal Deviation As Single, ByVal DeviationDir As String, ByVal Variation As Single, ByVal VariationDir As String, ByVal NoHeading As Integer, _
                                ByVal Heading As Single, ByVal TimeRcvd As Date)
    ''' <summary>
    ''' The Has flags travel with the values, so a field absent from the sentence can be shown blank
    ''' rather than as a zero reading.
    ''' </summary>
    Delegate Sub XDRDelegate(ByVal Pitch As Single, ByVal Roll As Single, ByVal MagX As Integer, ByVal MagY As Integer, ByVal MagZ As Integer, ByVal HasPitch As Boolean, ByVal HasRoll As Boolean, _
                                ByVal HasMagX As Boolean, ByVal HasMagY As Boolean, ByVal HasMagZ As Boolean, ByVal TimeRcvd As Date)
    Delegate Sub RCDDelegate(ByVal TiltAp As Integer, ByVal TiltAm As Integer, ByVal TiltBp As Integer, ByVal TiltBm As Integer, ByVal MagA As Integer, ByVal MagB As Integer, ByVal MagC As Integer, ByVal MagAsr As Integer, ByVal MagBsr As Integer, ByVal MagCsr As Integer, ByVal TimeRcvd As Date)


    Sub ShowXDR(ByVal Pitch As Single, ByVal Roll As Single, ByVal MagX As Integer, ByVal MagY As Integer, ByVal MagZ As Integer, ByVal HasPitch As Boolean, ByVal HasRoll As Boolean, _
                                ByVal HasMagX As Boolean, ByVal HasMagY As Boolean, ByVal HasMagZ As Boolean, ByVal TimeRcvd As Date)

        ' If a label assignment fails, execution moves on to the next statement, so the remaining
        ' fields still get updated.
        On Error Resume Next
        If Me.InvokeRequired Then
            ' BeginInvoke returns without waiting. On this path the call only queues a second
            ' ShowXDR with the same values, boxed in the delegate's parameter order.
            Me.BeginInvoke(New XDRDelegate(AddressOf ShowXDR), New Object() {Pitch, Roll, MagX, MagY, MagZ, HasPitch, HasRoll, HasMagX, _
                                HasMagY, HasMagZ, TimeRcvd})
        Else

        If HasPitch Then
            ' And does not short-circuit, so all three tests are evaluated. Only decimal degrees
            ' with the tenths setting get exactly one decimal, for example 12.34 shows as "12.3"
            ' and 5 shows as "5.0". Any other unit setting converts the Single to text unchanged.
            If pubUnits.AnglesX10 And pubUnits.Radix = RADIX_DECIMAL And pubUnits.Angles = ANGLES_DEGREES Then
                lblXDRPitch.Text = Format(Pitch, "0.0")
            Else
                lblXDRPitch.Text = Pitch
            End If
        Else
            ' A missing pitch clears the label, so a value from an earlier sentence does not
            ' linger.
            lblXDRPitch.Text = ""
        End If

        If HasRoll Then
            If pubUnits.AnglesX10 And pubUnits.Radix = RADIX_DECIMAL And pubUnits.Angles = ANGLES_DEGREES Then
                lblXDRRoll.Text = Format(Roll, "0.0")
            Else
                lblXDRRoll.Text = Roll
            End If
        Else
            lblXDRRoll.Text = ""
        End If

        If HasMagX Then
            ' The magnetic components are integers and are written without extra formatting,
            ' whatever the unit settings.
            lblXDRMagX.Text = MagX
        Else
            lblXDRMagX.Text = ""
        End If

        If HasMagY Then
            lblXDRMagY.Text = MagY
        Else
            lblXDRMagY.Text = ""
        End If

        If HasMagZ Then
            lblXDRMagZ.Text = MagZ
        Else
            lblXDRMagZ.Text = ""
        End If

        End If
        ' This is outside the InvokeRequired test, so it runs after queueing as well as after a
        ' direct update, letting pending messages be processed.
        Application.DoEvents()

    End Sub

    Private Sub timResize_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timResize.Tick
        'Called a short time after the form has finished resizing
        'This updates the internal size information that is used by NetResize
        'while it is resizing the form.

        timResize.Enabled = False
        ' The timer is disabled first so this tick runs only once until the timer is enabled
        ' again. Then the panel and the caption are restored.
        panHidden.Visible = True
        Me.Text = FORM_CAPTION
    End Sub

    Private Sub panHidden_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panHidden.Click
        'The user has clicked the panel or one of the labels, and
        'so wants the toolstrip text back.
        'Move the focus away from whatever was clicked
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Repeats panHidden_Click: clicking this label, or any of the update-rate labels below, clears
    ''' the main window's message and moves focus to the form.
    ''' </summary>
    Private Sub lblLabelNCDTanR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelNCDTanR.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelCCDUpdateRate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelCCDUpdateRate.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelHDTUpdateRate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelHDTUpdateRate.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelHTMUpdateRate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelHTMUpdateRate.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelHDGUpdateRate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelHDGUpdateRate.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelXDRUpdateRate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelXDRUpdateRate.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelRCDUpdateRate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelRCDUpdateRate.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub frmNMEA_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Shown fires on the form's first display, so NetResize is refreshed once the form is on
        ' screen.
        NetResize.Refresh()
    End Sub
End Class
