' Refreshes the serial-port part of the settings form for an eCompass unit in one of three modes
' chosen by ReadValues: read each setting from the device, blank the controls, or restore the
' values read last. Control visibility and layout are set first, from the unit type, wireless use
' and firmware revision. Each setting block then runs the same mode switch and keeps what it read
' in its control's Tag, so a later restore can put it back. Every change made from code sits
' inside a pubSkipClick bracket. The recording options, record button and rate-combo enabling are
' then synced from pubRecord and pubCnmea, and pubNeedToReadSerial is cleared last.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Partial Module modSettings

#Region "Settings Page Declarations"
	
	''' <summary>
	''' Each block compares ReadValues with SETTINGS_READ, SETTINGS_CLEAR and SETTINGS_RESET. Any
	''' other value changes no setting control, but the visibility, recording and enabling steps
	''' still run.
	''' </summary>
	Public Sub propRefreshSerialTab(ByVal TabIndex As Integer, ByVal ReadValues As Integer)
		' Values of ReadValues parameter:
		'	0: Read Values from eCompass and refresh screen
		'	1: Erase values on screen - make them "empty"; used with non-comm tabs when connection severs
		'	2: Restore most recently read values - used when COM3 Serial Comm tab is left and values need to be restored
		Dim L As Long
		Dim I As Integer
		Dim ShowMultidrop As Boolean
		' ErrMsg holds the failure text for the XDR-rate read, which depends on whether J1939 is
		' in use.
		Dim ErrMsg As String
		
		' Runs only when the FORM_SETTINGS bit is set in pubForms. If pubForms holds other form
		' bits but not that one, the And does not equal FORM_SETTINGS and the refresh is skipped,
		' so no control is touched.
		If (pubForms And FORM_SETTINGS) <> FORM_SETTINGS Then Exit Sub
		
		' From here on, a runtime error skips only the failing statement and execution carries on,
		' so one failing control access or conversion does not stop the later blocks. For example,
		' a restore with an empty Tag makes CInt or CBool throw; that assignment is skipped and
		' the control keeps its current value.
		On Error Resume Next
		
		'************  Serial Ports: *********
		frmSettings.lblBaud.Visible = Not pubUsingWireless
		frmSettings.cboBaudRJ12.Visible = Not pubUsingWireless
		frmSettings.lblRJ12.Visible = (pubUnits.IsGyro Or pubUnits.IsAV) And (Not pubUsingWireless)
		frmSettings.lblJ2.Visible = (pubUnits.IsGyro Or pubUnits.IsAV) And (Not pubUsingWireless)
		frmSettings.cboBaudJ2.Visible = (pubUnits.IsGyro Or pubUnits.IsAV) And (Not pubUsingWireless)
		frmSettings.lblAutoData.Visible = (pubUnits.IsGyro Or pubUnits.IsAV) And (Not pubUsingWireless)
		frmSettings.chkAutoDataRJ12.Visible = (pubUnits.IsGyro Or pubUnits.IsAV) And (Not pubUsingWireless)
		frmSettings.chkAutoDataJ2.Visible = (pubUnits.IsGyro Or pubUnits.IsAV) And (Not pubUsingWireless)
		
		' Multidrop is shown for revisions 246 to 399 and 446 upward, never on low-power units.
		' Rev 300 shows it, Rev 420 hides it, and Rev 450 shows it unless IsLowPower is set.
		' Reading the multidrop value further down depends only on IsLowPower, not on revision.
		ShowMultidrop = (((pubUnits.Rev > 245) And (pubUnits.Rev < 400)) Or (pubUnits.Rev > 445)) And (Not pubUnits.IsLowPower)
		frmSettings.lblRS485Multidrop.Visible = ShowMultidrop
		frmSettings.chkRS485Multidrop.Visible = ShowMultidrop
		
		' The multidrop check box lines up with the J2 auto-data box when that column exists.
		' Otherwise its right edge aligns with the RJ12 baud combo's right edge: combo Left 100
		' and Width 80 with a check-box Width of 60 gives Left 120.
		If pubUnits.IsGyro Or pubUnits.IsAV Then
			frmSettings.chkRS485Multidrop.Left = frmSettings.chkAutoDataJ2.Left
		Else
			frmSettings.chkRS485Multidrop.Left = frmSettings.cboBaudRJ12.Left + frmSettings.cboBaudRJ12.Width - frmSettings.chkRS485Multidrop.Width
		End If
		' Repaints the form so the visibility and layout changes appear before the device reads
		' start.
		frmSettings.Refresh()
		
		'----------- Baud Rate for RJ12 ----------------
		Select Case ReadValues
			Case SETTINGS_READ
				' comReadParam returns True on success and fills L with the parameter value; the
				' text passed is the message for this read's failure. Success turns the combo
				' black and failure turns it red, and a failed read leaves the selection and Tag
				' untouched.
				If comReadParam(Compass.eTNT_ID.ID_cBaudIndex, "Error reading Baud Rate of RJ12 port", L) Then
					If frmSettings.cboBaudRJ12.ForeColor <> System.Drawing.Color.Black Then
						frmSettings.cboBaudRJ12.ForeColor = System.Drawing.Color.Black
					End If
					' pubSkipClick stays True while SelectedIndex is set from code, since that
					' assignment raises the combo's SelectedIndexChanged event. It is lowered
					' straight after the match loop.
					pubSkipClick = True
					' Tag is emptied first, so if no baud entry matches L it stays empty and a
					' later restore has no index to convert.
					frmSettings.cboBaudRJ12.Tag = ""
					' Combo items are matched by position against pubBaudRates, so the combo's
					' item order must follow that array. If pubBaudRates(3).ItemData equals L, Tag
					' becomes "3" and item 3 is selected. The loop runs to the combo's item count,
					' so pubBaudRates needs at least that many entries.
					For I = 0 To frmSettings.cboBaudRJ12.Items.Count - 1
						If pubBaudRates(I).ItemData = L Then
							frmSettings.cboBaudRJ12.Tag = I.ToString
							frmSettings.cboBaudRJ12.SelectedIndex = I
							Exit For
						End If
					Next 
					pubSkipClick = False
				Else
					If frmSettings.cboBaudRJ12.ForeColor <> System.Drawing.Color.Red Then
						frmSettings.cboBaudRJ12.ForeColor = System.Drawing.Color.Red
					End If
				End If
			Case SETTINGS_CLEAR
				' Clear blanks the selection with index -1, resets the colour to black and empties
				' Tag, so a restore after a clear has no saved index.
				pubSkipClick = True
				frmSettings.cboBaudRJ12.ForeColor = System.Drawing.Color.Black
				frmSettings.cboBaudRJ12.Tag = ""
				frmSettings.cboBaudRJ12.SelectedIndex = -1
				pubSkipClick = False
			Case SETTINGS_RESET
				pubSkipClick = True
				' Restore turns the saved index string back into an integer; Tag "3" reselects
				' item 3.
				frmSettings.cboBaudRJ12.SelectedIndex = CInt(frmSettings.cboBaudRJ12.Tag)
				frmSettings.cboBaudRJ12.ForeColor = System.Drawing.Color.Black
				pubSkipClick = False
		End Select
		
		'----------- Baud Rate for j2 ----------------
		If pubUnits.IsGyro Or pubUnits.IsAV Then
			Select Case ReadValues
				Case SETTINGS_READ
					' Same matching as the RJ12 block, against the same pubBaudRates table, keyed
					' by the J2 parameter.
					If comReadParam(Compass.eTNT_ID.ID_cBaudIndexJ2, "Error reading Baud Rate of J2 port", L) Then
						If frmSettings.cboBaudJ2.ForeColor <> System.Drawing.Color.Black Then
							frmSettings.cboBaudJ2.ForeColor = System.Drawing.Color.Black
						End If
						pubSkipClick = True
						frmSettings.cboBaudJ2.Tag = ""
						For I = 0 To frmSettings.cboBaudJ2.Items.Count - 1
							If pubBaudRates(I).ItemData = L Then
								frmSettings.cboBaudJ2.Tag = I.ToString
								frmSettings.cboBaudJ2.SelectedIndex = I
								Exit For
							End If
						Next 
						pubSkipClick = False
					Else
						If frmSettings.cboBaudJ2.ForeColor <> System.Drawing.Color.Red Then
							frmSettings.cboBaudJ2.ForeColor = System.Drawing.Color.Red
						End If
					End If
				Case SETTINGS_CLEAR
					pubSkipClick = True
					frmSettings.cboBaudJ2.ForeColor = System.Drawing.Color.Black
					frmSettings.cboBaudJ2.Tag = ""
					frmSettings.cboBaudJ2.SelectedIndex = -1
					pubSkipClick = False
				Case SETTINGS_RESET
					pubSkipClick = True
					frmSettings.cboBaudJ2.SelectedIndex = CInt(frmSettings.cboBaudJ2.Tag)
					frmSettings.cboBaudJ2.ForeColor = System.Drawing.Color.Black
					pubSkipClick = False
			End Select
			
			'------------ Autodata for RJ12 ------------
			Select Case ReadValues
				Case SETTINGS_READ
					' A read result colours lblAutoData, not the check box. The J2 block below
					' sets the same label, so after a read the label shows the J2 outcome: RJ12
					' failing and then J2 succeeding leaves it navy.
					If comReadParam(Compass.eTNT_ID.ID_fEnableAutoDataOnRJ12, "Error reading Enable Auto Data on RJ12 port", L) Then
						If frmSettings.lblAutoData.ForeColor <> System.Drawing.Color.Navy Then
							frmSettings.lblAutoData.ForeColor = System.Drawing.Color.Navy
						End If
						pubSkipClick = True
						' Only 1 counts as enabled; 0 or any other value reads as off. Tag keeps a
						' Boolean so a restore can reapply it.
						If L = 1 Then 'as Boolean type
							frmSettings.chkAutoDataRJ12.Tag = True
							frmSettings.chkAutoDataRJ12.Checked = True
						Else
							frmSettings.chkAutoDataRJ12.Tag = False
							frmSettings.chkAutoDataRJ12.Checked = False
						End If
						pubSkipClick = False
					Else
						If frmSettings.lblAutoData.ForeColor <> System.Drawing.Color.Red Then
							frmSettings.lblAutoData.ForeColor = System.Drawing.Color.Red
						End If
					End If
				Case SETTINGS_CLEAR
					pubSkipClick = True
					frmSettings.lblAutoData.ForeColor = System.Drawing.Color.Navy
					' After a clear, Tag holds an empty string rather than a Boolean.
					frmSettings.chkAutoDataRJ12.Tag = ""
					frmSettings.chkAutoDataRJ12.Checked = False
					pubSkipClick = False
				Case SETTINGS_RESET
					pubSkipClick = True
					' CBool turns the stored Boolean back into the checked state.
					frmSettings.chkAutoDataRJ12.Checked = CBool(frmSettings.chkAutoDataRJ12.Tag)
					frmSettings.lblAutoData.ForeColor = System.Drawing.Color.Navy
					pubSkipClick = False
			End Select
			
			'------------ Autodata for J2 --------------
			Select Case ReadValues
				Case SETTINGS_READ
					' The J2 read drives the same label, so a failure here turns it red even when
					' the RJ12 read succeeded.
					If comReadParam(Compass.eTNT_ID.ID_fEnableAutoDataOnJ2, "Error reading Enable Auto Data on J2 port", L) Then
						If frmSettings.lblAutoData.ForeColor <> System.Drawing.Color.Navy Then
							frmSettings.lblAutoData.ForeColor = System.Drawing.Color.Navy
						End If
						pubSkipClick = True
						If L = 1 Then 'as Boolean type
							frmSettings.chkAutoDataJ2.Tag = True
							frmSettings.chkAutoDataJ2.Checked = True
						Else
							frmSettings.chkAutoDataJ2.Tag = False
							frmSettings.chkAutoDataJ2.Checked = False
						End If
						pubSkipClick = False
					Else
						If frmSettings.lblAutoData.ForeColor <> System.Drawing.Color.Red Then
							frmSettings.lblAutoData.ForeColor = System.Drawing.Color.Red
						End If
					End If
				Case SETTINGS_CLEAR
					pubSkipClick = True
					frmSettings.lblAutoData.ForeColor = System.Drawing.Color.Navy
					frmSettings.chkAutoDataJ2.Tag = ""
					frmSettings.chkAutoDataJ2.Checked = False
					pubSkipClick = False
				Case SETTINGS_RESET
					pubSkipClick = True
					frmSettings.chkAutoDataJ2.Checked = CBool(frmSettings.chkAutoDataJ2.Tag)
					frmSettings.lblAutoData.ForeColor = System.Drawing.Color.Navy
					pubSkipClick = False
			End Select
		End If
		
		' ----------------  RS485 Multidrop -----------------
		If pubUnits.IsLowPower = False Then
			Select Case ReadValues
				Case SETTINGS_READ
					' Success colours lblRS485Multidrop navy and failure colours it red; the check
					' box itself keeps its colour.
					If comReadParam(Compass.eTNT_ID.ID_fRS485MultiDropMode, "Error reading RS-485 Multidrop Mode", L) Then
						If frmSettings.lblRS485Multidrop.ForeColor <> System.Drawing.Color.Navy Then
							frmSettings.lblRS485Multidrop.ForeColor = System.Drawing.Color.Navy
						End If
						pubSkipClick = True
						If L = 1 Then 'as Boolean type
							frmSettings.chkRS485Multidrop.Tag = True
							frmSettings.chkRS485Multidrop.Checked = True
						Else
							frmSettings.chkRS485Multidrop.Tag = False
							frmSettings.chkRS485Multidrop.Checked = False
						End If
						pubSkipClick = False
					Else
						If frmSettings.lblRS485Multidrop.ForeColor <> System.Drawing.Color.Red Then
							frmSettings.lblRS485Multidrop.ForeColor = System.Drawing.Color.Red
						End If
					End If
				Case SETTINGS_CLEAR
					pubSkipClick = True
					frmSettings.lblRS485Multidrop.ForeColor = System.Drawing.Color.Navy
					frmSettings.chkRS485Multidrop.Tag = ""
					frmSettings.chkRS485Multidrop.Checked = False
					pubSkipClick = False
				Case SETTINGS_RESET
					pubSkipClick = True
					' The Tag is assigned directly. With Option Strict Off, the stored Boolean is
					' converted implicitly.
					frmSettings.chkRS485Multidrop.Checked = frmSettings.chkRS485Multidrop.Tag
					frmSettings.lblRS485Multidrop.ForeColor = System.Drawing.Color.Navy
					pubSkipClick = False
			End Select
		End If
		
		'-------------- CCDRate ------
		Select Case ReadValues
			Case SETTINGS_READ
				' comReadRate queries the unit's output rate for one sentence type and returns it
				' in L. The value is stored in pubUnits before the combo is matched, so
				' pubUnits.CCDRate is updated even when no item equals it.
				If comReadRate(Compass.eNmeaType.QUERY_CCD, "Error reading CCD Rate", L) Then
					pubUnits.CCDRate = L
					If frmSettings.cboCCDRate.ForeColor <> System.Drawing.Color.Black Then
						frmSettings.cboCCDRate.ForeColor = System.Drawing.Color.Black
					End If
					pubSkipClick = True
					frmSettings.cboCCDRate.Tag = ""
					For I = 0 To frmSettings.cboCCDRate.Items.Count - 1
						' Items are compared with the rate through late binding under Option
						' Strict Off, so each item is converted for the comparison. A rate of 5
						' selects the first item equal to 5.
						If frmSettings.cboCCDRate.Items.Item(I) = pubUnits.CCDRate Then
							frmSettings.cboCCDRate.Tag = I.ToString
							frmSettings.cboCCDRate.SelectedIndex = I
							Exit For
						End If
					Next 
					pubSkipClick = False
				Else
					' A failed CCD read colours the combo, like the other rate blocks.
					If frmSettings.cboCCDRate.ForeColor <> System.Drawing.Color.Red Then
						frmSettings.cboCCDRate.ForeColor = System.Drawing.Color.Red
					End If
				End If
			Case SETTINGS_CLEAR
				pubSkipClick = True
				frmSettings.cboCCDRate.ForeColor = System.Drawing.Color.Black
				frmSettings.cboCCDRate.Tag = ""
				frmSettings.cboCCDRate.SelectedIndex = -1
				pubSkipClick = False
			Case SETTINGS_RESET
				pubSkipClick = True
				' If the last read matched no item, Tag is empty and this conversion fails. The
				' selection then stays as it was, while the next line still sets the colour to
				' black.
				frmSettings.cboCCDRate.SelectedIndex = CInt(frmSettings.cboCCDRate.Tag)
				frmSettings.cboCCDRate.ForeColor = System.Drawing.Color.Black
				pubSkipClick = False
		End Select
		
		'-------------- HDGRate ------
		Select Case ReadValues
			Case SETTINGS_READ
				' The HDG, HDT, HTM, NCD and RCD blocks repeat the CCD pattern, each with its own
				' query type, pubUnits field and combo.
				If comReadRate(Compass.eNmeaType.QUERY_HDG, "Error reading HDG Rate", L) Then
					pubUnits.HDGRate = L
					If frmSettings.cboHDGRate.ForeColor <> System.Drawing.Color.Black Then
						frmSettings.cboHDGRate.ForeColor = System.Drawing.Color.Black
					End If
					pubSkipClick = True
					frmSettings.cboHDGRate.Tag = ""
					For I = 0 To frmSettings.cboHDGRate.Items.Count - 1
						If frmSettings.cboHDGRate.Items.Item(I) = pubUnits.HDGRate Then
							frmSettings.cboHDGRate.Tag = I.ToString
							frmSettings.cboHDGRate.SelectedIndex = I
							Exit For
						End If
					Next 
					pubSkipClick = False
				Else
					If frmSettings.cboHDGRate.ForeColor <> System.Drawing.Color.Red Then
						frmSettings.cboHDGRate.ForeColor = System.Drawing.Color.Red
					End If
				End If
			Case SETTINGS_CLEAR
				pubSkipClick = True
				frmSettings.cboHDGRate.ForeColor = System.Drawing.Color.Black
				frmSettings.cboHDGRate.Tag = ""
				frmSettings.cboHDGRate.SelectedIndex = -1
				pubSkipClick = False
			Case SETTINGS_RESET
				pubSkipClick = True
				frmSettings.cboHDGRate.SelectedIndex = CInt(frmSettings.cboHDGRate.Tag)
				frmSettings.cboHDGRate.ForeColor = System.Drawing.Color.Black
				pubSkipClick = False
		End Select
		
		'-------------- HDTRate ------
		Select Case ReadValues
			Case SETTINGS_READ
				If comReadRate(Compass.eNmeaType.QUERY_HDT, "Error reading HDT Rate", L) Then
					pubUnits.HDTRate = L
					If frmSettings.cboHDTRate.ForeColor <> System.Drawing.Color.Black Then
						frmSettings.cboHDTRate.ForeColor = System.Drawing.Color.Black
					End If
					pubSkipClick = True
					' Tag is cleared before this loop. If no entry matches, Tag stays empty.
					frmSettings.cboHDTRate.Tag = ""
					For I = 0 To frmSettings.cboHDTRate.Items.Count - 1
						If frmSettings.cboHDTRate.Items.Item(I) = pubUnits.HDTRate Then
							frmSettings.cboHDTRate.Tag = I.ToString
							frmSettings.cboHDTRate.SelectedIndex = I
							Exit For
						End If
					Next 
					pubSkipClick = False
				Else
					If frmSettings.cboHDTRate.ForeColor <> System.Drawing.Color.Red Then
						frmSettings.cboHDTRate.ForeColor = System.Drawing.Color.Red
					End If
				End If
			Case SETTINGS_CLEAR
				pubSkipClick = True
				frmSettings.cboHDTRate.ForeColor = System.Drawing.Color.Black
				frmSettings.cboHDTRate.Tag = ""
				frmSettings.cboHDTRate.SelectedIndex = -1
				pubSkipClick = False
			Case SETTINGS_RESET
				pubSkipClick = True
				frmSettings.cboHDTRate.SelectedIndex = CInt(frmSettings.cboHDTRate.Tag)
				frmSettings.cboHDTRate.ForeColor = System.Drawing.Color.Black
				pubSkipClick = False
		End Select
		
		'-------------- HTMRate ------
		Select Case ReadValues
			Case SETTINGS_READ
				If comReadRate(Compass.eNmeaType.QUERY_HTM, "Error reading HTM Rate", L) Then
					pubUnits.HTMRate = L
					If frmSettings.cboHTMRate.ForeColor <> System.Drawing.Color.Black Then
						frmSettings.cboHTMRate.ForeColor = System.Drawing.Color.Black
					End If
					pubSkipClick = True
					frmSettings.cboHTMRate.Tag = ""
					For I = 0 To frmSettings.cboHTMRate.Items.Count - 1
						If frmSettings.cboHTMRate.Items.Item(I) = pubUnits.HTMRate Then
							frmSettings.cboHTMRate.Tag = I.ToString
							frmSettings.cboHTMRate.SelectedIndex = I
							Exit For
						End If
					Next 
					pubSkipClick = False
				Else
					If frmSettings.cboHTMRate.ForeColor <> System.Drawing.Color.Red Then
						frmSettings.cboHTMRate.ForeColor = System.Drawing.Color.Red
					End If
				End If
			Case SETTINGS_CLEAR
				pubSkipClick = True
				frmSettings.cboHTMRate.ForeColor = System.Drawing.Color.Black
				frmSettings.cboHTMRate.Tag = ""
				frmSettings.cboHTMRate.SelectedIndex = -1
				pubSkipClick = False
			Case SETTINGS_RESET
				pubSkipClick = True
				frmSettings.cboHTMRate.SelectedIndex = CInt(frmSettings.cboHTMRate.Tag)
				frmSettings.cboHTMRate.ForeColor = System.Drawing.Color.Black
				pubSkipClick = False
		End Select
		
		'-------------- NCDRate ------
		Select Case ReadValues
			Case SETTINGS_READ
				If comReadRate(Compass.eNmeaType.QUERY_NCD, "Error reading NCD Rate", L) Then
					pubUnits.NCDRate = L
					If frmSettings.cboNCDRate.ForeColor <> System.Drawing.Color.Black Then
						frmSettings.cboNCDRate.ForeColor = System.Drawing.Color.Black
					End If
					pubSkipClick = True
					frmSettings.cboNCDRate.Tag = ""
					For I = 0 To frmSettings.cboNCDRate.Items.Count - 1
						If frmSettings.cboNCDRate.Items.Item(I) = pubUnits.NCDRate Then
							frmSettings.cboNCDRate.Tag = I.ToString
							frmSettings.cboNCDRate.SelectedIndex = I
							Exit For
						End If
					Next 
					pubSkipClick = False
				Else
					If frmSettings.cboNCDRate.ForeColor <> System.Drawing.Color.Red Then
						frmSettings.cboNCDRate.ForeColor = System.Drawing.Color.Red
					End If
				End If
			Case SETTINGS_CLEAR
				pubSkipClick = True
				frmSettings.cboNCDRate.ForeColor = System.Drawing.Color.Black
				frmSettings.cboNCDRate.Tag = ""
				frmSettings.cboNCDRate.SelectedIndex = -1
				pubSkipClick = False
			Case SETTINGS_RESET
				pubSkipClick = True
				frmSettings.cboNCDRate.SelectedIndex = CInt(frmSettings.cboNCDRate.Tag)
				frmSettings.cboNCDRate.ForeColor = System.Drawing.Color.Black
				pubSkipClick = False
		End Select
		
		'-------------- RCDRate ------
		Select Case ReadValues
			Case SETTINGS_READ
				If comReadRate(Compass.eNmeaType.QUERY_RCD, "Error reading RCD Rate", L) Then
					pubUnits.RCDRate = L
					If frmSettings.cboRCDRate.ForeColor <> System.Drawing.Color.Black Then
						frmSettings.cboRCDRate.ForeColor = System.Drawing.Color.Black
					End If
					pubSkipClick = True
					frmSettings.cboRCDRate.Tag = ""
					For I = 0 To frmSettings.cboRCDRate.Items.Count - 1
						If frmSettings.cboRCDRate.Items.Item(I) = pubUnits.RCDRate Then
							frmSettings.cboRCDRate.Tag = I.ToString
							frmSettings.cboRCDRate.SelectedIndex = I
							Exit For
						End If
					Next 
					pubSkipClick = False
				Else
					If frmSettings.cboRCDRate.ForeColor <> System.Drawing.Color.Red Then
						frmSettings.cboRCDRate.ForeColor = System.Drawing.Color.Red
					End If
				End If
			Case SETTINGS_CLEAR
				pubSkipClick = True
				frmSettings.cboRCDRate.ForeColor = System.Drawing.Color.Black
				frmSettings.cboRCDRate.Tag = ""
				frmSettings.cboRCDRate.SelectedIndex = -1
				pubSkipClick = False
			Case SETTINGS_RESET
				pubSkipClick = True
				frmSettings.cboRCDRate.SelectedIndex = CInt(frmSettings.cboRCDRate.Tag)
				frmSettings.cboRCDRate.ForeColor = System.Drawing.Color.Black
				pubSkipClick = False
		End Select
		
		'-------------- XDRRate ------
		Select Case ReadValues
			Case SETTINGS_READ
				' Both cases read the same QUERY_XDR rate; only the error text differs.
				If pubUnits.UsingJ1939 Then
					ErrMsg = "Error reading J9139 Rate"
				Else
					ErrMsg = "Error reading XDR Rate"
				End If
				' Whichever message was chosen, a successful read stores its value in
				' pubUnits.XDRRate.
				If comReadRate(Compass.eNmeaType.QUERY_XDR, ErrMsg, L) Then
					pubUnits.XDRRate = L
					If frmSettings.cboXDRRate.ForeColor <> System.Drawing.Color.Black Then
						frmSettings.cboXDRRate.ForeColor = System.Drawing.Color.Black
					End If
					pubSkipClick = True
					frmSettings.cboXDRRate.Tag = ""
					For I = 0 To frmSettings.cboXDRRate.Items.Count - 1
						If frmSettings.cboXDRRate.Items.Item(I) = pubUnits.XDRRate Then
							frmSettings.cboXDRRate.Tag = I.ToString
							frmSettings.cboXDRRate.SelectedIndex = I
							Exit For
						End If
					Next 
					pubSkipClick = False
				Else
					If frmSettings.cboXDRRate.ForeColor <> System.Drawing.Color.Red Then
						frmSettings.cboXDRRate.ForeColor = System.Drawing.Color.Red
					End If
				End If
			Case SETTINGS_CLEAR
				pubSkipClick = True
				frmSettings.cboXDRRate.ForeColor = System.Drawing.Color.Black
				frmSettings.cboXDRRate.Tag = ""
				frmSettings.cboXDRRate.SelectedIndex = -1
				pubSkipClick = False
			Case SETTINGS_RESET
				pubSkipClick = True
				frmSettings.cboXDRRate.SelectedIndex = CInt(frmSettings.cboXDRRate.Tag)
				frmSettings.cboXDRRate.ForeColor = System.Drawing.Color.Black
				pubSkipClick = False
		End Select
		
		'-------------- BINRate ------
		If pubUnits.IsGyro Then
			Select Case ReadValues
				Case SETTINGS_READ
					If comReadRate(Compass.eNmeaType.QUERY_BIN, "Error reading BIN Rate", L) Then
						pubUnits.BINRate = L
						If frmSettings.cboBINRate.ForeColor <> System.Drawing.Color.Black Then
							frmSettings.cboBINRate.ForeColor = System.Drawing.Color.Black
						End If
						pubSkipClick = True
						frmSettings.cboBINRate.Tag = ""
						For I = 0 To frmSettings.cboBINRate.Items.Count - 1
							' The match result passes through the shared pubBoolRes before it is
							' tested, which leaves pubBoolRes holding the last comparison made.
							pubBoolRes = frmSettings.cboBINRate.Items.Item(I) = pubUnits.BINRate
							If pubBoolRes Then
								frmSettings.cboBINRate.Tag = I.ToString
								frmSettings.cboBINRate.SelectedIndex = I
								Exit For
							End If
						Next 
						pubSkipClick = False
					Else
						If frmSettings.cboBINRate.ForeColor <> System.Drawing.Color.Red Then
							frmSettings.cboBINRate.ForeColor = System.Drawing.Color.Red
						End If
					End If
				Case SETTINGS_CLEAR
					pubSkipClick = True
					frmSettings.cboBINRate.ForeColor = System.Drawing.Color.Black
					frmSettings.cboBINRate.Tag = ""
					frmSettings.cboBINRate.SelectedIndex = -1
					pubSkipClick = False
				Case SETTINGS_RESET
					pubSkipClick = True
					frmSettings.cboBINRate.SelectedIndex = CInt(frmSettings.cboBINRate.Tag)
					frmSettings.cboBINRate.ForeColor = System.Drawing.Color.Black
					pubSkipClick = False
			End Select
		End If
		
		'-------------- BNRRate ------
		If pubUnits.IsAV Then
			Select Case ReadValues
				Case SETTINGS_READ
					If comReadRate(Compass.eNmeaType.QUERY_BNR, "Error reading BNR Rate", L) Then
						pubUnits.BNRRate = L
						If frmSettings.cboBNRRate.ForeColor <> System.Drawing.Color.Black Then
							frmSettings.cboBNRRate.ForeColor = System.Drawing.Color.Black
						End If
						pubSkipClick = True
						frmSettings.cboBNRRate.Tag = ""
						For I = 0 To frmSettings.cboBNRRate.Items.Count - 1
							pubBoolRes = frmSettings.cboBNRRate.Items.Item(I) = pubUnits.BNRRate
							If pubBoolRes Then
								frmSettings.cboBNRRate.Tag = I.ToString
								frmSettings.cboBNRRate.SelectedIndex = I
								Exit For
							End If
						Next 
						pubSkipClick = False
					Else
						If frmSettings.cboBNRRate.ForeColor <> System.Drawing.Color.Red Then
							frmSettings.cboBNRRate.ForeColor = System.Drawing.Color.Red
						End If
					End If
				Case SETTINGS_CLEAR
					pubSkipClick = True
					frmSettings.cboBNRRate.ForeColor = System.Drawing.Color.Black
					frmSettings.cboBNRRate.Tag = ""
					frmSettings.cboBNRRate.SelectedIndex = -1
					pubSkipClick = False
				Case SETTINGS_RESET
					pubSkipClick = True
					frmSettings.cboBNRRate.SelectedIndex = CInt(frmSettings.cboBNRRate.Tag)
					frmSettings.cboBNRRate.ForeColor = System.Drawing.Color.Black
					pubSkipClick = False
			End Select
		End If
		
		'------------------  XDR Fields ----------------
		Select Case ReadValues
			Case SETTINGS_READ
				' Each XDR field flag is read from its own parameter. A successful read turns the
				' check box navy and a failure turns it red, while clear and restore set it black.
				If (comReadParam(Compass.eTNT_ID.ID_fXDRhasPitch, "Error reading XDR Has Pitch value", L)) Then
					If frmSettings.chkXDRPitch.ForeColor <> System.Drawing.Color.Navy Then
						frmSettings.chkXDRPitch.ForeColor = System.Drawing.Color.Navy
					End If
					pubSkipClick = True
					If L = 1 Then 'as Boolean type
						frmSettings.chkXDRPitch.Tag = True
						frmSettings.chkXDRPitch.Checked = True
					Else
						frmSettings.chkXDRPitch.Tag = False
						frmSettings.chkXDRPitch.Checked = False
					End If
					pubSkipClick = False
				Else
					If frmSettings.chkXDRPitch.ForeColor <> System.Drawing.Color.Red Then
						frmSettings.chkXDRPitch.ForeColor = System.Drawing.Color.Red
					End If
				End If
			Case SETTINGS_CLEAR
				pubSkipClick = True
				frmSettings.chkXDRPitch.ForeColor = System.Drawing.Color.Black
				frmSettings.chkXDRPitch.Tag = ""
				frmSettings.chkXDRPitch.Checked = False
				pubSkipClick = False
			Case SETTINGS_RESET
				pubSkipClick = True
				frmSettings.chkXDRPitch.Checked = frmSettings.chkXDRPitch.Tag 'as Boolean type
				frmSettings.chkXDRPitch.ForeColor = System.Drawing.Color.Black
				pubSkipClick = False
		End Select
		' Roll, MagX, MagY and MagZ follow the Pitch block, each with its own parameter, check box
		' and direct Tag restore.
		Select Case ReadValues
			Case SETTINGS_READ
				If comReadParam(Compass.eTNT_ID.ID_fXDRhasRoll, "Error reading XDR Has Roll value", L) Then
					If frmSettings.chkXDRRoll.ForeColor <> System.Drawing.Color.Navy Then
						frmSettings.chkXDRRoll.ForeColor = System.Drawing.Color.Navy
					End If
					pubSkipClick = True
					If L = 1 Then 'as Boolean type
						frmSettings.chkXDRRoll.Tag = True
						frmSettings.chkXDRRoll.Checked = True
					Else
						frmSettings.chkXDRRoll.Tag = False
						frmSettings.chkXDRRoll.Checked = False
					End If
					pubSkipClick = False
				Else
					If frmSettings.chkXDRRoll.ForeColor <> System.Drawing.Color.Red Then
						frmSettings.chkXDRRoll.ForeColor = System.Drawing.Color.Red
					End If
				End If
			Case SETTINGS_CLEAR
				pubSkipClick = True
				frmSettings.chkXDRRoll.ForeColor = System.Drawing.Color.Black
				frmSettings.chkXDRRoll.Tag = ""
				frmSettings.chkXDRRoll.Checked = False
				pubSkipClick = False
			Case SETTINGS_RESET
				pubSkipClick = True
				frmSettings.chkXDRRoll.Checked = frmSettings.chkXDRRoll.Tag 'as Boolean type
				frmSettings.chkXDRRoll.ForeColor = System.Drawing.Color.Black
				pubSkipClick = False
		End Select
		Select Case ReadValues
			Case SETTINGS_READ
				If comReadParam(Compass.eTNT_ID.ID_fXDRhasMagX, "Error reading XDR Has MagX value", L) Then
					If frmSettings.chkXDRMagX.ForeColor <> System.Drawing.Color.Navy Then
						frmSettings.chkXDRMagX.ForeColor = System.Drawing.Color.Navy
					End If
					pubSkipClick = True
					If L = 1 Then 'as Boolean type
						frmSettings.chkXDRMagX.Tag = True
						frmSettings.chkXDRMagX.Checked = True
					Else
						frmSettings.chkXDRMagX.Tag = False
						frmSettings.chkXDRMagX.Checked = False
					End If
					pubSkipClick = False
				Else
					If frmSettings.chkXDRMagX.ForeColor <> System.Drawing.Color.Red Then
						frmSettings.chkXDRMagX.ForeColor = System.Drawing.Color.Red
					End If
				End If
			Case SETTINGS_CLEAR
				pubSkipClick = True
				frmSettings.chkXDRMagX.ForeColor = System.Drawing.Color.Black
				frmSettings.chkXDRMagX.Tag = ""
				frmSettings.chkXDRMagX.Checked = False
				pubSkipClick = False
			Case SETTINGS_RESET
				pubSkipClick = True
				frmSettings.chkXDRMagX.Checked = frmSettings.chkXDRMagX.Tag
				frmSettings.chkXDRMagX.ForeColor = System.Drawing.Color.Black
				pubSkipClick = False
		End Select
		Select Case ReadValues
			Case SETTINGS_READ
				If comReadParam(Compass.eTNT_ID.ID_fXDRhasMagY, "Error reading XDR Has MagY value", L) Then
					If frmSettings.chkXDRMagY.ForeColor <> System.Drawing.Color.Navy Then
						frmSettings.chkXDRMagY.ForeColor = System.Drawing.Color.Navy
					End If
					pubSkipClick = True
					If L = 1 Then 'as Boolean type
						frmSettings.chkXDRMagY.Tag = True
						frmSettings.chkXDRMagY.Checked = True
					Else
						frmSettings.chkXDRMagY.Tag = False
						frmSettings.chkXDRMagY.Checked = False
					End If
					pubSkipClick = False
				Else
					If frmSettings.chkXDRMagY.ForeColor <> System.Drawing.Color.Red Then
						frmSettings.chkXDRMagY.ForeColor = System.Drawing.Color.Red
					End If
				End If
			Case SETTINGS_CLEAR
				pubSkipClick = True
				frmSettings.chkXDRMagY.ForeColor = System.Drawing.Color.Black
				frmSettings.chkXDRMagY.Tag = ""
				frmSettings.chkXDRMagY.Checked = False
				pubSkipClick = False
			Case SETTINGS_RESET
				pubSkipClick = True
				frmSettings.chkXDRMagY.Checked = frmSettings.chkXDRMagY.Tag
				frmSettings.chkXDRMagY.ForeColor = System.Drawing.Color.Black
				pubSkipClick = False
		End Select
		Select Case ReadValues
			Case SETTINGS_READ
				If comReadParam(Compass.eTNT_ID.ID_fXDRhasMagZ, "Error reading XDR Has MagZ value", L) Then
					If frmSettings.chkXDRMagZ.ForeColor <> System.Drawing.Color.Navy Then
						frmSettings.chkXDRMagZ.ForeColor = System.Drawing.Color.Navy
					End If
					pubSkipClick = True
					If L = 1 Then 'as Boolean type
						frmSettings.chkXDRMagZ.Tag = True
						frmSettings.chkXDRMagZ.Checked = True
					Else
						frmSettings.chkXDRMagZ.Tag = False
						frmSettings.chkXDRMagZ.Checked = False
					End If
					pubSkipClick = False
				Else
					If frmSettings.chkXDRMagZ.ForeColor <> System.Drawing.Color.Red Then
						frmSettings.chkXDRMagZ.ForeColor = System.Drawing.Color.Red
					End If
				End If
			Case SETTINGS_CLEAR
				pubSkipClick = True
				frmSettings.chkXDRMagZ.ForeColor = System.Drawing.Color.Black
				frmSettings.chkXDRMagZ.Tag = ""
				frmSettings.chkXDRMagZ.Checked = False
				pubSkipClick = False
			Case SETTINGS_RESET
				pubSkipClick = True
				frmSettings.chkXDRMagZ.Checked = frmSettings.chkXDRMagZ.Tag
				frmSettings.chkXDRMagZ.ForeColor = System.Drawing.Color.Black
				pubSkipClick = False
		End Select
		
		' Visibility of the gyro warning comes from propShowGyroWarning and is set in every mode.
		frmSettings.lblGyroWarning.Visible = propShowGyroWarning()
		
		'---------------- Recording Checked - Visible ----------------
		For I = 0 To NUMSENTENCETYPES - 1
			pubSkipClick = True
			
			' A sentence type counts as recorded only when all of its bits are set in the
			' SentenceType mask. Mask 5 (binary 101) with ThisType 4 gives 5 And 4 = 4, so Yes;
			' with ThisType 2 it gives 0, so No.
			If (pubRecord.SentenceType And pubRecord.Sentence(I).ThisType) = pubRecord.Sentence(I).ThisType Then
				frmSettings.optRecYes(I).Checked = True
			Else
				frmSettings.optRecNo(I).Checked = True
			End If
			' The readings count for each sentence type is shown as text, in both the Yes and No
			' cases.
			frmSettings.txtRecReadings(I).Text = CStr(pubRecord.Sentence(I).Readings)
			
			pubSkipClick = False
		Next I
		
		' The skip flag is also raised while the record button's text and image are swapped.
		pubSkipClick = True
		
		' The button shows the opposite action to pubRecord.Status: Stop while recording and Start
		' otherwise. Its images are taken from frmHidden.
		If pubRecord.Status Then
			frmSettings.btnRecord.Text = "Stop Record"
			frmSettings.btnRecord.Image = frmHidden.picRecStop.Image
		Else
			frmSettings.btnRecord.Text = "Start Record"
			frmSettings.btnRecord.Image = frmHidden.picRecStart.Image
		End If
		
		pubSkipClick = False
		
		' Called only after the Yes/No options and counts above have been set.
		frmSettings.EnableDisableRecordEntries()
		
		' In IMU mode all nine rate combos are disabled, including BIN and BNR whether or not they
		' were read for this unit type.
		frmSettings.cboCCDRate.Enabled = Not pubCnmea.IsIMUmode
		frmSettings.cboHDGRate.Enabled = Not pubCnmea.IsIMUmode
		frmSettings.cboHDTRate.Enabled = Not pubCnmea.IsIMUmode
		frmSettings.cboHTMRate.Enabled = Not pubCnmea.IsIMUmode
		frmSettings.cboNCDRate.Enabled = Not pubCnmea.IsIMUmode
		frmSettings.cboRCDRate.Enabled = Not pubCnmea.IsIMUmode
		frmSettings.cboXDRRate.Enabled = Not pubCnmea.IsIMUmode
		frmSettings.cboBINRate.Enabled = Not pubCnmea.IsIMUmode
		frmSettings.cboBNRRate.Enabled = Not pubCnmea.IsIMUmode
		
		' Cleared on every call that gets past the form check, whether values were read, cleared
		' or restored, and even when reads failed.
		pubNeedToReadSerial = False
		' Apply is enabled only when frmSettings.DirtyAll returns True. It is checked last, after
		' every control above has been updated.
		frmSettings.btnApply.Enabled = frmSettings.DirtyAll()
	End Sub


#End Region
	
End Module
