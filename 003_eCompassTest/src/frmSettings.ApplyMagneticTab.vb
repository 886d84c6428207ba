' Sends every edited setting on the magnetic tab to the connected compass in a fixed order:
' hard-iron offsets, soft-iron gains, the calibration mode, the soft-iron switches, the gain pot,
' the reference, the time constants and the alarm limit. Each control's Tag holds the last value
' applied. A control counts as edited only when its Text or Checked state differs from that Tag.
' Numeric boxes are written through ValidateTextBox with a range and a parameter ID, and the other
' settings through comWriteParam. Each attempt is logged through pubSettingsLog.LogIt with the old
' value, the new value and the unit serial. A success moves the new value into Tag, while a
' failure puts the control back to its Tag.
Option Strict Off
Option Explicit On

Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

#Region " Provide access to Settings via MDI menu "
    ''<summary>
    '' This routine implements the apply function from the mdiMain Frame menu bar
    ''</summary>
    Public Sub ApplyMagneticTab()
        Dim lngTrack, lngResponse As Integer
        Dim strFrom As String
        Dim strTo As String
        Dim blnIsFirst As Boolean
        Dim lngNewValue As Long
        Dim blnProceed As Boolean
        Dim bOnBoard As Boolean
        Dim bExternal As Boolean
        Dim blnMsgSent As Boolean
        Dim intMsgIDX As Integer
        Dim strDateApplied As String

        mdiMain.SetMessage(False, "")
        Me.Focus()

        ' blnProceed starts True and the first changed field clears it, so that field alone passes
        ' blnIsFirst = True to LogIt. For example, if only txtY and txtZGain were edited, the Y
        ' entry is logged with True and the Z Gain entry with False.
        blnProceed = True

        ' With Option Strict Off, this compares the string Text against the Object Tag late-bound.
        ' An unchanged box is skipped entirely: nothing is written, logged or recoloured.
        If txtX.Text <> txtX.Tag Then
            If blnProceed Then
                strDateApplied = Now()
                blnProceed = False
                blnIsFirst = True
            Else
                strDateApplied = ""
                blnIsFirst = False
            End If

            ' The from and to values are captured before the write, so the log records the text as
            ' the user left it rather than anything set afterwards.
            strFrom = txtX.Tag
            strTo = txtX.Text

            ' Offsets are limited to -10000..10000. A result of -1 is the only one treated as
            ' success; any other result is logged as FAILED and the box is reverted.
            pubLongRes = ValidateTextBox(txtX, "X", -10000, 10000, Compass.eTNT_ID.ID_wMagXoffset, "Error writing Mag X Offset", 0)
            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("X", strFrom, strTo, Now(), "", pubUnits.SerialNum, blnIsFirst)
                ' Tag moves forward only after a confirmed write, so the next apply compares
                ' against the value now in the unit.
                txtX.Tag = txtX.Text
            Else
                pubSettingsLog.LogIt("X", strFrom, strTo, Now(), "FAILED", pubUnits.SerialNum, blnIsFirst)
                ' Reverting Text to Tag makes the box equal its Tag again, so a failed field is
                ' not retried on the next apply unless the user edits it again.
                txtX.Text = txtX.Tag
            End If

            txtX.ForeColor = Drawing.Color.Black
            ' A result of 15 abandons the remaining fields and goes straight to the exit label.
            ' Any other failure lets the pass continue with the next field.
            If pubLongRes = 15 Then GoTo LeaveApplyMagnetic
        End If
        If txtY.Text <> txtY.Tag Then
            If blnProceed Then
                strDateApplied = Now()
                blnProceed = False
                blnIsFirst = True
            Else
                strDateApplied = ""
                blnIsFirst = False
            End If

            strFrom = txtY.Tag
            strTo = txtY.Text

            pubLongRes = ValidateTextBox(txtY, "Y", -10000, 10000, Compass.eTNT_ID.ID_wMagYoffset, "Error writing Mag Y Offset", 0)
            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("Y", strFrom, strTo, Now(), "", pubUnits.SerialNum, blnIsFirst)
                txtY.Tag = txtY.Text
            Else
                pubSettingsLog.LogIt("Y", strFrom, strTo, Now(), "FAILED", pubUnits.SerialNum, blnIsFirst)
                txtY.Text = txtY.Tag
            End If

            txtY.ForeColor = Drawing.Color.Black
            If pubLongRes = 15 Then GoTo LeaveApplyMagnetic
        End If
        If txtZr.Text <> txtZr.Tag Then

            If blnProceed Then
                strDateApplied = Now()
                blnProceed = False
                blnIsFirst = True
            Else
                strDateApplied = ""
                blnIsFirst = False
            End If

            strFrom = txtZr.Tag
            strTo = txtZr.Text

            pubLongRes = ValidateTextBox(txtZr, "Zr", -10000, 10000, Compass.eTNT_ID.ID_wMagZoffset2, "Error writing Mag Zr Offset", 0)
            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("Zr", strFrom, strTo, Now(), "", pubUnits.SerialNum, blnIsFirst)
                txtZr.Tag = txtZr.Text
            Else
                pubSettingsLog.LogIt("Zr", strFrom, strTo, Now(), "FAILED", pubUnits.SerialNum, blnIsFirst)
                txtZr.Text = txtZr.Tag
            End If

            txtZr.ForeColor = Drawing.Color.Black
            If pubLongRes = 15 Then GoTo LeaveApplyMagnetic
        End If
        If txtXGain.Text <> txtXGain.Tag Then

            If blnProceed Then
                strDateApplied = Now()
                blnProceed = False
                blnIsFirst = True
            Else
                strDateApplied = ""
                blnIsFirst = False
            End If

            ' Gain log values are rounded to four decimals and formatted without digit grouping
            ' (TriState.False). For example, "1.23456" logs as "1.2346", and 12345.6 logs as
            ' "12345.6000" rather than "12,345.6000".
            strFrom = FormatNumber(System.Math.Round(utilCSng(txtXGain.Tag), 4), 4, , , TriState.False)
            strTo = FormatNumber(System.Math.Round(utilCSng(txtXGain.Text), 4), 4, , , TriState.False)

            ' Gains use the wider -32768..32768 range and pass 3 as the last argument, where the
            ' offsets pass 0. That argument is only forwarded to ValidateTextBox.
            pubLongRes = ValidateTextBox(txtXGain, "X", -32768, 32768, Compass.eTNT_ID.ID_wUsrXgain, "Error writing X Gain", 3)

            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("X", strFrom, strTo, Now(), "", pubUnits.SerialNum, blnIsFirst)
                txtXGain.Tag = txtXGain.Text
            Else
                pubSettingsLog.LogIt("X", strFrom, strTo, Now(), "FAILED", pubUnits.SerialNum, blnIsFirst)
                ' On failure the box shows the last applied gain, rounded and formatted the same
                ' way as the logged from value.
                txtXGain.Text = FormatNumber(System.Math.Round(utilCSng(txtXGain.Tag), 4), 4, , , TriState.False)
            End If

            txtXGain.ForeColor = Drawing.Color.Black

            If pubLongRes = 15 Then GoTo LeaveApplyMagnetic
        End If
        ' The cross-axis gains below repeat the X Gain pattern, each with its own parameter ID and
        ' log name.
        If txtXyGain.Text <> txtXyGain.Tag Then

            If blnProceed Then
                strDateApplied = Now()
                blnProceed = False
                blnIsFirst = True
            Else
                strDateApplied = ""
                blnIsFirst = False
            End If

            strFrom = FormatNumber(System.Math.Round(utilCSng(txtXyGain.Tag), 4), 4, , , TriState.False)
            strTo = FormatNumber(System.Math.Round(utilCSng(txtXyGain.Text), 4), 4, , , TriState.False)

            pubLongRes = ValidateTextBox(txtXyGain, "Xy", -32768, 32768, Compass.eTNT_ID.ID_wUsrXYgain, "Error writing Xy Gain", 3)
            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("Xy", strFrom, strTo, Now(), "", pubUnits.SerialNum, blnIsFirst)
                txtXyGain.Tag = txtXyGain.Text
            Else
                pubSettingsLog.LogIt("Xy", strFrom, strTo, Now(), "FAILED", pubUnits.SerialNum, blnIsFirst)
                txtXyGain.Text = FormatNumber(System.Math.Round(utilCSng(txtXyGain.Tag), 4), 4, , , TriState.False)
            End If


            txtXyGain.ForeColor = Drawing.Color.Black

            If pubLongRes = 15 Then GoTo LeaveApplyMagnetic
        End If
        If txtXzGain.Text <> txtXzGain.Tag Then

            If blnProceed Then
                strDateApplied = Now()
                blnProceed = False
                blnIsFirst = True
            Else
                strDateApplied = ""
                blnIsFirst = False
            End If

            strFrom = FormatNumber(System.Math.Round(utilCSng(txtXzGain.Tag), 4), 4, , , TriState.False)
            strTo = FormatNumber(System.Math.Round(utilCSng(txtXzGain.Text), 4), 4, , , TriState.False)

            pubLongRes = ValidateTextBox(txtXzGain, "Xz", -32768, 32768, Compass.eTNT_ID.ID_wUsrXZgain, "Error writing Xz Gain", 3)
            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("Xz", strFrom, strTo, Now(), "", pubUnits.SerialNum, blnIsFirst)
                txtXzGain.Tag = txtXzGain.Text
            Else
                pubSettingsLog.LogIt("Xz", strFrom, strTo, Now(), "FAILED", pubUnits.SerialNum, blnIsFirst)
                txtXzGain.Text = txtXzGain.Tag
            End If

            txtXzGain.ForeColor = Drawing.Color.Black

            If pubLongRes = 15 Then GoTo LeaveApplyMagnetic
        End If
        If txtYGain.Text <> txtYGain.Tag Then

            If blnProceed Then
                strDateApplied = Now()
                blnProceed = False
                blnIsFirst = True
            Else
                strDateApplied = ""
                blnIsFirst = False
            End If

            strFrom = FormatNumber(System.Math.Round(utilCSng(txtYGain.Tag), 4), 4, , , TriState.False)
            strTo = FormatNumber(System.Math.Round(utilCSng(txtYGain.Text), 4), 4, , , TriState.False)

            pubLongRes = ValidateTextBox(txtYGain, "Y", -32768, 32768, Compass.eTNT_ID.ID_wUsrYgain, "Error writing Y Gain", 3)
            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("Y", strFrom, strTo, Now(), "", pubUnits.SerialNum, blnIsFirst)
                txtYGain.Tag = txtYGain.Text
            Else
                pubSettingsLog.LogIt("Y", strFrom, strTo, Now(), "FAILED", pubUnits.SerialNum, blnIsFirst)
                txtYGain.Text = FormatNumber(System.Math.Round(utilCSng(txtYGain.Tag), 4), 4, , , TriState.False)
            End If

            txtYGain.ForeColor = Drawing.Color.Black

            If pubLongRes = 15 Then GoTo LeaveApplyMagnetic
        End If
        If txtYxGain.Text <> txtYxGain.Tag Then

            If blnProceed Then
                strDateApplied = Now()
                blnProceed = False
                blnIsFirst = True
            Else
                strDateApplied = ""
                blnIsFirst = False
            End If

            strFrom = FormatNumber(System.Math.Round(utilCSng(txtYxGain.Tag), 4), 4, , , TriState.False)
            strTo = FormatNumber(System.Math.Round(utilCSng(txtYxGain.Text), 4), 4, , , TriState.False)

            pubLongRes = ValidateTextBox(txtYxGain, "Yx", -32768, 32768, Compass.eTNT_ID.ID_wUsrYXgain, "Error writing Yx Gain", 3)
            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("Yx", strFrom, strTo, Now(), "", pubUnits.SerialNum, blnIsFirst)
                txtYxGain.Tag = txtYxGain.Text
            Else
                pubSettingsLog.LogIt("Yx", strFrom, strTo, Now(), "FAILED", pubUnits.SerialNum, blnIsFirst)
                txtYxGain.Text = FormatNumber(System.Math.Round(utilCSng(txtYxGain.Tag), 4), 4, , , TriState.False)
            End If


            txtYxGain.ForeColor = Drawing.Color.Black

            If pubLongRes = 15 Then GoTo LeaveApplyMagnetic
        End If
        If txtYzGain.Text <> txtYzGain.Tag Then

            If blnProceed Then
                strDateApplied = Now()
                blnProceed = False
                blnIsFirst = True
            Else
                strDateApplied = ""
                blnIsFirst = False
            End If

            strFrom = FormatNumber(System.Math.Round(utilCSng(txtYzGain.Tag), 4), 4, , , TriState.False)
            strTo = FormatNumber(System.Math.Round(utilCSng(txtYzGain.Text), 4), 4, , , TriState.False)

            pubLongRes = ValidateTextBox(txtYzGain, "Yz", -32768, 32768, Compass.eTNT_ID.ID_wUsrYZgain, "Error writing Yz Gain", 3)
            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("Yz", strFrom, strTo, Now(), "", pubUnits.SerialNum, blnIsFirst)
                txtYzGain.Tag = txtYzGain.Text
            Else
                pubSettingsLog.LogIt("Yz", strFrom, strTo, Now(), "FAILED", pubUnits.SerialNum, blnIsFirst)
                txtYzGain.Text = FormatNumber(System.Math.Round(utilCSng(txtYzGain.Tag), 4), 4, , , TriState.False)
            End If

            txtYzGain.ForeColor = Drawing.Color.Black

            If pubLongRes = 15 Then GoTo LeaveApplyMagnetic
        End If
        If txtZGain.Text <> txtZGain.Tag Then

            If blnProceed Then
                strDateApplied = Now()
                blnProceed = False
                blnIsFirst = True
            Else
                strDateApplied = ""
                blnIsFirst = False
            End If

            strFrom = FormatNumber(System.Math.Round(utilCSng(txtZGain.Tag), 4), 4, , , TriState.False)
            strTo = FormatNumber(System.Math.Round(utilCSng(txtZGain.Text), 4), 4, , , TriState.False)

            pubLongRes = ValidateTextBox(txtZGain, "Z", -32768, 32768, Compass.eTNT_ID.ID_wUsrZgain, "Error writing Z Gain", 3)
            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("Z", strFrom, strTo, Now(), "", pubUnits.SerialNum, blnIsFirst)
                txtZGain.Tag = txtZGain.Text
            Else
                pubSettingsLog.LogIt("Z", strFrom, strTo, Now(), "FAILED", pubUnits.SerialNum, blnIsFirst)
                txtZGain.Text = FormatNumber(System.Math.Round(utilCSng(txtZGain.Tag), 4), 4, , , TriState.False)
            End If

            txtZGain.ForeColor = Drawing.Color.Black

            If pubLongRes = 15 Then GoTo LeaveApplyMagnetic

        End If
        If txtZxGain.Text <> txtZxGain.Tag Then

            If blnProceed Then
                strDateApplied = Now()
                blnProceed = False
                blnIsFirst = True
            Else
                strDateApplied = ""
                blnIsFirst = False
            End If

            strFrom = FormatNumber(System.Math.Round(utilCSng(txtZxGain.Tag), 4), 4, , , TriState.False)
            strTo = FormatNumber(System.Math.Round(utilCSng(txtZxGain.Text), 4), 4, , , TriState.False)

            pubLongRes = ValidateTextBox(txtZxGain, "Zx", -32768, 32768, Compass.eTNT_ID.ID_wUsrZXgain, "Error writing Zx Gain", 3)
            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("Zx", strFrom, strTo, Now(), "", pubUnits.SerialNum, blnIsFirst)
                txtZxGain.Tag = txtZxGain.Text
            Else
                pubSettingsLog.LogIt("Zx", strFrom, strTo, Now(), "FAILED", pubUnits.SerialNum, blnIsFirst)
                txtZxGain.Text = FormatNumber(System.Math.Round(utilCSng(txtZxGain.Tag), 4), 4, , , TriState.False)
            End If

            txtZxGain.ForeColor = Drawing.Color.Black

            If pubLongRes = 15 Then GoTo LeaveApplyMagnetic

        End If
        If txtZyGain.Text <> txtZyGain.Tag Then
            If blnProceed Then
                strDateApplied = Now()
                blnProceed = False
                blnIsFirst = True
            Else
                strDateApplied = ""
                blnIsFirst = False
            End If

            strFrom = FormatNumber(System.Math.Round(utilCSng(txtZyGain.Tag), 4), 4, , , TriState.False)
            strTo = FormatNumber(System.Math.Round(utilCSng(txtZyGain.Text), 4), 4, , , TriState.False)

            pubLongRes = ValidateTextBox(txtZyGain, "Zy", -32768, 32768, Compass.eTNT_ID.ID_wUsrZYgain, "Error writing Zy Gain", 3)
            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("Zy", strFrom, strTo, Now(), "", pubUnits.SerialNum, blnIsFirst)
                txtZyGain.Tag = txtZyGain.Text
            Else
                pubSettingsLog.LogIt("Zy", strFrom, strTo, Now(), "FAILED", pubUnits.SerialNum, blnIsFirst)
                txtZyGain.Text = FormatNumber(System.Math.Round(utilCSng(txtZyGain.Tag), 4), 4, , , TriState.False)
            End If

            txtZyGain.ForeColor = Drawing.Color.Black

            If pubLongRes = 15 Then GoTo LeaveApplyMagnetic
        End If

        ' The calibration mode is considered only when the unit revision is above 560 and the unit
        ' is a gyro or AV type. For any other unit this block is skipped, so nothing is written or
        ' logged whatever the options show.
        If (pubUnits.Rev > 560) And (pubUnits.IsGyro Or pubUnits.IsAV) Then
            ' The option Tags hold "True" or "False" from an earlier Checked assignment, or are
            ' blank before any apply. A blank Tag is treated as False, and any other value is
            ' converted to Boolean implicitly under Option Strict Off.
            If Trim(optCalOnboard.Tag) = "" Then
                bOnBoard = False
            Else
                bOnBoard = optCalOnboard.Tag
            End If
            If Trim(optCalExternal.Tag) = "" Then
                bExternal = False
            Else
                bExternal = optCalExternal.Tag
            End If

            lngTrack = (Trim(optCalOnboard.Tag) = "") And (Trim(optCalExternal.Tag) = "")

            ' A change counts only when a checked option differs from its stored state. For
            ' example, with stored onboard True and external False, selecting external gives
            ' Checked True against stored False, so the mode is written. If both Tags are blank
            ' and neither option is checked, nothing happens.
            If (((optCalOnboard.Checked) And (Not (optCalOnboard.Checked = bOnBoard))) Or
                ((optCalExternal.Checked) And (Not (optCalExternal.Checked = bExternal)))) Then

                If blnProceed Then
                    strDateApplied = Now()
                    blnProceed = False
                    blnIsFirst = True
                Else
                    strDateApplied = ""
                    blnIsFirst = False
                End If


                ' The from text is taken from the stored state. "On" wins if both stored flags
                ' read True, and the text is empty when neither was ever applied.
                If bOnBoard Then
                    strFrom = "On"
                ElseIf bExternal Then
                    strFrom = "Off"
                Else
                    strFrom = ""
                End If

                ' Selecting external writes 0 and logs "Off". Any other state, including onboard
                ' selected, writes 1 and logs "On".
                If (optCalExternal.Checked) Then
                    lngNewValue = 0
                    strTo = "Off"
                Else
                    lngNewValue = 1
                    strTo = "On"
                End If
                If comWriteParam(Compass.eTNT_ID.ID_fOnBoardMagCal, "Error enabling OnBoard calibration", lngNewValue) Then ' writes to TNT_COMP_MODE rather than page 155 element 34 to be compatible with newer firmware - see TNT_COMP_EX_EN for more details
                    pubSettingsLog.LogIt("Onboard calibration", strFrom, strTo, Now(), "", pubUnits.SerialNum, blnIsFirst)
                    ' Storing Checked into the Tags leaves Boolean values, which the blank tests
                    ' and conversions above read on the next apply.
                    optCalOnboard.Tag = optCalOnboard.Checked
                    optCalExternal.Tag = optCalExternal.Checked

                    ' pubUnits.OnboardCalibration is updated before mainEnableDisableForUnit is
                    ' called, so that refresh runs after the unit record already holds the new
                    ' mode.
                    pubUnits.OnboardCalibration = optCalOnboard.Checked
                    mainEnableDisableForUnit()
                Else
                    pubSettingsLog.LogIt("Onboard calibration", strFrom, strTo, Now(), "FAILED", pubUnits.SerialNum, blnIsFirst)
                    ' pubSkipClick is raised only while the options are set back from their Tags
                    ' by code, and it is lowered again right after on this path.
                    pubSkipClick = True
                    ' An option whose Tag is blank is cleared rather than converted, because a
                    ' blank Tag has no stored state to restore.
                    If optCalOnboard.Tag <> "" Then
                        optCalOnboard.Checked = optCalOnboard.Tag
                    Else
                        optCalOnboard.Checked = False
                    End If

                    If optCalExternal.Tag <> "" Then
                        optCalExternal.Checked = optCalExternal.Tag
                    Else
                        optCalExternal.Checked = False
                    End If
                    pubSkipClick = False
                End If

                ' Both options return to Navy whether the write succeeded or failed.
                optCalOnboard.ForeColor = Drawing.Color.Navy
                optCalExternal.ForeColor = Drawing.Color.Navy

                If lngNewValue = 15 Then GoTo LeaveApplyMagnetic

            End If
        End If

        ' The checkbox is compared with the state stored in its Tag at the last successful apply.
        ' Checked maps to 1 and unchecked to 0 for the write.
        If Val(chkDoSoftIron.Checked) <> Val(chkDoSoftIron.Tag) Then
            If chkDoSoftIron.Checked Then
                lngNewValue = 1
            Else
                lngNewValue = 0
            End If

            If blnProceed Then
                strDateApplied = Now()
                blnProceed = False
                blnIsFirst = True
            Else
                strDateApplied = ""
                blnIsFirst = False
            End If


            ' strTo receives the Boolean Checked value, which the implicit conversion under Option
            ' Strict Off turns into "True" or "False" text for the log.
            strFrom = chkDoSoftIron.Tag
            strTo = chkDoSoftIron.Checked

            ' The same -1 success test used for ValidateTextBox applies here. In VB, a Boolean
            ' True stored into a numeric variable becomes -1.
            pubLongRes = comWriteParam(Compass.eTNT_ID.ID_fDoSoftIron, "Error writing Do Soft Iron", lngNewValue) 'to make the setting available in the chip file.

            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("Use Soft Iron Gains", strFrom, strTo, Now(), "", pubUnits.SerialNum, blnIsFirst)
                chkDoSoftIron.Tag = chkDoSoftIron.Checked
            Else
                ' pubSkipClick is raised only around the code that sets the checkbox back, and it
                ' is cleared before the colour reset.
                pubSkipClick = True
                pubSettingsLog.LogIt("Use Soft Iron Gains", strFrom, strTo, Now(), "FAILED", pubUnits.SerialNum, blnIsFirst)
                ' A blank Tag means the switch was never applied, so the checkbox falls back to
                ' unchecked.
                If chkDoSoftIron.Tag <> "" Then
                    chkDoSoftIron.Checked = chkDoSoftIron.Tag
                Else
                    chkDoSoftIron.Checked = False
                End If
                pubSkipClick = False
            End If

            chkDoSoftIron.ForeColor = Drawing.Color.Navy

            If pubLongRes = 15 Then GoTo LeaveApplyMagnetic
        End If

        ' The 3D soft-iron switch follows the same compare, write, log and restore steps as the
        ' soft-iron switch above, with its own parameter ID.
        If Val(chk3DSoftIron.Checked) <> Val(chk3DSoftIron.Tag) Then
            If chk3DSoftIron.Checked Then
                lngNewValue = 1
            Else
                lngNewValue = 0
            End If

            If blnProceed Then
                strDateApplied = Now()
                blnProceed = False
                blnIsFirst = True
            Else
                strDateApplied = ""
                blnIsFirst = False
            End If


            strFrom = chk3DSoftIron.Tag
            strTo = chk3DSoftIron.Checked

            ' The result is stored in pubLongRes and tested against -1, as for the other
            ' comWriteParam writes.
            pubLongRes = comWriteParam(Compass.eTNT_ID.ID_fApplySoftIronToCCD, "Error writing 3D Soft Iron", lngNewValue)
            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("3D Soft Iron", strFrom, strTo, Now(), "", pubUnits.SerialNum, blnIsFirst)
                chk3DSoftIron.Tag = chk3DSoftIron.Checked
            Else
                pubSkipClick = True
                pubSettingsLog.LogIt("3D Soft Iron", strFrom, strTo, Now(), "FAILED", pubUnits.SerialNum, blnIsFirst)
                If chk3DSoftIron.Tag <> "" Then
                    chk3DSoftIron.Checked = chk3DSoftIron.Tag
                Else
                    chk3DSoftIron.Checked = False
                End If
                pubSkipClick = False
            End If

            chk3DSoftIron.ForeColor = Drawing.Color.Navy

            If lngNewValue = 15 Then GoTo LeaveApplyMagnetic
        End If

        ' Change detection and logging use the visible gain label, but the value written comes
        ' from the hidden label.
        If lblGain.Text <> lblGain.Tag Then
            If blnProceed Then
                strDateApplied = Now()
                blnProceed = False
                blnIsFirst = True
            Else
                strDateApplied = ""
                blnIsFirst = False
            End If

            strFrom = lblGain.Tag
            strTo = lblGain.Text
            ' lblGainHidden.Text must hold an integer string for CLng. The visible label supplies
            ' only the from and to text for the log.
            lngNewValue = CLng(lblGainHidden.Text)

            pubLongRes = comWriteParam(Compass.eTNT_ID.ID_cMagGainPot, "Error writing Mag Gain", lngNewValue)
            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("Gain", strFrom, strTo, Now(), "", pubUnits.SerialNum, blnIsFirst)
                lblGain.Tag = lblGain.Text
                ' On success both labels' Tags move forward together. On failure only the visible
                ' label is reverted, and lblGainHidden keeps its unapplied text.
                lblGainHidden.Tag = lblGainHidden.Text
            Else
                pubSettingsLog.LogIt("Gain", strFrom, strTo, Now(), "FAILED", pubUnits.SerialNum, blnIsFirst)
                lblGain.Text = lblGain.Tag
            End If

            lblGain.ForeColor = Drawing.Color.Black

            If pubLongRes = 15 Then GoTo LeaveApplyMagnetic
        End If

        ' The reference value is limited to -16383..16383 and passes 0 as the last argument.
        If txtVRef.Text <> txtVRef.Tag Then
            If blnProceed Then
                strDateApplied = Now()
                blnProceed = False
                blnIsFirst = True
            Else
                strDateApplied = ""
                blnIsFirst = False
            End If

            strFrom = txtVRef.Tag
            strTo = txtVRef.Text

            'VRef tnt changed from 31 to 62 - this is backwards incompatible to older firmware but old firmware is so old it's not worth keeping a work-around
            pubLongRes = ValidateTextBox(txtVRef, "Vref", -16383, 16383, Compass.eTNT_ID.ID_wMagZreference, "Error writing V Reference", 0)

            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("Vref", strFrom, strTo, Now(), "", pubUnits.SerialNum, blnIsFirst)
                ' When the applied value equals NOVREF, the box switches to the "- - - "
                ' placeholder and the unit record stores NOVREF itself. The Tag then takes that
                ' placeholder, so later comparisons run against "- - - ".
                If CDbl(txtVRef.Text) = NOVREF Then
                    txtVRef.Text = "- - - "
                    pubUnits.VRef = NOVREF
                Else
                    ' Any other accepted value is copied into pubUnits.VRef from the box text
                    ' through an implicit conversion.
                    pubUnits.VRef = txtVRef.Text
                End If
                txtVRef.Tag = txtVRef.Text
            Else
                pubSettingsLog.LogIt("Vref", strFrom, strTo, Now(), "FAILED", pubUnits.SerialNum, blnIsFirst)
                ' A failed write leaves pubUnits.VRef unchanged, because it is assigned only in
                ' the success branch.
                txtVRef.Text = txtVRef.Tag
            End If

            txtVRef.ForeColor = Drawing.Color.Black

            If pubLongRes = 15 Then GoTo LeaveApplyMagnetic
        End If
        If txtMagTC.Text <> txtMagTC.Tag Then

            If blnProceed Then
                strDateApplied = Now()
                blnProceed = False
                blnIsFirst = True
            Else
                strDateApplied = ""
                blnIsFirst = False
            End If

            strFrom = txtMagTC.Tag
            strTo = txtMagTC.Text

            ' The time constants are limited to 0..255 and pass 2 as the last argument.
            pubLongRes = ValidateTextBox(txtMagTC, "Mag Time Constant", 0, 255, Compass.eTNT_ID.ID_cMagTC, "Error writing Magnetic Time Constant", 2)

            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("Mag Time Constant", strFrom, strTo, Now(), "", pubUnits.SerialNum, blnIsFirst)
                txtMagTC.Tag = txtMagTC.Text
            Else
                pubSettingsLog.LogIt("Mag Time Constant", strFrom, strTo, Now(), "FAILED", pubUnits.SerialNum, blnIsFirst)
                txtMagTC.Text = txtMagTC.Tag
            End If

            ' The trackbar is set after both success and revert, so it follows whatever the box
            ' ends up showing. It uses ten steps per unit: "1.5" gives a trackbar value of 15.
            trkMagTC.Value = CInt(utilCSng(txtMagTC.Text) * 10)
            txtMagTC.ForeColor = Drawing.Color.Black

            If pubLongRes = 15 Then GoTo LeaveApplyMagnetic
        End If
        If txtAlarmTC.Text <> txtAlarmTC.Tag Then

            If blnProceed Then
                strDateApplied = Now()
                blnProceed = False
                blnIsFirst = True
            Else
                strDateApplied = ""
                blnIsFirst = False
            End If

            strFrom = txtAlarmTC.Tag
            strTo = txtAlarmTC.Text

            ' The alarm time constant uses the same range and last argument as the magnetic time
            ' constant, with its own parameter ID.
            pubLongRes = ValidateTextBox(txtAlarmTC, "Alarm Time Constant", 0, 255, Compass.eTNT_ID.ID_cMagAlarmTC, "Error writing AlarmTC", 2)
            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("Alarm Time Constant", strFrom, strTo, Now(), "", pubUnits.SerialNum, blnIsFirst)
                txtAlarmTC.Tag = txtAlarmTC.Text
            Else
                pubSettingsLog.LogIt("Alarm Time Constant", strFrom, strTo, Now(), "FAILED", pubUnits.SerialNum, blnIsFirst)
                txtAlarmTC.Text = txtAlarmTC.Tag
            End If

            ' The same ×10 scaling keeps trkAlarmTC matched to the box, whether the write
            ' succeeded or the box was reverted.
            trkAlarmTC.Value = CInt(utilCSng(txtAlarmTC.Text) * 10)
            txtAlarmTC.ForeColor = Drawing.Color.Black

            If pubLongRes = 15 Then GoTo LeaveApplyMagnetic
        End If

        If txtAcquireTime.Text <> txtAcquireTime.Tag Then
            If blnProceed Then
                strDateApplied = Now()
                blnProceed = False
                blnIsFirst = True
            Else
                strDateApplied = ""
                blnIsFirst = False
            End If

            strFrom = txtAcquireTime.Tag
            strTo = txtAcquireTime.Text

            ' Fast compasses pass 6 as the last argument instead of 2. The 0..255 range is the
            ' same for both.
            If pubCompass.IsFastCompass Then
                pubLongRes = ValidateTextBox(txtAcquireTime, "Acquire Time", 0, 255, Compass.eTNT_ID.ID_cMagAlarmAcquire, "Error writing Acquire Time", 6)
            Else
                pubLongRes = ValidateTextBox(txtAcquireTime, "Acquire Time", 0, 255, Compass.eTNT_ID.ID_cMagAlarmAcquire, "Error writing Acquire Time", 2)
            End If

            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("Acquire Time", strFrom, strTo, Now(), "", pubUnits.SerialNum, blnIsFirst)
                txtAcquireTime.Tag = txtAcquireTime.Text
            Else
                pubSettingsLog.LogIt("Acquire Time", strFrom, strTo, Now(), "FAILED", pubUnits.SerialNum, blnIsFirst)
                txtAcquireTime.Text = txtAcquireTime.Tag
            End If

            ' The acquire-time trackbar is rescaled the same way, for example "2.5" gives 25.
            trkAcquireTime.Value = CInt(utilCSng(txtAcquireTime.Text) * 10)
            txtAcquireTime.ForeColor = Drawing.Color.Black

            If pubLongRes = 15 Then GoTo LeaveApplyMagnetic
        End If

        If txtAlarmLimit.Text <> txtAlarmLimit.Tag Then
            If blnProceed Then
                strDateApplied = Now()
                blnProceed = False
                blnIsFirst = True
            Else
                strDateApplied = ""
                blnIsFirst = False
            End If

            strFrom = txtAlarmLimit.Tag
            strTo = txtAlarmLimit.Text

            ' The alarm limit passes the current caption of lblAlarmLimit as the field name
            ' instead of a fixed string. It uses the 0..65535 range and 4 as the last argument.
            pubLongRes = ValidateTextBox(txtAlarmLimit, lblAlarmLimit.Text, 0, 65535, Compass.eTNT_ID.ID_wMagAlarmLim, "Error writing Alarm Limit", 4)

            If pubLongRes = -1 Then
                pubSettingsLog.LogIt("Alarm Limit", strFrom, strTo, Now(), "", pubUnits.SerialNum, blnIsFirst)
                txtAlarmLimit.Tag = txtAlarmLimit.Text
            Else
                pubSettingsLog.LogIt("Alarm Limit", strFrom, strTo, Now(), "FAILED", pubUnits.SerialNum, blnIsFirst)
                ' A failed limit write puts the box back to its Tag, so the field no longer counts
                ' as pending.
                txtAlarmLimit.Text = txtAlarmLimit.Tag
            End If

            txtAlarmLimit.ForeColor = Drawing.Color.Black

            If pubLongRes = 15 Then GoTo LeaveApplyMagnetic
        End If

' Every path ends here, whether all fields were processed or a result of 15 jumped out early.
LeaveApplyMagnetic:
        ' The Apply button's enabled state is taken from DirtyAll only after the pass has moved or
        ' restored each Tag it reached, including after an early exit.
        btnApply.Enabled = DirtyAll()

    End Sub
#End Region


End Class
