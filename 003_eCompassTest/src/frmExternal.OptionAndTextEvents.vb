Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math

Partial Public Class frmExternal
    Inherits System.Windows.Forms.Form


#Region "Geometry Display Click Handlers"

    Private Sub optGeo2DFile_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optGeo2DFile.CheckedChanged
        ' CheckedChanged fires on the button being unchecked as well as the one being checked.
        ' This exit lets only the newly chosen mode do the switch and the XML save.
        If optGeo2DFile.Checked = False Then Exit Sub

        'Set mode to use external data to compute results, and show new passive or semipassive ellipse.
        pubSkipClick = True

        ' Exactly one of the collection and file panels is shown at a time.
        panCol.Visible = False
        panFile.Visible = True

        btnRestart.Visible = False

        panStatusFrame.Visible = False
        panResultsFrame.Visible = True

        ' Soft-iron use cannot be changed while results come from a file.
        chkUseSoftIron.Enabled = False
        btnUseOld.Visible = False
        btnUseNew.Visible = False

        ' pubSkipClick is raised only around the panel and button changes above. It is reset
        ' before the mode values and settings are written.
        pubSkipClick = False

        ' pubExternal2D is 1 for a 2D file, 2 for 2D collection and 0 for either 3D mode.
        ' pubExternalFile tells the two 3D modes apart.
        pubExternal2D = CALEXTERNAL_2D
        pubExternalFile = True

        ' This runs after pubExternal2D and pubExternalFile are set, so the mode is taken from the
        ' new choice and not the previous one.
        pubExtCalMode = GetMode()

        lblOldOffsetX.Text = "-"
        lblOldOffsetY.Text = "-"
        lblOldOffsetZ.Text = "-"
        lblNewOffsetX.Text = "-"
        lblNewOffsetY.Text = "-"
        lblNewOffsetZ.Text = "-"
        ' Placeholders follow the decimal separator in use, so an empty result reads "-,-" where a
        ' comma is the separator.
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

        'Set CalDataFileName to null for a 2D file, so that new data cannot be added
        'to the file. This also allows PerformCal to work in 2D Results mode from a file.
        pubCompass.CalDataFileName = ""
        ' The XML stores the same 0, 1 or 2 code as pubExternal2D, and "1" or "0" for
        ' ExternalFile. It is saved at once so the chosen mode survives a restart.
        pubXmlCalMagNode.Item("External2D").InnerText = "1"
        pubXmlCalMagNode.Item("ExternalFile").InnerText = "1"
        pubXmlFile.Save(pubXmlFileName)
    End Sub 'optGeo2DFile_CheckedChanged

    Private Sub optGeo2DVRef_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optGeo2DVRef.CheckedChanged
        ' Only the newly checked button runs the switch. The button losing its check exits here.
        If optGeo2DVRef.Checked = False Then Exit Sub

        'Set mode to use external data to compute results, and show new passive or semipassive ellipse.
        optColContinuousAngle.Enabled = True
        ' This re-enables the angle fields that the 3D handler disables. Labels are recoloured by
        ' hand because their ForeColor was set directly and does not follow Enabled.
        txtAngleDegrees.Enabled = True
        lblAngleDegrees.ForeColor = Color.Navy
        txtAngleRevolutions.Enabled = True
        lblAngleRevolutions.ForeColor = Color.Navy

        pubSkipClick = True

        panCol.Visible = True
        panFile.Visible = False
        ' Only one of the 2D and 3D hidden panels is visible, matching the chosen geometry.
        pan2DHidden.Visible = True
        pan3DHidden.Visible = False

        btnRestart.Visible = True

        panStatusFrame.Visible = True
        panResultsFrame.Visible = False

        ' Reset after the panel switch, before the data is cleared.
        pubSkipClick = False

        Dim sampleIndex As Integer
        ' This loop must run before listLine is set to Nothing, because it reads each entry. If
        ' pubLineCount is 0 it does nothing.
        For sampleIndex = 0 To pubLineCount - 1
            'Clear line data for current sample
            listLine(sampleIndex).TheLine.Clear()
        Next
        ' The count must go back to 0 before listLine is released. The clearing loop runs from 0
        ' to pubLineCount - 1, so a nonzero count left with listLine = Nothing would index Nothing
        ' on the next mode switch. With the count at 0 the loop does not run.
        pubLineCount = 0
        pubLine = Nothing 'Represents the array of samples
        listLine = Nothing
        ' These lists are cleared, not released, so they must stay allocated for the next switch
        ' to call Clear on them.
        listSampleLine.Clear() 'List of sample labels
        listSampleX.Clear()
        Clear3DGraphs()

        ' The counters are reset as text because they are shown directly in labels.
        lblSaved.Text = "0"
        lblDiscarded.Text = "0"
        lblStatus.Text = ""
        lblStatus.ForeColor = Color.Black
        lblTimedOutStatus.Visible = False
        lblTimedOutResults.Visible = False

        'Hide the number of magnetic field discards
        lblLabelDiscardedMag.Visible = False
        lblDiscardedMag.Visible = False
        ' The discard counters are zeroed together with hiding their labels, so stale counts do
        ' not reappear when the labels are shown again.
        pubExtDiscardedMag = 0

        'Hide the number of tilt discards
        lblLabelDiscardedTilt.Visible = False
        lblDiscardedTilt.Visible = False
        pubExtDiscardedTilt = 0

        ' Collection modes restore the data file name that the file modes blank. Without this,
        ' data collected after leaving a file mode would have no file to go to.
        pubCompass.CalDataFileName = pubExtDataFile

        pubExternal2D = CALEXTERNAL_2DVREF
        pubExternalFile = False

        ' Kept after the two mode values above for the same reason as in the other handlers.
        pubExtCalMode = GetMode()

        ' "2" marks 2D collection, matching pubExternal2D above.
        pubXmlCalMagNode.Item("External2D").InnerText = "2"
        pubXmlCalMagNode.Item("ExternalFile").InnerText = "0"
        pubXmlFile.Save(pubXmlFileName)
    End Sub 'optGeo2DVRef_CheckedChanged

    Private Sub optGeo3D_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optGeo3D.CheckedChanged
        ' Only the newly checked button runs the switch. The button losing its check exits here.
        If optGeo3D.Checked = False Then Exit Sub

        'Set mode to try to fit data to external ellipsoid and display it
        If optColContinuousAngle.Checked Then
            ' Continuous-angle capture is not offered in 3D. The selection moves to continuous
            ' time before the angle button is disabled, so a disabled option is never left
            ' checked.
            optColContinuousTime.Checked = True
        End If
        optColContinuousAngle.Enabled = False
        txtAngleDegrees.Enabled = False
        lblAngleDegrees.ForeColor = Color.DarkGray 'only effects label, not TextBox
        txtAngleRevolutions.Enabled = False
        lblAngleRevolutions.ForeColor = Color.DarkGray 'only effects label, not TextBox

        pubSkipClick = True

        panCol.Visible = True
        panFile.Visible = False
        ' Only one of the 2D and 3D hidden panels is visible, matching the chosen geometry.
        pan3DHidden.Visible = True
        pan2DHidden.Visible = False

        btnRestart.Visible = True

        panStatusFrame.Visible = True
        panResultsFrame.Visible = False

        ' Reset after the panel switch, before the data is cleared.
        pubSkipClick = False

        'Clear out the 3D data and reset all results
        Dim sampleIndex As Integer
        ' Same order as in the 2D collection handler: clear each line, then reset the count, then
        ' release listLine.
        For sampleIndex = 0 To pubLineCount - 1
            'Clear line data for current sample
            listLine(sampleIndex).TheLine.Clear()
        Next
        ' The count must be 0 whenever listLine is Nothing, or the next clearing loop fails.
        pubLineCount = 0
        pubLine = Nothing 'Represents the array of samples
        listLine = Nothing
        listSampleLine.Clear() 'List of sample labels
        listSampleX.Clear()
        Clear3DGraphs()

        lblSaved.Text = "0"
        lblDiscarded.Text = "0"
        lblStatus.Text = ""
        lblStatus.ForeColor = Color.Black

        lblTimedOutStatus.Visible = False
        lblTimedOutResults.Visible = False

        'Hide the number of magnetic field discards
        lblLabelDiscardedMag.Visible = False
        lblDiscardedMag.Visible = False
        ' The discard counters are zeroed together with hiding their labels, so stale counts do
        ' not reappear when the labels are shown again.
        pubExtDiscardedMag = 0

        'Hide the number of tilt discards
        lblLabelDiscardedTilt.Visible = False
        lblDiscardedTilt.Visible = False
        pubExtDiscardedTilt = 0

        pubCompass.CalDataFileName = pubExtDataFile

        pubExternal2D = CALEXTERNAL_3D
        pubExternalFile = False

        ' Kept after the two mode values above for the same reason as in the other handlers.
        pubExtCalMode = GetMode()

        ' Both 3D modes write External2D as "0". Only ExternalFile separates them.
        pubXmlCalMagNode.Item("External2D").InnerText = "0"
        pubXmlCalMagNode.Item("ExternalFile").InnerText = "0"
        pubXmlFile.Save(pubXmlFileName)
    End Sub 'optGeo3D_CheckedChanged

    Private Sub optGeo3DFile_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optGeo3DFile.CheckedChanged
        ' Only the newly checked button runs the switch. The button losing its check exits here.
        If optGeo3DFile.Checked = False Then Exit Sub

        'Set mode to use external data to compute results, and show new passive or semipassive ellipse.
        pubSkipClick = True

        panCol.Visible = False
        panFile.Visible = True

        btnRestart.Visible = False

        panStatusFrame.Visible = False
        panResultsFrame.Visible = True

        ' Soft-iron use cannot be changed while results come from a file.
        chkUseSoftIron.Enabled = False
        btnUseOld.Visible = False
        btnUseNew.Visible = False

        pubSkipClick = False

        pubExternal2D = CALEXTERNAL_3D
        pubExternalFile = True

        ' Kept after the two mode values above for the same reason as in the other handlers.
        pubExtCalMode = GetMode()

        lblOldOffsetX.Text = "-"
        lblOldOffsetY.Text = "-"
        lblOldOffsetZ.Text = "-"
        lblNewOffsetX.Text = "-"
        lblNewOffsetY.Text = "-"
        lblNewOffsetZ.Text = "-"
        ' Placeholders follow the decimal separator in use, so an empty result reads "-,-" where a
        ' comma is the separator.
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

        'Set CalDataFileName to null for a 3D file, so that new data cannot be added
        pubCompass.CalDataFileName = ""

        ' Both 3D modes write External2D as "0". Only ExternalFile separates them.
        pubXmlCalMagNode.Item("External2D").InnerText = "0"
        pubXmlCalMagNode.Item("ExternalFile").InnerText = "1"
        pubXmlFile.Save(pubXmlFileName)
    End Sub 'optGeo3DFile_CheckedChanged

#End Region 'Geometry Display Click Handlers

#Region "Collection Options Click Handlers"

    Private Sub txtAngleDegrees_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtAngleDegrees.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'txtAngleDegrees_Click

    Private Sub txtAngleDegrees_GotFocus(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtAngleDegrees.GotFocus
        'Get the current focus
        mdiMain.SetMessage(False, "")
        Me.Focus()

        'Select the text in the angle degree cell to allow direct editing.
        txtAngleDegrees.SelectAll()
        ' Tag holds the text as it was on entry. The revert in LostFocus uses pubExtAngleDegrees,
        ' not Tag.
        txtAngleDegrees.Tag = txtAngleDegrees.Text
    End Sub 'txtAngleDegrees_GotFocus

    Private Sub txtAngleDegrees_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles txtAngleDegrees.KeyPress
        Dim KeyAscii As Integer
        ' Character 13 is carriage return, the Enter key.
        KeyAscii = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then 'Enter key pressed.
            eventArgs.Handled = True 'Keep it from being passed on to system
            ' A Tab moves focus away, so Enter runs the same validation as leaving the field.
            SendKeys.Send("{TAB}") 'Initiate LostFocus processing
        End If
    End Sub 'txtAngleDegrees_KeyPress

    Private Sub txtAngleDegrees_LostFocus(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtAngleDegrees.LostFocus
        Dim DegreeString As String
        Dim asNumericDegrees As Single
        DegreeString = txtAngleDegrees.Text
        'Validate entry
        If IsNumeric(DegreeString) Then 'Numeric value entered.
            ' IsNumeric and CSng both use the current culture. Where a comma is the decimal
            ' separator, "2,5" is accepted as 2.5.
            asNumericDegrees = CSng(DegreeString)
            ' Entries outside 0.1 to 50 leave the settings file and the library untouched, and the
            ' box shows the last applied value again.
            If (asNumericDegrees < 0.1) Or (asNumericDegrees > 50) Then
                mainReportError("Valid numeric value required", "(0.1 <= x <= 50)", REPORT_ERROR)
                ' With Option Strict Off the number is turned into text implicitly. The box shows
                ' the rounded value last applied, not the text typed before editing.
                txtAngleDegrees.Text = pubExtAngleDegrees
            Else 'Valid non-zero angular rotation angle required.
                'Set the new value value
                pubXmlCalMagNode.Item("NumDegreesBetweenCaptures").InnerText = CStr(asNumericDegrees)
                ' The settings file is saved before the form value and the library are updated. If
                ' Save throws, neither of them changes.
                pubXmlFile.Save(pubXmlFileName)
                ' CInt rounds to the nearest whole number, with halves going to the even
                ' neighbour. The XML keeps the typed value, but the form and the library get the
                ' rounded one: 12.7 is saved as "12.7" and applied as 13, and 2.5 is saved as
                ' "2.5" and applied as 2.
                pubExtAngleDegrees = Max(1, CInt(asNumericDegrees)) 'Value will be horizontal angle between 1 and 50 
                pubCompass.CaptureAngle = pubExtAngleDegrees
            End If 'Valid value for NumDegreesBetweenCaptures not entered.
        Else ' Nonnumeric value entered, replace with old value.
            txtAngleDegrees.Text = pubExtAngleDegrees
        End If 'Value entered is numeric.
    End Sub 'txtAngleDegrees_LostFocus

    Private Sub txtAngleRevolutions_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtAngleRevolutions.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'txtAngleRevolutions_Click

    Private Sub txtAngleRevolutions_GotFocus(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtAngleRevolutions.GotFocus
        'Get the current focus
        mdiMain.SetMessage(False, "")
        Me.Focus()

        'Select the text in the angle revolutions cell to allow direct editing.
        txtAngleRevolutions.SelectAll()
        ' Tag holds the text on entry. LostFocus reverts from pubExtAngleRevolutions, not from
        ' Tag.
        txtAngleRevolutions.Tag = txtAngleRevolutions.Text
    End Sub 'txtAngleRevolutions_GotFocus

    Private Sub txtAngleRevolutions_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles txtAngleRevolutions.KeyPress
        Dim KeyAscii As Integer
        KeyAscii = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then 'Enter key pressed.
            eventArgs.Handled = True 'Keep it from being passed on to system
            ' A Tab moves focus away, so Enter runs the same validation as leaving the field.
            SendKeys.Send("{TAB}") 'Initiate LostFocus processing
        End If
    End Sub 'txtAngleRevolutions_KeyPress

    Private Sub txtAngleRevolutions_LostFocus(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtAngleRevolutions.LostFocus
        Dim RevString As String
        Dim asNumericRevolutions As Integer
        RevString = txtAngleRevolutions.Text
        'Validate entry
        If IsNumeric(RevString) Then 'Numeric value entered.
            'Validate entry
            asNumericRevolutions = CInt(RevString)
            ' The range is checked after CInt has rounded the entry. So "6.4" passes as 6, "0.6"
            ' passes as 1, and "0.5" rounds to 0 and is rejected.
            If (asNumericRevolutions < 1) Or (asNumericRevolutions > 6) Then
                'Invalid value for NumRevolutions is entered.
                mainReportError("Valid numeric value required", "(1 <= x <= 6)", REPORT_ERROR)
                txtAngleRevolutions.Text = pubExtAngleRevolutions 'Revert back to old value.
            Else
                'Set the NumRevolutions value
                pubXmlCalMagNode.Item("NumRevolutions").InnerText = CStr(asNumericRevolutions)
                ' The settings file is saved before the form value and the library are updated. If
                ' Save throws, neither of them changes.
                pubXmlFile.Save(pubXmlFileName)
                pubExtAngleRevolutions = asNumericRevolutions
                'Specifies the total rotation (in integer revolutions) for the automatic sampling window.
                'Valid values are 1 through 6.
                pubCompass.TotalRotation = pubExtAngleRevolutions
            End If
        Else 'Nonnumeric value entered, replace with old value.
            txtAngleRevolutions.Text = pubExtAngleRevolutions
        End If 'Value entered is numeric.
    End Sub 'txtAngleRevolutions_LostFocus

    Private Sub txtFile_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtFile.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'txtFile_Click

    Private Sub txtFile_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtFile.TextChanged
        ' A name of only spaces counts as blank, so Read stays disabled until a real name is
        ' present.
        btnRead.Enabled = (Trim(txtFile.Text) <> "")
        If Trim(txtFile.Text) = "" Then
            ' Focus goes to Browse when there is no name and to Read once there is one.
            btnBrowse.Focus()
        Else
            btnRead.Focus()
        End If
    End Sub 'txtFile_TextChanged

    Private Sub txtStepReadings_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtStepReadings.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'txtStepReadings_Click

    Private Sub txtStepReadings_GotFocus(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtStepReadings.GotFocus
        'Get the current focus
        mdiMain.SetMessage(False, "")

        'Select the text in the step readings cell to allow direct editing.
        txtStepReadings.SelectAll()
        ' Tag holds the text on entry. LostFocus reverts from pubExtStepReadings, not from Tag.
        txtStepReadings.Tag = txtStepReadings.Text
    End Sub 'txtStepReadings_GotFocus

    Private Sub txtStepReadings_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles txtStepReadings.KeyPress
        Dim KeyAscii As Integer
        KeyAscii = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then 'Enter key pressed.
            eventArgs.Handled = True 'Keep it from being passed on to system
            ' A Tab moves focus away, so Enter runs the same validation as leaving the field.
            SendKeys.Send("{TAB}") 'Initiate LostFocus processing
        End If
    End Sub 'txtStepReadings_KeyPress

    Private Sub txtStepReadings_LostFocus(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtStepReadings.LostFocus
        Dim NumString As String
        Dim asNumericReadings As Integer
        NumString = txtStepReadings.Text
        'Validate entry
        If IsNumeric(NumString) Then 'Numeric value entered.
            'Validate entry
            asNumericReadings = CInt(NumString)
            ' As with revolutions, the check runs on the rounded value, so "550.4" is accepted as
            ' 550. It must be at least 1 because one sample is built from this many sensor
            ' readings.
            If (asNumericReadings < 1) Or (asNumericReadings > 550) Then
                'Invalid value for NumReadingsPerSample is entered.
                mainReportError("Valid numeric value required", "(1 <= x <= 550)", REPORT_ERROR)
                txtStepReadings.Text = pubExtStepReadings 'Revert back to old value.
            Else
                'Set the NumReadingsPerSample value
                pubXmlCalMagNode.Item("NumReadingsPerSample").InnerText = CStr(asNumericReadings)
                ' The settings file is saved before the form value and the library are updated. If
                ' Save throws, neither of them changes.
                pubXmlFile.Save(pubXmlFileName)
                pubExtStepReadings = asNumericReadings
                pubCompass.NumSample = pubExtStepReadings 'The number of sensor readings used to create one sample.

            End If
        Else 'Nonnumeric value entered, replace with old value.
            txtStepReadings.Text = pubExtStepReadings
        End If 'Value entered is numeric.
    End Sub 'txtStepReadings_LostFocus

    Private Sub txtTimeReadings_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtTimeReadings.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'txtTimeReadings_Click

    Private Sub txtTimeReadings_GotFocus(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtTimeReadings.GotFocus
        'Get the current focus
        mdiMain.SetMessage(False, "")

        'Select the text in the time readings cell to allow direct editing.
        txtTimeReadings.SelectAll()
        ' Tag holds the text on entry. LostFocus reverts from pubExtTimeReadings, not from Tag.
        txtTimeReadings.Tag = txtTimeReadings.Text
    End Sub 'txtTimeReadings_GotFocus

    Private Sub txtTimeReadings_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles txtTimeReadings.KeyPress
        Dim KeyAscii As Integer
        KeyAscii = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then 'Enter key pressed.
            eventArgs.Handled = True 'Keep it from being passed on to system
            ' A Tab moves focus away, so Enter runs the same validation as leaving the field.
            SendKeys.Send("{TAB}") 'Initiate LostFocus processing
        End If
    End Sub 'txtTimeReadings_KeyPress

    Private Sub txtTimeReadings_LostFocus(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtTimeReadings.LostFocus
        Dim NumString As String
        Dim asNumericReadings As Integer
        NumString = txtTimeReadings.Text
        'Validate entry
        If IsNumeric(NumString) Then 'Numeric value entered.
            'Validate entry
            asNumericReadings = CInt(NumString)
            ' The limits are 7 to 3000 samples before a calibration is computed. The check runs
            ' after rounding, so "6.5" rounds to 6 and is rejected, while "7.5" rounds to 8 and is
            ' accepted.
            If (asNumericReadings < 7) Or (asNumericReadings > 3000) Then
                'Invalid value for NumReadings is entered.
                mainReportError("Valid numeric value required", "(7 <= x <= 3000)", REPORT_ERROR)
                txtTimeReadings.Text = pubExtTimeReadings 'Revert back to old value.
            Else
                'Set the NumReadings value
                pubXmlCalMagNode.Item("NumReadings").InnerText = CStr(asNumericReadings)
                ' The settings file is saved before the form value and the library are updated. If
                ' Save throws, neither of them changes.
                pubXmlFile.Save(pubXmlFileName)
                pubExtTimeReadings = asNumericReadings
                'Specify the number of samples to accumulate before computing
                'magnetic calibration. Valid values are 7 through 3000.
                pubCompass.MagCalVectors = pubExtTimeReadings
            End If
        Else 'Nonnumeric value entered, replace with old value.
            txtTimeReadings.Text = pubExtTimeReadings
        End If 'Value entered is numeric.
    End Sub 'txtTimeReadings_LostFocus

    Private Sub txtTimeSkip_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtTimeSkip.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'txtTimeSkip_Click

    Private Sub txtTimeSkip_GotFocus(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtTimeSkip.GotFocus
        'Get the current focus
        mdiMain.SetMessage(False, "")

        'Select the text in the time skip cell to allow direct editing.
        txtTimeSkip.SelectAll()
        ' Tag holds the text on entry. LostFocus reverts from pubExtTimeSkip, not from Tag.
        txtTimeSkip.Tag = txtTimeSkip.Text
    End Sub 'txtTimeSkip_GotFocus

    Private Sub txtTimeSkip_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles txtTimeSkip.KeyPress
        Dim KeyAscii As Integer
        KeyAscii = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then 'Enter key pressed.
            eventArgs.Handled = True 'Keep it from being passed on to system
            ' A Tab moves focus away, so Enter runs the same validation as leaving the field.
            SendKeys.Send("{TAB}") 'Initiate LostFocus processing
        End If
    End Sub 'txtTimeSkip_KeyPress
    
    Private Sub txtTimeSkip_LostFocus(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtTimeSkip.LostFocus
        Dim NumString As String
        Dim asNumericSkip As Integer
        NumString = txtTimeSkip.Text
        'Validate entry
        If IsNumeric(NumString) Then 'Numeric value entered.
            'Validate entry
            asNumericSkip = CInt(NumString)
            ' Zero is allowed and means no readings are skipped between captures. This is the only
            ' collection field whose lower limit is 0.
            If (asNumericSkip < 0) Or (asNumericSkip > 800) Then
                'Invalid value for NumReadingsBetweenCaptures is entered.
                mainReportError("Valid numeric value required", "(0 <= x <= 800)", REPORT_ERROR)
                txtTimeSkip.Text = pubExtTimeSkip 'Revert back to old value.
            Else
                'Set the NumReadingsBetweenCaptures value
                pubXmlCalMagNode.Item("NumReadingsBetweenCaptures").InnerText = CStr(asNumericSkip)
                ' The settings file is saved before the form value and the library are updated. If
                ' Save throws, neither of them changes.
                pubXmlFile.Save(pubXmlFileName)
                pubExtTimeSkip = asNumericSkip
                'Specifies the number of sensor readings to skip between sample captures.
                pubCompass.NumSkip = pubExtTimeSkip
            End If
        Else 'Nonnumeric value entered, replace with old value.
            txtTimeSkip.Text = pubExtTimeSkip
        End If 'Value entered is numeric.
    End Sub 'txtTimeSkip_LostFocus

#End Region 'Collection Options Click Handlers

#Region "Click Handlers For Labels"

    Private Sub timResize_Tick(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles timResize.Tick
        ' The timer turns itself off first, so each enabling gives exactly one tick.
        timResize.Enabled = False
        panHidden.Visible = True
        Me.Text = FORM_CAPTION
    End Sub 'timResize_Tick

    ''' <summary>
    ''' Every handler in this region has the same two-step body, so a change to the pattern belongs
    ''' in all of them.
    ''' </summary>
    Private Sub panHidden_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles panHidden.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'panHidden_Click

    Private Sub lbl2DPaused_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lbl2DPaused.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lbl2DPaused_Click

    Private Sub lbl3DPaused_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lbl3DPaused.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lbl3DPaused_Click

    Private Sub lblAngleDegrees_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblAngleDegrees.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblAngleDegrees_Click

    Private Sub lblAngleRevolutions_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblAngleRevolutions.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblAngleRevolutions_Click

    Private Sub lblCollectionOptions_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblCollectionOptions.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblCollectionOptions_Click

    Private Sub lblDiscarded_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblDiscarded.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblDiscarded_Click

    Private Sub lblDiscardedMag_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblDiscardedMag.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblDiscardedMag_Click

    Private Sub lblDiscardedTilt_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblDiscardedTilt.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblDiscardedTilt_Click

    Private Sub lblE_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblE.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblE_Click

    Private Sub lblEllipse_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblEllipse.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblEllipse_Click

    Private Sub lblEllipsePercent_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblEllipsePercent.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblEllipsePercent_Click

    Private Sub lblFileOptions_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblFileOptions.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblFileOptions_Click

    Private Sub lblGeometryOptions_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblGeometryOptions.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblGeometryOptions_Click

    Private Sub lblLabelDiscarded_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblLabelDiscarded.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblLabelDiscarded_Click

    Private Sub lblLabelDiscardedMag_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblLabelDiscardedMag.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblLabelDiscardedMag_Click

    Private Sub lblLabelDiscardedTilt_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblLabelDiscardedTilt.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblLabelDiscardedTilt_Click

    Private Sub lblLabelEllipse_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblLabelEllipse.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblLabelEllipse_Click

    Private Sub lblLabelFile_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblLabelFile.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblLabelFile_Click

    Private Sub lblLabelOptions_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblLabelOptions.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblLabelOptions_Click

    Private Sub lblLabelPitch_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblLabelPitch.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblLabelPitch_Click

    Private Sub lblLabelResults_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblLabelResults.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblLabelResults_Click

    Private Sub lblLabelRoll_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblLabelRoll.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblLabelRoll_Click

    Private Sub lblLabelSaved_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblLabelSaved.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblLabelSaved_Click

    Private Sub lblLabelStatus_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblLabelStatus.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblLabelStatus_Click

    Private Sub lblLabelVariation_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblLabelVariation.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblLabelVariation_Click

    Private Sub lblMagOutOfRange_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblMagOutOfRange.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblMagOutOfRange_Click

    Private Sub lblN_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblN.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblN_Click

    Private Sub lblNew_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblNew.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblNew_Click

    Private Sub lblNewOffsetX_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblNewOffsetX.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblNewOffsetX_Click

    Private Sub lblNewOffsetY_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblNewOffsetY.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblNewOffsetY_Click

    Private Sub lblNewOffsetZ_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblNewOffsetZ.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblNewOffsetZ_Click

    Private Sub lblNewVariation_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblNewVariation.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblNewVariation_Click

    Private Sub lblNewVariationPercent_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblNewVariationPercent.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblNewVariationPercent_Click

    Private Sub lblOffsetX_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblOffsetX.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblOffsetX_Click

    Private Sub lblOffsetY_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblOffsetY.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblOffsetY_Click

    Private Sub lblOffsetZ_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblOffsetZ.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblOffsetZ_Click

    Private Sub lblOld_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblOld.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblOld_Click

    Private Sub lblOldOffsetX_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblOldOffsetX.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblOldOffsetX_Click

    Private Sub lblOldOffsetY_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblOldOffsetY.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblOldOffsetY_Click

    Private Sub lblOldOffsetZ_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblOldOffsetZ.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblOldOffsetZ_Click

    Private Sub lblOldVariation_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblOldVariation.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblOldVariation_Click

    Private Sub lblOldVariationPercent_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblOldVariationPercent.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblOldVariationPercent_Click

    Private Sub lblPitch_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblPitch.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblPitch_Click

    Private Sub lblPitchDegree_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblPitchDegree.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblPitchDegree_Click

    Private Sub lblResults_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblResults.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblResults_Click

    Private Sub lblRoll_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblRoll.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblRoll_Click

    Private Sub lblRollDegree_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblRollDegree.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblRollDegree_Click

    Private Sub lblS_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblS.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblS_Click

    Private Sub lblSaved_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblSaved.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblSaved_Click

    Private Sub lblStatus_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblStatus.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblStatus_Click

    Private Sub lblStepReadings_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblStepReadings.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblStepReadings_Click

    Private Sub lblTiltOutOfRange_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblTiltOutOfRange.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblTiltOutOfRange_Click

    Private Sub lblTimedOutResults_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblTimedOutResults.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblTimedOutResults_Click

    Private Sub lblTimedOutStatus_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblTimedOutStatus.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblTimedOutStatus_Click

    Private Sub lblTimeReadings_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblTimeReadings.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblTimeReadings_Click

    Private Sub lblTimeSkip_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblTimeSkip.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblTimeSkip_Click

    Private Sub lblTitle_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblTitle.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblTitle_Click

    Private Sub lblUseSoftIron_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblUseSoftIron.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblUseSoftIron_Click

    Private Sub lblUseZOffset_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblUseZOffset.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblUseZOffset_Click

    Private Sub lblW_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblW.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblW_Click

    Private Sub lblX_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblX.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblX_Click

    Private Sub lblY_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblY.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblY_Click

    Private Sub lblZ_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblZ.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'lblZ_Click

    Private Sub pan2DHidden_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles pan2DHidden.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'pan2DHidden_Click

    Private Sub pan3DHidden_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles pan3DHidden.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'pan3DHidden_Click

    Private Sub panCol_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles panCol.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'panCol_Click

    Private Sub panFile_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles panFile.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'panFile_Click

    Private Sub panGeo_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles panGeo.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub 'panGeo_Click

#End Region

End Class
