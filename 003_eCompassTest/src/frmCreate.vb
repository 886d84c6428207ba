''' <summary>
''' Lets the user build and send NMEA messages to the compass from three tabs: standard queries,
''' interactive commands assembled from fields, and free-form sentences. Load fills the combo boxes,
''' and their SelectedIndexChanged handlers keep the standard-query preview and the interactive
''' field layout in step with the selection. SendButton sends the active tab's message, either
''' through a pubCompass Get method or through comWriteNMEAText, and reports the reply in lblStatus.
''' The form keeps shared state with the MDI parent: it sets its bit in pubForms on load and clears
''' it on close, and it checks its Windows menu item while active. Most click handlers on passive
''' controls just clear the MDI status message and return focus to the form.
''' </summary>
Public Class frmCreate
    ''' <summary>
    ''' Size that RestoreForm applies, and the size that its centring arithmetic assumes.
    ''' </summary>
    Public Const ORIGINAL_HEIGHT As Integer = 308
    Public Const ORIGINAL_WIDTH As Integer = 618

    ''' <summary>
    ''' Caption that timResize_Tick writes back to the form.
    ''' </summary>
    Public FORM_CAPTION = "Create NMEA Message"

    ' Applies original size and height to resizable form
    Public Sub RestoreForm()
        Me.Width = ORIGINAL_WIDTH
        Me.Height = ORIGINAL_HEIGHT

        ' Integer division centres the form horizontally in the MDI client area; a client width of
        ' 1018 gives (1018 - 618) \ 2 = 200.
        Me.Left = (mdiMain.ClientSize.Width - ORIGINAL_WIDTH) \ 2
        ' The menu, tool and status bar heights are subtracted so the form is centred in the space
        ' left below them. With a client height of 708 and bar heights of 24, 25 and 23, this
        ' gives (708 - 72 - 308) \ 2 = 164. A client area smaller than the form gives a negative
        ' Top.
        Me.Top = (mdiMain.ClientSize.Height _
                    - mdiMain.MenuStrip.Height _
                    - mdiMain.ToolStrip.Height _
                    - mdiMain.panStatus.Height _
                    - ORIGINAL_HEIGHT) \ 2
    End Sub

    Private Sub panHidden_Click(ByVal sender As Object, ByVal e As EventArgs) Handles panHidden.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblStatus_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblStatus.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblStdMessage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblStdMessage.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub tabStandard_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tabStandard.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblStdPreview_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblStdPreview.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Clicking the combo clears only the form's own status line and leaves the MDI message alone.
    ''' </summary>
    Private Sub cboStdMessage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cboStdMessage.Click
        lblStatus.Text = ""
    End Sub

    Private Sub cboStdMessage_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboStdMessage.SelectedIndexChanged
        mdiMain.SetMessage(False, "")
        Me.Focus()

        ' Indices must follow the item order in GetComboData. Index 7 exists only when a binary
        ' item was added, and Case Else also covers -1 when nothing is selected.
        Select Case cboStdMessage.SelectedIndex
            Case Is = 0
                lblStdPreview.Text = comCreateQuery("HDG")
            Case Is = 1
                lblStdPreview.Text = comCreateQuery("HDT")
            Case Is = 2
                lblStdPreview.Text = comCreateQuery("XDR")
            Case Is = 3
                lblStdPreview.Text = comCreateQuery("HTM")
            Case Is = 4
                lblStdPreview.Text = comCreateQuery("RCD")
            Case Is = 5
                lblStdPreview.Text = comCreateQuery("CCD")
            Case Is = 6
                lblStdPreview.Text = comCreateQuery("NCD")
            Case Is = 7
                ' Gyro is tested before AV, the same precedence GetComboData uses, so the preview
                ' matches the listed item.
                If (pubUnits.IsGyro) Then
                    lblStdPreview.Text = comCreateQuery("BIN")
                ElseIf (pubUnits.IsAV) Then
                    lblStdPreview.Text = comCreateQuery("BNR")
                Else
                    lblStdPreview.Text = ""
                End If
            Case Else
                lblStdPreview.Text = ""
        End Select
    End Sub

    ''' <summary>
    ''' The timer switches itself off first, so this runs only once per enabling; it then shows
    ''' panHidden and restores the caption.
    ''' </summary>
    Private Sub timResize_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timResize.Tick
        timResize.Enabled = False
        panHidden.Visible = True
        Text = FORM_CAPTION
    End Sub

    Private Sub cboIntType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboIntType.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub txtIntAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIntAddress.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
        txtIntAddress.SelectAll()
    End Sub

    Private Sub cboIntDH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboIntDH.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub frmCreate_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Activation and GotFocus mark this form's Windows menu item as checked, and Deactivate
        ' unchecks it.
        If (Not IsNothing(pubMnuItem_CreateMessage)) Then pubMnuItem_CreateMessage.Checked = True
    End Sub

    Private Sub frmCreate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Click
        pubMnuItem_CreateMessage.Checked = True
    End Sub

    Private Sub frmCreate_Deactivate(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Deactivate
        pubMnuItem_CreateMessage.Checked = False
    End Sub

    Private Sub frmCreate_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Closing undoes the registration: it detaches the shared menu handler and removes the
        ' item from the Windows menu. The separator stays visible only while more than seven items
        ' remain.
        RemoveHandler pubMnuItem_CreateMessage.Click, AddressOf modMain.MenuClick
        mdiMain.mnuWindows.DropDownItems.Remove(pubMnuItem_CreateMessage)
        mdiMain.mnuWindowsSep2.Visible = (mdiMain.mnuWindows.DropDownItems.Count > 7)
        ' And Not clears only this form's bit in pubForms and keeps every other form's bit,
        ' reversing the Or done in Load.
        pubForms = pubForms And Not FORM_CREATEMESSAGE
    End Sub

    Private Sub frmCreate_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        If (Not IsNothing(pubMnuItem_CreateMessage)) Then pubMnuItem_CreateMessage.Checked = True
    End Sub

    Private Sub frmCreate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Double-buffered user painting makes the form draw off-screen before it is shown.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        pubForms = pubForms Or FORM_CREATEMESSAGE
        Icon = frmSplash.Icon ' Use same icon as MDI form
        HelpProvider.HelpNamespace = frmHidden.HelpProvider.HelpNamespace

        ' Setting SelectedIndex inside GetComboData raises the SelectedIndexChanged handlers, so
        ' the preview and the interactive layout are set up during load.
        GetComboData()

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Refills each combo box and selects its first entry. The order of the cboStdMessage items
    ''' fixes the indices that the preview handler and SendButton switch on.
    ''' </summary>
    Sub GetComboData()
        cboStdMessage.Items.Clear()
        cboStdMessage.Items.Add("Heading, Deviation, & Variation (HDG)")
        cboStdMessage.Items.Add("Heading, True (HDT)")
        cboStdMessage.Items.Add("Transducer Measurements (XDR)")
        cboStdMessage.Items.Add("Heading, Tilt, & Magnetic Strength (HTM)")
        cboStdMessage.Items.Add("Raw Compass Data (RCD)")
        cboStdMessage.Items.Add("Conditioned Compass Data (CCD)")
        cboStdMessage.Items.Add("Normalized Compass Data (NCD)")
        ' An eighth entry is added only for gyro or AV units; otherwise the list has indices 0 to
        ' 6 only.
        If (pubUnits.IsGyro) Then
            cboStdMessage.Items.Add("Binary Message (BIN)")
        ElseIf (pubUnits.IsAV) Then
            cboStdMessage.Items.Add("Binary Message (BNR)")
        End If
        cboStdMessage.SelectedIndex = 0

        cboIntType.Items.Clear()
        ' The selected letter decides which interactive fields cboIntType_SelectedIndexChanged
        ' shows.
        cboIntType.Items.Add("B")
        cboIntType.Items.Add("C")
        cboIntType.Items.Add("F")
        cboIntType.Items.Add("I")
        cboIntType.Items.Add("W")
        cboIntType.Items.Add("X")
        cboIntType.SelectedIndex = 0

        cboIntDH.Items.Clear()
        ' The empty first entry means that, by default, no suffix is appended after the address.
        cboIntDH.Items.Add("")
        cboIntDH.Items.Add("T")
        cboIntDH.Items.Add("H")
        cboIntDH.SelectedIndex = 0

        cboIntReadWrite.Items.Clear()
        ' These two terminators are the same ones the free-form hint asks for. Type X forces index
        ' 0.
        cboIntReadWrite.Items.Add("?")
        cboIntReadWrite.Items.Add("=")
        cboIntReadWrite.SelectedIndex = 0
    End Sub

    Private Sub btnSend_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSend.Click
        SendButton()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, _
                               ByVal e As EventArgs) Handles btnClose.Click
        TheCancelButton()
    End Sub

    Sub TheCancelButton()
        Me.Close()
    End Sub

    ' Sends the message of the selected tab. A standard query is answered by the queried sentence,
    ' an interactive or free-form command by a reply line, which is shown in the status line.
    Sub SendButton()
        Dim cmd As String
        Dim reply As String = ""
        Dim res As Compass.eReqStatus

        mdiMain.SetMessage(False, "")
        lblStatus.Text = ""
        ' The wait cursor is set for the duration of the send and reset at the end.
        Cursor.Current = Cursors.WaitCursor

        If TabCreate.SelectedTab Is tabStandard Then
            ' Standard queries go through the compass object rather than as raw text, and the
            ' indices mirror GetComboData.
            Select Case cboStdMessage.SelectedIndex
                Case 0 : res = pubCompass.GetHDG()
                Case 1 : res = pubCompass.GetHDT()
                Case 2 : res = pubCompass.GetXDR()
                Case 3 : res = pubCompass.GetHTM()
                Case 4 : res = pubCompass.GetRCD()
                Case 5 : res = pubCompass.GetCCD()
                Case 6 : res = pubCompass.GetNCD()
                Case 7
                    If pubUnits.IsGyro Then res = pubCompass.GetBIN() Else res = pubCompass.GetBNR()
            End Select
            ' The log view is refreshed after every standard query, whether or not it succeeded.
            frmLog.comGetLog(True)
            ' Only TUNE_SUCCESS counts as a reply, and the reply text is read back from
            ' NmeaTextIn. On any other status, the line shows the previewed sentence and the enum
            ' name.
            If res = Compass.eReqStatus.TUNE_SUCCESS Then
                lblStatus.Text = "Reply:  " & pubCompass.NmeaObj.NmeaTextIn
            Else
                lblStatus.Text = "No reply to " & lblStdPreview.Text & " (" & res.ToString & ")"
            End If
        Else
            If TabCreate.SelectedTab Is tabInteractive Then
                ' The body is built from the visible fields in a fixed order: type, address,
                ' separator and flag, suffix, terminator, data. For example, B, 12, no suffix and
                ' ? give "B12?". The checksum is computed on this body before lblIntCommand's text
                ' is put in front, so that prefix is not part of the checksum.
                cmd = cboIntType.Text
                If txtIntAddress.Visible Then cmd &= txtIntAddress.Text
                If txtIntFlag.Visible Then cmd &= lblIntFlagSep.Text & txtIntFlag.Text
                If cboIntDH.Visible Then cmd &= cboIntDH.Text
                cmd &= cboIntReadWrite.Text
                If txtIntData.Visible Then cmd &= txtIntData.Text
                lblIntChecksum.Text = comGetChecksum(cmd)
                cmd = lblIntCommand.Text & cmd
            Else
                ' The free-form text is trimmed, and its first character (the $ or # start named
                ' in the hint) is left out of the checksum. Empty text gives a checksum of an
                ' empty string.
                cmd = Trim(txtFreeMessage.Text)
                lblFreeChecksum.Text = comGetChecksum(Mid(cmd, 2))
            End If
            ' comWriteNMEAText returns whether a reply came back and fills reply through its third
            ' argument. The second argument is the error text to use if sending fails.
            If comWriteNMEAText(cmd, "Error sending " & cmd, reply) Then
                lblStatus.Text = "Reply:  " & reply
            Else
                lblStatus.Text = "No reply to " & cmd
            End If
        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub txtFreeMessage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles txtFreeMessage.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
        ' The status line shows a hint for the expected free-form sentence shape.
        lblStatus.Text = "Type NMEA sentence starting with $ or # and ending with ? or ="
        txtFreeMessage.SelectAll()
    End Sub

    Private Sub txtFreeMessage_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtFreeMessage.GotFocus
        txtFreeMessage.SelectAll()
    End Sub

    Private Sub txtFreeMessage_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtFreeMessage.TextChanged
        ' Any edit clears the checksum shown, so it never belongs to older text.
        lblFreeChecksum.Text = ""
    End Sub

    Private Sub TabCreate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TabCreate.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub TabCreate_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TabCreate.SelectedIndexChanged
        lblStatus.Text = ""
    End Sub

    Private Sub cboIntType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboIntType.SelectedIndexChanged
        Select Case cboIntType.Items(cboIntType.SelectedIndex)
            Case Is = "B", "C", "I", "W"
                txtIntAddress.Visible = True
                cboIntDH.Visible = True
                lblIntFlagSep.Visible = False
                txtIntFlag.Visible = False
                cboIntReadWrite.Enabled = True
                txtIntData.Visible = True
                lblIntChecksum.Text = ""
            Case Is = "F"
                txtIntAddress.Visible = True
                cboIntDH.Visible = True
                lblIntFlagSep.Visible = True
                txtIntFlag.Visible = True
                cboIntReadWrite.Enabled = True
                txtIntData.Visible = True
                lblIntChecksum.Text = ""
            Case Is = "X"
                txtIntAddress.Visible = False
                cboIntDH.Visible = False
                lblIntFlagSep.Visible = False
                txtIntFlag.Visible = False
                cboIntReadWrite.SelectedIndex = 0
                cboIntReadWrite.Enabled = False
                txtIntData.Visible = False
                ' With every variable field hidden, the X body is fixed, so its checksum can be
                ' shown at once; it is computed on "X?".
                lblIntChecksum.Text = comGetChecksum(cboIntType.Text & cboIntReadWrite.Text)
        End Select
    End Sub

    Private Sub txtIntFlag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIntFlag.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
        txtIntFlag.SelectAll()
    End Sub

    Private Sub txtIntFlag_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIntFlag.GotFocus
        txtIntFlag.SelectAll()
    End Sub

    Private Sub txtIntAddress_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIntAddress.GotFocus
        txtIntAddress.SelectAll()
    End Sub

    Private Sub txtIntData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIntData.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
        txtIntData.SelectAll()
    End Sub

    Private Sub txtIntData_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIntData.GotFocus
        txtIntData.SelectAll()
    End Sub

    Private Sub txtIntAddress_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIntAddress.LostFocus
        ' Address, flag and data are upper-cased when each field loses focus.
        txtIntAddress.Text = txtIntAddress.Text.ToUpper()
    End Sub

    Private Sub txtIntFlag_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIntFlag.KeyPress
        ' KeyPress fires before the typed character is inserted, so this tests the existing text
        ' and clears it if that text is not numeric.
        If (Not IsNumeric(txtIntFlag.Text)) Then txtIntFlag.Text = ""
    End Sub

    Private Sub txtIntFlag_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIntFlag.LostFocus
        txtIntFlag.Text = txtIntFlag.Text.ToUpper()
    End Sub

    Private Sub txtIntData_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIntData.LostFocus
        txtIntData.Text = txtIntData.Text.ToUpper()
    End Sub

    ''' <summary>
    ''' Any change to the interactive tab's client size also clears the MDI message and refocuses
    ''' the form.
    ''' </summary>
    Private Sub tabInteractive_ClientSizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tabInteractive.ClientSizeChanged
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub tabFreeForm_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tabFreeForm.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblFreeStar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblFreeStar.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblFreeChecksum_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblFreeChecksum.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblFreeMessage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblFreeMessage.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblIntCommand_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblIntCommand.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblIntFlagSep_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblIntFlagSep.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub cboIntReadWrite_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cboIntReadWrite.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub frmCreate_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        NetResize.Refresh()
    End Sub
End Class
