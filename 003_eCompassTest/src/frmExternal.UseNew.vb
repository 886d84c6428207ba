' Writes newly calculated magnetometer offsets and soft-iron gains to the connected unit and logs
' each change. Values go out in a fixed order: X, Y and Z offsets, then the gain terms, then the
' soft-iron enable flag and the 3D soft-iron flag. Each value is sent only when it differs from
' the form's cached copy, and the cache is updated only after a successful write, so the cache
' follows what has actually been written. Any failed write, or closing the gains dialog with
' anything but Yes or No, jumps to a shared exit label. Everything written up to that point stays
' written, and the later steps are skipped.
Imports Compass

Partial Public Class frmExternal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clicking again with nothing changed sends nothing to the unit, because every write is
    ''' guarded by a comparison with one of the frmCurrent* fields.
    ''' </summary>
    Private Sub btnUseNew_Click(ByVal _
    eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _
    btnUseNew.Click

        Dim tempValue As Integer
        Dim GainsOutOfLimits As Boolean
        Dim CurSoftIron As String

        ' Both buttons are disabled while the writes run. The exit label re-enables only
        ' btnUseOld, so btnUseNew stays disabled after success and after failure alike.
        btnUseOld.Enabled = False
        btnUseNew.Enabled = False

        ' The label text is compared directly with the cached value. The text then goes through
        ' CInt, which rounds fractional text to the nearest integer and raises an exception on
        ' text that is not numeric.
        If lblNewOffsetX.Text <> frmCurrentOffsetX Then
            tempValue = CInt(lblNewOffsetX.Text)
            ' pubRes holds the success result of the write; the message string is passed along
            ' with the parameter ID and the value.
            pubRes = comWriteParam(eTNT_ID.ID_wMagXoffset, "Error writing Mag X Offset", tempValue)
            If pubRes Then
                ' Every LogIt call in this method passes a name, the old value, the new value, the
                ' time, a status ("" or "FAILED"), the unit serial number and a flag. The flag is
                ' False for offsets and flags, and True for gains.
                pubSettingsLog.LogIt("X Offset", frmCurrentOffsetX, lblNewOffsetX.Text, Now, "", pubUnits.SerialNum, False)
            Else
                pubSettingsLog.LogIt("X Offset", frmCurrentOffsetX, lblNewOffsetX.Text, Now, "FAILED", pubUnits.SerialNum, False)
                ' Jumping out here skips the Y and Z offsets, all gains, both flags, the "saved"
                ' message and the font reset, and leaves frmNeedToApply unchanged.
                GoTo thereWasAnError
            End If

            ' Updating the cache only on success means a retry after a failure resends this axis.
            frmCurrentOffsetX = lblNewOffsetX.Text
        End If

        ' The Y offset follows the same rule as X: write it only if it changed, and update the
        ' cache only after success.
        If lblNewOffsetY.Text <> frmCurrentOffsetY Then
            tempValue = CInt(lblNewOffsetY.Text)
            pubRes = comWriteParam(eTNT_ID.ID_wMagYoffset, "Error writing Mag Y Offset", tempValue)
            If pubRes Then
                pubSettingsLog.LogIt("Y Offset", frmCurrentOffsetY, lblNewOffsetY.Text, Now, "", pubUnits.SerialNum, False)
            Else
                pubSettingsLog.LogIt("Y Offset", frmCurrentOffsetY, lblNewOffsetY.Text, Now, "FAILED", pubUnits.SerialNum, False)
                GoTo thereWasAnError
            End If

            frmCurrentOffsetY = lblNewOffsetY.Text
        End If

        ' In 3D mode the Z offset goes to ID_wMagZoffset. Otherwise it goes to ID_wMagZoffset2,
        ' and only when chkUseZOffset is checked. Both paths log under the same "Z Offset" name
        ' and share frmCurrentOffsetZ.
        If pubExternal2D = CALEXTERNAL_3D Then
            If lblNewOffsetZ.Text <> frmCurrentOffsetZ Then
                ' Inside this branch pubExternal2D already equals CALEXTERNAL_3D, so this
                ' condition is always true and chkUseZOffset has no effect here.
                If pubExternal2D = CALEXTERNAL_3D Or chkUseZOffset.Checked Then
                    tempValue = CInt(lblNewOffsetZ.Text)
                    pubRes = comWriteParam(eTNT_ID.ID_wMagZoffset, "Error writing Mag Z Offset", tempValue)
                    If pubRes Then
                        pubSettingsLog.LogIt("Z Offset", frmCurrentOffsetZ, lblNewOffsetZ.Text, Now, "", pubUnits.SerialNum, False)
                    Else
                        pubSettingsLog.LogIt("Z Offset", frmCurrentOffsetZ, lblNewOffsetZ.Text, Now, "FAILED", pubUnits.SerialNum, False)
                        GoTo thereWasAnError
                    End If

                    frmCurrentOffsetZ = lblNewOffsetZ.Text
                End If
            End If
        Else
            ' VB's And on Booleans evaluates both sides. That does no harm here because both sides
            ' are simple comparisons.
            If chkUseZOffset.Checked And (lblNewOffsetZ.Text <> frmCurrentOffsetZ) Then
                tempValue = CInt(lblNewOffsetZ.Text)
                pubRes = comWriteParam(eTNT_ID.ID_wMagZoffset2, "Error writing Mag Zr Offset", tempValue)
                If pubRes Then
                    pubSettingsLog.LogIt("Z Offset", frmCurrentOffsetZ, lblNewOffsetZ.Text, Now, "", pubUnits.SerialNum, False)
                Else
                    pubSettingsLog.LogIt("Z Offset", frmCurrentOffsetZ, lblNewOffsetZ.Text, Now, "FAILED", pubUnits.SerialNum, False)
                    GoTo thereWasAnError
                End If

                frmCurrentOffsetZ = lblNewOffsetZ.Text
            End If
        End If

        ' Gain checks and gain writes happen only while the soft-iron box is checked. The enable
        ' flag itself is handled further down either way.
        If chkUseSoftIron.Checked Then
            ' Check the gains to verify that they are within the limits that
            '   we were expecting.
            Dim DoSoftIron As Boolean = True

            ' Or does not short-circuit, so all four checks always run. The diagonal terms X and Y
            ' are checked against a nominal value of 1.0, and the cross terms XY and YX against 0.
            GainsOutOfLimits = Not calGainWithinLimits(pubExtCompensationData.UsrXGain, 1.0, pubExtGainThreshold) Or _
                Not calGainWithinLimits(pubExtCompensationData.UsrYGain, 1.0, pubExtGainThreshold) Or _
                Not calGainWithinLimits(pubExtCompensationData.UsrXYGain, 0, pubExtGainThreshold) Or _
                Not calGainWithinLimits(pubExtCompensationData.UsrYXGain, 0, pubExtGainThreshold)

            ' The five 3D terms are checked only when the 2D terms passed and 3D soft iron is on.
            ' Z is checked against 1 and the cross terms against 0.
            If Not GainsOutOfLimits And pubExtCompensationData.D3SoftIron Then
                GainsOutOfLimits = Not calGainWithinLimits(pubExtCompensationData.UsrXZGain, 0, pubExtGainThreshold) Or _
                    Not calGainWithinLimits(pubExtCompensationData.UsrYZGain, 0, pubExtGainThreshold) Or _
                    Not calGainWithinLimits(pubExtCompensationData.UsrZXGain, 0, pubExtGainThreshold) Or _
                    Not calGainWithinLimits(pubExtCompensationData.UsrZGain, 1, pubExtGainThreshold) Or _
                    Not calGainWithinLimits(pubExtCompensationData.UsrZYGain, 0, pubExtGainThreshold)
            End If

            ' If any gain is out of limits, frmGains asks for confirmation. Yes applies the gains
            ' anyway. No skips them and unchecks the box; pubSkipClick is set only for the
            ' duration of that uncheck. Any other result exits with the offsets already written
            ' and no gains or flags.
            If GainsOutOfLimits Then
                ' Ask whether to apply the soft-iron compensation gains
                pubDialogRes = frmGains.ShowDialog()
                Select Case pubDialogRes
                    Case System.Windows.Forms.DialogResult.Yes
                        DoSoftIron = True
                    Case System.Windows.Forms.DialogResult.No
                        DoSoftIron = False
                        pubSkipClick = True
                        ' With the box now unchecked, the enable-flag step below writes 0 if the
                        ' cached flag is "1".
                        chkUseSoftIron.Checked = False
                        pubSkipClick = False
                    Case Else
                        GoTo thereWasAnError
                End Select
            End If

            ' Raw gains are fixed-point values where 16384 means 1.0, while the cached gains are
            ' stored as ratios. Both sides are scaled to raw counts and rounded with CLng before
            ' comparing. Example: cached 1.0 gives 16384, and a raw value of 16500 differs, so it
            ' is written and logged as 16500/16384 = "1.0071".
            If DoSoftIron Then
                'User gains (application-specific) - X gain
                If CLng(pubExtCompensationData.UsrXGain) <> CLng(frmCurrentUsrMagXGain * 16384) Then
                    ' CInt raises OverflowException if the raw value is outside the Int32 range.
                    tempValue = CInt(pubExtCompensationData.UsrXGain)
                    pubRes = comWriteParam(eTNT_ID.ID_wUsrXgain, "Error writing X Gain", tempValue)
                    If pubRes Then
                        pubSettingsLog.LogIt("X", frmCurrentUsrMagXGain, Format(pubExtCompensationData.UsrXGain / 16384, "0.0000"), Now, "", pubUnits.SerialNum, True)
                    Else
                        pubSettingsLog.LogIt("X", frmCurrentUsrMagXGain, Format(pubExtCompensationData.UsrXGain / 16384, "0.0000"), Now, "FAILED", pubUnits.SerialNum, True)
                        GoTo thereWasAnError
                    End If

                    ' The cache is stored as a ratio (raw/16384) so that the next comparison
                    ' scales it back with the same factor.
                    frmCurrentUsrMagXGain = pubExtCompensationData.UsrXGain / 16384
                End If

                ' XY gain
                If CLng(pubExtCompensationData.UsrXYGain) <> CLng(frmCurrentUsrMagXyGain * 16384) Then
                    ' The XY cross term is written after X and before Y. The order of the gain
                    ' writes is X, XY, Y, YX, then the 3D terms.
                    tempValue = CInt(pubExtCompensationData.UsrXYGain)
                    pubRes = comWriteParam(eTNT_ID.ID_wUsrXYgain, "Error writing Xy Gain", tempValue)
                    If pubRes Then
                        pubSettingsLog.LogIt("Xy", frmCurrentUsrMagXyGain, Format(pubExtCompensationData.UsrXYGain / 16384, "0.0000"), Now, "", pubUnits.SerialNum, True)
                    Else
                        pubSettingsLog.LogIt("Xy", frmCurrentUsrMagXyGain, Format(pubExtCompensationData.UsrXYGain / 16384, "0.0000"), Now, "FAILED", pubUnits.SerialNum, True)
                        GoTo thereWasAnError
                    End If

                    frmCurrentUsrMagXyGain = pubExtCompensationData.UsrXYGain / 16384
                End If

                'User gains (application-specific) - Y gain
                If CLng(pubExtCompensationData.UsrYGain) <> CLng(frmCurrentUsrMagYGain * 16384) Then
                    ' The Y gain follows the same compare, write, log and cache steps as X.
                    tempValue = CInt(pubExtCompensationData.UsrYGain)
                    pubRes = comWriteParam(eTNT_ID.ID_wUsrYgain, "Error writing Y Gain", tempValue)
                    If pubRes Then
                        pubSettingsLog.LogIt("Y", frmCurrentUsrMagYGain, Format(pubExtCompensationData.UsrYGain / 16384, "0.0000"), Now, "", pubUnits.SerialNum, True)
                    Else
                        pubSettingsLog.LogIt("Y", frmCurrentUsrMagYGain, Format(pubExtCompensationData.UsrYGain / 16384, "0.0000"), Now, "FAILED", pubUnits.SerialNum, True)
                        GoTo thereWasAnError
                    End If

                    frmCurrentUsrMagYGain = pubExtCompensationData.UsrYGain / 16384
                End If

                ' YX gain
                If CLng(pubExtCompensationData.UsrYXGain) <> CLng(frmCurrentUsrMagYxGain * 16384) Then
                    ' The YX cross term is written last among the 2D terms. A failure here leaves
                    ' X, XY and Y already written.
                    tempValue = CInt(pubExtCompensationData.UsrYXGain)
                    pubRes = comWriteParam(eTNT_ID.ID_wUsrYXgain, "Error writing Yx Gain", tempValue)
                    If pubRes Then
                        pubSettingsLog.LogIt("Yx", frmCurrentUsrMagYxGain, Format(pubExtCompensationData.UsrYXGain / 16384, "0.0000"), Now, "", pubUnits.SerialNum, True)
                    Else
                        pubSettingsLog.LogIt("Yx", frmCurrentUsrMagYxGain, Format(pubExtCompensationData.UsrYXGain / 16384, "0.0000"), Now, "FAILED", pubUnits.SerialNum, True)
                        GoTo thereWasAnError
                    End If

                    frmCurrentUsrMagYxGain = pubExtCompensationData.UsrYXGain / 16384
                End If

                ' 3D Soft-iron compensation
                If pubExtCompensationData.D3SoftIron Then
                    ' XZ gain
                    If CLng(pubExtCompensationData.UsrXZGain) <> CLng(frmCurrentUsrMagXzGain * 16384) Then
                        ' This branch runs only when D3SoftIron is set. It writes XZ, YZ, ZX, Z
                        ' and ZY in that order, each with the same 16384 scaling.
                        tempValue = CInt(pubExtCompensationData.UsrXZGain)
                        pubRes = comWriteParam(eTNT_ID.ID_wUsrXZgain, "Error writing Xz Gain", tempValue)
                        If pubRes Then
                            pubSettingsLog.LogIt("Xz", frmCurrentUsrMagXzGain, Format(pubExtCompensationData.UsrXZGain / 16384, "0.0000"), Now, "", pubUnits.SerialNum, True)
                        Else
                            pubSettingsLog.LogIt("Xz", frmCurrentUsrMagXzGain, Format(pubExtCompensationData.UsrXZGain / 16384, "0.0000"), Now, "FAILED", pubUnits.SerialNum, True)
                            GoTo thereWasAnError
                        End If

                        frmCurrentUsrMagXzGain = pubExtCompensationData.UsrXZGain / 16384
                    End If

                    ' Yz gain
                    If CLng(pubExtCompensationData.UsrYZGain) <> CLng(frmCurrentUsrMagYzGain * 16384) Then
                        ' The YZ term uses the same compare, write, log and cache steps as the
                        ' other gains.
                        tempValue = CInt(pubExtCompensationData.UsrYZGain)
                        pubRes = comWriteParam(eTNT_ID.ID_wUsrYZgain, "Error writing Yz Gain", tempValue)
                        If pubRes Then
                            pubSettingsLog.LogIt("Yz", frmCurrentUsrMagYzGain, Format(pubExtCompensationData.UsrYZGain / 16384, "0.0000"), Now, "", pubUnits.SerialNum, True)
                        Else
                            pubSettingsLog.LogIt("Yz", frmCurrentUsrMagYzGain, Format(pubExtCompensationData.UsrYZGain / 16384, "0.0000"), Now, "FAILED", pubUnits.SerialNum, True)
                            GoTo thereWasAnError
                        End If

                        frmCurrentUsrMagYzGain = pubExtCompensationData.UsrYZGain / 16384
                    End If

                    ' ZX gain
                    If CLng(pubExtCompensationData.UsrZXGain) <> CLng(frmCurrentUsrMagZxGain * 16384) Then
                        ' The ZX term uses the same compare, write, log and cache steps.
                        tempValue = CInt(pubExtCompensationData.UsrZXGain)
                        pubRes = comWriteParam(eTNT_ID.ID_wUsrZXgain, "Error writing Zx Gain", tempValue)
                        If pubRes Then
                            pubSettingsLog.LogIt("Zx", frmCurrentUsrMagZxGain, Format(pubExtCompensationData.UsrZXGain / 16384, "0.0000"), Now, "", pubUnits.SerialNum, True)
                        Else
                            pubSettingsLog.LogIt("Zx", frmCurrentUsrMagZxGain, Format(pubExtCompensationData.UsrZXGain / 16384, "0.0000"), Now, "FAILED", pubUnits.SerialNum, True)
                            GoTo thereWasAnError
                        End If

                        frmCurrentUsrMagZxGain = pubExtCompensationData.UsrZXGain / 16384
                    End If

                    ' Z gain
                    If CLng(pubExtCompensationData.UsrZGain) <> CLng(frmCurrentUsrMagZGain * 16384) Then
                        ' Z is the diagonal term on this axis; its nominal value in the limits
                        ' check above is 1.
                        tempValue = CInt(pubExtCompensationData.UsrZGain)
                        pubRes = comWriteParam(eTNT_ID.ID_wUsrZgain, "Error writing Z Gain", tempValue)
                        If pubRes Then
                            pubSettingsLog.LogIt("Z", frmCurrentUsrMagZGain, Format(pubExtCompensationData.UsrZGain / 16384, "0.0000"), Now, "", pubUnits.SerialNum, True)
                        Else
                            pubSettingsLog.LogIt("Z", frmCurrentUsrMagZGain, Format(pubExtCompensationData.UsrZGain / 16384, "0.0000"), Now, "FAILED", pubUnits.SerialNum, True)
                            GoTo thereWasAnError
                        End If

                        frmCurrentUsrMagZGain = pubExtCompensationData.UsrZGain / 16384
                    End If

                    ' ZY gain
                    If CLng(pubExtCompensationData.UsrZYGain) <> CLng(frmCurrentUsrMagZyGain * 16384) Then
                        ' ZY is the last gain written. A failure here leaves every earlier gain
                        ' already on the unit.
                        tempValue = CInt(pubExtCompensationData.UsrZYGain)
                        pubRes = comWriteParam(eTNT_ID.ID_wUsrZYgain, "Error writing Zy Gain", tempValue)
                        If pubRes Then
                            pubSettingsLog.LogIt("Zy", frmCurrentUsrMagZyGain, Format(pubExtCompensationData.UsrZYGain / 16384, "0.0000"), Now, "", pubUnits.SerialNum, True)
                        Else
                            pubSettingsLog.LogIt("Zy", frmCurrentUsrMagZyGain, Format(pubExtCompensationData.UsrZYGain / 16384, "0.0000"), Now, "FAILED", pubUnits.SerialNum, True)
                            GoTo thereWasAnError
                        End If

                        frmCurrentUsrMagZyGain = pubExtCompensationData.UsrZYGain / 16384
                    End If
                End If
            End If
        End If

        ' The checkbox state becomes 1 or 0 and is compared with the cached flag, which this
        ' method stores as "1" or "0". The step runs whether or not the box is checked, so
        ' unchecking it writes 0.
        If If(chkUseSoftIron.Checked, 1, 0) <> CInt(frmCurrentDoSoftIron) Then
            If chkUseSoftIron.Checked Then
                tempValue = 1
            Else
                tempValue = 0
            End If
            ' The old value is normalized for the log: anything other than "1" after trimming is
            ' logged as "0".
            If Trim(frmCurrentDoSoftIron) = "1" Then
                CurSoftIron = "1"
            Else
                CurSoftIron = "0"
            End If
            ' The enable flag is written only after all offsets and gains have succeeded.
            pubRes = comWriteParam(eTNT_ID.ID_fDoSoftIron, "Error writing Do Soft Iron", tempValue)
            If pubRes Then
                pubSettingsLog.LogIt("Use Soft Iron Gains", CurSoftIron, Trim(CStr(tempValue)), Now, "", pubUnits.SerialNum, False)
            Else
                pubSettingsLog.LogIt("Use Soft Iron Gains", CurSoftIron, Trim(CStr(tempValue)), Now, "FAILED", pubUnits.SerialNum, False)
                GoTo thereWasAnError
            End If

            If chkUseSoftIron.Checked Then
                ' The cache stores text, to match how it is compared and logged above.
                frmCurrentDoSoftIron = "1"
            Else
                frmCurrentDoSoftIron = "0"
            End If
        End If

        ' The 3D flag is sent as 1 or 0. The comparison and the cache update both use D3SoftIron's
        ' own value rather than tempValue.
        If pubExtCompensationData.D3SoftIron <> CInt(frmCurrent3DSoftIron) Then
            ' Write new value.
            If pubExtCompensationData.D3SoftIron Then
                tempValue = 1
            Else
                tempValue = 0
            End If
            If Trim(frmCurrent3DSoftIron) = "1" Then
                CurSoftIron = "1"
            Else
                CurSoftIron = "0"
            End If
            ' The 3D flag goes to ID_fApplySoftIronToCCD. It is the last parameter written by this
            ' method.
            pubRes = comWriteParam(eTNT_ID.ID_fApplySoftIronToCCD, "Error writing 3D Soft Iron", tempValue)

            If pubRes Then
                pubSettingsLog.LogIt("3D Soft Iron", CurSoftIron, Trim(CStr(tempValue)), Now, "", pubUnits.SerialNum, False)
            Else
                pubSettingsLog.LogIt("3D Soft Iron", CurSoftIron, Trim(CStr(tempValue)), Now, "FAILED", pubUnits.SerialNum, False)
                GoTo thereWasAnError
            End If

            ' The cache is set from the text form of D3SoftIron itself, not from the 1 or 0 that
            ' was sent.
            frmCurrent3DSoftIron = Trim(CStr(pubExtCompensationData.D3SoftIron))
        End If

        ' Execution reaches this point only when every needed write succeeded, so frmNeedToApply
        ' is cleared only on full success.
        frmNeedToApply = False

        ' On success the old-value labels go back to regular weight and the new-value labels are
        ' shown in bold, all at 8 point.
        lblOldOffsetX.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        lblNewOffsetX.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))

        lblOldOffsetY.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        lblNewOffsetY.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))

        lblOldOffsetZ.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        lblNewOffsetZ.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))

        ' This message is set only on the success path. Every failure jumps past it.
        lblResults.Text = "New offsets have been saved"

' The success path also falls through to this label, so both outcomes end by re-enabling
' btnUseOld.
thereWasAnError:

        btnUseOld.Enabled = True
    End Sub
End Class
