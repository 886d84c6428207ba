' Handles the buttons of the external magnetic calibration form: starting and cancelling a run,
' taking, pausing and resuming samples, removing the last sample and resetting the display. The
' shared counter pubExtSampleIndex holds the number of saved samples and the next free slot in the
' pubExt2DSamplePoints and pubExt3DSamplePoints buffers. In 2D mode samples are plotted as line
' segments kept in matching pubLine and listLine arrays, and each Resume starts a new segment. In
' 3D mode three bar charts show how the X, Y and Z readings fall into bins bounded by
' pubExtDivisions, with counts kept in pubExtMagXCount, pubExtMagYCount and pubExtMagZCount. The
' captions of btnStart and btnSample decide what a click does, so the text set on them drives the
' state.
Partial Public Class frmExternal
    Inherits System.Windows.Forms.Form

#Region " Class Variables "

#End Region

#Region " Control Events "
    ''' <summary>
    ''' Rolls back the newest saved sample. The compass is asked to discard one sample first, and
    ''' the local buffer, counter label and plots change only if it answers TUNE_SUCCESS.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click

        Dim pointPairList1 As New ZedGraph.PointPairList
        Dim intReq, idx, tmp As Integer
        Dim c As ZedGraph.BarItem
        Dim reqStatus As Compass.eReqStatus

        ' Sort out the disabled state
        If pubExtSampleIndex <= 0 Then Exit Sub

        ' Discard only 1 sample
        reqStatus = pubMagCal.DiscardMagCalSamples(1)
        ' Collects the log after the compass request, before its result is acted on; the same call
        ' follows every compass command in this file.
        frmLog.comGetLog(True)
        If reqStatus = Compass.eReqStatus.TUNE_SUCCESS Then
            ' In 2D the removed sample is the last filled slot, pubExtSampleIndex - 1, and it is
            ' zeroed before the index drops.
            If pubExternal2D Then
                ' Remove the sample point from the list
                pubExt2DSamplePoints(pubExtSampleIndex - 1).X = 0
                pubExt2DSamplePoints(pubExtSampleIndex - 1).Y = 0
            End If

            ' After this decrement pubExtSampleIndex equals the removed sample's slot, which is
            ' why the 3D branch reads pubExt3DSamplePoints(pubExtSampleIndex) without subtracting
            ' one.
            pubExtSampleIndex = pubExtSampleIndex - 1

            ' Manage the UI
            Me.lblSaved.Text = CStr(pubExtSampleIndex)

            If pubExternal2D Then
                ' Every 2D segment is thrown away, not just trimmed, and the remaining samples are
                ' redrawn below as one series in pubSampleX, so segment boundaries made by Resume
                ' are lost after a removal.
                For intReq = 0 To pubLineCount - 1
                    listLine(intReq).TheLine.Clear()
                Next intReq
                pubLineCount = 0
                Erase pubLine
                Erase listLine
                listSampleLine.Clear()
                listSampleX.Clear()

                'sampleXList empty, repopulate from buffer.
                ip = CType(pubSampleX.Points, ZedGraph.IPointListEdit)
                If Not IsNothing(ip) Then
                    ' Points are added as (Y, X), so the horizontal axis carries the Y reading;
                    ' the pause path in btnSample_Click uses the same order.
                    For intReq = 0 To pubExtSampleIndex - 1
                        ip.Add(pubExt2DSamplePoints(intReq).Y, pubExt2DSamplePoints(intReq).X)
                    Next intReq
                    Me.zed2DGraph.Refresh()
                End If
            Else

                ' With no samples left the bars could not be normalised, because the divisor below
                ' would be zero, so the graphs are cleared and the 3D work is skipped.
                If pubExtSampleIndex <= 0 Then
                    Clear3DGraphs()
                    GoTo skip
                End If

                '3D X graph
                idx = 0
                intReq = 0
                Do
                    If pubExt3DSamplePoints(pubExtSampleIndex).X <= pubExtDivisions(intReq) Then
                        Exit Do
                    Else
                        idx = idx + 1
                    End If
                    intReq = intReq + 1
                Loop While intReq <= HIDIVISIONS - 1
                If idx >= HIDIVISIONS Then idx = HIDIVISIONS - 1
                ' Only this one bin is decremented, so the counts must have been built from
                ' exactly the samples still in the buffer.
                pubExtMagXCount(idx) = pubExtMagXCount(idx) - 1

                Me.grph3DMagX.GraphPane.CurveList.Clear()
                pointPairList1.Clear()

                ' Each bar is the share of the remaining samples in that bin, such as 3 of 12
                ' giving 0.25. The divisor is the already decremented index.
                For tmp = 0 To HIDIVISIONS - 1
                    pointPairList1.Add(CType(tmp, Double), CType(CDbl(pubExtMagXCount(tmp)) / CDbl(pubExtSampleIndex), Double))
                Next
                c = Me.grph3DMagX.GraphPane.AddBar("", pointPairList1, Color.Blue)
                c.Bar.Border.Color = Color.Blue
                c.Bar.Fill.Type = ZedGraph.FillType.Solid
                Me.grph3DMagX.Refresh()

                '3D Y graph
                idx = 0
                intReq = 0
                Do
                    If pubExt3DSamplePoints(pubExtSampleIndex).Y <= pubExtDivisions(intReq) Then
                        Exit Do
                    Else
                        idx = idx + 1
                    End If
                    intReq = intReq + 1
                Loop While intReq <= HIDIVISIONS - 1
                If idx >= HIDIVISIONS Then idx = HIDIVISIONS - 1
                pubExtMagYCount(idx) = pubExtMagYCount(idx) - 1

                Me.grph3DMagY.GraphPane.CurveList.Clear()
                pointPairList1.Clear()
                For tmp = 0 To HIDIVISIONS - 1
                    pointPairList1.Add(CType(tmp, Double), CType(CDbl(pubExtMagYCount(tmp)) / CDbl(pubExtSampleIndex), Double))
                Next
                c = Me.grph3DMagY.GraphPane.AddBar("", pointPairList1, Color.Blue)
                c.Bar.Border.Color = Color.Blue
                c.Bar.Fill.Type = ZedGraph.FillType.Solid
                Me.grph3DMagY.Refresh()

                '3D Z graph
                idx = 0
                intReq = 0
                Do
                    If pubExt3DSamplePoints(pubExtSampleIndex).Z <= pubExtDivisions(intReq) Then
                        Exit Do
                    Else
                        idx = idx + 1
                    End If
                    intReq = intReq + 1
                Loop While intReq <= HIDIVISIONS - 1
                If idx >= HIDIVISIONS Then idx = HIDIVISIONS - 1
                pubExtMagZCount(idx) = pubExtMagZCount(idx) - 1

                Me.grph3DMagZ.GraphPane.CurveList.Clear()
                pointPairList1.Clear()
                For tmp = 0 To HIDIVISIONS - 1
                    pointPairList1.Add(CType(tmp, Double), CType(CDbl(pubExtMagZCount(tmp)) / CDbl(pubExtSampleIndex), Double))
                Next
                c = Me.grph3DMagZ.GraphPane.AddBar("", pointPairList1, Color.Blue)
                c.Bar.Border.Color = Color.Blue
                c.Bar.Fill.Type = ZedGraph.FillType.Solid
                Me.grph3DMagZ.Refresh()

                ' The slot is zeroed only after all three searches, since they read these values.
                pubExt3DSamplePoints(pubExtSampleIndex).X = 0
                pubExt3DSamplePoints(pubExtSampleIndex).Y = 0
                pubExt3DSamplePoints(pubExtSampleIndex).Z = 0
            End If

skip:
            ' Remove is disabled once nothing is left. Finish is checked again against the 2D or
            ' 3D minimum, so a removal can disable it.
            If pubExtSampleIndex = 0 Then Me.btnRemove.Enabled = False
            If pubExternal2D Then
                Me.btnFinish.Enabled = (pubExtSampleIndex >= MIN2DSAMPLECOUNT)

            Else
                Me.btnFinish.Enabled = (pubExtSampleIndex >= MIN3DSAMPLECOUNT)
            End If

        Else
            ' On failure nothing local changes, and the method leaves before the prompt at its end
            ' is restored.
            Me.lblStatus.ForeColor = System.Drawing.Color.Red
            Me.lblStatus.Text = "Previous sample not removed.  Error Code = " & CStr(reqStatus)
            frmLog.LogIt(Format(System.DateTime.Now, "HH:mm:ss.fff") & " " & Me.lblStatus.Text)
            Exit Sub
        End If

        Me.lblStatus.Text = "Click Sample button to take a reading"

    End Sub

    ''' <summary>
    ''' Clears the results display for a new run. If recommended offsets are still unapplied, the
    ''' user must confirm discarding them, and answering No leaves everything as it was.
    ''' </summary>
    Private Sub btnRestart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestart.Click

        If frmNeedToApply Then
            Dim str As String

            str = "Recommended offsets have not been saved." & vbCrLf & vbCrLf & _
                  "Discard recommended offsets?"
            ' Button2, No, is the default, so pressing Enter keeps the offsets.
            pubDialogRes = MessageBox.Show(str, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

            Select Case pubDialogRes
                Case System.Windows.Forms.DialogResult.Yes
                    frmNeedToApply = False
                Case System.Windows.Forms.DialogResult.No
                    Exit Sub
            End Select

        End If

        EnableOptions(True)

        ' Old and new offsets, variation, ellipse, pitch and roll readouts are blanked, and the Z
        ' offset and soft iron options are unticked.
        Me.lblOldOffsetX.Text = ""
        Me.lblOldOffsetY.Text = ""
        Me.lblOldOffsetZ.Text = ""

        Me.lblNewOffsetX.Text = ""
        Me.lblNewOffsetY.Text = ""
        Me.lblNewOffsetZ.Text = ""

        Me.chkUseZOffset.Checked = False
        Me.chkUseSoftIron.Checked = False

        Me.lblOldVariation.Text = ""
        Me.lblNewVariation.Text = ""
        Me.lblOldEllipse.Text = ""
        Me.lblEllipse.Text = ""
        Me.lblPitch.Text = ""
        Me.lblRoll.Text = ""

        ' Set the status info to cleared
        Me.lblTimedOutStatus.Visible = False
        Me.lblTimedOutResults.Visible = False

        ' The discard counters are zeroed along with hiding their labels, so the next run counts
        ' from zero.
        Me.lblLabelDiscardedMag.Visible = False
        Me.lblDiscardedMag.Visible = False
        pubExtDiscardedMag = 0

        Me.lblLabelDiscardedTilt.Visible = False
        Me.lblDiscardedTilt.Visible = False
        pubExtDiscardedTilt = 0

        ' In file mode focus moves to Read when it is enabled and the frames stay as they are.
        ' Otherwise the status frame replaces the results frame and focus moves to Start.
        If pubExternalFile Then
            If Me.btnRead.Enabled Then
                Me.btnRead.Focus()
            End If
        Else
            Me.panStatusFrame.Visible = True
            Me.panResultsFrame.Visible = False
            Me.btnStart.Focus()
        End If

    End Sub

    ''' <summary>
    ''' One button plays three roles chosen by its exact caption, ampersand included. "&amp;Sample"
    ''' takes one reading in multi-step mode, "&amp;Pause" halts collection and may drop samples
    ''' taken just before the pause, and "&amp;Resume" restarts collection.
    ''' </summary>
    Private Sub btnSample_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSample.Click
        Dim calibStatus As Compass.eCalibrateStates
        Dim intReq, idx As Integer
        Dim c As ZedGraph.BarItem
        Dim pointPairList1 As New ZedGraph.PointPairList
        Dim tmp1, tmp As Integer
        Dim reqStatus As Compass.eReqStatus
        Dim str As String
        Dim count As Integer

        Select Case btnSample.Text
            Case "&Sample"
                ' Sample does nothing unless the multi-step option is selected.
                If Me.optColMultiStep.Checked Then
                    ' Multi-Step calibration
                    ' Update the interface
                    Me.lblMagOutOfRange.Visible = False
                    Me.lblTiltOutOfRange.Visible = False

                    Cursor.Current = Cursors.WaitCursor
                    ' Sample, Remove and Finish are disabled while the trigger is sent; this
                    ' method does not enable them again.
                    Me.btnSample.Enabled = False
                    Me.btnRemove.Enabled = False
                    Me.btnFinish.Enabled = False

                    ' Any reply other than command asserted, results ready or collect/save sample
                    ' counts as failure. The run is then stopped and the file series advanced.
                    calibStatus = pubCompass.CalibrateCmd(Compass.eCalibrateCmd.CAL_TRIGGER_SAMPLE_CMD)
                    frmLog.comGetLog(True)
                    Me.lblStatus.ForeColor = System.Drawing.Color.Blue
                    Me.lblStatus.Text = "Click Sample button to take a reading"

                    ' Take action depending on the response
                    If calibStatus <> Compass.eCalibrateStates.CAL_COMMAND_ASSERTED And _
                        calibStatus <> Compass.eCalibrateStates.CAL_RESULTS_READY And _
                        calibStatus <> Compass.eCalibrateStates.CAL_COLLECT_SAVE_SAMPLE Then
                        ' Something went wrong
                        pubRes = CInt(calExternalStop(False))
                        fileIncExtFileSeries()
                    End If
                End If

            Case "&Pause"
                ' Calibration is running, so we need to stop it
                btnSample.Text = "&Resume"
                ' The caption now reads "&Resume", so the next click takes the Resume case.
                Me.ToolTip.SetToolTip(btnSample, "Resume calibration")
                lbl2DPaused.Visible = True
                lbl3DPaused.Visible = True

                ' Make the compass discard samples (perhaps).
                pubExtIgnoreCount = pubExtTimeoutCount
                ' The form's and the compass's ignore counts are both set to the timeout count,
                ' keeping the two equal.
                pubCompass.IgnoreCount = pubExtTimeoutCount

                ' Recent samples are discarded only in timed mode when an ignore count was in
                ' force before the pause. tmp is that count divided by (pubExtTimeSkip + 1),
                ' rounded up. The division is exact when there is no remainder; otherwise adding
                ' 0.5 before the conversion to Integer rounds up, so 10 / (3 + 1) = 2.5, plus 0.5,
                ' gives 3.
                If pubExternalMode = CALEXTERNAL_TIME And pubExtBeforePauseIgnoreCount > 0 Then
                    If pubExtBeforePauseIgnoreCount Mod (pubExtTimeSkip + 1) = 0 Then
                        tmp = pubExtBeforePauseIgnoreCount / (pubExtTimeSkip + 1)
                    Else
                        tmp = pubExtBeforePauseIgnoreCount / (pubExtTimeSkip + 1) + 0.5
                    End If

                    ' count is the smaller of tmp and the samples saved since the last pause, so
                    ' no more are dropped than were collected in this stretch.
                    If pubExtCountSincePause < tmp Then
                        count = pubExtCountSincePause
                    Else
                        count = tmp
                    End If

                    reqStatus = pubMagCal.DiscardMagCalSamples(count)
                    frmLog.comGetLog(True)
                    If reqStatus <> Compass.eReqStatus.TUNE_SUCCESS Then
                        Me.lblStatus.ForeColor = System.Drawing.Color.Red
                        Me.lblStatus.Text = "Sample not ignored.  Error Code = " & CStr(reqStatus)
                        frmLog.LogIt(Format(System.DateTime.Now, "HH:mm:ss.fff") & " " & Me.lblStatus.Text)
                        ' A failed discard zeroes count, so the label, index and buffer updates
                        ' below change nothing.
                        count = 0
                    End If
                    ' Both labels are adjusted from their own text through Val, so they must
                    ' already hold the discarded and saved totals.
                    lblDiscarded.Text = CStr(Val(lblDiscarded.Text) + count)
                    lblSaved.Text = CStr(Val(lblSaved.Text) - count)
                    pubExtCountSincePause = 0
                    pubExtSampleIndex = pubExtSampleIndex - count

                    If pubExternal2D Then
                        ' The dropped slots are the count slots starting at the new index, just
                        ' past the last kept sample.
                        For intReq = pubExtSampleIndex To pubExtSampleIndex + count - 1
                            pubExt2DSamplePoints(intReq).X = 0
                            pubExt2DSamplePoints(intReq).Y = 0
                        Next
                    End If

                    If pubExternal2D Then

                        ' Only the current segment, the last one, is cleared and then refilled
                        ' from its StartIndex up to the new end, so earlier segments keep their
                        ' points. This needs pubLineCount to be at least 1.
                        listLine(pubLineCount - 1).TheLine.Clear()
                        listSampleLine.Clear()
                        listSampleX.Clear()

                        ' pubExternalMode is tested as a Boolean here, so the refill runs for any
                        ' non-zero mode.
                        If pubExternalMode Then
                            ip = CType(pubLine(pubLineCount - 1).Points, ZedGraph.IPointListEdit)
                            If Not IsNothing(ip) Then
                                'put everything from our buffer back into the graph
                                For intReq = listLine(pubLineCount - 1).StartIndex To pubExtSampleIndex - 1
                                    ip.Add(pubExt2DSamplePoints(intReq).Y, pubExt2DSamplePoints(intReq).X)
                                Next
                                Me.zed2DGraph.Refresh()
                            End If
                        End If
                    Else

                        ' As in btnRemove_Click, an empty buffer would mean dividing by zero, so
                        ' the graphs are cleared and the 3D work is skipped.
                        If pubExtSampleIndex <= 0 Then
                            Clear3DGraphs()
                            GoTo skip
                        End If

                        ' Several samples may have gone, so the bins are rebuilt rather than
                        ' decremented. ReDim without Preserve zeroes every count, and each
                        ' remaining sample is binned again with the same search as in
                        ' btnRemove_Click.
                        ReDim pubExtMagXCount(HIDIVISIONS - 1)
                        ReDim pubExtMagYCount(HIDIVISIONS - 1)
                        ReDim pubExtMagZCount(HIDIVISIONS - 1)

                        For tmp1 = 0 To pubExtSampleIndex - 1
                            '3D X graph
                            idx = 0
                            intReq = 0
                            Do
                                If pubExt3DSamplePoints(tmp1).X <= pubExtDivisions(intReq) Then
                                    Exit Do
                                Else
                                    idx = idx + 1
                                End If
                                intReq = intReq + 1
                            Loop While intReq <= HIDIVISIONS - 1
                            If idx >= HIDIVISIONS Then idx = HIDIVISIONS - 1
                            pubExtMagXCount(idx) = pubExtMagXCount(idx) + 1

                            '3D Y graph
                            idx = 0
                            intReq = 0
                            Do
                                If pubExt3DSamplePoints(tmp1).Y <= pubExtDivisions(intReq) Then
                                    Exit Do
                                Else
                                    idx = idx + 1
                                End If
                                intReq = intReq + 1
                            Loop While intReq <= HIDIVISIONS - 1
                            If idx >= HIDIVISIONS Then idx = HIDIVISIONS - 1
                            pubExtMagYCount(idx) = pubExtMagYCount(idx) + 1

                            '3D Z graph
                            idx = 0
                            intReq = 0
                            Do
                                If pubExt3DSamplePoints(tmp1).Z <= pubExtDivisions(intReq) Then
                                    Exit Do
                                Else
                                    idx = idx + 1
                                End If
                                intReq = intReq + 1
                            Loop While intReq <= HIDIVISIONS - 1
                            If idx >= HIDIVISIONS Then idx = HIDIVISIONS - 1
                            pubExtMagZCount(idx) = pubExtMagZCount(idx) + 1
                        Next tmp1

                        ' The dropped slots are zeroed after re-binning; the loop above reads only
                        ' slots below the new index.
                        For intReq = pubExtSampleIndex To pubExtSampleIndex + count - 1
                            pubExt3DSamplePoints(intReq).X = 0
                            pubExt3DSamplePoints(intReq).Y = 0
                            pubExt3DSamplePoints(intReq).Z = 0
                        Next intReq

                        ' The bars are redrawn as each bin's share of the remaining samples,
                        ' divided by the updated index.
                        Me.grph3DMagX.GraphPane.CurveList.Clear()
                        pointPairList1.Clear()

                        For tmp = 0 To HIDIVISIONS - 1
                            pointPairList1.Add(CType(tmp, Double), CType(CDbl(pubExtMagXCount(tmp)) / CDbl(pubExtSampleIndex), Double))
                        Next
                        c = Me.grph3DMagX.GraphPane.AddBar("", pointPairList1, Color.Blue)
                        c.Bar.Border.Color = Color.Blue
                        c.Bar.Fill.Type = ZedGraph.FillType.Solid
                        Me.grph3DMagX.Refresh()

                        Me.grph3DMagY.GraphPane.CurveList.Clear()
                        pointPairList1.Clear()
                        For tmp = 0 To HIDIVISIONS - 1
                            pointPairList1.Add(CType(tmp, Double), CType(CDbl(pubExtMagYCount(tmp)) / CDbl(pubExtSampleIndex), Double))
                        Next
                        c = Me.grph3DMagY.GraphPane.AddBar("", pointPairList1, Color.Blue)
                        c.Bar.Border.Color = Color.Blue
                        c.Bar.Fill.Type = ZedGraph.FillType.Solid
                        Me.grph3DMagY.Refresh()

                        Me.grph3DMagZ.GraphPane.CurveList.Clear()
                        pointPairList1.Clear()
                        For tmp = 0 To HIDIVISIONS - 1
                            pointPairList1.Add(CType(tmp, Double), CType(CDbl(pubExtMagZCount(tmp)) / CDbl(pubExtSampleIndex), Double))
                        Next
                        c = Me.grph3DMagZ.GraphPane.AddBar("", pointPairList1, Color.Blue)
                        c.Bar.Border.Color = Color.Blue
                        c.Bar.Fill.Type = ZedGraph.FillType.Solid
                        Me.grph3DMagZ.Refresh()
                    End If

skip:
                    ' Finish is enabled only while the kept samples meet the 2D or 3D minimum.
                    ' This runs only within the timed-mode discard branch.
                    If pubExternal2D Then
                        Me.btnFinish.Enabled = (pubExtSampleIndex >= MIN2DSAMPLECOUNT)
                    Else
                        Me.btnFinish.Enabled = (pubExtSampleIndex >= MIN3DSAMPLECOUNT)
                    End If
                End If

            Case "&Resume"
                ' now enabled, so we need to restart calibration
                If pubExternalMode = CALEXTERNAL_TIME Then
                    pubExtIgnoreCount = pubExtIgnoreCountMax
                    pubCompass.IgnoreCount = pubExtIgnoreCountMax
                Else
                    pubExtIgnoreCount = 0
                    pubCompass.IgnoreCount = 0
                End If

                If pubExternal2D Then
                    If pubExternalMode Then
                        ' Each resume starts a new 2D segment and records pubExtSampleIndex as its
                        ' StartIndex, so a later pause can redraw just this segment from the
                        ' buffer. ReDim Preserve grows both arrays together so that pubLine(i) and
                        ' listLine(i) describe the same segment.
                        pubLineCount = pubLineCount + 1
                        ReDim Preserve pubLine(pubLineCount - 1)
                        ReDim Preserve listLine(pubLineCount - 1)
                        listLine(pubLineCount - 1).TheLine = New ZedGraph.PointPairList
                        listLine(pubLineCount - 1).TheLine.Clear()
                        listLine(pubLineCount - 1).StartIndex = pubExtSampleIndex
                        pubLine(pubLineCount - 1) = Me.my2DPane.AddCurve("", listLine(pubLineCount - 1).TheLine, Color.Navy, ZedGraph.SymbolType.None)
                        pubLine(pubLineCount - 1).Line.Width = 2
                    End If
                End If
                lbl2DPaused.Visible = False
                lbl3DPaused.Visible = False

                str = "Reading data from unit..."
                ' The status text is written only when it differs.
                If lblStatus.Text <> str Then lblStatus.Text = str

                ' The caption goes back to "&Pause", so the next click pauses again.
                btnSample.Text = "&Pause"
                Me.ToolTip.SetToolTip(btnSample, "Pause calibration")
                btnSample.Focus()

        End Select
    End Sub

    ''' <summary>
    ''' Starts a calibration, or aborts a running one when the caption is "&amp;Cancel".
    ''' </summary>
    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click
        Dim str As String
        Dim calibStatus As Compass.eCalibrateStates

        ' Clear the message line if one is displayed
        mdiMain.SetMessage(False, "")

        Select Case btnStart.Text
            Case "&Start"
                calExternalStart()

            Case "&Cancel"
                btnStart.Text = "&Start"
                Me.ToolTip.SetToolTip(btnStart, "Start calibration")
                ' The Sample caption is reset for the next run: "&Sample" in step mode, otherwise
                ' "&Pause", matching the cases in btnSample_Click.
                If pubExternalMode = CALEXTERNAL_STEP Then
                    btnSample.Text = "&Sample"
                    Me.ToolTip.SetToolTip(btnSample, "Capture a sample")
                Else
                    btnSample.Text = "&Pause"
                    Me.ToolTip.SetToolTip(btnSample, "Pause calibration")
                End If
                btnSample.Enabled = False
                btnRemove.Enabled = False
                btnSwitch.Enabled = True
                ' The abort is sent again while the compass reports a thread exit error, each time
                ' after utilRetryAfterDisconnect. If that returns False, End terminates the whole
                ' application.
                Do
                    calibStatus = pubCompass.CalibrateCmd(Compass.eCalibrateCmd.CAL_ABORT_CMD)
                    frmLog.comGetLog(True)
                    If calibStatus = Compass.eCalibrateStates.CAL_THREAD_EXIT_ERROR Then
                        If utilRetryAfterDisconnect() = False Then
                            End
                        End If
                    Else
                        Exit Do
                    End If
                Loop

                ' The only acceptable responses
                If calibStatus <> Compass.eCalibrateStates.CAL_DESTROYING_OBJECT And _
                calibStatus <> Compass.eCalibrateStates.CAL_READY Then
                    ' Any reply other than destroying object or ready is reported as an error, but
                    ' the cancellation still goes ahead.
                    str = "Unexpected return from Cal Abort command:  " & comGeteCalibrateStateString(calibStatus)
                    mainReportError("", str, REPORT_ERROR)
                End If
                ' The run is marked finished and aborted before calExternalStop, and the file
                ' series is advanced as on a failed sample.
                pubExtFinishCalibResults = True
                pubCalibAbort = True
                lblStatus.Text = "Magnetic Calibration Cancelled"
                lblStatus.ForeColor = System.Drawing.Color.Navy
                pubRes = CInt(calExternalStop(False))
                EnableOptions(True)
                fileIncExtFileSeries()
        End Select

    End Sub
#End Region

End Class
