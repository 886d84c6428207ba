' Manages the external magnetic calibration form and displays a finished calibration. ShowResults
' copies the results in pubMagCal into the shared pubExtCompensationData and pubExtCurveFitData
' records and fills the results panel from them. It compares the old and new variation to decide
' whether the old or the new offsets are highlighted. It then clears the sampling lines and graphs
' and resets the buttons for another run. Load sets the FORM_EXTERNAL bit in pubForms and disables
' Connect, FormClosed undoes both, and FormClosing asks before aborting a running calibration or
' leaving with unapplied offsets.
#Region " Imports "
Imports System.Math

Imports Ionic.Zip
Imports ZedGraph

Imports Compass

#End Region

Partial Public Class frmExternal
    Inherits System.Windows.Forms.Form

#Region " Variable Declarations "

#End Region

#Region " Form Handling "

    ''' <summary>
    ''' Can be called from any thread; iPort is used only when the call is re-queued. Under On Error
    ''' Resume Next a failing statement is skipped and the rest still runs, so the panel can end up
    ''' only partly filled.
    ''' </summary>
    Public Sub ShowResults(ByVal iPort As Short)

        'Displays the results

        On Error Resume Next
        Dim i As Integer
        ' Holds the ellipse distortion as a percentage, derived from the fit ratio further down.
        Dim dblVar As Double

        ' When called from another thread, the call is queued to the UI thread and returns at
        ' once.
        If InvokeRequired Then
            Dim Results As New ResultsDelegate(AddressOf ShowResults)
            BeginInvoke(Results, New Object() {iPort})
            ' Exit Sub skips calRemoveMagCalHandlers and DoEvents at the end, so those run only
            ' once, on the queued UI-thread call.
            Exit Sub
        Else
            ' Marks reception as over and results as finished, for other code that reads these
            ' shared flags.
            pubExtStartedToReceiveData = False
            pubExtFinishCalibResults = True

            pubCompass.MagCalType = 0
            ' The compass log is fetched here and again after the panel is filled.
            frmLog.comGetLog(True)

            ' Populate the pubExtCompensationData type.
            With pubExtCompensationData
                .HardOffsetX = pubMagCal.HardOffsetX
                .HardOffsetY = pubMagCal.HardOffsetY
                .HardOffsetZ = pubMagCal.HardOffsetZ
                ' The Zref offset is kept apart from HardOffsetZ; the 2D display path uses it for
                ' the Z column.
                .HardOffsetZref = pubMagCal.ZrefOffset

                .SoftOffsetX = pubMagCal.SoftOffsetX
                .SoftOffsetY = pubMagCal.SoftOffsetY
                .SoftOffsetZ = pubMagCal.SoftOffsetZ

                .OldXOffset = pubMagCal.OldXoffset
                .OldYOffset = pubMagCal.OldYoffset
                .OldZOffset = pubMagCal.OldZoffset
                .OldZrefOffset = pubMagCal.OldZrefOffset

                .OldVariation = pubMagCal.OldVar
                .NewVariation = pubMagCal.NewVar
                .SoftVariation = pubMagCal.SoftVar
                .HardVariation = pubMagCal.HardVar

                ' CShort turns the Boolean flags into -1 for True and 0 for False, so the If tests
                ' below treat any nonzero value as set.
                .DoSoftIron = CShort(pubMagCal.DoSoftIron)
                .ForceDoSoftIron = pubMagCal.ForceDoSoftIron
                .D3SoftIron = CShort(pubMagCal.Is3DSoftIron)
                .UsrXGain = pubMagCal.UsrXgain
                .UsrXYGain = pubMagCal.UsrXYgain
                .UsrXZGain = pubMagCal.UsrXZgain
                .UsrYXGain = pubMagCal.UsrYXgain
                .UsrYGain = pubMagCal.UsrYgain
                .UsrYZGain = pubMagCal.UsrYZgain
                .UsrZXGain = pubMagCal.UsrZXgain
                .UsrZYGain = pubMagCal.UsrZYgain
                .UsrZGain = pubMagCal.UsrZgain

                .OldDoSoftIron = pubMagCal.OldDoSoftIron

                .UseZRefOffset = CShort(pubMagCal.UseZrefOffset)
            End With

            ' Ellipse-fit coefficients and averaged tilt; of these, only Ratio, AvgPitch and
            ' AvgRoll are displayed below.
            With pubExtCurveFitData
                .a = pubMagCal.Coef_A
                .b = pubMagCal.Coef_B
                .C = pubMagCal.Coef_C
                .D = pubMagCal.Coef_D
                .E = pubMagCal.Coef_E
                .F = pubMagCal.Coef_F
                .Theta = pubMagCal.Theta
                .Ratio = pubMagCal.Ratio
                .s11 = pubMagCal.S11
                .s12 = pubMagCal.S12
                .s22 = pubMagCal.S22
                .AvgPitch = pubMagCal.AvgPitch
                .AvgRoll = pubMagCal.AvgRoll
            End With

            ' The Use Old and Use New buttons are re-shown when the results panel was hidden
            ' or a unit is connected to take results read from a file. The special no-unit
            ' view in Load shows the panel with the buttons hidden, so they stay hidden here.
            If panResultsFrame.Visible = False Or pubUnits.Valid Then
                btnUseOld.Visible = True
                btnUseNew.Visible = True
            End If

            ' Load places the results panel at the status panel's position, so exactly one of the
            ' two is shown.
            panResultsFrame.Visible = True
            panStatusFrame.Visible = False

            ' Soft iron can be toggled only after a live calibration and only when it is not
            ' forced.
            chkUseSoftIron.Enabled = (Not pubExternalFile And Not pubMagCal.ForceDoSoftIron)

            ' Force skipping the chooser.
            pubSkipClick = True

            lblOldOffsetX.Text = CStr(pubExtCompensationData.OldXOffset)
            lblOldOffsetY.Text = CStr(pubExtCompensationData.OldYOffset)
            ' For 3D the old Z column shows the true Z offset; otherwise it shows the Zref offset.
            If pubExternal2D = CALEXTERNAL_3D Then
                lblOldOffsetZ.Text = CStr(pubExtCompensationData.OldZOffset)
            Else
                lblOldOffsetZ.Text = CStr(pubExtCompensationData.OldZrefOffset)
            End If

            ' Each new offset is the computed correction plus the old offset, e.g. HardOffsetX 12
            ' and OldXOffset -5 display 7. The 2D path uses hard offsets with Zref for Z, and 3D
            ' picks soft-iron or hard-iron offsets by DoSoftIron.
            If pubExternal2D Then
                lblNewOffsetX.Text = CStr(pubExtCompensationData.HardOffsetX + pubExtCompensationData.OldXOffset)
                lblNewOffsetY.Text = CStr(pubExtCompensationData.HardOffsetY + pubExtCompensationData.OldYOffset)
                lblNewOffsetZ.Text = CStr(pubExtCompensationData.HardOffsetZref + pubExtCompensationData.OldZrefOffset)
            Else
                If pubExtCompensationData.DoSoftIron Then
                    lblNewOffsetX.Text = CStr(pubExtCompensationData.SoftOffsetX + pubExtCompensationData.OldXOffset)
                    lblNewOffsetY.Text = CStr(pubExtCompensationData.SoftOffsetY + pubExtCompensationData.OldYOffset)
                    lblNewOffsetZ.Text = CStr(pubExtCompensationData.SoftOffsetZ + pubExtCompensationData.OldZOffset)
                Else
                    lblNewOffsetX.Text = CStr(pubExtCompensationData.HardOffsetX + pubExtCompensationData.OldXOffset)
                    lblNewOffsetY.Text = CStr(pubExtCompensationData.HardOffsetY + pubExtCompensationData.OldYOffset)
                    lblNewOffsetZ.Text = CStr(pubExtCompensationData.HardOffsetZ + pubExtCompensationData.OldZOffset)
                End If
            End If

            ' set the Zref radio button
            If pubExternalFile Then
                ' For results from a file the box is locked and only mirrors the stored choice.
                chkUseZOffset.Enabled = False
                If pubExtCompensationData.UseZRefOffset Then
                    chkUseZOffset.Checked = True
                Else
                    chkUseZOffset.Checked = False
                End If
            Else
                ' For a live run the user may choose only in 2D vertical-reference mode with a
                ' nonzero Zref offset; otherwise the box is locked and checked.
                If optGeo2DVRef.Checked And (pubExtCompensationData.HardOffsetZref <> 0) Then
                    chkUseZOffset.Enabled = True
                    If pubExtCompensationData.UseZRefOffset Then
                        chkUseZOffset.Checked = True
                    Else
                        chkUseZOffset.Checked = False
                    End If
                Else
                    chkUseZOffset.Enabled = False
                    chkUseZOffset.Checked = True
                End If
            End If

            ' pubSkipClick is raised while the soft-iron box is set from data and lowered right
            ' after, so the later changes to both check boxes happen with it False.
            pubSkipClick = True

            ' set the Softiron radio button
            If pubExtCompensationData.DoSoftIron Then
                chkUseSoftIron.Checked = True
            Else
                chkUseSoftIron.Checked = False
            End If

            pubSkipClick = False

            ' Variations are stored in tenths and shown with one decimal, e.g. 37 displays "3.7".
            lblOldVariation.Text = Format(pubExtCompensationData.OldVariation / 10, "0.0")
            ' If the new variation is not lower, the old offsets are highlighted and Use Old
            ' becomes the default; otherwise the new ones are. For example, Old 42 and New 42 take
            ' this branch, while Old 42 and New 30 take the Else branch.
            If pubExtCompensationData.OldVariation <= pubExtCompensationData.NewVariation Then
                lblNewVariation.Text = Format(pubExtCompensationData.NewVariation / 10, "0.0")

                chkUseZOffset.Checked = True

                ' Lets not check the useSoftIron checkbox if it was skipped in SetupExternalCal
                chkUseSoftIron.Checked = False
                ' whether old and new same or different, go to highlight old
                lblOldOffsetX.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                lblOldOffsetY.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                lblOldOffsetZ.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))

                lblNewOffsetX.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                lblNewOffsetY.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                lblNewOffsetZ.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                ' After a live run, Use Old is enabled and focused. CInt(Not pubExternalFile)
                ' gives -1 live and 0 for a file, so FormClosing warns about unapplied offsets
                ' only after a live run.
                If Not pubExternalFile Then btnUseOld.Enabled = True ' default enabled in rc5
                If Not pubExternalFile Then btnUseOld.Focus() ' default focus in rc5
                frmNeedToApply = CInt(Not pubExternalFile)
            Else
                ' A 2D file with Zref shows the old variation. A live 2D run shows NewVariation
                ' for either option. 3D shows the soft-iron or hard-iron variation according to
                ' DoSoftIron.
                If pubExternal2D Then
                    If pubExternalFile Then
                        If pubExtCompensationData.UseZRefOffset Then
                            lblNewVariation.Text = Format(pubExtCompensationData.OldVariation / 10, "0.0")
                        Else
                            lblNewVariation.Text = Format(pubExtCompensationData.NewVariation / 10, "0.0")
                        End If
                    Else
                        If optGeo2D.Checked Then
                            lblNewVariation.Text = Format(pubExtCompensationData.NewVariation / 10, "0.0")
                        Else
                            lblNewVariation.Text = Format(pubExtCompensationData.NewVariation / 10, "0.0")
                        End If
                    End If
                Else
                    If pubExtCompensationData.DoSoftIron Then
                        lblNewVariation.Text = Format(pubExtCompensationData.SoftVariation / 10, "0.0")
                    Else
                        lblNewVariation.Text = Format(pubExtCompensationData.HardVariation / 10, "0.0")
                    End If
                End If

                ' highlight new and label it as a recommendation for old and a decision for 2D file
                lblOldOffsetX.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                lblOldOffsetY.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                lblOldOffsetZ.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                lblNewOffsetX.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                lblNewOffsetY.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                lblNewOffsetZ.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                ' Mirrors the old branch: after a live run, Use New becomes the enabled, focused
                ' default, and frmNeedToApply is set the same way.
                If Not pubExternalFile Then btnUseNew.Enabled = True ' default enabled in rc5
                If Not pubExternalFile Then btnUseNew.Focus() ' default focus in rc5
                frmNeedToApply = CInt(Not pubExternalFile)
            End If

            ' Measures how far the fitted ratio is from a circle, e.g. Ratio 0.966 gives
            ' |−0.034|·100 = 3.4.
            dblVar = Abs(pubExtCurveFitData.Ratio - 1) * 100

            lblOldEllipse.Text = Format(dblVar, "0.0")
            ' Reads the check box rather than DoSoftIron; the old branch clears the box, so the
            ' two can differ. A checked box shows zero residual distortion.
            If Not chkUseSoftIron.Checked Then
                lblEllipse.Text = Format(dblVar, "0.0")
            Else
                lblEllipse.Text = "0.0"
            End If


            lblPitch.Text = Format(pubExtCurveFitData.AvgPitch, "0.0")
            lblRoll.Text = Format(pubExtCurveFitData.AvgRoll, "0.0")

            ' Discarded sample counts and their captions are shown only when the count is
            ' positive.
            lblLabelDiscardedMag.Visible = (pubExtDiscardedMag > 0)
            lblDiscardedMag.Visible = (pubExtDiscardedMag > 0)
            lblDiscardedMag.Text = CStr(pubExtDiscardedMag)
            lblLabelDiscardedTilt.Visible = (pubExtDiscardedTilt > 0)
            lblDiscardedTilt.Visible = (pubExtDiscardedTilt > 0)
            lblDiscardedTilt.Text = CStr(pubExtDiscardedTilt)

            pubSkipClick = False

            frmLog.comGetLog(True)

            ' Clears the points of each sampling line, then drops the line lists and the count so
            ' the next run starts empty.
            For i = 0 To pubLineCount - 1
                listLine(i).TheLine.Clear()
            Next i
            pubLineCount = 0
            pubLine = Nothing
            listLine = Nothing
            listSampleLine.Clear()
            listSampleX.Clear()
            Clear3DGraphs()

            ' Resets the collection controls for a fresh run: Start is enabled, and Sample and
            ' Finish are disabled until collection begins.
            lblSaved.Text = "0"
            lblDiscarded.Text = "0"
            lblStatus.Text = ""
            lblStatus.ForeColor = Color.Navy
            btnStart.Enabled = True
            btnSample.Enabled = False
            btnFinish.Enabled = False
            pubRes = CInt(calExternalStop(False))

            ' The external file series counter is advanced only after a live calibration.
            If pubExternalFile = False Then
                fileIncExtFileSeries()
            End If

            Cursor.Current = Cursors.Default

        End If
        ' Reached only on the UI-thread path; DoEvents lets the queued UI updates process before
        ' returning.
        calRemoveMagCalHandlers()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Restores the design size and centres the form in the MDI client area. The vertical space
    ''' excludes the menu strip, tool strip and status panel. With integer division, a client width
    ''' of 1000 and a width of 600 give Left = 200.
    ''' </summary>
    Public Sub RestoreForm()

        Me.Width = ORIGINAL_WIDTH
        Me.Height = ORIGINAL_HEIGHT
        Me.Left = (mdiMain.ClientSize.Width - ORIGINAL_WIDTH) \ 2
        Me.Top = (mdiMain.ClientSize.Height - mdiMain.MenuStrip.Height - mdiMain.ToolStrip.Height - mdiMain.panStatus.Height - ORIGINAL_HEIGHT) \ 2

    End Sub

    ''' <summary>
    ''' Checks the form's Windows-menu entry when the form activates, if that entry exists.
    ''' </summary>
    Private Sub frmExternal_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If Not IsNothing(pubMnuItem_CalMag) Then
            pubMnuItem_CalMag.Checked = True
        End If
    End Sub

    Private Sub frmExternal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        ' Unlike the Activated, GotFocus and Deactivate handlers, this handler does not test the
        ' menu item for Nothing first.
        pubMnuItem_CalMag.Checked = True
        mdiMain.SetMessage(False, "")
        Focus()
    End Sub

    ''' <summary>
    ''' Unchecks the form's Windows-menu entry when the form deactivates, if that entry exists.
    ''' </summary>
    Private Sub frmExternal_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        ' uncheck menu when it leaves focus
        If Not IsNothing(pubMnuItem_CalMag) Then
            pubMnuItem_CalMag.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Undoes what Load and the menu setup registered: the menu entry, its handler and the form
    ''' bit.
    ''' </summary>
    Private Sub frmExternal_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Add handling of up to 8 windows in the form window menu.

        RemoveHandler pubMnuItem_CalMag.Click, AddressOf MenuClick
        mdiMain.mnuWindows.DropDownItems.Remove(pubMnuItem_CalMag)
        ' The separator stays visible only while more than seven items remain in the Windows menu.
        mdiMain.mnuWindowsSep2.Visible = (mdiMain.mnuWindows.DropDownItems.Count > 7)

        ' this is a clue that a cal procedure needs to be stopped in formClosing!
        pubLineCount = 0

        'fromSetup is a special case
        If (pubForms And FORM_ONBOARD) <> FORM_ONBOARD Then
            ' Connect is re-enabled only when the onboard form is not open, and never in CD-only
            ' mode.
            mdiMain.mnuToolsConnect.Enabled = Not pubCDOnly
            mdiMain.tsbConnect.Enabled = Not pubCDOnly
        End If

        ' Clears just the FORM_EXTERNAL bit, leaving other open-form bits intact.
        pubForms = pubForms And (Not CLng(FORM_EXTERNAL))

    End Sub

    ''' <summary>
    ''' Runs two independent checks: one for a calibration still running, and one for offsets not
    ''' yet applied.
    ''' </summary>
    Private Sub frmExternal_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim eCalState As eCalibrateStates
        Dim msg As String

        ' A Start button reading "&Cancel" signals that a calibration is in progress.
        If btnStart.Text = "&Cancel" Then
            pubDialogRes = MessageBox.Show("Are you sure that you want to cancel the current operation?", Application.ProductName, _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If pubDialogRes = Windows.Forms.DialogResult.Yes Then
                'user really wants to quit
                pubCancel = True
                ' For a file, no unit is contacted. For a live run, a thread-exit error triggers a
                ' reconnect; GoTo TryAgain lands on Loop and resends the abort. If reconnecting
                ' fails, End terminates the application.
                Do
                    If pubExternalFile Then
                        eCalState = eCalibrateStates.CAL_DESTROYING_OBJECT
                    Else
                        eCalState = pubCompass.CalibrateCmd(eCalibrateCmd.CAL_ABORT_CMD)
                        frmLog.comGetLog(True)

                        If eCalState = eCalibrateStates.CAL_THREAD_EXIT_ERROR Then
                            If utilRetryAfterDisconnect() Then
                                GoTo TryAgain
                            Else
                                End
                            End If
                        End If
                    End If
                    Exit Do
TryAgain:
                Loop
                EnableOptions(True)
                lblStatus.Text = "External Calibration Cancelled"
                lblStatus.ForeColor = Color.Navy
                ' Any abort result other than destroying-object or ready is reported as an error.
                If eCalState <> eCalibrateStates.CAL_DESTROYING_OBJECT And eCalState <> eCalibrateStates.CAL_READY Then
                    msg = "Unexpected return from Cal Abort command:  " & comGeteCalibrateStateString(eCalState)
                    mainReportError("", msg, REPORT_ERROR)
                End If
                If btnStart.Text <> "&Cancel" Then
                    ' calExternalStop runs here only if the Start button no longer reads Cancel.
                    pubRes = CInt(calExternalStop(False))
                End If
                ' Unlike ShowResults, the file series is advanced here even in file mode.
                fileIncExtFileSeries()
            Else
                ' Declining keeps the form open and shows the timed-out labels. A "Reading data
                ' from unit..." status is cleared.
                e.Cancel = True
                lblTimedOutStatus.Visible = True
                lblTimedOutResults.Visible = True
                If lblStatus.Text = "Reading data from unit..." Then
                    lblStatus.Text = ""
                    lblResults.Text = ""
                End If
            End If
        End If

        ' Runs even when the close was already cancelled above, so the user can get a second
        ' question.
        If frmNeedToApply Then
            msg = "Recommended offsets have not been saved." & vbCrLf & vbCrLf & "Exit without saving offsets?"
            pubDialogRes = MessageBox.Show(msg, Application.ProductName, _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

            Select Case pubDialogRes
                Case Windows.Forms.DialogResult.Yes
                    frmNeedToApply = False

                Case Else
                    e.Cancel = True

            End Select
        End If

    End Sub

    Private Sub frmExternal_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ' put menu check here also and use if in activated procedure
        If Not IsNothing(pubMnuItem_CalMag) Then
            pubMnuItem_CalMag.Checked = True
        End If
    End Sub

    Private Sub frmExternal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter is swallowed to avoid the beep. Esc acts as Cancel only while a run is in progress
        ' and Start is enabled.
        Const KEY_ENTER As Short = 13
        Const KEY_ESC As Short = 27

        ' prevent beep when hit enter because default button is currently selected
        Select Case e.KeyChar
            Case ChrW(KEY_ENTER)
                e.KeyChar = Chr(0)

            Case ChrW(KEY_ESC)
                e.KeyChar = Chr(0)
                If btnStart.Enabled = True And btnStart.Text = "&Cancel" Then
                    btnStart.PerformClick()
                End If
        End Select

    End Sub

    Private Sub frmExternal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Enables double-buffered user painting to reduce flicker on the graphs.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or _
            ControlStyles.UserPaint Or _
            ControlStyles.OptimizedDoubleBuffer, True)

        ' Registers the form as open in pubForms; FormClosed clears this bit.
        pubForms = pubForms Or FORM_EXTERNAL

        ' Uses the same help file as frmHidden.
        HelpProvider.HelpNamespace = frmHidden.HelpProvider.HelpNamespace


        Set2DGraph()
        ' Stacks the results panel over the status panel and the file panel over the collection
        ' panel; visibility later chooses which one shows.
        panResultsFrame.Left = panStatusFrame.Left
        panResultsFrame.Top = panStatusFrame.Top
        pan2DHidden.Left = pan3DHidden.Left + pan3DHidden.Width - pan2DHidden.Width
        pan2DHidden.Top = pan3DHidden.Top

        lblResults.Text = ""

        panFile.Left = panCol.Left
        panFile.Top = panCol.Top

        ' Switch is shown for gyro units above revision 560 or AV units, and is enabled only with
        ' a valid unit.
        btnSwitch.Visible = (pubUnits.IsGyro And pubUnits.Rev > 560) Or pubUnits.IsAV
        btnSwitch.Enabled = pubUnits.Valid

        GetFormData()

        ' Connect stays disabled while this form is open; FormClosed restores it.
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

        ' Clears the cancel and unapplied-offset flags so nothing carries over from a previous
        ' instance.
        pubCancel = False
        frmNeedToApply = False

        ' for labels around graph
        lblN.Left = zed2DGraph.Left
        lblN.Width = zed2DGraph.Width
        lblS.Left = zed2DGraph.Left
        lblS.Width = zed2DGraph.Width
        lblS.Top = zed2DGraph.Top + zed2DGraph.Height
        lblW.Top = zed2DGraph.Top
        lblW.Height = zed2DGraph.Height
        lblE.Top = zed2DGraph.Top
        lblE.Height = zed2DGraph.Height
        lblE.Left = zed2DGraph.Left + zed2DGraph.Width

        EnableOptions(True)

        ' With no valid unit in special mode, only the results view is shown, with the apply and
        ' restart buttons hidden. ShowResults keeps them hidden.
        If pubUnits.Valid = False And pubSpecial Then
            panCol.Visible = False
            panFile.Visible = optGeo3DFile.Checked Or optGeo2DFile.Checked
            chkUseZOffset.Checked = False
            chkUseSoftIron.Enabled = False
            chkUseSoftIron.Checked = False
            btnUseOld.Visible = False
            btnUseNew.Visible = False
            btnRestart.Visible = False
            panStatusFrame.Visible = False
            panResultsFrame.Visible = True
        End If

        Focus()
        Cursor.Current = Cursors.Default

    End Sub

#End Region

End Class
