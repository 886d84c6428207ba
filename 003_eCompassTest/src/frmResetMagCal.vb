' Resets the connected unit's magnetic calibration to defaults when the user confirms with OK.
' WriteDefaultMagStrings disables the buttons and puts the unit in strobe mode. It then turns on
' SendTiltRef and sends every default sentence, and reads SendTiltRef back to decide success
' before returning the unit to run mode at cleanup. Activation, focus and deactivation keep this
' form's Window menu item checked in step with the form. Load and FormClosed set and clear its bit
' in pubForms, and closing also removes the menu item.
Option Explicit On

Public Class frmResetMagCal
    Public Const ORIGINAL_HEIGHT As Integer = 295
    Public Const ORIGINAL_WIDTH As Integer = 535

    Public FORM_CAPTION = "Reset Magnetic Calibration"

    ' Set when the unit could not be put in configuration mode before the reset.
    Private magcal_Error As Boolean
    ''' <summary>
    ''' Written to SendTiltRef before the sentences are sent; reading this value back afterwards is
    ''' the only test of success.
    ''' </summary>
    Private Const RESET_ON As Long = 1

    Public Sub RestoreForm()
        Me.Width = ORIGINAL_WIDTH
        Me.Height = ORIGINAL_HEIGHT
        ' Centres the form in the MDI client area, using integer division; for a client width of
        ' 1000, Left = (1000 - 535) \ 2 = 232.
        Me.Left = (mdiMain.ClientSize.Width - ORIGINAL_WIDTH) \ 2
        ' The vertical centring subtracts the menu strip, tool strip and status panel heights from
        ' the client height first.
        Me.Top = (mdiMain.ClientSize.Height - mdiMain.MenuStrip.Height - mdiMain.ToolStrip.Height - mdiMain.panStatus.Height - ORIGINAL_HEIGHT) \ 2
    End Sub

    Private Sub frmResetMagCal_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' required
        If Not IsNothing(pubMnuItem_ResetMagCal) Then pubMnuItem_ResetMagCal.Checked = True
    End Sub

    ''' <summary>
    ''' Clicking the form body marks its menu item as checked and clears the main window message.
    ''' </summary>
    Private Sub frmResetMagCal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        pubMnuItem_ResetMagCal.Checked = True
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub frmResetMagCal_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        pubMnuItem_ResetMagCal.Checked = False
    End Sub

    ''' <summary>
    ''' Undoes what opening the form set up: it unhooks the menu handler, removes the menu item and
    ''' clears this form's pubForms bit.
    ''' </summary>
    Private Sub frmResetMagCal_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        RemoveHandler pubMnuItem_ResetMagCal.Click, AddressOf MenuClick
        mdiMain.mnuWindows.DropDownItems.Remove(pubMnuItem_ResetMagCal)
        ' The second Window menu separator stays visible only while more than 7 items remain.
        mdiMain.mnuWindowsSep2.Visible = mdiMain.mnuWindows.DropDownItems.Count > 7
        pubForms = pubForms And Not FORM_RESETMAGCAL
    End Sub

    Private Sub frmResetMagCal_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ' required
        If Not IsNothing(pubMnuItem_ResetMagCal) Then pubMnuItem_ResetMagCal.Checked = True
    End Sub

    ''' <summary>
    ''' Setting KeyChar to the null character swallows the key, so Return does nothing and Escape
    ''' only closes the form.
    ''' </summary>
    Private Sub frmResetMagCal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Select Case e.KeyChar
            Case Chr(Keys.Return)
                e.KeyChar = vbNullChar
            Case Chr(Keys.Escape)
                e.KeyChar = vbNullChar : TheCancelButton()
        End Select
    End Sub

    Private Sub frmResetMagCal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or _
                    ControlStyles.AllPaintingInWmPaint Or _
                    ControlStyles.UserPaint, True)

        ' Marks this form as open in the shared pubForms flags; FormClosed clears the same bit.
        pubForms = pubForms Or FORM_RESETMAGCAL

        Me.HelpProvider.HelpNamespace = frmHidden.HelpProvider.HelpNamespace
    End Sub

    Public Sub TheCancelButton()
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
        TheCancelButton()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim msg As String

        mdiMain.SetMessage(False, "")
        Me.Focus()

        ' The outcome goes into the shared pubRes. On success the user is warned to recalibrate,
        ' the reset is logged against the unit's serial number and the form closes. On failure the
        ' form stays open so OK can be pressed again.
        pubRes = WriteDefaultMagStrings()

        If pubRes Then
            msg = "You must now perform a magnetic calibration on this unit!"
            MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            pubSettingsLog.LogIt("Magnetic Calibration", "", "was reset", Now, "", pubUnits.SerialNum, True)
            Me.Close()
        Else
            msg = "The magnetic calibration was not reset properly." & vbCrLf & "Please try again."
            MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Uses labels for control flow: try_again restarts the whole sequence, resend_mag repeats one
    ''' sentence, and cleanup is the common exit that sets the result.
    ''' </summary>
    Public Function WriteDefaultMagStrings() As Boolean
        Dim index As Integer
        Dim Retries As Integer
        Dim Result As Integer
        Dim SettingValue As Long
        Dim res As Compass.eReqStatus

        ' Stays False unless cleanup finds that the read-back SettingValue equals RESET_ON.
        WriteDefaultMagStrings = False

        Cursor.Current = Cursors.WaitCursor
        btnOK.Enabled = False
        btnCancel.Enabled = False

try_again:
        ' make sure we are in the right mode before we do this
        pubRes = comSetMode(MODE_STROBE, 100)
        ' A failed mode switch is only recorded; the writes below are still attempted.
        magcal_Error = (pubRes = False)

        ' From here any runtime error jumps to cleanup, where the result depends only on
        ' SettingValue.
        On Error GoTo cleanup

        ' If this write fails, SettingValue has not been read yet, so cleanup returns False.
        If Not comWriteParam(Compass.eTNT_ID.ID_fSendTiltRef, "Error setting SendTiltRef", RESET_ON) Then GoTo cleanup
        pubSendTiltRef = True

        ' When pubMagDefaultsCount is 0 the loop is skipped and success rests on the read-back
        ' alone.
        For index = 0 To pubMagDefaultsCount - 1
            Retries = 0
resend_mag:
            res = pubCompass.PutNmeaText(pubMagDefaults(index), Nothing)
            If res <> Compass.eReqStatus.TUNE_SUCCESS Then
                ' Over a wireless link, a lost carrier or a missing clear-to-send aborts the whole
                ' sequence instead of retrying.
                If pubUsingWireless Then
                    If Not pubCompass.FreeWaveCarrierGood Then
                        Call mainReportError("Error:" & vbTab & "Wireless Carrier Lost", , REPORT_ERRORNOLOG)
                        GoTo cleanup
                    End If
                    If Not pubCompass.FreeWaveClearToSend Then
                        Call mainReportError("Error:" & vbTab & "Not Clear to Send", , REPORT_ERRORNOLOG)
                        GoTo cleanup
                    End If
                End If
                ' Timeouts are retried per sentence; with pubMaxRetries = 3 a sentence gets 4
                ' attempts before the sequence aborts.
                If res = Compass.eReqStatus.TUNE_TIMEOUT Then
                    If Retries < pubMaxRetries Then
                        Retries += 1
                        frmLog.LogIt(Format(Date.Now, "HH:mm:ss.fff") & " Retrying to send sentence")
                        GoTo resend_mag
                    End If
                    Retries = 0
                    GoTo cleanup
                ElseIf res = Compass.eReqStatus.TUNE_THREAD_EXIT_ERROR Then
                    ' After a thread-exit error the same sentence is resent once the reconnect
                    ' succeeds; if it fails, End terminates the application.
                    If utilRetryAfterDisconnect() Then
                        GoTo resend_mag
                    Else
                        End
                    End If
                End If
            End If
        Next index

        SettingValue = 0
        ' The return of comReadParam is negated into res, and pubSendTiltRef is updated from the
        ' read value only when res is nonzero.
        res = -comReadParam(Compass.eTNT_ID.ID_fSendTiltRef, "", SettingValue)
        If res <> 0 Then
            pubSendTiltRef = (SettingValue = RESET_ON)
        End If
        If SettingValue = RESET_ON Then GoTo cleanup

        Cursor.Current = Cursors.Default
        ' No is the default button, so pressing Enter gives up rather than retrying.
        Result = MessageBox.Show("An error has " & "occurred while resetting magnetic" & " calibration for unit." & vbNewLine & vbNewLine & "Do you wish to try again?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        If (Result = DialogResult.No) Then GoTo cleanup

        GoTo try_again

' Reached on success, on abort and on any runtime error; it restores the cursor and re-enables
' both buttons.
cleanup:
        On Error GoTo 0
        Cursor.Current = Cursors.Default
        btnOK.Enabled = True
        btnCancel.Enabled = True

        'make sure we indicate failure if send process fails
        If SettingValue = RESET_ON Then WriteDefaultMagStrings = True

        ' do this last..even if an invalid setting may have occurred earlier on
        pubRes = comSetMode(MODE_RUN, REPORT_SILENT)
    End Function

    ''' <summary>
    ''' Fires once because it disables itself first, then reveals the hidden panel and restores the
    ''' caption from FORM_CAPTION.
    ''' </summary>
    Private Sub timResize_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timResize.Tick
        timResize.Enabled = False
        panHidden.Visible = True
        Me.Text = FORM_CAPTION
    End Sub

    ''' <summary>
    ''' Clicks on the panels and labels behave like a click on the form: they clear the main window
    ''' message and return focus to the form.
    ''' </summary>
    Private Sub panHidden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles panHidden.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub panFrame_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles panFrame.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLine1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLine1.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLine2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLine2.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblQuestion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblQuestion.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblWarning_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblWarning.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub frmResetMagCal_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        NetResize.Refresh()
    End Sub
End Class
