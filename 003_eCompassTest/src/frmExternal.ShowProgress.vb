' Mirrors each calibration state reported by the shared pubMagCal object onto the
' external-calibration form, through status text and colour, log entries, button enabling, a 2D
' plot of MagY against MagX, and three per-axis histograms in 3D mode. ShowProgress may be called
' from a non-UI thread. In that case it posts itself back to the form's thread with BeginInvoke
' and returns, and all the real work happens on that second call. lblStatus.Tag holds the state
' handled on the previous call, so one-time messages are shown and logged only when the state
' changes. Saved samples go into module-level arrays that grow as needed, and the 3D histograms
' are rebuilt on every sample from bin edges fixed by the first vector's magnitude.
Imports ZedGraph

Partial Public Class frmExternal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Chooses its action by pubMagCal.CalibrateState alone. The iPort argument is only carried
    ''' through the delegate when the call is re-posted to the UI thread.
    ''' </summary>
    Public Sub ShowProgress(ByVal iPort As Short)
        ' Reused for all three histogram redraws. It is cleared before each axis is filled, so
        ' each axis gets its own HIDIVISIONS points.
        Dim list As New PointPairList

        ' Holds the histogram bin index found for the current component.
        Dim iCurvePtr As Integer
        Dim lMagnitude As Long
        ' Running value used to build the histogram bin edges, starting at minus the rounded
        ' magnitude.
        Dim insertItem As Long
        Dim lTemp As Long
        Dim sTemp As String
        Dim i As Integer
        Dim objPoints As IPointListEdit

        ' A run-time error in any statement is skipped and execution goes on with the next one, so
        ' one failed graph or label update does not stop the rest of the method or the Tag update
        ' at the end.
        On Error Resume Next

        ' Controls may only be touched on the thread that created the form. BeginInvoke queues
        ' this same method there and returns at once, so on this path the method exits before the
        ' DoEvents call and the Tag update at the end.
        If Me.InvokeRequired Then
            Dim objCallProgress As New ProgressDelegate(AddressOf ShowProgress) 'Get the address of the Sub we want to call
            Me.BeginInvoke(objCallProgress, iPort) 'Switch control to the GUI thread, then callback in this routine
            Exit Sub
        Else
            'This code runs with GUI permissions
            Select Case pubMagCal.CalibrateState
                Case eCalibrateStates.CAL_BAD_COMMAND
                    ' Tag still holds the previous state, so the message is written and logged
                    ' only on the first call after entering this state, not on repeats.
                    If (pubMagCal.CalibrateState <> lblStatus.Tag) Then
                        lblStatus.ForeColor = System.Drawing.Color.Red
                        lblStatus.Text = "Unknown or unexpected command"
                        ' Routine operator prompts are kept out of the log. Every other status
                        ' text is logged with a millisecond timestamp.
                        If lblStatus.Text <> "Position compass and click Sample Button" And lblStatus.Text <> "Click Finish Button to calculate values OR position compass and click Sample Button" And lblStatus.Text <> "Reading data from unit..." Then
                            frmLog.LogIt(Format(Date.Now, "HH:mm:ss.fff") & " " & lblStatus.Text)
                        End If
                    End If

                    ' Sets the same finish and abort pair that the timeout and check-failure cases
                    ' set.
                    pubExtFinishCalibResults = True
                    pubCalibAbort = True

                Case eCalibrateStates.CAL_COLLECT

                    If pubMagCal.CalibrateState <> Val(lblStatus.Tag) Then
                        lblStatus.ForeColor = System.Drawing.Color.Blue

                        ' The status text is not changed in this case, so what gets logged here is
                        ' whatever text the previous state left in the label.
                        If lblStatus.Text <> "Position compass and click Sample Button" And lblStatus.Text <> "Click Finish Button to calculate values OR position compass and click Sample Button" And lblStatus.Text <> "Reading data from unit..." Then
                            frmLog.LogIt(Format(Date.Now, "HH:mm:ss.fff") & " " & lblStatus.Text)
                        End If
                    End If

                    ' In step mode the saved count is refreshed by the ACCUM_DATA and SAVE_SAMPLE
                    ' cases instead.
                    If pubExternalMode <> CALEXTERNAL_STEP Then lblSaved.Text = CStr(pubMagCal.NumVectors)

                    'Add point to 2D mag graph
                    If pubExternal2D Then

                        ' In step mode each live reading goes onto the pubSampleX curve. In the
                        ' other modes it goes onto the newest line, pubLine(pubLineCount - 1),
                        ' which needs pubLineCount of at least one.
                        If pubExternalMode = CALEXTERNAL_STEP Then
                            objPoints = pubSampleX.Points
                        Else
                            objPoints = pubLine(pubLineCount - 1).Points
                        End If

                        If Not IsNothing(objPoints) Then
                            ' MagY is passed as the horizontal value and MagX as the vertical one,
                            ' the same axis order used everywhere else in this method.
                            objPoints.Add(pubMagCal.NotifyMagY, pubMagCal.NotifyMagX)
                            zed2DGraph.Refresh()
                        End If
                    End If

                Case eCalibrateStates.CAL_COLLECT_REVERSE_ROTATION
                    If pubMagCal.CalibrateState <> lblStatus.Tag Then
                        lblStatus.ForeColor = System.Drawing.Color.Red
                        lblStatus.Text = "Reset due to reversal detected."

                        ' In 2D mode, every line's points are emptied before the arrays are
                        ' released, and pubLineCount goes back to zero, so a fresh set of lines
                        ' has to be built before the next non-step collection. In 3D mode the
                        ' clearing is left to Clear3DGraphs.
                        If pubExternal2D Then
                            For i = 0 To pubLineCount - 1
                                listLine(i).TheLine.Clear()
                            Next
                            pubLineCount = 0
                            pubLine = Nothing
                            listLine = Nothing
                            listSampleLine.Clear()
                            listSampleX.Clear()
                        Else
                            Clear3DGraphs()
                        End If

                        If lblStatus.Text <> "Position compass and click Sample Button" And lblStatus.Text <> "Click Finish Button to calculate values OR position compass and click Sample Button" And lblStatus.Text <> "Reading data from unit..." Then
                            frmLog.LogIt(Format(Date.Now, "HH:mm:ss.fff") & " " & lblStatus.Text)
                        End If
                    End If

                Case eCalibrateStates.CAL_COLLECT_OVERFLOW
                    If pubMagCal.CalibrateState <> lblStatus.Tag Then
                        lblStatus.ForeColor = System.Drawing.Color.Red
                        lblStatus.Text = "Maximum number of vectors collected"

                        If lblStatus.Text <> "Position compass and click Sample Button" And lblStatus.Text <> "Click Finish Button to calculate values OR position compass and click Sample Button" And lblStatus.Text <> "Reading data from unit..." Then
                            frmLog.LogIt(Format(Date.Now, "HH:mm:ss.fff") & " " & lblStatus.Text)
                        End If
                    End If

                ' A reading rejected as too weak or too strong shows the warning label. It also
                ' resets the good-sample counter that SAVE_SAMPLE uses to hide the label again,
                ' and counts one more discarded magnitude reading.
                Case eCalibrateStates.CAL_COLLECT_MAG_LOW, eCalibrateStates.CAL_COLLECT_MAG_HIGH
                    lblMagOutOfRange.Visible = True
                    pubCalMagGoodCount = 0

                    pubExtDiscardedMag = pubExtDiscardedMag + 1
                    frmLog.LogIt(Format(Date.Now, "HH:mm:ss.fff") & " Mag out of range")
                    ' In step mode the buttons are re-enabled so the operator can retake or remove
                    ' a sample. Finish depends on pubExtSampleIndex reaching the minimum for the
                    ' current 2D or 3D mode, and Remove needs at least one stored sample.
                    If pubExternalMode = CALEXTERNAL_STEP Then
                        btnSample.Enabled = True
                        If pubExternal2D Then
                            btnFinish.Enabled = pubExtSampleIndex >= MIN2DSAMPLECOUNT
                        Else
                            btnFinish.Enabled = pubExtSampleIndex >= MIN3DSAMPLECOUNT
                        End If
                        btnRemove.Enabled = pubExtSampleIndex > 0
                        btnSample.Focus() 'Make sure it doesn't get stuck on the remove button
                    End If

                    ' Puts back the normal cursor, since the sample request has been answered even
                    ' though the reading was rejected.
                    Cursor.Current = Cursors.Default

                Case eCalibrateStates.CAL_COLLECT_TILT_HIGH
                    ' Works like the magnitude case but for tilt: it has its own label and discard
                    ' counter and the same button logic for step mode.
                    lblTiltOutOfRange.Visible = True
                    pubCalMagGoodCount = 0

                    pubExtDiscardedTilt = pubExtDiscardedTilt + 1
                    frmLog.LogIt(Format(Date.Now, "HH:mm:ss.fff") & " Tilt out of range")
                    If pubExternalMode = CALEXTERNAL_STEP Then
                        btnSample.Enabled = True
                        If pubExternal2D Then
                            btnFinish.Enabled = pubExtSampleIndex >= MIN2DSAMPLECOUNT
                        Else
                            btnFinish.Enabled = pubExtSampleIndex >= MIN3DSAMPLECOUNT
                        End If
                        btnRemove.Enabled = pubExtSampleIndex > 0
                        btnSample.Focus() 'Make sure it doesn't get stuck on the remove button
                    End If
                    ' Puts back the normal cursor here as well.
                    Cursor.Current = Cursors.Default

                Case eCalibrateStates.CAL_COLLECT_IGNORE_DATA
                    ' A positive pubExtIgnoreCount is a countdown: each call takes one off and
                    ' shows either the paused message or the remaining count. For example, with a
                    ' count of 3 the label reads 2, then 1, and on the third call the count
                    ' reaches 0 and the next block replaces the text.
                    If pubExtIgnoreCount > 0 Then
                        pubExtIgnoreCount = pubExtIgnoreCount - 1

                        ' The Sample button's caption tells a paused run ("&Resume") from a
                        ' starting countdown.
                        If btnSample.Text = "&Resume" Then
                            sTemp = "Data collection paused"
                            lblStatus.ForeColor = System.Drawing.Color.Blue
                            lblStatus.Text = sTemp
                        Else
                            sTemp = "Countdown to start:  "
                            lblStatus.ForeColor = System.Drawing.Color.Blue
                            lblStatus.Text = sTemp & CStr(pubExtIgnoreCount)
                        End If

                        ' Once the countdown reaches zero, the "Reading data from unit..." text
                        ' overwrites the countdown or paused text set just above.
                        If pubExtIgnoreCount <= 0 Then
                            sTemp = "Reading data from unit..."
                            If lblStatus.Text <> sTemp Then
                                lblStatus.Text = sTemp
                            End If

                            ' In the non-step modes, Sample becomes usable when the countdown
                            ' ends, except in angle mode, where it stays disabled.
                            If pubExternalMode <> CALEXTERNAL_STEP Then
                                btnSample.Enabled = (pubExternalMode <> CALEXTERNAL_ANGLE)
                                If btnSample.Enabled Then btnSample.Focus()
                            End If
                        End If
                    Else
                        ' With no countdown left, ignored readings are counted in lblDiscarded
                        ' outside step mode. CDbl needs that label to hold numeric text. In step
                        ' mode with 2D, the reading is drawn on pubSampleLine instead.
                        If pubExternalMode <> CALEXTERNAL_STEP Then
                            lblDiscarded.Text = CStr(CDbl(lblDiscarded.Text) + 1)
                        Else
                            If pubExternal2D Then
                                objPoints = pubSampleLine.Points
                                If Not IsNothing(objPoints) Then
                                    objPoints.Add(pubMagCal.NotifyMagY, pubMagCal.NotifyMagX)
                                    zed2DGraph.Refresh()
                                End If
                            End If
                        End If
                    End If

                Case eCalibrateStates.CAL_COLLECT_ACCUM_DATA
                    ' Step mode shows the running vector count while readings are being
                    ' accumulated.
                    If pubExternalMode = CALEXTERNAL_STEP Then
                        lblSaved.Text = CStr(pubMagCal.NumVectors)
                    End If

                Case eCalibrateStates.CAL_COLLECT_SAVE_SAMPLE
                    ' Refresh repaints the count right away instead of waiting for the message
                    ' loop.
                    lblSaved.Text = CStr(pubMagCal.NumVectors)
                    lblSaved.Refresh()
                    'Keep counter of samples since resuming from Pause
                    If (pubExternalMode = CALEXTERNAL_TIME) And (pubExtBeforePauseIgnoreCount > 0) Then
                        pubExtCountSincePause = pubExtCountSincePause + 1
                    End If

                    ' The out-of-range labels are hidden only on the third save in a row after a
                    ' rejection. The counter goes from 0 to 1, then to 2, and the third save finds
                    ' it at 2, hides both labels and resets it. Any rejection in between sets it
                    ' back to 0.
                    If lblMagOutOfRange.Visible Or lblTiltOutOfRange.Visible Then
                        If pubCalMagGoodCount >= 2 Then
                            lblMagOutOfRange.Visible = False
                            lblTiltOutOfRange.Visible = False
                            pubCalMagGoodCount = 0
                        Else
                            pubCalMagGoodCount = pubCalMagGoodCount + 1
                        End If
                    End If

                    ' Here Finish is tied to the calibrator's NumVectors, while the rejection
                    ' cases above use pubExtSampleIndex.
                    If pubExternal2D Then
                        btnFinish.Enabled = pubMagCal.NumVectors >= MIN2DSAMPLECOUNT
                    Else
                        btnFinish.Enabled = pubMagCal.NumVectors >= MIN3DSAMPLECOUNT
                    End If

                    If pubExternal2D Then

                        ' When the array is full it grows by ten slots, and ReDim Preserve keeps
                        ' the stored points. For example, with count 10 and index 10, the count
                        ' becomes 20 and the array bounds become 0 to 19. pubExtSampleIndex always
                        ' points at the next free slot.
                        If pubExtSampleIndex >= pubExtSampleCount Then
                            'Array is full, make array bigger
                            pubExtSampleCount = pubExtSampleCount + 10
                            ReDim Preserve pubExt2DSamplePoints(pubExtSampleCount - 1)
                        End If

                        pubExt2DSamplePoints(pubExtSampleIndex).Y = pubMagCal.NotifyMagY
                        pubExt2DSamplePoints(pubExtSampleIndex).X = pubMagCal.NotifyMagX
                        pubExtSampleIndex = pubExtSampleIndex + 1

                        If pubExternalMode = CALEXTERNAL_STEP Then
                            objPoints = pubSampleX.Points 'NotifyMagY along X axis
                            If Not IsNothing(objPoints) Then
                                objPoints.Add(pubMagCal.NotifyMagY, pubMagCal.NotifyMagX)
                                zed2DGraph.Refresh()
                            End If

                            ' Once the sample is stored, step mode allows another Sample and a
                            ' Remove.
                            btnSample.Enabled = True
                            btnSample.Focus() 'Make sure it doesn't get stuck on the remove button
                            btnRemove.Enabled = True
                        Else
                            ' Outside step mode the point is added to the current line. Angle mode
                            ' also shows the rotation turned so far.
                            objPoints = pubLine(pubLineCount - 1).Points
                            If Not IsNothing(objPoints) Then
                                objPoints.Add(pubMagCal.NotifyMagY, pubMagCal.NotifyMagX)
                                zed2DGraph.Refresh()
                            End If
                            If pubExternalMode = CALEXTERNAL_ANGLE Then
                                With pubMagCal
                                    ' Treats 65536 accumRotation units as one full turn. For
                                    ' example, 16384 units gives 16384 * 360 / 65536 = 90.0°.
                                    Dim sngRotation As Single = .accumRotation * 360 / 65536.0#
                                    If lblStatus.ForeColor <> Color.Blue Then lblStatus.ForeColor = Color.Blue
                                    lblStatus.Text = "Reading data from unit:  " & Format(sngRotation, "0.0") & "°"
                                End With
                            End If
                        End If

                    Else
                        ' The histogram bin edges are built only once, from the first saved 3D
                        ' vector. All later vectors are binned against these same edges.
                        If pubMagCal.NumVectors = 1 Then
                            lMagnitude = CLng(Math.Sqrt(Math.Pow(pubMagCal.NotifyMagX, 2) + Math.Pow(pubMagCal.NotifyMagY, 2) + Math.Pow(pubMagCal.NotifyMagZ, 2)))

                            ' i is the power of ten just below the magnitude, so the next step
                            ' rounds the magnitude to one significant digit.
                            Select Case lMagnitude
                                Case Is < 10
                                    i = 0
                                Case Is < 100
                                    i = 1
                                Case Is < 1000
                                    i = 2
                                Case Else
                                    i = 3
                            End Select

                            ' For example, a magnitude of 437 gives i = 2, and 4.37 formats to
                            ' "4", so the rounded magnitude is 400.
                            lMagnitude = (CDbl(Format(lMagnitude / (10 ^ i), "0")) * 10 ^ i)
                            ' The span from minus to plus the rounded magnitude is split into
                            ' HIDIVISIONS equal steps, and Fix drops any fraction. Each stored
                            ' edge is the running value after one step is added, so the edges are
                            ' upper bounds. For example, with a magnitude of 400 and HIDIVISIONS
                            ' of 8, the step is 100 and the edges are -300, -200, and so on up to
                            ' 400.
                            lTemp = Fix(lMagnitude * 2 / HIDIVISIONS)
                            insertItem = -lMagnitude
                            For i = 0 To HIDIVISIONS - 1
                                insertItem = insertItem + lTemp
                                pubExtDivisions(i) = CInt(insertItem)
                            Next
                        End If

                        ' Same growth rule as the 2D array, applied to the 3D sample array.
                        If pubExtSampleIndex >= pubExtSampleCount Then
                            'Array is full, make array bigger
                            pubExtSampleCount = pubExtSampleCount + 10
                            ReDim Preserve pubExt3DSamplePoints(pubExtSampleCount - 1)
                        End If

                        pubExt3DSamplePoints(pubExtSampleIndex).X = pubMagCal.NotifyMagX
                        pubExt3DSamplePoints(pubExtSampleIndex).Y = pubMagCal.NotifyMagY
                        pubExt3DSamplePoints(pubExtSampleIndex).Z = pubMagCal.NotifyMagZ
                        pubExtSampleIndex = pubExtSampleIndex + 1

                        ' Finds the first edge that is at least the component value. With the
                        ' edges -300 up to 400, an X of -250 lands in bin 1 and -350 in bin 0. A
                        ' value above the last edge lets the loop count up to HIDIVISIONS, so it
                        ' is clamped into the last bin.
                        iCurvePtr = 0
                        For i = 0 To HIDIVISIONS - 1
                            If pubMagCal.NotifyMagX <= pubExtDivisions(i) Then
                                Exit For
                            End If
                            iCurvePtr = iCurvePtr + 1
                        Next
                        If iCurvePtr >= HIDIVISIONS Then iCurvePtr = HIDIVISIONS - 1
                        pubExtMagXCount(iCurvePtr) = pubExtMagXCount(iCurvePtr) + 1
                        ' A new BarItem is added on every redraw, so the curve list is cleared
                        ' first to keep a single bar series. Each bar's height is its bin count
                        ' divided by NumVectors, so 3 of 12 vectors in one bin gives a height of
                        ' 0.25.
                        grph3DMagX.GraphPane.CurveList.Clear()
                        list.Clear()
                        For i = 0 To HIDIVISIONS - 1
                            list.Add(i, pubExtMagXCount(i) / CDbl(pubMagCal.NumVectors))
                        Next
                        Dim bar1 As BarItem = grph3DMagX.GraphPane.AddBar("", list, System.Drawing.Color.Blue)
                        bar1.Bar.Border.Color = System.Drawing.Color.Blue
                        bar1.Bar.Fill.Type = ZedGraph.FillType.Solid
                        grph3DMagX.Refresh()

                        ' Same binning and redraw as for X, this time for the Y component and its
                        ' own counts and graph.
                        iCurvePtr = 0
                        For i = 0 To HIDIVISIONS - 1
                            If pubMagCal.NotifyMagY <= pubExtDivisions(i) Then
                                Exit For
                            End If
                            iCurvePtr = iCurvePtr + 1
                        Next
                        If iCurvePtr >= HIDIVISIONS Then iCurvePtr = HIDIVISIONS - 1
                        pubExtMagYCount(iCurvePtr) = pubExtMagYCount(iCurvePtr) + 1
                        grph3DMagY.GraphPane.CurveList.Clear()
                        list.Clear()
                        For i = 0 To HIDIVISIONS - 1
                            list.Add(i, pubExtMagYCount(i) / CDbl(pubMagCal.NumVectors))
                        Next
                        bar1 = grph3DMagY.GraphPane.AddBar("", list, System.Drawing.Color.Blue)
                        bar1.Bar.Border.Color = System.Drawing.Color.Blue
                        bar1.Bar.Fill.Type = ZedGraph.FillType.Solid
                        grph3DMagY.Refresh()

                        ' Same binning and redraw again for the Z component.
                        iCurvePtr = 0
                        For i = 0 To HIDIVISIONS - 1
                            If pubMagCal.NotifyMagZ <= pubExtDivisions(i) Then
                                Exit For
                            End If
                            iCurvePtr = iCurvePtr + 1
                        Next
                        If iCurvePtr >= HIDIVISIONS Then iCurvePtr = HIDIVISIONS - 1
                        pubExtMagZCount(iCurvePtr) = pubExtMagZCount(iCurvePtr) + 1
                        grph3DMagZ.GraphPane.CurveList.Clear()
                        list.Clear()
                        For i = 0 To HIDIVISIONS - 1
                            list.Add(i, pubExtMagZCount(i) / CDbl(pubMagCal.NumVectors))
                        Next
                        bar1 = grph3DMagZ.GraphPane.AddBar("", list, System.Drawing.Color.Blue)
                        bar1.Bar.Border.Color = System.Drawing.Color.Blue
                        bar1.Bar.Fill.Type = ZedGraph.FillType.Solid
                        grph3DMagZ.Refresh()

                        ' As in 2D, step mode re-enables Sample and Remove once the 3D sample is
                        ' stored.
                        If pubExternalMode = CALEXTERNAL_STEP Then
                            btnSample.Enabled = True
                            btnSample.Focus() 'Make sure it doesn't get stuck on the remove button
                            btnRemove.Enabled = True
                        End If
                    End If
                    ' Puts back the normal cursor after the sample has been stored and drawn.
                    Cursor.Current = Cursors.Default


                Case eCalibrateStates.CAL_COLLECT_TIMEOUT
                    ' On the first timeout call both timeout labels are shown. If the status was
                    ' only a routine prompt, the status and results texts are blanked. Otherwise
                    ' the status text is logged.
                    If (pubMagCal.CalibrateState <> lblStatus.Tag) Then
                        lblTimedOutStatus.Visible = True
                        lblTimedOutResults.Visible = True
                        If lblStatus.Text <> "Position compass and click Sample Button" And lblStatus.Text <> "Click Finish Button to calculate values OR position compass and click Sample Button" And lblStatus.Text <> "Reading data from unit..." Then
                            frmLog.LogIt(Format(Date.Now, "HH:mm:ss.fff") & " " & lblStatus.Text)
                        Else
                            lblStatus.Text = ""
                            lblResults.Text = ""
                        End If
                    End If

                    ' A timeout sets the finish and abort flags on every call in this state, not
                    ' only on the first.
                    pubExtFinishCalibResults = True
                    pubCalibAbort = True

                Case eCalibrateStates.CAL_CHECK_OK  'Vectors Saved, Sample, Remove or call Finish
                    ' Success state: shows the final count and draws the last reported vector
                    ' before setting the finish flag, without setting abort.
                    lblSaved.Text = CStr(pubMagCal.NumVectors)

                    ' -32768 is the lowest 16-bit signed value. If either MagX or MagY equals it,
                    ' the reading is logged as an overflow and not plotted.
                    If pubMagCal.NotifyMagY = -32768 Or pubMagCal.NotifyMagX = -32768 Then
                        frmLog.LogIt(Format(Date.Now, "HH:mm:ss.fff") & " Overflow:  MagX = " & CStr(pubMagCal.NotifyMagX) & ", MagY = " & CStr(pubMagCal.NotifyMagY))
                    ElseIf pubExternal2D Then
                        If pubExternalMode = CALEXTERNAL_STEP Then
                            objPoints = pubSampleX.Points 'NotifyMagY along X axis
                        Else
                            objPoints = pubLine(pubLineCount - 1).Points
                        End If
                        If Not IsNothing(objPoints) Then
                            objPoints.Add(pubMagCal.NotifyMagY, pubMagCal.NotifyMagX)
                            zed2DGraph.Refresh()
                        End If
                    Else
                        ' The 3D path adds the reported vector to all three histograms with the
                        ' same binning and redraw steps as SAVE_SAMPLE.
                        iCurvePtr = 0
                        For i = 0 To HIDIVISIONS - 1
                            If pubMagCal.NotifyMagX <= pubExtDivisions(i) Then
                                Exit For
                            End If
                            iCurvePtr = iCurvePtr + 1
                        Next
                        If iCurvePtr >= HIDIVISIONS Then iCurvePtr = HIDIVISIONS - 1
                        pubExtMagXCount(iCurvePtr) = pubExtMagXCount(iCurvePtr) + 1
                        grph3DMagX.GraphPane.CurveList.Clear()
                        list.Clear()
                        For i = 0 To HIDIVISIONS - 1
                            list.Add(i, pubExtMagXCount(i) / CDbl(pubMagCal.NumVectors))
                        Next
                        Dim bar1 As BarItem = grph3DMagX.GraphPane.AddBar("", list, System.Drawing.Color.Blue)
                        bar1.Bar.Border.Color = System.Drawing.Color.Blue
                        bar1.Bar.Fill.Type = ZedGraph.FillType.Solid
                        grph3DMagX.Refresh()

                        iCurvePtr = 0
                        For i = 0 To HIDIVISIONS - 1
                            If pubMagCal.NotifyMagY <= pubExtDivisions(i) Then
                                Exit For
                            End If
                            iCurvePtr = iCurvePtr + 1
                        Next
                        If iCurvePtr >= HIDIVISIONS Then iCurvePtr = HIDIVISIONS - 1
                        pubExtMagYCount(iCurvePtr) = pubExtMagYCount(iCurvePtr) + 1
                        grph3DMagY.GraphPane.CurveList.Clear()
                        list.Clear()
                        For i = 0 To HIDIVISIONS - 1
                            list.Add(i, pubExtMagYCount(i) / CDbl(pubMagCal.NumVectors))
                        Next
                        bar1 = grph3DMagY.GraphPane.AddBar("", list, System.Drawing.Color.Blue)
                        bar1.Bar.Border.Color = System.Drawing.Color.Blue
                        bar1.Bar.Fill.Type = ZedGraph.FillType.Solid
                        grph3DMagY.Refresh()

                        iCurvePtr = 0
                        For i = 0 To HIDIVISIONS - 1
                            If pubMagCal.NotifyMagZ <= pubExtDivisions(i) Then
                                Exit For
                            End If
                            iCurvePtr = iCurvePtr + 1
                        Next
                        If iCurvePtr >= HIDIVISIONS Then iCurvePtr = HIDIVISIONS - 1
                        pubExtMagZCount(iCurvePtr) = pubExtMagZCount(iCurvePtr) + 1
                        grph3DMagZ.GraphPane.CurveList.Clear()
                        list.Clear()
                        For i = 0 To HIDIVISIONS - 1
                            list.Add(i, pubExtMagZCount(i) / CDbl(pubMagCal.NumVectors))
                        Next
                        bar1 = grph3DMagZ.GraphPane.AddBar("", list, System.Drawing.Color.Blue)
                        bar1.Bar.Border.Color = System.Drawing.Color.Blue
                        bar1.Bar.Fill.Type = ZedGraph.FillType.Solid
                        grph3DMagZ.Refresh()
                    End If

                    ' Only the finish flag is set here, unlike the failure cases, which also set
                    ' pubCalibAbort.
                    pubExtFinishCalibResults = True
                    Beep()    'Let the operator know Calibration is done.

                Case eCalibrateStates.CAL_CHECK_TOO_FEW_SAMPLES, eCalibrateStates.CAL_CHECK_RANGE_TOO_LOW
                    ' Both check failures share this handling, and only the message text differs.
                    ' The text is written and logged on every call, without the Tag check.
                    lblStatus.ForeColor = System.Drawing.Color.Red
                    Select Case pubMagCal.CalibrateState
                        Case eCalibrateStates.CAL_CHECK_TOO_FEW_SAMPLES
                            lblStatus.Text = "Too few captured samples to proceed"
                        Case eCalibrateStates.CAL_CHECK_RANGE_TOO_LOW
                            lblStatus.Text = "Range of mag field component(s) too low"
                    End Select
                    If lblStatus.Text <> "Position compass and click Sample Button" And lblStatus.Text <> "Click Finish Button to calculate values OR position compass and click Sample Button" And lblStatus.Text <> "Reading data from unit..." Then
                        frmLog.LogIt(Format(Date.Now, "HH:mm:ss.fff") & " " & lblStatus.Text)
                    End If
                    lblSaved.Text = CStr(pubMagCal.NumVectors)
                    pubExtFinishCalibResults = True
                    pubCalibAbort = True
                    Beep()    'Let the operator know Calibration is done.
                    ' Passes True to EnableOptions once the failed check ends the run.
                    EnableOptions(True)
                Case eCalibrateStates.CAL_COLLECT_IGNORE_DATA
                    'operator clicked pause button
                Case eCalibrateStates.CAL_RESULTS_READY, eCalibrateStates.CAL_COLLECT_IGNORE_DATA, eCalibrateStates.CAL_COLLECT_IGNORE_DATA, eCalibrateStates.CAL_DESTROYING_OBJECT, eCalibrateStates.CAL_READY      'Results calculated
                    'Do Nothing
                Case eCalibrateStates.CAL_CALCULATE
                    ' Sets the calculation message on every call in this state. It is never
                    ' logged.
                    lblStatus.ForeColor = System.Drawing.Color.Black
                    lblStatus.Text = "Calculating results..."
                Case Else
                    ' Any state not listed above is shown by its number and logged once per change
                    ' of state.
                    If pubMagCal.CalibrateState <> lblStatus.Tag Then
                        lblStatus.ForeColor = System.Drawing.Color.Red
                        lblStatus.Text = "Unknown state:  " & CStr(pubMagCal.CalibrateState)
                        If lblStatus.Text <> "Position compass and click Sample Button" And lblStatus.Text <> "Click Finish Button to calculate values OR position compass and click Sample Button" And lblStatus.Text <> "Reading data from unit..." Then
                            frmLog.LogIt(Format(Date.Now, "HH:mm:ss.fff") & " " & lblStatus.Text)
                        End If
                    End If
            End Select
        End If

        ' Lets waiting window messages, such as the graph and label repaints queued above, run
        ' before returning.
        Application.DoEvents()
        ' Records the state just handled so the next call can tell whether the state has changed.
        lblStatus.Tag = pubMagCal.CalibrateState

    End Sub

End Class
