Option Strict Off
Option Explicit On

Imports Ionic.Zip

Partial Public Class frmSettings
	Inherits System.Windows.Forms.Form

#Region " Form Events "
	Private Sub opt16Bit_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles opt16Bit.KeyPress
		' Asc gives the character code of the key. Return and Escape compare equal to the Keys
		' values 13 and 27, and Option Strict Off allows the comparison.
		Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
		
		Select Case KeyAscii
			Case System.Windows.Forms.Keys.Return
				eventArgs.Handled = True
				' Enter applies all pending settings and then moves focus on with a Tab. Handled =
				' True keeps the key itself from reaching the control.
				btnApply.PerformClick() 'UPGRADE_WARNING: Couldn't resolve default property of object btnApply.Click. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				System.Windows.Forms.SendKeys.Send("{TAB}")
				
			Case System.Windows.Forms.Keys.Escape
				eventArgs.Handled = True
				' pubSkipClick stays raised while the four angle options are reset. The
				' CheckedChanged handlers that test it return early and do not mark the restore as
				' a change.
				pubSkipClick = True
				' Each Tag must hold a value CBool accepts, because an empty Tag throws here.
				optDegrees.Checked = CBool(optDegrees.Tag)
				optMils.Checked = CBool(optMils.Tag)
				optMillirad.Checked = CBool(optMillirad.Tag)
				opt16Bit.Checked = CBool(opt16Bit.Tag)
				pubSkipClick = False
				' The angle group goes back to black because every option now shows its applied
				' state again.
				If lblAngles.ForeColor <> System.Drawing.Color.Black Then lblAngles.ForeColor = System.Drawing.Color.Black
				' Apply is not simply turned off, because DirtyAll decides from the rest of the
				' form.
				btnApply.Enabled = DirtyAll
				
		End Select
	End Sub
	
	Private Sub optCalOnboard_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optCalOnboard.CheckedChanged
		
		'** ############################################################
		'** optCalOnboard_CheckedChanged()
		'**
		'** Comments:
		'** ############################################################
		
		' Set the focus on Mainform to reset the mainform "GetFocus" subroutine
		My.Forms.mdiMain.SetMessage(False, "")
		' Focus moves before the pubSkipClick check, so it happens even on a programmatic restore.
		Me.Focus()
		
		' Set during Escape restores so that putting Tag values back is not counted as a user
		' change.
		If pubSkipClick Then Exit Sub
		
		' if it is not button option, we need to look at the "Checked" property of the
		' button control, not the tag property
		Dim TestVal As Boolean
		
		' make also sure the Testvalue is not empty
		If Trim(CStr(optCalOnboard.Tag)) = "" Then
			' An empty Tag makes TestVal the opposite of Checked, so the option always counts as
			' changed.
			TestVal = Not optCalOnboard.Checked
		Else
			TestVal = CBool(optCalOnboard.Tag)
		End If
		
		' Onboard and External are one pair, so both are recolored together. Blue marks a pending
		' change and Navy marks the applied state.
		If optCalOnboard.Checked <> TestVal Then
			If optCalOnboard.ForeColor <> System.Drawing.Color.Blue Then
				optCalOnboard.ForeColor = System.Drawing.Color.Blue
				optCalExternal.ForeColor = System.Drawing.Color.Blue
			End If
			btnApply.Enabled = True
		Else
			If optCalOnboard.ForeColor <> System.Drawing.Color.Navy Then
				optCalOnboard.ForeColor = System.Drawing.Color.Navy
				optCalExternal.ForeColor = System.Drawing.Color.Navy
			End If
			btnApply.Enabled = DirtyAll
		End If
		
	End Sub
	
	Private Sub optCalOnboard_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles optCalOnboard.KeyPress
		Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
		
		Select Case KeyAscii
			Case System.Windows.Forms.Keys.Return
				eventArgs.Handled = True
				btnApply.PerformClick() 'UPGRADE_WARNING: Couldn't resolve default property of object btnApply.Click. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				System.Windows.Forms.SendKeys.Send("{TAB}")
		End Select
	End Sub
	
	Private Sub optCalExternal_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optCalExternal.CheckedChanged
		
		'** ############################################################
		'** optCalExternal_CheckedChanged()
		'**
		'** Comments:
		'** ############################################################
		
		' Set the focus on Mainform to reset the mainform "GetFocus" subroutine
		My.Forms.mdiMain.SetMessage(False, "")
		Me.Focus()
		
		If pubSkipClick Then Exit Sub
		
		' if it is not button option, we need to look at the "Checked" property of the
		' button control, not the tag property
		Dim TestVal As Boolean
		
		' make also sure the Testvalue is not empty
		If Trim(CStr(optCalExternal.Tag)) = "" Then
			TestVal = Not optCalExternal.Checked
		Else
			' Same pair logic as optCalOnboard_CheckedChanged, seen from the External side.
			TestVal = CBool(optCalExternal.Tag)
		End If
		
		If optCalExternal.Checked <> TestVal Then
			If optCalExternal.ForeColor <> System.Drawing.Color.Blue Then
				optCalExternal.ForeColor = System.Drawing.Color.Blue
				optCalOnboard.ForeColor = System.Drawing.Color.Blue
			End If
			btnApply.Enabled = True
		Else
			If optCalExternal.ForeColor <> System.Drawing.Color.Navy Then
				optCalExternal.ForeColor = System.Drawing.Color.Navy
				optCalOnboard.ForeColor = System.Drawing.Color.Navy
			End If
			btnApply.Enabled = DirtyAll
		End If
		
	End Sub
	
	Private Sub optCalExternal_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles optCalExternal.KeyPress
		Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
		
		Select Case KeyAscii
			Case System.Windows.Forms.Keys.Return
				eventArgs.Handled = True
				btnApply.PerformClick() 'UPGRADE_WARNING: Couldn't resolve default property of object btnApply.Click. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				System.Windows.Forms.SendKeys.Send("{TAB}")
		End Select
	End Sub
	
	''' <summary>
	''' This handler runs on both checking and unchecking. The record mask changes only when the
	''' option becomes checked, but the XML value and the file save happen on every call.
	''' </summary>
	Private Sub optRecCCDYes_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRecCCDYes.CheckedChanged
		
		'** ############################################################
		'** optRecCCDYes_CheckedChanged()
		'**
		'** Comments:
		'**
		'** ############################################################
		
		Dim TypeIndex As Integer = 0
		
		' Set the focus on Mainform to reset the mainform "GetFocus" subroutine
		My.Forms.mdiMain.SetMessage(False, "")
		Me.Focus()
		
		' Each sentence owns one bit in SentenceType. Or sets the bit for index 0 and leaves the
		' other bits as they are, so enabling one type never disables another.
		If optRecCCDYes.Checked Then pubRecord.SentenceType = pubRecord.SentenceType Or pubRecord.Sentence(TypeIndex).ThisType
		
		' all changes must accumulate in saved sentence type to work!!
		pubRecord.SavedSentenceType = pubRecord.SentenceType
		' The XML key is the abbreviation plus "RecordValue". The file is saved at once, so this
		' choice persists without pressing Apply.
		pubXmlRecordNode(pubRecord.Sentence(TypeIndex).Abbreviation & "RecordValue").InnerText = "1"
		pubXmlFile.Save(pubXmlFileName)
		
	End Sub
	
	Private Sub optRecBINYes_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRecBINYes.CheckedChanged
		
		'** ############################################################
		'** optRecBINYes_CheckedChanged()
		'**
		'** Comments
		'**
		'** ############################################################
		
		Dim TypeIndex As Integer = 7
		
		' Set the focus on Mainform to reset the mainform "GetFocus" subroutine
		My.Forms.mdiMain.SetMessage(False, "")
		Me.Focus()
		
		' Index 7 is the only Yes handler that also writes the INI file.
		If optRecBINYes.Checked Then pubRecord.SentenceType = pubRecord.SentenceType Or pubRecord.Sentence(TypeIndex).ThisType
		
		' all changes must accumulate in saved sentence type to work!!
		pubRecord.SavedSentenceType = pubRecord.SentenceType
		' The INI value is one comma list in this order: 1 or 0 (checked state), Readings, NewOrAppend, SeriesAmount,
		' SeriesNext, BaseFileName. Whatever reads the "Record" section depends on this order.
		pubLongRes = fileSetIniEntry("Record", pubRecord.Sentence(TypeIndex).Abbreviation, If(optRecBINYes.Checked, "1", "0") & "," & pubRecord.Sentence(TypeIndex).Readings & "," & pubRecord.Sentence(TypeIndex).NewOrAppend & "," & pubRecord.Sentence(TypeIndex).SeriesAmount & "," & pubRecord.Sentence(TypeIndex).SeriesNext & "," & pubRecord.Sentence(TypeIndex).BaseFileName)
        pubXmlRecordNode(pubRecord.Sentence(TypeIndex).Abbreviation & "RecordValue").InnerText = "1"
        pubXmlFile.Save(pubXmlFileName)
	End Sub
	
	Private Sub optRecHDGYes_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRecHDGYes.CheckedChanged
		
		'** ############################################################
		'** optRecHDGYes_CheckedChanged()
		'**
		'** Comments:
		'**
		'** ############################################################
		
		Dim TypeIndex As Integer = 1
		
		' Set the focus on Mainform to reset the mainform "GetFocus" subroutine
		My.Forms.mdiMain.SetMessage(False, "")
		Me.Focus()
		
        ' Same pattern as CCD with TypeIndex 1. Each sentence's Yes and No handlers must use the
        ' same index so they set and clear the same bit.
        If optRecHDGYes.Checked Then pubRecord.SentenceType = pubRecord.SentenceType Or pubRecord.Sentence(TypeIndex).ThisType

		' all changes must accumulate in saved sentence type to work!!
		pubRecord.SavedSentenceType = pubRecord.SentenceType
        pubXmlRecordNode(pubRecord.Sentence(TypeIndex).Abbreviation & "RecordValue").InnerText = "1"
        pubXmlFile.Save(pubXmlFileName)
	End Sub
	
	Private Sub optRecHDTYes_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRecHDTYes.CheckedChanged
		
		'** ############################################################
		'** optRecHDTYes_CheckedChanged()
		'**
		'** Comments:
		'**
		'** ############################################################
		
		Dim TypeIndex As Integer = 2
		
		' Set the focus on Mainform to reset the mainform "GetFocus" subroutine
		My.Forms.mdiMain.SetMessage(False, "")
		Me.Focus()
		
        If optRecHDTYes.Checked Then pubRecord.SentenceType = pubRecord.SentenceType Or pubRecord.Sentence(TypeIndex).ThisType

		' all changes must accumulate in saved sentence type to work!!
		pubRecord.SavedSentenceType = pubRecord.SentenceType
        pubXmlRecordNode(pubRecord.Sentence(TypeIndex).Abbreviation & "RecordValue").InnerText = "1"
        pubXmlFile.Save(pubXmlFileName)
	End Sub
	
	Private Sub optRecHTMYes_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRecHTMYes.CheckedChanged
		
		'** ############################################################
		'** optRecHTMYes_CheckedChanged()
		'**
		'** Comments:
		'** ############################################################
		
		Dim TypeIndex As Integer = 3
		
		' Set the focus on Mainform to reset the mainform "GetFocus" subroutine
		My.Forms.mdiMain.SetMessage(False, "")
		Me.Focus()
		
        If optRecHTMYes.Checked Then pubRecord.SentenceType = pubRecord.SentenceType Or pubRecord.Sentence(TypeIndex).ThisType

		' all changes must accumulate in saved sentence type to work!!
		pubRecord.SavedSentenceType = pubRecord.SentenceType
        pubXmlRecordNode(pubRecord.Sentence(TypeIndex).Abbreviation & "RecordValue").InnerText = "1"
        pubXmlFile.Save(pubXmlFileName)
	End Sub
	
	Private Sub optRecNCDYes_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRecNCDYes.CheckedChanged
		
		'** ############################################################
		'** optRecNCDYes_CheckedChanged()
		'**
		'** Comments:
		'** ############################################################
		
		Dim TypeIndex As Integer = 4
		
		' Set the focus on Mainform to reset the mainform "GetFocus" subroutine
		My.Forms.mdiMain.SetMessage(False, "")
		Me.Focus()
		
        If optRecNCDYes.Checked Then pubRecord.SentenceType = pubRecord.SentenceType Or pubRecord.Sentence(TypeIndex).ThisType

		' all changes must accumulate in saved sentence type to work!!
		pubRecord.SavedSentenceType = pubRecord.SentenceType
        pubXmlRecordNode(pubRecord.Sentence(TypeIndex).Abbreviation & "RecordValue").InnerText = "1"
        pubXmlFile.Save(pubXmlFileName)
	End Sub
	
	Private Sub optRecRCDYes_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRecRCDYes.CheckedChanged
		
		'** ############################################################
		'** optRecRCDYes_CheckedChanged()
		'**
		'** Comments:
		'** ############################################################
		
		Dim TypeIndex As Integer = 5
		
		' Set the focus on Mainform to reset the mainform "GetFocus" subroutine
		My.Forms.mdiMain.SetMessage(False, "")
		Me.Focus()
		
        If optRecRCDYes.Checked Then pubRecord.SentenceType = pubRecord.SentenceType Or pubRecord.Sentence(TypeIndex).ThisType

		' all changes must accumulate in saved sentence type to work!!
		pubRecord.SavedSentenceType = pubRecord.SentenceType
        pubXmlRecordNode(pubRecord.Sentence(TypeIndex).Abbreviation & "RecordValue").InnerText = "1"
        pubXmlFile.Save(pubXmlFileName)
	End Sub
	
	Private Sub optRecXDRYes_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRecXDRYes.CheckedChanged
		
		'** ############################################################
		'** optRecXDRYes_CheckedChanged()
		'**
		'** Comments:
		'** ############################################################
		
		Dim TypeIndex As Integer = 6
		
		' Set the focus on Mainform to reset the mainform "GetFocus" subroutine
		My.Forms.mdiMain.SetMessage(False, "")
		Me.Focus()
		
        If optRecXDRYes.Checked Then pubRecord.SentenceType = pubRecord.SentenceType Or pubRecord.Sentence(TypeIndex).ThisType

		' all changes must accumulate in saved sentence type to work!!
		pubRecord.SavedSentenceType = pubRecord.SentenceType
        pubXmlRecordNode(pubRecord.Sentence(TypeIndex).Abbreviation & "RecordValue").InnerText = "1"
        pubXmlFile.Save(pubXmlFileName)
	End Sub
	
	Private Sub optRecBINNo_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRecBINNo.CheckedChanged
		
		'** ############################################################
		'** optRecBINNo_CheckedChanged()
		'**
		'** Comments:
		'** ############################################################
		
		Dim TypeIndex As Integer = 7
		
		' Set the focus on Mainform to reset the mainform "GetFocus" subroutine
		My.Forms.mdiMain.SetMessage(False, "")
		Me.Focus()
		
        ' And Not clears only this sentence's bit and keeps every other recorded type.
        If optRecBINNo.Checked Then pubRecord.SentenceType = pubRecord.SentenceType And (Not pubRecord.Sentence(TypeIndex).ThisType)

		' The saved mask is updated after every change. Skipping it would let an earlier choice be
		' lost when the saved mask is used later.
		pubRecord.SavedSentenceType = pubRecord.SentenceType ' all changes must accumulate in saved sentence type to work!!
        pubXmlRecordNode(pubRecord.Sentence(TypeIndex).Abbreviation & "RecordValue").InnerText = "0"
        pubXmlFile.Save(pubXmlFileName)
	End Sub
	
	Private Sub optRecCCDNo_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRecCCDNo.CheckedChanged
		
		'** ############################################################
		'** optRecCCDNo_CheckedChanged()
		'**
		'** Comments:
		'** ############################################################
		
		Dim TypeIndex As Integer = 0
		
		' Set the focus on Mainform to reset the mainform "GetFocus" subroutine
		My.Forms.mdiMain.SetMessage(False, "")
		Me.Focus()
		
        ' TypeIndex 0 here must match optRecCCDYes_CheckedChanged, or the No option would clear a
        ' different sentence's bit.
        If optRecCCDNo.Checked Then pubRecord.SentenceType = pubRecord.SentenceType And (Not pubRecord.Sentence(TypeIndex).ThisType)

        pubRecord.SavedSentenceType = pubRecord.SentenceType ' all changes must accumulate in saved sentence type to work!!
        pubXmlRecordNode(pubRecord.Sentence(TypeIndex).Abbreviation & "RecordValue").InnerText = "0"
        pubXmlFile.Save(pubXmlFileName)
	End Sub
	
	Private Sub optRecHDGNo_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRecHDGNo.CheckedChanged
		
		'** ############################################################
		'** optRecHDGNo_CheckedChanged()
		'**
		'** Comments:
		'** ############################################################
		
		Dim TypeIndex As Integer = 1
		
		' Set the focus on Mainform to reset the mainform "GetFocus" subroutine
		My.Forms.mdiMain.SetMessage(False, "")
		Me.Focus()
		
        If optRecHDGNo.Checked Then pubRecord.SentenceType = pubRecord.SentenceType And (Not pubRecord.Sentence(TypeIndex).ThisType)

        pubRecord.SavedSentenceType = pubRecord.SentenceType ' all changes must accumulate in saved sentence type to work!!
        pubXmlRecordNode(pubRecord.Sentence(TypeIndex).Abbreviation & "RecordValue").InnerText = "0"
        pubXmlFile.Save(pubXmlFileName)
	End Sub
	
	Private Sub optRecHDTNo_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRecHDTNo.CheckedChanged
		
		'** ############################################################
		'** optRecHDTNo_CheckedChanged()
		'**
		'** Comments:
		'** ############################################################
		
		Dim TypeIndex As Integer = 2
		
		' Set the focus on Mainform to reset the mainform "GetFocus" subroutine
		My.Forms.mdiMain.SetMessage(False, "")
		Me.Focus()
		
        If optRecHDTNo.Checked Then pubRecord.SentenceType = pubRecord.SentenceType And (Not pubRecord.Sentence(TypeIndex).ThisType)

        pubRecord.SavedSentenceType = pubRecord.SentenceType ' all changes must accumulate in saved sentence type to work!!
        pubXmlRecordNode(pubRecord.Sentence(TypeIndex).Abbreviation & "RecordValue").InnerText = "0"
        pubXmlFile.Save(pubXmlFileName)
	End Sub
	
	Private Sub optRecHTMNo_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRecHTMNo.CheckedChanged
		
		'** ############################################################
		'** optRecHTMNo_CheckedChanged()
		'**
		'** Comments:
		'** ############################################################
		
		Dim TypeIndex As Integer = 3
		
		' Set the focus on Mainform to reset the mainform "GetFocus" subroutine
		My.Forms.mdiMain.SetMessage(False, "")
		Me.Focus()
		
        If optRecHTMNo.Checked Then pubRecord.SentenceType = pubRecord.SentenceType And (Not pubRecord.Sentence(TypeIndex).ThisType)

        pubRecord.SavedSentenceType = pubRecord.SentenceType ' all changes must accumulate in saved sentence type to work!!
        pubXmlRecordNode(pubRecord.Sentence(TypeIndex).Abbreviation & "RecordValue").InnerText = "0"
        pubXmlFile.Save(pubXmlFileName)
	End Sub
	
	Private Sub optRecNCDNo_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRecNCDNo.CheckedChanged
		
		'** ############################################################
		'** optRecNCDNo_CheckedChanged()
		'**
		'** Comments:
		'** ############################################################
		
		Dim TypeIndex As Integer = 4
		
		' Set the focus on Mainform to reset the mainform "GetFocus" subroutine
		My.Forms.mdiMain.SetMessage(False, "")
		Me.Focus()
		
        If optRecNCDNo.Checked Then pubRecord.SentenceType = pubRecord.SentenceType And (Not pubRecord.Sentence(TypeIndex).ThisType)

        pubRecord.SavedSentenceType = pubRecord.SentenceType ' all changes must accumulate in saved sentence type to work!!
        pubXmlRecordNode(pubRecord.Sentence(TypeIndex).Abbreviation & "RecordValue").InnerText = "0"
        pubXmlFile.Save(pubXmlFileName)
	End Sub
	
	Private Sub optRecRCDNo_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRecRCDNo.CheckedChanged
		
		'** ############################################################
		'** optRecRCDNo_CheckedChanged()
		'**
		'** Comments:
		'** ############################################################
		
		Dim TypeIndex As Integer = 5
		
		' Set the focus on Mainform to reset the mainform "GetFocus" subroutine
		My.Forms.mdiMain.SetMessage(False, "")
		Me.Focus()
		
        If optRecRCDNo.Checked Then pubRecord.SentenceType = pubRecord.SentenceType And (Not pubRecord.Sentence(TypeIndex).ThisType)

        pubRecord.SavedSentenceType = pubRecord.SentenceType ' all changes must accumulate in saved sentence type to work!!
        pubXmlRecordNode(pubRecord.Sentence(TypeIndex).Abbreviation & "RecordValue").InnerText = "0"
        pubXmlFile.Save(pubXmlFileName)
	End Sub
	
	Private Sub btnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click
		
		' Set the focus on Mainform to reset the mainform "GetFocus" subroutine
		My.Forms.mdiMain.SetMessage(False, "")
		Me.Focus()
		
		' Close runs the same path as TheCancelButton, which other code can call directly.
		TheCancelButton()
		
	End Sub
	
	Public Sub TheCancelButton()
		
		' Closing applies nothing itself. Only what the record handlers already saved persists.
		Me.Close()
		
	End Sub
	
	Private Sub TabSettings_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TabSettings.SelectedIndexChanged
		' A tab switch only starts timDelaySwitch, and nothing else in this handler reacts to the
		' new tab.
		timDelaySwitch.Enabled = True
	End Sub
	
	Private Sub btnGainUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnGainUp.Click
		
		'** ############################################################
		'** btnGainUp_Click()
		'**
		'** Comments:
		'** ############################################################
		
		' Set the focus on Mainform to reset the mainform "GetFocus" subroutine
		My.Forms.mdiMain.SetMessage(False, "")
		Me.Focus()
		
		If pubSkipClick Then Exit Sub
		
		' 446 is the value GetGain shows at index 255, so the top of the range is already reached.
		If Val(lblGain.Text) >= 446 Then
			Exit Sub
		End If
		
		' this could be VERY bad. Make sure that is desired!!
		If frmWarnAboutGain Then
			' Button2 makes No the default, so pressing Enter on the dialog declines the change.
			pubDialogRes = MessageBox.Show("Changing Gain requires recalibration." & vbCrLf & vbCrLf & "Are you sure you want to change the Gain?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button2)
			If pubDialogRes = DialogResult.No Then
				' The label is put back to its applied value from Tag. pubSkipClick is held around
				' this so handlers that check it ignore the reset.
				pubSkipClick = True
				lblGain.Text = CStr(lblGain.Tag)
				pubSkipClick = False
				Exit Sub
			Else
				' After one Yes the warning is switched off, so later gain clicks step without
				' asking again.
				frmWarnAboutGain = False
			End If
		End If
		
		' Both label Text properties are passed ByRef. Visual Basic copies the new values back
		' into the labels when GetGain returns, which updates both the hidden index and the shown
		' gain.
		GetGain(lblGainHidden.Text, lblGain.Text, 1)
		
		' Tag holds the applied gain. Blue marks a pending change and forces Apply on. A match
		' goes back to black and leaves Apply to DirtyAll.
		If lblGain.Text <> lblGain.Tag Then
			If lblGain.ForeColor <> System.Drawing.Color.Blue Then
				lblGain.ForeColor = System.Drawing.Color.Blue
			End If
			btnApply.Enabled = True
		Else
			If lblGain.ForeColor <> System.Drawing.Color.Black Then
				lblGain.ForeColor = System.Drawing.Color.Black
			End If
			btnApply.Enabled = DirtyAll
		End If
		
	End Sub
	
	Private Sub btnGainDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnGainDown.Click
		
		'** ############################################################
		'** btnGainDown_Click()
		'**
		'** Comments:
		'** ############################################################
		
		' Set the focus on Mainform to reset the mainform "GetFocus" subroutine
		My.Forms.mdiMain.SetMessage(False, "")
		Me.Focus()
		
		If pubSkipClick Then Exit Sub
		
		' 110 is the value GetGain shows at index 0, so the bottom of the range is already
		' reached.
		If Val(lblGain.Text) <= 110 Then Exit Sub
		
		' this could be VERY bad. Make sure that is desired!!
		If frmWarnAboutGain Then
			pubDialogRes = MessageBox.Show("Changing Gain requires recalibration." & vbCrLf & vbCrLf & "Are you sure you want to change the Gain?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button2)
			If pubDialogRes = DialogResult.No Then
				pubSkipClick = True
				lblGain.Text = CStr(lblGain.Tag)
				pubSkipClick = False
				Exit Sub
			Else
				frmWarnAboutGain = False
			End If
		End If
		
		' Same stepping as btnGainUp_Click with NewVal -1, so GetGain moves the index down by the
		' larger step, clamped at 0.
		GetGain(lblGainHidden.Text, lblGain.Text, -1)
		If lblGain.Text <> lblGain.Tag Then
			If lblGain.ForeColor <> System.Drawing.Color.Blue Then
				lblGain.ForeColor = System.Drawing.Color.Blue
			End If
			btnApply.Enabled = True
		Else
			If lblGain.ForeColor <> System.Drawing.Color.Black Then
				lblGain.ForeColor = System.Drawing.Color.Black
			End If
			btnApply.Enabled = DirtyAll
		End If
		
	End Sub
	
	''' <summary>
	''' Steps the gain index in GainStr by NewVal and writes the matching display value to ShowStr.
	''' The index stays within 0 to 255. Sign of NewVal sets the direction. A NewVal of 0, or a step
	''' past either end, leaves GainStr as it is and only recomputes ShowStr.
	''' </summary>
	Public Sub GetGain(ByRef GainStr As String, ByRef ShowStr As String, ByVal NewVal As Integer)
		
		'** ############################################################
		'** GetGain()
		'**
		'** This procedure changes gain to requested value
		'**
		'** GainStr - Gain Record Value index (to write)
		'** ShowStr - Gain showing in % of Voltage of Sensor energy
		'** NewVal - New GainStr increasing/decreasing value
		'**
		'** Comments:
		'** ############################################################
		
		Dim GainIndex As Integer
		Dim GainStep As Integer
		Dim Movement As Integer
		
		' CInt throws on an empty or non-numeric GainStr, so lblGainHidden must already hold a
		' whole number.
		GainIndex = CInt(GainStr)
		Movement = NewVal
		' At index 255 going up, or index 0 going down, the index is left alone, but ShowStr is
		' still refreshed below.
		If (NewVal > 0 And GainIndex < 255) Or (NewVal < 0 And GainIndex > 0) Then
			' Step size shrinks as the index rises: (2624 - 10*g)^2 / 256000, rounded by CInt. For
			' g = 0, 2624^2 / 256000 = 26.9, so 27. For g = 100, 1624^2 / 256000 = 10.3, so 10.
			' For g = 255, 74^2 / 256000 = 0.02, so 0. The & suffix makes these Long literals, so
			' the square cannot overflow Integer.
			GainStep = CInt((2624& - 10 * GainIndex) * (2624& - 10 * GainIndex) / 256000.0#)
			' With a step of 0 or 1, Movement keeps NewVal, so the index moves by exactly NewVal.
			If GainStep > 1 Then
				If NewVal < 0 Then
					' Clamps the downward move so the index lands on 0 rather than below it. For g
					' = 20 the step is 22, so Movement becomes -20.
					If GainStep > GainIndex Then
						Movement = -GainIndex
					Else
						Movement = -GainStep
					End If
				Else
					' Clamps the upward move so the index lands on 255 rather than past it.
					If GainStep > 255 - GainIndex Then
						Movement = 255 - GainIndex
					Else
						Movement = GainStep
					End If
				End If
			End If
			GainIndex = GainIndex + Movement
			' Str puts a leading space before non-negative numbers, and Trim removes it before the
			' value goes back into the label.
			GainStr = Trim(Str(GainIndex))
		End If
		
		' Displayed gain is 100 * (2880 - 10*g) / (2624 - 10*g), rounded to a whole number. For g
		' = 0, 288000 / 2624 = 109.76, shown as 110. For g = 255, 33000 / 74 = 445.9, shown as
		' 446. The divisor is positive across 0 to 255. TriState.False turns off digit grouping,
		' so the text stays plain for Val to read back.
		ShowStr = FormatNumber(Math.Round(200 * (2880& - 10 * GainIndex) / (2624& - 10 * GainIndex) / 2, 0), 0, TriState.UseDefault, TriState.UseDefault, TriState.False)
		
	End Sub
	
	Private Sub btnGainUp_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles btnGainUp.KeyPress
		Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
		
		Select Case KeyAscii
			Case System.Windows.Forms.Keys.Return
				eventArgs.Handled = True
				btnApply.PerformClick() 'UPGRADE_WARNING: Couldn't resolve default property of object btnApply.Click. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				System.Windows.Forms.SendKeys.Send("{TAB}")
			Case System.Windows.Forms.Keys.Escape
				eventArgs.Handled = True
				' Escape puts the visible gain and its hidden index back from their Tags.
				lblGain.Text = CStr(lblGain.Tag)
				lblGainHidden.Text = CStr(lblGainHidden.Tag)
				If lblGain.ForeColor <> System.Drawing.Color.Black Then
					lblGain.ForeColor = System.Drawing.Color.Black
				End If
				btnApply.Enabled = DirtyAll
		End Select
	End Sub
	
	Private Sub btnGainDown_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles btnGainDown.KeyPress
		Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
		
		Select Case KeyAscii
			Case System.Windows.Forms.Keys.Return
				eventArgs.Handled = True
				btnApply.PerformClick() 'UPGRADE_WARNING: Couldn't resolve default property of object btnApply.Click. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				System.Windows.Forms.SendKeys.Send("{TAB}")
			Case System.Windows.Forms.Keys.Escape
				eventArgs.Handled = True
				lblGain.Text = CStr(lblGain.Tag)
				lblGainHidden.Text = CStr(lblGainHidden.Tag)
				If lblGain.ForeColor <> System.Drawing.Color.Black Then
					lblGain.ForeColor = System.Drawing.Color.Black
				End If
				btnApply.Enabled = DirtyAll
		End Select
	End Sub
	
	''' <summary>
	''' Does nothing unless FORM_SETTINGS is set in pubForms, so it is safe to call while this form
	''' is closed.
	''' </summary>
	Public Sub EnableDisableRecordEntries()
		
		'** ##############################################################
		'** EnableDisableRecordEntries()
		'**
		'** Comments
		'**
		'** ##############################################################
		
		Dim RecType As Integer
		
		' if this form is not active, do nothing
		If (pubForms And FORM_SETTINGS) <> FORM_SETTINGS Then Exit Sub
		
		' disable active recorders if recorder is active
		On Error Resume Next
		' On Error Resume Next is active from here to the end, so any failing line, such as an
		' index with no control behind it, is skipped silently.
		lblDisabled.Visible = pubRecord.Status
		' While a recording runs, the whole record panel is locked and lblDisabled explains why.
		panRecord.Enabled = Not pubRecord.Status
		
		' Each button is tagged with the corresponding sentence type index
		' look for checked button index
		For RecType = 0 To 8
            If pubRecord.Status Then
                ' Colors are compared as ARGB values because Color equality also compares names,
                ' and a named color can differ from an unnamed one with the same ARGB. The check
                ' also skips rows that already show the wanted state.
                If txtRecReadings(RecType).BackColor.ToArgb <> System.Drawing.Color.LightGray.ToArgb Then
                    optRecYes(RecType).Enabled = False
                    optRecNo(RecType).Enabled = False
                    txtRecReadings(RecType).BackColor = System.Drawing.Color.LightGray
                    txtRecReadings(RecType).ForeColor = System.Drawing.Color.DarkGray
                End If
            Else
                ' Rows are re-enabled only when they are not already white, so repeated calls
                ' leave unchanged rows alone.
                If txtRecReadings(RecType).BackColor.ToArgb <> System.Drawing.Color.White.ToArgb Then
                    optRecYes(RecType).Enabled = True
                    optRecNo(RecType).Enabled = True
                    txtRecReadings(RecType).BackColor = System.Drawing.Color.White
                    txtRecReadings(RecType).ForeColor = System.Drawing.Color.Black
                End If
            End If
		Next RecType
	End Sub
	
	Private Sub cboCCDRate_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboCCDRate.KeyPress
		Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
		
		Select Case KeyAscii
			Case System.Windows.Forms.Keys.Return
				eventArgs.Handled = True
				btnApply.PerformClick() 'UPGRADE_WARNING: Couldn't resolve default property of object btnApply.Click. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				System.Windows.Forms.SendKeys.Send("{TAB}")
			Case System.Windows.Forms.Keys.Escape
				eventArgs.Handled = True
				pubSkipClick = True
				' Tag holds the applied list index, and CInt of an empty Tag throws. pubSkipClick
				' hides the reset from handlers that check it.
				cboCCDRate.SelectedIndex = CInt(cboCCDRate.Tag)
				pubSkipClick = False
				If cboCCDRate.ForeColor <> System.Drawing.Color.Black Then
					cboCCDRate.ForeColor = System.Drawing.Color.Black
				End If
				btnApply.Enabled = DirtyAll
		End Select
		
	End Sub
	
	Private Sub cboBINRate_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboBINRate.KeyPress
		Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
		
		Select Case KeyAscii
			Case System.Windows.Forms.Keys.Return
				eventArgs.Handled = True
				btnApply.PerformClick() 'UPGRADE_WARNING: Couldn't resolve default property of object btnApply.Click. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				System.Windows.Forms.SendKeys.Send("{TAB}")
			Case System.Windows.Forms.Keys.Escape
				eventArgs.Handled = True
				pubSkipClick = True
				' Same Escape restore as cboCCDRate_KeyPress, applied to the BIN rate list.
				cboBINRate.SelectedIndex = CInt(cboBINRate.Tag)
				pubSkipClick = False
				If cboBINRate.ForeColor <> System.Drawing.Color.Black Then
					cboBINRate.ForeColor = System.Drawing.Color.Black
				End If
				btnApply.Enabled = DirtyAll
		End Select
		
	End Sub
	
	Private Sub cboHDGRate_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboHDGRate.KeyPress
		Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
		
		Select Case KeyAscii
			Case System.Windows.Forms.Keys.Return
				eventArgs.Handled = True
				btnApply.PerformClick() 'UPGRADE_WARNING: Couldn't resolve default property of object btnApply.Click. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				System.Windows.Forms.SendKeys.Send("{TAB}")
			Case System.Windows.Forms.Keys.Escape
				eventArgs.Handled = True
				pubSkipClick = True
				cboHDGRate.SelectedIndex = CInt(cboHDGRate.Tag)
				pubSkipClick = False
				If cboHDGRate.ForeColor <> System.Drawing.Color.Black Then
					cboHDGRate.ForeColor = System.Drawing.Color.Black
				End If
				btnApply.Enabled = DirtyAll
		End Select
		
	End Sub
	
	Private Sub cboHDTRate_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboHDTRate.KeyPress
		Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
		
		Select Case KeyAscii
			Case System.Windows.Forms.Keys.Return
				eventArgs.Handled = True
				btnApply.PerformClick() 'UPGRADE_WARNING: Couldn't resolve default property of object btnApply.Click. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				System.Windows.Forms.SendKeys.Send("{TAB}")
			Case System.Windows.Forms.Keys.Escape
				eventArgs.Handled = True
				pubSkipClick = True
				cboHDTRate.SelectedIndex = CInt(cboHDTRate.Tag)
				pubSkipClick = False
				If cboHDTRate.ForeColor <> System.Drawing.Color.Black Then
					cboHDTRate.ForeColor = System.Drawing.Color.Black
				End If
				btnApply.Enabled = DirtyAll
		End Select
		
	End Sub
	
	Private Sub cboHTMRate_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboHTMRate.KeyPress
		Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
		
		Select Case KeyAscii
			Case System.Windows.Forms.Keys.Return
				eventArgs.Handled = True
				btnApply.PerformClick() 'UPGRADE_WARNING: Couldn't resolve default property of object btnApply.Click. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				System.Windows.Forms.SendKeys.Send("{TAB}")
			Case System.Windows.Forms.Keys.Escape
				eventArgs.Handled = True
				pubSkipClick = True
				cboHTMRate.SelectedIndex = CInt(cboHTMRate.Tag)
				pubSkipClick = False
				If cboHTMRate.ForeColor <> System.Drawing.Color.Black Then
					cboHTMRate.ForeColor = System.Drawing.Color.Black
				End If
				btnApply.Enabled = DirtyAll
		End Select
		
	End Sub
	
	Private Sub cboNCDRate_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboNCDRate.KeyPress
		Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
		
		Select Case KeyAscii
			Case System.Windows.Forms.Keys.Return
				eventArgs.Handled = True
				btnApply.PerformClick() 'UPGRADE_WARNING: Couldn't resolve default property of object btnApply.Click. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				System.Windows.Forms.SendKeys.Send("{TAB}")
			Case System.Windows.Forms.Keys.Escape
				eventArgs.Handled = True
				pubSkipClick = True
				cboNCDRate.SelectedIndex = CInt(cboNCDRate.Tag)
				pubSkipClick = False
				If cboNCDRate.ForeColor <> System.Drawing.Color.Black Then
					cboNCDRate.ForeColor = System.Drawing.Color.Black
				End If
				btnApply.Enabled = DirtyAll
		End Select
		
	End Sub
	
	Private Sub cboRCDRate_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboRCDRate.KeyPress
		Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
		
		Select Case KeyAscii
			Case System.Windows.Forms.Keys.Return
				eventArgs.Handled = True
				btnApply.PerformClick() 'UPGRADE_WARNING: Couldn't resolve default property of object btnApply.Click. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				System.Windows.Forms.SendKeys.Send("{TAB}")
			Case System.Windows.Forms.Keys.Escape
				eventArgs.Handled = True
				pubSkipClick = True
				cboRCDRate.SelectedIndex = CInt(cboRCDRate.Tag)
				pubSkipClick = False
				If cboRCDRate.ForeColor <> System.Drawing.Color.Black Then
					cboRCDRate.ForeColor = System.Drawing.Color.Black
				End If
				btnApply.Enabled = DirtyAll
		End Select
		
	End Sub
	
	Private Sub cboXDRRate_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboXDRRate.KeyPress
		Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
		
		Select Case KeyAscii
			Case System.Windows.Forms.Keys.Return
				eventArgs.Handled = True
				btnApply.PerformClick() 'UPGRADE_WARNING: Couldn't resolve default property of object btnApply.Click. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				System.Windows.Forms.SendKeys.Send("{TAB}")
			Case System.Windows.Forms.Keys.Escape
				eventArgs.Handled = True
				pubSkipClick = True
				cboXDRRate.SelectedIndex = CInt(cboXDRRate.Tag)
				pubSkipClick = False
				If cboXDRRate.ForeColor <> System.Drawing.Color.Black Then
					cboXDRRate.ForeColor = System.Drawing.Color.Black
				End If
				btnApply.Enabled = DirtyAll
		End Select
		
	End Sub
	
	Private Sub cboBaudRJ12_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboBaudRJ12.KeyPress
		Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
		
		Select Case KeyAscii
			Case System.Windows.Forms.Keys.Return
				eventArgs.Handled = True
				btnApply.PerformClick() 'UPGRADE_WARNING: Couldn't resolve default property of object btnApply.Click. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				System.Windows.Forms.SendKeys.Send("{TAB}")
			Case System.Windows.Forms.Keys.Escape
				eventArgs.Handled = True
				pubSkipClick = True
				' Same Escape restore for the RJ12 baud list. Its Tag must also hold a valid
				' SelectedIndex.
				cboBaudRJ12.SelectedIndex = CInt(cboBaudRJ12.Tag)
				pubSkipClick = False
				If cboBaudRJ12.ForeColor <> System.Drawing.Color.Black Then
					cboBaudRJ12.ForeColor = System.Drawing.Color.Black
				End If
				btnApply.Enabled = DirtyAll
		End Select
		
	End Sub
	
#End Region
End Class
