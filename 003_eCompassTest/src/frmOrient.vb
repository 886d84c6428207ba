''' <summary>
''' Lets the user pick which side of the compass faces forward and writes that mounting orientation
''' to the device. Load saves two device parameters, reads the current orientation to pre-select an
''' option, then writes new parameter values and starts timQuery, whose ticks re-measure the side
''' facing down and pass it to ShowCompass to update the picture, label and enabled options. Option
''' clicks compare the choice with pubOrientation to set frmDirty and the OK button, and ApplyValue
''' writes the choice to the compass. FormClosing offers to apply a pending choice; FormClosed then
''' stops polling, writes the saved parameters back and removes the form's Windows menu entry and
''' its FORM_ORIENT bit.
''' </summary>
Public Class frmOrient

    '==========================    *
    Public Const ORIGINAL_HEIGHT As Integer = 598
    ''' <summary>
    ''' Size that RestoreForm puts back; it also uses these values to centre the form.
    ''' </summary>
    Public Const ORIGINAL_WIDTH As Integer = 560
    '==========================    *
    Public Const POSITION_NORMAL As String = "HORIZONTAL (on base)"
    ''' <summary>
    ''' Texts ShowCompass puts in lblPosition: bottom down gives POSITION_NORMAL, top down this one,
    ''' left or right down POSITION_SIDE, front or back down POSITION_VERT.
    ''' </summary>
    Public Const POSITION_UPSIDEDOWN As String = "HORIZONTAL (on top)"
    Public Const POSITION_SIDE As String = "SIDE (on right or left)"
    Public Const POSITION_VERT As String = "VERTICAL (on top or bottom)"
    '==========================    *
    Enum eAxis
        X
        Y
        Z
    End Enum
    '==========================    *
    Public FORM_CAPTION = "Compass Orientation"
    '==========================    *
    '-- form variables
    Dim frmDirty As Integer
    ''' <summary>
    ''' Rate and flags read in Load before this form changes them, and written back in FormClosed.
    ''' frmDirty above holds a Boolean in an Integer: True is stored as -1, so any nonzero value
    ''' means the selected option differs from the device.
    ''' </summary>
    Dim frmOldBNRRate As Long
    Dim frmOldBNRFlags As Long
    ''' <summary>
    ''' Consecutive failed polls in timQuery_Tick; any successful measurement sets it back to 0.
    ''' </summary>
    Dim frmCommErrorCount As Integer = 0

    '==========================    *

    Public Sub New()
        InitializeComponent()
        ' Tick is hooked up here because timQuery_Tick has no Handles clause.
        AddHandler timQuery.Tick, AddressOf timQuery_Tick
    End Sub

    Public Sub RestoreForm()
        ' used when maximized by the user and 
        ' then returned to the normal state
        ' also in formload so it begins at the correct place

        Me.Width = ORIGINAL_WIDTH
        Me.Height = ORIGINAL_HEIGHT


        ' Centres the form in the MDI client area; the vertical space excludes the menu, tool and
        ' status strips. For example, a client width of 1000 gives a Left of (1000 - 560) \ 2 =
        ' 220, using integer division.
        Me.Left = (mdiMain.ClientSize.Width - ORIGINAL_WIDTH) \ 2
        Me.Top = (mdiMain.ClientSize.Height - mdiMain.MenuStrip.Height - _
                    mdiMain.ToolStrip.Height - mdiMain.panStatus.Height - _
                    ORIGINAL_HEIGHT) \ 2


    End Sub

    Private Sub frmOrient_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        'make sure menu item is checked
        If Not IsNothing(pubMnuItem_Orient) Then
            pubMnuItem_Orient.Checked = True
        End If
    End Sub

    Private Sub frmOrient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        pubMnuItem_Orient.Checked = True
        ' Clicks on the form and on its panels, labels and pictures all clear the main window's
        ' message and take focus back to the form.
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub


    Private Sub frmOrient_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        'make sure menu item is not checked, form is not active
        pubMnuItem_Orient.Checked = False
    End Sub

    Private Sub frmOrient_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Polling stops first so no tick talks to the compass while the saved parameters are
        ' written back.
        timQuery.Enabled = False

        'restore original settings
        pubRes = comWriteParam(Compass.eTNT_ID.ID_fSendTiltRef, "Error setting SendTiltRef", 1)
        ' Rate and flags go back to the values Load read, while SendTiltRef is written as 1, the
        ' same value Load set.
        pubRes = comWriteParam(Compass.eTNT_ID.ID_cBNRrate, "Error setting BNR Rate", frmOldBNRRate)
        pubRes = comWriteParam(Compass.eTNT_ID.ID_cBNRflags, "Error setting BNRFlags", frmOldBNRFlags)

        RemoveHandler pubMnuItem_Orient.Click, AddressOf MenuClick
        mdiMain.mnuWindows.DropDownItems.Remove(pubMnuItem_Orient)
        ' The separator shows only while more than 7 items remain in the Windows menu.
        mdiMain.mnuWindowsSep2.Visible = mdiMain.mnuWindows.DropDownItems.Count > 7 'limit to displayed Item ID
        ' Clears this form's bit, undoing the Or done in Load.
        pubForms = pubForms And Not FORM_ORIENT

    End Sub


    Private Sub frmOrient_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Only a pending choice prompts, and only for these close reasons; any other reason closes
        ' without asking.
        If frmDirty Then
            Select Case e.CloseReason
                Case CloseReason.MdiFormClosing, CloseReason.UserClosing, CloseReason.FormOwnerClosing, CloseReason.ApplicationExitCall

                    pubDialogRes = MessageBox.Show("Do you wish to set the compass orientation to the currently selected value?", _
                                                    Application.ProductName, MessageBoxButtons.YesNoCancel, _
                                                    MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                    Select Case pubDialogRes
                        Case Windows.Forms.DialogResult.Yes
                            ' Yes applies the choice, and the form stays open if the compass
                            ' rejects it.
                            If Not ApplyValue() Then e.Cancel = True
                        ' No closes without writing anything; Cancel keeps the form open.
                        Case Windows.Forms.DialogResult.No
                        Case Windows.Forms.DialogResult.Cancel
                            e.Cancel = True
                    End Select
            End Select
        End If

    End Sub

    Private Sub frmOrient_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        'make sure menu item is checked
        If Not IsNothing(pubMnuItem_Orient) Then
            pubMnuItem_Orient.Checked = True
        End If
    End Sub

    Private Sub frmOrient_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' cancel enter key beep
        Select Case AscW(e.KeyChar)
            Case System.Windows.Forms.Keys.Return
                e.KeyChar = ChrW(0)
            ' Escape is swallowed and closes through TheCancelButton, so FormClosing can still ask
            ' about a pending choice.
            Case System.Windows.Forms.Keys.Escape
                e.KeyChar = ChrW(0)
                TheCancelButton()
            Case Else
        End Select
    End Sub

    Private Sub frmOrient_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        Me.Icon = frmSplash.Icon

        pubForms = pubForms Or FORM_ORIENT

        HelpProvider.HelpNamespace = frmHidden.HelpProvider.HelpNamespace

        'read original settings
        pubRes = comReadRate(8, "Error reading BNR Rate", frmOldBNRRate)
        ' Both originals are read before the writes further down overwrite them.
        pubRes = comReadParam(Compass.eTNT_ID.ID_cBNRflags, "Error reading BNRFlags", frmOldBNRFlags)

        'get the compass orientation and show it - cno bother with dots
        pubOrientation = New Compass.MountingOrientation(pubCompass)
        frmLog.comGetLog(True)
        pubSkipClick = True ' skip option click setting to FrmDirty
        ' The option matching the device's current forward side is pre-selected, then ShowCompass
        ' lays out the picture and enabled options for the side measured down.
        Select Case pubOrientation.GetSideForward
            Case Compass.MountingOrientation.eCompassSides.FRONT
                optNonConnectorEnd.Checked = True
            Case Compass.MountingOrientation.eCompassSides.BACK
                optConnectorEnd.Checked = True
            Case Compass.MountingOrientation.eCompassSides.LEFT
                optLeftSide.Checked = True
            Case Compass.MountingOrientation.eCompassSides.RIGHT
                optRightSide.Checked = True
            Case Compass.MountingOrientation.eCompassSides.TOP
                optTop.Checked = True
            Case Compass.MountingOrientation.eCompassSides.BOTTOM
                optBottom.Checked = True
        End Select
        'Initilaize labels and display the pccs
        ShowCompass(pubOrientation.MeasSideDown)
        pubSkipClick = False ' resume option click setting to FrmDirty

        'set rate flags
        pubRes = comWriteParam(Compass.eTNT_ID.ID_fSendTiltRef, "Error setting SendTiltRef", 1)

        ' These values are set only after the originals were saved; FormClosed writes those back.
        pubRes = comWriteParam(Compass.eTNT_ID.ID_cBNRrate, "Error setting BNR Rate", 0)
        pubRes = comWriteParam(Compass.eTNT_ID.ID_cBNRflags, "Error setting BNRFlags", 4)

        'setup the query timer
        SetQueryTimer()

        ' grid colors
        ResetColors()


        ' Cleared last, so setup leaves nothing pending and OK disabled.
        frmDirty = False
        btnOK.Enabled = frmDirty

        Me.Focus()
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Public Sub ShowCompass(ByVal MeasSideDown As Compass.MountingOrientation.eCompassSides)

        ' The measured down side decides the picture and label, and the two options on that same
        ' axis are disabled. For example, LEFT down shows picSide and disables Left and Right,
        ' leaving the two ends plus Top and Bottom selectable.
        Select Case MeasSideDown
            Case Compass.MountingOrientation.eCompassSides.TOP, Compass.MountingOrientation.eCompassSides.BOTTOM
                If MeasSideDown = Compass.MountingOrientation.eCompassSides.BOTTOM Then lblPosition.Text = POSITION_NORMAL _
                                                Else lblPosition.Text = POSITION_UPSIDEDOWN
                If MeasSideDown = Compass.MountingOrientation.eCompassSides.BOTTOM Then
                    picNormal.Visible = True : picUpsideDown.Visible = False
                Else
                    picNormal.Visible = False : picUpsideDown.Visible = True
                End If
                picSide.Visible = False : picVert.Visible = False
                optConnectorEnd.Enabled = True : optNonConnectorEnd.Enabled = True
                optLeftSide.Enabled = True : optRightSide.Enabled = True
                optTop.Enabled = False : optBottom.Enabled = False
                ' The warning shows when the checked option is one of the two just disabled, which
                ' the device's own selection can be after the compass is turned.
                lblWarning.Visible = optTop.Checked Or optBottom.Checked
            Case Compass.MountingOrientation.eCompassSides.LEFT, Compass.MountingOrientation.eCompassSides.RIGHT
                lblPosition.Text = POSITION_SIDE
                picNormal.Visible = False : picUpsideDown.Visible = False
                picSide.Visible = True : picVert.Visible = False
                optConnectorEnd.Enabled = True : optNonConnectorEnd.Enabled = True
                optLeftSide.Enabled = False : optRightSide.Enabled = False
                optTop.Enabled = True : optBottom.Enabled = True
                lblWarning.Visible = optLeftSide.Checked Or optRightSide.Checked
            Case Compass.MountingOrientation.eCompassSides.FRONT, Compass.MountingOrientation.eCompassSides.BACK
                lblPosition.Text = POSITION_VERT
                picNormal.Visible = False : picUpsideDown.Visible = False
                picSide.Visible = False : picVert.Visible = True
                optConnectorEnd.Enabled = False : optNonConnectorEnd.Enabled = False
                optLeftSide.Enabled = True : optRightSide.Enabled = True
                optTop.Enabled = True : optBottom.Enabled = True
                lblWarning.Visible = optConnectorEnd.Checked Or optNonConnectorEnd.Checked
        End Select

    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()
        ' The form closes only when ApplyValue returns True; a rejected or unchanged choice keeps
        ' it open.
        If ApplyValue() Then Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()
        TheCancelButton()

    End Sub

    Sub TheCancelButton()

        Me.Close()

    End Sub

    Function ApplyValue() As Boolean

        Dim NewSideForward As Long

        ApplyValue = False   'newly set value is not applied
        ' The checked option is mapped to a side; if none is checked, NewSideForward keeps its
        ' default of 0.
        If optNonConnectorEnd.Checked Then
            NewSideForward = Compass.MountingOrientation.eCompassSides.FRONT
        ElseIf optConnectorEnd.Checked Then
            NewSideForward = Compass.MountingOrientation.eCompassSides.BACK
        ElseIf optLeftSide.Checked Then
            NewSideForward = Compass.MountingOrientation.eCompassSides.LEFT
        ElseIf optRightSide.Checked Then
            NewSideForward = Compass.MountingOrientation.eCompassSides.RIGHT
        ElseIf optTop.Checked Then
            NewSideForward = Compass.MountingOrientation.eCompassSides.TOP
        ElseIf optBottom.Checked Then
            NewSideForward = Compass.MountingOrientation.eCompassSides.BOTTOM
        End If

        'Problem 19 - DEC 2009

        pubOrientation = Nothing
        ' The orientation is read again from the compass so the comparison below uses the device's
        ' current value, not the one read at load.
        pubOrientation = New Compass.MountingOrientation(pubCompass)

        frmLog.comGetLog(True)

        ' An unchanged choice writes nothing and clears frmDirty, but the function still returns
        ' False.
        If NewSideForward = pubOrientation.GetSideForward Then
            frmDirty = False
        Else
            ' The device decides whether the choice fits its present position; the log is read
            ' after each exchange with the compass.
            pubBoolRes = pubOrientation.SetMountingOrientation(pubCompass, NewSideForward)
            frmLog.comGetLog(True)
            If Not pubBoolRes Then
                MessageBox.Show("The selected orientation is invalid with the current position of the compass." + vbCrLf + vbCrLf + _
                                "Position the compass correctly and try again.", _
                                Application.ProductName, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' On rejection frmDirty and the OK button stay as they were, so closing will
                ' prompt again.
                Exit Function
            Else
                frmDirty = False

                btnOK.Enabled = frmDirty
                ResetColors()
                ApplyValue = True
            End If
        End If

    End Function

    Private Sub timResize_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timResize.Tick

        ' Runs once per enabling: it turns itself off, shows panHidden and restores the caption.
        timResize.Enabled = False
        panHidden.Visible = True
        Me.Text = FORM_CAPTION

    End Sub


    Private Sub panHidden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles panHidden.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblMessage.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub panFrame_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles panFrame.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub


    Private Sub optBottom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBottom.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()
        ResetColors()

        ' Each option click first blackens all six options, then colours this one blue and marks
        ' the form dirty if it differs from pubOrientation's forward side; picking the current
        ' side again clears frmDirty. The other five option handlers follow the same rule for
        ' their own side.
        If pubOrientation.GetSideForward <> Compass.MountingOrientation.eCompassSides.BOTTOM Then
            optBottom.ForeColor = Color.Blue : frmDirty = True : btnOK.Enabled = frmDirty
        Else
            optBottom.ForeColor = Color.Black : frmDirty = False : btnOK.Enabled = frmDirty
        End If

    End Sub

    Private Sub optConnectorEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optConnectorEnd.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()
        ResetColors()
        ' Same rule as optBottom, compared against BACK.
        If pubOrientation.GetSideForward <> Compass.MountingOrientation.eCompassSides.BACK Then
            optConnectorEnd.ForeColor = Color.Blue : frmDirty = True : btnOK.Enabled = frmDirty
        Else
            optConnectorEnd.ForeColor = Color.Black : frmDirty = False : btnOK.Enabled = frmDirty
        End If

    End Sub


    Private Sub optLeftSide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLeftSide.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()
        ResetColors()
        If pubOrientation.GetSideForward <> Compass.MountingOrientation.eCompassSides.LEFT Then
            optLeftSide.ForeColor = Color.Blue : frmDirty = True : btnOK.Enabled = frmDirty
        Else
            optLeftSide.ForeColor = Color.Black : frmDirty = False : btnOK.Enabled = frmDirty
        End If

    End Sub

    Private Sub optNonConnectorEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optNonConnectorEnd.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()
        ResetColors()
        If pubOrientation.GetSideForward <> Compass.MountingOrientation.eCompassSides.FRONT Then
            optNonConnectorEnd.ForeColor = Color.Blue : frmDirty = True : btnOK.Enabled = frmDirty
        Else
            optNonConnectorEnd.ForeColor = Color.Black : frmDirty = False : btnOK.Enabled = frmDirty
        End If

    End Sub

    Private Sub optRightSide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optRightSide.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()
        ResetColors()
        If pubOrientation.GetSideForward <> Compass.MountingOrientation.eCompassSides.RIGHT Then
            optRightSide.ForeColor = Color.Blue : frmDirty = True : btnOK.Enabled = frmDirty
        Else
            optRightSide.ForeColor = Color.Black : frmDirty = False : btnOK.Enabled = frmDirty
        End If

    End Sub

    Private Sub optTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTop.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()
        ResetColors()
        If pubOrientation.GetSideForward <> Compass.MountingOrientation.eCompassSides.TOP Then
            optTop.ForeColor = Color.Blue : frmDirty = True : btnOK.Enabled = frmDirty
        Else
            optTop.ForeColor = Color.Black : frmDirty = False : btnOK.Enabled = frmDirty
        End If

    End Sub

    Private Sub picArrow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picArrow.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub picCompass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picCompass.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub
    '==========================    *

    Public Sub ResetColors()

        optConnectorEnd.ForeColor = Color.Black
        optNonConnectorEnd.ForeColor = Color.Black
        optLeftSide.ForeColor = Color.Black
        optRightSide.ForeColor = Color.Black
        optTop.ForeColor = Color.Black
        optBottom.ForeColor = Color.Black

    End Sub


    Public Sub SetQueryTimer()
        ' set querytimer according to the UDR and USCR

        Dim freq As Single

        ' Any mode other than 1 takes the strobe branch; mode 1 polls once a second.
        If 1 <> pubUnits.OperatingMode Then
            ' SMART Strobe mode
            ' numSamples / 13.75 * 1000
            freq = (pubUnits.StrobeModeCount + pubUnits.StrobeIgnoreCount) / 13.75 * 1000
            freq = CInt(freq)

            ' An interval of 0 or of 65535 and more is not applied, so the timer keeps its
            ' previous interval.
            If freq > 0 Then If (freq < 65535) Then timQuery.Interval = freq
        Else
            ' continuous
            ' max update at 1Hz
            timQuery.Interval = 1000
        End If

        timQuery.Enabled = True

    End Sub

    ''' <summary>
    ''' Measures which side of the compass is down and shows it. After pubMaxConsecCommErrors failed
    ''' measurements in a row the polling stops and the error is reported.
    ''' </summary>
    Private Sub timQuery_Tick(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Measured As Compass.MountingOrientation

        ' The timer is held off during the measurement so ticks cannot overlap, and is re-enabled
        ' only at the end.
        timQuery.Enabled = False
        Measured = New Compass.MountingOrientation(pubCompass)
        If Measured.ReturnStatus = Compass.eReqStatus.TUNE_SUCCESS Then
            frmCommErrorCount = 0
            ShowCompass(Measured.MeasSideDown)
        Else
            frmCommErrorCount = frmCommErrorCount + 1
            ' Once failures reach pubMaxConsecCommErrors the error is reported and the timer stays
            ' off; polling then resumes only if SetQueryTimer runs again.
            If frmCommErrorCount >= pubMaxConsecCommErrors Then
                mainReportError("Unable to read the position of the compass.", "Error:  " & Measured.ReturnStatus.ToString, REPORT_ERROR)
                Exit Sub
            End If
        End If
        timQuery.Enabled = True

    End Sub

    '==========================    *

    Private Sub frmOrient_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        NetResize.Refresh()
    End Sub

End Class
