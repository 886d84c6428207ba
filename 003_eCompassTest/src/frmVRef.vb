#Region " Imports "

Imports ZedGraph

#End Region

''' <summary>
''' Captures stationary readings whose pitch and roll lie inside the max tilt and graphs them. It
''' writes the value from calCalcFullZMeas, or 32767 to clear it, to V_REF.
''' </summary>
Public Class frmVRef

#Region " Glocal variables "

    'Constants
    Public Const ORIGINAL_HEIGHT As Integer = 450 'Original window height
    Public Const ORIGINAL_WIDTH As Integer = 762 'Original window width

    'New VRef value as read from the unit
    Public frmNewVRef As String

    'For graph
    Dim myPane As GraphPane
    ''' <summary>
    ''' ZedList is the list passed to AddCurve, so points added to it appear on ZedCurve. Code that
    ''' plots re-fetches it from ZedCurve.Points first.
    ''' </summary>
    Dim ZedList As New ZedGraph.PointPairList
    Dim ZedCurve As ZedGraph.LineItem
    Public FORM_CAPTION As Object = "Capture Vertical Reference"
#End Region


#Region " Cal Handlers "

    Delegate Sub ProgressDelegate(ByVal iPort As Short)
    ''' <summary>
    ''' Refreshing pubExtReceiveTimer on every progress notification means a timeout counts from the
    ''' last progress, not from the start of the run.
    ''' </summary>
    Public Sub LocalProgressHandler(ByVal iPort As Short)

        'Flag that we started to receive data (if needed for timeout)
        pubExtStartedToReceiveData = True

        'Set Timer, only if needed
        pubExtReceiveTimer = Now()

        ShowProgress(iPort) 'Call the delegate or show to the screen

    End Sub


    Delegate Sub ResultsDelegate(ByVal iPort As Short)
    Public Sub LocalResultsHandler(ByVal iPort As Short)

        ShowResults(iPort) 'Call the delegate or show to the screen

    End Sub

#End Region


#Region " ResetForm "

    Public Sub RestoreForm()

        'This procedure resets the form to the original proportions defined above.

        Me.Width = ORIGINAL_WIDTH
        Me.Height = ORIGINAL_HEIGHT

        'Center the form within MDI parent
        Me.Left = (mdiMain.ClientSize.Width - ORIGINAL_WIDTH) \ 2
        ' The form is centred in the MDI client area less the menu, tool and status bars, using
        ' integer division. A client width of 1262 gives Left = (1262 - 762) \ 2 = 250; a smaller
        ' parent gives a negative offset.
        Me.Top = ((mdiMain.ClientSize.Height - mdiMain.MenuStrip.Height - mdiMain.ToolStrip.Height - mdiMain.panStatus.Height) - ORIGINAL_HEIGHT) \ 2

    End Sub

#End Region

#Region " Form Procedures "

    Private Sub frmVRef_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If Not IsNothing(pubMnuItem_VRef) Then
            pubMnuItem_VRef.Checked = True
        End If
    End Sub


    Private Sub frmVRef_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        'Show proper menu item highlighed
        pubMnuItem_VRef.Checked = True

        'No message or warning to display
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub


    Private Sub frmVRef_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        If Not IsNothing(pubMnuItem_VRef) Then
            pubMnuItem_VRef.Checked = False
        End If
    End Sub


    Private Sub frmVRef_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Dim ChkVal As String = ""

        'If the window list included this form, then remove it
        mdiMain.mnuWindows.DropDownItems.Remove(pubMnuItem_VRef)
        ' The separator stays visible only while more than 7 items remain in the Window menu.
        mdiMain.mnuWindowsSep2.Visible = (mdiMain.mnuWindows.DropDownItems.Count > 7)

        pubExtStartedToReceiveData = False
        pubExtFinishCalibResults = True

        'Save results in XML doc
        pubXmlCalMagNode("VRefReadings").InnerText = txtReadings.Text
        pubXmlCalMagNode("VRefUnitsPerDiv").InnerText = txtUnitsPerDiv.Text
        If chkUpdate.Checked Then ChkVal = "1" Else ChkVal = "0"
        pubXmlCalMagNode("VRefUpdateGraph").InnerText = ChkVal

        'Save to disk
        pubXmlFile.Save(pubXmlFileName)

        'Save longcom value
        pubVRefMaxTilt = CLng(txtVRefMaxTilt.Text)
        ' Out-of-range values fall back to 6, using the same 2 to 10 range that
        ' txtVRefMaxTilt_LostFocus enforces.
        If pubVRefMaxTilt < 2 Or pubVRefMaxTilt > 10 Then pubVRefMaxTilt = 6
        ' Suppresses txtVRefMaxTilt_TextChanged while the clamped value is written back.
        pubSkipClick = True
        txtVRefMaxTilt.Text = CStr(pubVRefMaxTilt)
        pubSkipClick = False
        txtVRefMaxTilt.Tag = txtVRefMaxTilt.Text
        txtVRefMaxTilt.ForeColor = Color.Black
        ' ShowProgress compares pitch and roll against this converted value, not against degrees.
        pubVRefMaxTiltCCD = utilAngle2CCD(CStr(pubVRefMaxTilt))

        'Update file
        pubLongRes = Trim(fileSetIniEntry("CalMag", "CalVRefMaxTilt", CStr(pubVRefMaxTilt)))

        ' Connect was disabled in frmVRef_Load for as long as this form is open.
        mdiMain.mnuToolsConnect.Enabled = True
        mdiMain.tsbConnect.Enabled = True
        ' Clears the 1024 bit set in frmVRef_Load, which matches this form's Tag.
        pubForms = pubForms And Not FORM_VREF
    End Sub


    Private Sub frmVRef_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' While a capture is running, closing needs confirmation; Yes aborts through VRefStop
        ' before the form closes.
        If (pubExtStartedToReceiveData = True) And (pubExtFinishCalibResults = False) Then

            pubDialogRes = MessageBox.Show("Are you sure that you want to cancel the current operation?", _
                                        Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                                        MessageBoxDefaultButton.Button2)

            If pubDialogRes = DialogResult.Yes Then

                pubCancel = True

                VRefStop(False)

            Else

                e.Cancel = True 'Don't close this form
                ' Restarts the receive timer, as LocalProgressHandler does, so any timeout is
                ' measured from now.
                pubExtReceiveTimer = Now()
            End If

        ElseIf btnApply.Enabled = True Then
            ' An unapplied value prompts only when the user closes the form; other close reasons
            ' skip the prompt and discard the value.
            If e.CloseReason = CloseReason.UserClosing Then

                'Prompt to save
                pubDialogRes = MessageBox.Show("Do you wish to apply the new VRef?", Application.ProductName, _
                    MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                Select Case pubDialogRes
                    Case DialogResult.Yes
                        ' Apply runs before the close continues; the form closes whether or not
                        ' the write succeeds.
                        btnApply.PerformClick()

                    Case DialogResult.No

                        'Take default action

                    Case DialogResult.Cancel

                        e.Cancel = True 'Don't close this form

                End Select
            End If
        End If
    End Sub


    Private Sub frmVRef_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        'Show proper menu item highlighed
        If Not IsNothing(pubMnuItem_VRef) Then pubMnuItem_VRef.Checked = True
    End Sub


    Private Sub frmVRef_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Const CR As Short = 13 'Carriage Return
        Const ESC As Short = 27 'Escape Key

        Select Case e.KeyChar

            Case Chr(CR)
                ' Enter is swallowed at form level.
                e.KeyChar = Chr(0)

            Case Chr(ESC)
                ' ESC closes the form only while the cancel button reads "&Close".
                If btnCancel.Text = "&Close" Then
                    e.KeyChar = Chr(0)
                    Me.Close()
                End If

        End Select
    End Sub


    Private Sub frmVRef_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim TotVRefReadings As String
        Dim VRefUnitsPerDivision As String
        Dim LongRes As Long

        Dim ChkVal As String = ""

        'Made Form Reflect (Stay "updated") at all times
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)

        'Add to window list
        pubForms = (pubForms Or FORM_VREF)

        HelpProvider.HelpNamespace = frmHidden.HelpProvider.HelpNamespace

        mdiMain.mnuToolsConnect.Enabled = False
        mdiMain.tsbConnect.Enabled = False

        pubCompass.NumSample = pubExtStepReadings
        pubCompass.NumSkip = pubExtTimeSkip
        pubCompass.MagCalVectors = pubExtTimeReadings
        pubCompass.CaptureAngle = pubExtAngleDegrees
        pubCompass.TotalRotation = pubExtAngleRevolutions
        pubCompass.CalProgressFileName = pubExtProgressFile
        pubCompass.CalResultFileName = pubExtResultsFile
        pubCompass.CalDataFileName = pubExtDataFile
        pubCompass.MagTC = pubExtMagTC
        pubCompass.NumAvg2Dtilt = pubExtNumAvg2DTilt
        pubCompass.IgnoreCount = pubExtIgnoreCountMax
        pubCompass.TimeoutCount = pubExtTimeoutCount

        pubCancel = False

        'Read current vertical reference
        If comReadParam(Compass.eTNT_ID.ID_wMagZreference, "Error reading Vertical Reference", LongRes) Then
            ' If the read fails, pubUnits.VRef keeps whatever it held before. ClearVRef and
            ' InitGraph below depend on this value, so the read must come first.
            pubUnits.VRef = LongRes
        End If

        'If not specified, default to 60
        TotVRefReadings = pubXmlCalMagNode("VRefReadings").InnerText
        If TotVRefReadings <> "" Then
            pubVRefReadings = Val(TotVRefReadings)
        Else
            ' An empty setting gets the default and is saved straight back, so the file always
            ' holds a value afterwards.
            pubVRefReadings = 60
            pubXmlCalMagNode("VRefReadings").InnerText = CStr(pubVRefReadings)
            pubXmlFile.Save(pubXmlFileName)
        End If

        'If not specified, default to 100
        VRefUnitsPerDivision = pubXmlCalMagNode("VRefUnitsPerDiv").InnerText
        If VRefUnitsPerDivision <> "" Then
            pubVRefUnitsPerDiv = Val(VRefUnitsPerDivision)
        Else
            pubVRefUnitsPerDiv = 100
            pubXmlCalMagNode("VRefUnitsPerDiv").InnerText = CStr(pubVRefUnitsPerDiv)
            pubXmlFile.Save(pubXmlFileName)
        End If

        'Update graph automatically
        ChkVal = pubXmlCalMagNode("VRefUpdateGraph").InnerText
        ' Anything other than "0", including an empty value, turns live graph updates on; the
        ' stored value is then rewritten as "1" or "0".
        If ChkVal <> "0" Then pubVRefUpdate = True Else pubVRefUpdate = False

        'Update XML doc if needed
        If pubVRefUpdate Then
            pubXmlCalMagNode("VRefUpdateGraph").InnerText = "1"
        Else
            pubXmlCalMagNode("VRefUpdateGraph").InnerText = "0"
        End If
        pubXmlFile.Save(pubXmlFileName)

        'Make it consistant with maxtilt
        pubCompass.CalTiltMaxForV = CInt(pubVRefMaxTilt)

        'Set New VRef if no V Ref
        ClearVRef()

        'Start with no new value
        frmNewVRef = ""

        'Set textbox parameters
        pubSkipClick = True

        ' Each entry box's Tag holds its last accepted value; ESC and failed validation restore
        ' the text from it.
        txtReadings.Tag = pubVRefReadings
        txtReadings.Text = CStr(pubVRefReadings)

        'Special case
        lblLabelVRefMaxTilt.Visible = pubSpecial
        txtVRefMaxTilt.Visible = pubSpecial
        txtVRefMaxTilt.Tag = pubVRefMaxTilt
        txtVRefMaxTilt.Text = CStr(pubVRefMaxTilt)

        'Set controls state
        txtUnitsPerDiv.Tag = pubVRefUnitsPerDiv
        txtUnitsPerDiv.Text = CStr(pubVRefUnitsPerDiv)

        If pubVRefUpdate Then chkUpdate.Checked = True Else chkUpdate.Checked = False

        pubSkipClick = False


        ' Cleared so ShowProgress does not exit early on the next run.
        pubHIStop = False

        'Get the focus
        Me.Focus()

        'Change cursor back to default
        Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub


    'Procedure to update VRef graphic state variable
    Public Sub ClearVRef()

        'If no V Ref
        If pubUnits.VRef = NOVREF Then
            ' 32767 is the value Clear VRef writes and is shown as "- - -"; there is nothing to
            ' clear then.
            lblVRef.Text = "- - - "
            btnClear.Enabled = False
        Else
            lblVRef.Text = CStr(pubUnits.VRef)
            btnClear.Enabled = True
        End If

        'Initialize controls as blank or zero
        txtVRef.Text = ""
        txtVRef.ForeColor = Color.Navy
        btnApply.Enabled = False
        lblVRefReadings.Text = "0"
        lblIgnoreReadings.Text = "0"
        ' InitGraph reads pubUnits.VRef and pubVRefUnitsPerDiv, so both must be set before this
        ' call.
        InitGraph(grphVRef)
        pubVRefGraphCount = 1
        pubVRefSatHighCount = 0
        pubVRefSatLowCount = 0

    End Sub


    Private Sub InitGraph(ByRef z1 As ZedGraph.ZedGraphControl)

        Dim ReqStatus As Compass.eReqStatus

        'Get a reference to the GraphPane
        myPane = grphVRef.GraphPane

        'Set the Titles
        myPane.Title.Text = "   "
        myPane.XAxis.Title.Text = ""
        myPane.YAxis.Title.Text = ""

        ZedList.Clear()

        'Generate a navy curve without symbols and no legend text
        ZedCurve = myPane.AddCurve("", ZedList, Color.Navy, SymbolType.None)
        ZedCurve.Line.Width = 2

        'Make the tics point inside
        myPane.XAxis.MajorTic.IsOpposite = False
        myPane.XAxis.MinorTic.IsOpposite = False
        myPane.YAxis.MajorTic.IsOpposite = False
        myPane.YAxis.MinorTic.IsOpposite = False

        'Hide the tics
        myPane.XAxis.MinorTic.Color = Color.Transparent
        myPane.YAxis.MajorTic.Color = Color.Transparent
        myPane.YAxis.MinorTic.Color = Color.Transparent

        ' This works out to half the units per division; 100 gives a major step of 50.
        myPane.YAxis.Scale.MajorStep = (pubVRefUnitsPerDiv * 10) / 10 / 2

        If pubUnits.VRef = NOVREF Then

            ' Without a stored reference, the Y window is centred on a live vertical reading plus
            ' or minus 5 divisions. A magZ of 6000 with 100 per division gives 5500 to 6500.
            ReqStatus = pubCompass.GetCCD()
            frmLog.comGetLog(True)

            Select Case ReqStatus

                Case Compass.eReqStatus.TUNE_SUCCESS

                    myPane.YAxis.Scale.Min = pubCompass.mCCD.magZ - (pubVRefUnitsPerDiv * 5)
                    myPane.YAxis.Scale.Max = pubCompass.mCCD.magZ + (pubVRefUnitsPerDiv * 5)

                Case Else

                    ' Fixed window used when the unit returns no value.
                    myPane.YAxis.Scale.Min = 5500
                    myPane.YAxis.Scale.Max = 6500

            End Select

        ElseIf myPane.YAxis.Scale.Max = 1.2 Then

            ' A stored reference centres the window only while the Y max is still 1.2; otherwise
            ' the range from an earlier call is kept.
            myPane.YAxis.Scale.Min = pubUnits.VRef - pubVRefUnitsPerDiv * 5
            myPane.YAxis.Scale.Max = pubUnits.VRef + pubVRefUnitsPerDiv * 5

        End If


        myPane.XAxis.Scale.Min = 0
        ' X runs from 0 to pubVRefReadings - 1, matching the graph positions used by ShowProgress.
        myPane.XAxis.Scale.Max = pubVRefReadings - 1

        DoGraphLabels()

        myPane.YAxis.Scale.FontSpec.Size = 24
        myPane.XAxis.Scale.FontSpec.Size = 24

        ' Be sure to Call AxisChange (), or else the X and Y axis may not match the
        ' actual size of the graph.  AxisChange () will use the current GraphPane
        ' axis settings to configure the axis ranges and scaling
        grphVRef.AxisChange()

        'Force a redraw
        grphVRef.Invalidate()

    End Sub


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        'No message or warning to display
        mdiMain.SetMessage(False, "")
        ' Any text other than "&Close" is treated as a capture in progress, which needs
        ' confirmation before stopping.
        If btnCancel.Text = "&Close" Then

            TheCancelButton()

        Else

            pubDialogRes = MessageBox.Show("Are you sure that you want to cancel the current operation?", _
                                            Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                                            MessageBoxDefaultButton.Button2)

            If pubDialogRes = DialogResult.Yes Then

                pubCancel = True

                VRefStop(True)
                btnCancel.Text = "&Close"

            End If

        End If
    End Sub


    Private Sub panHidden_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panHidden.Click
        'No message or warning to display
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub


#End Region


#Region " Change Settings "

    Sub TheCancelButton()

        Me.Close()

    End Sub

    Private Sub lblIgnoreReadings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIgnoreReadings.Click

        'No message or warning to display
        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub


    Private Sub lblInstructions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblInstructions.Click

        'No message or warning to display
        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub


    Private Sub lblLabelIgnoreReadings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelIgnoreReadings.Click

        'No message or warning to display
        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub


    Private Sub lblLabelReadings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelReadings.Click

        'No message or warning to display
        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub


    Private Sub lblLabelVRef_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelVRef.Click

        'No message or warning to display
        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub


    Private Sub lblLabelVRefReadings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelVRefReadings.Click

        'No message or warning to display
        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub


    Private Sub lblNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblNew.Click

        'No message or warning to display
        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub


    Private Sub lblNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblNow.Click

        'No message or warning to display
        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub


    Private Sub lblStatus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblStatus.Click

        'No message or warning to display
        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub


    Private Sub lblUnitsPerDiv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUnitsPerDiv.Click

        'No message or warning to display
        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub


    Private Sub lblVRef_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblVRef.Click

        'No message or warning to display
        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub


    Private Sub lblVRefReadings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblVRefReadings.Click

        'No message or warning to display
        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub


    Private Sub panFrame_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panFrame.Click

        'No message or warning to display
        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub


    Private Sub pbrProgressBar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbrProgressBar.Click

        'No message or warning to display
        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub


    Private Sub txtReadings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReadings.Click

        'No message or warning to display
        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub


    Private Sub txtUnitsPerDiv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUnitsPerDiv.Click

        'No message or warning to display
        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub


    Private Sub txtVRef_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVRef.Click

        'No message or warning to display
        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub


#Region " Process Clicks "

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click

        Dim LongRes As Long

        mdiMain.SetMessage(False, "")

        'Prompt
        pubDialogRes = MessageBox.Show("Are you sure that you want to clear the V Reference?", Application.ProductName, _
                                        MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        'Default to no
        If pubDialogRes = DialogResult.No Then Return

        'Setup request (clear VRef)
        LongRes = NOVREF

        'Write value
        pubRes = comWriteParam(Compass.eTNT_ID.ID_wMagZreference, "Error writing Vertical Reference", LongRes)
        ' On a failed write the failure is logged and both the displayed and the stored VRef stay
        ' as they were.
        If Not pubRes Then
            pubSettingsLog.LogIt("Vertical Ref", Str(pubUnits.VRef), Str(LongRes), Now(), "FAILED", pubUnits.SerialNum, True)
            Return
        Else
            pubSettingsLog.LogIt("Vertical Ref", Str(pubUnits.VRef), Str(LongRes), Now(), "", pubUnits.SerialNum, True)
        End If

        'Update units
        pubUnits.VRef = NOVREF
        ' After a successful write the form treats the unit as having no reference, the same way
        ' ClearVRef treats 32767.
        lblVRef.Text = "- - - "
        btnClear.Enabled = False

    End Sub


    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click

        Dim LongRes As Long
        Dim ZrOffset As Long

        mdiMain.SetMessage(False, "")

        'Make sure VRef has been read in
        If Trim(txtVRef.Text) = "" Then Return
        LongRes = CLng(Trim(txtVRef.Text))

        'Write value
        pubRes = comWriteParam(Compass.eTNT_ID.ID_wMagZreference, "Error writing Vertical Reference", LongRes)
        If Not pubRes Then
            pubSettingsLog.LogIt("Vertical Ref", Str(pubUnits.VRef), Str(LongRes), Now(), "FAILED", pubUnits.SerialNum, True)
            Return
        Else
            pubSettingsLog.LogIt("Vertical Ref", Str(pubUnits.VRef), Str(LongRes), Now(), "", pubUnits.SerialNum, True)
        End If

        ' pubUnits.VRef changes only after the device write succeeds. If the Zr write below fails,
        ' the method returns with the new VRef already stored while the labels and Apply button
        ' stay unchanged.
        pubUnits.VRef = Val(txtVRef.Text)

        'Need to zero Zr (Zv), which is effectively -(Zr)
        If comReadParam(Compass.eTNT_ID.ID_wMagZoffset2, "Error reading Mag Zr Offset", ZrOffset) Then

            ' Zr is zeroed only when it could be read. If the read fails, Zr is left as it is and
            ' the apply still completes.
            LongRes = 0

            'Setup request
            pubRes = comWriteParam(Compass.eTNT_ID.ID_wMagZoffset2, "Error writing Mag Zr Offset", LongRes)
            If Not pubRes Then
                pubSettingsLog.LogIt("Zr", Str(ZrOffset), Str(LongRes), Now(), "FAILED", pubUnits.SerialNum, True)
                Return
            Else
                pubSettingsLog.LogIt("Zr", Str(ZrOffset), Str(LongRes), Now(), "", pubUnits.SerialNum, True)
            End If

        End If

        'Verify that tilt is zero
        If (pubForms And FORM_SETTINGS) = FORM_SETTINGS Then
            ' This runs only when bit 512 of pubForms is set.
            propRefresh(2, 0)
        End If

        lblVRef.Text = Trim(txtVRef.Text)
        txtVRef.Text = ""
        ' With frmNewVRef cleared and Apply disabled, closing the form no longer prompts to apply.
        frmNewVRef = ""
        btnApply.Enabled = False
        btnClear.Enabled = True
    End Sub

    Private Sub txtUnitsPerDiv_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUnitsPerDiv.GotFocus
        txtUnitsPerDiv.SelectAll()
    End Sub

    Private Sub txtUnitsPerDiv_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUnitsPerDiv.KeyPress

        Const ESC As Short = 27
        Const Enter As Short = 13
        Select Case Asc(e.KeyChar)

            Case Enter 'Carriage Return

                'Don't beep
                e.Handled = True

                'Click apply button
                btnApply.PerformClick()

                ' Moving focus on runs LostFocus, which validates the entry. Apply itself returns
                ' at once when txtVRef is empty.
                SendKeys.Send("{TAB}")

            Case ESC

                'Don't beep
                e.Handled = True

                'Return to orig value
                txtUnitsPerDiv.Text = CStr(txtUnitsPerDiv.Tag)

                'Return to original ForeColor without firing event
                If txtUnitsPerDiv.ForeColor <> Color.Black Then txtUnitsPerDiv.ForeColor = Color.Black

        End Select
    End Sub

    Private Sub txtUnitsPerDiv_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUnitsPerDiv.LostFocus

        'Value must be within limits
        If Not IsNumeric(txtUnitsPerDiv.Text) Then

            'Report Error
            mainReportError("Invalid amount of units per division  (0 < x <= 100)", "", REPORT_ERROR)
            ' The accepted range is above 0 up to 100. A rejected entry reverts to the Tag value
            ' and focus returns here.
            txtUnitsPerDiv.Text = CStr(txtUnitsPerDiv.Tag)
            txtUnitsPerDiv.Focus()

        ElseIf Val(txtUnitsPerDiv.Text) <= 0 Or Val(txtUnitsPerDiv.Text) > 100 Then

            'Report Error
            mainReportError("Invalid amount of units per division  (0 < x <= 100)", "", REPORT_ERROR)
            txtUnitsPerDiv.Text = CStr(txtUnitsPerDiv.Tag)
            txtUnitsPerDiv.Focus()

        End If

        'Update ForeColor
        ToggleEntry(txtUnitsPerDiv)

    End Sub

    Private Sub txtUnitsPerDiv_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUnitsPerDiv.TextChanged

        ' pubSkipClick lets code set the text without validation and stops the restore below from
        ' re-entering this handler. Blank and "-" pass as partial input and are checked on
        ' LostFocus.
        If pubSkipClick Then Exit Sub

        'Make sure we haven't been here before
        pubSkipClick = True

        'Don't allow non-numeric entries
        If (Not IsNumeric(txtUnitsPerDiv.Text)) And (Trim(txtUnitsPerDiv.Text) <> "") And Trim(txtUnitsPerDiv.Text) <> "-" Then
            Beep()
            txtUnitsPerDiv.Text = CStr(txtUnitsPerDiv.Tag)
        End If

        'Update ForeColor
        ToggleEntry(txtUnitsPerDiv)

        pubSkipClick = False
    End Sub


    Public Sub ToggleEntry(ByVal TheTextBox As TextBox)

        Dim OrigVal As Single
        Dim NewVal As Single

        'Check if blank
        If Trim(TheTextBox.Text) = "" Or Not IsNumeric(TheTextBox.Text) Then
            NewVal = 0
        Else
            NewVal = CSng(TheTextBox.Text)
        End If

        'Check if blank
        If Trim(CStr(TheTextBox.Tag)) = "" Or Not IsNumeric(TheTextBox.Tag) Then
            OrigVal = 0
        Else
            OrigVal = CSng(TheTextBox.Tag)
        End If

    End Sub

    Private Sub txtReadings_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReadings.GotFocus
        txtReadings.SelectAll()
    End Sub

    Private Sub txtReadings_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReadings.LostFocus

        'Value must be within limits
        If Not IsNumeric(txtReadings.Text) Then

            'Report Error
            mainReportError("Invalid number of readings to be taken  (2 < x <= 1000)", "", REPORT_ERROR)
            ' The accepted range is 2 to 1000 inclusive. Anything else reverts to the Tag value
            ' and focus returns here.
            txtReadings.Text = CStr(txtReadings.Tag)
            txtReadings.Focus()

        ElseIf Val(txtReadings.Text) <= 1 Or Val(txtReadings.Text) > 1000 Then

            'Report Error
            mainReportError("Invalid number of readings to be taken  (2 < x <= 1000)", "", REPORT_ERROR)
            txtReadings.Text = CStr(txtReadings.Tag)
            txtReadings.Focus()

        End If

        'Update ForeColor
        ToggleEntry(txtReadings)

    End Sub

    Private Sub txtReadings_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReadings.TextChanged

        ' Same guard and partial-input rule as txtUnitsPerDiv_TextChanged.
        If pubSkipClick Then Exit Sub

        'Make sure we haven't been here before
        pubSkipClick = True

        'Don't allow non-numeric entries
        If (Not IsNumeric(txtReadings.Text)) And (Trim(txtReadings.Text) <> "") And Trim(txtReadings.Text) <> "-" Then
            Beep()
            txtReadings.Text = CStr(txtReadings.Tag)
        End If

        'Update ForeColor
        ToggleEntry(txtReadings)

        pubSkipClick = False

    End Sub

    Private Sub txtVRef_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVRef.GotFocus
        txtVRef.SelectAll()
    End Sub

    Private Sub txtVRef_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVRef.KeyPress
        Const Enter As Short = 13

        Select Case Asc(e.KeyChar)

            Case Enter 'Carriage Return

                'Don't beep
                e.Handled = True

                'Click apply button
                btnApply.PerformClick()


        End Select

    End Sub

    Private Sub txtVRef_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVRef.TextChanged

        ' This runs before the pubSkipClick guard, so programmatic changes also clear the message.
        mdiMain.SetMessage(False, "")
        If pubSkipClick Then Exit Sub

        'Make sure we haven't been here before
        pubSkipClick = True

        'Don't allow non-numeric entries or values out of range
        If (Not IsNumeric(txtVRef.Text)) And (Trim(txtVRef.Text) <> "") And Trim(txtVRef.Text) <> "-" Then
            ' Non-numeric text is replaced by the last captured value. A blank field or a lone "-"
            ' is let through as a partial entry.
            Beep()
            txtVRef.Text = frmNewVRef
            btnApply.Enabled = (Val(frmNewVRef) <> pubUnits.VRef) And (Trim(txtVRef.Text) <> "") And (Trim(txtVRef.Text) <> "-")
        ElseIf Val(txtVRef.Text) < -16383 Or Val(txtVRef.Text) > 16383 Then

            'Report Error
            mainReportError("Value is out of range!", "-16383 < x < 16383", REPORT_ERROR)
            ' The accepted range is -16383 to 16383 inclusive. Out of range, the text falls back
            ' to the last captured value unless that value is 32767, the no-reference value, in
            ' which case the field is blanked.
            If Val(frmNewVRef) <> NOVREF Then
                txtVRef.Text = frmNewVRef
                btnApply.Enabled = (Val(frmNewVRef) <> pubUnits.VRef) And (Trim(txtVRef.Text) <> "") And (Trim(txtVRef.Text) <> "-")
            Else
                txtVRef.Text = ""
                btnApply.Enabled = False
            End If
        Else

            ' Apply is enabled by comparing the captured value frmNewVRef, not the typed text,
            ' with the current VRef, and it also needs a non-blank entry other than "-".
            btnApply.Enabled = (Val(frmNewVRef) <> pubUnits.VRef) And (Trim(txtVRef.Text) <> "") And (Trim(txtVRef.Text) <> "-")
        End If

        pubSkipClick = False

    End Sub

    Public Sub ShowProgress(ByVal iPort As Short)

        Dim n As Integer
        Dim j As Integer
        Dim PitchCCD As Integer
        Dim Roll As Integer
        Dim MaxMagVal As Long
        Dim MinMagVal As Long
        Dim MagVal As Long

        On Error Resume Next

        ' When called from the capture thread, the call is reposted to the UI thread without
        ' waiting. All control access below happens only on the UI thread.
        If Me.InvokeRequired Then

            'Call another thread
            Dim d As New ProgressDelegate(AddressOf ShowProgress)
            Me.BeginInvoke(d, New Object() {iPort})

        Else

            'Called by same thread
            Select Case pubMagCal.CalibrateState

                'Problem occurred, including an aborted cal
                Case Compass.eCalibrateStates.CAL_FAIL

                    ' Comparing with lblStatus.Tag, which is updated at the end of every call,
                    ' reports and logs each state once instead of on every notification.
                    If pubMagCal.CalibrateState <> lblStatus.Tag Then
                        lblStatus.ForeColor = Color.Red

                        lblStatus.Text = "Unknown or unexpected command"

                        If lblStatus.Text <> "Position compass and click Sample Button" And _
                        lblStatus.Text <> "Click Finish Button to calculate values OR position compass and click Sample Button" And _
                        lblStatus.Text <> "Reading data from unit..." Then
                            frmLog.LogIt(Format(Now(), "HH:mm:ss.fff") & " " & lblStatus.Text)
                        End If
                    End If

                    'Cal aborted; do nothing
                    pubExtFinishCalibResults = True
                    pubCalibAbort = True

                Case Compass.eCalibrateStates.CAL_COLLECT

                    'Determine VRef only (stationary readings)

                    'Read in new tilt
                    PitchCCD = pubMagCal.NotifyTanP
                    Roll = pubMagCal.NotifyTanR

                    'Do not start until one second has elapsed, else it tries to start
                    'without using the data
                    If Now < pubVRefDelayTimer.AddSeconds(1) Then

                        'Record only if within max tilt
                        If Math.Abs(PitchCCD) < pubVRefMaxTiltCCD And Math.Abs(Roll) < pubVRefMaxTiltCCD Then
                            If pubVRefCount >= UBound(pubCapNCD) Then
                                ReDim Preserve pubCapNCD(UBound(pubCapNCD) * 2)
                            End If
                            pubCapNCD(pubVRefCount).tanP = PitchCCD
                            pubCapNCD(pubVRefCount).tanR = Roll
                            pubCapNCD(pubVRefCount).magN = pubMagCal.NotifyMagX
                            pubCapNCD(pubVRefCount).magE = pubMagCal.NotifyMagY
                            pubCapNCD(pubVRefCount).magV = pubMagCal.NotifyMagZ

                            pubVRefCount = pubVRefCount + 1
                            lblStatus.Text = "Initializing graph..."
                        End If

                        Exit Select
                    ElseIf pubVRefNeedToStart Then

                        'If graph is just starting, then initialize all of the data
                        'The timer is necessary so that the graph isn't starting
                        'with wildly high/low information from the first update

                        'Find min/max mag values in case VRef not given
                        MinMagVal = 0
                        ' This runs once, on the first reading after the delay, while
                        ' pubVRefNeedToStart is set. It re-centres the graph and then discards
                        ' everything buffered during the delay.
                        MaxMagVal = 0
                        For n = 0 To pubVRefCount - 1

                            'Get value
                            MagVal = pubCapNCD(n).magV

                            'First value? If so, define as min and max
                            If n = 0 Then
                                MinMagVal = MagVal
                                MaxMagVal = MagVal
                            End If

                            'If less than previous recorded min
                            If MagVal < MinMagVal Then MinMagVal = MagVal

                            'If greater than previous max
                            If MagVal > MaxMagVal Then MaxMagVal = MagVal

                        Next n

                        'Start new arrays
                        ZedList.Clear()
                        ZedCurve = myPane.AddCurve("", ZedList, Color.Navy, SymbolType.None)
                        ZedCurve.Line.Width = 2

                        myPane.XAxis.Scale.Max = pubVRefReadings - 1
                        DoGraphLabels()

                        'If the Yaxis scale range is 0 (e.g. it was pressed once before), then
                        'define it from the current scale
                        If pubVRefRange = 0 Then
                            ' This is computed only while pubVRefRange is 0 and keeps half the
                            ' current Y span; a 5500 to 6500 window gives 500.
                            myPane.YAxis.Scale.MajorStep = (pubVRefUnitsPerDiv * 10) / 10 / 2
                            pubVRefRange = CLng(myPane.YAxis.Scale.Max - myPane.YAxis.Scale.Min) \ 2
                        End If
                        ' The window is centred on MagVal, which after the loop holds the last
                        ' buffered vertical reading, or 0 when nothing was buffered. With 100
                        ' units per division and a reading of 6000 the window is 5500 to 6500.
                        myPane.YAxis.Scale.Max = MagVal + (pubVRefUnitsPerDiv * 5)
                        myPane.YAxis.Scale.Min = MagVal - (pubVRefUnitsPerDiv * 5)
                        j = myPane.YAxis.Scale.Min

                        pubVRefCount = 0
                        ' This leaves pubVRefReadings + 1 slots (indices 0 to pubVRefReadings), so
                        ' a full run fits without growing.
                        ReDim pubCapNCD(pubVRefReadings)
                        pubVRefGraphCount = 1
                        pubVRefSatHighCount = 0
                        pubVRefSatLowCount = 0
                        pubVRefNeedToStart = False
                        grphVRef.Visible = True
                        ' This lets queued UI events, such as a Stop click that calls VRefStop,
                        ' run before pubHIStop is checked.
                        Application.DoEvents()

                        'If told to stop, then stop!
                        If pubHIStop = True Then
                            Exit Sub
                        End If

                        Exit Select
                    Else

                        ' Pitch is checked before roll, so only one warning shows at a time. These
                        ' tests use a strict > against the limit while recording uses Abs < limit,
                        ' so a reading exactly at the limit shows no warning yet is still ignored.
                        If PitchCCD < 0 - pubVRefMaxTiltCCD Then
                            lblStatus.Text = "!!! Nose DOWN !!!"
                        ElseIf PitchCCD > pubVRefMaxTiltCCD Then
                            lblStatus.Text = "!!! Nose UP !!!"
                        ElseIf Roll < 0 - pubVRefMaxTiltCCD Then
                            lblStatus.Text = "!!! Roll LEFT !!!"
                        ElseIf Roll > pubVRefMaxTiltCCD Then
                            lblStatus.Text = "!!! Roll RIGHT !!!"
                        ElseIf lblStatus.Text <> "Reading data from unit..." Then
                            lblStatus.Text = "Reading data from unit..."
                        End If

                        'Record reading
                        If Math.Abs(PitchCCD) < pubVRefMaxTiltCCD And Math.Abs(Roll) < pubVRefMaxTiltCCD Then

                            'Increase size if too small
                            If pubVRefCount > UBound(pubCapNCD) Then
                                ReDim Preserve pubCapNCD(pubVRefCount * 2)
                            End If
                            pubCapNCD(pubVRefCount).tanP = PitchCCD
                            pubCapNCD(pubVRefCount).tanR = Roll
                            pubCapNCD(pubVRefCount).magN = pubMagCal.NotifyMagX
                            pubCapNCD(pubVRefCount).magE = pubMagCal.NotifyMagY
                            pubCapNCD(pubVRefCount).magV = pubMagCal.NotifyMagZ

                            pubVRefCount = pubVRefCount + 1
                            ' The label text is the counter that ends the run at the check further
                            ' down, so it must be reset together with pubVRefCount.
                            lblVRefReadings.Text = CStr(CDbl(lblVRefReadings.Text) + 1)

                            ' Capped at 100 because setting ProgressBar.Value above its default
                            ' Maximum of 100 throws.
                            pubVRefFlood = pubVRefFlood + pubVRefFloodInc
                            If pubVRefFlood > 100 Then pubVRefFlood = 100
                            pbrProgressBar.Value = CInt(pubVRefFlood)
                            lblVRefReadings.Refresh()

                            'Stop if told to
                            If pubHIStop = True Then Exit Sub

                            'Rename button once one cycle is complete
                            If pubVRefCount >= pubVRefReadings Then
                                ' From here on btnReadData_Click routes this button to VRefStop.
                                If btnReadData.Text <> "&Stop" Then
                                    btnReadData.Text = "&Stop"
                                End If
                            End If

                            If Math.Abs(PitchCCD) < pubVRefMaxTiltCCD And Math.Abs(Roll) < pubVRefMaxTiltCCD Then

                                'Store this value in VRef
                                MagVal = pubMagCal.NotifyMagZ
                                ' Set so txtVRef_TextChanged skips validation and leaves btnApply
                                ' alone while live readings stream in.
                                pubSkipClick = True
                                txtVRef.Text = Format(MagVal, "0")
                                pubSkipClick = False

                                'If current value exceeds max y-axis value, restart
                                If MagVal > myPane.YAxis.Scale.Max Then
                                    pubVRefSatHighCount = pubVRefSatHighCount + 1
                                    pubVRefCount = 0
                                    ReDim pubCapNCD(pubVRefReadings)
                                    lblVRefReadings.Text = CStr(pubVRefCount)

                                    'Reset percentage to zero
                                    pubVRefFlood = 0
                                    pbrProgressBar.Value = CInt(pubVRefFlood)

                                    Application.DoEvents()
                                    btnReadData.Text = "&Stop"
                                    pubVRefSatHighCount = 0
                                    pubVRefSatLowCount = 0
                                    pubVRefNeedToStart = True
                                    pubVRefDelayTimer = Now()

                                    Exit Select

                                End If

                                'If current value exceeds min y-axis value, restart
                                If MagVal < myPane.YAxis.Scale.Min Then
                                    ' Same restart as above, for a reading below the window.
                                    pubVRefSatLowCount = pubVRefSatLowCount + 1
                                    pubVRefCount = 0
                                    ReDim pubCapNCD(pubVRefReadings)
                                    lblVRefReadings.Text = CStr(pubVRefCount)

                                    'Reset percentage to zero
                                    pubVRefFlood = 0
                                    pbrProgressBar.Value = CInt(pubVRefFlood)

                                    Application.DoEvents()
                                    btnReadData.Text = "&Stop"
                                    pubVRefSatHighCount = 0
                                    pubVRefSatLowCount = 0
                                    pubVRefNeedToStart = True
                                    pubVRefDelayTimer = Now()

                                    Exit Select

                                End If

                                ' With live updates off nothing is plotted here; VRefStop plots
                                ' the whole buffer at the end.
                                If pubVRefUpdate Then

                                    'Get reference to PointPairList
                                    ZedList = ZedCurve.Points
                                    'If it's valid...
                                    If Not IsNothing(ZedList) Then
                                        ZedList.Add(pubVRefGraphCount - 1, MagVal)
                                        'Force a redraw
                                        grphVRef.Refresh()
                                    End If
                                End If 'pubVRefUpdate
                                ' The graph position wraps from pubVRefReadings back to 1. With 60
                                ' readings, points go at x = 0 to 59 and then start again at 0,
                                ' while earlier points stay in the list.
                                If pubVRefGraphCount < pubVRefReadings Then
                                    pubVRefGraphCount = pubVRefGraphCount + 1
                                Else
                                    pubVRefGraphCount = 1
                                End If

                            End If

                            ' The run ends when the counted readings reach pubVRefReadings; a
                            ' restart resets that count to 0.
                            If Val(lblVRefReadings.Text) >= pubVRefReadings Then

                                pubExtFinishCalibResults = True
                                VRefStop(False)
                            End If

                        Else
                            lblIgnoreReadings.Text = CStr(CDbl(lblIgnoreReadings.Text) + 1)
                        End If
                    End If

                    'Ignore states
                Case Compass.eCalibrateStates.CAL_DESTROYING_OBJECT, Compass.eCalibrateStates.CAL_CALCULATE,
                     Compass.eCalibrateStates.CAL_CALCULATE, Compass.eCalibrateStates.CAL_READY,
                     Compass.eCalibrateStates.CAL_DESTROYING_OBJECT, Compass.eCalibrateStates.CAL_NO_IO_OBJECT

                Case Else

                    'Check if we are hitting a state
                    If pubMagCal.CalibrateState <> lblStatus.Tag Then
                        lblStatus.ForeColor = Color.Red

                        lblStatus.Text = "Unknown state:  " & CStr(pubMagCal.CalibrateState)

                        If lblStatus.Text <> "Position compass and click Sample Button" And _
                        lblStatus.Text <> "Click Finish Button to calculate values OR position compass and click Sample Button" And _
                        lblStatus.Text <> "Reading data from unit..." Then
                            frmLog.LogIt(Format(Now(), "HH:mm:ss.fff") & " " & lblStatus.Text)
                        End If
                    End If
            End Select

        End If

        'Update count
        lblStatus.Tag = pubMagCal.CalibrateState

    End Sub


    ''' <summary>
    ''' Only reposts itself to the UI thread; on the UI thread it does nothing more.
    ''' </summary>
    Public Sub ShowResults(ByVal iPort As Short)

        On Error Resume Next

        If Me.InvokeRequired Then

            'Call another thread
            Dim d As New ResultsDelegate(AddressOf ShowResults)
            Me.BeginInvoke(d, New Object() {iPort})
            Exit Sub

        End If

    End Sub

    ''' <summary>
    ''' The button text is the state: "&amp;Read Data" starts a run through VRefSetScreen, and any
    ''' other text stops it.
    ''' </summary>
    Private Sub btnReadData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadData.Click

        If btnReadData.Text = "&Read Data" Then

            'setup default values, disable all control, except for stop button
            VRefSetScreen()

        ElseIf btnReadData.Text = "&Stop" Then

            VRefStop(False)

        Else

            'send stop command

            VRefStop(False)
        End If
    End Sub

    ''' <summary>
    ''' Starts a capture run: clears the counters, starts the VRef collection in the unit and leaves
    ''' only the stop button enabled. VRefStop undoes it.
    ''' </summary>
    Public Sub VRefSetScreen()

        Dim eState As Compass.eCalibrateStates

        If Not calCCDRateOn() Then Exit Sub

        'Take the entries on the form
        pubVRefReadings = Val(txtReadings.Text)
        pubVRefUnitsPerDiv = Val(txtUnitsPerDiv.Text)
        pubVRefUpdate = chkUpdate.Checked
        pubVRefMaxTilt = Val(txtVRefMaxTilt.Text)
        pubVRefMaxTiltCCD = utilAngle2CCD(pubVRefMaxTilt)

        'Start with no readings
        pubHIStop = False
        pubVRefCount = 0
        ReDim pubCapNCD(pubVRefReadings)
        pubVRefRange = 0
        pubVRefFlood = 0
        pubVRefFloodInc = 100 / pubVRefReadings
        pubVRefNeedToStart = True
        pubVRefDelayTimer = Now()
        pubExtStartedToReceiveData = False
        pubExtReceiveTimer = Now()

        eState = pubCompass.StartCalibrate(Compass.eCalibrateModes.CAL_MODE_VREF)
        frmLog.comGetLog(True)
        pubMagCal = pubCompass.CalibObj
        If eState <> Compass.eCalibrateStates.CAL_READY Then
            pubCompass.CalibrateCmd(Compass.eCalibrateCmd.CAL_ABORT_CMD)
            mainReportError("Unable to read the vertical reference:  " & comGeteCalibrateStateString(eState), "", REPORT_ERROR)
            Exit Sub
        End If

        'Disable all controls, except for the stop button
        btnReadData.Text = "Sto&p"
        btnCancel.Enabled = False
        btnApply.Enabled = False
        btnClear.Enabled = False
        txtReadings.Enabled = False
        txtUnitsPerDiv.Enabled = False
        txtVRefMaxTilt.Enabled = False
        chkUpdate.Enabled = False
        lblStatus.ForeColor = Color.Navy
        lblStatus.Text = "Reading data from unit..."
        lblVRefReadings.Text = "0"
        lblIgnoreReadings.Text = "0"
        pbrProgressBar.Value = 0

        AddHandler pubMagCal.raiseMagCalProgress, AddressOf LocalProgressHandler
        AddHandler pubMagCal.raiseMagCalResults, AddressOf LocalResultsHandler
        AddHandler pubMagCal.raiseMagCalProgress, AddressOf frmLog.CalibProgress

    End Sub

    ''' <summary>
    ''' Called when a run completes, on Stop, and on cancel from the Cancel button or when the form
    ''' closes.
    ''' </summary>
    Public Sub VRefStop(ByVal Cancel As Boolean)

        Dim VCount As Long
        Dim i As Integer
        Dim Msg As String
        Dim xValue As Long
        Dim eState As Compass.eCalibrateStates

        ' This aborts the capture, retrying after each disconnect that utilRetryAfterDisconnect
        ' recovers from. If it does not recover, End stops the process at once without FormClosing
        ' or FormClosed running, so the settings saved there are not written.
        Do
            eState = pubCompass.CalibrateCmd(Compass.eCalibrateCmd.CAL_ABORT_CMD)
            frmLog.comGetLog(True)
            If eState = Compass.eCalibrateStates.CAL_THREAD_EXIT_ERROR Then
                If utilRetryAfterDisconnect() Then
                    Continue Do
                Else
                    End 'Quit program
                End If
            End If
            Exit Do
        Loop

        ' Any other state reports an error and returns before handlers are removed and controls
        ' re-enabled, leaving the screen in its capture state.
        If eState <> Compass.eCalibrateStates.CAL_DESTROYING_OBJECT And eState <> Compass.eCalibrateStates.CAL_READY Then
            Msg = "Unexpected return from Cal Abort command:  " & CStr(eState)
            mainReportError("", Msg, REPORT_ERROR)
            Exit Sub

        End If

        'If not run in thread, remove handler.  If run in thread, doesn't matter.
        calRemoveVRefHandlers()

        pubExtStartedToReceiveData = False

        pubExtFinishCalibResults = True

        ' ShowProgress returns early once this is set.
        pubHIStop = True

        lblStatus.Text = ""

        pbrProgressBar.Value = 100

        utilPause(250, SpanType.Milliseconds)

        'Calculate and assign if not updating in real time
        If Not pubVRefUpdate Then

            'Get reference to PointPairList
            ZedList = ZedCurve.Points
            ' Deferred plotting when live updates are off; x is the buffer index, 0 to
            ' pubVRefCount - 1.
            For i = 0 To pubVRefCount - 1

                'If it's valid...
                If Not IsNothing(ZedList) Then
                    xValue = pubCapNCD(i).magV
                    ZedList.Add(i, xValue)
                    'Force a redraw
                    grphVRef.Refresh()
                End If
            Next i

        End If

        'VRef
        xValue = calCalcFullZMeas(VCount)

        'Update in case this screen was open prior to power-up
        lblVRefReadings.Text = CStr(VCount)

        'Update Controls
        txtVRef.Text = Format(xValue, "0")
        ' Setting txtVRef.Text above runs txtVRef_TextChanged against the previous frmNewVRef, so
        ' Apply is forced on here. frmNewVRef takes the new value only at the end of this method.
        btnApply.Enabled = True
        Application.DoEvents()

        'Only clear if not VRef
        btnClear.Enabled = (pubUnits.VRef <> NOVREF)

        'Update buttons
        btnReadData.Text = "&Read Data"
        btnReadData.Enabled = True
        btnCancel.Enabled = True

        'Enabled controls
        txtReadings.Enabled = True
        txtUnitsPerDiv.Enabled = True
        txtVRefMaxTilt.Enabled = True
        chkUpdate.Enabled = True

        pbrProgressBar.Value = 0

        'Change cursor back to default
        Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        'Show new value
        frmNewVRef = txtVRef.Text

    End Sub

#End Region


#End Region


    ''' <summary>
    ''' The X label step follows the reading count. 60 readings give a step of 10, so labels run 0
    ''' to 50 on a 0 to 59 axis.
    ''' </summary>
    Public Sub DoGraphLabels()

        'Based on number of readings
        If pubVRefReadings <= 20 Then
            myPane.XAxis.Scale.MajorStep = 1
        ElseIf pubVRefReadings <= 50 Then
            myPane.XAxis.Scale.MajorStep = 5
        ElseIf pubVRefReadings <= 100 Then
            myPane.XAxis.Scale.MajorStep = 10
        ElseIf pubVRefReadings <= 300 Then
            myPane.XAxis.Scale.MajorStep = 30
        ElseIf pubVRefReadings <= 500 Then
            myPane.XAxis.Scale.MajorStep = 50
        ElseIf pubVRefReadings <= 700 Then
            myPane.XAxis.Scale.MajorStep = 70
        ElseIf pubVRefReadings <= 900 Then
            myPane.XAxis.Scale.MajorStep = 90
        Else
            myPane.XAxis.Scale.MajorStep = 100
        End If
    End Sub


    Private Sub timResize_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timResize.Tick
        ' One-shot: the timer disables itself, then reveals panHidden and sets the caption.
        timResize.Enabled = False
        panHidden.Visible = True
        Me.Text = CStr(FORM_CAPTION)
    End Sub

    Private Sub grphVRef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grphVRef.Click
        'No message or warning to display
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub txtVRefMaxTilt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVRefMaxTilt.Click
        'No message or warning to display
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub txtVRefMaxTilt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVRefMaxTilt.GotFocus
        txtVRefMaxTilt.SelectAll()
    End Sub

    Private Sub txtVRefMaxTilt_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVRefMaxTilt.KeyPress

        'Special case
        Const ESC As Short = 27
        Const Enter As Short = 13

        Select Case Asc(e.KeyChar)

            Case Enter 'Carriage Return

                'Don't beep
                e.Handled = True

                'Click apply button
                btnApply.PerformClick()

                ' Moving focus on runs txtVRefMaxTilt_LostFocus, which validates the entry.
                SendKeys.Send("{TAB}")

            Case ESC

                'Don't beep
                e.Handled = True

                'Return to orig value
                txtVRefMaxTilt.Text = CStr(txtVRefMaxTilt.Tag)

                'Return to original ForeColor without firing event
                If txtVRefMaxTilt.ForeColor <> Color.Black Then txtVRefMaxTilt.ForeColor = Color.Black

        End Select
    End Sub

    Private Sub txtVRefMaxTilt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVRefMaxTilt.LostFocus

        'Value must be within limits
        If Not IsNumeric(txtVRefMaxTilt.Text) Then

            'Report Error
            mainReportError("Invalid max tilt angle  (2 <= x <= 10)", "", REPORT_ERROR)
            ' The accepted range is 2 to 10 inclusive. Anything else reverts to the Tag value and
            ' focus returns here.
            txtVRefMaxTilt.Text = CStr(txtVRefMaxTilt.Tag)
            txtVRefMaxTilt.Focus()

        ElseIf Val(txtVRefMaxTilt.Text) < 2 Or Val(txtVRefMaxTilt.Text) > 10 Then

            'Report Error
            mainReportError("Invalid max tilt angle  (2 <= x <= 10)", "", REPORT_ERROR)
            txtVRefMaxTilt.Text = CStr(txtVRefMaxTilt.Tag)
            txtVRefMaxTilt.Focus()

        End If

        'Update ForeColor
        ToggleEntry(txtVRefMaxTilt)
    End Sub

    Private Sub txtVRefMaxTilt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVRefMaxTilt.TextChanged

        ' Same guard and partial-input rule as txtUnitsPerDiv_TextChanged.
        If pubSkipClick Then Exit Sub

        'Make sure we haven't been here before
        pubSkipClick = True

        'Don't allow non-numeric entries
        If (Not IsNumeric(txtVRefMaxTilt.Text)) And (Trim(txtVRefMaxTilt.Text) <> "") And Trim(txtVRefMaxTilt.Text) <> "-" Then
            Beep()
            txtVRefMaxTilt.Text = CStr(txtVRefMaxTilt.Tag)
        End If

        'Update ForeColor
        ToggleEntry(txtVRefMaxTilt)

        pubSkipClick = False

    End Sub

    Private Sub lblLabelVRefMaxTilt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelVRefMaxTilt.Click
        'No message or warning to display
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub frmVRef_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        NetResize.Refresh()

    End Sub

End Class
