' Event handlers for a settings form that edits a unit's parameters, records its output sentences
' and switches between four tabs. Each rate and baud combo box compares its selection with the
' index kept in its Tag: a different selection turns it blue and enables Apply, and a matching one
' turns it black and leaves Apply to DirtyAll. Apply, Revert and Auto Zero move tilt offsets
' between the text boxes and the unit. Readings text boxes and record options save straight to the
' XML settings file. The shared flag pubSkipClick silences these handlers while the code itself
' changes a control, and one-shot timers defer tab loading and switching until the form has
' settled.
Option Strict Off
Option Explicit On
Imports Compass
Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter runs Apply and then sends a Tab to move focus on. Escape restores the selection saved
    ''' in Tag. The SelectedIndexChanged handler is skipped during that change, so this handler
    ''' resets the colour and recomputes the Apply state itself.
    ''' </summary>
    Private Sub cboBaudJ2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboBaudJ2.KeyPress
        Select Case Asc(e.KeyChar)
            Case System.Windows.Forms.Keys.Return 'ENTER key
                e.Handled = True
                Call Me.btnApply.PerformClick()
                Call SendKeys.Send("{TAB}")
            Case System.Windows.Forms.Keys.Escape 'ESC key
                e.Handled = True
                ' The flag is raised around the assignment so cboBaudJ2_SelectedIndexChanged
                ' returns at its guard instead of judging the restored value.
                pubSkipClick = True
                ' Tag is assigned to an Integer property without a cast, which Option Strict Off
                ' allows through a late conversion.
                Me.cboBaudJ2.SelectedIndex = Me.cboBaudJ2.Tag
                pubSkipClick = False
                If Me.cboBaudJ2.ForeColor <> Color.Black Then Me.cboBaudJ2.ForeColor = Color.Black
                Me.btnApply.Enabled = DirtyAll()
        End Select
    End Sub
    ''' <summary>
    ''' Clears the status message, calls Focus, and stops here if pubSkipClick is set. Otherwise it
    ''' compares the selection with Val(Tag). For example, with Tag "2", picking index 3 turns the
    ''' box blue and enables Apply. Picking 2 again turns it black, and Apply stays enabled only if
    ''' DirtyAll still finds another changed control.
    ''' </summary>
    Private Sub cboCCDRate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCCDRate.SelectedIndexChanged
        Call mdiMain.SetMessage(False, "")
        Call Focus()
        ' The message clear and Focus call above run even during programmatic changes, because the
        ' guard comes after them.
        If pubSkipClick Then Exit Sub
        If Me.cboCCDRate.SelectedIndex <> Val(Me.cboCCDRate.Tag) Then
            If Me.cboCCDRate.ForeColor <> Color.Blue Then Me.cboCCDRate.ForeColor = Color.Blue
            Me.btnApply.Enabled = True
        Else
            If Me.cboCCDRate.ForeColor <> Color.Black Then Me.cboCCDRate.ForeColor = Color.Black
            Me.btnApply.Enabled = DirtyAll()
        End If
        ' The gyro warning is recomputed after every user change to a rate, because it depends on
        ' the combined rate settings, not on this box alone.
        Me.lblGyroWarning.Visible = propShowGyroWarning()
    End Sub
    ''' <summary>
    ''' Same dirty-tracking pattern as cboCCDRate, applied to the BIN rate box.
    ''' </summary>
    Private Sub cboBINRate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBINRate.SelectedIndexChanged
        Call mdiMain.SetMessage(False, "")
        Call Focus()
        If pubSkipClick Then Exit Sub
        If Me.cboBINRate.SelectedIndex <> Val(Me.cboBINRate.Tag) Then
            If Me.cboBINRate.ForeColor <> Color.Blue Then Me.cboBINRate.ForeColor = Color.Blue
            Me.btnApply.Enabled = True
        Else
            If Me.cboBINRate.ForeColor <> Color.Black Then Me.cboBINRate.ForeColor = Color.Black
            Me.btnApply.Enabled = DirtyAll()
        End If
        Me.lblGyroWarning.Visible = propShowGyroWarning()
    End Sub
    ''' <summary>
    ''' Same dirty-tracking pattern, for the HDG rate box.
    ''' </summary>
    Private Sub cboHDGRate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboHDGRate.SelectedIndexChanged
        Call mdiMain.SetMessage(False, "")
        Call Focus()
        If pubSkipClick Then Exit Sub
        If Me.cboHDGRate.SelectedIndex <> Val(Me.cboHDGRate.Tag) Then
            If Me.cboHDGRate.ForeColor <> Color.Blue Then Me.cboHDGRate.ForeColor = Color.Blue
            Me.btnApply.Enabled = True
        Else
            If Me.cboHDGRate.ForeColor <> Color.Black Then Me.cboHDGRate.ForeColor = Color.Black
            Me.btnApply.Enabled = DirtyAll()
        End If
        Me.lblGyroWarning.Visible = propShowGyroWarning()
    End Sub
    ''' <summary>
    ''' Same dirty-tracking pattern, for the HDT rate box.
    ''' </summary>
    Private Sub cboHDTRate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboHDTRate.SelectedIndexChanged
        Call mdiMain.SetMessage(False, "")
        Call Focus()
        If pubSkipClick Then Exit Sub
        If Me.cboHDTRate.SelectedIndex <> Val(Me.cboHDTRate.Tag) Then
            If Me.cboHDTRate.ForeColor <> Color.Blue Then Me.cboHDTRate.ForeColor = Color.Blue
            Me.btnApply.Enabled = True
        Else
            If Me.cboHDTRate.ForeColor <> Color.Black Then Me.cboHDTRate.ForeColor = Color.Black
            Me.btnApply.Enabled = DirtyAll()
        End If
        Me.lblGyroWarning.Visible = propShowGyroWarning()
    End Sub
    ''' <summary>
    ''' Same dirty-tracking pattern, for the HTM rate box.
    ''' </summary>
    Private Sub cboHTMRate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboHTMRate.SelectedIndexChanged
        Call mdiMain.SetMessage(False, "")
        Call Focus()
        If pubSkipClick Then Exit Sub
        If Me.cboHTMRate.SelectedIndex <> Val(Me.cboHTMRate.Tag) Then
            If Me.cboHTMRate.ForeColor <> Color.Blue Then Me.cboHTMRate.ForeColor = Color.Blue
            Me.btnApply.Enabled = True
        Else
            If Me.cboHTMRate.ForeColor <> Color.Black Then Me.cboHTMRate.ForeColor = Color.Black
            Me.btnApply.Enabled = DirtyAll()
        End If
        Me.lblGyroWarning.Visible = propShowGyroWarning()
    End Sub
    ''' <summary>
    ''' Same dirty-tracking pattern, for the NCD rate box.
    ''' </summary>
    Private Sub cboNCDRate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboNCDRate.SelectedIndexChanged
        Call mdiMain.SetMessage(False, "")
        Call Focus()
        If pubSkipClick Then Exit Sub
        If Me.cboNCDRate.SelectedIndex <> Val(Me.cboNCDRate.Tag) Then
            If Me.cboNCDRate.ForeColor <> Color.Blue Then Me.cboNCDRate.ForeColor = Color.Blue
            Me.btnApply.Enabled = True
        Else
            If Me.cboNCDRate.ForeColor <> Color.Black Then Me.cboNCDRate.ForeColor = Color.Black
            Me.btnApply.Enabled = DirtyAll()
        End If
        Me.lblGyroWarning.Visible = propShowGyroWarning()
    End Sub
    ''' <summary>
    ''' Same dirty-tracking pattern, for the RCD rate box.
    ''' </summary>
    Private Sub cboRCDRate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRCDRate.SelectedIndexChanged
        Call mdiMain.SetMessage(False, "")
        Call Focus()
        If pubSkipClick Then Exit Sub
        If Me.cboRCDRate.SelectedIndex <> Val(Me.cboRCDRate.Tag) Then
            If Me.cboRCDRate.ForeColor <> Color.Blue Then Me.cboRCDRate.ForeColor = Color.Blue
            Me.btnApply.Enabled = True
        Else
            If Me.cboRCDRate.ForeColor <> Color.Black Then Me.cboRCDRate.ForeColor = Color.Black
            Me.btnApply.Enabled = DirtyAll()
        End If
        Me.lblGyroWarning.Visible = propShowGyroWarning()
    End Sub
    ''' <summary>
    ''' Same dirty-tracking pattern, for the XDR rate box.
    ''' </summary>
    Private Sub cboXDRRate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboXDRRate.SelectedIndexChanged
        Call mdiMain.SetMessage(False, "")
        Call Focus()
        If pubSkipClick Then Exit Sub
        If Me.cboXDRRate.SelectedIndex <> Val(Me.cboXDRRate.Tag) Then
            If Me.cboXDRRate.ForeColor <> Color.Blue Then Me.cboXDRRate.ForeColor = Color.Blue
            Me.btnApply.Enabled = True
        Else
            If Me.cboXDRRate.ForeColor <> Color.Black Then Me.cboXDRRate.ForeColor = Color.Black
            Me.btnApply.Enabled = DirtyAll()
        End If
        Me.lblGyroWarning.Visible = propShowGyroWarning()
    End Sub
    ''' <summary>
    ''' Baud boxes follow the rate-box pattern but do not touch the gyro warning label.
    ''' </summary>
    Private Sub cboBaudRJ12_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBaudRJ12.SelectedIndexChanged
        Call mdiMain.SetMessage(False, "")
        Call Focus()
        If pubSkipClick Then Exit Sub
        If Me.cboBaudRJ12.SelectedIndex <> Val(Me.cboBaudRJ12.Tag) Then
            If Me.cboBaudRJ12.ForeColor <> Color.Blue Then Me.cboBaudRJ12.ForeColor = Color.Blue
            Me.btnApply.Enabled = True
        Else
            If Me.cboBaudRJ12.ForeColor <> Color.Black Then Me.cboBaudRJ12.ForeColor = Color.Black
            Me.btnApply.Enabled = DirtyAll()
        End If
    End Sub
    Private Sub cboBaudJ2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBaudJ2.SelectedIndexChanged
        Call mdiMain.SetMessage(False, "")
        Call Focus()
        If pubSkipClick Then Exit Sub
        If Me.cboBaudJ2.SelectedIndex <> Val(Me.cboBaudJ2.Tag) Then
            If Me.cboBaudJ2.ForeColor <> Color.Blue Then Me.cboBaudJ2.ForeColor = Color.Blue
            Me.btnApply.Enabled = True
        Else
            If Me.cboBaudJ2.ForeColor <> Color.Black Then Me.cboBaudJ2.ForeColor = Color.Black
            Me.btnApply.Enabled = DirtyAll()
        End If
    End Sub
    ''' <summary>
    ''' Calls each tab's apply routine in a fixed order: general, tilt, magnetic, serial. Unlike the
    ''' tab-switch prompt, it calls them without first asking DirtyTab.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Call ApplyGeneralTab()
        Call ApplyTiltTab()
        Call ApplyMagneticTab()
        Call ApplySerialTab()
    End Sub
    ''' <summary>
    ''' Reads the pitch and roll offsets currently held by the unit and writes them into whichever
    ''' of the two boxes are ticked, discarding the user's edits there. L is reused for both reads.
    ''' Each axis takes its value only when comReadParam returns True.
    ''' </summary>
    Private Sub btnRevert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRevert.Click
        Dim L As Long
        Dim PITCH, ROLL As Single
        Select Case pubUnits.Angles
            Case ANGLES_DEGREES 'Degrees
                If comReadParam(eTNT_ID.ID_wPitchOffset, "Error reading Pitch Offset", L) Then
                    ' "=" binds tighter than "And", so this tests AnglesX10 together with a
                    ' decimal radix. In that case the unit reports tenths: L = 125 becomes 12.5.
                    If pubUnits.AnglesX10 And pubUnits.Radix = RADIX_DECIMAL Then
                        PITCH = L / 10
                    Else
                        PITCH = L
                    End If
                End If
                If comReadParam(eTNT_ID.ID_wRollOffset, "Error reading Roll Offset", L) Then
                    If pubUnits.AnglesX10 And pubUnits.Radix = RADIX_DECIMAL Then
                        ROLL = L / 10
                    Else
                        ROLL = L
                    End If
                End If
            ' In these three unit modes the unit's integer value is shown unscaled.
            Case 1 'Mils
                If comReadParam(eTNT_ID.ID_wPitchOffset, "Error reading Pitch Offset", L) Then
                    PITCH = L
                End If
                If comReadParam(eTNT_ID.ID_wRollOffset, "Error reading Roll Offset", L) Then
                    ROLL = L
                End If
            Case 2 'Milli-g
                If comReadParam(eTNT_ID.ID_wPitchOffset, "Error reading Pitch Offset", L) Then
                    PITCH = L
                End If
                If comReadParam(eTNT_ID.ID_wRollOffset, "Error reading Roll Offset", L) Then
                    ROLL = L
                End If
            Case 3 'Arc Seconds
                If comReadParam(eTNT_ID.ID_wPitchOffset, "Error reading Pitch Offset", L) Then
                    PITCH = L
                End If
                If comReadParam(eTNT_ID.ID_wRollOffset, "Error reading Roll Offset", L) Then
                    ROLL = L
                End If
        End Select
        ' Degrees are rounded and formatted with one decimal and no digit grouping, so 12.46 shows
        ' as "12.5". Other units are assigned as the Single's default text.
        If Me.chkPitch.Checked Then
            If pubUnits.Angles = ANGLES_DEGREES Then
                Me.txtPitch.Text = FormatNumber(Math.Round(PITCH, 1), 1, , , TriState.False)
            Else
                Me.txtPitch.Text = PITCH
            End If
            ' Black marks the box as matching the unit again.
            Me.txtPitch.ForeColor = Color.Black
        End If
        If Me.chkRoll.Checked Then
            If pubUnits.Angles = ANGLES_DEGREES Then
                Me.txtRoll.Text = FormatNumber(Math.Round(ROLL, 1), 1, , , TriState.False)
            Else
                Me.txtRoll.Text = ROLL
            End If
            Me.txtRoll.ForeColor = Color.Black
        End If
    End Sub
    ''' <summary>
    ''' Averages the pitch and roll the unit reports now and takes them off the ticked offsets, so
    ''' the present tilt reads zero. Each new offset is written and logged as Apply does.
    ''' </summary>
    Private Sub btnAutoZero_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAutoZero.Click
        ' Ten tilt readings are averaged, so a single noisy reading moves the offset less.
        Const SAMPLES As Integer = 10
        Dim i, n As Integer
        Dim PITCH, ROLL As Single
        ' IsFirst is passed by reference to both axis calls, so only the first offset actually
        ' changed starts a new settings-log entry and the second joins it.
        Dim IsFirst As Boolean = True
        Call mdiMain.SetMessage(False, "")
        Call Focus()
        ' The label and wait cursor are set before DoEvents, so they are painted before the
        ' sampling loop blocks the UI thread.
        Me.lblAutoZeroWait.Visible = True
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()
        ' Failed reads are skipped rather than counted as zero, and n counts only successes. If 8
        ' of 10 succeed, each sum is divided by 8.
        For i = 1 To SAMPLES
            If pubCompass.GetHTM() = eReqStatus.TUNE_SUCCESS Then
                PITCH = PITCH + pubCompass.mHTM.pitch
                ROLL = ROLL + pubCompass.mHTM.roll
                n = n + 1
            End If
        Next
        Me.lblAutoZeroWait.Visible = False
        Cursor.Current = Cursors.Default
        ' With no successful reading there is nothing to average, so the offsets are left
        ' untouched and an error is reported.
        If n = 0 Then
            Call mainReportError("Error reading the tilt of the unit", "", REPORT_ERROR)
            Exit Sub
        End If
        ' Only ticked axes are zeroed. The mean is subtracted from the box's stored value inside
        ' AutoZeroAxis.
        If Me.chkPitch.Checked Then AutoZeroAxis(Me.txtPitch, "Pitch", eTNT_ID.ID_wPitchOffset, PITCH / n, IsFirst)
        If Me.chkRoll.Checked Then AutoZeroAxis(Me.txtRoll, "Roll", eTNT_ID.ID_wRollOffset, ROLL / n, IsFirst)
        ' Apply is recomputed because AutoZeroAxis turns each handled box black.
        Me.btnApply.Enabled = DirtyAll()
    End Sub
    ' Auto Zero of one axis: the offset moves by the mean tilt measured, is written and goes to the settings log.
    ' IsFirst starts a new log entry and is cleared once a line is logged.
    Private Sub AutoZeroAxis(ByVal txt As TextBox, ByVal Name As String, ByVal ID As eTNT_ID, ByVal Mean As Single, ByRef IsFirst As Boolean)
        Dim OldValue, NewValue As String
        ' The box's Tag is taken as the current offset, and the change check below compares it as
        ' a string.
        OldValue = CStr(txt.Tag)
        ' In degrees the result is rounded to one decimal: Tag "1.5" and mean 2.34 give -0.84,
        ' shown as "-0.8". Other units round to a whole number: Tag "20" and mean 3.6 give 16.4,
        ' shown as 16.
        If pubUnits.Angles = ANGLES_DEGREES Then
            txt.Text = FormatNumber(Math.Round(utilCSng(OldValue) - Mean, 1), 1, , , TriState.False)
        Else
            txt.Text = Math.Round(utilCSng(OldValue) - Mean, 0)
        End If
        NewValue = txt.Text
        ' When the rounded result reads the same as the old text, nothing is written or logged and
        ' IsFirst keeps its value.
        If NewValue <> OldValue Then
            ' ValidateTextBox checks the box against -90 to 90 and writes it to parameter ID. A
            ' return of -1 is logged with an empty status. Any other result is logged as "FAILED",
            ' and the box is put back to the old value.
            If ValidateTextBox(txt, Name, -90, 90, ID, "Error writing " & Name & " Offset", 1) = -1 Then
                pubSettingsLog.LogIt(Name, OldValue, NewValue, CStr(Now()), "", pubUnits.SerialNum, IsFirst)
            Else
                pubSettingsLog.LogIt(Name, OldValue, NewValue, CStr(Now()), "FAILED", pubUnits.SerialNum, IsFirst)
                txt.Text = OldValue
            End If
            ' Cleared after any attempted change, whether it succeeded or failed, so later axes in
            ' the same Auto Zero append to this log entry.
            IsFirst = False
        End If
        ' Set black in every case, including when the value did not change.
        txt.ForeColor = Color.Black
    End Sub
    ''' <summary>
    ''' Each readings box passes its position in txtRecReadings and pubRecord.Sentence: CCD 0, HDG
    ''' 1, HDT 2, HTM 3, NCD 4, RCD 5, XDR 6, BIN 7.
    ''' </summary>
    Private Sub txtRecCCDReadings_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRecCCDReadings.LostFocus
        Call txtRecReadingsLostFocus(0)
    End Sub
    ''' <summary>
    ''' Validates the readings count against 0 to 100000 without writing to the unit. Any nonzero
    ''' result counts as accepted; the count is then stored in pubRecord, and the whole record entry
    ''' for that sentence is written back to XML.
    ''' </summary>
    Public Sub txtRecReadingsLostFocus(ByVal Index As Integer)
        Dim L As Long
        Dim S As String
        L = Me.ValidateTextBox(Me.txtRecReadings.Item(Index), pubRecord.Sentence(Index).Abbreviation, 0, 100000, -1, -1, 0)
        If L <> 0 Then
            pubRecord.Sentence(Index).Readings = CLng(Me.txtRecReadings.Item(Index).Text)
            ' The record flag is stored as "1" or "0" according to the Yes option for the same
            ' sentence.
            If Me.optRecYes.Item(Index).Checked Then S = "1" Else S = "0"
            ' The XML elements are named by the sentence abbreviation followed by a fixed suffix,
            ' so each sentence has its own set of six elements under the record node.
            pubXmlRecordNode.Item(pubRecord.Sentence(Index).Abbreviation & "RecordValue").InnerText = S
            pubXmlRecordNode.Item(pubRecord.Sentence(Index).Abbreviation & "Readings").InnerText = pubRecord.Sentence(Index).Readings
            pubXmlRecordNode.Item(pubRecord.Sentence(Index).Abbreviation & "NewOrAppend").InnerText = pubRecord.Sentence(Index).NewOrAppend
            pubXmlRecordNode.Item(pubRecord.Sentence(Index).Abbreviation & "SeriesAmount").InnerText = pubRecord.Sentence(Index).SeriesAmount
            pubXmlRecordNode.Item(pubRecord.Sentence(Index).Abbreviation & "SeriesNext").InnerText = pubRecord.Sentence(Index).SeriesNext
            pubXmlRecordNode.Item(pubRecord.Sentence(Index).Abbreviation & "BaseFileName").InnerText = pubRecord.Sentence(Index).BaseFileName
            ' The settings file is saved each time an accepted value leaves its box, not only when
            ' the form closes.
            pubXmlFile.Save(pubXmlFileName)
        End If
    End Sub
    Private Sub txtRecHDGReadings_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRecHDGReadings.LostFocus
        Call txtRecReadingsLostFocus(1)
    End Sub
    Private Sub txtRecHDTReadings_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRecHDTReadings.LostFocus
        Call txtRecReadingsLostFocus(2)
    End Sub
    Private Sub txtRecHTMReadings_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRecHTMReadings.LostFocus
        Call txtRecReadingsLostFocus(3)
    End Sub
    Private Sub txtRecNCDReadings_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRecNCDReadings.LostFocus
        Call txtRecReadingsLostFocus(4)
    End Sub
    Private Sub txtRecRCDReadings_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRecRCDReadings.LostFocus
        Call txtRecReadingsLostFocus(5)
    End Sub
    Private Sub txtRecXDRReadings_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRecXDRReadings.LostFocus
        Call txtRecReadingsLostFocus(6)
    End Sub
    Private Sub txtRecBINReadings_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRecBINReadings.LostFocus
        Call txtRecReadingsLostFocus(7)
    End Sub
    ''' <summary>
    ''' Runs on every change of the XDR No option, in either direction. Only when No becomes checked
    ''' is the XDR type cleared from the SentenceType bit mask with And Not, which leaves the other
    ''' sentences' bits as they were.
    ''' </summary>
    Private Sub optRecXDRNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optRecXDRNo.CheckedChanged
        Const INDEX As Integer = 6
        Call mdiMain.SetMessage(False, "")
        Call Focus()
        If Me.optRecXDRNo.Checked Then pubRecord.SentenceType = pubRecord.SentenceType And Not pubRecord.Sentence(INDEX).ThisType
        ' The saved copy always follows the current mask, and the XML record value is written as
        ' "0" before the file is saved.
        pubRecord.SavedSentenceType = pubRecord.SentenceType
        pubXmlRecordNode.Item(pubRecord.Sentence(INDEX).Abbreviation & "RecordValue").InnerText = "0"
        pubXmlFile.Save(pubXmlFileName)
    End Sub
    ''' <summary>
    ''' One-shot timer: it disables itself first, so it fires once per enable. It reads the unit's
    ''' serial number. When the number differs from the one stored, communication is reinitialised
    ''' and controls are enabled or disabled for the new unit. The current tab is then refreshed
    ''' with mode 0 after a good read, or with mode 1 when the read fails.
    ''' </summary>
    Private Sub timDelayLoad_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timDelayLoad.Tick
        Dim L As Long
        Me.timDelayLoad.Enabled = False
        Call Me.Focus()
        If comReadParam(eTNT_ID.ID_wUnitSerialNum, "Error reading Serial Number of unit", L) Then
            ' Val turns the stored serial string into a number for the comparison. The tab-switch
            ' timer compares the same values through an implicit conversion instead.
            If L <> Val(pubUnits.SerialNum) Then
                Call comInit(False, False)
                Call mainEnableDisableForUnit()
            End If
            Call propRefresh(pubPropTab, 0)
        Else
            Call propRefresh(pubPropTab, 1)
        End If
    End Sub
    ''' <summary>
    ''' Deferred handling of a tab change. It stores the new tab index in the XML file, then reads
    ''' the serial number. If the unit has changed, communication is reinitialised and all four tabs
    ''' are flagged for rereading before the new tab is refreshed. Otherwise the tab is refreshed
    ''' only if its own need-to-read flag is set.
    ''' </summary>
    Private Sub timDelaySwitch_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timDelaySwitch.Tick
        Dim NewPropTab As Integer, L As Long
        Dim bNeedToRead As Boolean
        NewPropTab = Me.TabSettings.SelectedIndex
        ' The index is captured and the timer stopped before the guard, so a skipped tick still
        ' ends the timer.
        Me.timDelaySwitch.Enabled = False
        If pubSkipClick Then Exit Sub
        pubPropTab = NewPropTab
        pubXmlApplicationNode.Item("PropTab").InnerText = pubPropTab
        pubXmlFile.Save(pubXmlFileName)
        bNeedToRead = False
        Select Case NewPropTab
            Case 0
                bNeedToRead = pubNeedToReadGeneral
            Case 1
                bNeedToRead = pubNeedToReadTilt
            Case 2
                bNeedToRead = pubNeedToReadMagnetic
                ' Selecting the magnetic tab also sets frmWarnAboutGain.
                frmWarnAboutGain = True
            Case 3
                bNeedToRead = pubNeedToReadSerial
        End Select
        If comReadParam(eTNT_ID.ID_wUnitSerialNum, "Error reading Serial Number of unit", L) Then
            If L <> pubUnits.SerialNum Then
                Call comInit(False, False)
                Call mainEnableDisableForUnit()
                pubNeedToReadGeneral = True
                pubNeedToReadTilt = True
                pubNeedToReadMagnetic = True
                pubNeedToReadSerial = True
                Call propRefresh(NewPropTab, 0)
            Else
                If bNeedToRead Then Call propRefresh(NewPropTab, 0)
            End If
            ' Focus goes to the selected tab, and a Tab keystroke is sent to move to its first
            ' control.
            Select Case NewPropTab
                Case 0
                    tabGeneral.Focus()
                Case 1
                    TabSettings.Focus()
                Case 2
                    tabMagnetic.Focus()
                Case 3
                    tabSerial.Focus()
            End Select
            Call SendKeys.Send("{TAB}")
        Else
            ' A failed serial read refreshes with mode 1 and returns early, so Apply is not given
            ' focus.
            Call propRefresh(NewPropTab, 1)
            Exit Sub
        End If
        ' DoEvents lets the queued Tab keystroke be processed before Apply takes focus, when Apply
        ' is enabled.
        Application.DoEvents()
        If Me.btnApply.Enabled Then Me.btnApply.Focus()
    End Sub
    ''' <summary>
    ''' Toggles recording from pubRecord.Status. If the status is still off after comRecordOn, the
    ''' button text and image are put back and the handler returns without updating the other forms.
    ''' Otherwise the record entries and every open form that shows record state are brought in line
    ''' with the new status.
    ''' </summary>
    Private Sub btnRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecord.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
        If pubSkipClick Then Exit Sub
        If Not pubRecord.Status Then
            Call comRecordOn()
            Me.btnRecord.Text = "Stop Record"
            Me.btnRecord.Image = frmHidden.picRecStop.Image
            If Not pubRecord.Status Then
                pubSkipClick = True
                Me.btnRecord.Text = "Start Record"
                Me.btnRecord.Image = frmHidden.picRecStart.Image
                pubSkipClick = False
                Exit Sub
            End If
        Else
            Call comRecordOff()
            Me.btnRecord.Text = "Start Record"
            Me.btnRecord.Image = frmHidden.picRecStart.Image
        End If
        Call EnableDisableRecordEntries()
        ' pubForms is a bit mask of open forms; each handler is called only when its form's bit is
        ' set.
        If (pubForms And FORM_OPTIONS) = FORM_OPTIONS Then frmOptions.EnableDisableForRecord()
        If (pubForms And FORM_BIN) = FORM_BIN Then frmBIN.HandleCheckboxes(Not pubRecord.Status)
        If (pubForms And FORM_BNR) = FORM_BNR Then frmBNR.HandleCheckboxes(Not pubRecord.Status)
        If (pubForms And FORM_MAIN) = FORM_MAIN Then
            ' The menu check is set with pubSkipClick raised, so the menu item's own handler
            ' ignores this change.
            pubSkipClick = True
            mdiMain.mnuToolsRecord.Checked = pubRecord.Status
            pubSkipClick = False
            If pubRecord.Status Then
                mdiMain.tsbRecord.Image = frmHidden.picRecOnInactive.Image
                mdiMain.mnuToolsRecord.Image = frmHidden.picSmallRecOn.Image
            Else
                mdiMain.tsbRecord.Image = frmHidden.picRecOffInactive.Image
                mdiMain.mnuToolsRecord.Image = frmHidden.picSmallRecOff.Image
            End If
        End If
    End Sub

    ''' <summary>
    ''' One-shot timer that shows the hidden panel and restores the caption.
    ''' </summary>
    Private Sub timResize_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timResize.Tick
        Me.timResize.Enabled = False
        Me.panHidden.Visible = True
        Me.Text = FORM_CAPTION
    End Sub
    ''' <summary>
    ''' Fires before the tab changes. An enabled Apply button stands for unsaved edits, which
    ''' prompts the user. Yes applies only the tabs DirtyTab reports. No refreshes those tabs with
    ''' mode 2, which replaces the edits, and then recomputes Apply. Cancel sets e.Cancel so the
    ''' current tab stays selected.
    ''' </summary>
    Private Sub TabSettings_Selecting(sender As Object, e As System.Windows.Forms.TabControlCancelEventArgs) Handles TabSettings.Selecting
        If Me.btnApply.Enabled Then
            pubDialogRes = MessageBox.Show("Do you wish to save the current changes?", Application.ProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            Select Case pubDialogRes
                Case Windows.Forms.DialogResult.Yes
                    If DirtyTab(SETTINGS_GENERALTAB) Then Call ApplyGeneralTab()
                    If DirtyTab(SETTINGS_TILTTAB) Then Call ApplyTiltTab()
                    If DirtyTab(SETTINGS_MAGNETICTAB) Then Call ApplyMagneticTab()
                    If DirtyTab(SETTINGS_SERIALTAB) Then Call ApplySerialTab()
                Case Windows.Forms.DialogResult.No
                    If DirtyTab(SETTINGS_GENERALTAB) Then Call propRefreshGeneralTab(0, 2)
                    If DirtyTab(SETTINGS_TILTTAB) Then Call propRefreshTiltTab(1, 2)
                    If DirtyTab(SETTINGS_MAGNETICTAB) Then Call propRefreshMagneticTab(2, 2)
                    If DirtyTab(SETTINGS_SERIALTAB) Then Call propRefreshSerialTab(3, 2)
                    Me.btnApply.Enabled = DirtyAll()
                Case Windows.Forms.DialogResult.Cancel
                    e.Cancel = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Clicking a background panel, label or tab page clears the status message and calls Focus on
    ''' the form, in the same way the combo handlers do before their guard.
    ''' </summary>
    Private Sub panHidden_Click(sender As Object, e As System.EventArgs) Handles panHidden.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub panRecBINHidden_Click(sender As Object, e As System.EventArgs) Handles panRecBINHidden.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub panRecCCDHidden_Click(sender As Object, e As System.EventArgs) Handles panRecCCDHidden.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub panRecHDGHidden_Click(sender As Object, e As System.EventArgs) Handles panRecHDGHidden.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub panRecHDTHidden_Click(sender As Object, e As System.EventArgs) Handles panRecHDTHidden.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub panRecHTMHidden_Click(sender As Object, e As System.EventArgs) Handles panRecHTMHidden.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub panRecNCDHidden_Click(sender As Object, e As System.EventArgs) Handles panRecNCDHidden.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub panRecord_Click(sender As Object, e As System.EventArgs) Handles panRecord.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub panRecRCDHidden_Click(sender As Object, e As System.EventArgs) Handles panRecRCDHidden.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub panRecXDRHidden_Click(sender As Object, e As System.EventArgs) Handles panRecXDRHidden.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub panAngles_Click(sender As Object, e As System.EventArgs) Handles panAngles.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub panCal_Click(sender As Object, e As System.EventArgs) Handles panCal.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub panOuterRecord_Click(sender As Object, e As System.EventArgs) Handles panOuterRecord.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub tabSerial_Click(sender As Object, e As System.EventArgs) Handles tabSerial.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub tabGeneral_Click(sender As Object, e As System.EventArgs) Handles tabGeneral.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub tabMagnetic_Click(sender As Object, e As System.EventArgs) Handles tabMagnetic.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub tabTilt_Click(sender As Object, e As System.EventArgs) Handles tabTilt.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub lblAcquireTime_Click(sender As Object, e As System.EventArgs) Handles lblAcquireTime.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub lblAcquireTimeMax_Click(sender As Object, e As System.EventArgs) Handles lblAcquireTimeMax.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub lblAcquireTimeMin_Click(sender As Object, e As System.EventArgs) Handles lblAcquireTimeMin.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub lblAlarm_Click(sender As Object, e As System.EventArgs) Handles lblAlarm.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub lblAlarmLimit_Click(sender As Object, e As System.EventArgs) Handles lblAlarmLimit.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub lblAlarmLimitPercent_Click(sender As Object, e As System.EventArgs) Handles lblAlarmLimitPercent.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub lblAlarmTC_Click(sender As Object, e As System.EventArgs) Handles lblAlarmTC.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub lblAlarmTCMax_Click(sender As Object, e As System.EventArgs) Handles lblAlarmTCMax.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub lblAlarmTCMin_Click(sender As Object, e As System.EventArgs) Handles lblAlarmTCMin.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub lblAlarmUnits_Click(sender As Object, e As System.EventArgs) Handles lblAlarmUnits.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub lblAngles_Click(sender As Object, e As System.EventArgs) Handles lblAngles.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub lblAutoData_Click(sender As Object, e As System.EventArgs) Handles lblAutoData.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub lblAutoZero_Click(sender As Object, e As System.EventArgs) Handles lblAutoZero.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub lblAutoZeroWait_Click(sender As Object, e As System.EventArgs) Handles lblAutoZeroWait.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub lblBaud_Click(sender As Object, e As System.EventArgs) Handles lblBaud.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub lblBINRate_Click(sender As Object, e As System.EventArgs) Handles lblBINRate.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub lblCCDRate_Click(sender As Object, e As System.EventArgs) Handles lblCCDRate.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub lblDeviation_Click(sender As Object, e As System.EventArgs) Handles lblDeviation.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub lblDeviationUnits_Click(sender As Object, e As System.EventArgs) Handles lblDeviationUnits.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub lblDiffGain_Click(sender As Object, e As System.EventArgs) Handles lblDiffGain.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub lblDiffGainMax_Click(sender As Object, e As System.EventArgs) Handles lblDiffGainMax.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub lblDiffGainMin_Click(sender As Object, e As System.EventArgs) Handles lblDiffGainMin.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub lblDisabled_Click(sender As Object, e As System.EventArgs) Handles lblDisabled.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub lblEnableRecording_Click(sender As Object, e As System.EventArgs) Handles lblEnableRecording.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

    Private Sub lblFilter_Click(sender As Object, e As System.EventArgs) Handles lblFilter.Click
        Call mdiMain.SetMessage(False, "")
        Call Focus()
    End Sub

End Class
