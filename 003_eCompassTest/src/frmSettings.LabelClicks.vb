' Handles clicks, scrolls, key presses and value changes on the settings form. Most handlers only
' call mdiMain.SetMessage(False, "") and Me.Focus(), so clicking any label or moving any trackbar
' runs the same step. Editable controls hold their last applied value in Tag. A value that differs
' from Tag turns the control blue and enables btnApply; a value equal to Tag restores the normal
' color and leaves btnApply to DirtyAll. Enter presses Apply and tabs onward, Escape restores the
' Tag value, and the shared pubSkipClick flag lets code set a control without its change handler
' reacting.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports eCompassTest.modSettings
Partial Public Class frmSettings
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Labels cannot take focus themselves, so each label Click handler in this file runs only the
    ''' common SetMessage and Me.Focus pair. The handlers down to lblZyGain differ only in the
    ''' control named in Handles.
    ''' </summary>
    Private Sub lblGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblGain.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblGainHidden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblGainHidden.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblGyroTC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblGyroTC.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblGyroTCMax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblGyroTCMax.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblGyroTCMin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblGyroTCMin.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblGyroWarning_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblGyroWarning.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblHDGRate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblHDGRate.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblHDTRate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblHDTRate.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblHeadingFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblHeadingFilter.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblHiddenGyroTCIrrelevant_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblHiddenGyroTCIrrelevant.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblHTMRate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblHTMRate.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblJ2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblJ2.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblKnee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblKnee.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblKneeUnits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblKneeUnits.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelGain.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelX.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelY.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelZ.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelZr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelZr.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblMagOffsets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblMagOffsets.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblMagTC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblMagTC.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblMagTCMax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblMagTCMax.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblMagTCMin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblMagTCMin.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblNCDRate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNCDRate.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblNMEA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNMEA.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblPitch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPitch.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblPitchUnits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPitchUnits.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRCDRate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRCDRate.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblReadings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblReadings.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRecBIN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRecBIN.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRecCCD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRecCCD.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRecHDG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRecHDG.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRecHDT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRecHDT.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRecHTM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRecHTM.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRecNCD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRecNCD.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRecNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRecNo.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRecRCD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRecRCD.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRecXDR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRecXDR.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRecYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRecYes.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblResetLevel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblResetLevel.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblResetLevelUnits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblResetLevelUnits.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRJ12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRJ12.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRoll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRoll.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRollUnits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRollUnits.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblRS485Multidrop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRS485Multidrop.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblSample_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSample.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblSampleMax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSampleMax.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblSampleMin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSampleMin.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblScaleAdjust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblScaleAdjust.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblScaleAdjustMax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblScaleAdjustMax.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblScaleAdjustMid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblScaleAdjustMid.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblScaleAdjustMin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblScaleAdjustMin.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblTiltOffsets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTiltOffsets.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblTiltTC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTiltTC.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblTiltTCMax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTiltTCMax.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblTiltTCMin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTiltTCMin.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblTrkAcquireTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTrkAcquireTime.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblTrkAlarmTC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTrkAlarmTC.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblTrkDiffGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTrkDiffGain.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblTrkSample_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTrkSample.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblTrkScaleAdjust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTrkScaleAdjust.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblUserGains_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUserGains.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblVariation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblVariation.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblVariationUnits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblVariationUnits.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblVRef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblVRef.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblWarn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblWarn.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblWarnUnits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblWarnUnits.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblXDRHas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblXDRHas.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblXDRRate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblXDRRate.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblXGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblXGain.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblXyGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblXyGain.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblXzGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblXzGain.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblYGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblYGain.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblYxGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblYxGain.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblYzGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblYzGain.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblZ.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblZGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblZGain.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblZxGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblZxGain.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblZyGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblZyGain.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Scroll fires repeatedly while the thumb moves, so these handlers run the common pair on
    ''' every step. None of them reads or stores the trackbar value.
    ''' </summary>
    Private Sub trkSample_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trkSample.Scroll
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub trkScaleAdjust_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trkScaleAdjust.Scroll
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub trkAcquireTime_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trkAcquireTime.Scroll
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub trkAlarmTC_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trkAlarmTC.Scroll
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub trkDiffGain_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trkDiffGain.Scroll
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub trkGyroTC_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trkGyroTC.Scroll
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub trkMagTC_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trkMagTC.Scroll
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Keyboard shortcuts for the RS485 multidrop check box: Enter applies, and Escape discards the
    ''' pending change.
    ''' </summary>
    Private Sub chkRS485Multidrop_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles chkRS485Multidrop.KeyPress
        ' Asc gives the character code of the key, which matches the Keys values compared below:
        ' Enter is 13 (carriage return) and Escape is 27.
        Select Case VB.Asc(eventArgs.KeyChar)
            Case System.Windows.Forms.Keys.Enter
                ' Setting Handled stops the check box from processing the character any further.
                eventArgs.Handled = True
                ' Apply runs first so the value is committed, then SendKeys queues a Tab keystroke
                ' that moves focus to the next control in tab order.
                btnApply.PerformClick()
                System.Windows.Forms.SendKeys.Send("{TAB}")
            Case System.Windows.Forms.Keys.Escape
                eventArgs.Handled = True
                ' Tag holds the applied state. Option Strict Off lets that Object be assigned to
                ' the Boolean Checked through a late-bound conversion.
                chkRS485Multidrop.Checked = chkRS485Multidrop.Tag
                If chkRS485Multidrop.ForeColor <> Drawing.Color.Navy Then
                    chkRS485Multidrop.ForeColor = Drawing.Color.Navy
                End If
                ' Navy is the unchanged color for check boxes. With this control reverted, whether
                ' Apply stays enabled is left to DirtyAll.
                btnApply.Enabled = DirtyAll()
        End Select
    End Sub

#Region "Vertical Mount"

    ''' <summary>
    ''' Colors the vertical mount check box and updates Apply whenever its state changes, unless
    ''' pubSkipClick shows that code made the change.
    ''' </summary>
    Private Sub chkVerticalMount_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVerticalMount.CheckedChanged
        mdiMain.SetMessage(False, "")
        Me.Focus()
        ' The SetMessage and Focus pair above still runs when the flag is set; only the dirty
        ' tracking is skipped.
        If pubSkipClick = True Then
            Exit Sub
        End If
        ' Tag is compared as text, so it must hold "True" or "False" in the same form
        ' Checked.ToString produces. For example, Checked True against Tag "False" takes the blue
        ' branch.
        If chkVerticalMount.Checked.ToString <> chkVerticalMount.Tag Then
            If chkVerticalMount.ForeColor <> Drawing.Color.Blue Then
                chkVerticalMount.ForeColor = Drawing.Color.Blue
            End If
            ' One changed control is enough to enable Apply, so DirtyAll is not consulted on this
            ' branch.
            btnApply.Enabled = True
        Else
            If chkVerticalMount.ForeColor <> Drawing.Color.Navy Then
                chkVerticalMount.ForeColor = Drawing.Color.Navy
            End If
            ' Back at the applied value, Apply's state is left to DirtyAll.
            btnApply.Enabled = DirtyAll()
        End If
    End Sub

    ''' <summary>
    ''' Same Enter and Escape handling as chkRS485Multidrop_KeyPress, for the vertical mount box.
    ''' </summary>
    Private Sub chkVerticalMount_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles chkVerticalMount.KeyPress
        Select Case VB.Asc(eventArgs.KeyChar)
            Case System.Windows.Forms.Keys.Enter
                eventArgs.Handled = True
                btnApply.PerformClick()
                System.Windows.Forms.SendKeys.Send("{TAB}")
            Case System.Windows.Forms.Keys.Escape
                eventArgs.Handled = True
                ' Restoring Checked raises CheckedChanged when the value actually changes, and
                ' that handler recolors the box and updates Apply. The lines after give the same
                ' outcome when Checked already matched Tag and no event fires.
                chkVerticalMount.Checked = chkVerticalMount.Tag
                If chkVerticalMount.ForeColor <> Drawing.Color.Navy Then
                    chkVerticalMount.ForeColor = Drawing.Color.Navy
                End If
                btnApply.Enabled = DirtyAll()
        End Select
    End Sub
#End Region

#Region "BNR Rate"
    Private Sub lblBNRRate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblBNRRate.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Enter applies the BNR rate choice; Escape puts back the index saved in Tag.
    ''' </summary>
    Private Sub cboBNRRate_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboBNRRate.KeyPress
        Select Case VB.Asc(eventArgs.KeyChar)
            Case System.Windows.Forms.Keys.Enter
                eventArgs.Handled = True
                btnApply.PerformClick()
                System.Windows.Forms.SendKeys.Send("{TAB}")
            Case System.Windows.Forms.Keys.Escape
                eventArgs.Handled = True
                ' pubSkipClick is raised around the assignment so cboBNRRate_SelectedIndexChanged
                ' exits early and the restore is not treated as a user edit. It must be cleared
                ' again, or every later handler that checks it would skip its work.
                pubSkipClick = True
                cboBNRRate.SelectedIndex = cboBNRRate.Tag
                pubSkipClick = False
                ' Black is the unchanged color for the combo box, matching the else branch of
                ' cboBNRRate_SelectedIndexChanged.
                If cboBNRRate.ForeColor <> Drawing.Color.Black Then
                    cboBNRRate.ForeColor = Drawing.Color.Black
                End If
                btnApply.Enabled = DirtyAll()
        End Select
    End Sub

    ''' <summary>
    ''' Compares the new index with the applied one, colors the combo and updates Apply, then
    ''' recomputes whether the gyro warning label shows.
    ''' </summary>
    Private Sub cboBNRRate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBNRRate.SelectedIndexChanged
        mdiMain.SetMessage(False, "")
        Me.Focus()
        If pubSkipClick = True Then
            Exit Sub
        End If
        ' Val turns Tag into a number before comparing. For example, SelectedIndex 2 against Tag
        ' "0" marks the combo as changed.
        If cboBNRRate.SelectedIndex <> Val(cboBNRRate.Tag) Then
            If cboBNRRate.ForeColor <> Drawing.Color.Blue Then
                cboBNRRate.ForeColor = Drawing.Color.Blue
            End If
            btnApply.Enabled = True
        Else
            If cboBNRRate.ForeColor <> Drawing.Color.Black Then
                cboBNRRate.ForeColor = Drawing.Color.Black
            End If

            btnApply.Enabled = DirtyAll()
        End If
        ' Recomputed after each user selection, before Apply is pressed. It is not reached when
        ' pubSkipClick caused the early exit.
        lblGyroWarning.Visible = propShowGyroWarning()
    End Sub

    Private Sub lblRecBNR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRecBNR.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub


    ''' <summary>
    ''' Clicks on this panel get the same handling as label clicks.
    ''' </summary>
    Private Sub panRecBNRHidden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles panRecBNRHidden.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Turns on recording of the sentence at index 8 and writes that choice straight to the XML
    ''' settings file, without going through btnApply.
    ''' </summary>
    Private Sub optRecBNRYes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optRecBNRYes.CheckedChanged
        Dim i As Integer

        ' Index 8 in pubRecord.Sentence is the entry these BNR controls use;
        ' txtRecBNRReadings_LostFocus passes the same index.
        i = 8

        mdiMain.SetMessage(False, "")
        Me.Focus()
        ' CheckedChanged also fires when this button is cleared, so the mask is changed only when
        ' the button becomes checked.
        If optRecBNRYes.Checked = True Then
            ' SentenceType is a bit mask and Or sets the bits of ThisType. For example, 5 Or 8
            ' gives 13, and bits already set stay set.
            pubRecord.SentenceType = pubRecord.SentenceType Or pubRecord.Sentence(i).ThisType
        End If
        ' SavedSentenceType is copied from SentenceType on every call, including calls where the
        ' mask was left unchanged.
        pubRecord.SavedSentenceType = pubRecord.SentenceType
        ' The XML node key is built from the sentence's Abbreviation plus "RecordValue", so the
        ' same pattern can address any sentence index.
        pubXmlRecordNode(pubRecord.Sentence(i).Abbreviation & "RecordValue").InnerText = "1"
        ' Saving here makes the record choice persistent at once, independent of btnApply and
        ' DirtyAll.
        pubXmlFile.Save(pubXmlFileName)
    End Sub

    ''' <summary>
    ''' Mirror of optRecBNRYes_CheckedChanged that clears the sentence's bits and writes "0"
    ''' instead.
    ''' </summary>
    Private Sub optRecBNRNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optRecBNRNo.CheckedChanged
        Dim i As Integer

        i = 8

        mdiMain.SetMessage(False, "")
        Me.Focus()
        If optRecBNRNo.Checked = True Then
            ' And Not clears only the bits of ThisType. For example, with SentenceType 13 and
            ' ThisType 8, 13 And Not 8 gives 5, and clearing bits that are already clear leaves
            ' the mask unchanged.
            pubRecord.SentenceType = pubRecord.SentenceType And Not pubRecord.Sentence(i).ThisType
        End If
        pubRecord.SavedSentenceType = pubRecord.SentenceType
        pubXmlRecordNode(pubRecord.Sentence(i).Abbreviation & "RecordValue").InnerText = "0"
        pubXmlFile.Save(pubXmlFileName)
    End Sub

    Private Sub txtRecBNRReadings_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRecBNRReadings.GotFocus
        mdiMain.SetMessage(False, "")
        Me.Focus()
        ' Selecting all the text lets the first keystroke replace the old count.
        txtRecBNRReadings.SelectAll()
        ' Tag captures the text as it was on entry, so it holds the value from before this edit.
        txtRecBNRReadings.Tag = txtRecBNRReadings.Text
    End Sub

    ''' <summary>
    ''' Only Enter is handled, and it is turned into a Tab, which moves focus away and so triggers
    ''' the LostFocus handler. Escape gets no special treatment in this box.
    ''' </summary>
    Private Sub txtRecBNRReadings_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRecBNRReadings.KeyPress
        Select Case VB.Asc(eventArgs.KeyChar)
            Case System.Windows.Forms.Keys.Enter
                eventArgs.Handled = True
                System.Windows.Forms.SendKeys.Send("{TAB}")
        End Select
    End Sub

    Private Sub txtRecBNRReadings_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRecBNRReadings.LostFocus
        ' Index 8 matches the sentence index used by the BNR record radio buttons, so the shared
        ' routine works on the same entry.
        txtRecReadingsLostFocus(8)
    End Sub
#End Region

#Region "PR Gyros"
    ''' <summary>
    ''' Handles chkPRGyrosEnabled despite its name. It tracks whether the box differs from its
    ''' applied value, then shows or enables the pitch and roll gyro time constant controls.
    ''' </summary>
    Private Sub chkRollGyroEnabled_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPRGyrosEnabled.CheckedChanged
        mdiMain.SetMessage(False, "")
        Me.Focus()
        ' When pubSkipClick is set, the visibility and enabled state below are not refreshed
        ' either and stay as they were.
        If pubSkipClick = True Then
            Exit Sub
        End If

        ' Same text comparison against Tag as the vertical mount box, with Navy as the unchanged
        ' color.
        If chkPRGyrosEnabled.Checked.ToString <> chkPRGyrosEnabled.Tag Then
            If chkPRGyrosEnabled.ForeColor <> Drawing.Color.Blue Then
                chkPRGyrosEnabled.ForeColor = Drawing.Color.Blue
            End If
            btnApply.Enabled = True
        Else
            If chkPRGyrosEnabled.ForeColor <> Drawing.Color.Navy Then
                chkPRGyrosEnabled.ForeColor = Drawing.Color.Navy
            End If
            btnApply.Enabled = DirtyAll()
        End If

        ' Visibility depends only on pubUnits.GyroPRInstalled, so when it is False the controls
        ' stay hidden whatever the check box says.
        txtGyroPTC.Visible = pubUnits.GyroPRInstalled
        trkGyroPTC.Visible = pubUnits.GyroPRInstalled
        lblGyroPTC.Visible = pubUnits.GyroPRInstalled
        lblGyroPTCMin.Visible = pubUnits.GyroPRInstalled
        lblGyroPTCMax.Visible = pubUnits.GyroPRInstalled

        ' Enabling needs both conditions. With installed True and the box unchecked, the controls
        ' are visible but disabled; with installed True and the box checked, they are enabled.
        txtGyroPTC.Enabled = pubUnits.GyroPRInstalled And chkPRGyrosEnabled.Checked
        trkGyroPTC.Enabled = pubUnits.GyroPRInstalled And chkPRGyrosEnabled.Checked
        lblGyroPTC.Enabled = pubUnits.GyroPRInstalled And chkPRGyrosEnabled.Checked
        lblGyroPTCMin.Enabled = pubUnits.GyroPRInstalled And chkPRGyrosEnabled.Checked
        lblGyroPTCMax.Enabled = pubUnits.GyroPRInstalled And chkPRGyrosEnabled.Checked

        ' The roll controls follow the same two rules as the pitch controls above.
        txtGyroRTC.Visible = pubUnits.GyroPRInstalled
        trkGyroRTC.Visible = pubUnits.GyroPRInstalled
        lblGyroRTC.Visible = pubUnits.GyroPRInstalled
        lblGyroRTCMin.Visible = pubUnits.GyroPRInstalled
        lblGyroRTCMax.Visible = pubUnits.GyroPRInstalled

        txtGyroRTC.Enabled = pubUnits.GyroPRInstalled And chkPRGyrosEnabled.Checked
        trkGyroRTC.Enabled = pubUnits.GyroPRInstalled And chkPRGyrosEnabled.Checked
        lblGyroRTC.Enabled = pubUnits.GyroPRInstalled And chkPRGyrosEnabled.Checked
        lblGyroRTCMin.Enabled = pubUnits.GyroPRInstalled And chkPRGyrosEnabled.Checked
        lblGyroRTCMax.Enabled = pubUnits.GyroPRInstalled And chkPRGyrosEnabled.Checked
    End Sub
    Private Sub lblGyroPTC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblGyroPTC.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblGyroRTC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblGyroRTC.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub
    Private Sub lblGyroPTCMin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblGyroPTCMin.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub
    Private Sub lblGyroPTCMax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblGyroPTCMax.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblGyroRTCMin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblGyroRTCMin.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub
    Private Sub lblGyroRTCMax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblGyroRTCMax.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Enter copies the trackbar position to txtGyroPTC and applies it. Escape restores both
    ''' controls from the value saved in txtGyroPTC.Tag.
    ''' </summary>
    Private Sub trkGyroPTC_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles trkGyroPTC.KeyPress
        mdiMain.SetMessage(False, "")
        Me.Focus()
        Select Case VB.Asc(eventArgs.KeyChar)
            Case System.Windows.Forms.Keys.Enter
                eventArgs.Handled = True
                ' The trackbar counts tenths. A value of 35 becomes 3.5, rounded to one decimal
                ' and formatted with one decimal place and no digit grouping, giving "3.5".
                txtGyroPTC.Text = FormatNumber(System.Math.Round(trkGyroPTC.Value / 10, 1), 1, , , TriState.False)
                ToggleEntry(txtGyroPTC, btnApply, SETTINGS_TILTTAB)
                btnApply.PerformClick()
                System.Windows.Forms.SendKeys.Send("{TAB}")
            Case System.Windows.Forms.Keys.Escape
                eventArgs.Handled = True
                ' Tag holds the applied value as text. It is converted with utilCSng and rounded
                ' to one decimal, so Tag "2.4" gives "2.4".
                txtGyroPTC.Text = FormatNumber(System.Math.Round(utilCSng(txtGyroPTC.Tag), 1), 1, , , TriState.False)
                ' The trackbar is then set from that text times ten, so "2.4" gives 24. A value
                ' outside the trackbar's Minimum to Maximum range makes this assignment throw.
                trkGyroPTC.Value = CInt(CDbl(txtGyroPTC.Text) * 10)
                If txtGyroPTC.ForeColor <> Drawing.Color.Black Then
                    txtGyroPTC.ForeColor = Drawing.Color.Black
                End If
                ' Black is the unchanged text color; once this value is restored, Apply's state is
                ' left to DirtyAll.
                btnApply.Enabled = DirtyAll()
        End Select
    End Sub

    ''' <summary>
    ''' Same Enter and Escape handling as trkGyroPTC_KeyPress, for the roll time constant.
    ''' </summary>
    Private Sub trkGyroRTC_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles trkGyroRTC.KeyPress
        mdiMain.SetMessage(False, "")
        Me.Focus()
        Select Case VB.Asc(eventArgs.KeyChar)
            Case System.Windows.Forms.Keys.Enter
                eventArgs.Handled = True
                txtGyroRTC.Text = FormatNumber(System.Math.Round(trkGyroRTC.Value / 10, 1), 1, , , TriState.False)
                ToggleEntry(txtGyroRTC, btnApply, SETTINGS_GENERALTAB)
                btnApply.PerformClick()
                System.Windows.Forms.SendKeys.Send("{TAB}")
            Case System.Windows.Forms.Keys.Escape
                eventArgs.Handled = True
                txtGyroRTC.Text = FormatNumber(System.Math.Round(utilCSng(txtGyroRTC.Tag), 1), 1, , , TriState.False)
                trkGyroRTC.Value = CInt(CDbl(txtGyroRTC.Text) * 10)
                If txtGyroRTC.ForeColor <> Drawing.Color.Black Then
                    txtGyroRTC.ForeColor = Drawing.Color.Black
                End If
                btnApply.Enabled = DirtyAll()
        End Select
    End Sub

    ''' <summary>
    ''' Copies the trackbar position to the text box when the mouse is released, so dragging updates
    ''' the text only once, at the end.
    ''' </summary>
    Private Sub trkGyroRTC_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trkGyroRTC.MouseUp
        ' The value goes through CStr and utilCSng before rounding. A value of 12 yields 1.2 and
        ' the text "1.2", the same result the pitch handler gets without the string step.
        txtGyroRTC.Text = FormatNumber(System.Math.Round(utilCSng(CStr(trkGyroRTC.Value / 10)), 1), 1, , , TriState.False)
        ToggleEntry(txtGyroRTC, btnApply, SETTINGS_TILTTAB)
    End Sub

    ''' <summary>
    ''' Only the common pair runs here. The text box is updated in MouseUp and on Enter instead, so
    ''' changes made with the arrow keys leave txtGyroRTC as it was until Enter is pressed.
    ''' </summary>
    Private Sub trkGyroRTC_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trkGyroRTC.Scroll
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Pitch counterpart of trkGyroRTC_MouseUp: the position in tenths is formatted into
    ''' txtGyroPTC, and ToggleEntry then receives the changed entry.
    ''' </summary>
    Private Sub trkGyroPTC_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trkGyroPTC.MouseUp
        txtGyroPTC.Text = FormatNumber(System.Math.Round(trkGyroPTC.Value / 10, 1), 1, , , TriState.False)
        ToggleEntry(txtGyroPTC, btnApply, SETTINGS_TILTTAB)
    End Sub
#End Region


End Class
