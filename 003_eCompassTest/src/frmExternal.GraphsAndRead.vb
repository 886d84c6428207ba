' Runs the external magnetic calibration screen: it draws the ZedGraph displays, locks and unlocks
' the settings while work runs, loads stored settings into the compass object and the form, and
' runs a calibration from a data file. Set2DGraph draws a fixed crosshair, dashed lines and a
' circle on a ±18000 pane, and Clear3DGraphs uses InitGraph to reset the three per-axis bar charts
' and their counters. GetFormData sets pubExtCalMode through GetMode, and btnRead_Click passes
' that code to StartCalibrate. The shared flag pubSkipClick makes chkUseSoftIron_Click return
' early while code sets Checked values. EnableOptions(False) locks the inputs for a run and
' EnableOptions(True) unlocks them afterwards.
Option Strict Off
Option Explicit On

Imports ZedGraph
Imports Compass
Imports System.IO
Imports System.Math

Partial Public Class frmExternal
	Inherits System.Windows.Forms.Form

    'Set up windows for the 2D graph
    Public Sub Set2DGraph()
        ' The coordinates are Integers, so under Option Strict Off each Double result is rounded
        ' to the nearest whole number when assigned, for example 18000 * Cos(90°) rounds to 0.
        Dim PointX, PointY, Radius, Angle As Integer
        Dim Radians As Single

        my2DPane = zed2DGraph.GraphPane
        my2DPane.Title.Text = ""
        my2DPane.XAxis.Title.Text = ""
        my2DPane.YAxis.Title.Text = ""

        'Add the curves to be shown to the GraphPanes
        pubLineVert = my2DPane.AddCurve("", listLineVert, Color.Black, SymbolType.None)
        pubLineHoriz = my2DPane.AddCurve("", listLineHoriz, Color.Black, SymbolType.None)
        ' Each VDash point draws a short vertical tick and the joining line is made transparent,
        ' so points 2000 apart show as a dashed line.
        pubDashVert1 = my2DPane.AddCurve("", listDashVert1, Color.LightGray, SymbolType.VDash)
        pubDashVert1.Line.Color = Color.Transparent
        pubDashVert2 = my2DPane.AddCurve("", listDashVert2, Color.LightGray, SymbolType.VDash)
        pubDashVert2.Line.Color = Color.Transparent
        pubDashHoriz1 = my2DPane.AddCurve("", listDashHoriz1, Color.LightGray, SymbolType.HDash)
        pubDashHoriz1.Line.Color = Color.Transparent
        pubDashHoriz2 = my2DPane.AddCurve("", listDashHoriz2, Color.LightGray, SymbolType.HDash)
        pubDashHoriz2.Line.Color = Color.Transparent
        pubCircle = my2DPane.AddCurve("", listCircle, Color.LightGray, SymbolType.None)
        pubSampleLine = my2DPane.AddCurve("", listSampleLine, Color.Gray, SymbolType.None)
        pubSampleLine.Line.Width = 2
        ' Only the large filled diamond marker is visible for this curve, because its connecting
        ' line is transparent.
        pubSampleX = my2DPane.AddCurve("", listSampleX, Color.Navy, SymbolType.Diamond)
        pubSampleX.Line.Color = Color.Transparent
        pubSampleX.Line.Width = 1
        pubSampleX.Symbol.Size = 25
        pubSampleX.Symbol.Fill = New Fill(Color.Navy)

        'Set the axis options
        my2DPane.XAxis.IsVisible = False
        my2DPane.XAxis.MajorGrid.IsZeroLine = False
        ' Both axes are fixed at ±18000 and every guide below is derived from these limits: the
        ' dashes sit at ±9000 and the circle radius is 18000. The dashes use the Y limits and the
        ' circle uses the X limits, so both axes need the same range.
        my2DPane.XAxis.Scale.Min = -18000
        my2DPane.XAxis.Scale.Max = 18000
        my2DPane.YAxis.IsVisible = False
        my2DPane.YAxis.MajorGrid.IsZeroLine = True
        my2DPane.YAxis.Scale.Min = -18000
        my2DPane.YAxis.Scale.Max = 18000

        'Draw lines
        'Vertical Line:
        ip = pubLineVert.Points
        If Not IsNothing(ip) Then
            ip.Add(0, my2DPane.YAxis.Scale.Min)
            ip.Add(0, my2DPane.YAxis.Scale.Max)
            zed2DGraph.Refresh()
        End If

        'Horizontal Line:
        ip = pubLineHoriz.Points
        If Not IsNothing(ip) Then
            ip.Add(my2DPane.XAxis.Scale.Min, 0)
            ip.Add(my2DPane.XAxis.Scale.Max, 0)
            zed2DGraph.Refresh()
        End If

        'Draw dash lines
        'Vertical, right half:
        ip = pubDashVert1.Points
        If Not IsNothing(ip) Then
            ' -(-18000) / 2 = 9000. The loop then adds 19 ticks from -18000 to 18000.
            PointX = -my2DPane.YAxis.Scale.Min / 2
            For PointY = my2DPane.YAxis.Scale.Min To my2DPane.YAxis.Scale.Max Step 2000
                ip.Add(PointX, PointY)
            Next
            zed2DGraph.Refresh()
        End If

        'Vertical, left half:
        ip = pubDashVert2.Points
        If Not IsNothing(ip) Then
            ' -18000 / 2 = -9000, which mirrors the right-hand dash line.
            PointX = my2DPane.YAxis.Scale.Min / 2
            For PointY = my2DPane.YAxis.Scale.Min To my2DPane.YAxis.Scale.Max Step 2000
                ip.Add(PointX, PointY)
            Next
            zed2DGraph.Refresh()
        End If

        'Horizontal, upper half:
        ip = pubDashHoriz1.Points
        If Not IsNothing(ip) Then
            ' Y = 9000, with ticks across the full X range.
            PointY = -my2DPane.YAxis.Scale.Min / 2
            For PointX = my2DPane.XAxis.Scale.Min To my2DPane.XAxis.Scale.Max Step 2000
                ip.Add(PointX, PointY)
            Next
            zed2DGraph.Refresh()
        End If

        'Horizontal, lower half:
        ip = pubDashHoriz2.Points
        If Not IsNothing(ip) Then
            PointY = my2DPane.YAxis.Scale.Min / 2
            For PointX = my2DPane.XAxis.Scale.Min To my2DPane.XAxis.Scale.Max Step 2000
                ip.Add(PointX, PointY)
            Next
            zed2DGraph.Refresh()
        End If

        'Draw Circle
        ip = pubCircle.Points
        If Not IsNothing(ip) Then
            ' The loop runs from 0 to 360 inclusive, giving 361 points; the last point repeats the
            ' first, so the drawn circle closes.
            Radius = my2DPane.XAxis.Scale.Max
            For Angle = 0 To 360
                Radians = PI * Angle / 180
                PointX = Radius * Cos(Radians)
                PointY = Radius * Sin(Radians)
                ip.Add(PointX, PointY)
            Next
            zed2DGraph.Refresh()
        End If

    End Sub

    'Enable and disable options window if something is being done
    Public Sub EnableOptions(ByVal Enable As Boolean)

        ' The live 3D and 2D options need a valid unit, and the V-Ref option also needs the unit
        ' to report a vertical reference. The file options ignore unit validity but are shown only
        ' when pubSpecial is set.
        optGeo3D.Enabled = Enable And pubUnits.Valid
        optGeo3DFile.Enabled = Enable
        optGeo3DFile.Visible = pubSpecial
        optGeo2D.Enabled = Enable And pubUnits.Valid
        optGeo2DVRef.Enabled = Enable And (pubUnits.VRef <> NOVREF) And pubUnits.Valid
        optGeo2DFile.Enabled = Enable
        optGeo2DFile.Visible = pubSpecial
        optColContinuousTime.Enabled = Enable
        ' Collection by angle is not offered while 3D is selected.
        optColContinuousAngle.Enabled = (Enable And Not optGeo3D.Checked)
        optColMultiStep.Enabled = Enable
        ' The good-reading counter is reset on every call, whether the form is locking or
        ' unlocking.
        pubCalMagGoodCount = 0

        If Enable Then  'Processing complete or stopped
            txtTimeSkip.Enabled = True
            lblTimeSkip.ForeColor = Color.Navy
            txtTimeReadings.Enabled = True
            lblTimeReadings.ForeColor = Color.Navy
            ' In 3D the angle fields stay disabled and their labels keep whatever colour they
            ' already had.
            txtAngleDegrees.Enabled = Not optGeo3D.Checked
            txtAngleRevolutions.Enabled = Not optGeo3D.Checked
            If Not optGeo3D.Checked Then
                lblAngleDegrees.ForeColor = Color.Navy
                lblAngleRevolutions.ForeColor = Color.Navy
            End If
            txtStepReadings.Enabled = True
            lblStepReadings.ForeColor = Color.Navy
            btnStart.Text = "&Start"
            ToolTip.SetToolTip(btnStart, "Start calibration")
            btnStart.Enabled = True
            ' The Sample button's caption depends on the mode: it captures a reading in step mode
            ' and pauses the run otherwise.
            If pubExternalMode = CALEXTERNAL_STEP Then
                btnSample.Text = "&Sample"
                ToolTip.SetToolTip(btnSample, "Capture a sample")
            Else
                btnSample.Text = "&Pause"
                ToolTip.SetToolTip(btnSample, "Pause calibration")
            End If
            ' Both branches leave Sample and Finish disabled.
            btnSample.Enabled = False
            btnFinish.Enabled = False
            btnSwitch.Enabled = True
        Else  'Call is active
            txtTimeSkip.Enabled = False
            lblTimeSkip.ForeColor = Color.DarkGray
            txtTimeReadings.Enabled = False
            lblTimeReadings.ForeColor = Color.DarkGray
            txtAngleDegrees.Enabled = False
            lblAngleDegrees.ForeColor = Color.DarkGray
            txtAngleRevolutions.Enabled = False
            lblAngleRevolutions.ForeColor = Color.DarkGray
            txtStepReadings.Enabled = False
            lblStepReadings.ForeColor = Color.DarkGray
            ' While a run is active the Start button turns into Cancel and stays clickable.
            btnStart.Text = "&Cancel"
            ToolTip.SetToolTip(btnStart, "Cancel calibration")
            btnStart.Enabled = True
            If pubExternalMode = CALEXTERNAL_STEP Then
                btnSample.Text = "&Sample"
                ToolTip.SetToolTip(btnSample, "Capture a sample")
            Else
                btnSample.Text = "&Pause"
                ToolTip.SetToolTip(btnSample, "Pause calibration")
            End If
            btnSample.Enabled = False
            btnFinish.Enabled = False

            ' Timeout and discarded-reading indicators are hidden, and their counters are zeroed,
            ' at the start of every run.
            lblTimedOutStatus.Visible = False
            lblTimedOutResults.Visible = False
            lblLabelDiscardedMag.Visible = False
            lblDiscardedMag.Visible = False
            pubExtDiscardedMag = 0
            lblLabelDiscardedTilt.Visible = False
            lblDiscardedTilt.Visible = False
            pubExtDiscardedTilt = 0
            If pubExternalMode = CALEXTERNAL_STEP Then
                lblStatus.Text = "Click Sample button to take a reading"
            Else
                lblStatus.Text = "Magnetic Calibration In Progress"
            End If
            lblStatus.ForeColor = Color.Blue
            lblStatus.Visible = True
            ' Results from the previous run are blanked and any highlight colours go back to
            ' black.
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
            btnSwitch.Enabled = False
        End If

        ' Lets the form repaint the new control states before the caller carries on.
        Application.DoEvents()
        lbl2DPaused.Visible = False
        lbl3DPaused.Visible = False
        Cursor.Current = Cursors.Default

    End Sub

    'Initialize to data stored in file
    Public Sub GetFormData()

        ' Copies the stored pubExt* settings into the compass object's collection, file and filter
        ' properties.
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
        pubCompass.Soft3dMaxIter = pubExtSoft3DMaxIter
        pubCompass.IgnoreCount = pubExtIgnoreCountMax
        pubCompass.TimeoutCount = pubExtTimeoutCount
        pubCompass.MaxRatio = pubExtMaxRatio
        pubCompass.MinDiff = pubExtMinDiff

        pubCompass.CalTiltMaxForV = pubVRefMaxTilt     'limit use of V-Ref
        ' True only when the stored geometry is 2D with vertical reference.
        pubCompass.CalIs2DwithReference = (pubExternal2D = CALEXTERNAL_2DVREF)

        pubExtCalMode = GetMode()

        ' The Checked assignments below would otherwise fire the click handlers.
        pubSkipClick = True         'skip any check box click events
        ' The file options are used only when pubSpecial is also set; otherwise a file setting
        ' falls through to the live options.
        If pubExternalFile And pubSpecial Then  '3D or 2D calibration from file?
            If pubExternal2D = CALEXTERNAL_3D Then
                optGeo3DFile.Checked = True
            Else
                optGeo2DFile.Checked = True
            End If
        Else
            If pubExternal2D = CALEXTERNAL_3D Then
                optGeo3D.Checked = True
                Select Case pubExternalMode
                    Case CALEXTERNAL_STEP : optColMultiStep.Checked = True
                    Case Else : optColContinuousTime.Checked = True
                End Select
            Else
                ' If the unit has no vertical reference, a stored 2D V-Ref setting falls back to
                ' plain 2D.
                If (pubUnits.VRef <> NOVREF) And pubExternal2D = CALEXTERNAL_2DVREF Then
                    optGeo2DVRef.Checked = True
                Else
                    optGeo2D.Checked = True
                End If
            End If
        End If

        ' This second selection runs for every geometry and is the one that sets the angle option.
        Select Case pubExternalMode
            Case CALEXTERNAL_STEP : optColMultiStep.Checked = True
            Case CALEXTERNAL_ANGLE : optColContinuousAngle.Checked = True
            Case Else : optColContinuousTime.Checked = True
        End Select
        optColContinuousAngle.Enabled = (pubExternal2D <> CALEXTERNAL_3D)        'no readings by angle for 3D calibration
        pubSkipClick = False

        ' The numeric settings become strings through implicit conversion under Option Strict Off.
        txtTimeSkip.Text = pubExtTimeSkip
        txtTimeReadings.Text = pubExtTimeReadings
        txtAngleDegrees.Text = pubExtAngleDegrees
        txtAngleRevolutions.Text = pubExtAngleRevolutions
        txtStepReadings.Text = pubExtStepReadings

    End Sub

    'Get the desired mode for calibration
    Public Function GetMode() As Integer

        ' Maps geometry, source and collection mode to a numeric mode code: 3D file 8, 3D step 6,
        ' other 3D 5, 2D file 7, 2D step 2, 2D angle 1, other 2D 0. Both 2D geometries share these
        ' codes, because V-Ref is passed separately through CalIs2DwithReference. For example, 2D
        ' V-Ref collected by angle, not from file, gives 1.
        If pubExternal2D = CALEXTERNAL_3D Then
            If pubExternalFile Then
                GetMode = 8
            Else
                Select Case pubExternalMode
                    Case CALEXTERNAL_STEP : GetMode = 6
                    Case Else : GetMode = 5
                End Select
            End If
        Else
            If pubExternalFile Then
                GetMode = 7
            Else
                Select Case pubExternalMode
                    Case CALEXTERNAL_STEP : GetMode = 2
                    Case CALEXTERNAL_ANGLE : GetMode = 1
                    Case Else : GetMode = 0
                End Select
            End If
        End If

    End Function

    'Clear 3D graphs
    Public Sub Clear3DGraphs()

        InitGraph(grph3DMagX)
        InitGraph(grph3DMagY)
        InitGraph(grph3DMagZ)
        ' ReDim without Preserve zeroes every bin count, giving HIDIVISIONS bins indexed from 0.
        ReDim pubExtMagXCount(HIDIVISIONS - 1), pubExtMagYCount(HIDIVISIONS - 1), pubExtMagZCount(HIDIVISIONS - 1)
        pubExtSampleIndex = 0

    End Sub

    ''' <summary>
    ''' Resets one bar chart to seven empty bars. When it returns, my3DPane points at this control's
    ''' pane, so after Clear3DGraphs it refers to grph3DMagZ.
    ''' </summary>
    Private Sub InitGraph(ByRef z1 As ZedGraph.ZedGraphControl)

        Dim bar2 As BarItem, l As PointPairList
        Dim r As Integer

        my3DPane = z1.GraphPane
        ' Clearing first stops repeated calls from stacking extra bar series on the same pane.
        my3DPane.CurveList.Clear()         ' Clear old curves out of memory
        my3DPane.Title.Text = ""
        my3DPane.XAxis.Title.Text = ""
        my3DPane.YAxis.Title.Text = ""

        l = New PointPairList
        ' Adds seven bars at X = 0 to 6 with height 0; the -0.5 to 6.5 X range below centres them
        ' with half a slot of margin.
        For r = 0 To 6
            l.Add(r, 0)
        Next
        bar2 = my3DPane.AddBar("", l, Color.Blue)
        z1.Refresh()
        bar2.Bar.Border.Color = Color.Blue
        bar2.Bar.Fill.Type = FillType.Solid

        'Set the axis options
        my3DPane.XAxis.IsVisible = False
        my3DPane.XAxis.MajorGrid.IsZeroLine = False
        my3DPane.XAxis.Scale.Min = -0.5
        my3DPane.XAxis.Scale.Max = 6.5
        my3DPane.YAxis.IsVisible = False
        my3DPane.YAxis.MajorGrid.IsZeroLine = True
        ' The Y range is fixed at 0 to 1 rather than scaled to the data.
        my3DPane.YAxis.Scale.Min = 0
        my3DPane.YAxis.Scale.Max = 1
        my3DPane.BarSettings.MinClusterGap = 0.5

        ' Recalculates the axis layout after the scales were changed.
        z1.AxisChange()

    End Sub

    Private Sub chkUseSoftIron_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUseSoftIron.Click

        Dim Ratio As Double

        ' Set while code changes the checkbox, so no labels are rewritten with stale data.
        If pubSkipClick Then Exit Sub
        ' New offsets are shown only for 3D: each is the chosen correction (soft or hard iron)
        ' added to the old offset.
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

        If chkUseSoftIron.Checked Then
            ' Variation is stored in tenths, so 123 is shown as "12.3".
            lblNewVariation.Text = Format(pubExtCompensationData.SoftVariation / 10, "0.0")
        Else
            lblNewVariation.Text = Format(pubExtCompensationData.HardVariation / 10, "0.0")
        End If
        ' The fit ratio's distance from 1, in percent: a ratio of 1.025 gives 2.5. The old ellipse
        ' label always shows it, and the new one shows it only for hard iron, otherwise 0.0.
        Ratio = Math.Abs(pubExtCurveFitData.Ratio - 1) * 100
        lblOldEllipse.Text = Format(Ratio, "0.0")
        If Not chkUseSoftIron.Checked Then
            lblEllipse.Text = Format(Ratio, "0.0")
        Else
            lblEllipse.Text = "0.0"
        End If

    End Sub

    Private Sub btnBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnBrowse.Click

        Dim FolderName, BaseName, FileExtension As String

        mdiMain.SetMessage(False, "")
        Me.Focus()
        With frmHidden.OpenFileDialog
            ' Errors in the path calls and the dialog are skipped. If pubExtBaseDataFile is empty
            ' or invalid, FolderName ends up empty or Nothing, which VB treats as equal to "", so
            ' the dialog opens in LogFiles under APPDATA_PATH.
            On Error Resume Next
            .Title = "Select file containing calibration data"

            FolderName = Path.GetDirectoryName(pubExtBaseDataFile)
            BaseName = Path.GetFileNameWithoutExtension(pubExtBaseDataFile)
            FileExtension = Path.GetExtension(pubExtBaseDataFile)
            If FolderName <> "" Then .InitialDirectory = FolderName Else .InitialDirectory = APPDATA_PATH & "LogFiles\"
            .DefaultExt = ".txt"
            .Filter = "Text files (*.txt)|*.txt|All Files (*.*)|*.*"
            .FilterIndex = 1
            .CheckPathExists = True
            .CheckFileExists = True
            .ShowReadOnly = False
            .FileName = "CalData.txt"
            ' Cancelling leaves txtFile unchanged.
            If .ShowDialog = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
            txtFile.Text = .FileName
            On Error GoTo 0
        End With

    End Sub

    Private Sub btnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    Private Sub btnFinish_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnFinish.Click

        lblStatus.Text = "Magnetic Calibration Complete"
        lblStatus.ForeColor = Color.Black
        ' Stops the run as a success and keeps the returned status in pubRes.
        pubRes = calExternalStop(True)    'True for success

    End Sub

    Private Sub btnRead_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnRead.Click

        Dim CalStatus As eCalibrateStates

        pubHIStop = False
        ' Checks that the file exists before any state is touched, so a bad path leaves the form
        ' as it was.
        If Not My.Computer.FileSystem.FileExists(txtFile.Text) Then
            MessageBox.Show("Unable to find file:  " & txtFile.Text, Application.ProductName, _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtFile.Focus()
            Exit Sub
        End If
        ' Locks the settings for the run; EnableOptions(True) at the end unlocks them on every
        ' path past the file check.
        EnableOptions(False)
        lblSaved.Text = 0
        lblDiscarded.Text = 0
        lblOldOffsetX.Text = "-"
        lblOldOffsetY.Text = "-"
        lblOldOffsetZ.Text = "-"
        lblNewOffsetX.Text = "-"
        lblNewOffsetY.Text = "-"
        lblNewOffsetZ.Text = "-"
        ' Unchecking soft iron here must not trigger the handler's label formatting.
        pubSkipClick = True
        chkUseSoftIron.Checked = False
        pubSkipClick = False
        ' The placeholders use the same decimal separator as the numbers that will replace them.
        If pubUseComma <> 0 Then    'using comma for decimal point
            lblOldEllipse.Text = "-,-"
            lblEllipse.Text = "-,-"
            lblOldVariation.Text = "-,-"
            lblNewVariation.Text = "-,-"
            lblPitch.Text = "-,-"
            lblRoll.Text = "-,-"
        Else    'using period for decimal point
            lblOldEllipse.Text = "-.-"
            lblEllipse.Text = "-.-"
            lblOldVariation.Text = "-.-"
            lblNewVariation.Text = "-.-"
            lblPitch.Text = "-.-"
            lblRoll.Text = "-.-"
        End If
        ' Kill raises an error when a file is missing; ignoring it deletes earlier progress and
        ' result files only when they exist.
        On Error Resume Next
        Kill(pubCompass.CalProgressFileName)
        Kill(pubCompass.CalResultFileName)
        On Error GoTo 0
        ' In file mode the calibration reads its data from the chosen file instead of the
        ' configured data file.
        pubCompass.CalDataFileName = txtFile.Text   'use this file in file mode
        pubCalibAbort = False
        ' Old calibration values are read only when the unit is valid.
        If pubUnits.Valid Then calReadOldValues(Me, 16384, pubExternal2D = CALEXTERNAL_3D)
        CalStatus = pubCompass.StartCalibrate(pubExtCalMode)
        pubMagCal = pubCompass.CalibObj
        ' Results raised by the calibration object are routed to LocalResultsHandler.
        AddHandler pubMagCal.raiseMagCalResults, AddressOf LocalResultsHandler

        ' Execute our finite state machine or Expression which drives the external calibration process
        pubMagCal.Test()

        'Complete the process - close files
        frmLog.comGetLog(True)
        ' The log is gathered and the files are closed only after the calibration run has
        ' returned.
        fileIncExtFileSeries()
        ' Stops the run with the failure flag and keeps the returned status in pubRes.
        pubRes = calExternalStop(False) 'True for success
        btnStart.Text = "&Start"
        ToolTip.SetToolTip(btnStart, "Start calibration")
        optGeo3DFile.Enabled = True
        optGeo2DFile.Enabled = True
        ' CalStatus is the value StartCalibrate returned before the run. The listed states count
        ' as normal outcomes; any other is logged and reported as a setup error.
        Select Case CalStatus   'any status not listed below shouldn't ever occur
            Case eCalibrateStates.CAL_CALCULATE, eCalibrateStates.CAL_READY, eCalibrateStates.CAL_COLLECT_TIMEOUT, eCalibrateStates.CAL_STDEV_INCREASING, _
                    eCalibrateStates.CAL_MAX_ITERATIONS, eCalibrateStates.CAL_COLLECT_MAG_HIGH, eCalibrateStates.CAL_COLLECT_TILT_HIGH
            Case Else
                fileLogCalReturn(CalStatus)
                lblResults.Text = "Setup Error  (See log for details.)"
        End Select
        ' Unlocks the settings and resets Start, Sample and Finish after the run.
        EnableOptions(True)

    End Sub

#Region "Windows Form Designer generated code "
#End Region
End Class
