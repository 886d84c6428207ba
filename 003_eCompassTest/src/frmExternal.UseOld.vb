' Restores a compass module's earlier calibration and switches how external calibration samples
' are collected. btnUseOld_Click compares each saved "old" offset, gain and soft-iron flag with
' its "current" form-level value. It writes only the values that differ to the module through
' comWriteParam, logs every attempt through pubSettingsLog, and stops at the first failed write.
' The option handlers share pubSkipClick, pubLineCount, listLine and the sample lists. Each
' handler resets the collected sample lines and counters, records the chosen mode in the pub
' globals, and stores it in the XML settings node before saving the file. optGeo2D sets
' pubSkipClick while it rearranges panels, so guarded handlers ignore any clicks that fire in
' between.
Partial Public Class frmExternal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rolls the module back one value at a time: the X, Y and Z offsets first, then the gains,
    ''' then the two soft-iron flags. Each successful write updates the matching frmCurrent value,
    ''' so a later click writes only what still differs. A failed write jumps to BadExit, which
    ''' keeps the earlier writes in place and leaves the later ones unattempted.
    ''' </summary>
    Private Sub btnUseOld_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUseOld.Click
        Dim temp As Integer

        ' Both buttons are locked during the writes. Only btnUseNew is re-enabled at BadExit, so
        ' btnUseOld stays disabled afterwards whether the restore succeeded or failed.
        btnUseOld.Enabled = False
        btnUseNew.Enabled = False
        ' write out the original to the module in case a fault occurs
        If frmOldOffsetX <> frmCurrentOffsetX Then
            ' X takes its value from frmOldOffsetX, while Y and Z below take the trimmed label
            ' text. Because temp is an Integer, that text is converted implicitly on assignment.
            temp = frmOldOffsetX
            pubRes = comWriteParam(Compass.eTNT_ID.ID_wMagXoffset, "Error writing Mag X Offset", temp)
            If Not pubRes Then
                ' LogIt receives, in order, the parameter name, the value before, the value being
                ' written, the time, a status ("FAILED" or empty), the unit serial number, and a
                ' flag. The flag is passed as False for offsets and True for gains.
                pubSettingsLog.LogIt("X Offset", frmCurrentOffsetX, lblOldOffsetX.Text, Now(), "FAILED", pubUnits.SerialNum, False)
                GoTo BadExit
            Else
                pubSettingsLog.LogIt("X Offset", frmCurrentOffsetX, lblOldOffsetX.Text, Now(), "", pubUnits.SerialNum, False)
                ' On success the label text, not frmOldOffsetX, becomes the stored current value.
                frmCurrentOffsetX = lblOldOffsetX.Text
            End If
        End If
        If frmOldOffsetY <> frmCurrentOffsetY Then
            ' Y uses the text shown in the old-offset label as the value to write and as the value
            ' to log.
            temp = Trim(lblOldOffsetY.Text)
            pubRes = comWriteParam(Compass.eTNT_ID.ID_wMagYoffset, "Error writing Mag Y Offset", temp)
            If Not pubRes Then
                pubSettingsLog.LogIt("Y Offset", frmCurrentOffsetY, lblOldOffsetY.Text, Now(), "FAILED", pubUnits.SerialNum, False)
                GoTo BadExit
            Else
                pubSettingsLog.LogIt("Y Offset", frmCurrentOffsetY, lblOldOffsetY.Text, Now(), "", pubUnits.SerialNum, False)
                frmCurrentOffsetY = lblOldOffsetY.Text
            End If
        End If
        ' 3D writes the saved Z offset back to Z, and 2D the saved Zr offset back to Zr.
        If pubExternal2D = CALEXTERNAL_3D Then
            If frmOldOffsetZ <> frmCurrentOffsetZ Then
                temp = Trim(lblOldOffsetZ.Text)
                pubRes = comWriteParam(Compass.eTNT_ID.ID_wMagZoffset, "Error writing Mag Z Offset", temp)
                If Not pubRes Then
                    pubSettingsLog.LogIt("Z Offset", frmCurrentOffsetZ, lblOldOffsetZ.Text, Now(), "FAILED", pubUnits.SerialNum, False)
                    GoTo BadExit
                Else
                    pubSettingsLog.LogIt("Z Offset", frmCurrentOffsetZ, lblOldOffsetZ.Text, Now(), "", pubUnits.SerialNum, False)
                    frmCurrentOffsetZ = lblOldOffsetZ.Text
                End If
            End If
        Else ' 2 systems need to know which zr or z_3d to use
            ' In this branch the saved Zr offset is compared against the current Z value. The Z
            ' label's text is written to the second Z offset parameter, and both success and
            ' failure are still logged under "Z Offset".
            If frmOldOffsetZr <> frmCurrentOffsetZ Then
                temp = Trim(lblOldOffsetZ.Text)
                pubRes = comWriteParam(Compass.eTNT_ID.ID_wMagZoffset2, "Error writing Mag Zr Offset", temp)
                If Not pubRes Then
                    pubSettingsLog.LogIt("Z Offset", frmCurrentOffsetZ, lblOldOffsetZ.Text, Now(), "FAILED", pubUnits.SerialNum, False)
                    GoTo BadExit
                Else
                    pubSettingsLog.LogIt("Z Offset", frmCurrentOffsetZ, lblOldOffsetZ.Text, Now(), "", pubUnits.SerialNum, False)
                    frmCurrentOffsetZ = lblOldOffsetZ.Text
                End If
            End If
        End If
        ' Restore offset usage status
        chkUseZOffset.Checked = True
        ' write out the originals to the module in case a fault occurs
        If CLng(frmOldUsrMagXGain * 2 ^ 14) <> CLng(frmCurrentUsrMagXGain * 2 ^ 14) Then
            ' Gains are written as fixed-point integers scaled by 2^14, so a gain of 1.0 becomes
            ' 16384 and 0.75 becomes 12288. The comparison above rounds both sides with CLng.
            ' Gains that differ by less than half a unit on that scale (about 0.00003) therefore
            ' count as equal and are not rewritten.
            temp = frmOldUsrMagXGain * 2 ^ 14
            pubRes = comWriteParam(Compass.eTNT_ID.ID_wUsrXgain, "Error writing X Gain", temp)
            If Not pubRes Then
                ' Gains are logged as their unscaled values, with the last flag set to True.
                pubSettingsLog.LogIt("X", frmCurrentUsrMagXGain, frmOldUsrMagXGain, Now(), "FAILED", pubUnits.SerialNum, True)
                GoTo BadExit
            Else
                pubSettingsLog.LogIt("X", frmCurrentUsrMagXGain, frmOldUsrMagXGain, Now(), "", pubUnits.SerialNum, True)
                ' The current gain keeps the unscaled old value, so the next comparison scales
                ' both sides again.
                frmCurrentUsrMagXGain = frmOldUsrMagXGain
            End If
        End If
        If CLng(frmOldUsrMagXyGain * 2 ^ 14) <> CLng(frmCurrentUsrMagXyGain * 2 ^ 14) Then
            temp = frmOldUsrMagXyGain * 2 ^ 14
            pubRes = comWriteParam(Compass.eTNT_ID.ID_wUsrXYgain, "Error writing Xy Gain", temp)
            If Not pubRes Then
                pubSettingsLog.LogIt("Xy", frmCurrentUsrMagXyGain, frmOldUsrMagXyGain, Now(), "FAILED", pubUnits.SerialNum, True)
                GoTo BadExit
            Else
                pubSettingsLog.LogIt("Xy", frmCurrentUsrMagXyGain, frmOldUsrMagXyGain, Now(), "", pubUnits.SerialNum, True)
                frmCurrentUsrMagXyGain = frmOldUsrMagXyGain
            End If
        End If
        If CLng(frmOldUsrMagYGain * 2 ^ 14) <> CLng(frmCurrentUsrMagYGain * 2 ^ 14) Then
            temp = frmOldUsrMagYGain * 2 ^ 14
            pubRes = comWriteParam(Compass.eTNT_ID.ID_wUsrYgain, "Error writing Y Gain", temp)
            If Not pubRes Then
                pubSettingsLog.LogIt("Y", frmCurrentUsrMagYGain, frmOldUsrMagYGain, Now(), "FAILED", pubUnits.SerialNum, True)
                GoTo BadExit
            Else
                pubSettingsLog.LogIt("Y", frmCurrentUsrMagYGain, frmOldUsrMagYGain, Now(), "", pubUnits.SerialNum, True)
                frmCurrentUsrMagYGain = frmOldUsrMagYGain
            End If
        End If
        If CLng(frmOldUsrMagYxGain * 2 ^ 14) <> CLng(frmCurrentUsrMagYxGain * 2 ^ 14) Then
            temp = frmOldUsrMagYxGain * 2 ^ 14
            pubRes = comWriteParam(Compass.eTNT_ID.ID_wUsrYXgain, "Error writing Yx Gain", temp)
            If Not pubRes Then
                pubSettingsLog.LogIt("Yx", frmCurrentUsrMagYxGain, frmOldUsrMagYxGain, Now(), "FAILED", pubUnits.SerialNum, True)
                GoTo BadExit
            Else
                pubSettingsLog.LogIt("Yx", frmCurrentUsrMagYxGain, frmOldUsrMagYxGain, Now(), "", pubUnits.SerialNum, True)
                frmCurrentUsrMagYxGain = frmOldUsrMagYxGain
            End If
        End If
        ' The five remaining gains are written only when pubExternal2D is False. The X, Xy, Y and
        ' Yx gains above are considered in every mode.
        If pubExternal2D = False Then
            If CLng(frmOldUsrMagXzGain * 2 ^ 14) <> CLng(frmCurrentUsrMagXzGain * 2 ^ 14) Then
                temp = frmOldUsrMagXzGain * 2 ^ 14
                pubRes = comWriteParam(Compass.eTNT_ID.ID_wUsrXZgain, "Error writing Xz Gain", temp)
                If Not pubRes Then
                    pubSettingsLog.LogIt("Xz", frmCurrentUsrMagXzGain, frmOldUsrMagXzGain, Now(), "FAILED", pubUnits.SerialNum, True)
                    GoTo BadExit
                Else
                    pubSettingsLog.LogIt("Xz", frmCurrentUsrMagXzGain, frmOldUsrMagXzGain, Now(), "", pubUnits.SerialNum, True)
                    frmCurrentUsrMagXzGain = frmOldUsrMagXzGain
                End If
            End If
            If CLng(frmOldUsrMagYzGain * 2 ^ 14) <> CLng(frmCurrentUsrMagYzGain * 2 ^ 14) Then
                temp = frmOldUsrMagYzGain * 2 ^ 14
                pubRes = comWriteParam(Compass.eTNT_ID.ID_wUsrYZgain, "Error writing Yz Gain", temp)
                If Not pubRes Then
                    pubSettingsLog.LogIt("Yz", frmCurrentUsrMagYzGain, frmOldUsrMagYzGain, Now(), "FAILED", pubUnits.SerialNum, True)
                    GoTo BadExit
                Else
                    pubSettingsLog.LogIt("Yz", frmCurrentUsrMagYzGain, frmOldUsrMagYzGain, Now(), "", pubUnits.SerialNum, True)
                    frmCurrentUsrMagYzGain = frmOldUsrMagYzGain
                End If
            End If
            If CLng(frmOldUsrMagZxGain * 2 ^ 14) <> CLng(frmCurrentUsrMagZxGain * 2 ^ 14) Then
                temp = frmOldUsrMagZxGain * 2 ^ 14
                pubRes = comWriteParam(Compass.eTNT_ID.ID_wUsrZXgain, "Error writing Zx Gain", temp)
                If Not pubRes Then
                    pubSettingsLog.LogIt("Zx", frmCurrentUsrMagZxGain, frmOldUsrMagZxGain, Now(), "FAILED", pubUnits.SerialNum, True)
                    GoTo BadExit
                Else
                    pubSettingsLog.LogIt("Zx", frmCurrentUsrMagZxGain, frmOldUsrMagZxGain, Now(), "", pubUnits.SerialNum, True)
                    frmCurrentUsrMagZxGain = frmOldUsrMagZxGain
                End If
            End If
            If CLng(frmOldUsrMagZGain * 2 ^ 14) <> CLng(frmCurrentUsrMagZGain * 2 ^ 14) Then
                temp = frmOldUsrMagZGain * 2 ^ 14
                pubRes = comWriteParam(Compass.eTNT_ID.ID_wUsrZgain, "Error writing Z Gain", temp)
                If Not pubRes Then
                    pubSettingsLog.LogIt("Z", frmCurrentUsrMagZGain, frmOldUsrMagZGain, Now(), "FAILED", pubUnits.SerialNum, True)
                    GoTo BadExit
                Else
                    pubSettingsLog.LogIt("Z", frmCurrentUsrMagZGain, frmOldUsrMagZGain, Now(), "", pubUnits.SerialNum, True)
                    frmCurrentUsrMagZGain = frmOldUsrMagZGain
                End If
            End If
            If CLng(frmOldUsrMagZyGain * 2 ^ 14) <> CLng(frmCurrentUsrMagZyGain * 2 ^ 14) Then
                temp = frmOldUsrMagZyGain * 2 ^ 14
                pubRes = comWriteParam(Compass.eTNT_ID.ID_wUsrZYgain, "Error writing Zy Gain", temp)
                If Not pubRes Then
                    pubSettingsLog.LogIt("Zy", frmCurrentUsrMagZyGain, frmOldUsrMagZyGain, Now(), "FAILED", pubUnits.SerialNum, True)
                    GoTo BadExit
                Else
                    pubSettingsLog.LogIt("Zy", frmCurrentUsrMagZyGain, frmOldUsrMagZyGain, Now(), "", pubUnits.SerialNum, True)
                    frmCurrentUsrMagZyGain = frmOldUsrMagZyGain
                End If
            End If
        End If
        ' needs to be a string really
        Dim soft As String
        ' Both flags are compared as trimmed strings, and any old value other than "1" is written
        ' as 0. So "1 " and "1" count as equal, while "0" and an empty string differ and cause a
        ' write of 0.
        If Trim(frmOldDoSoftIron) <> Trim(frmCurrentDoSoftIron) Then
            If Trim(frmOldDoSoftIron) = "1" Then
                temp = 1
            Else
                temp = 0
            End If
            ' soft holds the current flag normalised to "1" or "0" for the log's before value,
            ' while Trim(temp) supplies the written value as text.
            If Trim(frmCurrentDoSoftIron) = "1" Then
                soft = "1"
            Else
                soft = "0"
            End If
            ' temp carries the old flag as 1 or 0, which is the value sent to the module.
            pubRes = comWriteParam(Compass.eTNT_ID.ID_fDoSoftIron, "Error writing Do Soft Iron", temp)
            If Not pubRes Then
                pubSettingsLog.LogIt("Use Soft Iron Gains", soft, Trim(temp), Now(), "FAILED", pubUnits.SerialNum, False)
                GoTo BadExit
            Else
                pubSettingsLog.LogIt("Use Soft Iron Gains", soft, Trim(temp), Now(), "", pubUnits.SerialNum, False)
                ' The stored current flag is set to the trimmed old string, not to the normalised
                ' "1" or "0".
                frmCurrentDoSoftIron = Trim(frmOldDoSoftIron)
            End If
        End If
        If Trim(frmOld3DSoftIron) <> Trim(frmCurrent3DSoftIron) Then
            If Trim(frmOld3DSoftIron) = "1" Then
                temp = 1
            Else
                temp = 0
            End If
            If Trim(frmCurrent3DSoftIron) = "1" Then
                soft = "1"
            Else
                soft = "0"
            End If
            ' The flag that applies soft iron to CCD follows the same compare, normalise, write
            ' and log pattern as the flag above.
            pubRes = comWriteParam(Compass.eTNT_ID.ID_fApplySoftIronToCCD, "Error writing 3D Soft Iron", temp)
            If Not pubRes Then
                pubSettingsLog.LogIt("3D Soft Iron", soft, Trim(temp), Now(), "FAILED", pubUnits.SerialNum, False)
                GoTo BadExit
            Else
                pubSettingsLog.LogIt("3D Soft Iron", soft, Trim(temp), Now(), "", pubUnits.SerialNum, False)
                frmCurrent3DSoftIron = Trim(frmOld3DSoftIron)
            End If
        End If
        ' Reached only when every needed write succeeded. It clears frmNeedToApply, bolds the
        ' old-value labels and returns the new-value labels to regular weight to show which set is
        ' now active.
        frmNeedToApply = False
        lblOldOffsetX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblNewOffsetX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblOldOffsetY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblNewOffsetY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblOldOffsetZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblNewOffsetZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblResults.Text = "Original offsets have been restored"
' Every failed write jumps here, skipping the success display and leaving lblResults unchanged.
BadExit:

        btnUseNew.Enabled = True
    End Sub

    ''' <summary>
    ''' CheckedChanged also fires when an option is unchecked, so the guard lets only the newly
    ''' selected option act. It also ignores changes while pubSkipClick is set.
    ''' </summary>
    Private Sub optColContinuousAngle_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optColContinuousAngle.CheckedChanged
        If pubSkipClick Or Not optColContinuousAngle.Checked Then
            Return
        End If
        pubExternalMode = CALEXTERNAL_ANGLE
        pubExtCalMode = GetMode() 'opion
        Dim index As Integer
        ' Each collected line's points are cleared before listLine is dropped, so the loop must
        ' run while listLine and pubLineCount are still valid. When pubLineCount is 0 the range is
        ' 0 To -1, the body never runs, and a Nothing listLine is never touched.
        For index = 0 To pubLineCount - 1
            listLine(index).TheLine.Clear()
        Next index
        pubLineCount = 0
        ' pubLine is also released, so the next collection starts without a current line.
        pubLine = Nothing
        listLine = Nothing
        listSampleLine.Clear()
        listSampleX.Clear()
        Clear3DGraphs()
        lblSaved.Text = "0"
        lblDiscarded.Text = "0"
        lblStatus.Text = ""
        lblStatus.ForeColor = Color.Black
        lblTimedOutStatus.Visible = False
        lblTimedOutResults.Visible = False
        lblLabelDiscardedMag.Visible = False
        lblDiscardedMag.Visible = False
        pubExtDiscardedMag = 0
        lblLabelDiscardedTilt.Visible = False
        lblDiscardedTilt.Visible = False
        pubExtDiscardedTilt = 0
        ' The ampersand makes P the button's access key; continuous collection runs until paused,
        ' so the button pauses rather than samples.
        btnSample.Text = "&Pause"

        ToolTip.SetToolTip(btnSample, "Pause calibration")
        ' Stores mode code 2 for continuous angle; continuous time stores 1 and multi-step stores
        ' 0. The file is saved straight away so the choice persists.
        pubXmlCalMagNode.Item("ExternalMode").InnerText = 2
        pubXmlFile.Save(pubXmlFileName)
    End Sub

    Private Sub optColContinuousTime_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optColContinuousTime.CheckedChanged
        If pubSkipClick Or Not optColContinuousTime.Checked Then
            Return
        End If
        pubExternalMode = CALEXTERNAL_TIME
        pubExtCalMode = GetMode() 'option
        ' don't clear the 3D graphs, this is the "old" technique
        pubLineCount = 0
        ' Unlike the angle and multi-step handlers, this one clears neither each line's points nor
        ' the 3D graphs. It only resets the count and drops the references.
        pubLine = Nothing
        listLine = Nothing
        listSampleLine.Clear()
        listSampleX.Clear()
        lblSaved.Text = "0"
        lblDiscarded.Text = "0"
        lblStatus.Text = ""
        lblStatus.ForeColor = Color.Black
        lblTimedOutStatus.Visible = False
        lblTimedOutResults.Visible = False
        lblLabelDiscardedMag.Visible = False
        lblDiscardedMag.Visible = False
        pubExtDiscardedMag = 0
        lblLabelDiscardedTilt.Visible = False
        lblDiscardedTilt.Visible = False
        pubExtDiscardedTilt = 0
        btnSample.Text = "&Pause"

        ToolTip.SetToolTip(btnSample, "Pause calibration")
        ' Stores mode code 1 for continuous time and saves the settings file immediately.
        pubXmlCalMagNode.Item("ExternalMode").InnerText = 1
        pubXmlFile.Save(pubXmlFileName)
    End Sub

    Private Sub optColMultiStep_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optColMultiStep.CheckedChanged
        If pubSkipClick Or Not optColMultiStep.Checked Then
            Return
        End If
        pubExternalMode = CALEXTERNAL_STEP
        pubExtCalMode = GetMode() 'option
        Dim index As Integer
        For index = 0 To pubLineCount - 1
            listLine(index).TheLine.Clear()
        Next index
        pubLineCount = 0
        pubLine = Nothing
        listLine = Nothing
        listSampleLine.Clear()
        listSampleX.Clear()
        Clear3DGraphs()

        lblSaved.Text = "0"
        lblDiscarded.Text = "0"
        lblStatus.Text = ""
        lblStatus.ForeColor = Color.Black
        lblTimedOutStatus.Visible = False
        lblTimedOutResults.Visible = False
        lblLabelDiscardedMag.Visible = False
        lblDiscardedMag.Visible = False
        pubExtDiscardedMag = 0
        lblLabelDiscardedTilt.Visible = False
        lblDiscardedTilt.Visible = False
        pubExtDiscardedTilt = 0
        ' Multi-step collects on demand, so the sample button is relabelled to capture a sample
        ' instead of pausing.
        btnSample.Text = "&Sample"

        ToolTip.SetToolTip(btnSample, "Capture a sample")
        pubXmlCalMagNode.Item("ExternalMode").InnerText = 0
        pubXmlFile.Save(pubXmlFileName)
    End Sub

    ''' <summary>
    ''' Selecting 2D enables the angle-based collection option and its degree and revolution inputs.
    ''' It then shows the collection and 2D panels and clears the collection state as the other
    ''' handlers do.
    ''' </summary>
    Private Sub optGeo2D_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optGeo2D.CheckedChanged
        If Not optGeo2D.Checked Then
            Return
        End If
        ' enable for 2d
        optColContinuousAngle.Enabled = True
        txtAngleDegrees.Enabled = True
        lblAngleDegrees.ForeColor = Color.Navy
        txtAngleRevolutions.Enabled = True
        lblAngleRevolutions.ForeColor = Color.Navy

        ' pubSkipClick is held True while the panels change, so any handler guarded by it that
        ' fires in between returns early. It is cleared before the reset below.
        pubSkipClick = True
        panCol.Visible = True
        panFile.Visible = False
        pan2DHidden.Visible = True
        pan3DHidden.Visible = False
        btnRestart.Visible = True
        panStatusFrame.Visible = True
        panResultsFrame.Visible = False
        pubSkipClick = False
        Dim index As Integer
        ' The same per-line clearing as the other handlers, run before pubLineCount is reset so
        ' every collected line is reached.
        For index = 0 To pubLineCount - 1
            listLine(index).TheLine.Clear()
        Next index
        pubLineCount = 0
        pubLine = Nothing
        listLine = Nothing
        listSampleLine.Clear()
        listSampleX.Clear()
        Clear3DGraphs()

        lblSaved.Text = "0"
        lblDiscarded.Text = "0"
        lblStatus.Text = ""
        lblStatus.ForeColor = Color.Black
        lblTimedOutStatus.Visible = False
        lblTimedOutResults.Visible = False
        lblLabelDiscardedMag.Visible = False
        lblDiscardedMag.Visible = False
        pubExtDiscardedMag = 0
        lblLabelDiscardedTilt.Visible = False
        lblDiscardedTilt.Visible = False
        pubExtDiscardedTilt = 0
        ' The data file name and the 2D and file flags are set before GetMode is called, so
        ' GetMode runs with the new values. The two XML entries are then saved so the 2D, non-file
        ' selection persists.
        pubCompass.CalDataFileName = pubExtDataFile
        pubExternal2D = CALEXTERNAL_2D
        pubExternalFile = False
        pubExtCalMode = GetMode()
        pubXmlCalMagNode.Item("External2D").InnerText = "1"
        pubXmlCalMagNode.Item("ExternalFile").InnerText = "0"
        pubXmlFile.Save(pubXmlFileName)
    End Sub
End Class
