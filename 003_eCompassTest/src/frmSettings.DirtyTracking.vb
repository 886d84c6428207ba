Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    Public Const ORIGINAL_HEIGHT As Integer = 686
    Public Const ORIGINAL_WIDTH As Integer = 644

    Public Sub LocalSettingsHandler()

        Dim IDX As Integer

        If Me.InvokeRequired Then
            ' Off the UI thread, the call is queued to run on it and this returns without waiting.
            Dim d As New SettingsDelegate(AddressOf LocalSettingsHandler)
            Me.BeginInvoke(d)
        Else
            ' Handlers that test pubSkipClick return early while the record button is reset.
            pubSkipClick = True
            btnRecord.Text = "Start Record"
            btnRecord.Image = frmHidden.picRecStart.Image
            pubSkipClick = False
            EnableDisableRecordEntries()
            ' frmBIN is updated only when bit 64 of pubForms is set.
            If (pubForms And FORM_BIN) = FORM_BIN Then frmBIN.HandleCheckboxes(Not pubRecord.Status)
            ' Masking with -1 keeps every bit, so frmBNR is updated whenever pubForms is non-zero.
            If (pubForms And -1L) <> 0L Then frmBNR.HandleCheckboxes(Not pubRecord.Status)
            ' Indexes 0 to 8 are the nine entries FillCollections adds, so it must have run first,
            ' and list order must follow pubRecord.Sentence order.
            For IDX = 0 To 8
                ToolTip.SetToolTip(txtRecReadings(IDX), "Set Update Rate (messages per minute) (" & pubRecord.Sentence(IDX).FileName & ")")
            Next
        End If

    End Sub

    ''' <summary>
    ''' Entries go in at the same index across all three lists: CCD, HDG, HDT, HTM, NCD, RCD, XDR,
    ''' BIN, BNR. The lists must already exist, and a second call would append duplicates.
    ''' </summary>
    Public Sub FillCollections()

        'RadioButton
        optRecYes.Add(optRecCCDYes)
        optRecYes.Add(optRecHDGYes)
        optRecYes.Add(optRecHDTYes)
        optRecYes.Add(optRecHTMYes)
        optRecYes.Add(optRecNCDYes)
        optRecYes.Add(optRecRCDYes)
        optRecYes.Add(optRecXDRYes)
        optRecYes.Add(optRecBINYes)
        optRecYes.Add(optRecBNRYes)

        optRecNo.Add(optRecCCDNo)
        optRecNo.Add(optRecHDGNo)
        optRecNo.Add(optRecHDTNo)
        optRecNo.Add(optRecHTMNo)
        optRecNo.Add(optRecNCDNo)
        optRecNo.Add(optRecRCDNo)
        optRecNo.Add(optRecXDRNo)
        optRecNo.Add(optRecBINNo)
        optRecNo.Add(optRecBNRNo)

        'TextBox
        txtRecReadings.Add(txtRecCCDReadings)
        txtRecReadings.Add(txtRecHDGReadings)
        txtRecReadings.Add(txtRecHDTReadings)
        txtRecReadings.Add(txtRecHTMReadings)
        txtRecReadings.Add(txtRecNCDReadings)
        txtRecReadings.Add(txtRecRCDReadings)
        txtRecReadings.Add(txtRecXDRReadings)
        txtRecReadings.Add(txtRecBINReadings)
        txtRecReadings.Add(txtRecBNRReadings)

    End Sub

    Public Sub RestoreForm()
        Me.Width = ORIGINAL_WIDTH
        Me.Height = ORIGINAL_HEIGHT
        Me.Left = (mdiMain.ClientSize.Width - ORIGINAL_WIDTH) \ 2
        ' The bars are taken off the client height, e.g. (1000 - 24 - 25 - 22 - 686) \ 2 = 121. A
        ' client smaller than the form gives a negative position.
        Me.Top = (mdiMain.ClientSize.Height - mdiMain.MenuStrip.Height - mdiMain.ToolStrip.Height - mdiMain.panStatus.Height - ORIGINAL_HEIGHT) \ 2
    End Sub

    Private Sub txtDeviation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDeviation.Click

        If pubSkipClick Then Exit Sub
        mdiMain.SetMessage(False, "")
        Me.Focus()
        txtDeviation.SelectAll()

    End Sub

    Private Sub txtDeviation_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDeviation.GotFocus

        'so the click handler is sure to work.

        If pubSkipClick Then Exit Sub
        mdiMain.SetMessage(False, "")
        Me.Focus()
        txtDeviation.SelectAll()
        Application.DoEvents()

    End Sub

    Private Sub txtDeviation_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDeviation.KeyPress

        If Asc(e.KeyChar) = Keys.Enter Then
            e.Handled = True
            ' Rounding and dirty state are updated before Apply runs, so Apply sees the formatted
            ' text.
            txtDeviation_LostFocus(sender, e)
            btnApply.PerformClick()
            SendKeys.Send("{TAB}")
        ElseIf Asc(e.KeyChar) = Keys.Escape Then
            e.Handled = True
            ' Tag holds the last saved value, and Apply stays enabled only if some other field is
            ' still dirty.
            txtDeviation.Text = txtDeviation.Tag
            If txtDeviation.ForeColor <> Color.Black Then txtDeviation.ForeColor = Color.Black
            btnApply.Enabled = DirtyAll()
        End If

    End Sub

    Private Sub txtDeviation_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDeviation.LostFocus

        'Very similiar the PromptString, but this works when
        'DefaultEnter is enabled.

        ToggleEntry(txtDeviation, btnApply, SETTINGS_GENERALTAB)
        ' One decimal in this mode, so 12.34 shows as "12.3", otherwise "12". Digit grouping is
        ' off, so 1234 stays "1234".
        If pubUnits.AnglesX10 And pubUnits.Angles = ANGLES_DEGREES Then
            txtDeviation.Text = FormatNumber(Math.Round(utilCSng(txtDeviation.Text), 1), 1, , , TriState.False)
        Else
            txtDeviation.Text = FormatNumber(Math.Round(utilCSng(txtDeviation.Text), 0), 0, , , TriState.False)
        End If

    End Sub

    Private Sub txtDeviation_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDeviation.TextChanged

        If pubSkipClick Then Exit Sub
        ToggleEntry(txtDeviation, btnApply, SETTINGS_GENERALTAB)

    End Sub

    Public Sub ToggleEntry(ByVal TheTextBox As TextBox, ByVal TheButton As Control, ByVal TheTab As Integer)

        'This subroutine checks the current (unsaved) value of the textbox
        'against the original (saved) value (ie TheTextBox.Tag).
        'If they are different then the font is set to BLUE indicating
        'a pending change. Otherwise the font is set to BLACK.
        'The Button (commit save) is also toggled accordingly.

        Dim OrigValue As Single
        Dim CurValue As Single

        ' Blank or non-numeric text counts as 0, so clearing a field whose saved value is 0 is not
        ' a pending change.
        If Trim(TheTextBox.Text) = "" Or Not IsNumeric(TheTextBox.Text) Then
            CurValue = 0
        Else
            CurValue = CSng(TheTextBox.Text)
        End If

        If Trim(TheTextBox.Tag) = "" Or Not IsNumeric(TheTextBox.Tag) Then
            OrigValue = 0
        Else
            OrigValue = CSng(TheTextBox.Tag)
        End If

        ' The comparison is numeric, so "5" and "5.0" are equal.
        If CurValue <> OrigValue Then
            If TheTextBox.ForeColor <> Color.Blue Then TheTextBox.ForeColor = Color.Blue
            TheButton.Enabled = True
        Else
            If TheTextBox.ForeColor <> Color.Black Then TheTextBox.ForeColor = Color.Black
            'This will be a HIT on performance.
            TheButton.Enabled = DirtyAll()
        End If

    End Sub

    Public Function DirtyAll() As Boolean

        'This function looks at every single change field value
        'and compares the changed value to the saved value.
        'If any is different then the entire save button is enabled.
        'By default (most of) the changed field values ARE the saved
        'value (each subroutine must set changed to saved if not dirty).
        'The textboxes' tag property contains the last saved value

        Dim ReturnValue As Boolean

        ReturnValue = False

        ' Tabs are checked in order and the first dirty tab decides. Later tabs are not checked.
        If DirtyTab(SETTINGS_GENERALTAB) = True Then
            ReturnValue = True
        ElseIf DirtyTab(SETTINGS_TILTTAB) = True Then
            ReturnValue = True
        ElseIf DirtyTab(SETTINGS_MAGNETICTAB) = True Then
            ReturnValue = True
        ElseIf DirtyTab(SETTINGS_SERIALTAB) = True Then
            ReturnValue = True
        End If

        Return ReturnValue

    End Function

    Public Function DirtyTab(ByVal TheTab As Integer) As Boolean

        'A pending change shows as a BLUE font (see ToggleEntry), so a tab
        'is dirty when any entry on it is blue.
        Return DirtyControls(TabSettings.TabPages(TheTab))

    End Function

    Private Function DirtyControls(ByVal TheParent As Control) As Boolean

        For Each TheControl As Control In TheParent.Controls
            If TheControl.ForeColor = Color.Blue OrElse DirtyControls(TheControl) Then Return True
        Next
        Return False

    End Function

End Class
