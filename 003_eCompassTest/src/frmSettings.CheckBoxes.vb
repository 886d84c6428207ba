' Tracks unapplied edits to the settings form's check boxes and angle-unit options by comparing
' each control's current state with the committed value stored as text in its Tag. A control that
' differs is drawn in blue (or its caption label is) and enables btnApply. Once it matches again
' the colour reverts, and DirtyAll decides whether Apply stays enabled. KeyPress handlers let
' Enter apply the settings and move focus on, and let Escape restore the Tag value, while the
' shared flag pubSkipClick makes every CheckedChanged handler here return early during code-driven
' resets. Option Strict Off is what lets a String be compared directly with the Object-typed Tag.
Option Strict Off
Option Explicit On

Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

#Region " checkbox changes "
''' <summary>
''' CStr(Checked) yields "True" or "False", so the Tag must hold one of those strings for an
''' unchanged box to compare equal; for example, with Tag "True", clearing the box gives "False"
''' &lt;&gt; "True" and turns it blue.
''' </summary>
Private Sub chkDoSoftIron_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDoSoftIron.CheckedChanged
    ' The message call and the focus change come before the pubSkipClick test, so they happen even
    ' for suppressed, code-driven changes.
    mdiMain.SetMessage(False, "")
    Me.Focus()

    ' While pubSkipClick is set, the colouring and the Apply state are left untouched, so code can
    ' reset several controls without each one re-evaluating midway.
    If pubSkipClick Then Exit Sub

    If CStr(chkDoSoftIron.Checked) <> chkDoSoftIron.Tag Then
        If chkDoSoftIron.ForeColor <> Color.Blue Then chkDoSoftIron.ForeColor = Color.Blue
        btnApply.Enabled = True
    Else
        If chkDoSoftIron.ForeColor <> Color.Navy Then chkDoSoftIron.ForeColor = Color.Navy
        ' The box matches its committed value again, but other controls may still be edited, so
        ' Apply is not simply disabled; DirtyAll decides.
        btnApply.Enabled = DirtyAll()
    End If
End Sub

''' <summary>
''' The RJ12 and J2 auto-data boxes share lblAutoData as their caption, so the label shows blue
''' while either box differs from its Tag.
''' </summary>
Private Sub chkAutoDataRJ12_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAutoDataRJ12.CheckedChanged
    mdiMain.SetMessage(False, "")
    Me.Focus()

    If pubSkipClick Then Exit Sub

    If CStr(chkAutoDataRJ12.Checked) <> chkAutoDataRJ12.Tag Then
        If lblAutoData.ForeColor <> Color.Blue Then lblAutoData.ForeColor = Color.Blue
        btnApply.Enabled = True
    Else
        ' The shared label returns to navy only if the J2 box also matches its Tag. For example,
        ' if J2 was edited and RJ12 is toggled back, the label stays blue.
        If (lblAutoData.ForeColor <> Color.Navy And CStr(chkAutoDataJ2.Checked) = chkAutoDataJ2.Tag) Then lblAutoData.ForeColor = Color.Navy
        btnApply.Enabled = DirtyAll()
    End If
    ' The gyro warning is recomputed on every unsuppressed change of either auto-data box,
    ' whichever branch ran.
    lblGyroWarning.Visible = propShowGyroWarning()
End Sub

''' <summary>
''' Mirror of the RJ12 handler, with the roles of the two boxes swapped.
''' </summary>
Private Sub chkAutoDataJ2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAutoDataJ2.CheckedChanged
    mdiMain.SetMessage(False, "")
    Me.Focus()

    If pubSkipClick Then Exit Sub

    If CStr(chkAutoDataJ2.Checked) <> chkAutoDataJ2.Tag Then
        If lblAutoData.ForeColor <> Color.Blue Then lblAutoData.ForeColor = Color.Blue
        btnApply.Enabled = True
    Else
        ' The label turns navy only when RJ12 is also back at its committed value.
        If (lblAutoData.ForeColor <> Color.Navy And CStr(chkAutoDataRJ12.Checked) = chkAutoDataRJ12.Tag) Then lblAutoData.ForeColor = Color.Navy
        btnApply.Enabled = DirtyAll()
    End If
    lblGyroWarning.Visible = propShowGyroWarning()
End Sub

''' <summary>
''' Colours lblRS485Multidrop rather than the box itself; otherwise it follows the same
''' compare-with-Tag rule as the other boxes.
''' </summary>
Private Sub chkRS485Multidrop_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRS485Multidrop.CheckedChanged
    mdiMain.SetMessage(False, "")
    Me.Focus()

    If pubSkipClick Then Exit Sub

    If CStr(chkRS485Multidrop.Checked) <> chkRS485Multidrop.Tag Then
        If lblRS485Multidrop.ForeColor <> Color.Blue Then lblRS485Multidrop.ForeColor = Color.Blue
        btnApply.Enabled = True
    Else
        If lblRS485Multidrop.ForeColor <> Color.Navy Then lblRS485Multidrop.ForeColor = Color.Navy
        btnApply.Enabled = DirtyAll()
    End If
End Sub
#End Region

#Region "XDR Checkboxes"
''' <summary>
''' The XDR handlers below are identical apart from the control: each colours its own box blue when
''' it differs from its Tag string and navy when it matches.
''' </summary>
Private Sub chkXDRPitch_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkXDRPitch.CheckedChanged
    mdiMain.SetMessage(False, "")
    Me.Focus()

    If pubSkipClick Then Exit Sub

    If CStr(chkXDRPitch.Checked) <> chkXDRPitch.Tag Then
        If chkXDRPitch.ForeColor <> Color.Blue Then chkXDRPitch.ForeColor = Color.Blue
        btnApply.Enabled = True
    Else
        If chkXDRPitch.ForeColor <> Color.Navy Then chkXDRPitch.ForeColor = Color.Navy
        btnApply.Enabled = DirtyAll()
    End If
End Sub

Private Sub chkXDRRoll_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkXDRRoll.CheckedChanged
    mdiMain.SetMessage(False, "")
    Me.Focus()

    If pubSkipClick Then Exit Sub

    If CStr(chkXDRRoll.Checked) <> chkXDRRoll.Tag Then
        If chkXDRRoll.ForeColor <> Color.Blue Then chkXDRRoll.ForeColor = Color.Blue
        btnApply.Enabled = True
    Else
        If chkXDRRoll.ForeColor <> Color.Navy Then chkXDRRoll.ForeColor = Color.Navy
        btnApply.Enabled = DirtyAll()
    End If
End Sub

Private Sub chkXDRMagX_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkXDRMagX.CheckedChanged
    mdiMain.SetMessage(False, "")
    Me.Focus()

    If pubSkipClick Then Exit Sub

    If CStr(chkXDRMagX.Checked) <> chkXDRMagX.Tag Then
        If chkXDRMagX.ForeColor <> Color.Blue Then chkXDRMagX.ForeColor = Color.Blue
        btnApply.Enabled = True
    Else
        If chkXDRMagX.ForeColor <> Color.Navy Then chkXDRMagX.ForeColor = Color.Navy
        btnApply.Enabled = DirtyAll()
    End If
End Sub

Private Sub chkXDRMagY_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkXDRMagY.CheckedChanged
    mdiMain.SetMessage(False, "")
    Me.Focus()

    If pubSkipClick Then Exit Sub

    If CStr(chkXDRMagY.Checked) <> chkXDRMagY.Tag Then
        If chkXDRMagY.ForeColor <> Color.Blue Then chkXDRMagY.ForeColor = Color.Blue
        btnApply.Enabled = True
    Else
        If chkXDRMagY.ForeColor <> Color.Navy Then chkXDRMagY.ForeColor = Color.Navy
        btnApply.Enabled = DirtyAll()
    End If
End Sub

''' <summary>
''' Last of the XDR group. Any added XDR box needs a handler of this same shape and a Tag
''' initialised to "True" or "False".
''' </summary>
Private Sub chkXDRMagZ_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkXDRMagZ.CheckedChanged
    mdiMain.SetMessage(False, "")
    Me.Focus()

    If pubSkipClick Then Exit Sub

    If CStr(chkXDRMagZ.Checked) <> chkXDRMagZ.Tag Then
        If chkXDRMagZ.ForeColor <> Color.Blue Then chkXDRMagZ.ForeColor = Color.Blue
        btnApply.Enabled = True
    Else
        If chkXDRMagZ.ForeColor <> Color.Navy Then chkXDRMagZ.ForeColor = Color.Navy
        btnApply.Enabled = DirtyAll()
    End If
End Sub
#End Region

#Region "Enter and Escape KeyPress for Checkboxes"
''' <summary>
''' Keys.Return is 13 and Keys.Escape is 27, the same codes Asc returns for the carriage-return and
''' escape characters a KeyPress delivers, so the Integer comparisons below match those keys.
''' </summary>
Private Sub chkEnableLED_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles chkEnableLED.KeyPress
    Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
    If KeyAscii = System.Windows.Forms.Keys.Return Then
        eventArgs.Handled = True
        ' PerformClick does nothing while the button is disabled, so pressing Enter with nothing
        ' edited only moves focus.
        btnApply.PerformClick()
        ' SendKeys queues a Tab, so focus moves on to the next control after applying, as if the
        ' user had tabbed.
        System.Windows.Forms.SendKeys.Send("{TAB}")
    ElseIf KeyAscii = System.Windows.Forms.Keys.Escape Then
        eventArgs.Handled = True
        ' CBool requires the Tag to hold text it accepts, such as "True" or "False". pubSkipClick
        ' is not set here, so any CheckedChanged handler for the box still runs.
        chkEnableLED.Checked = CBool(chkEnableLED.Tag)

        If chkEnableLED.ForeColor <> Color.Navy Then chkEnableLED.ForeColor = Color.Navy
        ' After the restore this control is clean, so the Apply state depends only on DirtyAll.
        btnApply.Enabled = DirtyAll()
    End If
End Sub

''' <summary>
''' Same Enter/Escape pattern as the LED box: Enter applies and tabs on, and Escape reverts to the
''' Tag value and colours the box navy.
''' </summary>
Private Sub chkSendHTMonWakeup_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles chkSendHTMonWakeup.KeyPress
    Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
    If KeyAscii = System.Windows.Forms.Keys.Return Then
        eventArgs.Handled = True
        btnApply.PerformClick()
        System.Windows.Forms.SendKeys.Send("{TAB}")
    ElseIf KeyAscii = System.Windows.Forms.Keys.Escape Then
        eventArgs.Handled = True
        chkSendHTMonWakeup.Checked = CBool(chkSendHTMonWakeup.Tag)

        If chkSendHTMonWakeup.ForeColor <> Color.Navy Then chkSendHTMonWakeup.ForeColor = Color.Navy
        btnApply.Enabled = DirtyAll()
    End If
End Sub

''' <summary>
''' Same Enter/Escape handling, for the rate-limiting box.
''' </summary>
Private Sub chkRateLimiting_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles chkRateLimiting.KeyPress
    Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
    If KeyAscii = System.Windows.Forms.Keys.Return Then
        eventArgs.Handled = True
        btnApply.PerformClick()
        System.Windows.Forms.SendKeys.Send("{TAB}")
    ElseIf KeyAscii = System.Windows.Forms.Keys.Escape Then
        eventArgs.Handled = True
        chkRateLimiting.Checked = CBool(chkRateLimiting.Tag)

        If chkRateLimiting.ForeColor <> Color.Navy Then chkRateLimiting.ForeColor = Color.Navy
        btnApply.Enabled = DirtyAll()
    End If
End Sub

Private Sub chkEnableGyros_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles chkEnableGyros.KeyPress
    Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
    If KeyAscii = System.Windows.Forms.Keys.Return Then
        eventArgs.Handled = True
        btnApply.PerformClick()
        System.Windows.Forms.SendKeys.Send("{TAB}")
    ElseIf KeyAscii = System.Windows.Forms.Keys.Escape Then
        eventArgs.Handled = True
        chkEnableGyros.Checked = CBool(chkEnableGyros.Tag)

        If chkEnableGyros.ForeColor <> Color.Navy Then chkEnableGyros.ForeColor = Color.Navy
        btnApply.Enabled = DirtyAll()
    End If
End Sub

''' <summary>
''' Same Enter/Escape handling, for chk3DSoftIron.
''' </summary>
Private Sub chk3DSoftIron_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles chk3DSoftIron.KeyPress
    Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
    If KeyAscii = System.Windows.Forms.Keys.Return Then
        eventArgs.Handled = True
        btnApply.PerformClick()
        System.Windows.Forms.SendKeys.Send("{TAB}")
    ElseIf KeyAscii = System.Windows.Forms.Keys.Escape Then
        eventArgs.Handled = True
        chk3DSoftIron.Checked = CBool(chk3DSoftIron.Tag)

        If chk3DSoftIron.ForeColor <> Color.Navy Then chk3DSoftIron.ForeColor = Color.Navy
        btnApply.Enabled = DirtyAll()
    End If
End Sub

''' <summary>
''' Setting Checked on Escape raises chkDoSoftIron_CheckedChanged above when the value actually
''' changes. That handler already recolours the box and recomputes Apply, so the two steps below
''' repeat the same result.
''' </summary>
Private Sub chkDoSoftIron_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles chkDoSoftIron.KeyPress
    Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
    If KeyAscii = System.Windows.Forms.Keys.Return Then
        eventArgs.Handled = True
        btnApply.PerformClick()
        System.Windows.Forms.SendKeys.Send("{TAB}")
    ElseIf KeyAscii = System.Windows.Forms.Keys.Escape Then
        eventArgs.Handled = True
        chkDoSoftIron.Checked = CBool(chkDoSoftIron.Tag)

        If chkDoSoftIron.ForeColor <> Color.Navy Then chkDoSoftIron.ForeColor = Color.Navy
        btnApply.Enabled = DirtyAll()
    End If
End Sub

''' <summary>
''' Escape on either auto-data box reverts both, because the shared label can only turn navy once
''' both boxes match their Tags.
''' </summary>
Private Sub chkAutoDataRJ12_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles chkAutoDataRJ12.KeyPress
    Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
    If KeyAscii = System.Windows.Forms.Keys.Return Then
        eventArgs.Handled = True
        btnApply.PerformClick()
        System.Windows.Forms.SendKeys.Send("{TAB}")
    ElseIf KeyAscii = System.Windows.Forms.Keys.Escape Then
        eventArgs.Handled = True
        chkAutoDataRJ12.Checked = CBool(chkAutoDataRJ12.Tag)
        chkAutoDataJ2.Checked = CBool(chkAutoDataJ2.Tag)

        ' After both restores the J2 test holds whenever its Tag round-trips through CBool and
        ' CStr. Each restore that changes a value also fires that box's CheckedChanged handler,
        ' which refreshes the gyro warning.
        If (lblAutoData.ForeColor <> Color.Navy And CStr(chkAutoDataJ2.Checked) = chkAutoDataJ2.Tag) Then lblAutoData.ForeColor = Color.Navy
        btnApply.Enabled = DirtyAll()
    End If
End Sub

''' <summary>
''' Reverts J2 first and then RJ12, the reverse of the order in the RJ12 key handler; the end state
''' is the same.
''' </summary>
Private Sub chkAutoDataJ2_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles chkAutoDataJ2.KeyPress
    Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
    If KeyAscii = System.Windows.Forms.Keys.Return Then
        eventArgs.Handled = True
        btnApply.PerformClick()
        System.Windows.Forms.SendKeys.Send("{TAB}")
    ElseIf KeyAscii = System.Windows.Forms.Keys.Escape Then
        eventArgs.Handled = True
        chkAutoDataJ2.Checked = CBool(chkAutoDataJ2.Tag)
        chkAutoDataRJ12.Checked = CBool(chkAutoDataRJ12.Tag)

        If (lblAutoData.ForeColor <> Color.Navy And CStr(chkAutoDataRJ12.Checked) = chkAutoDataRJ12.Tag) Then lblAutoData.ForeColor = Color.Navy
        btnApply.Enabled = DirtyAll()
    End If
End Sub
#End Region

#Region "XDR Checkbox handling"
''' <summary>
''' The XDR key handlers revert only their own box, because each XDR box carries its own colour
''' rather than sharing a label.
''' </summary>
Private Sub chkXDRPitch_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles chkXDRPitch.KeyPress
    Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
    If KeyAscii = System.Windows.Forms.Keys.Return Then
        eventArgs.Handled = True
        btnApply.PerformClick()
        System.Windows.Forms.SendKeys.Send("{TAB}")
    ElseIf KeyAscii = System.Windows.Forms.Keys.Escape Then
        eventArgs.Handled = True
        chkXDRPitch.Checked = CBool(chkXDRPitch.Tag)

        If chkXDRPitch.ForeColor <> Color.Navy Then chkXDRPitch.ForeColor = Color.Navy
        btnApply.Enabled = DirtyAll()
    End If
End Sub

Private Sub chkXDRRoll_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles chkXDRRoll.KeyPress
    Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
    If KeyAscii = System.Windows.Forms.Keys.Return Then
        eventArgs.Handled = True
        btnApply.PerformClick()
        System.Windows.Forms.SendKeys.Send("{TAB}")
    ElseIf KeyAscii = System.Windows.Forms.Keys.Escape Then
        eventArgs.Handled = True
        chkXDRRoll.Checked = CBool(chkXDRRoll.Tag)

        If chkXDRRoll.ForeColor <> Color.Navy Then chkXDRRoll.ForeColor = Color.Navy
        btnApply.Enabled = DirtyAll()
    End If
End Sub

''' <summary>
''' Same as the pitch and roll key handlers, for chkXDRMagX.
''' </summary>
Private Sub chkXDRMagX_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles chkXDRMagX.KeyPress
    Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
    If KeyAscii = System.Windows.Forms.Keys.Return Then
        eventArgs.Handled = True
        btnApply.PerformClick()
        System.Windows.Forms.SendKeys.Send("{TAB}")
    ElseIf KeyAscii = System.Windows.Forms.Keys.Escape Then
        eventArgs.Handled = True
        chkXDRMagX.Checked = CBool(chkXDRMagX.Tag)

        If chkXDRMagX.ForeColor <> Color.Navy Then chkXDRMagX.ForeColor = Color.Navy
        btnApply.Enabled = DirtyAll()
    End If
End Sub

Private Sub chkXDRMagY_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles chkXDRMagY.KeyPress
    Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
    If KeyAscii = System.Windows.Forms.Keys.Return Then
        eventArgs.Handled = True
        btnApply.PerformClick()
        System.Windows.Forms.SendKeys.Send("{TAB}")
    ElseIf KeyAscii = System.Windows.Forms.Keys.Escape Then
        eventArgs.Handled = True
        chkXDRMagY.Checked = CBool(chkXDRMagY.Tag)

        If chkXDRMagY.ForeColor <> Color.Navy Then chkXDRMagY.ForeColor = Color.Navy
        btnApply.Enabled = DirtyAll()
    End If
End Sub

Private Sub chkXDRMagZ_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles chkXDRMagZ.KeyPress
    Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
    If KeyAscii = System.Windows.Forms.Keys.Return Then
        eventArgs.Handled = True
        btnApply.PerformClick()
        System.Windows.Forms.SendKeys.Send("{TAB}")
    ElseIf KeyAscii = System.Windows.Forms.Keys.Escape Then
        eventArgs.Handled = True
        chkXDRMagZ.Checked = CBool(chkXDRMagZ.Tag)

        If chkXDRMagZ.ForeColor <> Color.Navy Then chkXDRMagZ.ForeColor = Color.Navy
        btnApply.Enabled = DirtyAll()
    End If
End Sub
#End Region

#Region " Angle changes "
''' <summary>
''' Escape on any of the four angle options restores the whole group at once, not just the focused
''' option.
''' </summary>
Private Sub optDegrees_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles optDegrees.KeyPress
    Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
    If KeyAscii = System.Windows.Forms.Keys.Return Then
        eventArgs.Handled = True
        btnApply.PerformClick()
        System.Windows.Forms.SendKeys.Send("{TAB}")
    ElseIf KeyAscii = System.Windows.Forms.Keys.Escape Then
        eventArgs.Handled = True
        ' pubSkipClick stays set for all four assignments, so the CheckedChanged handlers do not
        ' judge the group while it is half restored, when one option may already match its Tag and
        ' another not yet.
        pubSkipClick = True
        optDegrees.Checked = CBool(optDegrees.Tag)
        optMils.Checked = CBool(optMils.Tag)
        optMillirad.Checked = CBool(optMillirad.Tag)
        opt16Bit.Checked = CBool(opt16Bit.Tag)
        ' The flag is cleared so later user clicks are tracked again. If a CBool above throws,
        ' this line is not reached and the flag remains set.
        pubSkipClick = False

        ' The angle label uses black as its clean colour, unlike the navy of the check boxes.
        If lblAngles.ForeColor <> Color.Black Then lblAngles.ForeColor = Color.Black
        btnApply.Enabled = DirtyAll()
    End If
End Sub

''' <summary>
''' Rebuilds the committed state of all four angle options from their Tags. It then colours
''' lblAngles blue if this option changed, and black only when all four match.
''' </summary>
Private Sub optMils_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optMils.CheckedChanged
    Dim bTmpDegrees As Boolean, bTmpMils As Boolean, bTmpMillirad As Boolean, bTmp16Bit As Boolean

    mdiMain.SetMessage(False, "")
    Me.Focus()

    If pubSkipClick Then Exit Sub

    ' A blank Tag has no committed value, so the baseline is set to the opposite of the current
    ' state, which makes the option count as changed; for example, Tag "" with Checked False gives
    ' a baseline of True.
    If Trim$(CStr(optDegrees.Tag)) = "" Then
        bTmpDegrees = Not optDegrees.Checked
    Else
        bTmpDegrees = CBool(optDegrees.Tag)
    End If
    If Trim$(CStr(optMils.Tag)) = "" Then
        bTmpMils = Not optMils.Checked
    Else
        bTmpMils = CBool(optMils.Tag)
    End If
    If Trim$(CStr(optMillirad.Tag)) = "" Then
        bTmpMillirad = Not optMillirad.Checked
    Else
        bTmpMillirad = CBool(optMillirad.Tag)
    End If
    If Trim$(CStr(opt16Bit.Tag)) = "" Then
        bTmp16Bit = Not opt16Bit.Checked
    Else
        bTmp16Bit = CBool(opt16Bit.Tag)
    End If
    ' Example: optMils has Tag "True" and the user picks another unit, so optMils.Checked is
    ' False, differs from True, and the label turns blue.
    If optMils.Checked <> bTmpMils Then
        If lblAngles.ForeColor <> Color.Blue Then lblAngles.ForeColor = Color.Blue
        btnApply.Enabled = True
    Else
        ' With this option unchanged, black is restored only if the other three also match their
        ' baselines; otherwise the label keeps whatever colour it had.
        If optDegrees.Checked = bTmpDegrees And optMillirad.Checked = bTmpMillirad And opt16Bit.Checked = bTmp16Bit Then
            If lblAngles.ForeColor <> Color.Black Then lblAngles.ForeColor = Color.Black
        End If
        ' Apply is left to DirtyAll even when the label stays blue.
        btnApply.Enabled = DirtyAll()
    End If
End Sub

''' <summary>
''' Same group restore as optDegrees_KeyPress.
''' </summary>
Private Sub optMils_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles optMils.KeyPress
    Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
    If KeyAscii = System.Windows.Forms.Keys.Return Then
        eventArgs.Handled = True
        btnApply.PerformClick()
        System.Windows.Forms.SendKeys.Send("{TAB}")
    ElseIf KeyAscii = System.Windows.Forms.Keys.Escape Then
        eventArgs.Handled = True
        pubSkipClick = True
        optDegrees.Checked = CBool(optDegrees.Tag)
        optMils.Checked = CBool(optMils.Tag)
        optMillirad.Checked = CBool(optMillirad.Tag)
        opt16Bit.Checked = CBool(opt16Bit.Tag)
        pubSkipClick = False

        If lblAngles.ForeColor <> Color.Black Then lblAngles.ForeColor = Color.Black
        btnApply.Enabled = DirtyAll()
    End If
End Sub

''' <summary>
''' Same baseline rebuild as optMils_CheckedChanged, with optMillirad as the option under test.
''' </summary>
Private Sub optMillirad_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optMillirad.CheckedChanged
    Dim bTmpDegrees As Boolean, bTmpMils As Boolean, bTmpMillirad As Boolean, bTmp16Bit As Boolean

    mdiMain.SetMessage(False, "")
    Me.Focus()

    If pubSkipClick Then Exit Sub

    If Trim$(CStr(optDegrees.Tag)) = "" Then
        bTmpDegrees = Not optDegrees.Checked
    Else
        bTmpDegrees = CBool(optDegrees.Tag)
    End If
    If Trim$(CStr(optMils.Tag)) = "" Then
        bTmpMils = Not optMils.Checked
    Else
        bTmpMils = CBool(optMils.Tag)
    End If
    If Trim$(CStr(optMillirad.Tag)) = "" Then
        bTmpMillirad = Not optMillirad.Checked
    Else
        bTmpMillirad = CBool(optMillirad.Tag)
    End If
    If Trim$(CStr(opt16Bit.Tag)) = "" Then
        bTmp16Bit = Not opt16Bit.Checked
    Else
        bTmp16Bit = CBool(opt16Bit.Tag)
    End If
    ' A change to millirad alone is enough to mark the group as edited.
    If optMillirad.Checked <> bTmpMillirad Then
        If lblAngles.ForeColor <> Color.Blue Then lblAngles.ForeColor = Color.Blue
        btnApply.Enabled = True
    Else
        ' The other three options are checked against their own baselines before the label may
        ' return to black.
        If optDegrees.Checked = bTmpDegrees And optMils.Checked = bTmpMils And opt16Bit.Checked = bTmp16Bit Then
            If lblAngles.ForeColor <> Color.Black Then lblAngles.ForeColor = Color.Black
        End If
        btnApply.Enabled = DirtyAll()
    End If
End Sub

''' <summary>
''' Same Escape behaviour: each option's key handler restores the full group under pubSkipClick.
''' </summary>
Private Sub optMillirad_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles optMillirad.KeyPress
    Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
    If KeyAscii = System.Windows.Forms.Keys.Return Then
        eventArgs.Handled = True
        btnApply.PerformClick()
        System.Windows.Forms.SendKeys.Send("{TAB}")
    ElseIf KeyAscii = System.Windows.Forms.Keys.Escape Then
        eventArgs.Handled = True
        pubSkipClick = True
        optDegrees.Checked = CBool(optDegrees.Tag)
        optMils.Checked = CBool(optMils.Tag)
        optMillirad.Checked = CBool(optMillirad.Tag)
        opt16Bit.Checked = CBool(opt16Bit.Tag)
        pubSkipClick = False

        If lblAngles.ForeColor <> Color.Black Then lblAngles.ForeColor = Color.Black
        btnApply.Enabled = DirtyAll()
    End If
End Sub

''' <summary>
''' Third copy of the baseline logic, testing opt16Bit; any change to how one copy reads Tags has to
''' be repeated in the other two.
''' </summary>
Private Sub opt16Bit_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opt16Bit.CheckedChanged
    Dim bTmpDegrees As Boolean, bTmpMils As Boolean, bTmpMillirad As Boolean, bTmp16Bit As Boolean

    mdiMain.SetMessage(False, "")
    Me.Focus()

    If pubSkipClick Then Exit Sub

    If Trim$(CStr(optDegrees.Tag)) = "" Then
        bTmpDegrees = Not optDegrees.Checked
    Else
        bTmpDegrees = CBool(optDegrees.Tag)
    End If
    If Trim$(CStr(optMils.Tag)) = "" Then
        bTmpMils = Not optMils.Checked
    Else
        bTmpMils = CBool(optMils.Tag)
    End If
    If Trim$(CStr(optMillirad.Tag)) = "" Then
        bTmpMillirad = Not optMillirad.Checked
    Else
        bTmpMillirad = CBool(optMillirad.Tag)
    End If
    If Trim$(CStr(opt16Bit.Tag)) = "" Then
        bTmp16Bit = Not opt16Bit.Checked
    Else
        bTmp16Bit = CBool(opt16Bit.Tag)
    End If
    ' Example: opt16Bit has Tag "False" and is now checked, so True differs from False and the
    ' label turns blue.
    If opt16Bit.Checked <> bTmp16Bit Then
        If lblAngles.ForeColor <> Color.Blue Then lblAngles.ForeColor = Color.Blue
        btnApply.Enabled = True
    Else
        ' The label is black again only when degrees, mils and millirad also match their Tags.
        If optDegrees.Checked = bTmpDegrees And optMils.Checked = bTmpMils And optMillirad.Checked = bTmpMillirad Then
            If lblAngles.ForeColor <> Color.Black Then lblAngles.ForeColor = Color.Black
        End If
        btnApply.Enabled = DirtyAll()
    End If
End Sub
#End Region

End Class
