
Partial Module modSettings

    ''' <summary>
    ''' Refreshes the magnetic settings tab. ReadValues 0 reads each parameter from the device, 1
    ''' blanks every field and its Tag, and 2 puts back the values last stored in Tag. Any other
    ''' value changes no field, but still applies the expert-mode enabling, clears
    ''' pubNeedToReadMagnetic and re-evaluates Apply.
    ''' </summary>
    Public Sub propRefreshMagneticTab(ByVal TabIndex As Integer, ByVal ReadValues As Integer)
        ' lValue is shared by every read below. Each successful branch uses it right after its own
        ' comReadParam call, and no failure branch reads it, so a value left over from an earlier
        ' field never appears in a later field.
        Dim lValue As Long

        ' Nothing runs unless bit 512 of pubForms is set. In that case pubNeedToReadMagnetic is
        ' also left as it was.
        If (pubForms And FORM_SETTINGS) <> FORM_SETTINGS Then
            Exit Sub
        End If
        ' From here on, a failing statement is skipped and execution continues with the next one.
        ' A bad conversion or an out-of-range slider value leaves only that control unchanged, the
        ' rest of the tab still updates, and the pubSkipClick = False after it still runs.
        On Error Resume Next
        ' Each field has its own Select on ReadValues, and every field follows the same
        ' top-to-bottom order in all three modes. A ReadValues that matches no Case leaves that
        ' block doing nothing, and execution moves on to the next field.
        Select Case ReadValues
            Case SETTINGS_READ
                ' Every field below follows this pattern. Tag keeps the last value read, and case
                ' 2 copies it back into Text. pubSkipClick is held True only while the control is
                ' changed from code. On a failed read the old text stays and only a color turns
                ' red.
                If comReadParam(eTNT_ID.ID_wMagXoffset, "Error reading Mag X Offset", lValue) Then
                    ' A successful read resets only the box's own ForeColor. A red set on a label
                    ' by an earlier failure is not undone here; the pubSpecial colouring near the
                    ' end handles that.
                    If frmSettings.txtX.ForeColor <> Color.Black Then frmSettings.txtX.ForeColor = Color.Black
                    pubSkipClick = True
                    ' Tag is written before Text, so the stored copy already holds the new value
                    ' when Text changes. Restore reads this Tag.
                    frmSettings.txtX.Tag = lValue.ToString()
                    ' Offsets are shown as the raw integer with no scaling, so raw -250 appears as
                    ' -250 in both Text and Tag.
                    frmSettings.txtX.Text = CStr(lValue)
                    pubSkipClick = False
                Else
                    ' A failed read leaves Text and Tag as they were, so the box keeps its last
                    ' good value or whatever the user typed into it.
                    If frmSettings.lblLabelX.ForeColor <> Color.Red Then frmSettings.lblLabelX.ForeColor = Color.Red
                End If
            ' Clear forces the box back to black, so no red left by an earlier failed read
            ' survives on a cleared box.
            Case SETTINGS_CLEAR
                pubSkipClick = True
                frmSettings.txtX.ForeColor = Color.Black
                ' Clearing Tag as well as Text means a later restore brings back the blank, not
                ' the earlier reading.
                frmSettings.txtX.Tag = ""
                frmSettings.txtX.Text = ""
                pubSkipClick = False
            Case SETTINGS_RESET
                pubSkipClick = True
                ' Restore copies Tag straight into Text without reformatting. A field that was
                ' cleared therefore comes back empty.
                frmSettings.txtX.Text = frmSettings.txtX.Tag
                frmSettings.txtX.ForeColor = Color.Black
                pubSkipClick = False
        End Select
        Select Case ReadValues
            Case SETTINGS_READ
                ' The Y offset uses the same read, clear and restore steps as X. On a failed read
                ' it turns txtY itself red.
                If comReadParam(eTNT_ID.ID_wMagYoffset, "Error reading Mag Y Offset", lValue) Then
                    If frmSettings.txtY.ForeColor <> Color.Black Then frmSettings.txtY.ForeColor = Color.Black
                    pubSkipClick = True
                    frmSettings.txtY.Tag = lValue.ToString()
                    frmSettings.txtY.Text = CStr(lValue)
                    pubSkipClick = False
                Else
                    If frmSettings.txtY.ForeColor <> Color.Red Then frmSettings.txtY.ForeColor = Color.Red
                End If
            Case SETTINGS_CLEAR
                pubSkipClick = True
                frmSettings.txtY.ForeColor = Color.Black
                frmSettings.txtY.Tag = ""
                frmSettings.txtY.Text = ""
                pubSkipClick = False
            Case SETTINGS_RESET
                pubSkipClick = True
                frmSettings.txtY.ForeColor = Color.Black
                frmSettings.txtY.Text = frmSettings.txtY.Tag
                pubSkipClick = False
        End Select
        Select Case ReadValues
            Case SETTINGS_READ
                ' The Z offset value is kept in lblZ, and its Text and Tag work like the offset
                ' boxes. Its ForeColor is forced to black or dark gray again by the pubSpecial
                ' block at the end, which overrides any color set here.
                If comReadParam(eTNT_ID.ID_wMagZoffset, "Error reading Mag Z Offset", lValue) Then
                    If frmSettings.lblZ.ForeColor <> Color.Black Then frmSettings.lblZ.ForeColor = Color.Black
                    pubSkipClick = True
                    frmSettings.lblZ.Tag = lValue.ToString()
                    frmSettings.lblZ.Text = CStr(lValue)
                    pubSkipClick = False
                Else
                    If frmSettings.lblZ.ForeColor <> Color.Red Then frmSettings.lblZ.ForeColor = Color.Red
                End If
            Case SETTINGS_CLEAR
                pubSkipClick = True
                frmSettings.lblZ.ForeColor = Color.Black
                frmSettings.lblZ.Tag = ""
                frmSettings.lblZ.Text = ""
                pubSkipClick = False
            Case SETTINGS_RESET
                pubSkipClick = True
                frmSettings.lblZ.Text = frmSettings.lblZ.Tag
                frmSettings.lblZ.ForeColor = Color.Black
                pubSkipClick = False
        End Select
        Select Case ReadValues
            Case SETTINGS_READ
                ' Zr is read from its own parameter into its own box, apart from the Z value held
                ' in lblZ above.
                If comReadParam(eTNT_ID.ID_wMagZoffset2, "Error reading Mag Zr Offset", lValue) Then
                    If frmSettings.txtZr.ForeColor <> Color.Black Then frmSettings.txtZr.ForeColor = Color.Black
                    pubSkipClick = True
                    frmSettings.txtZr.Tag = lValue.ToString()
                    frmSettings.txtZr.Text = CStr(lValue)
                    pubSkipClick = False
                Else
                    If frmSettings.txtZr.ForeColor <> Color.Red Then frmSettings.txtZr.ForeColor = Color.Red
                End If
            Case SETTINGS_CLEAR
                pubSkipClick = True
                frmSettings.txtZr.ForeColor = Color.Black
                frmSettings.txtZr.Tag = ""
                frmSettings.txtZr.Text = ""
                pubSkipClick = False
            Case SETTINGS_RESET
                pubSkipClick = True
                frmSettings.txtZr.Text = frmSettings.txtZr.Tag
                frmSettings.txtZr.ForeColor = Color.Black
                pubSkipClick = False
        End Select
        ' sValue holds the formatted text for every scaled field below. Each block assigns it
        ' before use, so no block writes a string left by another field.
        Dim sValue As String
        Select Case ReadValues
            Case SETTINGS_READ
                ' Nine gain fields follow (X, Xy, Xz, Y, Yx, Yz, Z, Zx, Zy). Each is read from its
                ' own parameter and scaled by the same 1/16384.
                If comReadParam(eTNT_ID.ID_wUsrXgain, "Error reading X Gain", lValue) Then
                    If frmSettings.txtXGain.ForeColor <> Color.Black Then frmSettings.txtXGain.ForeColor = Color.Black
                    pubSkipClick = True
                    ' Gains arrive as fixed point with 16384 (2^14) as 1. Raw 16384 shows 1.0000,
                    ' 8192 shows 0.5000 and -4096 shows -0.2500.
                    sValue = Format(Math.Round(lValue / 16384.0#, 4), "0.0000")
                    frmSettings.txtXGain.Tag = sValue
                    frmSettings.txtXGain.Text = sValue
                    pubSkipClick = False
                Else
                    ' For this gain, a failed read turns the label beside the box red rather than
                    ' the box. The pubSpecial colouring at the end then replaces that red.
                    If frmSettings.lblXGain.ForeColor <> Color.Red Then frmSettings.lblXGain.ForeColor = Color.Red
                End If
            Case SETTINGS_CLEAR
                pubSkipClick = True
                frmSettings.txtXGain.ForeColor = Color.Black
                frmSettings.txtXGain.Tag = ""
                frmSettings.txtXGain.Text = ""
                pubSkipClick = False
            Case SETTINGS_RESET
                pubSkipClick = True
                ' Restore parses Tag again and reformats it to four decimals. FormatNumber with
                ' TriState.False as its last argument turns off digit grouping.
                frmSettings.txtXGain.Text = FormatNumber(Math.Round(utilCSng(frmSettings.txtXGain.Tag), 4), 4, , , TriState.False)
                frmSettings.txtXGain.ForeColor = Color.Black
                pubSkipClick = False
        End Select
        Select Case ReadValues
            Case SETTINGS_READ
                If comReadParam(eTNT_ID.ID_wUsrXYgain, "Error reading Xy Gain", lValue) Then
                    If frmSettings.txtXyGain.ForeColor <> Color.Black Then frmSettings.txtXyGain.ForeColor = Color.Black
                    pubSkipClick = True
                    ' This uses the same 2^14 fixed-point scale as X gain. Raw 4915 gives 0.29998
                    ' and shows 0.3000.
                    sValue = Format(Math.Round(lValue / 16384.0#, 4), "0.0000")
                    frmSettings.txtXyGain.Tag = sValue
                    frmSettings.txtXyGain.Text = sValue
                    pubSkipClick = False
                Else
                    If frmSettings.lblXyGain.ForeColor <> Color.Red Then frmSettings.lblXyGain.ForeColor = Color.Red
                End If
            Case SETTINGS_CLEAR
                pubSkipClick = True
                frmSettings.txtXyGain.ForeColor = Color.Black
                frmSettings.txtXyGain.Tag = ""
                frmSettings.txtXyGain.Text = ""
                pubSkipClick = False
            Case SETTINGS_RESET
                pubSkipClick = True
                frmSettings.txtXyGain.Text = FormatNumber(Math.Round(utilCSng(frmSettings.txtXyGain.Tag), 4), 4, , , TriState.False)
                frmSettings.txtXyGain.ForeColor = Color.Black
                pubSkipClick = False
        End Select
        Select Case ReadValues
            Case SETTINGS_READ
                If comReadParam(eTNT_ID.ID_wUsrXZgain, "Error reading Xz Gain", lValue) Then
                    If frmSettings.txtXzGain.ForeColor <> Color.Black Then frmSettings.txtXzGain.ForeColor = Color.Black
                    pubSkipClick = True
                    ' Negative raw values keep their sign through the scale, so raw -16384 shows
                    ' -1.0000.
                    sValue = Format(Math.Round(lValue / 16384.0#, 4), "0.0000")
                    frmSettings.txtXzGain.Tag = sValue
                    frmSettings.txtXzGain.Text = sValue
                    pubSkipClick = False
                Else
                    If frmSettings.lblXzGain.ForeColor <> Color.Red Then frmSettings.lblXzGain.ForeColor = Color.Red
                End If
            Case SETTINGS_CLEAR
                pubSkipClick = True
                frmSettings.txtXzGain.ForeColor = Color.Black
                frmSettings.txtXzGain.Tag = ""
                frmSettings.txtXzGain.Text = ""
                pubSkipClick = False
            Case SETTINGS_RESET
                pubSkipClick = True
                ' Restore for this gain copies the stored Tag text straight into Text. It does not
                ' parse and reformat the value.
                frmSettings.txtXzGain.Text = frmSettings.txtXzGain.Tag
                frmSettings.txtXzGain.ForeColor = Color.Black
                pubSkipClick = False
        End Select
        Select Case ReadValues
            Case SETTINGS_READ
                If comReadParam(eTNT_ID.ID_wUsrYgain, "Error reading Y Gain", lValue) Then
                    If frmSettings.txtYGain.ForeColor <> Color.Black Then frmSettings.txtYGain.ForeColor = Color.Black
                    pubSkipClick = True
                    sValue = Format(Math.Round(lValue / 16384.0#, 4), "0.0000")
                    frmSettings.txtYGain.Tag = sValue
                    frmSettings.txtYGain.Text = sValue
                    pubSkipClick = False
                Else
                    If frmSettings.lblYGain.ForeColor <> Color.Red Then frmSettings.lblYGain.ForeColor = Color.Red
                End If
            Case SETTINGS_CLEAR
                pubSkipClick = True
                frmSettings.txtYGain.ForeColor = Color.Black
                frmSettings.txtYGain.Tag = ""
                frmSettings.txtYGain.Text = ""
                pubSkipClick = False
            Case SETTINGS_RESET
                pubSkipClick = True
                frmSettings.txtYGain.Text = FormatNumber(Math.Round(utilCSng(frmSettings.txtYGain.Tag), 4), 4, , , TriState.False)
                frmSettings.txtYGain.ForeColor = Color.Black
                pubSkipClick = False
        End Select
        Select Case ReadValues
            Case SETTINGS_READ
                If comReadParam(eTNT_ID.ID_wUsrYXgain, "Error reading Yx Gain", lValue) Then
                    If frmSettings.txtYxGain.ForeColor <> Color.Black Then frmSettings.txtYxGain.ForeColor = Color.Black
                    pubSkipClick = True
                    sValue = Format(Math.Round(lValue / 16384.0#, 4), "0.0000")
                    frmSettings.txtYxGain.Tag = sValue
                    frmSettings.txtYxGain.Text = sValue
                    pubSkipClick = False
                Else
                    If frmSettings.lblYxGain.ForeColor <> Color.Red Then frmSettings.lblYxGain.ForeColor = Color.Red
                End If
            Case SETTINGS_CLEAR
                pubSkipClick = True
                frmSettings.txtYxGain.ForeColor = Color.Black
                frmSettings.txtYxGain.Tag = ""
                frmSettings.txtYxGain.Text = ""
                pubSkipClick = False
            Case SETTINGS_RESET
                pubSkipClick = True
                frmSettings.txtYxGain.Text = FormatNumber(Math.Round(utilCSng(frmSettings.txtYxGain.Tag), 4), 4, , , TriState.False)
                frmSettings.txtYxGain.ForeColor = Color.Black
                pubSkipClick = False
        End Select
        Select Case ReadValues
            Case SETTINGS_READ
                If comReadParam(eTNT_ID.ID_wUsrYZgain, "Error reading Yz Gain", lValue) Then
                    If frmSettings.txtYzGain.ForeColor <> Color.Black Then frmSettings.txtYzGain.ForeColor = Color.Black
                    pubSkipClick = True
                    ' This uses the same 1/16384 scale as the gains above, formatted with
                    ' FormatNumber without digit grouping.
                    sValue = FormatNumber(Math.Round(lValue / 16384.0#, 4), 4, , , TriState.False)
                    frmSettings.txtYzGain.Tag = sValue
                    frmSettings.txtYzGain.Text = sValue
                    pubSkipClick = False
                Else
                    If frmSettings.lblYzGain.ForeColor <> Color.Red Then frmSettings.lblYzGain.ForeColor = Color.Red
                End If
            Case SETTINGS_CLEAR
                pubSkipClick = True
                frmSettings.txtYzGain.ForeColor = Color.Black
                frmSettings.txtYzGain.Tag = ""
                frmSettings.txtYzGain.Text = ""
                pubSkipClick = False
            Case SETTINGS_RESET
                pubSkipClick = True
                frmSettings.txtYzGain.Text = FormatNumber(Math.Round(utilCSng(frmSettings.txtYzGain.Tag), 4), 4, , , TriState.False)
                frmSettings.txtYzGain.ForeColor = Color.Black
                pubSkipClick = False
        End Select
        Select Case ReadValues
            Case SETTINGS_READ
                If comReadParam(eTNT_ID.ID_wUsrZgain, "Error reading Z Gain", lValue) Then
                    If frmSettings.txtZGain.ForeColor <> Color.Black Then frmSettings.txtZGain.ForeColor = Color.Black
                    pubSkipClick = True
                    ' With FormatNumber and grouping off, raw 16384 shows 1.0000. A large raw
                    ' value such as 32767 shows 1.9999.
                    sValue = FormatNumber(Math.Round(lValue / 16384.0#, 4), 4, , , TriState.False)
                    frmSettings.txtZGain.Tag = sValue
                    frmSettings.txtZGain.Text = sValue
                    pubSkipClick = False
                Else
                    If frmSettings.lblZGain.ForeColor <> Color.Red Then frmSettings.lblZGain.ForeColor = Color.Red
                End If
            Case SETTINGS_CLEAR
                pubSkipClick = True
                frmSettings.txtZGain.ForeColor = Color.Black
                frmSettings.txtZGain.Tag = ""
                frmSettings.txtZGain.Text = ""
                pubSkipClick = False
            Case SETTINGS_RESET
                pubSkipClick = True
                frmSettings.txtZGain.Text = FormatNumber(Math.Round(utilCSng(frmSettings.txtZGain.Tag), 4), 4, , , TriState.False)
                frmSettings.txtZGain.ForeColor = Color.Black
                pubSkipClick = False
        End Select
        Select Case ReadValues
            Case SETTINGS_READ
                If comReadParam(eTNT_ID.ID_wUsrZXgain, "Error reading Zx Gain", lValue) Then
                    If frmSettings.txtZxGain.ForeColor <> Color.Black Then frmSettings.txtZxGain.ForeColor = Color.Black
                    pubSkipClick = True
                    sValue = FormatNumber(Math.Round(lValue / 16384.0#, 4), 4, , , TriState.False)
                    frmSettings.txtZxGain.Tag = sValue
                    frmSettings.txtZxGain.Text = sValue
                    pubSkipClick = False
                Else
                    If frmSettings.lblZxGain.ForeColor <> Color.Red Then frmSettings.lblZxGain.ForeColor = Color.Red
                End If
            Case SETTINGS_CLEAR
                pubSkipClick = True
                frmSettings.txtZxGain.ForeColor = Color.Black
                frmSettings.txtZxGain.Tag = ""
                frmSettings.txtZxGain.Text = ""
                pubSkipClick = False
            Case SETTINGS_RESET
                pubSkipClick = True
                frmSettings.txtZxGain.Text = FormatNumber(Math.Round(utilCSng(frmSettings.txtZxGain.Tag), 4), 4, , , TriState.False)
                frmSettings.txtZxGain.ForeColor = Color.Black
                pubSkipClick = False
        End Select
        Select Case ReadValues
            Case SETTINGS_READ
                ' Zy is the last of the gain fields. None of the gain blocks reads or changes
                ' another gain, so each one can be changed on its own.
                If comReadParam(eTNT_ID.ID_wUsrZYgain, "Error reading Zy Gain", lValue) Then
                    If frmSettings.txtZyGain.ForeColor <> Color.Black Then frmSettings.txtZyGain.ForeColor = Color.Black
                    pubSkipClick = True
                    sValue = FormatNumber(Math.Round(lValue / 16384.0#, 4), 4, , , TriState.False)
                    frmSettings.txtZyGain.Tag = sValue
                    frmSettings.txtZyGain.Text = sValue
                    pubSkipClick = False
                Else
                    If frmSettings.lblZyGain.ForeColor <> Color.Red Then frmSettings.lblZyGain.ForeColor = Color.Red
                End If
            Case SETTINGS_CLEAR
                pubSkipClick = True
                frmSettings.txtZyGain.ForeColor = Color.Black
                frmSettings.txtZyGain.Tag = ""
                frmSettings.txtZyGain.Text = ""
                pubSkipClick = False
            Case SETTINGS_RESET
                pubSkipClick = True
                frmSettings.txtZyGain.Text = FormatNumber(Math.Round(utilCSng(frmSettings.txtZyGain.Tag), 4), 4, , , TriState.False)
                frmSettings.txtZyGain.ForeColor = Color.Black
                pubSkipClick = False
        End Select

        ' The onboard/external calibration choice exists only for gyro or AV units. For other
        ' units the option buttons are left untouched in all three modes.
        If pubUnits.IsGyro Or pubUnits.IsAV Then
            ' The option pair is only read, cleared or restored inside this If. Whether panCal is
            ' shown is decided separately near the end, and that check also looks at Rev.
            Select Case ReadValues
                Case SETTINGS_READ
                    ' A failed read leaves both buttons' Checked states and Tags unchanged and
                    ' only turns them red.
                    If comReadParam(eTNT_ID.ID_fOnBoardMagCal, "Error reading OnboardMagCal", lValue) Then
                        ' Both option buttons are recolored together, keyed on the first one, so
                        ' they always share a color.
                        If frmSettings.optCalOnboard.ForeColor <> Color.Navy Then
                            frmSettings.optCalOnboard.ForeColor = Color.Navy
                            frmSettings.optCalExternal.ForeColor = Color.Navy
                        End If

                        ' pubSkipClick is raised after the recolouring. It brackets only the Tag
                        ' and Checked writes, which are the ones that change the selection.
                        pubSkipClick = True
                        ' Only raw 1 selects onboard; any other value selects external. The Tags
                        ' hold "-1" or "0" so that CBool during restore gives True or False.
                        If lValue = 1 Then
                            frmSettings.optCalOnboard.Tag = (-1).ToString()
                            frmSettings.optCalExternal.Tag = (0).ToString()
                            ' Only the chosen button has Checked written. The partner's Checked
                            ' property is not assigned in this branch.
                            frmSettings.optCalOnboard.Checked = True
                        Else
                            frmSettings.optCalOnboard.Tag = (0).ToString()
                            frmSettings.optCalExternal.Tag = (-1).ToString()
                            frmSettings.optCalExternal.Checked = True
                        End If
                        pubSkipClick = False
                    Else
                        If frmSettings.optCalOnboard.ForeColor <> Color.Red Then
                            frmSettings.optCalOnboard.ForeColor = Color.Red
                            frmSettings.optCalExternal.ForeColor = Color.Red
                        End If
                    End If
                Case SETTINGS_CLEAR
                    pubSkipClick = True
                    frmSettings.optCalOnboard.ForeColor = Color.Navy
                    frmSettings.optCalOnboard.Tag = ""
                    ' Clear unchecks both buttons and blanks both Tags, so neither calibration
                    ' source shows as selected until the next read or a click.
                    frmSettings.optCalOnboard.Checked = False
                    frmSettings.optCalExternal.ForeColor = Color.Navy
                    frmSettings.optCalExternal.Tag = ""
                    frmSettings.optCalExternal.Checked = False
                    pubSkipClick = False
                ' Restore also forces Navy on both buttons, which drops any red left by a failed
                ' read.
                Case SETTINGS_RESET
                    pubSkipClick = True
                    ' An empty Tag, left by a clear, is mapped to unchecked here because CBool("")
                    ' raises an error.
                    If frmSettings.optCalOnboard.Tag = "" Then
                        frmSettings.optCalOnboard.Checked = False
                    Else
                        ' After a read, exactly one Tag is "-1" and the other is "0". Restore sets
                        ' each button from its own Tag, so exactly one button comes back checked.
                        frmSettings.optCalOnboard.Checked = CBool(frmSettings.optCalOnboard.Tag)
                    End If
                    frmSettings.optCalOnboard.ForeColor = Color.Navy
                    If frmSettings.optCalExternal.Tag = "" Then
                        frmSettings.optCalExternal.Checked = False
                    Else
                        frmSettings.optCalExternal.Checked = CBool(frmSettings.optCalExternal.Tag)
                    End If
                    frmSettings.optCalExternal.ForeColor = Color.Navy
                    pubSkipClick = False
            End Select
        End If

        Select Case ReadValues
            Case SETTINGS_READ
                If comReadParam(eTNT_ID.ID_fDoSoftIron, "Error reading Do Soft Iron", lValue) Then
                    ' Check boxes use Navy as their normal color, here and also in clear and
                    ' restore, where the text boxes use black.
                    If frmSettings.chkDoSoftIron.ForeColor <> Color.Navy Then frmSettings.chkDoSoftIron.ForeColor = Color.Navy

                    pubSkipClick = True
                    ' Only raw 1 checks the box. Tag keeps a Boolean so restore can pass it
                    ' straight to CBool.
                    If lValue = 1 Then
                        ' Tag holds a Boolean after a read but "" after a clear. Its type
                        ' therefore depends on which mode last wrote it.
                        frmSettings.chkDoSoftIron.Tag = True
                        frmSettings.chkDoSoftIron.Checked = True
                    Else
                        frmSettings.chkDoSoftIron.Tag = False
                        ' Raw 0 leaves the box unchecked, and so do values such as 2 or -1,
                        ' because only raw 1 checks it.
                        frmSettings.chkDoSoftIron.Checked = False
                    End If
                    pubSkipClick = False
                Else
                    ' A failed read leaves Checked and Tag unchanged and only turns the box red. A
                    ' later clear or restore sets it back to Navy.
                    If frmSettings.chkDoSoftIron.ForeColor <> Color.Red Then frmSettings.chkDoSoftIron.ForeColor = Color.Red
                End If
            Case SETTINGS_CLEAR
                pubSkipClick = True
                frmSettings.chkDoSoftIron.ForeColor = Color.Navy
                frmSettings.chkDoSoftIron.Tag = ""
                frmSettings.chkDoSoftIron.Checked = False
                pubSkipClick = False
            Case SETTINGS_RESET
                pubSkipClick = True
                ' After a clear the Tag is "", so CBool raises an error. Under Resume Next,
                ' Checked then stays False from the clear.
                frmSettings.chkDoSoftIron.Checked = CBool(frmSettings.chkDoSoftIron.Tag)
                ' The color is set after Checked. Resume Next skips only the failing CBool, so
                ' this line still runs when a restore follows a clear.
                frmSettings.chkDoSoftIron.ForeColor = Color.Navy
                pubSkipClick = False
        End Select

        Select Case ReadValues
            Case SETTINGS_READ
                ' This box follows the same steps as the soft-iron box above. Raw 1 checks it, and
                ' any other raw value leaves it unchecked.
                If comReadParam(eTNT_ID.ID_fApplySoftIronToCCD, "Error reading 3D Soft Iron", lValue) Then
                    If frmSettings.chk3DSoftIron.ForeColor <> Color.Navy Then frmSettings.chk3DSoftIron.ForeColor = Color.Navy

                    pubSkipClick = True
                    If lValue = 1 Then
                        frmSettings.chk3DSoftIron.Tag = True
                        frmSettings.chk3DSoftIron.Checked = True
                    Else
                        frmSettings.chk3DSoftIron.Tag = False
                        frmSettings.chk3DSoftIron.Checked = False
                    End If
                    pubSkipClick = False
                Else
                    If frmSettings.chk3DSoftIron.ForeColor <> Color.Red Then frmSettings.chk3DSoftIron.ForeColor = Color.Red
                End If
            Case SETTINGS_CLEAR
                pubSkipClick = True
                frmSettings.chk3DSoftIron.ForeColor = Color.Navy
                frmSettings.chk3DSoftIron.Tag = ""
                frmSettings.chk3DSoftIron.Checked = False
                pubSkipClick = False
            Case SETTINGS_RESET
                pubSkipClick = True
                ' As with the soft-iron box, a Tag of "" left by a clear makes CBool raise an
                ' error here. Resume Next then leaves the box unchecked from that clear.
                frmSettings.chk3DSoftIron.Checked = CBool(frmSettings.chk3DSoftIron.Tag)
                frmSettings.chk3DSoftIron.ForeColor = Color.Navy
                pubSkipClick = False
        End Select


        Select Case ReadValues
            Case SETTINGS_READ
                ' The percentage from this parameter goes into a label, lblGain, not a text box,
                ' together with the raw count beside it.
                If comReadParam(eTNT_ID.ID_cMagGainPot, "Error reading Mag Gain", lValue) Then
                    If frmSettings.lblGain.ForeColor <> Color.Black Then frmSettings.lblGain.ForeColor = Color.Black
                    pubSkipClick = True
                    ' The shown gain is 100*(288-raw)/(262.4-raw), rounded by CInt to the nearest
                    ' integer with halves going to even. Raw 0 gives 109.76, shown as 110. Raw 200
                    ' gives 141.03, shown as 141. Raw 262 gives 6500. Raw 263 gives -4167, because
                    ' the denominator changes sign between 262 and 263. An integer raw value never
                    ' makes the denominator zero.
                    sValue = CStr(CInt(100.0# * ((288 - lValue) / (262.4 - lValue))))
                    ' Tag keeps the displayed percentage, not the raw count. Restore therefore
                    ' brings back the percentage text only.
                    frmSettings.lblGain.Tag = sValue
                    frmSettings.lblGain.Text = sValue
                    pubSkipClick = False
                    ' The raw register value is kept beside the percentage. Only a successful read
                    ' sets it, and both clear and restore blank it.
                    frmSettings.lblGainHidden.Text = CStr(lValue)
                    frmSettings.lblGainHidden.Tag = CStr(lValue)

                Else
                    If frmSettings.lblGain.ForeColor <> Color.Red Then frmSettings.lblGain.ForeColor = Color.Red
                End If

            Case SETTINGS_CLEAR
                pubSkipClick = True
                frmSettings.lblGain.ForeColor = Color.Black
                frmSettings.lblGain.Tag = ""
                frmSettings.lblGain.Text = ""
                ' Clear blanks the raw copy's Text but not its Tag. lblGainHidden.Tag still holds
                ' the last raw count read.
                frmSettings.lblGainHidden.Text = ""
                pubSkipClick = False
            Case SETTINGS_RESET
                pubSkipClick = True
                ' Restore copies the stored percentage back into lblGain without recomputing it
                ' from any raw value.
                frmSettings.lblGain.Text = frmSettings.lblGain.Tag
                frmSettings.lblGain.ForeColor = Color.Black
                frmSettings.lblGainHidden.Text = ""
                pubSkipClick = False
        End Select

        Select Case ReadValues
            Case SETTINGS_READ
                If comReadParam(eTNT_ID.ID_wMagZreference, "Error reading V Reference", lValue) Then
                    If frmSettings.txtVRef.ForeColor <> Color.Black Then frmSettings.txtVRef.ForeColor = Color.Black
                    pubSkipClick = True
                    ' 32767, the largest Int16, is shown as dashes instead of a number. The dashes
                    ' are stored in Tag, so restore shows them too.
                    If lValue <> NOVREF Then
                        ' Any raw value other than NOVREF is shown unscaled, so raw 1200 shows
                        ' 1200.
                        frmSettings.txtVRef.Tag = lValue.ToString()
                        frmSettings.txtVRef.Text = CStr(lValue)
                    Else
                        ' Tag and Text get the same dashed string. It is not a number, so any code
                        ' that parses this box has to allow for it.
                        frmSettings.txtVRef.Tag = "- - - "
                        frmSettings.txtVRef.Text = "- - - "
                    End If
                    pubSkipClick = False
                Else
                    If frmSettings.txtVRef.ForeColor <> Color.Red Then frmSettings.txtVRef.ForeColor = Color.Red
                End If
            Case SETTINGS_CLEAR
                pubSkipClick = True
                frmSettings.txtVRef.ForeColor = Color.Black
                frmSettings.txtVRef.Tag = ""
                frmSettings.txtVRef.Text = ""
                pubSkipClick = False
            Case SETTINGS_RESET
                pubSkipClick = True
                frmSettings.txtVRef.Text = frmSettings.txtVRef.Tag
                frmSettings.txtVRef.ForeColor = Color.Black
                pubSkipClick = False
        End Select

        Select Case ReadValues
            Case SETTINGS_READ
                If comReadParam(eTNT_ID.ID_cMagTC, "Error reading Magnetic Time Constant", lValue) Then
                    If frmSettings.txtMagTC.ForeColor <> Color.Black Then frmSettings.txtMagTC.ForeColor = Color.Black
                    pubSkipClick = True
                    ' Raw counts scale by 400/5500 and are rounded to one decimal: raw 5500 shows
                    ' 400.0 and raw 1000 shows 72.7. Math.Round rounds halves to even.
                    sValue = Format(Math.Round(lValue * (400.0# / 5500.0#), 1), "0.0")
                    ' Tag stores the rounded text. Restore then brings back exactly the shown
                    ' figure, for example 72.7, and sets the slider to 727 again.
                    frmSettings.txtMagTC.Tag = sValue
                    frmSettings.txtMagTC.Text = sValue
                    ' The slider works in tenths and is set from the rounded text, not from raw,
                    ' so it matches the display exactly: 72.7 becomes 727. A value outside the
                    ' slider range throws and is skipped, which leaves the slider where it was.
                    frmSettings.trkMagTC.Value = CInt(CDbl(frmSettings.txtMagTC.Text) * 10)
                    pubSkipClick = False
                Else
                    ' On a failed read the slider is resynced to whatever the box already shows.
                    ' If the box is empty, CDbl fails and the slider stays put.
                    If frmSettings.txtMagTC.ForeColor <> Color.Red Then frmSettings.txtMagTC.ForeColor = Color.Red
                    ' Setting the slider Value from code is bracketed by pubSkipClick just like a
                    ' text change.
                    pubSkipClick = True
                    frmSettings.trkMagTC.Value = CInt(CDbl(frmSettings.txtMagTC.Text) * 10)
                    pubSkipClick = False
                End If
            Case SETTINGS_CLEAR
                pubSkipClick = True
                frmSettings.txtMagTC.ForeColor = Color.Black
                frmSettings.txtMagTC.Tag = ""
                frmSettings.txtMagTC.Text = ""
                ' A cleared box holds no number, so the slider parks at its Minimum.
                frmSettings.trkMagTC.Value = frmSettings.trkMagTC.Minimum
                pubSkipClick = False
            Case SETTINGS_RESET
                pubSkipClick = True
                frmSettings.txtMagTC.Text = frmSettings.txtMagTC.Tag
                frmSettings.txtMagTC.ForeColor = Color.Black
                ' Restoring after a clear leaves the box empty. CDbl("") then fails and the slider
                ' stays at Minimum.
                frmSettings.trkMagTC.Value = CInt(CDbl(frmSettings.txtMagTC.Text) * 10)
                pubSkipClick = False
        End Select

        Select Case ReadValues
            Case SETTINGS_READ
                If comReadParam(eTNT_ID.ID_cMagAlarmTC, "Error reading AlarmTC", lValue) Then
                    If frmSettings.txtAlarmTC.ForeColor <> Color.Black Then frmSettings.txtAlarmTC.ForeColor = Color.Black
                    pubSkipClick = True
                    ' The alarm time constant uses the same 400/5500 scale and tenths slider as
                    ' the magnetic time constant. Raw 2750 shows 200.0 and moves the slider to
                    ' 2000.
                    sValue = Format(Math.Round(lValue * (400.0# / 5500.0#), 1), "0.0")
                    frmSettings.txtAlarmTC.Tag = sValue
                    frmSettings.txtAlarmTC.Text = sValue
                    frmSettings.trkAlarmTC.Value = CInt(CDbl(frmSettings.txtAlarmTC.Text) * 10)
                    pubSkipClick = False
                Else
                    If frmSettings.txtAlarmTC.ForeColor <> Color.Red Then frmSettings.txtAlarmTC.ForeColor = Color.Red
                    pubSkipClick = True
                    frmSettings.trkAlarmTC.Value = CInt(CDbl(frmSettings.txtAlarmTC.Text) * 10)
                    pubSkipClick = False
                End If
            Case SETTINGS_CLEAR
                pubSkipClick = True
                frmSettings.txtAlarmTC.ForeColor = Color.Black
                frmSettings.txtAlarmTC.Tag = ""
                frmSettings.txtAlarmTC.Text = ""
                frmSettings.trkAlarmTC.Value = frmSettings.trkAlarmTC.Minimum
                pubSkipClick = False
            Case SETTINGS_RESET
                pubSkipClick = True
                frmSettings.txtAlarmTC.Text = frmSettings.txtAlarmTC.Tag
                frmSettings.txtAlarmTC.ForeColor = Color.Black
                frmSettings.trkAlarmTC.Value = CInt(CDbl(frmSettings.txtAlarmTC.Text) * 10)
                pubSkipClick = False
        End Select

        Select Case ReadValues
            Case SETTINGS_READ
                If comReadParam(eTNT_ID.ID_cMagAlarmAcquire, "Error reading Acquire Time", lValue) Then
                    If frmSettings.txtAcquireTime.ForeColor <> Color.Black Then frmSettings.txtAcquireTime.ForeColor = Color.Black
                    pubSkipClick = True
                    ' Fast compasses use half the scale, so raw 1100 gives 40.0 instead of 80.0.
                    ' The slider still counts tenths of the shown value.
                    If pubCompass.IsFastCompass Then
                        ' With the fast scale, raw 1000 gives 36.36, shows 36.4 and sets the
                        ' slider to 364. Without it, the same raw value shows 72.7 and the slider
                        ' gets 727.
                        sValue = Format(Math.Round(lValue * (200.0# / 5500.0#), 1), "0.0")
                    Else
                        sValue = Format(Math.Round(lValue * (400.0# / 5500.0#), 1), "0.0")
                    End If
                    frmSettings.txtAcquireTime.Tag = sValue
                    frmSettings.txtAcquireTime.Text = sValue
                    frmSettings.trkAcquireTime.Value = CInt(CDbl(frmSettings.txtAcquireTime.Text) * 10)
                    pubSkipClick = False
                Else
                    If frmSettings.txtAcquireTime.ForeColor <> Color.Red Then frmSettings.txtAcquireTime.ForeColor = Color.Red
                    pubSkipClick = True
                    ' Failure and restore rebuild the slider from the box text. The scale already
                    ' applied to that text carries over without checking IsFastCompass again.
                    frmSettings.trkAcquireTime.Value = CInt(CDbl(frmSettings.txtAcquireTime.Text) * 10)
                    pubSkipClick = False
                End If
            Case SETTINGS_CLEAR
                pubSkipClick = True
                frmSettings.txtAcquireTime.ForeColor = Color.Black
                frmSettings.txtAcquireTime.Tag = ""
                frmSettings.txtAcquireTime.Text = ""
                frmSettings.trkAcquireTime.Value = frmSettings.trkAcquireTime.Minimum
                pubSkipClick = False
            Case SETTINGS_RESET
                pubSkipClick = True
                frmSettings.txtAcquireTime.Text = frmSettings.txtAcquireTime.Tag
                frmSettings.txtAcquireTime.ForeColor = Color.Black
                frmSettings.trkAcquireTime.Value = CInt(CDbl(frmSettings.txtAcquireTime.Text) * 10)
                pubSkipClick = False
        End Select

        Select Case ReadValues
            Case SETTINGS_READ
                ' The alarm limit has no slider, so only the text box and its Tag change in any
                ' mode.
                If comReadParam(eTNT_ID.ID_wMagAlarmLim, "Error reading Alarm Limit", lValue) Then
                    If frmSettings.txtAlarmLimit.ForeColor <> Color.Black Then frmSettings.txtAlarmLimit.ForeColor = Color.Black
                    pubSkipClick = True
                    ' The value is raw / 655.4, rounded to one decimal and then shown with no
                    ' decimals. Raw 6554 shows 10. Raw 32768 gives 49.997, rounds to 50.0 and
                    ' shows 50.
                    sValue = Format(Math.Round(lValue / 655.4, 1), "0")
                    ' Raw 3277 gives exactly 5.0 and is stored and shown as 5. The Tag holds this
                    ' whole-number text, so restore shows the same.
                    frmSettings.txtAlarmLimit.Tag = sValue
                    frmSettings.txtAlarmLimit.Text = sValue
                    pubSkipClick = False
                Else
                    If frmSettings.txtAlarmLimit.ForeColor <> Color.Red Then frmSettings.txtAlarmLimit.ForeColor = Color.Red
                End If
            Case SETTINGS_CLEAR
                pubSkipClick = True
                frmSettings.txtAlarmLimit.ForeColor = Color.Black
                frmSettings.txtAlarmLimit.Tag = ""
                frmSettings.txtAlarmLimit.Text = ""
                pubSkipClick = False
            Case SETTINGS_RESET
                pubSkipClick = True
                frmSettings.txtAlarmLimit.Text = frmSettings.txtAlarmLimit.Tag
                frmSettings.txtAlarmLimit.ForeColor = Color.Black
                pubSkipClick = False
        End Select

        ' Offsets, calibration gains, soft-iron options, sensor gain and reference voltage are
        ' enabled only when pubSpecial is set. Time constants and the alarm limit are not touched
        ' here.
        frmSettings.txtX.Enabled = pubSpecial
        frmSettings.txtY.Enabled = pubSpecial
        frmSettings.txtZr.Enabled = pubSpecial
        frmSettings.txtXGain.Enabled = pubSpecial
        frmSettings.txtXyGain.Enabled = pubSpecial
        frmSettings.txtXzGain.Enabled = pubSpecial
        frmSettings.txtYGain.Enabled = pubSpecial
        frmSettings.txtYxGain.Enabled = pubSpecial
        frmSettings.txtYzGain.Enabled = pubSpecial
        frmSettings.txtZGain.Enabled = pubSpecial
        frmSettings.txtZxGain.Enabled = pubSpecial
        frmSettings.txtZyGain.Enabled = pubSpecial
        ' The calibration panel needs a gyro or AV unit and Rev above 560. For gyro or AV units of
        ' lower revisions the setting is still read, but the panel stays hidden.
        frmSettings.panCal.Visible = (pubUnits.IsGyro Or pubUnits.IsAV) And pubUnits.Rev > 560
        frmSettings.chkDoSoftIron.Enabled = pubSpecial
        frmSettings.chk3DSoftIron.Enabled = pubSpecial
        frmSettings.lblGain.Enabled = pubSpecial
        frmSettings.lblGain.Enabled = pubSpecial
        ' The gain step buttons share the same flag as lblGain. They can be used only while
        ' pubSpecial is set.
        frmSettings.btnGainUp.Enabled = pubSpecial
        frmSettings.btnGainDown.Enabled = pubSpecial
        ' These Enabled settings run after the Select blocks in every mode, including a ReadValues
        ' that matched no Case.
        frmSettings.txtVRef.Enabled = pubSpecial

        ' This runs after all reads, so these colors replace any red set earlier on these labels
        ' and on lblZ.
        If pubSpecial Then
            frmSettings.lblLabelX.ForeColor = Color.Navy
            frmSettings.lblLabelY.ForeColor = Color.Navy
            frmSettings.lblLabelZ.ForeColor = Color.Navy
            frmSettings.lblZ.ForeColor = Color.Black
            frmSettings.lblLabelZr.ForeColor = Color.Navy
            frmSettings.lblXGain.ForeColor = Color.Navy
            frmSettings.lblXyGain.ForeColor = Color.Navy
            frmSettings.lblXzGain.ForeColor = Color.Navy
            frmSettings.lblYGain.ForeColor = Color.Navy
            frmSettings.lblYxGain.ForeColor = Color.Navy
            frmSettings.lblYzGain.ForeColor = Color.Navy
            frmSettings.lblZGain.ForeColor = Color.Navy
            frmSettings.lblZxGain.ForeColor = Color.Navy
            frmSettings.lblZyGain.ForeColor = Color.Navy
            frmSettings.lblLabelGain.ForeColor = Color.Navy
            frmSettings.lblVRef.ForeColor = Color.Navy
        Else
            ' With pubSpecial off, lblZ also turns dark gray, although it holds the Z offset value
            ' rather than a caption.
            frmSettings.lblLabelX.ForeColor = Color.DarkGray
            frmSettings.lblLabelY.ForeColor = Color.DarkGray
            frmSettings.lblLabelZ.ForeColor = Color.DarkGray
            frmSettings.lblZ.ForeColor = Color.DarkGray
            frmSettings.lblLabelZr.ForeColor = Color.DarkGray
            frmSettings.lblXGain.ForeColor = Color.DarkGray
            frmSettings.lblXyGain.ForeColor = Color.DarkGray
            frmSettings.lblXzGain.ForeColor = Color.DarkGray
            frmSettings.lblYGain.ForeColor = Color.DarkGray
            frmSettings.lblYxGain.ForeColor = Color.DarkGray
            frmSettings.lblYzGain.ForeColor = Color.DarkGray
            frmSettings.lblZGain.ForeColor = Color.DarkGray
            frmSettings.lblZxGain.ForeColor = Color.DarkGray
            frmSettings.lblZyGain.ForeColor = Color.DarkGray
            frmSettings.lblLabelGain.ForeColor = Color.DarkGray
            frmSettings.lblVRef.ForeColor = Color.DarkGray
        End If

        ' This is cleared even when some of the reads above failed.
        pubNeedToReadMagnetic = False
        ' This is evaluated last so it sees the final Text and Tag of every field.
        frmSettings.btnApply.Enabled = frmSettings.DirtyAll()
    End Sub

End Module
