Imports System.Windows.Forms

Public Class frmExtendedProperties

    ''' <summary>
    ''' These are the outer window size used by RestoreForm, which is larger than the designer's
    ''' ClientSize.
    ''' </summary>
    Public Const ORIGINAL_HEIGHT As Integer = 388
    Public Const ORIGINAL_WIDTH As Integer = 562

    Public UpdatingAngles As Boolean

    Public FORM_CAPTION As Object = "Modify Extended Settings"

    'PRIVATE VARIABLES
    Private frmDirty As Integer
    Private frmReadingValue As Boolean
    Private frmOldValue As String

    Private frmOriginalSendTiltRef As Long

    Public Sub RestoreForm()
        'PURPOSE: Restore the form to its original size and centers on the screen
        Me.Width = ORIGINAL_WIDTH
        Me.Height = ORIGINAL_HEIGHT
        ' Centers the form in the MDI client area, excluding the menu, tool strip and status
        ' panel. For example, a client height of 800 with bars of 24, 25 and 22 gives (800 - 71 -
        ' 388) \ 2 = 170.
        Me.Left = (mdiMain.ClientSize.Width - ORIGINAL_WIDTH) \ 2
        Me.Top = (mdiMain.ClientSize.Height - mdiMain.MenuStrip.Height - mdiMain.ToolStrip.Height - mdiMain.panStatus.Height - ORIGINAL_HEIGHT) \ 2
    End Sub

    ''' <summary>
    ''' Add each radio button to the list
    ''' </summary>
    Public Sub FillCollections()
        optCategory.Add(optCategory0)
        optCategory.Add(optCategory1)
        optCategory.Add(optCategory2)
        optCategory.Add(optCategory3)
        optCategory.Add(optCategory4)
        optCategory.Add(optCategory5)
    End Sub

    ''' <summary>
    ''' Each list index equals the digit in its button's name, and the CheckedChanged handlers pass
    ''' that same digit.
    ''' </summary>
    Public optCategory As New List(Of RadioButton) 'Collection of radio buttons with same event handler

    Private Sub frmExtendedProperties_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If IsNothing(pubMnuItem_ExtendedProperties) = False Then
            pubMnuItem_ExtendedProperties.Checked = True
        End If
    End Sub

    Private Sub frmExtendedProperties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        pubMnuItem_ExtendedProperties.Checked = True
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub frmExtendedProperties_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        pubMnuItem_ExtendedProperties.Checked = False
    End Sub

    Private Sub frmExtendedProperties_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'Set SendTiltRef to original value
        pubRes = comWriteParam(Compass.eTNT_ID.ID_fSendTiltRef, "Error setting SendTiltRef", frmOriginalSendTiltRef)
        ' The right side is a comparison, not a second assignment, so pubSendTiltRef becomes True
        ' only when frmOriginalSendTiltRef equals 1 and False for any other value.
        pubSendTiltRef = frmOriginalSendTiltRef = 1

        RemoveHandler pubMnuItem_ExtendedProperties.Click, AddressOf MenuClick
        mdiMain.mnuWindows.DropDownItems.Remove(pubMnuItem_ExtendedProperties)
        ' The separator stays visible only while the Windows menu still has more than seven items
        ' after this form's entry is removed.
        mdiMain.mnuWindowsSep2.Visible = mdiMain.mnuWindows.DropDownItems.Count > 7 'Ensure windows menu separator shows properly
        ' Only this form's bit is cleared, and the other open-form bits are kept.
        pubForms = pubForms And (Not FORM_EXTENDEDPROPERTIES)
    End Sub

    Private Sub frmExtendedProperties_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' frmDirty is an Integer holding True (-1) or False (0), so any nonzero value counts as
        ' dirty.
        If frmDirty Then
            Select Case e.CloseReason
                ' Only these close reasons ask about unsaved edits. Other reasons, such as Windows
                ' shutdown, close without asking.
                Case CloseReason.ApplicationExitCall, CloseReason.FormOwnerClosing, CloseReason.MdiFormClosing, CloseReason.UserClosing
                    pubDialogRes = MessageBox.Show("Do you wish to write the current value to the selected property?", Application.ProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                    Select Case pubDialogRes
                        Case DialogResult.Yes
                            ' If the write fails, the form stays open so the user can correct the
                            ' value or cancel.
                            If Not ApplyValue() Then
                                e.Cancel = True
                            End If
                        Case DialogResult.Cancel
                            e.Cancel = True
                    End Select
            End Select
        End If
    End Sub

    Private Sub frmExtendedProperties_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        If IsNothing(pubMnuItem_ExtendedProperties) = False Then
            pubMnuItem_ExtendedProperties.Checked = True
        End If
    End Sub

    Private Sub frmExtendedProperties_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        'PURPOSE: Process form keypresses. Enter and Escape keys are notmally handled by assigning
        'the buttons AcceptButton and CancelButton properties at design time. These properties cannot 
        'be assigned at design time because their values must be assigned in the form's Initialize event
        'but controls are not available to be assigned then and the form's code must compile correctly.

        Dim intKeyChar As Integer
        intKeyChar = Asc(e.KeyChar)
        Select Case intKeyChar
            Case Keys.Enter
                'Press Enter key
                e.KeyChar = Chr(0) 'Zero key press so Windows won't beep
            ' Escape closes the form, while Enter is only swallowed.
            Case Keys.Escape
                'Press Escape key
                e.KeyChar = Chr(0) 'Zero key press so Windows won't beep
                TheCancelButton()
        End Select
    End Sub

    Private Sub frmExtendedProperties_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer, True)

        ' Bit 131072 of pubForms marks this form as open and matches the form's Tag. FormClosed
        ' clears the same bit.
        pubForms = pubForms Or FORM_EXTENDEDPROPERTIES

        Me.Icon = frmSplash.Icon

        ' The collection must be filled before GetFormText indexes into it.
        FillCollections()

        HelpProvider.HelpNamespace = frmHidden.HelpProvider.HelpNamespace

        GetFormText() 'Get text strings from the Compass

        'Read SendTiltRef
        frmOriginalSendTiltRef = 0
        ' frmOriginalSendTiltRef is zeroed first, so if the read fails it stays 0 and FormClosed
        ' will write 0 back to the device.
        pubRes = comReadParam(Compass.eTNT_ID.ID_fSendTiltRef, 0, frmOriginalSendTiltRef)
        pubSendTiltRef = frmOriginalSendTiltRef = 1

        frmDirty = False
        frmReadingValue = False
        UpdatingAngles = False
        Me.Focus()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        'PURPOSE: Apply value to selected property
        mdiMain.SetMessage(False, "")
        Me.Focus()
        pubRes = ApplyValue()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        'PURPOSE: Close form
        mdiMain.SetMessage(False, "")
        Me.Focus()
        TheCancelButton()
    End Sub

    Public Sub TheCancelButton()
        Me.Close()
    End Sub

    Public Sub GetFormText()
        'PURPOSE: Get form text, if any, from the Compass and configure controls
        Dim intI As Integer
        ' optCategory holds six buttons, so pubCategoryCount must not exceed 6. FillCollections
        ' must already have run.
        For intI = 0 To pubCategoryCount - 1
            optCategory(intI).Text = pubCategories(intI).Name
            optCategory(intI).Tag = pubCategories(intI).ID
            optCategory(intI).Visible = True
            optCategory(intI).Enabled = True
        Next intI

        ' A saved category outside the loaded range, or one whose button is disabled, falls back
        ' to category 0. Checking a button raises CheckedChanged, which fills the property list.
        If pubCategory >= 0 And pubCategory <= pubCategoryCount - 1 Then
            If optCategory(pubCategory).Enabled Then
                optCategory(pubCategory).Checked = True
            Else
                optCategory(0).Checked = True
            End If
        Else
            optCategory(0).Checked = True
        End If
    End Sub

    Public Function ApplyValue() As Boolean
        'PURPOSE: Apply value to selected property
        Dim lngIndex As Long
        Dim lngI As Integer
        Dim lngTempValue As Long
        ' The function returns True only after the device accepted the write. Every validation
        ' failure returns False and has already reported its own error.
        ApplyValue = False

        If Not IsNumeric(txtValue.Text) Then
            'PURPOSE: If non-numeric value is in the textbox then exit
            txtValue.Focus()
            mainReportError("Invalid value specified for selected property", "", REPORT_ERROR)
            Exit Function
        Else
            'PURPOSE: If the value is below the minimum limit then exit
            If Trim(lblMin.Text) <> "" Then
                If Val(txtValue.Text) < Val(lblMin.Text) Then
                    txtValue.Focus()
                    mainReportError("Specified value is smaller than minimum value allowed", "", REPORT_ERROR)
                    Exit Function
                End If
            End If

            'PURPOSE: If the value is beyond the maximum limit then exit
            If Trim(lblMax.Text) <> "" Then
                If Val(txtValue.Text) > Val(lblMax.Text) Then
                    txtValue.Focus()
                    mainReportError("Specified value is larger than maximum value allowed", "", REPORT_ERROR)
                    Exit Function
                End If
            End If

            'PURPOSE: If no properties exist then exit
            If cboProperty.SelectedIndex < 0 Or cboProperty.SelectedIndex >= cboProperty.Items.Count Then Exit Function

            'PURPOSE: Get the index of the selected property
            lngIndex = -1
            ' The property is found by its display name, so names must be unique; the first match
            ' is used.
            For lngI = 0 To pubPropertyCount - 1
                If pubProperties(lngI).Name = cboProperty.Items(cboProperty.SelectedIndex) Then
                    lngIndex = lngI
                    Exit For
                End If
            Next lngI

            'PURPOSE: If the selected property is a protected setting then ensure SendTiltRef is enabled
            If pubProperties(lngIndex).IsProtected Then
                'Ensure SendTiltRef is enabled
                pubRes = comReadParam(Compass.eTNT_ID.ID_fSendTiltRef, 0, pubLongRes)
                If pubRes Then pubSendTiltRef = pubLongRes = 1
                If pubLongRes = 0 Then
                    'Enable SendTiltRef
                    pubRes = comWriteParam(Compass.eTNT_ID.ID_fSendTiltRef, "Error setting SendTiltRef", 1)
                    If pubRes Then pubSendTiltRef = True
                End If
            End If

            ' A baud change over a wireless link is refused. The text is reverted to the last
            ' value read, and nothing is sent.
            If pubAllowWireless And pubProperties(lngIndex).Index = Compass.eTNT_ID.ID_cBaudIndex Then
                'PURPOSE: Cannot change baud rate of unit through wireless connection
                frmDirty = False
                btnApply.Enabled = frmDirty
                txtValue.Text = txtValue.Tag
                txtValue.ForeColor = Color.Black
                mainReportError("Unable to change baud rate of unit through wireless connection", "", REPORT_ERRORNOLOG)
            Else
                'PURPOSE: Apply new value
                lngTempValue = CLng(txtValue.Text)
                If comWriteParam(pubProperties(lngIndex).Index, "", lngTempValue) Then 'Apply result to the compass
                    'PURPOSE: Updates were successful
                    'Update the display
                    frmDirty = False
                    btnApply.Enabled = frmDirty 'Disable Apply button
                    txtValue.ForeColor = Color.Black 'Set ForeColor to indicate value has not changed
                    txtValue.Tag = txtValue.Text 'Store text value

                    'Log the update
                    pubSettingsLog.LogIt(pubProperties(lngIndex).Name, frmOldValue, Str(lngTempValue), Now, "", pubUnits.SerialNum, True)
                    frmOldValue = Str(lngTempValue)

                    'Take extra actions based on property
                    Select Case pubProperties(lngIndex).Index
                        Case Compass.eTNT_ID.ID_fSendTiltRef
                            'Do nothing so ReadParams respects the change during property queries 
                            'and does not reset the change back to 1
                            frmOriginalSendTiltRef = lngTempValue
                            pubSendTiltRef = frmOriginalSendTiltRef = 1
                        Case Compass.eTNT_ID.ID_cBaudIndex
                            'Changing the baud index must trigger a Cold Reset and must update the 'latest connected' baud index in case of a crash
                            comResetUnit()
                            pubCompass.SetCommBaud(pubBaudRates(lngTempValue).Rate)
                            pubBaudIndex = lngTempValue
                            pubXmlApplicationNode("BaudIndex").InnerText = CStr(pubBaudIndex)
                            pubXmlFile.Save(pubXmlFileName)
                            updBaud(True) 'Update main form to show the new baud rate
                        Case Compass.eTNT_ID.ID_fRunStop
                            pubUnits.OperatingMode = lngTempValue
                            ' Mode 1 shows the run images, and any other mode shows the sample
                            ' images.
                            If pubUnits.OperatingMode = 1 Then
                                mdiMain.tsbMode.Image = frmHidden.picRun.Image
                                mdiMain.mnuToolsMode.Image = frmHidden.picSmallRun.Image
                            Else
                                mdiMain.tsbMode.Image = frmHidden.picSample.Image
                                mdiMain.mnuToolsMode.Image = frmHidden.picSmallSample.Image
                            End If
                            ' Bit 16 of pubForms is tested before frmCompass is touched. Bits 32
                            ' and 512 guard the updRates and frmSettings calls the same way.
                            If (pubForms And FORM_COMPASS) = FORM_COMPASS Then
                                'Change ProgressBar.Maximum to reflect sample compared to run rate
                                Call frmCompass.SetQueryTimer()
                            End If
                            'Update rates on this form if able
                            updRates()

                        Case Compass.eTNT_ID.ID_wAxisOrient, Compass.eTNT_ID.ID_wMagUnits, Compass.eTNT_ID.ID_fIsRange60
                            pubRes = propGetAngles()
                            updAngles(True)
                            ' UpdatingAngles stays True from here through the propRefresh call
                            ' below and is cleared at the end of the success path. Code called
                            ' during that refresh can therefore tell an angle-related setting was
                            ' just changed.
                            UpdatingAngles = True

                        Case Compass.eTNT_ID.ID_cCCDrate
                            ' The written value is an index into pubUpdateRates, and the stored
                            ' rate is the table entry at that index. The same holds for the other
                            ' rate settings.
                            pubUnits.CCDRate = pubUpdateRates(lngTempValue).Rate
                            If (pubForms And FORM_NMEA) = FORM_NMEA Then updRates()

                        Case Compass.eTNT_ID.ID_cHDGrate
                            pubUnits.HDGRate = pubUpdateRates(lngTempValue).Rate
                            If (pubForms And FORM_NMEA) = FORM_NMEA Then updRates()

                        Case Compass.eTNT_ID.ID_cHDTrate
                            pubUnits.HDTRate = pubUpdateRates(lngTempValue).Rate
                            If (pubForms And FORM_NMEA) = FORM_NMEA Then updRates()

                        Case Compass.eTNT_ID.ID_cHTMrate
                            pubUnits.HTMRate = pubUpdateRates(lngTempValue).Rate
                            If (pubForms And FORM_NMEA) = FORM_NMEA Then updRates()

                        Case Compass.eTNT_ID.ID_cNCDrate
                            pubUnits.NCDRate = pubUpdateRates(lngTempValue).Rate
                            If (pubForms And FORM_NMEA) = FORM_NMEA Then updRates()

                        Case Compass.eTNT_ID.ID_cRCDrate
                            pubUnits.RCDRate = pubUpdateRates(lngTempValue).Rate
                            If (pubForms And FORM_NMEA) = FORM_NMEA Then updRates()

                        Case Compass.eTNT_ID.ID_cXDRrate
                            pubUnits.XDRRate = pubUpdateRates(lngTempValue).Rate
                            If (pubForms And FORM_NMEA) = FORM_NMEA Then updRates()

                        Case Compass.eTNT_ID.ID_fGyroZinstalled
                            ' Any nonzero value counts as enabled or installed.
                            pubUnits.GyroZInstalled = lngTempValue <> 0
                        Case Compass.eTNT_ID.ID_fGyroPRinstalled
                            pubUnits.GyroPRInstalled = lngTempValue <> 0
                        Case Compass.eTNT_ID.ID_fAccelInstalled
                            pubUnits.AccelInstalled = lngTempValue <> 0
                        Case Compass.eTNT_ID.ID_fBubbleInstalled
                            pubUnits.BubbleInstalled = lngTempValue <> 0
                        Case Compass.eTNT_ID.ID_fGyrosInstalled
                            pubUnits.GyrosInstalled = lngTempValue <> 0
                    End Select

                    'Update properties form if extended selected
                    If (pubForms And FORM_SETTINGS) = FORM_SETTINGS Then
                        Call propRefresh(frmSettings.TabSettings.TabIndex, 0)
                    End If
                    UpdatingAngles = False
                    ApplyValue = True
                Else
                    'PURPOSE: Updates unsuccessful
                    utilPause(1, SPANTYPE.Seconds)
                    'Set SendTiltRef back to original value
                    pubRes = comWriteParam(Compass.eTNT_ID.ID_fSendTiltRef, "Error setting SendTiltRef", frmOriginalSendTiltRef)
                    pubSendTiltRef = frmOriginalSendTiltRef = 1

                    'Log the failure
                    pubSettingsLog.LogIt(pubProperties(lngIndex).Name, frmOldValue, Str(lngTempValue), Now, "FAILED", pubUnits.SerialNum, True)

                    mainReportError("Error writing value to selected property", "", REPORT_ERROR)
                End If

                ' The NMEA captions are refreshed after both successful and failed writes,
                ' whenever bit 32 of pubForms is set.
                If (pubForms And FORM_NMEA) = FORM_NMEA Then
                    If pubUnits.IsAV Then
                        'UNIT IS AV SENSOR
                        If pubProperties(lngIndex).Index = Compass.eTNT_ID.ID_fSendTiltRef And lngTempValue = 1 Then
                            ' Not binds looser than =, so this reads Not (caption = "Raw Gyro
                            ' A:"). Captions and values are rewritten only when the set actually
                            ' changes, so repeated applies do not blank live readings.
                            If Not frmNMEA.lblLabelRCDTiltAp.Text = "Raw Gyro A:" Then
                                'Change the captions
                                frmNMEA.lblLabelRCDTiltAp.Text = "Raw Gyro A:"
                                frmNMEA.lblLabelRCDTiltAm.Text = "Raw Gyro B:"
                                frmNMEA.lblLabelRCDTiltBp.Text = "Raw Gyro C:"
                                frmNMEA.lblLabelRCDMagA.Text = "Gyro Temp A:"
                                frmNMEA.lblLabelRCDMagB.Text = "Gyro Temp B:"
                                frmNMEA.lblLabelRCDMagC.Text = "Gyro Temp C:"
                                frmNMEA.lblLabelRCDMagAsr.Text = "Input Volts:"
                                frmNMEA.lblLabelRCDMagBsr.Text = "Bridge Volts:"
                                frmNMEA.lblLabelRCDMagCsr.Text = "Mag Temp Gain:"

                                'Clear the fields
                                frmNMEA.lblRCDTiltAp.Text = ""
                                frmNMEA.lblRCDTiltAm.Text = ""
                                frmNMEA.lblRCDTiltBp.Text = ""
                                frmNMEA.lblRCDTiltBm.Text = ""
                                frmNMEA.lblRCDMagA.Text = ""
                                frmNMEA.lblRCDMagB.Text = ""
                                frmNMEA.lblRCDMagC.Text = ""
                                frmNMEA.lblRCDMagAsr.Text = ""
                                frmNMEA.lblRCDMagBsr.Text = ""
                                frmNMEA.lblRCDMagCsr.Text = ""
                            End If
                        Else
                            If Not frmNMEA.lblLabelRCDTiltAp.Text = "Raw Accel A:" Then
                                'Change the captions
                                frmNMEA.lblLabelRCDTiltAp.Text = "Raw Accel A:"
                                frmNMEA.lblLabelRCDTiltAm.Text = "Raw Accel B:"
                                frmNMEA.lblLabelRCDTiltBp.Text = "Raw Accel C:"
                                frmNMEA.lblLabelRCDMagA.Text = "Raw Mag A:"
                                frmNMEA.lblLabelRCDMagB.Text = "Raw Mag B:"
                                frmNMEA.lblLabelRCDMagC.Text = "Raw Mag C:"
                                frmNMEA.lblLabelRCDMagAsr.Text = "Sum Mag A:"
                                frmNMEA.lblLabelRCDMagBsr.Text = "Sum Mag B:"
                                frmNMEA.lblLabelRCDMagCsr.Text = "Sum Mag C:"

                                'Clear the fields
                                frmNMEA.lblRCDTiltAp.Text = ""
                                frmNMEA.lblRCDTiltAm.Text = ""
                                frmNMEA.lblRCDTiltBp.Text = ""
                                frmNMEA.lblRCDTiltBm.Text = ""
                                frmNMEA.lblRCDMagA.Text = ""
                                frmNMEA.lblRCDMagB.Text = ""
                                frmNMEA.lblRCDMagAsr.Text = ""
                                frmNMEA.lblRCDMagBsr.Text = ""
                                frmNMEA.lblRCDMagCsr.Text = ""
                                frmNMEA.lblRCDMagC.Text = ""
                            End If
                        End If

                        'ALL AV SENSORS
                        frmNMEA.lblLabelRCDTiltBm.Text = "Accel Temp:"
                    Else
                        'IS TILT, DIP, MDT UNITS
                        If Not frmNMEA.lblLabelRCDTiltAp.Text = "Tilt Ap:" Then
                            'Change the captions
                            frmNMEA.lblLabelRCDTiltAp.Text = "Tilt Ap:"
                            frmNMEA.lblLabelRCDTiltAm.Text = "Tilt Am:"
                            frmNMEA.lblLabelRCDTiltBp.Text = "Tilt Bp:"
                            frmNMEA.lblLabelRCDTiltBm.Text = "Tilt Bm:"
                            frmNMEA.lblLabelRCDMagA.Text = "Mag A:"
                            frmNMEA.lblLabelRCDMagB.Text = "Mag B:"
                            frmNMEA.lblLabelRCDMagC.Text = "Mag C:"
                            frmNMEA.lblLabelRCDMagAsr.Text = "Mag Asr:"
                            frmNMEA.lblLabelRCDMagBsr.Text = "Mag Bsr:"
                            frmNMEA.lblLabelRCDMagCsr.Text = "Mag Csr:"
                        End If
                    End If
                End If
            End If
        End If
    End Function

    Public Sub optCategoryCheckChanged(ByVal Index As Integer)
        'PURPOSE: Show properties in selected category
        Dim lngI As Integer

        ' CheckedChanged fires both for the button losing the check and the one gaining it. Only
        ' the newly checked button gets past this line.
        If pubSkipClick Or Not optCategory(Index).Checked Then
            Exit Sub
        End If

        cboProperty.Items.Clear()

        For lngI = 0 To pubPropertyCount - 1
            'LOGIC: If the property category contains the selected radio button category then add it
            If (optCategory(Index).Tag And pubProperties(lngI).Category) = optCategory(Index).Tag Then
                cboProperty.Items.Add(pubProperties(lngI).Name)
            End If
        Next lngI

        ' Setting SelectedIndex raises SelectedIndexChanged, which reads the first property's
        ' value from the device. Clearing the items sets the index to -1, and that handler then
        ' exits at its range check.
        If cboProperty.Items.Count > 0 Then cboProperty.SelectedIndex = 0

        ' The category is saved to the XML file so GetFormText can restore it next time the form
        ' opens.
        pubCategory = Index
        pubXmlApplicationNode("Category").InnerText = CStr(pubCategory)
        pubXmlFile.Save(pubXmlFileName)
    End Sub

    Private Sub cboProperty_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboProperty.SelectedIndexChanged
        'PURPOSE: Show current value for selected property
        Dim lngIndex As Long
        Dim lngI As Integer

        mdiMain.SetMessage(False, "")
        Me.Focus()

        'LOGIC: Ignore the click if this is a software-triggered click. Only records that the 
        'user has clicked interest us.
        If pubSkipClick Then Exit Sub

        'PURPOSE: If no items in the drop down box do nothing
        If cboProperty.SelectedIndex < 0 Or cboProperty.SelectedIndex >= cboProperty.Items.Count Then Exit Sub

        'PURPOSE: Read value of selected property
        '---------------------------------------------

        'Set this boolean so you know that txtValue_TextChanged is being triggered by a 
        'change in propery rather than value change. This prevents flashing of the 
        'txtValue forecolor when switching between properties with like values. If this 
        'boolean is left on when a value change is made then txtValue_TextChanged will 
        'not trigger the color change.
        frmReadingValue = True

        'PURPOSE: Get the index of the selected property
        lngIndex = -1
        For lngI = 0 To pubPropertyCount - 1
            If pubProperties(lngI).Name = cboProperty.Items(cboProperty.SelectedIndex) Then
                lngIndex = lngI
                Exit For
            End If
        Next lngI

        'DATA: Properties
        '---------------------------------------------
        lblDescription.Text = pubProperties(lngIndex).ToolTip
        lblMin.Text = pubProperties(lngIndex).Min
        lblMax.Text = pubProperties(lngIndex).Max

        'DATA: Initialize variables
        txtValue.Text = ""
        txtValue.ForeColor = Color.Black

        'DATA: Read the value of the selected variable
        Dim lngRes As Long
        If comReadParam(pubProperties(lngIndex).Index, "", lngRes) Then
            txtValue.Text = lngRes
            ' Tag holds the last value read or written. Escape, invalid input and the wireless
            ' baud refusal revert to it, and TextChanged compares against it.
            txtValue.Tag = lngRes
            frmOldValue = txtValue.Text
        Else
            mainReportError("Error reading selected property", "", REPORT_ERROR)
            txtValue.Text = ""
            txtValue.Tag = ""
            frmOldValue = ""
        End If

        'Set this boolean so you know that txtValue_TextChanged is being triggered by a 
        'change in value of the selected property rather than a change in property.
        frmReadingValue = False

        txtValue.ForeColor = Color.Black

        'Set these globals so apply and cancel buttons don't appear enabled unless a rate change is made
        frmDirty = False
        btnApply.Enabled = frmDirty
    End Sub

    Private Sub timResize_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timResize.Tick
        ' The timer is one-shot. It turns itself off, then reveals the content panel and sets the
        ' caption.
        timResize.Enabled = False
        panHidden.Visible = True
        Me.Text = FORM_CAPTION
    End Sub

    Private Sub panHidden_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panHidden.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCategory.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblDescription_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblDescription.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelDescription_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelDescription.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelMax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelMax.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblLabelMin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelMin.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblMax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblMax.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblMin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblMin.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblProperty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblProperty.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblValue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblValue.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub txtValue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtValue.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub optCategory0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCategory0.CheckedChanged
        optCategoryCheckChanged(0)
    End Sub
    Private Sub optCategory1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCategory1.CheckedChanged
        optCategoryCheckChanged(1)
    End Sub
    Private Sub optCategory2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCategory2.CheckedChanged
        optCategoryCheckChanged(2)
    End Sub
    Private Sub optCategory3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCategory3.CheckedChanged
        optCategoryCheckChanged(3)
    End Sub
    Private Sub optCategory4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCategory4.CheckedChanged
        optCategoryCheckChanged(4)
    End Sub
    Private Sub optCategory5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCategory5.CheckedChanged
        optCategoryCheckChanged(5)
    End Sub

    'PROPERTY CONTROLS
    '----------------------------------------------------------
    Private Sub txtValue_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtValue.GotFocus
        'PURPOSE: Select all the text in the TextBox when it gets focus
        If pubSkipClick Then Exit Sub
        mdiMain.SetMessage(False, "")
        Me.Focus()
        txtValue.SelectAll()
    End Sub

    Private Sub txtValue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtValue.KeyDown
        'PURPOSE: Update the property if the Enter key is pressed
        Select Case e.KeyValue
            Case Keys.Enter
                'Press Enter key
                e.Handled = True
                ' TextChanged is called directly so frmDirty reflects the current text before
                ' deciding whether to apply. Enter on an unchanged value does nothing.
                txtValue_TextChanged(sender, e)
                If frmDirty Then btnApply.PerformClick()
        End Select
    End Sub

    Private Sub txtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValue.KeyPress
        'PURPOSE: If an ENTER or ESCAPE key is pressed do not pass the keystroke to the control. 
        'ESCAPE modifies the keypress to a null keystroke so the Windows does not beep at the key stroke.

        Dim intKeyAsc As Integer
        intKeyAsc = Asc(e.KeyChar)

        Select Case intKeyAsc
            ' Enter is also swallowed here because KeyDown already handled it. Escape restores the
            ' last value read from the device.
            Case Keys.Enter
                'Press Enter key
                e.Handled = True
            Case Keys.Escape
                'Press Escape key
                e.Handled = True
                txtValue.Text = txtValue.Tag
                If txtValue.ForeColor <> Color.Black Then txtValue.ForeColor = Color.Black
                frmDirty = False
                btnApply.Enabled = frmDirty
        End Select
    End Sub

    Private Sub txtValue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValue.TextChanged
        'PURPOSE: Update the forecolor based on whether the new value is different than the original
        'RETURN: Reverts the text to the original value if the entry is non-numeric or an invalid value

        'PURPOSE: If the value was entered incorrectly replace the text with the original text
        If Not IsNumeric(txtValue.Text) And Trim(txtValue.Text) <> "" And Trim(txtValue.Text) <> "-" Then
            txtValue.Text = txtValue.Tag
            txtValue.ForeColor = Color.Black
            frmDirty = False
            btnApply.Enabled = frmDirty
        End If

        'PURPOSE: If the text was not modified then set the color to the unmodified color
        If frmReadingValue = False And txtValue.Text <> "" Then
            ' The values are compared with Val, so "05" against "5" is not treated as a change.
            If Val(txtValue.Text) <> Val(txtValue.Tag) Then
                txtValue.ForeColor = Color.Blue
                frmDirty = True
                btnApply.Enabled = frmDirty
            Else
                txtValue.ForeColor = Color.Black
                frmDirty = False
                btnApply.Enabled = frmDirty
            End If
        End If
    End Sub

    Private Sub frmExtendedProperties_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        'PURPOSE: Screen resolution might have changed so refresh position of controls
        NetResize.Refresh()
    End Sub

End Class
