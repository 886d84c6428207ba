' Menu handlers on the main MDI form open the remote magnetic calibration, save settings,
' encode/decode, custom settings and IMU child windows, and a timer watches the GPS feed. Each
' open handler reads the shared pubForms bit set: some first refuse to continue while a
' conflicting window's flag is set. If the target's own flag is set, the window is brought
' forward; otherwise it is made an MDI child and gets an entry in the Windows menu. The Tools menu
' click decides whether a saved restore file exists, and the GPS timer compares the NMEA sentence
' and error counters between ticks to report the signal as found or lost.
Imports System.Runtime.InteropServices

Partial Public Class mdiMain
	Inherits System.Windows.Forms.Form

	''' <summary>Sets the message shown in the status bar.</summary>
	''' <param name="ShowValue">If True, the message is made visible. If False,
	'''   the message is hidden.</param>
	''' <param name="TheText">The message text.</param>
	Public Delegate Sub SetMessageCallback(ByVal ShowValue As Boolean, ByVal TheText As String)
	''' <summary>Sets the GPS message shown in the status bar.</summary>
	''' <param name="ShowValue">If True, the message is made visible. If False,
	'''   the message is hidden.</param>
	''' <param name="TheText">The message text.</param>
	Public Delegate Sub SetGPSMessageCallback(ByVal ShowValue As Boolean, ByVal TheText As String)

	''' <summary>Delegate to provide 'interface' between forms and mdi form.</summary>
	Public Delegate Sub MainDelegate()

	Private Sub mnuToolsRemoteMagCal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsRemoteMagCal.Click
		' Clears any status bar message left by an earlier action before the checks below can
		' raise a new warning.
		SetMessage(False, "")
		' Each test masks one flag out of pubForms, so several windows can be open at once. The
		' checks run in order, and only the first open conflicting window is reported before the
		' handler quits. For example, if both the Settings and Save flags are set, only the
		' Settings warning appears.
		If (pubForms And FORM_CREATEMESSAGE) = FORM_CREATEMESSAGE Then
			Windows.Forms.MessageBox.Show("Please close the Create Message dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If
		If (pubForms And FORM_COMPASS) = FORM_COMPASS Then
			Windows.Forms.MessageBox.Show("Please close the Attitude Display before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If
		If (pubForms And FORM_VREF) = FORM_VREF Then
			Windows.Forms.MessageBox.Show("Please close the Vertical Reference dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If
		If (pubForms And FORM_SETTINGS) = FORM_SETTINGS Then
			Windows.Forms.MessageBox.Show("Please close the Settings dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If
		If (pubForms And FORM_RESETMAGCAL) = FORM_RESETMAGCAL Then
			Windows.Forms.MessageBox.Show("Please close the Reset Magnetic Calibration dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If
		If (pubForms And FORM_SAVE) = FORM_SAVE Then
			MsgBox("Please close the Save Compass Settings dialog before continuing.", MsgBoxStyle.Exclamation, Application.ProductName)
			Exit Sub
		End If
		If (pubForms And FORM_RESTORE) = FORM_RESTORE Then
			Windows.Forms.MessageBox.Show("Please close the Restore Compass Settings dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If
		If (pubForms And FORM_ORIENT) = FORM_ORIENT Then
			Windows.Forms.MessageBox.Show("Please close the Compass Orientation dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If
		If (pubForms And FORM_ZIP) = FORM_ZIP Then
			Windows.Forms.MessageBox.Show("Please close the Zip Files dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If
		If (pubForms And FORM_EXTERNAL) = FORM_EXTERNAL Then
			Windows.Forms.MessageBox.Show("Please close the Magnetic Calibration dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If
		If (pubForms And FORM_ORIENT) = FORM_ORIENT Then
			Windows.Forms.MessageBox.Show("Please close the Compass Orientation dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If

		' If the window's flag is already set, the existing window is shown again, and no second
		' menu entry or handler is added.
		If (pubForms And FORM_REMOTEMAGCAL) = FORM_REMOTEMAGCAL Then
			frmRemoteMagCal.Show()
			frmRemoteMagCal.Focus()
		Else
			' The wait cursor covers the first load of the form. It is not restored here.
			Windows.Forms.Cursor.Current = Cursors.WaitCursor
			frmRemoteMagCal.MdiParent = Me
			frmRemoteMagCal.Show()
			mnuWindowsSep2.Visible = True
			' The Windows menu entry takes its caption from the form's FORM_CAPTION. It is tagged
			' with the form's flag bit and wired to the shared MenuClick handler, like the entries
			' the other handlers in this file create.
			pubMnuItem_RemoteCalMag = mnuWindows.DropDownItems.Add(frmRemoteMagCal.FORM_CAPTION)
			pubMnuItem_RemoteCalMag.Tag = FORM_REMOTEMAGCAL
			AddHandler pubMnuItem_RemoteCalMag.Click, AddressOf MenuClick
		End If

		' A minimized child would stay hidden after Show, so it is returned to normal size.
		If frmRemoteMagCal.WindowState = FormWindowState.Minimized Then
			frmRemoteMagCal.WindowState = FormWindowState.Normal
		End If
		' Marks the Windows menu entry for this form as the current one on both paths.
		pubMnuItem_RemoteCalMag.Checked = True
	End Sub

	''' <summary>
	''' Guards against a different set of windows than the remote calibration handler does. Here the
	''' Extended Settings, remote calibration and Onboard Calibration windows also block opening.
	''' </summary>
	Private Sub mnuToolsSaveSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsSaveSettings.Click
		SetMessage(False, "")
		If (pubForms And FORM_COMPASS) = FORM_COMPASS Then
			Windows.Forms.MessageBox.Show("Please close the Attitude Display before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If
		If (pubForms And FORM_CREATEMESSAGE) = FORM_CREATEMESSAGE Then
			MsgBox("Please close the Create Message dialog before continuing.", MsgBoxStyle.Exclamation, Application.ProductName)
			Exit Sub
		End If
		If (pubForms And FORM_ZIP) = FORM_ZIP Then
			Windows.Forms.MessageBox.Show("Please close the Zip Files dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If
		If (pubForms And FORM_SETTINGS) = FORM_SETTINGS Then
			Windows.Forms.MessageBox.Show("Please close the Settings dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If
		If (pubForms And FORM_EXTENDEDPROPERTIES) = FORM_EXTENDEDPROPERTIES Then
			Windows.Forms.MessageBox.Show("Please close the Extended Settings dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If
		If (pubForms And FORM_REMOTEMAGCAL) = FORM_REMOTEMAGCAL Then
			' The warning uses the remote calibration window's current Text rather than a fixed
			' name, so it matches whatever caption that window shows.
			Windows.Forms.MessageBox.Show("Please close the " & frmRemoteMagCal.Text & " dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If
		If (pubForms And FORM_VREF) = FORM_VREF Then
			Windows.Forms.MessageBox.Show("Please close the Vertical Reference dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If
		If (pubForms And FORM_RESETMAGCAL) = FORM_RESETMAGCAL Then
			Windows.Forms.MessageBox.Show("Please close the Reset Magnetic Calibration dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If
		If (pubForms And FORM_EXTERNAL) = FORM_EXTERNAL Then
			Windows.Forms.MessageBox.Show("Please close the External Calibration dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If
		If (pubForms And FORM_ONBOARD) = FORM_ONBOARD Then
			Windows.Forms.MessageBox.Show("Please close the Onboard Calibration dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If
		If (pubForms And FORM_RESTORE) = FORM_RESTORE Then
			MsgBox("Please close the Restore Compass Settings dialog before continuing.", MsgBoxStyle.Exclamation, Application.ProductName)
			Exit Sub
		End If
		' Same reuse-or-create pattern as the remote calibration window. The menu entry caption
		' here is a fixed string.
		If (pubForms And FORM_SAVE) = FORM_SAVE Then
			frmSave.Show()
			frmSave.Focus()
		Else
			Cursor.Current = Cursors.WaitCursor
			frmSave.MdiParent = Me
			frmSave.Show()
			mnuWindowsSep2.Visible = True
			pubMnuItem_Save = mnuWindows.DropDownItems.Add("Save Compass Settings")
			pubMnuItem_Save.Tag = FORM_SAVE
			AddHandler pubMnuItem_Save.Click, AddressOf MenuClick
		End If
		pubMnuItem_Save.Checked = True
		If frmSave.WindowState = FormWindowState.Minimized Then
			frmSave.WindowState = FormWindowState.Normal
		End If
	End Sub

	''' <summary>
	''' Checks no other window's flag, so the encode/decode window can open alongside any other
	''' child.
	''' </summary>
	Private Sub mnuToolsEncodeDecodeSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsEncodeDecodeSettings.Click
		SetMessage(False, "")

		If (pubForms And FORM_CONVERT) = FORM_CONVERT Then
			frmConvert.Show()
			frmConvert.Focus()
		Else
			Cursor.Current = Cursors.WaitCursor
			frmConvert.MdiParent = Me
			frmConvert.Show()
			mnuWindowsSep2.Visible = True
			pubMnuItem_Convert = mnuWindows.DropDownItems.Add("Encode/Decode Settings File")
			pubMnuItem_Convert.Tag = FORM_CONVERT
			AddHandler pubMnuItem_Convert.Click, AddressOf MenuClick
		End If
		pubMnuItem_Convert.Checked = True
		If frmConvert.WindowState = FormWindowState.Minimized Then
			frmConvert.WindowState = FormWindowState.Normal
		End If
	End Sub

	''' <summary>
	''' Runs each time the Tools menu is clicked, so the Restore Settings item reflects files on
	''' disk at that moment. The file name is built from APPDATA_PATH and the unit's serial number.
	''' </summary>
	Private Sub mnuTools_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTools.Click
		'--- should the option to restore a previously saved settings file be enabled?
		pubRestoreFileSpec = APPDATA_PATH & pubUnits.SerialNum & " Restore Settings.bin"
		' The .bin file takes priority. The .txt name is tried only when no .bin file exists for
		' this serial number.
		pubBoolRes = My.Computer.FileSystem.FileExists(pubRestoreFileSpec)
		If Not pubBoolRes Then
			pubRestoreFileSpec = APPDATA_PATH & pubUnits.SerialNum & " Restore Settings.txt"
			pubBoolRes = My.Computer.FileSystem.FileExists(pubRestoreFileSpec)
			If Not pubBoolRes Then
				pubRestoreFileSpec = ""
			End If
		End If
		' Re-evaluates existence for the path finally chosen, so pubBoolRes is True only when one
		' of the two files exists.
		pubBoolRes = My.Computer.FileSystem.FileExists(pubRestoreFileSpec)
		' The item is shown whenever a restore file exists, but it is enabled only if
		' pubUnits.Valid is also True. For example, with a .txt file present and an invalid unit,
		' the item is visible but greyed.
		mnuToolsRestoreSettings.Visible = pubBoolRes
		mnuToolsRestoreSettings.Enabled = pubBoolRes And pubUnits.Valid
	End Sub

	''' <summary>
	''' Blocks on its own list of conflicting windows. Unlike the save handler, it does not test the
	''' Attitude Display, Zip or remote calibration flags.
	''' </summary>
	Private Sub mnuToolsCustomlSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsCustomlSettings.Click
		SetMessage(False, "")
		If (pubForms And FORM_SETTINGS) = FORM_SETTINGS Then
			Windows.Forms.MessageBox.Show("Please close the Settings dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If
		If (pubForms And FORM_VREF) = FORM_VREF Then
			Windows.Forms.MessageBox.Show("Please close the Vertical Reference dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If
		If (pubForms And FORM_EXTERNAL) = FORM_EXTERNAL Then
			Windows.Forms.MessageBox.Show("Please close the Magnetic Calibration dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If
		If (pubForms And FORM_RESETMAGCAL) = FORM_RESETMAGCAL Then
			Windows.Forms.MessageBox.Show("Please close the Reset Magnetic Calibration dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If
		If (pubForms And FORM_EXTENDEDPROPERTIES) = FORM_EXTENDEDPROPERTIES Then
			Windows.Forms.MessageBox.Show("Please close the Extended Properties dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If
		If (pubForms And FORM_SAVE) = FORM_SAVE Then
			Windows.Forms.MessageBox.Show("Please close the Save Compass Settings dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If
		If (pubForms And FORM_RESTORE) = FORM_RESTORE Then
			Windows.Forms.MessageBox.Show("Please close the Restore Compass Settings dialog before continuing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If
		If (pubForms And FORM_CUSTOM) = FORM_CUSTOM Then
			frmCustom.Show()
			frmCustom.Focus()
		Else
			Cursor.Current = Cursors.WaitCursor
			frmCustom.MdiParent = Me
			frmCustom.Show()
			mnuWindowsSep2.Visible = True
			pubMnuItem_Custom = mnuWindows.DropDownItems.Add("Load Custom Settings")
			pubMnuItem_Custom.Tag = FORM_CUSTOM
			AddHandler pubMnuItem_Custom.Click, AddressOf MenuClick
		End If
		pubMnuItem_Custom.Checked = True
		If frmCustom.WindowState = FormWindowState.Minimized Then
			frmCustom.WindowState = FormWindowState.Normal
		End If
	End Sub

	''' <summary>
	''' The static locals keep their values between ticks, holding the counter readings and signal
	''' state from the previous tick.
	''' </summary>
	Private Sub timGPS_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timGPS.Tick
		Static countGPS As Int32 = 0
		Static CountErrors As Int32 = 0
		Static bLostGPS As Boolean = False
		Static bGPSSeen As Boolean = False

		' The signal counts as good only when new sentences have arrived and no new errors have
		' appeared. For example, a previous reading of 10 sentences and 2 errors followed by 12
		' and 2 takes this branch. A reading of 12 and 3 does not.
		If pubCompass.NmeaObj.GPSsentenceCount > countGPS And pubCompass.NmeaObj.GPSerrorCount <= CountErrors Then
			'--- if we have seen valid sentences and we had not seen errors
			'--- we still have a valid signal
			countGPS = pubCompass.NmeaObj.GPSsentenceCount
			CountErrors = pubCompass.NmeaObj.GPSerrorCount()
			updGPS(True, True)
			' Refreshes the log window on every tick that sees good data.
			frmLog.comGetLog(True)
			bLostGPS = False
			' bGPSSeen makes the "found" report happen once per recovery rather than on every good
			' tick.
			If Not bGPSSeen Then
				mainReportError("Signal from GPS has been found.", , REPORT_SILENT)
				SetGPSMessage(False, "")
				bGPSSeen = True
			End If
		ElseIf Not bLostGPS And pubCompass.NmeaObj.GPSerrorCount > CountErrors Then
			'--- if not bLostGPS and we just saw an error
			'--- at this point we have lost the GPS signal
			CountErrors = pubCompass.NmeaObj.GPSerrorCount()
			' Both counters are resynced so the same error is not counted again on the next tick.
			countGPS = pubCompass.NmeaObj.GPSsentenceCount
			updGPS(True, False)
			bLostGPS = True
			bGPSSeen = False
			' Logged silently and also shown in the GPS status message until a later good tick
			' clears it.
			mainReportError("Signal from GPS has been lost.", , REPORT_SILENT)
			SetGPSMessage(True, "Signal from GPS has been lost.")
		Else
			'--- no message from or valid report of being lost
			countGPS = pubCompass.NmeaObj.GPSsentenceCount
			CountErrors = pubCompass.NmeaObj.GPSerrorCount
		End If
	End Sub

	''' <summary>
	''' Like the encode/decode handler, this opens without checking other windows. When the window
	''' is already open it uses Activate rather than Focus to bring it forward.
	''' </summary>
	Private Sub mnuViewIMU_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuViewIMU.Click
		SetMessage(False, "")

		If (pubForms And FORM_IMU) = FORM_IMU Then
			frmIMU.Show()
			frmIMU.Activate()
		Else
			Windows.Forms.Cursor.Current = Cursors.WaitCursor
			frmIMU.MdiParent = Me
			frmIMU.Show()
			mnuWindowsSep2.Visible = True
			pubMnuItem_IMU = mnuWindows.DropDownItems.Add(frmIMU.FORM_CAPTION)
			pubMnuItem_IMU.Tag = FORM_IMU
			AddHandler pubMnuItem_IMU.Click, AddressOf MenuClick
		End If

		' Set on both paths, so the IMU entry in the Windows menu is marked after either reuse or
		' first creation.
		pubMnuItem_IMU.Checked = True
		If frmIMU.WindowState = FormWindowState.Minimized Then
			frmIMU.WindowState = FormWindowState.Normal
		End If

	End Sub

End Class
