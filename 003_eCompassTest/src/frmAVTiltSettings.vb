' Edits a set of tilt and bias parameters on a connected unit. Values are read from the device
' into text boxes, edited, validated, scaled to raw device units and written back, and each write
' is logged. Each text box keeps the last value known to be on the device in its Tag and the
' edited value in Text; ToggleEntry, DirtyForm and the Apply button all work from the difference
' between the two. Load clears the boxes and enables timDelayLoad, whose single tick does the
' device reads. The shared flag pubSkipClick is raised around programmatic text changes so the
' Click and TextChanged handlers ignore them. DoUpdateButton separately refreshes live bias
' readings and three status labels through query sentences with retries.
Option Strict Off
Option Explicit On

Imports Compass
Imports System.Threading

Public Class frmAVTiltSettings
    Dim frmConsecErrCount As Integer = 0
    ''' <summary>
    ''' Result codes compared against the value returned by ValidateTextBox; a result equal to
    ''' TNT_ERCS_Cancelled makes ApplyChanges stop before the remaining fields.
    ''' </summary>
    Private Enum eTNTRes
        TNT_ERCS_Cancelled = 15
    End Enum

    ''' <summary>
    ''' Stops the delayed-load timer in case the form closes before its tick, and clears this form's
    ''' bit in the shared pubForms mask that Load set.
    ''' </summary>
    Private Sub frmAVTiltSettings_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        timDelayLoad.Enabled = False
        pubForms = pubForms And (Not FORM_AVTILT)
    End Sub

    ''' <summary>
    ''' The Apply button is the form's record of unsaved edits, so a form with Apply disabled closes
    ''' without asking.
    ''' </summary>
    Private Sub frmAVTiltSettings_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not btnApply.Enabled Then
            Exit Sub
        End If
        ' Only a close started by the user is prompted; closes for other reasons (for example
        ' application exit) skip the question and discard edits.
        If e.CloseReason = CloseReason.UserClosing Then
            pubDialogRes = MessageBox.Show("Do you wish to save the current changes?", Application.ProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            Select Case pubDialogRes
                Case Windows.Forms.DialogResult.Yes
                    ' Yes still rechecks DirtyForm, so nothing is written if every Text already
                    ' matches its Tag.
                    If DirtyForm() Then
                        ApplyChanges()
                    End If
                Case Windows.Forms.DialogResult.No
                ' Cancel keeps the form open with the edits intact; No falls through and lets it
                ' close unsaved.
                Case Windows.Forms.DialogResult.Cancel
                    e.Cancel = True
            End Select
        End If
    End Sub

    Private Sub frmAVTiltSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Double-buffered, fully user-painted drawing reduces flicker while many labels and boxes
        ' are updated at once.
        Const ctrl As System.Windows.Forms.ControlStyles = ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer
        SetStyle(ctrl, True)

        Icon = frmSplash.Icon
        ' Sets this form's bit in the shared pubForms mask; FormClosed clears the same bit.
        pubForms = pubForms Or FORM_AVTILT
        HelpProvider.HelpNamespace = frmHidden.HelpProvider.HelpNamespace

        ' Only units whose Rev is above 725 get the two initial bias fields; the same test gates
        ' their reading, dirty check and apply, so all four places must change together.
        If pubUnits.Rev > 725 Then
            lblInitialAccelBiasErors.Visible = True
            lblLabelInitialAccelBiasErrX.Visible = True
            txtInitialAccelBiasErrX.Visible = True
            lblLabelInitialAccelBiasErrY.Visible = True
            txtInitialAccelBiasErrY.Visible = True
        End If
        ' pubSkipClick stays raised while the boxes are cleared so the TextChanged handlers do not
        ' run ToggleEntry on half-reset fields.
        pubSkipClick = True
        txtInitialAccelBiasErrX.Text = ""
        txtInitialAccelBiasErrY.Text = ""
        lblAccelBiasErrX.Text = ""
        lblAccelBiasErrY.Text = ""
        lblErrNotSettled.Visible = False
        lblErrTimeout.Visible = False

        ' Text and Tag are both cleared so every field starts clean; DirtyForm compares them as
        ' strings, and "" equals "".
        txtMaxeTiltInc.Text = ""
        txtMaxeTiltInc.Tag = ""
        txtMaxeTiltVar.Text = ""
        txtMaxeTiltVar.Tag = ""
        txteTiltSettleCount.Text = ""
        txteTiltSettleCount.Tag = ""
        txtBiasCaptureTimerCount.Text = ""
        txtBiasCaptureTimerCount.Tag = ""
        lblAccelBiasErrX.Text = ""
        lblAccelBiasErrY.Text = ""

        pubSkipClick = False
        ' The device reads are deferred to timDelayLoad so the form can appear before the serial
        ' traffic starts.
        timDelayLoad.Enabled = True
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub txtMaxeTiltInc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaxeTiltInc.Click
        ' Ignored while the code itself is changing the box; otherwise a click selects the whole
        ' value so typing replaces it.
        If pubSkipClick Then Exit Sub

        Focus()
        txtMaxeTiltInc.SelectAll()
    End Sub

    Private Sub txtMaxeTiltInc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxeTiltInc.KeyPress
        ' Enter and Escape are recognised by character code: Keys.Return is 13 (carriage return)
        ' and Keys.Escape is 27.
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = Keys.Return Then 'Enter
            e.Handled = True
            ' Enter first runs the lost-focus logic so the value is rounded and coloured before
            ' Apply is clicked; PerformClick does nothing while Apply is disabled, so an unchanged
            ' value writes nothing. The TAB then moves on to the next control.
            txtMaxeTiltInc_LostFocus(sender, e)
            btnApply.PerformClick()
            SendKeys.Send("{TAB}")
        ElseIf KeyAscii = Keys.Escape Then 'Escape
            e.Handled = True
            ' Escape restores the device value from Tag and recomputes Apply from all fields,
            ' since other boxes may still be dirty.
            txtMaxeTiltInc.Text = txtMaxeTiltInc.Tag
            If txtMaxeTiltInc.ForeColor <> Color.Black Then
                txtMaxeTiltInc.ForeColor = Color.Black
            End If
            btnApply.Enabled = DirtyForm()
        End If
    End Sub

    Private Sub txtMaxeTiltInc_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaxeTiltInc.LostFocus
        ' ToggleEntry runs on the typed text before reformatting; the skip flag then keeps the
        ' reformat from re-entering TextChanged.
        ToggleEntry(txtMaxeTiltInc, btnApply)
        pubSkipClick = True
        ' Rounds to one decimal with digit grouping off, e.g. "12.34" becomes "12.3" and 1000
        ' becomes "1000.0" rather than "1,000.0", matching how the tick formats Tag so DirtyForm's
        ' string compare sees equal values.
        txtMaxeTiltInc.Text = FormatNumber(Math.Round(utilCSng(txtMaxeTiltInc.Text), 1), 1, TriState.UseDefault, TriState.UseDefault, TriState.False)
        pubSkipClick = False
    End Sub

    Private Sub txtMaxeTiltInc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaxeTiltInc.TextChanged
        If pubSkipClick Then Exit Sub

        ToggleEntry(txtMaxeTiltInc, btnApply)
    End Sub

    ''' <summary>
    ''' Marks one box blue when its number differs from its Tag and black when it matches. Blank or
    ''' non-numeric text or Tag counts as 0, so an empty box against a Tag of "0" shows as
    ''' unchanged. The comparison is numeric, so "12" against a Tag of "12.0" stays black.
    ''' </summary>
    Public Sub ToggleEntry(ByVal TheTextBox As System.Windows.Forms.TextBox, ByVal TheButton As System.Windows.Forms.Control)
        Dim CurValue As Single
        Dim OrigValue As Single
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
        ' A changed box always enables the button; an unchanged one enables it only if DirtyForm
        ' finds another field that differs.
        If CurValue <> OrigValue Then
            If TheTextBox.ForeColor <> Color.Blue Then
                TheTextBox.ForeColor = Color.Blue
            End If
            TheButton.Enabled = True
        Else
            If TheTextBox.ForeColor <> Color.Black Then
                TheTextBox.ForeColor = Color.Black
            End If
            TheButton.Enabled = DirtyForm()
        End If
    End Sub

    ''' <summary>
    ''' Returns True when any field's Text differs from its Tag, comparing strings, so "12" against
    ''' a Tag of "12.0" counts as dirty here even though ToggleEntry sees the numbers as equal. It
    ''' starts True and only the final Else clears it.
    ''' </summary>
    Public Function DirtyForm() As Boolean
        DirtyForm = True

        If pubUnits.Rev > 725 Then
            If txtInitialAccelBiasErrX.Text <> txtInitialAccelBiasErrX.Tag Then
                ' Jumping past the Else leaves the initial True in place; the bias boxes are only
                ' considered on units above Rev 725.
                GoTo NowTest
            ElseIf txtInitialAccelBiasErrY.Text <> txtInitialAccelBiasErrY.Tag Then
                GoTo NowTest
            End If
        End If
        ' The empty branches are deliberate: any mismatch stops the chain with DirtyForm still
        ' True.
        If txtMaxeTiltInc.Text <> txtMaxeTiltInc.Tag Then
        ElseIf txtMaxeTiltVar.Text <> txtMaxeTiltVar.Tag Then
        ElseIf txteTiltSettleCount.Text <> txteTiltSettleCount.Tag Then
        ElseIf txtBiasCaptureTimerCount.Text <> txtBiasCaptureTimerCount.Tag Then
        Else
            DirtyForm = False
        End If
NowTest:
    End Function

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closing goes through FormClosing, which prompts to save when Apply is enabled.
        Focus()
        TheCancelButton()
    End Sub

    Public Sub TheCancelButton()
        Close()
    End Sub

    ''' <summary>
    ''' Writes each changed field to the device in a fixed order: bias X, bias Y, eTilt Inc, eTilt
    ''' Var, settle count, bias capture timer. For each, a success (-1) copies Text into Tag and a
    ''' failure restores Text from Tag, so Tag keeps mirroring the device either way. The first
    ''' changed field is logged with IsNow True and later ones with False, grouping one Apply into
    ''' one timestamped log entry.
    ''' </summary>
    Public Sub ApplyChanges()
        Dim IsFirst As Boolean
        Dim OldValue As String = ""
        Dim NewValue As String = ""
        Dim IsNow As Boolean
        Dim ThisTime As String

        Focus()
        IsFirst = True
        If pubUnits.Rev > 725 Then
            If txtInitialAccelBiasErrX.Text <> txtInitialAccelBiasErrX.Tag Then
                If IsFirst Then
                    ThisTime = Now
                    IsFirst = False
                    IsNow = True
                Else
                    ThisTime = ""
                    IsNow = False
                End If
                OldValue = txtInitialAccelBiasErrX.Tag
                NewValue = txtInitialAccelBiasErrX.Text

                ' Bias values are written as raw integers (ValidateCode 0) within 0..65535.
                pubLongRes = ValidateTextBox(txtInitialAccelBiasErrX, "Initial Accel Bias Error X", 0, 65535, eTNT_ID.ID_wAccelBiasErrorInit_X, "Error writing Initial Accel Bias Error X", 0)
                ' Only exactly -1 counts as success; in VB a Boolean True converted with CLng is
                ' -1.
                If pubLongRes = -1 Then
                    pubSettingsLog.LogIt("InitAccelBiasErrX", OldValue, NewValue, Now, "", pubUnits.SerialNum, IsNow)
                    txtInitialAccelBiasErrX.Tag = txtInitialAccelBiasErrX.Text
                Else
                    pubSettingsLog.LogIt("InitAccelBiasErrX", OldValue, NewValue, Now, "FAILED", pubUnits.SerialNum, IsNow)
                    txtInitialAccelBiasErrX.Text = txtInitialAccelBiasErrX.Tag
                End If
                txtInitialAccelBiasErrX.ForeColor = Color.Black
                ' On a cancel result the rest of the fields are skipped and left dirty, and Apply
                ' is re-evaluated at DoneApply.
                If pubLongRes = eTNTRes.TNT_ERCS_Cancelled Then GoTo DoneApply
            End If
            If txtInitialAccelBiasErrY.Text <> txtInitialAccelBiasErrY.Tag Then
                If IsFirst Then
                    ThisTime = Now
                    IsFirst = False
                    IsNow = True
                Else
                    ThisTime = ""
                    IsNow = False
                End If
                OldValue = txtInitialAccelBiasErrY.Tag
                NewValue = txtInitialAccelBiasErrY.Text

                pubLongRes = ValidateTextBox(txtInitialAccelBiasErrY, "Initial Accel Bias Error Y", 0, 65535, eTNT_ID.ID_wAccelBiasErrorInit_Y, "Error writing Initial Accel Bias Error Y", 0)
                If pubLongRes = -1 Then
                    pubSettingsLog.LogIt("InitAccelBiasErrY", OldValue, NewValue, Now, "", pubUnits.SerialNum, IsNow)
                    txtInitialAccelBiasErrY.Tag = txtInitialAccelBiasErrY.Text
                Else
                    pubSettingsLog.LogIt("InitAccelBiasErrY", OldValue, NewValue, Now, "FAILED", pubUnits.SerialNum, IsNow)
                    txtInitialAccelBiasErrY.Text = txtInitialAccelBiasErrY.Tag
                End If
                txtInitialAccelBiasErrY.ForeColor = Color.Black
                If pubLongRes = eTNTRes.TNT_ERCS_Cancelled Then GoTo DoneApply
            End If
        End If
        If txtMaxeTiltInc.Text <> txtMaxeTiltInc.Tag Then
            If IsFirst Then
                ThisTime = Now
                IsFirst = False
                IsNow = True
            Else
                ThisTime = ""
                IsNow = False
            End If
            OldValue = txtMaxeTiltInc.Tag
            NewValue = txtMaxeTiltInc.Text

            ' ValidateCode 6 scales the entry by 65536/360 before the range check, so the limit 45
            ' becomes 8192: 45.0 passes and 45.1 becomes 8210 and is rejected.
            pubLongRes = ValidateTextBox(txtMaxeTiltInc, "eTilt Inc", 0, 45, eTNT_ID.ID_wBubbleMaxForBias, "Error writing eTilt Inc", 6)
            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("eTilt Inc", OldValue, NewValue, Now, "", pubUnits.SerialNum, IsNow)
                txtMaxeTiltInc.Tag = txtMaxeTiltInc.Text
            Else
                pubSettingsLog.LogIt("eTilt Inc", OldValue, NewValue, Now, "FAILED", pubUnits.SerialNum, IsNow)
                txtMaxeTiltInc.Text = txtMaxeTiltInc.Tag
            End If
            txtMaxeTiltInc.ForeColor = Color.Black
            If pubLongRes = eTNTRes.TNT_ERCS_Cancelled Then GoTo DoneApply
        End If
        If txtMaxeTiltVar.Text <> txtMaxeTiltVar.Tag Then
            If IsFirst Then
                ThisTime = Now
                IsFirst = False
                IsNow = True
            Else
                ThisTime = ""
                IsNow = False
            End If
            OldValue = txtMaxeTiltVar.Tag
            NewValue = txtMaxeTiltVar.Text

            ' Same scaling as eTilt Inc; the upper limit 5 becomes round(910.2) = 910.
            pubLongRes = ValidateTextBox(txtMaxeTiltVar, "eTilt Var", 0, 5, eTNT_ID.ID_wBubbleVarMaxForBias, "Error writing eTilt Var", 7)
            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("eTilt Var", OldValue, NewValue, Now, "", pubUnits.SerialNum, IsNow)
                txtMaxeTiltVar.Tag = txtMaxeTiltVar.Text
            Else
                pubSettingsLog.LogIt("eTilt Var", OldValue, NewValue, Now, "FAILED", pubUnits.SerialNum, IsNow)
                txtMaxeTiltVar.Text = txtMaxeTiltVar.Tag
            End If
            txtMaxeTiltVar.ForeColor = Color.Black
            If pubLongRes = eTNTRes.TNT_ERCS_Cancelled Then GoTo DoneApply
        End If
        ' Settle count and bias capture timer are only applied while their boxes are visible.
        If txteTiltSettleCount.Visible And (txteTiltSettleCount.Text <> txteTiltSettleCount.Tag) Then
            If IsFirst Then
                ThisTime = Now
                IsFirst = False
                IsNow = True
            Else
                ThisTime = ""
                IsNow = False
            End If
            OldValue = txteTiltSettleCount.Tag
            NewValue = txteTiltSettleCount.Text

            ' ValidateCode 8 multiplies by 6.4453125: an entry of 1000 is written as
            ' round(6445.3125) = 6445, and the limit 10167 becomes 65529.
            pubLongRes = ValidateTextBox(txteTiltSettleCount, "eTilt Settle Count", 0, 10167, eTNT_ID.ID_wBubbleSettleCount, "Error writing eTilt Settle Count", 8)
            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("eTilt Settle Count", OldValue, NewValue, Now, "", pubUnits.SerialNum, IsNow)
                txteTiltSettleCount.Tag = txteTiltSettleCount.Text
            Else
                pubSettingsLog.LogIt("eTilt Settle Count", OldValue, NewValue, Now, "FAILED", pubUnits.SerialNum, IsNow)
                txteTiltSettleCount.Text = txteTiltSettleCount.Tag
            End If
            txteTiltSettleCount.ForeColor = Color.Black
            If pubLongRes = eTNTRes.TNT_ERCS_Cancelled Then GoTo DoneApply
        End If
        If txtBiasCaptureTimerCount.Visible And (txtBiasCaptureTimerCount.Text <> txtBiasCaptureTimerCount.Tag) Then
            If IsFirst Then
                ThisTime = Now
                IsFirst = False
                IsNow = True
            Else
                ThisTime = ""
                IsNow = False
            End If
            OldValue = txtBiasCaptureTimerCount.Tag
            NewValue = txtBiasCaptureTimerCount.Text

            ' ValidateCode 9 multiplies by 1650: an entry of 10 is written as 16500, and the limit
            ' 39 becomes 64350.
            pubLongRes = ValidateTextBox(txtBiasCaptureTimerCount, "Bias Capture Timer Count", 0, 39, eTNT_ID.ID_wBiasCaptureTimerCount, "Error writing Bias Capture Timer Count", 9)
            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("Bias Capture Timer Count", OldValue, NewValue, Now, "", pubUnits.SerialNum, IsNow)
                txtBiasCaptureTimerCount.Tag = txtBiasCaptureTimerCount.Text
            Else
                pubSettingsLog.LogIt("Bias Capture Timer Count", OldValue, NewValue, Now, "FAILED", pubUnits.SerialNum, IsNow)
                txtBiasCaptureTimerCount.Text = txtBiasCaptureTimerCount.Tag
            End If
            txtBiasCaptureTimerCount.ForeColor = Color.Black
            If pubLongRes = eTNTRes.TNT_ERCS_Cancelled Then GoTo DoneApply
        End If
DoneApply:
        ' Recomputed rather than cleared because failed or skipped fields may still differ from
        ' their Tags.
        btnApply.Enabled = DirtyForm()
    End Sub

    ''' <summary>
    ''' Checks one box and writes it to the device in raw units. It returns 0 when the box is
    ''' unchanged or out of range; otherwise it returns whatever pubLongRes holds after the write
    ''' attempt. The limits are given in display units and converted to raw units with the same
    ''' factor as the entry, so the range test is done on raw integers.
    ''' </summary>
    Public Function ValidateTextBox(ByRef TheTextBox As System.Windows.Forms.TextBox, ByVal TheName As String, ByVal LowerLimit As Long, ByVal UpperLimit As Long, ByVal TntID As eTNT_ID, ByVal ErrorStr As String, ByVal ValidateCode As Integer) As Long
        Dim TextVal As Long
        Dim TheLower As Single
        Dim TheUpper As Single
        Dim ValueOK As Boolean
        ValidateTextBox = False
        ValidateTextBox = 0
        ' Unchanged boxes are not written and return 0; ApplyChanges only calls this for boxes
        ' whose Text differs from Tag.
        If TheTextBox.Text = TheTextBox.Tag Then
            Exit Function
        End If
        TheLower = LowerLimit
        TheUpper = UpperLimit
        ValueOK = False

        If Trim(TheTextBox.Text) <> "" Then
            If IsNumeric(TheTextBox.Text) Then
                Select Case ValidateCode
                    Case 0
                        ' Code 0 takes the integer directly; CLng rounds a fractional entry to the
                        ' nearest even integer at .5, so "2.5" becomes 2.
                        TextVal = CLng(TheTextBox.Text)
                    Case 6
                        TextVal = Math.Round(CDbl(TheTextBox.Text) * 65536 / 360, 0)
                        TheUpper = Math.Round(TheUpper * 65536 / 360.0, 0)
                        TheLower = Math.Round(TheLower * 65536 / 360.0, 0)
                    Case 7
                        TextVal = Math.Round(CDbl(TheTextBox.Text) * 65536 / 360, 0)
                        TheUpper = Math.Round(TheUpper * 65536 / 360.0, 0)
                        TheLower = Math.Round(TheLower * 65536 / 360.0, 0)
                    Case 8
                        TextVal = Math.Round(CDbl(TheTextBox.Text) * 6.4453125, 0)
                        TheUpper = Math.Round(TheUpper * 6.4453125, 0)
                        TheLower = Math.Round(TheLower * 6.4453125, 0)
                    Case 9
                        TextVal = Math.Round(CDbl(TheTextBox.Text) * 1650, 0)
                        TheUpper = Math.Round(TheUpper * 1650, 0)
                        TheLower = Math.Round(TheLower * 1650, 0)
                End Select
                ' Blank or non-numeric text never reaches this test, so ValueOK stays False and
                ' the entry is rejected.
                If (TextVal >= TheLower) And (TextVal <= TheUpper) Then
                    ValueOK = True
                End If
            End If
        End If

        ' For the error message the raw limits are converted back and rounded, e.g. 8192 / 65536 *
        ' 360 = 45 and 910 becomes 4.9987, shown as 5.
        If Not ValueOK Then
            Select Case ValidateCode
                Case 6
                    TheUpper = Math.Round(TheUpper / 65536 * 360.0, 0)
                    TheLower = Math.Round(TheLower / 65536 * 360.0, 0)
                Case 7
                    TheUpper = Math.Round(TheUpper / 65536 * 360.0, 0)
                    TheLower = Math.Round(TheLower / 65536 * 360.0, 0)
                Case 8
                    TheUpper = Math.Round(TheUpper / 6.4453125, 0)
                    TheLower = Math.Round(TheLower / 6.4453125, 0)
                Case 9
                    TheUpper = Math.Round(TheUpper / 1650, 0)
                    TheLower = Math.Round(TheLower / 1650, 0)
            End Select
            If Trim(TheName) = "" Then
                mainReportError("Valid numeric value required", "(" & TheLower & " <= x <= " & TheUpper & ")", REPORT_ERROR)
            Else
                mainReportError("Valid numeric value required", TheName & ": (" & TheLower & " <= x <= " & TheUpper & ")", REPORT_ERROR)
            End If
            ' A rejected entry is put back to the device value and the box is focused so the user
            ' can retype it; the function still returns 0.
            TheTextBox.Text = TheTextBox.Tag
            TheTextBox.Focus()
            Exit Function
        End If
        If (TntID >= 0) Then
            If ErrorStr <> "" Then
                ' Only a nonzero write result updates Tag; on failure Tag keeps the old device
                ' value.
                pubLongRes = CLng(comWriteParam(TntID, ErrorStr, TextVal))
                If pubLongRes Then
                    TheTextBox.Tag = TheTextBox.Text
                Else
                    If TextVal = eTNTRes.TNT_ERCS_Cancelled Then
                        pubLongRes = eTNTRes.TNT_ERCS_Cancelled
                    End If
                End If
            End If
        End If
        ValidateTextBox = pubLongRes
    End Function

    ''' <summary>
    ''' Runs once per load: the timer turns itself off first, and pubSkipClick stays raised so that
    ''' setting Tag and Text does not trigger ToggleEntry.
    ''' </summary>
    Private Sub timDelayLoad_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timDelayLoad.Tick
        Dim RetVal As Long
        timDelayLoad.Enabled = False
        pubSkipClick = True

        ' Live bias readings and status labels are refreshed before the editable values are read.
        DoUpdateButton()

        If pubUnits.Rev > 725 Then
            If comReadParam(eTNT_ID.ID_wAccelBiasErrorInit_X, "Error reading Initial Accel Bias Error X", RetVal) Then
                ' Bias values are shown as whole numbers with grouping off, e.g. raw 1234 shows as
                ' "1234", the same format the lost-focus handlers produce.
                txtInitialAccelBiasErrX.Tag = FormatNumber(Math.Round(utilCSng(CStr(RetVal))), 0, TriState.UseDefault, TriState.UseDefault, TriState.False)
                txtInitialAccelBiasErrX.Text = txtInitialAccelBiasErrX.Tag
            End If
            If comReadParam(eTNT_ID.ID_wAccelBiasErrorInit_Y, "Error reading Initial Accel Bias Error Y", RetVal) Then
                txtInitialAccelBiasErrY.Tag = FormatNumber(Math.Round(utilCSng(CStr(RetVal))), 0, TriState.UseDefault, TriState.UseDefault, TriState.False)
                txtInitialAccelBiasErrY.Text = txtInitialAccelBiasErrY.Tag
            End If
        End If

        If comReadParam(eTNT_ID.ID_wBubbleMaxForBias, "Error reading Max eTilt Inc", RetVal) Then
            ' Raw values are converted by 360/65536 and shown with one decimal, e.g. raw 8192
            ' shows as "45.0"; this reverses the scaling in ValidateTextBox.
            txtMaxeTiltInc.Tag = FormatNumber(Math.Round(utilCSng(CStr(RetVal)) * 360.0 / 65536, 1), 1, TriState.UseDefault, TriState.UseDefault, TriState.False)
            txtMaxeTiltInc.Text = txtMaxeTiltInc.Tag
        End If
        If comReadParam(eTNT_ID.ID_wBubbleVarMaxForBias, "Error reading Max eTilt Var", RetVal) Then
            txtMaxeTiltVar.Tag = FormatNumber(Math.Round(utilCSng(CStr(RetVal)) * 360.0 / 65536, 1), 1, TriState.UseDefault, TriState.UseDefault, TriState.False)
            txtMaxeTiltVar.Text = txtMaxeTiltVar.Tag
        End If
        If comReadParam(eTNT_ID.ID_wBubbleSettleCount, "Error reading eTilt Settle Count", RetVal) Then
            ' Divides by 6.4453125 and rounds, so raw 6445 shows as 1000, the value that writes
            ' back as 6445.
            txteTiltSettleCount.Tag = FormatNumber(Math.Round(RetVal / 6.4453125, 0), 0, TriState.UseDefault, TriState.UseDefault, TriState.False)
            txteTiltSettleCount.Text = txteTiltSettleCount.Tag
        End If
        If comReadParam(eTNT_ID.ID_wBiasCaptureTimerCount, "Error reading Bias Capture Timer Count", RetVal) Then
            ' Divides by 1650 and rounds, e.g. raw 16500 shows as 10.
            txtBiasCaptureTimerCount.Tag = FormatNumber(Math.Round(RetVal / 1650, 0), 0, TriState.UseDefault, TriState.UseDefault, TriState.False)
            txtBiasCaptureTimerCount.Text = txtBiasCaptureTimerCount.Tag
        End If
        pubSkipClick = False
        ' Leaves focus in the first editable box with its text selected: bias X on units above Rev
        ' 725, otherwise eTilt Inc.
        If pubUnits.Rev > 725 Then
            txtInitialAccelBiasErrY.Focus()
            txtInitialAccelBiasErrX.Focus()
            txtInitialAccelBiasErrX.SelectAll()
        Else
            txtMaxeTiltVar.Focus()
            txtMaxeTiltInc.Focus()
            txtMaxeTiltInc.SelectAll()
        End If
    End Sub

    Private Sub txtMaxeTiltVar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaxeTiltVar.Click
        If pubSkipClick Then Exit Sub

        Focus()
        txtMaxeTiltVar.SelectAll()
    End Sub

    Private Sub txtMaxeTiltVar_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxeTiltVar.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = Keys.Return Then 'Enter
            e.Handled = True
            txtMaxeTiltVar_LostFocus(sender, e)
            btnApply.PerformClick()
            SendKeys.Send("{TAB}")
        ElseIf KeyAscii = Keys.Escape Then 'Escape
            e.Handled = True
            txtMaxeTiltVar.Text = txtMaxeTiltVar.Tag
            If txtMaxeTiltVar.ForeColor <> Color.Black Then
                txtMaxeTiltVar.ForeColor = Color.Black
            End If
            btnApply.Enabled = DirtyForm()
        End If
    End Sub

    Private Sub txtMaxeTiltVar_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaxeTiltVar.LostFocus
        ToggleEntry(txtMaxeTiltVar, btnApply)
        pubSkipClick = True
        ' Same one-decimal, ungrouped format as eTilt Inc so the string compare against Tag stays
        ' meaningful.
        txtMaxeTiltVar.Text = FormatNumber(Math.Round(utilCSng(txtMaxeTiltVar.Text), 1), 1, TriState.UseDefault, TriState.UseDefault, TriState.False)
        pubSkipClick = False
    End Sub

    Private Sub txtMaxeTiltVar_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaxeTiltVar.TextChanged
        If pubSkipClick Then Exit Sub

        ToggleEntry(txtMaxeTiltVar, btnApply)
    End Sub

    Private Sub txttxteTiltSettleCount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txteTiltSettleCount.Click
        If pubSkipClick Then Exit Sub

        Focus()
        txteTiltSettleCount.SelectAll()
    End Sub

    Private Sub txteTiltSettleCount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txteTiltSettleCount.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = Keys.Return Then 'Enter
            e.Handled = True
            txteTiltSettleCount_LostFocus(sender, e)
            btnApply.PerformClick()
            SendKeys.Send("{TAB}")
        ElseIf KeyAscii = Keys.Escape Then 'Escape
            e.Handled = True
            txteTiltSettleCount.Text = txteTiltSettleCount.Tag
            If txteTiltSettleCount.ForeColor <> Color.Black Then
                txteTiltSettleCount.ForeColor = Color.Black
            End If
            btnApply.Enabled = DirtyForm()
        End If
    End Sub

    Private Sub txteTiltSettleCount_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txteTiltSettleCount.LostFocus
        ToggleEntry(txteTiltSettleCount, btnApply)
        ' The second assignment decides the final text: whole number with grouping off, e.g. 1000
        ' stays "1000". Unlike the other boxes, pubSkipClick is not raised here, so each
        ' assignment also fires TextChanged and ToggleEntry.
        txteTiltSettleCount.Text = FormatNumber(Math.Round(utilCSng(txteTiltSettleCount.Text), 1), 0)
        txteTiltSettleCount.Text = FormatNumber(Math.Round(utilCSng(txteTiltSettleCount.Text), 1), 0, TriState.UseDefault, TriState.UseDefault, TriState.False)
    End Sub

    Private Sub txteTiltSettleCount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txteTiltSettleCount.TextChanged
        If pubSkipClick Then Exit Sub

        pubSkipClick = True
        ToggleEntry(txteTiltSettleCount, btnApply)
        pubSkipClick = False
    End Sub

    Private Sub txtBiasCaptureTimerCount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBiasCaptureTimerCount.Click
        If pubSkipClick Then Exit Sub

        Focus()
        txtBiasCaptureTimerCount.SelectAll()
    End Sub

    Private Sub txtBiasCaptureTimerCount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBiasCaptureTimerCount.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = Keys.Return Then 'Enter
            e.Handled = True
            txtBiasCaptureTimerCount_LostFocus(sender, e)
            btnApply.PerformClick()
            SendKeys.Send("{TAB}")
        ElseIf KeyAscii = Keys.Escape Then 'Escape
            e.Handled = True
            txtBiasCaptureTimerCount.Text = txtBiasCaptureTimerCount.Tag
            If txtBiasCaptureTimerCount.ForeColor <> Color.Black Then
                txtBiasCaptureTimerCount.ForeColor = Color.Black
            End If
            btnApply.Enabled = DirtyForm()
        End If
    End Sub

    Private Sub txtBiasCaptureTimerCount_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBiasCaptureTimerCount.LostFocus
        ToggleEntry(txtBiasCaptureTimerCount, btnApply)
        pubSkipClick = True
        ' Rounds to a whole number with grouping off, matching the format the load tick gives Tag.
        txtBiasCaptureTimerCount.Text = FormatNumber(Math.Round(utilCSng(txtBiasCaptureTimerCount.Text), 1), 0, TriState.UseDefault, TriState.UseDefault, TriState.False)
        pubSkipClick = False
    End Sub

    Private Sub txtBiasCaptureTimerCount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBiasCaptureTimerCount.TextChanged
        If pubSkipClick Then Exit Sub

        ToggleEntry(txtBiasCaptureTimerCount, btnApply)
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        ' The same path used by the Enter key and by a Yes answer on close.
        ApplyChanges()
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        DoUpdateButton()
    End Sub

    ''' <summary>
    ''' Reads the live X and Y bias into labels, then sends three query sentences in turn, each
    ''' retried up to pubMaxRetries extra times. A retry loop ends early when a wireless link
    ''' reports no carrier or not clear to send. A failed query skips its own label and moves on;
    ''' only a failure of the last query ends the method.
    ''' </summary>
    Public Sub DoUpdateButton()
        Dim RetVal As Long
        Dim RetStr As String
        Dim RetLng As Integer
        Dim ReqResult As Compass.eReqStatus
        Dim RetCount As Integer = 0

        If comReadParam(eTNT_ID.ID_wAccelBiasError_X, "Error reading Accel Bias Error X", RetVal) Then
            lblAccelBiasErrX.Text = CStr(RetVal)
        End If
        If comReadParam(eTNT_ID.ID_wAccelBiasError_Y, "Error reading Accel Bias Error Y", RetVal) Then
            lblAccelBiasErrY.Text = CStr(RetVal)
        End If

        ' Each query loop restarts its counter, so every query gets its own pubMaxRetries retries.
        RetCount = 0
DoRtnStat:
        RetStr = ""
        ReqResult = pubCompass.PutNmeaText("@F23.2?", RetStr)
        frmLog.comGetLog(True)
        If ReqResult = eReqStatus.TUNE_SUCCESS Then
            GoTo RtnStat
        End If
        If pubUsingWireless And (Not pubCompass.FreeWaveCarrierGood) Then
            mainReportError("Error:" & vbTab & "Wireless Carrier Lost", "", REPORT_ERROR)
            GoTo DoRtnType
        End If
        If pubUsingWireless And (Not pubCompass.FreeWaveClearToSend) Then
            mainReportError("Error:" & vbTab & "Not Clear to Send", "", REPORT_ERROR)
            GoTo DoRtnType
        End If
        If RetCount >= pubMaxRetries Then
            GoTo DoRtnType
        End If
        RetCount = RetCount + 1
        frmLog.LogIt(Format(DateTime.Now, "HH:mm:ss.fff") & " Retrying to send sentence")
        GoTo DoRtnStat
RtnStat:
        ' Strips a leading "@" and everything from "*" on, e.g. "@0*3A" becomes "0"; a "*" in the
        ' first position is left in place.
        If Strings.Left(RetStr, 1) = "@" Then
            RetStr = Strings.Right(RetStr, Len(RetStr) - 1)
        End If
        RetLng = InStr(RetStr, "*")
        If RetLng > 1 Then
            RetStr = Strings.Left(RetStr, RetLng - 1)
        End If
        ' A reply of "0" shows the no-data label, hides the other two status labels and skips the
        ' remaining queries; if this query fails, the no-data label keeps its previous state.
        lblErrNoData.Visible = (RetStr = "0")
        If RetStr = "0" Then
            lblErrNotSettled.Visible = False
            lblErrTimeout.Visible = False
            GoTo TheEnd
        End If

DoRtnType:
        RetCount = 0
RtnType:
        RetStr = ""
        ReqResult = pubCompass.PutNmeaText("@F23.3?", RetStr)
        frmLog.comGetLog(True)
        If ReqResult = eReqStatus.TUNE_SUCCESS Then
            GoTo RetType
        End If
        If pubUsingWireless And (Not pubCompass.FreeWaveCarrierGood) Then
            mainReportError("Error:" & vbTab & "Wireless Carrier Lost", "", REPORT_ERROR)
            GoTo DoRtnAccelError
        End If
        If pubUsingWireless And (Not pubCompass.FreeWaveClearToSend) Then
            mainReportError("Error:" & vbTab & "Not Clear to Send", "", REPORT_ERROR)
            GoTo DoRtnAccelError
        End If
        If RetCount >= pubMaxRetries Then
            GoTo DoRtnAccelError
        End If
        RetCount = RetCount + 1
        frmLog.LogIt(Format(DateTime.Now, "HH:mm:ss.fff") & " Retrying to send sentence")
        GoTo RtnType
RetType:
        If Strings.Left(RetStr, 1) = "@" Then
            RetStr = Strings.Right(RetStr, Len(RetStr) - 1)
        End If
        RetLng = InStr(RetStr, "*")
        If RetLng > 1 Then
            RetStr = Strings.Left(RetStr, RetLng - 1)
        End If
        ' The not-settled label shows only when the second reply, after the same stripping, is
        ' exactly "0".
        lblErrNotSettled.Visible = (RetStr = "0")

DoRtnAccelError:
        RetCount = 0
RtnAccelError:
        RetStr = ""
        ReqResult = pubCompass.PutNmeaText("@F23.4?", RetStr)
        frmLog.comGetLog(True)
        If ReqResult = eReqStatus.TUNE_SUCCESS Then
            GoTo RtnAccelError2
        End If
        If pubUsingWireless And (Not pubCompass.FreeWaveCarrierGood) Then
            mainReportError("Error:" & vbTab & "Wireless Carrier Lost", "", REPORT_ERROR)
            GoTo TheEnd
        End If
        If pubUsingWireless And (Not pubCompass.FreeWaveClearToSend) Then
            mainReportError("Error:" & vbTab & "Not Clear to Send", "", REPORT_ERROR)
            GoTo TheEnd
        End If
        If RetCount >= pubMaxRetries Then
            GoTo TheEnd
        End If
        RetCount = RetCount + 1
        frmLog.LogIt(Format(DateTime.Now, "HH:mm:ss.fff") & " Retrying to send sentence")
        GoTo RtnAccelError
RtnAccelError2:
        If Strings.Left(RetStr, 1) = "@" Then
            RetStr = Strings.Right(RetStr, Len(RetStr) - 1)
        End If
        RetLng = InStr(RetStr, "*")
        If RetLng > 1 Then
            RetStr = Strings.Left(RetStr, RetLng - 1)
        End If
        ' The timeout label shows only when the third reply is exactly "1".
        lblErrTimeout.Visible = (RetStr = "1")
TheEnd:
    End Sub

    Private Sub txtInitialAccelBiasErrX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInitialAccelBiasErrX.Click
        If pubSkipClick Then Exit Sub

        Focus()
        txtInitialAccelBiasErrX.SelectAll()
    End Sub

    Private Sub txtInitialAccelBiasErrX_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtInitialAccelBiasErrX.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = Keys.Return Then 'Enter
            e.Handled = True
            txtInitialAccelBiasErrX_LostFocus(sender, e)
            btnApply.PerformClick()
            SendKeys.Send("{TAB}")
        ElseIf KeyAscii = Keys.Escape Then 'Escape
            e.Handled = True
            txtInitialAccelBiasErrX.Text = txtInitialAccelBiasErrX.Tag
            If txtInitialAccelBiasErrX.ForeColor <> Color.Black Then
                txtInitialAccelBiasErrX.ForeColor = Color.Black
            End If
            btnApply.Enabled = DirtyForm()
        End If
    End Sub

    Private Sub txtInitialAccelBiasErrX_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInitialAccelBiasErrX.LostFocus
        ToggleEntry(txtInitialAccelBiasErrX, btnApply)
        pubSkipClick = True
        ' Bias entries are rounded to whole numbers with grouping off, e.g. "12.6" becomes "13",
        ' matching the Tag format set by the load tick.
        txtInitialAccelBiasErrX.Text = FormatNumber(Math.Round(utilCSng(txtInitialAccelBiasErrX.Text)), 0, TriState.UseDefault, TriState.UseDefault, TriState.False)
        pubSkipClick = False
    End Sub

    Private Sub txtInitialAccelBiasErrX_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInitialAccelBiasErrX.TextChanged
        If pubSkipClick Then Exit Sub

        ToggleEntry(txtInitialAccelBiasErrX, btnApply)
    End Sub

    Private Sub txtInitialAccelBiasErrY_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInitialAccelBiasErrY.Click
        If pubSkipClick Then Exit Sub

        Focus()
        txtInitialAccelBiasErrY.SelectAll()
    End Sub

    Private Sub txtInitialAccelBiasErrY_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtInitialAccelBiasErrY.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = Keys.Return Then 'Enter
            e.Handled = True
            txtInitialAccelBiasErrY_LostFocus(sender, e)
            btnApply.PerformClick()
            SendKeys.Send("{TAB}")
        ElseIf KeyAscii = Keys.Escape Then 'Escape
            e.Handled = True
            txtInitialAccelBiasErrY.Text = txtInitialAccelBiasErrY.Tag
            If txtInitialAccelBiasErrY.ForeColor <> Color.Black Then
                txtInitialAccelBiasErrY.ForeColor = Color.Black
            End If
            btnApply.Enabled = DirtyForm()
        End If
    End Sub

    Private Sub txtInitialAccelBiasErrY_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInitialAccelBiasErrY.LostFocus
        ToggleEntry(txtInitialAccelBiasErrY, btnApply)
        pubSkipClick = True
        ' Same whole-number format as bias X, with the skip flag keeping the reformat from
        ' re-running ToggleEntry.
        txtInitialAccelBiasErrY.Text = FormatNumber(Math.Round(utilCSng(txtInitialAccelBiasErrY.Text)), 0, TriState.UseDefault, TriState.UseDefault, TriState.False)
        pubSkipClick = False
    End Sub

    Private Sub txtInitialAccelBiasErrY_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInitialAccelBiasErrY.TextChanged
        If pubSkipClick Then Exit Sub

        ToggleEntry(txtInitialAccelBiasErrY, btnApply)
    End Sub

End Class
