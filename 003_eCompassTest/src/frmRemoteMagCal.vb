' Shows magnetic calibration results computed from a recorded data file, and writes the
' recommended or the original settings to the unit. btnRead_Click passes the file to the Compass
' library's calibration object and attaches LocalResultsHandler to its results event. ShowResults
' runs on the UI thread, copies the results into the shared pubExtCompensationData and
' pubExtCurveFitData, fills the old and new labels and bolds the side it recommends.
' btnUseNew_Click and btnUseOld_Click then send offsets, gains and soft-iron flags one parameter
' at a time through comWriteParam, log each change and stop at the first failed write. The
' frmCurrent fields hold what the unit is taken to contain, so only changed parameters are sent,
' and frmNeedToApply makes closing and restarting ask first while a recommendation is unsaved.
Imports System.IO
Imports Compass

Public Class frmRemoteMagCal

    ''' <summary>
    ''' Caption that timResize_Tick puts on the form once loading is done. It is declared without a
    ''' type, so it holds an Object.
    ''' </summary>
    Public FORM_CAPTION = pubWireless_MenuText

    ''' <summary>
    ''' Size that RestoreForm gives the form and uses to center it. It is paired with ORIGINAL_WIDTH
    ''' below.
    ''' </summary>
    Public Const ORIGINAL_HEIGHT = 598

    Public Const ORIGINAL_WIDTH = 780

    ''' <summary>
    ''' True once ShowResults has shown results from live data that are not yet written. A
    ''' successful Use New or Use Old pass clears it, and so does a Yes in the closing or restart
    ''' prompt. FormClosing and btnRestart_Click ask before discarding while it is set.
    ''' </summary>
    Public frmNeedToApply As Boolean
    ''' <summary>
    ''' Settings as they were before calibration, which btnUseOld_Click writes back. This class only
    ''' reads these fields and never assigns them. Each is compared as a string with its frmCurrent
    ''' counterpart, and only the two soft-iron flags are trimmed before the comparison.
    ''' </summary>
    Public frmOldOffsetX As String
    Public frmOldOffsetY As String
    Public frmOldOffsetZ As String
    ''' <summary>
    ''' Old Z value that btnUseOld_Click compares with frmCurrentOffsetZ before it writes the Zr
    ''' offset parameter.
    ''' </summary>
    Public frmOldOffsetZr As String
    Public frmOldUsrMagXGain As String
    Public frmOldUsrMagXyGain As String
    Public frmOldUsrMagXzGain As String
    Public frmOldUsrMagYGain As String
    Public frmOldUsrMagYxGain As String
    Public frmOldUsrMagYzGain As String
    Public frmOldUsrMagZGain As String
    Public frmOldUsrMagZxGain As String
    Public frmOldUsrMagZyGain As String
    Public frmOldDoSoftIron As String
    Public frmOld3DSoftIron As String

    ''' <summary>
    ''' Values the unit is taken to hold now. Each one is updated only after its comWriteParam call
    ''' succeeds. After a failed write, another click therefore resends only the parameters that did
    ''' not get through. Gains are kept as integer text, and frmCurrentDoSoftIron as "1" or "0".
    ''' </summary>
    Public frmCurrentOffsetX As String
    Public frmCurrentOffsetY As String
    Public frmCurrentOffsetZ As String
    Public frmCurrentUsrMagXGain As String
    Public frmCurrentUsrMagXyGain As String
    Public frmCurrentUsrMagXzGain As String
    Public frmCurrentUsrMagYGain As String
    Public frmCurrentUsrMagYxGain As String
    Public frmCurrentUsrMagYzGain As String
    Public frmCurrentUsrMagZGain As String
    Public frmCurrentUsrMagZxGain As String
    Public frmCurrentUsrMagZyGain As String
    Public frmCurrentDoSoftIron As String
    Public frmCurrent3DSoftIron As String

    ''' <summary>
    ''' Matches ShowResults' signature so that ShowResults can pass itself to BeginInvoke when it is
    ''' called off the UI thread.
    ''' </summary>
    Public Delegate Sub ResultsDelegate(ByVal iPort As Short)

    ''' <summary>
    ''' Attached to pubMagCal.raiseMagCalResults in btnRead_Click. ShowResults checks InvokeRequired
    ''' itself, so the event may be raised on any thread.
    ''' </summary>
    Public Sub LocalResultsHandler(ByVal iPort As Short)

        Call ShowResults(iPort)

    End Sub

    ''' <summary>
    ''' Turns finished calibration results into the display. It copies every result field from
    ''' pubMagCal into the shared structures, picks the new offsets from hard-iron or soft-iron
    ''' values by mode, compares old and new variation to choose which side to recommend, and then
    ''' stops the external calibration and removes the results handlers.
    ''' </summary>
    Public Sub ShowResults(ByVal iPort As Short)
        ' With Resume Next, a statement that fails is skipped and the next one runs, so a bad
        ' value leaves one label unchanged instead of ending the whole update.
        On Error Resume Next
        Dim TotalEllipse As Double

        ' From a worker thread, BeginInvoke queues this same method on the UI thread and returns
        ' at once. The handler removal and DoEvents at the end sit outside this If, so they run on
        ' both passes.
        If InvokeRequired Then
            Dim d As New ResultsDelegate(AddressOf ShowResults)
            Me.BeginInvoke(d, New Object() {iPort})
        Else

            ' Marks the external calibration run as finished, so other code reading these shared
            ' flags sees that results are available.
            pubExtStartedToReceiveData = False

            pubExtFinishCalibResults = True

            ' Puts the library back in ordinary compass calibration mode after the file-based run.
            pubCompass.MagCalType = eMagCalTypes.COMPASS_CAL

            ' Collects the library log now, and again after the labels are filled, so entries from
            ' both stages are captured.
            Call frmLog.comGetLog(True)

            ' The results are copied into pubExtCompensationData. chkUseSoftIron_Click and
            ' btnUseNew_Click read this copy later, not pubMagCal.
            pubExtCompensationData.HardOffsetX = pubMagCal.HardOffsetX
            pubExtCompensationData.HardOffsetY = pubMagCal.HardOffsetY
            pubExtCompensationData.HardOffsetZ = pubMagCal.HardOffsetZ
            pubExtCompensationData.HardOffsetZref = pubMagCal.ZrefOffset
            pubExtCompensationData.SoftOffsetX = pubMagCal.SoftOffsetX
            pubExtCompensationData.SoftOffsetY = pubMagCal.SoftOffsetY
            pubExtCompensationData.SoftOffsetZ = pubMagCal.SoftOffsetZ
            pubExtCompensationData.OldXOffset = pubMagCal.OldXoffset
            pubExtCompensationData.OldYOffset = pubMagCal.OldYoffset
            pubExtCompensationData.OldZOffset = pubMagCal.OldZoffset
            pubExtCompensationData.OldZrefOffset = pubMagCal.OldZrefOffset
            pubExtCompensationData.OldVariation = pubMagCal.OldVar
            pubExtCompensationData.NewVariation = pubMagCal.NewVar
            pubExtCompensationData.SoftVariation = pubMagCal.SoftVar
            pubExtCompensationData.HardVariation = pubMagCal.HardVar
            pubExtCompensationData.DoSoftIron = pubMagCal.DoSoftIron
            pubExtCompensationData.ForceDoSoftIron = pubMagCal.ForceDoSoftIron
            pubExtCompensationData.D3SoftIron = pubMagCal.Is3DSoftIron
            pubExtCompensationData.UsrXGain = pubMagCal.UsrXgain
            pubExtCompensationData.UsrXYGain = pubMagCal.UsrXYgain
            pubExtCompensationData.UsrXZGain = pubMagCal.UsrXZgain
            pubExtCompensationData.UsrYXGain = pubMagCal.UsrYXgain
            pubExtCompensationData.UsrYGain = pubMagCal.UsrYgain
            pubExtCompensationData.UsrYZGain = pubMagCal.UsrYZgain
            pubExtCompensationData.UsrZXGain = pubMagCal.UsrZXgain
            pubExtCompensationData.UsrZYGain = pubMagCal.UsrZYgain
            pubExtCompensationData.UsrZGain = pubMagCal.UsrZgain
            pubExtCompensationData.OldDoSoftIron = pubMagCal.OldDoSoftIron
            pubExtCompensationData.UseZRefOffset = pubMagCal.UseZrefOffset

            ' Curve-fit values. Ratio drives the ellipse percentage below, and AvgPitch and
            ' AvgRoll are shown as they are.
            pubExtCurveFitData.a = pubMagCal.Coef_A
            pubExtCurveFitData.b = pubMagCal.Coef_B
            pubExtCurveFitData.C = pubMagCal.Coef_C
            pubExtCurveFitData.D = pubMagCal.Coef_D
            pubExtCurveFitData.E = pubMagCal.Coef_E
            pubExtCurveFitData.F = pubMagCal.Coef_F
            pubExtCurveFitData.Theta = pubMagCal.Theta
            pubExtCurveFitData.Ratio = pubMagCal.Ratio
            pubExtCurveFitData.s11 = pubMagCal.S11
            pubExtCurveFitData.s12 = pubMagCal.S12
            pubExtCurveFitData.s22 = pubMagCal.S22
            pubExtCurveFitData.AvgPitch = pubMagCal.AvgPitch
            pubExtCurveFitData.AvgRoll = pubMagCal.AvgRoll

            ' The Use buttons are made visible only when the frame goes from hidden to shown.
            ' Load's special mode shows the frame with the buttons hidden, so they stay hidden.
            ' btnRestart_Click hides the frame, so the next results show them again.
            If panResultsFrame.Visible = False Then
                btnUseOld.Visible = True
                btnUseNew.Visible = True
            End If
            panResultsFrame.Visible = True

            ' The soft-iron choice can be changed only for live data and only when the library did
            ' not force soft-iron on.
            chkUseSoftIron.Enabled = (Not pubExternalFile) And (pubMagCal.ForceDoSoftIron = False)

            ' Raises the guard flag that chkUseSoftIron_Click checks, for the duration of these
            ' programmatic updates.
            pubSkipClick = True
            lblOldOffsetX.Text = pubExtCompensationData.OldXOffset
            lblOldOffsetY.Text = pubExtCompensationData.OldYOffset
            lblOldOffsetZ.Text = pubExtCompensationData.OldZrefOffset
            ' New offset is the computed correction plus the old offset. For example, HardOffsetX
            ' 12 with OldXOffset -40 shows -28. In 2D, Z uses the Zref pair and hard-iron values
            ' only.
            If pubExternal2D Then
                lblNewOffsetX.Text = pubExtCompensationData.HardOffsetX + pubExtCompensationData.OldXOffset
                lblNewOffsetY.Text = pubExtCompensationData.HardOffsetY + pubExtCompensationData.OldYOffset
                lblNewOffsetZ.Text = pubExtCompensationData.HardOffsetZref + pubExtCompensationData.OldZrefOffset
            Else
                ' In 3D the soft-iron offsets replace the hard-iron ones when the library chose
                ' soft iron.
                If (pubExtCompensationData.DoSoftIron) Then
                    lblNewOffsetX.Text = pubExtCompensationData.SoftOffsetX + pubExtCompensationData.OldXOffset
                    lblNewOffsetY.Text = pubExtCompensationData.SoftOffsetY + pubExtCompensationData.OldYOffset
                    lblNewOffsetZ.Text = pubExtCompensationData.SoftOffsetZ + pubExtCompensationData.OldZOffset
                Else
                    lblNewOffsetX.Text = pubExtCompensationData.HardOffsetX + pubExtCompensationData.OldXOffset
                    lblNewOffsetY.Text = pubExtCompensationData.HardOffsetY + pubExtCompensationData.OldYOffset
                    lblNewOffsetZ.Text = pubExtCompensationData.HardOffsetZ + pubExtCompensationData.OldZOffset
                End If
            End If

            ' The Z-offset checkbox is locked for file results and only reflects UseZRefOffset.
            ' For live results it can be toggled only when HardOffsetZref tests true; otherwise it
            ' is disabled and checked.
            If pubExternalFile Then
                chkUseZOffset.Enabled = False
                If pubExtCompensationData.UseZRefOffset Then chkUseZOffset.Checked = True Else chkUseZOffset.Checked = False
            Else
                If pubExtCompensationData.HardOffsetZref Then
                    chkUseZOffset.Enabled = True
                    If pubExtCompensationData.UseZRefOffset Then chkUseZOffset.Checked = True Else chkUseZOffset.Checked = False
                Else
                    chkUseZOffset.Enabled = False
                    chkUseZOffset.Checked = True
                End If
            End If

            ' Sets the checkbox to the library's DoSoftIron choice under the guard, and then drops
            ' the guard.
            pubSkipClick = True
            If pubExtCompensationData.DoSoftIron Then chkUseSoftIron.Checked = True Else chkUseSoftIron.Checked = False
            pubSkipClick = False

            ' Variation is held in tenths. OldVariation 57 shows "5.7", and 100 shows "10.0".
            lblOldVariation.Text = Format$(pubExtCompensationData.OldVariation / 10, "0.0")
            ' When the old variation is no larger than the new one, the old settings are
            ' recommended. Z offset is forced on, soft iron off, the old labels are bolded, and
            ' Use Old is enabled and focused for live data. Equal values also take this branch.
            If pubExtCompensationData.OldVariation <= pubExtCompensationData.NewVariation Then
                lblNewVariation.Text = Format$(pubExtCompensationData.NewVariation / 10, "0.0")
                chkUseZOffset.Checked = True
                chkUseSoftIron.Checked = False
                lblOldOffsetX.Font = New Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                lblOldOffsetY.Font = New Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                lblOldOffsetZ.Font = New Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                lblNewOffsetX.Font = New Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                lblNewOffsetY.Font = New Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                lblNewOffsetZ.Font = New Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                ' With results from a file, the Use Old button is neither enabled nor focused.
                If pubExternalFile = False Then
                    btnUseOld.Enabled = True
                    btnUseOld.Focus()
                End If
                ' Equals Not pubExternalFile. Results read from an external file never mark the
                ' form as needing to apply.
                frmNeedToApply = True And (Not pubExternalFile)
            Else
                ' New settings are recommended. The new-variation label follows the same 2D or 3D
                ' and hard or soft choice used for the offsets. A 2D file that used the Zref
                ' offset shows the old variation instead.
                If pubExternal2D Then
                    If pubExternalFile Then
                        If pubExtCompensationData.UseZRefOffset Then
                            lblNewVariation.Text = Format$(pubExtCompensationData.OldVariation / 10, "0.0")
                        Else
                            lblNewVariation.Text = Format$(pubExtCompensationData.NewVariation / 10, "0.0")
                        End If
                    Else
                        lblNewVariation.Text = Format$(pubExtCompensationData.NewVariation / 10, "0.0")
                    End If
                Else
                    If (pubExtCompensationData.DoSoftIron) Then
                        lblNewVariation.Text = Format$(pubExtCompensationData.SoftVariation / 10, "0.0")
                    Else
                        lblNewVariation.Text = Format$(pubExtCompensationData.HardVariation / 10, "0.0")
                    End If
                End If
                ' Bold marks the recommended column. btnUseNew_Click and btnUseOld_Click later
                ' re-bold whichever side was written.
                lblOldOffsetX.Font = New Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                lblOldOffsetY.Font = New Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                lblOldOffsetZ.Font = New Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                lblNewOffsetX.Font = New Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                lblNewOffsetY.Font = New Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                lblNewOffsetZ.Font = New Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                ' For live data, focus goes to Use New and Use Old is disabled, so the worse
                ' settings cannot be picked directly.
                If pubExternalFile = False Then
                    btnUseNew.Focus()
                    btnUseOld.Enabled = False
                End If
                frmNeedToApply = True And (Not pubExternalFile)
            End If

            ' Ellipse distortion as a percent away from a ratio of 1. Ratio 1.034 gives 3.4, and
            ' 0.97 gives 3.0. Abs keeps both directions positive.
            TotalEllipse = Math.Abs((pubExtCurveFitData.Ratio - 1) * 100)

            lblOldEllipse.Text = Format$(TotalEllipse, "0.0")
            ' With soft iron chosen, the corrected ellipse is shown as 0.0. Otherwise it shows the
            ' same distortion as the old value.
            If chkUseSoftIron.Checked = False Then
                lblEllipse.Text = Format$(TotalEllipse, "0.0")
            Else
                lblEllipse.Text = "0.0"
            End If

            lblPitch.Text = Format$(pubExtCurveFitData.AvgPitch, "0.0")
            lblRoll.Text = Format$(pubExtCurveFitData.AvgRoll, "0.0")

            ' Discarded sample counts and their captions appear only when at least one sample was
            ' dropped.
            lblLabelDiscardedMag.Visible = (pubExtDiscardedMag > 0)
            lblDiscardedMag.Visible = (pubExtDiscardedMag > 0)
            lblDiscardedMag.Text = pubExtDiscardedMag

            lblLabelDiscardedTilt.Visible = (pubExtDiscardedTilt > 0)
            lblDiscardedTilt.Visible = (pubExtDiscardedTilt > 0)
            lblDiscardedTilt.Text = pubExtDiscardedTilt
            pubSkipClick = False

            Call frmLog.comGetLog(True)

            ' Stops the external calibration. The result goes into pubRes and is not checked here.
            pubRes = calExternalStop(False)

            ' Advances the external file series only for live runs; a recorded file that was read
            ' back does not advance it.
            If pubExternalFile = False Then Call fileIncExtFileSeries()

            Cursor.Current = Cursors.Default
        End If
        ' Removes the results handlers after every call. Each btnRead_Click therefore attaches a
        ' fresh handler, and later events do not reach this form.
        Call calRemoveMagCalHandlers()
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Resets the size and centers the form in the MDI client area, with the menu, tool and status
    ''' strips subtracted from the height. For a client of 1280 by 900 with strips of 24, 25 and 22,
    ''' Left = (1280 - 780) \ 2 = 250 and Top = (900 - 71 - 598) \ 2 = 115.
    ''' </summary>
    Public Sub RestoreForm()

        Width = ORIGINAL_WIDTH
        Height = ORIGINAL_HEIGHT
        Left = (mdiMain.ClientSize.Width - ORIGINAL_WIDTH) \ 2
        Top = (mdiMain.ClientSize.Height - mdiMain.MenuStrip.Height - _
            mdiMain.ToolStrip.Height - mdiMain.panStatus.Height - ORIGINAL_HEIGHT) \ 2

    End Sub
    ''' <summary>
    ''' Ticks this form's entry in the Windows menu while it is active. Deactivate removes the tick.
    ''' </summary>
    Private Sub frmRemoteMagCal_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        If Not IsNothing(pubMnuItem_RemoteCalMag) Then pubMnuItem_RemoteCalMag.Checked = True

    End Sub

    ''' <summary>
    ''' Unlike Activated and GotFocus, this handler does not check the menu item for Nothing before
    ''' setting it.
    ''' </summary>
    Private Sub frmRemoteMagCal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click

        pubMnuItem_RemoteCalMag.Checked = True
        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub frmRemoteMagCal_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate

        If Not IsNothing(pubMnuItem_RemoteCalMag) Then pubMnuItem_RemoteCalMag.Checked = False

    End Sub

    ''' <summary>
    ''' Detaches and removes this form's Windows menu entry, then clears the form's bit in pubForms,
    ''' which Load sets.
    ''' </summary>
    Private Sub frmRemoteMagCal_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        RemoveHandler pubMnuItem_RemoteCalMag.Click, AddressOf MenuClick
        mdiMain.mnuWindows.DropDownItems.Remove(pubMnuItem_RemoteCalMag)

        ' The second separator shows only while more than seven items remain. With eight items it
        ' is visible; with seven it is hidden.
        mdiMain.mnuWindowsSep2.Visible = (mdiMain.mnuWindows.DropDownItems.Count > 7)
        pubLineCount = 0
        ' Clears only this form's flag and leaves the other open-form bits in pubForms as they
        ' were.
        pubForms = pubForms And (Not FORM_REMOTEMAGCAL)

    End Sub

    ''' <summary>
    ''' While a recommendation is unsaved, asks before closing. No is the default button, and any
    ''' answer other than Yes cancels the close.
    ''' </summary>
    Private Sub frmRemoteMagCal_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim msg As String

        If frmNeedToApply Then
            msg = "Recommended offsets have not been saved." & vbNewLine & vbNewLine & "Exit without saving offsets?"
            pubDialogRes = MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.YesNo, _
            MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            Select Case pubDialogRes
                Case DialogResult.Yes
                    frmNeedToApply = False
                Case Else
                    e.Cancel = True
            End Select
        End If

    End Sub

    Private Sub frmRemoteMagCal_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus

        If Not IsNothing(pubMnuItem_RemoteCalMag) Then pubMnuItem_RemoteCalMag.Checked = True

    End Sub

    ''' <summary>
    ''' Enter and Escape are replaced with Chr(0), so they reach no control as a key press.
    ''' </summary>
    Private Sub frmRemoteMagCal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        Select Case e.KeyChar
            Case ChrW(Keys.Enter)
                e.KeyChar = Chr(0)
            Case ChrW(Keys.Escape)
                e.KeyChar = Chr(0)
            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' Registers the form in pubForms, copies the help file setting, and pushes the calibration
    ''' settings into the library. It disables Connect in the menu and toolbar, clears old results,
    ''' and starts the one-shot timer that finishes the layout.
    ''' </summary>
    Private Sub frmRemoteMagCal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Double-buffered user painting reduces flicker while the many labels are redrawn.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint, True)

        pubForms = pubForms Or FORM_REMOTEMAGCAL

        HelpProvider.HelpNamespace = frmHidden.HelpProvider.HelpNamespace
        Call GetFormData()

        ' Connecting is blocked while this form is loaded. The Connect items are not re-enabled
        ' anywhere in this class.
        mdiMain.mnuToolsConnect.Enabled = False
        mdiMain.tsbConnect.Enabled = False

        lblOldOffsetX.BorderStyle = BorderStyle.None
        lblOldOffsetY.BorderStyle = BorderStyle.None
        lblOldOffsetZ.BorderStyle = BorderStyle.None
        lblNewOffsetX.BorderStyle = BorderStyle.None
        lblNewOffsetY.BorderStyle = BorderStyle.None
        lblNewOffsetZ.BorderStyle = BorderStyle.None
        lblOldVariation.BorderStyle = BorderStyle.None
        lblNewVariation.BorderStyle = BorderStyle.None
        lblOldEllipse.BorderStyle = BorderStyle.None
        lblEllipse.BorderStyle = BorderStyle.None
        lblPitch.BorderStyle = BorderStyle.None
        lblRoll.BorderStyle = BorderStyle.None
        lblDiscardedMag.BorderStyle = BorderStyle.None
        lblDiscardedTilt.BorderStyle = BorderStyle.None
        panFile.BorderStyle = BorderStyle.None

        pubCancel = False
        frmNeedToApply = False

        ' Resets pubCalMagGoodCount and restores the default cursor; passing True leaves the
        ' labels as they are.
        Call EnableOptions(True)
        ' Special mode without valid unit data shows the results frame with every write and
        ' restart control hidden, so results can be viewed but not applied.
        If (pubUnits.Valid = False) And pubSpecial Then
            chkUseZOffset.Checked = False
            chkUseSoftIron.Enabled = False
            chkUseSoftIron.Checked = False
            btnUseOld.Visible = False
            btnUseNew.Visible = False
            btnRestart.Visible = False
            panResultsFrame.Visible = True
        End If

        Me.Focus()
        Cursor.Current = Cursors.Default
        ' timResize_Tick switches itself off on its first tick, so this runs the follow-up layout
        ' step once.
        timResize.Enabled = True

    End Sub

    ''' <summary>
    ''' Prepares the form for a new run. It always zeroes pubCalMagGoodCount. With Enable False it
    ''' also hides the timeout and discard indicators, zeroes both discard counters, clears the
    ''' new-value labels and results text, and resets label colors. Both paths then pump messages
    ''' and restore the cursor.
    ''' </summary>
    Public Sub EnableOptions(ByVal Enable As Boolean)

        pubCalMagGoodCount = 0

        ' The True branch is empty. Enabling only does the shared reset before and after the If.
        If Enable Then

        Else

            lblTimedOutResults.Visible = False
            lblLabelDiscardedMag.Visible = False
            lblDiscardedMag.Visible = False
            pubExtDiscardedMag = 0
            lblLabelDiscardedTilt.Visible = False
            lblDiscardedTilt.Visible = False
            pubExtDiscardedTilt = 0

            lblNewOffsetX.Text = ""
            lblNewOffsetY.Text = ""
            lblNewOffsetZ.Text = ""

            lblOldOffsetX.ForeColor = Color.Black
            lblOldOffsetY.ForeColor = Color.Black
            lblOldOffsetZ.ForeColor = Color.Black
            lblNewOffsetX.ForeColor = Color.Black
            lblNewOffsetY.ForeColor = Color.Black
            lblNewOffsetZ.ForeColor = Color.Black

            lblNewVariation.Text = ""

            lblResults.Text = ""

        End If

        ' Pumping messages lets the cleared labels repaint before the caller starts a long read.
        Application.DoEvents()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Clears the results message and gives the library the calibration files and settings, as
    ''' the external calibration does.
    ''' </summary>
    Public Sub GetFormData()

        lblResults.Text = ""

        pubCompass.CalProgressFileName = pubExtProgressFile
        pubCompass.CalResultFileName = pubExtResultsFile
        pubCompass.MagTC = pubExtMagTC
        pubCompass.NumAvg2Dtilt = pubExtNumAvg2DTilt
        pubCompass.Soft3dMaxIter = pubExtSoft3DMaxIter
        pubCompass.MaxRatio = pubExtMaxRatio
        pubCompass.MinDiff = pubExtMinDiff
        ' The tilt limit comes from pubVRefMaxTilt, unlike the other settings, which come from the
        ' pubExt values.
        pubCompass.CalTiltMaxForV = pubVRefMaxTilt

    End Sub

    ''' <summary>
    ''' Switches the shown offsets, variation and ellipse between the soft-iron and hard-iron
    ''' results when the user toggles the box. Programmatic changes are ignored through
    ''' pubSkipClick.
    ''' </summary>
    Private Sub chkUseSoftIron_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseSoftIron.Click

        Dim TotalEllipse As Double

        ' Code that sets the checkbox itself raises pubSkipClick first, so this handler does not
        ' redo the display it is building.
        If pubSkipClick Then Exit Sub

        ' Offsets are switched only in 3D mode. In 2D the offsets ShowResults set from hard-iron
        ' and Zref values stay as they are.
        If pubExternal2D = CALEXTERNAL_3D Then
            If chkUseSoftIron.Checked Then
                lblNewOffsetX.Text = pubExtCompensationData.SoftOffsetX + pubExtCompensationData.OldXOffset
                lblNewOffsetY.Text = pubExtCompensationData.SoftOffsetY + pubExtCompensationData.OldYOffset
                lblNewOffsetZ.Text = pubExtCompensationData.SoftOffsetZ + pubExtCompensationData.OldZOffset
            Else
                lblNewOffsetX.Text = pubExtCompensationData.HardOffsetX + pubExtCompensationData.OldXOffset
                lblNewOffsetY.Text = pubExtCompensationData.HardOffsetY + pubExtCompensationData.OldYOffset
                lblNewOffsetZ.Text = pubExtCompensationData.HardOffsetZ + pubExtCompensationData.OldZOffset
            End If
        End If

        ' The variation label always follows the checkbox here, using SoftVariation or
        ' HardVariation in tenths. In 2D, ShowResults had shown NewVariation or OldVariation
        ' instead.
        If chkUseSoftIron.Checked Then
            lblNewVariation.Text = Format$(pubExtCompensationData.SoftVariation / 10, "0.0")
        Else
            lblNewVariation.Text = Format$(pubExtCompensationData.HardVariation / 10, "0.0")
        End If

        ' Same distortion as in ShowResults. Checking soft iron shows the corrected value as 0.0.
        TotalEllipse = Math.Abs((pubExtCurveFitData.Ratio - 1) * 100)

        lblOldEllipse.Text = Format$(TotalEllipse, "0.0")
        If chkUseSoftIron.Checked = False Then
            lblEllipse.Text = Format$(TotalEllipse, "0.0")
        Else
            lblEllipse.Text = "0.0"
        End If

    End Sub

    ''' <summary>
    ''' Lets the user pick the recorded data file. The chosen path goes into txtFile, whose
    ''' TextChanged handler enables Read.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowse.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

        With frmHidden.OpenFileDialog
            ' Resume Next covers the path helpers and dialog settings inside the With block, so a
            ' bad stored path does not stop the dialog from opening.
            On Error Resume Next
            .Title = "Select file containing calibration data"
            Dim Dir As String = Path.GetDirectoryName(pubExtBaseDataFile)
            Dim fname As String = Path.GetFileNameWithoutExtension(pubExtBaseDataFile)
            Dim ext As String = Path.GetExtension(pubExtBaseDataFile)
            ' Starts in the folder of the last base data file, or in the LogFiles folder under
            ' APPDATA_PATH when that path has no folder part.
            If Dir <> "" Then
                .InitialDirectory = Dir
            Else
                .InitialDirectory = APPDATA_PATH & "LogFiles" & "\"
            End If
            .DefaultExt = ".txt"
            .Filter = "Text files (*.txt)|*.txt|All Files (*.*)|*.*"
            .FilterIndex = 1
            .CheckPathExists = True
            .CheckFileExists = True
            .ShowReadOnly = False
            .FileName = "CalData.txt"
            ' Cancel leaves txtFile as it was.
            If (.ShowDialog() = DialogResult.Cancel) Then
                Exit Sub
            End If
            ' Setting the text raises TextChanged, which enables Read and moves focus to it.
            txtFile.Text = .FileName

            On Error GoTo 0
        End With

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Runs a calibration from the file named in txtFile. It clears the display to placeholders,
    ''' deletes the previous progress and result files, and starts a 2D or 3D file calibration in
    ''' the library. It then attaches the results handler, runs the test, and reports any start
    ''' state that is not listed.
    ''' </summary>
    Private Sub btnRead_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRead.Click

        Dim calMode As Compass.eCalibrateStates

        pubHIStop = False

        ' A missing file ends the click before any display or library state changes, and focus
        ' returns to the path box.
        If Not My.Computer.FileSystem.FileExists(txtFile.Text) Then
            Call MessageBox.Show("Unable to find file:  " & txtFile.Text, Application.ProductName, _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtFile.Focus()
            Exit Sub
        End If

        ' Clears the previous results before the new run, so values from an earlier file cannot
        ' remain on screen.
        EnableOptions(False)
        lblOldOffsetX.Text = "-"
        lblOldOffsetY.Text = "-"
        lblOldOffsetZ.Text = "-"
        lblNewOffsetX.Text = "-"
        lblNewOffsetY.Text = "-"
        lblNewOffsetZ.Text = "-"

        ' Guarded so that unchecking soft iron does not run chkUseSoftIron_Click against stale
        ' results.
        pubSkipClick = True
        chkUseSoftIron.Checked = False
        pubSkipClick = False

        ' Placeholders match the decimal separator in use, so "-,-" appears where a comma is used.
        If pubUseComma Then
            lblOldEllipse.Text = "-,-"
            lblEllipse.Text = "-,-"
            lblOldVariation.Text = "-,-"
            lblNewVariation.Text = "-,-"
            lblPitch.Text = "-,-"
            lblRoll.Text = "-,-"
        Else
            lblOldEllipse.Text = "-.-"
            lblEllipse.Text = "-.-"
            lblOldVariation.Text = "-.-"
            lblNewVariation.Text = "-.-"
            lblPitch.Text = "-.-"
            lblRoll.Text = "-.-"
        End If

        ' Missing progress or result files are not an error; Resume Next skips the Kill that
        ' fails.
        On Error Resume Next
        Kill(pubCompass.CalProgressFileName)
        Kill(pubCompass.CalResultFileName)
        On Error GoTo 0

        ' The library reads its input from CalDataFileName, which must be set before
        ' StartCalibrate.
        pubCompass.CalDataFileName = txtFile.Text
        pubCalibAbort = False
        ' Old unit values are read only when unit data is valid. In the special mode that Load
        ' handles, this read is skipped.
        If pubUnits.Valid Then calReadOldValues(Me, 1, False)
        ' The data comes from a recorded file, read in 3D or 2D as last chosen.
        If pubExternal2D = CALEXTERNAL_3D Then pubExtCalMode = eCalibrateModes.CAL_MODE_3D_FROM_FILE Else pubExtCalMode = eCalibrateModes.CAL_MODE_2D_FROM_FILE
        ' StartCalibrate returns a state checked below. CalibObj is fetched after it, so pubMagCal
        ' refers to this run's calibration object.
        calMode = pubCompass.StartCalibrate(pubExtCalMode)
        pubMagCal = pubCompass.CalibObj
        ' The handler is attached before Test is called, so results raised during Test reach
        ' ShowResults. ShowResults removes the handlers again.
        AddHandler pubMagCal.raiseMagCalResults, AddressOf LocalResultsHandler
        pubMagCal.Test()

        ' These steps run after Test returns, whether or not ShowResults has already run the same
        ' calls.
        Call frmLog.comGetLog(True)
        Call fileIncExtFileSeries()
        pubRes = calExternalStop(False)

        ' Each listed state is accepted without further action. Any other state is logged through
        ' fileLogCalReturn and reported as a setup error in the results label.
        Select Case calMode
            Case Compass.eCalibrateStates.CAL_RESULTS_READY
            Case Compass.eCalibrateStates.CAL_BAD_COMMAND
            Case Compass.eCalibrateStates.CAL_NO_IO_OBJECT
            Case Compass.eCalibrateStates.CAL_NO_MEMORY
            Case Compass.eCalibrateStates.CAL_SETUP_ERROR
            Case Compass.eCalibrateStates.CAL_CHECK_OK
            Case Compass.eCalibrateStates.CAL_CALCULATE
            Case Compass.eCalibrateStates.CAL_MAX_ITERATIONS
            Case Else
                Call fileLogCalReturn(calMode)
                lblResults.Text = "Setup Error  (See log for details.)"
        End Select

        ' Resets the good count again. The labels stay as ShowResults left them.
        EnableOptions(True)

    End Sub

    ''' <summary>
    ''' Clears the results so that another data file can be read. Unsaved recommended offsets need
    ''' confirmation first, and No (the default) leaves everything as it is.
    ''' </summary>
    Private Sub btnRestart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRestart.Click

        If frmNeedToApply Then
            pubDialogRes = MessageBox.Show("Recommended offsets have not been saved." & vbNewLine & vbNewLine & "Discard recommended offsets?", _
                Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If pubDialogRes <> DialogResult.Yes Then Exit Sub
            frmNeedToApply = False
        End If

        ' EnableOptions(True) does not touch the labels, so each result label is blanked
        ' explicitly below.
        EnableOptions(True)

        lblOldOffsetX.Text = ""
        lblOldOffsetY.Text = ""
        lblOldOffsetZ.Text = ""
        lblNewOffsetX.Text = ""
        lblNewOffsetY.Text = ""
        lblNewOffsetZ.Text = ""
        chkUseZOffset.Checked = False
        chkUseSoftIron.Checked = False
        lblOldVariation.Text = ""
        lblNewVariation.Text = ""
        lblOldEllipse.Text = ""
        lblEllipse.Text = ""
        lblPitch.Text = ""
        lblRoll.Text = ""
        lblResults.Text = ""

        lblTimedOutResults.Visible = False
        lblLabelDiscardedMag.Visible = False
        lblDiscardedMag.Visible = False
        pubExtDiscardedMag = 0
        lblLabelDiscardedTilt.Visible = False
        lblDiscardedTilt.Visible = False
        pubExtDiscardedTilt = 0

        ' Hiding the frame lets ShowResults show the Use buttons again when the next results
        ' arrive.
        panResultsFrame.Visible = False
        If btnRead.Enabled Then btnRead.Focus()

    End Sub

    ''' <summary>
    ''' Writes the recommended settings. X and Y offsets go first, then Z if chosen, then soft-iron
    ''' gains if chosen, then the soft-iron and 3D flags. Each parameter is sent only when it
    ''' differs from its frmCurrent cache, and each attempt is logged. The first failed write jumps
    ''' to Finished, leaving later parameters unsent and frmNeedToApply set.
    ''' </summary>
    Private Sub btnUseNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUseNew.Click

        Dim NewOffset, i As Integer
        Dim GainsLegal As Boolean
        Dim DoUseGains As Boolean
        Dim OldString As String

        ' Both Use buttons stay disabled while writes are in progress, so a second click cannot
        ' start an overlapping set of writes.
        btnUseOld.Enabled = False
        btnUseNew.Enabled = False

        ' The label holds the new offset as text. It is compared as a string with the cache, so
        ' unchanged values are not resent.
        If lblNewOffsetX.Text <> frmCurrentOffsetX Then
            ' CInt fails on a non-numeric label such as "-" or an empty string. A value of -28 is
            ' sent as -28.
            NewOffset = CInt(lblNewOffsetX.Text)
            pubRes = comWriteParam(eTNT_ID.ID_wMagXoffset, "Error writing Mag X Offset", NewOffset)
            If pubRes = False Then
                pubSettingsLog.LogIt("X Offset", frmCurrentOffsetX, lblNewOffsetX.Text, Now(), "FAILED", pubUnits.SerialNum, False)
                GoTo Finished
            Else
                pubSettingsLog.LogIt("X Offset", frmCurrentOffsetX, lblNewOffsetX.Text, Now(), "", pubUnits.SerialNum, False)
            End If
            frmCurrentOffsetX = lblNewOffsetX.Text
        End If

        If lblNewOffsetY.Text <> frmCurrentOffsetY Then
            NewOffset = CInt(lblNewOffsetY.Text)
            pubRes = comWriteParam(eTNT_ID.ID_wMagYoffset, "Error writing Mag Y Offset", NewOffset)
            If pubRes = False Then
                pubSettingsLog.LogIt("Y Offset", frmCurrentOffsetY, lblNewOffsetY.Text, Now(), "FAILED", pubUnits.SerialNum, False)
                GoTo Finished
            Else
                pubSettingsLog.LogIt("Y Offset", frmCurrentOffsetY, lblNewOffsetY.Text, Now(), "", pubUnits.SerialNum, False)
            End If
            frmCurrentOffsetY = lblNewOffsetY.Text
        End If

        ' The Z offset is written only when the user kept Use Z Offset checked. It goes to the Zr
        ' offset parameter.
        If (chkUseZOffset.Checked) And (lblNewOffsetZ.Text <> frmCurrentOffsetZ) Then
            NewOffset = CInt(lblNewOffsetZ.Text)
            pubRes = comWriteParam(eTNT_ID.ID_wMagZoffset2, "Error writing Mag Zr Offset", NewOffset)
            If pubRes = False Then
                pubSettingsLog.LogIt("Z Offset", frmCurrentOffsetZ, lblNewOffsetZ.Text, Now(), "FAILED", pubUnits.SerialNum, False)
                GoTo Finished
            Else
                pubSettingsLog.LogIt("Z Offset", frmCurrentOffsetZ, lblNewOffsetZ.Text, Now(), "", pubUnits.SerialNum, False)
            End If
            frmCurrentOffsetZ = lblNewOffsetZ.Text
        End If

        ' The gains are handled only when soft iron is checked. Otherwise the gains on the unit
        ' are left as they are and only the flag below changes.
        If chkUseSoftIron.Checked Then

            DoUseGains = True
            ' GainsLegal ends True when any gain fails calGainWithinLimits against its expected
            ' value, 1 for X and Y and 0 for the cross terms, within pubExtGainThreshold.
            GainsLegal = (Not calGainWithinLimits(pubExtCompensationData.UsrXGain, 1, pubExtGainThreshold)) Or _
              (Not calGainWithinLimits(pubExtCompensationData.UsrYGain, 1, pubExtGainThreshold)) Or _
              (Not calGainWithinLimits(pubExtCompensationData.UsrXYGain, 0, pubExtGainThreshold)) Or _
              (Not calGainWithinLimits(pubExtCompensationData.UsrYXGain, 0, pubExtGainThreshold))
            ' The Z-related gains are checked only when all planar gains passed and the result is
            ' 3D soft iron.
            If (GainsLegal = False) And (pubExtCompensationData.D3SoftIron) Then
                GainsLegal = (Not calGainWithinLimits(pubExtCompensationData.UsrXZGain, 0, pubExtGainThreshold)) Or _
                    (Not calGainWithinLimits(pubExtCompensationData.UsrYZGain, 0, pubExtGainThreshold)) Or _
                    (Not calGainWithinLimits(pubExtCompensationData.UsrZXGain, 0, pubExtGainThreshold)) Or _
                    (Not calGainWithinLimits(pubExtCompensationData.UsrZGain, 1, pubExtGainThreshold)) Or _
                    (Not calGainWithinLimits(pubExtCompensationData.UsrZYGain, 0, pubExtGainThreshold))
            End If
            ' Out-of-limit gains need confirmation in frmGains. Yes writes them, No writes none
            ' and unchecks soft iron so the flag written below is 0, and any other answer stops
            ' here. Offsets already written stay on the unit.
            If GainsLegal Then
                pubDialogRes = frmGains.ShowDialog()
                Select Case pubDialogRes
                    Case DialogResult.Yes
                        DoUseGains = True
                    Case DialogResult.No
                        DoUseGains = False
                        pubSkipClick = True
                        chkUseSoftIron.Checked = False
                        pubSkipClick = False
                    Case Else
                        GoTo Finished
                End Select
            End If

            ' Each gain is compared as a Double with the cached text, and CInt rounds it to an
            ' integer before sending. 16384.4 becomes 16384.
            If DoUseGains Then
                If pubExtCompensationData.UsrXGain <> CDbl(frmCurrentUsrMagXGain) Then
                    NewOffset = CInt(pubExtCompensationData.UsrXGain)
                    pubRes = comWriteParam(eTNT_ID.ID_wUsrXgain, "Error writing X Gain", NewOffset)
                    If pubRes = False Then
                        ' The log shows gains divided by 16384 with four decimals. A raw 8192
                        ' appears as "0.5000".
                        pubSettingsLog.LogIt("X", Format(CDbl(frmCurrentUsrMagXGain) / 16384, "0.0000"), Format(pubExtCompensationData.UsrXGain / 16384, "0.0000"), Now(), "FAILED", pubUnits.SerialNum, True)
                        GoTo Finished
                    Else
                        pubSettingsLog.LogIt("X", Format(CDbl(frmCurrentUsrMagXGain) / 16384, "0.00000"), Format(pubExtCompensationData.UsrXGain / 16384, "0.0000"), Now(), "", pubUnits.SerialNum, True)
                    End If
                    frmCurrentUsrMagXGain = CStr(pubExtCompensationData.UsrXGain)
                End If

                If pubExtCompensationData.UsrXYGain <> CDbl(frmCurrentUsrMagXyGain) Then
                    NewOffset = CInt(pubExtCompensationData.UsrXYGain)
                    pubRes = comWriteParam(eTNT_ID.ID_wUsrXYgain, "Error writing Xy Gain", NewOffset)
                    If pubRes = False Then
                        pubSettingsLog.LogIt("Xy", Format(CDbl(frmCurrentUsrMagXyGain) / 16384, "0.0000"), Format(pubExtCompensationData.UsrXYGain / 16384, "0.0000"), Now(), "FAILED", pubUnits.SerialNum, True)
                        GoTo Finished
                    Else
                        pubSettingsLog.LogIt("Xy", Format(CDbl(frmCurrentUsrMagXyGain) / 16384, "0.0000"), Format(pubExtCompensationData.UsrXYGain / 16384, "0.0000"), Now(), "", pubUnits.SerialNum, True)
                    End If
                    frmCurrentUsrMagXyGain = CStr(pubExtCompensationData.UsrXYGain)
                End If

                If pubExtCompensationData.UsrYGain <> CDbl(frmCurrentUsrMagYGain) Then
                    NewOffset = CInt(pubExtCompensationData.UsrYGain)
                    pubRes = comWriteParam(eTNT_ID.ID_wUsrYgain, "Error writing Y Gain", NewOffset)
                    If pubRes = False Then
                        pubSettingsLog.LogIt("Y", Format(CDbl(frmCurrentUsrMagYGain) / 16384, "0.0000"), Format(pubExtCompensationData.UsrYGain / 16384, "0.0000"), Now(), "FAILED", pubUnits.SerialNum, True)
                        GoTo Finished
                    Else
                        pubSettingsLog.LogIt("Y", Format(CDbl(frmCurrentUsrMagYGain) / 16384, "0.0000"), Format(pubExtCompensationData.UsrYGain / 16384, "0.0000"), Now(), "", pubUnits.SerialNum, True)
                    End If
                    frmCurrentUsrMagYGain = CStr(pubExtCompensationData.UsrYGain)
                End If

                If pubExtCompensationData.UsrYXGain <> CDbl(frmCurrentUsrMagYxGain) Then
                    NewOffset = CInt(pubExtCompensationData.UsrYXGain)
                    pubRes = comWriteParam(eTNT_ID.ID_wUsrYXgain, "Error writing Yx Gain", NewOffset)
                    If pubRes = False Then
                        pubSettingsLog.LogIt("Yx", Format(CDbl(frmCurrentUsrMagYxGain) / 16384, "0.0000"), Format(pubExtCompensationData.UsrYXGain / 16384, "0.0000"), Now(), "FAILED", pubUnits.SerialNum, True)
                        GoTo Finished
                    Else
                        pubSettingsLog.LogIt("Yx", Format(CDbl(frmCurrentUsrMagYxGain) / 16384, "0.0000"), Format(pubExtCompensationData.UsrYXGain / 16384, "0.0000"), Now(), "", pubUnits.SerialNum, True)
                    End If
                    frmCurrentUsrMagYxGain = CStr(pubExtCompensationData.UsrYXGain)
                End If

                ' The Z-related gains are written only for a 3D soft-iron result. The six planar
                ' ones above are written whenever gains are used.
                If pubExtCompensationData.D3SoftIron Then

                    If pubExtCompensationData.UsrXZGain <> CDbl(frmCurrentUsrMagXzGain) Then
                        NewOffset = CInt(pubExtCompensationData.UsrXZGain)
                        pubRes = comWriteParam(eTNT_ID.ID_wUsrXZgain, "Error writing Xz Gain", NewOffset)
                        If pubRes = False Then
                            pubSettingsLog.LogIt("Xz", Format(CDbl(frmCurrentUsrMagXzGain) / 16384, "0.0000"), Format(pubExtCompensationData.UsrXZGain / 16384, "0.0000"), Now(), "FAILED", pubUnits.SerialNum, True)
                            GoTo Finished
                        Else
                            pubSettingsLog.LogIt("Xz", Format(CDbl(frmCurrentUsrMagXzGain) / 16384, "0.0000"), Format(pubExtCompensationData.UsrXZGain / 16384, "0.0000"), Now(), "", pubUnits.SerialNum, True)
                        End If
                        frmCurrentUsrMagXzGain = CStr(pubExtCompensationData.UsrXZGain)
                    End If

                    If pubExtCompensationData.UsrYZGain <> CDbl(frmCurrentUsrMagYzGain) Then
                        NewOffset = CInt(pubExtCompensationData.UsrYZGain)
                        pubRes = comWriteParam(eTNT_ID.ID_wUsrYZgain, "Error writing Yz Gain", NewOffset)
                        If pubRes = False Then
                            pubSettingsLog.LogIt("Yz", Format(CDbl(frmCurrentUsrMagYzGain) / 16384, "0.0000"), Format(pubExtCompensationData.UsrYZGain / 16384, "0.0000"), Now(), "FAILED", pubUnits.SerialNum, True)
                            GoTo Finished
                        Else
                            pubSettingsLog.LogIt("Yz", Format(CDbl(frmCurrentUsrMagYzGain) / 16384, "0.0000"), Format(pubExtCompensationData.UsrYZGain / 16384, "0.0000"), Now(), "", pubUnits.SerialNum, True)
                        End If
                        frmCurrentUsrMagYzGain = CStr(pubExtCompensationData.UsrYZGain)
                    End If

                    If pubExtCompensationData.UsrZXGain <> CDbl(frmCurrentUsrMagZxGain) Then
                        NewOffset = CInt(pubExtCompensationData.UsrZXGain)
                        pubRes = comWriteParam(eTNT_ID.ID_wUsrZXgain, "Error writing Zx Gain", NewOffset)
                        If pubRes = False Then
                            pubSettingsLog.LogIt("Zx", Format(CDbl(frmCurrentUsrMagZxGain) / 16384, "0.0000"), Format(pubExtCompensationData.UsrZXGain / 16384, "0.0000"), Now(), "FAILED", pubUnits.SerialNum, True)
                            GoTo Finished
                        Else
                            pubSettingsLog.LogIt("Zx", Format(CDbl(frmCurrentUsrMagZxGain) / 16384, "0.0000"), Format(pubExtCompensationData.UsrZXGain / 16384, "0.0000"), Now(), "", pubUnits.SerialNum, True)
                        End If
                        frmCurrentUsrMagZxGain = CStr(pubExtCompensationData.UsrZXGain)
                    End If

                    If pubExtCompensationData.UsrZGain <> CDbl(frmCurrentUsrMagZGain) Then
                        NewOffset = CInt(pubExtCompensationData.UsrZGain)
                        pubRes = comWriteParam(eTNT_ID.ID_wUsrZgain, "Error writing Z Gain", NewOffset)
                        If pubRes = False Then
                            pubSettingsLog.LogIt("Z", Format(CDbl(frmCurrentUsrMagZGain) / 16384, "0.0000"), Format(pubExtCompensationData.UsrZGain / 16384, "0.0000"), Now(), "FAILED", pubUnits.SerialNum, True)
                            GoTo Finished
                        Else
                            pubSettingsLog.LogIt("Z", Format(CDbl(frmCurrentUsrMagZGain) / 16384, "0.0000"), Format(pubExtCompensationData.UsrZGain / 16384, "0.0000"), Now(), "", pubUnits.SerialNum, True)
                        End If
                        frmCurrentUsrMagZGain = CStr(pubExtCompensationData.UsrZGain)
                    End If

                    If pubExtCompensationData.UsrZYGain <> CDbl(frmCurrentUsrMagZyGain) Then
                        NewOffset = CInt(pubExtCompensationData.UsrZYGain)
                        pubRes = comWriteParam(eTNT_ID.ID_wUsrZYgain, "Error writing Zy Gain", NewOffset)
                        If pubRes = False Then
                            pubSettingsLog.LogIt("Zy", Format(CDbl(frmCurrentUsrMagZyGain) / 16384, "0.0000"), Format(pubExtCompensationData.UsrZYGain / 16384, "0.0000"), Now(), "FAILED", pubUnits.SerialNum, True)
                            GoTo Finished
                        Else
                            pubSettingsLog.LogIt("Zy", Format(CDbl(frmCurrentUsrMagZyGain) / 16384, "0.0000"), Format(pubExtCompensationData.UsrZYGain / 16384, "0.0000"), Now(), "", pubUnits.SerialNum, True)
                        End If
                        frmCurrentUsrMagZyGain = CStr(pubExtCompensationData.UsrZYGain)
                    End If

                End If
            End If
        End If

        ' Negating a checked Boolean gives 1, and an unchecked one gives 0. This is compared with
        ' the cached "1" or "0". Checked against a cache of "0" writes 1 and logs "0" to "1".
        If (-chkUseSoftIron.Checked) <> CInt(frmCurrentDoSoftIron) Then
            If (chkUseSoftIron.Checked) Then i = 1 Else i = 0
            If Trim(frmCurrentDoSoftIron) = "1" Then
                OldString = "1"
            Else
                OldString = "0"
            End If
            pubRes = comWriteParam(eTNT_ID.ID_fDoSoftIron, "Error writing Do Soft Iron", i)
            If pubRes = False Then
                pubSettingsLog.LogIt("Use Soft Iron Gains", OldString, Trim(CStr(i)), Now(), "FAILED", pubUnits.SerialNum, False)
                GoTo Finished
            Else
                pubSettingsLog.LogIt("Use Soft Iron Gains", OldString, Trim(CStr(i)), Now(), "", pubUnits.SerialNum, False)
            End If
            If (chkUseSoftIron.Checked) Then
                frmCurrentDoSoftIron = "1"
            Else
                frmCurrentDoSoftIron = "0"
            End If
        End If

        ' Sends the 3D soft-iron flag when it differs from the cache, as 1 when D3SoftIron is set
        ' and 0 otherwise.
        If pubExtCompensationData.D3SoftIron <> CInt(frmCurrent3DSoftIron) Then
            If pubExtCompensationData.D3SoftIron Then i = 1 Else i = 0
            If Trim(frmCurrent3DSoftIron) = "1" Then
                OldString = "1"
            Else
                OldString = "0"
            End If
            pubRes = comWriteParam(eTNT_ID.ID_fApplySoftIronToCCD, "Error writing 3D Soft Iron", i)
            If pubRes = False Then
                pubSettingsLog.LogIt("3D Soft Iron", OldString, Trim(CStr(i)), Now(), "FAILED", pubUnits.SerialNum, False)
                GoTo Finished
            Else
                pubSettingsLog.LogIt("3D Soft Iron", OldString, Trim(CStr(i)), Now(), "", pubUnits.SerialNum, False)
            End If
            frmCurrent3DSoftIron = Trim(CStr(pubExtCompensationData.D3SoftIron))
        End If

        ' Reached only if every needed write succeeded. A failed write skips this, so closing
        ' still asks.
        frmNeedToApply = False

        ' The new column is now bolded to show which settings the unit holds.
        lblOldOffsetX.Font = New Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        lblNewOffsetX.Font = New Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        lblOldOffsetY.Font = New Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        lblNewOffsetY.Font = New Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        lblOldOffsetZ.Font = New Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        lblNewOffsetZ.Font = New Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))

        lblResults.Text = "New offsets have been saved"

' Every path, whether success, failed write or dialog cancel, ends here with both Use buttons
' enabled again.
Finished:

        btnUseOld.Enabled = True
        btnUseNew.Enabled = True

    End Sub
    ''' <summary>
    ''' Restores the settings read before calibration. It writes each old offset, gain and flag that
    ''' differs from the frmCurrent cache, logs each attempt, and stops at the first failed write
    ''' with frmNeedToApply left set.
    ''' </summary>
    Private Sub btnUseOld_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUseOld.Click

        Dim NewOffset As Integer

        btnUseOld.Enabled = False
        btnUseNew.Enabled = False

        ' The X value is sent from frmOldOffsetX but logged and cached from the old X label.
        If frmOldOffsetX <> frmCurrentOffsetX Then
            NewOffset = CInt(frmOldOffsetX)
            pubRes = comWriteParam(eTNT_ID.ID_wMagXoffset, "Error writing Mag X Offset", NewOffset)
            If pubRes = False Then
                pubSettingsLog.LogIt("X Offset", frmCurrentOffsetX, lblOldOffsetX.Text, Now(), "FAILED", pubUnits.SerialNum, False)
                GoTo Finished
            Else
                pubSettingsLog.LogIt("X Offset", frmCurrentOffsetX, lblOldOffsetX.Text, Now(), "", pubUnits.SerialNum, False)
            End If
            frmCurrentOffsetX = lblOldOffsetX.Text
        End If

        If frmOldOffsetY <> frmCurrentOffsetY Then
            ' Y and Z are sent from their old labels. The Z label shows OldZrefOffset, and it is
            ' compared through frmOldOffsetZr.
            NewOffset = CInt(Trim(lblOldOffsetY.Text))
            pubRes = comWriteParam(eTNT_ID.ID_wMagYoffset, "Error writing Mag Y Offset", NewOffset)
            If pubRes = False Then
                pubSettingsLog.LogIt("Y Offset", frmCurrentOffsetY, lblOldOffsetY.Text, Now(), "FAILED", pubUnits.SerialNum, False)
                GoTo Finished
            Else
                pubSettingsLog.LogIt("Y Offset", frmCurrentOffsetY, lblOldOffsetY.Text, Now(), "", pubUnits.SerialNum, False)
            End If
            frmCurrentOffsetY = lblOldOffsetY.Text
        End If

        ' Unlike Use New, the old Z offset is restored whether or not Use Z Offset is checked.
        If frmOldOffsetZr <> frmCurrentOffsetZ Then
            NewOffset = CInt(Trim(lblOldOffsetZ.Text))
            pubRes = comWriteParam(eTNT_ID.ID_wMagZoffset2, "Error writing Mag Zr Offset", NewOffset)
            If pubRes = False Then
                pubSettingsLog.LogIt("Z Offset", frmCurrentOffsetZ, lblOldOffsetZ.Text, Now(), "FAILED", pubUnits.SerialNum, False)
                GoTo Finished
            Else
                pubSettingsLog.LogIt("Z Offset", frmCurrentOffsetZ, lblOldOffsetZ.Text, Now(), "", pubUnits.SerialNum, False)
            End If
            frmCurrentOffsetZ = lblOldOffsetZ.Text
        End If
        ' Reached only after all three offsets succeed. The checkbox then shows that the Z offset
        ' is in use.
        chkUseZOffset.Checked = True

        ' Old gains are cached as raw integer text and sent through CInt. The cache takes the old
        ' string itself, so the next comparison matches exactly.
        If frmOldUsrMagXGain <> frmCurrentUsrMagXGain Then
            NewOffset = CInt(frmOldUsrMagXGain)
            pubRes = comWriteParam(eTNT_ID.ID_wUsrXgain, "Error writing X Gain", NewOffset)
            If pubRes = False Then
                ' Val on the already divided current gain does not change the number. A current
                ' 16384 and old 16000 log as "1.0000" to "0.9766".
                pubSettingsLog.LogIt("X", Format(Val((CDbl(frmCurrentUsrMagXGain) / 16384)), "0.0000"), Format((((CDbl(frmOldUsrMagXGain) / 16384))), "0.0000"), Now(), "FAILED", pubUnits.SerialNum, True)

                GoTo Finished
            Else
                pubSettingsLog.LogIt("X", Format(Val((CDbl(frmCurrentUsrMagXGain) / 16384)), "0.0000"), Format((((CDbl(frmOldUsrMagXGain) / 16384))), "0.0000"), Now(), "", pubUnits.SerialNum, True)
            End If
            frmCurrentUsrMagXGain = frmOldUsrMagXGain
        End If

        If frmOldUsrMagXyGain <> frmCurrentUsrMagXyGain Then
            NewOffset = CInt(frmOldUsrMagXyGain)
            pubRes = comWriteParam(eTNT_ID.ID_wUsrXYgain, "Error writing Xy Gain", NewOffset)
            If pubRes = False Then
                pubSettingsLog.LogIt("Xy", Format(Val((CDbl(frmCurrentUsrMagXyGain) / 16384)), "0.0000"), Format((CDbl(frmOldUsrMagXyGain) / 16384), "0.0000"), Now(), "FAILED", pubUnits.SerialNum, True)
                GoTo Finished
            Else
                pubSettingsLog.LogIt("Xy", Format(Val((CDbl(frmCurrentUsrMagXyGain) / 16384)), "0.0000"), Format((CDbl(frmOldUsrMagXyGain) / 16384), "0.0000"), Now(), "", pubUnits.SerialNum, True)
            End If
            frmCurrentUsrMagXyGain = frmOldUsrMagXyGain
        End If

        If frmOldUsrMagYGain <> frmCurrentUsrMagYGain Then
            NewOffset = CInt(frmOldUsrMagYGain)
            pubRes = comWriteParam(eTNT_ID.ID_wUsrYgain, "Error writing Y Gain", NewOffset)
            If pubRes = False Then
                pubSettingsLog.LogIt("Y", Format(Val((CDbl(frmCurrentUsrMagYGain) / 16384)), "0.0000"), Format((CDbl(frmOldUsrMagYGain) / 16384), "0.0000"), Now(), "FAILED", pubUnits.SerialNum, True)
                GoTo Finished
            Else
                pubSettingsLog.LogIt("Y", Format(Val((CDbl(frmCurrentUsrMagYGain) / 16384)), "0.0000"), Format((CDbl(frmOldUsrMagYGain) / 16384), "0.0000"), Now(), "", pubUnits.SerialNum, True)
            End If
            frmCurrentUsrMagYGain = frmOldUsrMagYGain
        End If

        If frmOldUsrMagYxGain <> frmCurrentUsrMagYxGain Then
            NewOffset = CInt(frmOldUsrMagYxGain)
            pubRes = comWriteParam(eTNT_ID.ID_wUsrYXgain, "Error writing Yx Gain", NewOffset)
            If pubRes = False Then
                pubSettingsLog.LogIt("Yx", Format(Val((CDbl(frmCurrentUsrMagYxGain) / 16384)), "0.0000"), Format((CDbl(frmOldUsrMagYxGain) / 16384), "0.0000"), Now(), "FAILED", pubUnits.SerialNum, True)
                GoTo Finished
            Else
                pubSettingsLog.LogIt("Yx", Format(Val((CDbl(frmCurrentUsrMagYxGain) / 16384)), "0.0000"), Format((CDbl(frmOldUsrMagYxGain) / 16384), "0.0000"), Now(), "", pubUnits.SerialNum, True)
            End If
            frmCurrentUsrMagYxGain = frmOldUsrMagYxGain
        End If

        ' The Z-related gains are restored only in 3D mode, judged by pubExternal2D rather than by
        ' the result's D3SoftIron as in Use New.
        If pubExternal2D = CALEXTERNAL_3D Then
            If frmOldUsrMagXzGain <> frmCurrentUsrMagXzGain Then
                NewOffset = CInt(frmOldUsrMagXzGain)
                pubRes = comWriteParam(eTNT_ID.ID_wUsrXZgain, "Error writing Xz Gain", NewOffset)
                If pubRes = False Then
                    pubSettingsLog.LogIt("Xz", Format(Val(frmCurrentUsrMagXzGain) / 16384, "0.0000"), Format((CDbl(frmOldUsrMagXzGain) / 16384), "0.0000"), Now(), "FAILED", pubUnits.SerialNum, True)
                    GoTo Finished
                Else
                    pubSettingsLog.LogIt("Xz", Format(Val(frmCurrentUsrMagXzGain) / 16384, "0.0000"), Format((CDbl(frmOldUsrMagXzGain) / 16384), "0.0000"), Now(), "", pubUnits.SerialNum, True)
                End If
                frmCurrentUsrMagXzGain = frmOldUsrMagXzGain
            End If

            If frmOldUsrMagYzGain <> frmCurrentUsrMagYzGain Then
                NewOffset = CInt(frmOldUsrMagYzGain)
                pubRes = comWriteParam(eTNT_ID.ID_wUsrYZgain, "Error writing Yz Gain", NewOffset)
                If pubRes = False Then
                    pubSettingsLog.LogIt("Yz", Format(Val(frmCurrentUsrMagYzGain) / 16384, "0.0000"), Format((CDbl(frmOldUsrMagYzGain) / 16384), "0.0000"), Now(), "FAILED", pubUnits.SerialNum, True)
                    GoTo Finished
                Else
                    pubSettingsLog.LogIt("Yz", Format(Val(frmCurrentUsrMagYzGain) / 16384, "0.0000"), Format((CDbl(frmOldUsrMagYzGain) / 16384), "0.0000"), Now(), "", pubUnits.SerialNum, True)
                End If
                frmCurrentUsrMagYzGain = frmOldUsrMagYzGain
            End If

            If frmOldUsrMagZxGain <> frmCurrentUsrMagZxGain Then
                NewOffset = CInt(frmOldUsrMagZxGain)
                pubRes = comWriteParam(eTNT_ID.ID_wUsrZXgain, "Error writing Zx Gain", NewOffset)
                If pubRes = False Then
                    pubSettingsLog.LogIt("Zx", Format(Val(frmCurrentUsrMagZxGain) / 16384, "0.0000"), Format((CDbl(frmOldUsrMagZxGain) / 16384), "0.0000"), Now(), "FAILED", pubUnits.SerialNum, True)
                    GoTo Finished
                Else
                    pubSettingsLog.LogIt("Zx", Format(Val(frmCurrentUsrMagZxGain) / 16384, "0.0000"), Format((CDbl(frmOldUsrMagZxGain) / 16384), "0.0000"), Now(), "", pubUnits.SerialNum, True)
                End If
                frmCurrentUsrMagZxGain = frmOldUsrMagZxGain
            End If

            If frmOldUsrMagZGain <> frmCurrentUsrMagZGain Then
                NewOffset = CInt(frmOldUsrMagZGain)
                pubRes = comWriteParam(eTNT_ID.ID_wUsrZgain, "Error writing Z Gain", NewOffset)
                If pubRes = False Then
                    pubSettingsLog.LogIt("Z", Format(Val(frmCurrentUsrMagZGain) / 16384, "0.0000"), Format((CDbl(frmOldUsrMagZGain) / 16384), "0.0000"), Now(), "FAILED", pubUnits.SerialNum, True)
                    GoTo Finished
                Else
                    pubSettingsLog.LogIt("Z", Format(Val(frmCurrentUsrMagZGain) / 16384, "0.0000"), Format((CDbl(frmOldUsrMagZGain) / 16384), "0.0000"), Now(), "", pubUnits.SerialNum, True)
                End If
                frmCurrentUsrMagZGain = frmOldUsrMagZGain
            End If

            If frmOldUsrMagZyGain <> frmCurrentUsrMagZyGain Then
                NewOffset = CInt(frmOldUsrMagZyGain)
                pubRes = comWriteParam(eTNT_ID.ID_wUsrZYgain, "Error writing Zy Gain", NewOffset)
                If pubRes = False Then
                    pubSettingsLog.LogIt("Zy", Format(Val(frmCurrentUsrMagZyGain) / 16384, "0.0000"), Format((CDbl(frmOldUsrMagZyGain) / 16384), "0.0000"), Now(), "FAILED", pubUnits.SerialNum, True)
                    GoTo Finished
                Else
                    pubSettingsLog.LogIt("Zy", Format(Val(frmCurrentUsrMagZyGain) / 16384, "0.0000"), Format((CDbl(frmOldUsrMagZyGain) / 16384), "0.0000"), Now(), "", pubUnits.SerialNum, True)
                End If
                frmCurrentUsrMagZyGain = frmOldUsrMagZyGain
            End If
        End If

        Dim i As Integer
        Dim OldString As String
        ' The flags are compared after trimming, so " 1" and "1" match. The old flag is sent as 1
        ' only when it is exactly "1" after trimming.
        If Trim(frmOldDoSoftIron) <> Trim(frmCurrentDoSoftIron) Then
            If Trim(frmOldDoSoftIron) = "1" Then i = 1 Else i = 0
            If Trim(frmCurrentDoSoftIron) = "1" Then
                OldString = "1"
            Else
                OldString = "0"
            End If
            pubRes = comWriteParam(eTNT_ID.ID_fDoSoftIron, "Error writing Do Soft Iron", i)
            If pubRes = False Then
                pubSettingsLog.LogIt("Use Soft Iron Gains", OldString, Trim(CStr(i)), Now(), "FAILED", pubUnits.SerialNum, False)
                GoTo Finished
            Else
                pubSettingsLog.LogIt("Use Soft Iron Gains", OldString, Trim(CStr(i)), Now(), "", pubUnits.SerialNum, False)
            End If
            frmCurrentDoSoftIron = Trim(frmOldDoSoftIron)
        End If

        ' The same trimmed comparison applies to the 3D soft-iron flag. Only a trimmed "1" sends
        ' 1.
        If Trim(frmOld3DSoftIron) <> Trim(frmCurrent3DSoftIron) Then
            If Trim(frmOld3DSoftIron) = "1" Then i = 1 Else i = 0
            If Trim(frmCurrent3DSoftIron) = "1" Then
                OldString = "1"
            Else
                OldString = "0"
            End If
            pubRes = comWriteParam(eTNT_ID.ID_fApplySoftIronToCCD, "Error writing 3D Soft Iron", i)
            If pubRes = False Then
                pubSettingsLog.LogIt("3D Soft Iron", OldString, Trim(CStr(i)), Now(), "FAILED", pubUnits.SerialNum, False)
                GoTo Finished
            Else
                pubSettingsLog.LogIt("3D Soft Iron", OldString, Trim(CStr(i)), Now(), "", pubUnits.SerialNum, False)
            End If
            frmCurrent3DSoftIron = Trim(frmOld3DSoftIron)
        End If

        ' Only a complete restore clears the unsaved state.
        frmNeedToApply = False

        ' The old column is bolded again to show that the original settings are back on the unit.
        lblOldOffsetX.Font = New Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        lblNewOffsetX.Font = New Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        lblOldOffsetY.Font = New Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        lblNewOffsetY.Font = New Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        lblOldOffsetZ.Font = New Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        lblNewOffsetZ.Font = New Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

        lblResults.Text = "Original offsets have been restored"

' Success and failure both end here with the Use buttons enabled again.
Finished:

        btnUseOld.Enabled = True
        btnUseNew.Enabled = True

    End Sub

    ''' <summary>
    ''' Clears the main status message, like the label and panel click handlers below.
    ''' </summary>
    Private Sub txtFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFile.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub
    ''' <summary>
    ''' Read is enabled only when the path is not blank. Focus moves to Browse when it is blank and
    ''' to Read otherwise.
    ''' </summary>
    Private Sub txtFile_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFile.TextChanged

        btnRead.Enabled = Not (Trim(txtFile.Text) = "")
        If Trim(txtFile.Text) = "" Then
            btnBrowse.Focus()
        Else
            btnRead.Focus()
        End If

    End Sub

    ''' <summary>
    ''' One-shot timer: it turns itself off on its first tick, then shows panHidden and sets the
    ''' caption after Load has finished.
    ''' </summary>
    Private Sub timResize_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timResize.Tick

        timResize.Enabled = False
        panHidden.Visible = True
        Text = FORM_CAPTION

    End Sub

    ''' <summary>
    ''' Clicks on passive areas clear the main window's status message and give focus back to the
    ''' form.
    ''' </summary>
    Private Sub panHidden_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panHidden.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblDiscardedMag_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDiscardedMag.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblDiscardedTilt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDiscardedTilt.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblEllipse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblEllipse.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblEllipsePercent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblEllipsePercent.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblFileOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFileOptions.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblLabelDiscardedMag_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelDiscardedMag.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblLabelDiscardedTilt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelDiscardedTilt.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblLabelEllipse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelEllipse.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblLabelFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelFile.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblLabelOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelOptions.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblLabelPitch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelPitch.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblLabelResults_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelResults.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblLabelRoll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelRoll.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblLabelVariation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelVariation.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    ''' <summary>
    ''' Clicking this indicator clears the main status message and refocuses the form.
    ''' </summary>
    Private Sub lblMagOutOfRange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMagOutOfRange.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub
    Private Sub lblNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblNew.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub
    Private Sub lblNewOffsetX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblNewOffsetX.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub
    Private Sub lblNewOffsetY_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblNewOffsetY.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub
    Private Sub lblNewOffsetZ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblNewOffsetZ.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub
    Private Sub lblNewVariation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblNewVariation.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub
    Private Sub lblNewVariationPercent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblNewVariationPercent.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblOffsetX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOffsetX.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblOffsetY_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOffsetY.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblOffsetZ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOffsetZ.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub
    Private Sub lblOld_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOld.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub
    Private Sub lblOldOffsetX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOldOffsetX.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub
    Private Sub lblOldOffsetY_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOldOffsetY.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub
    Private Sub lblOldOffsetZ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOldOffsetZ.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub
    Private Sub lblOldVariation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOldVariation.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub
    Private Sub lblOldVariationPercent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOldVariationPercent.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblPitch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblPitch.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblPitchDegree_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblPitchDegree.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblResults_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblResults.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub
    Private Sub lblRoll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRoll.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblRollDegree_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRollDegree.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblTiltOutOfRange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTiltOutOfRange.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    ''' <summary>
    ''' The timeout notice behaves like the other labels when clicked and does not hide itself.
    ''' </summary>
    Private Sub lblTimedOutResults_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTimedOutResults.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblTitle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTitle.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub
    Private Sub lblUseSoftIron_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUseSoftIron.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub
    Private Sub lblUseZOffset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUseZOffset.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub panFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panFile.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub panModeFrame_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panModeFrame.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub panResultsFrame_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panResultsFrame.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    ''' <summary>
    ''' Refreshes NetResize once the form is first displayed.
    ''' </summary>
    Private Sub frmRemoteMagCal_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        NetResize.Refresh()

    End Sub

    Private Sub lblOldEllipse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblOldEllipse.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    ''' <summary>
    ''' Last of the passive click handlers: it clears the status message and refocuses the form.
    ''' </summary>
    Private Sub lblOldEllipsePercent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblOldEllipsePercent.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

End Class
