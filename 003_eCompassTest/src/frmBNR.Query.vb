Imports System.IO.Ports
Imports System.Threading.Thread

Partial Public Class frmBNR
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Delegates are invoked by position, so changing the order, count or type of any parameter here
  ''' breaks every method bound to it and every caller. Each signature ends with the time the
  ''' reading was received.
  ''' </summary>
  Public Delegate Sub RawGyroDelegate(ByVal GyroA As Long, ByVal GyroB As Long, ByVal GyroC As Long, ByVal GyroATemp As Long, ByVal GyroBTemp As Long, ByVal GyroCTemp As Long, ByVal GyroANow As Long, ByVal GyroBNow As Long, ByVal GyroCNow As Long, ByVal Bridge As Long, ByVal TimeRcvd As DateTime)
  ''' <summary>
  ''' RawMagDelegate takes eight arguments: seven Long readings, then TimeRcvd. Every value before
  ''' the time is Long, so two readings passed in swapped order still compile and show the wrong
  ''' numbers without any error.
  ''' </summary>
  Public Delegate Sub RawMagDelegate(ByVal MagA As Long, ByVal MagB As Long, ByVal MagC As Long, ByVal MagSumA As Long, _
                                     ByVal MagSumB As Long, ByVal MagSumC As Long, ByVal MagBridgeMeas As Long, ByVal TimeRcvd As DateTime)
  ''' <summary>
  ''' NormMagDelegate takes ten arguments: six magnetic values, then three angles in the order
  ''' AngleP, AngleR, AngleH, then TimeRcvd.
  ''' </summary>
  Public Delegate Sub NormMagDelegate(ByVal MagX As Long, ByVal MagY As Long, ByVal MagZ As Long, ByVal MagN As Long, ByVal MagE As Long, _
                                      ByVal MagV As Long, ByVal AngleP As Long, ByVal AngleR As Long, ByVal AngleH As Long, ByVal TimeRcvd As DateTime)
  ''' <summary>
  ''' NormTiltDelegate takes twelve arguments: accelerometer X, Y, Z, gyro X, Y, Z, three angles,
  ''' two eTilt values, then TimeRcvd. IMUDelegate also has eleven Longs followed by a DateTime, so
  ''' a method written for one signature also fits the other; check the parameter names when
  ''' binding.
  ''' </summary>
  Public Delegate Sub NormTiltDelegate(ByVal AccelXNow As Long, ByVal AccelYNow As Long, ByVal AccelZNow As Long, ByVal GyroXNow As Long, ByVal GyroYNow As Long, ByVal GyroZNow As Long, ByVal AnglePNow As Long, ByVal AngleRNow As Long, ByVal AngleHNow As Long, ByVal eTiltXNow As Long, ByVal eTiltYNow As Long, ByVal TimeRcvd As DateTime)
  ''' <summary>
  ''' MixDataDelegate takes seventeen arguments grouped by axis, five each for X, Y and Z, then
  ''' StatusFlags and TimeRcvd. Each group runs tilt, accelerometer, current gyro, gyro, angle, so
  ''' the third group begins with the parameter named eTiltY.
  ''' </summary>
  Public Delegate Sub MixDataDelegate(ByVal eTiltXNow As Long, ByVal AccelX As Long, ByVal GyroXNow As Long, ByVal GyroP As Long, ByVal AngleP As Long, ByVal eTiltYNow As Long, ByVal AccelY As Long, ByVal GyroYNow As Long, ByVal GyroR As Long, ByVal AngleR As Long, ByVal eTiltY As Long, ByVal AccelZ As Long, ByVal GyroZNow As Long, ByVal GyroH As Long, ByVal AngleH As Long, ByVal StatusFlags As Long, ByVal TimeRcvd As DateTime)
  ''' <summary>
  ''' CompassDelegate takes fourteen arguments: Heading, Pitch, Roll, Incline and Dip, then MagH
  ''' through AmbientTemp, then GyroP, GyroR, GyroH and TimeRcvd.
  ''' </summary>
  Public Delegate Sub CompassDelegate(ByVal Heading As Long, ByVal Pitch As Long, ByVal Roll As Long, ByVal Incline As Long, ByVal Dip As Long, _
                                      ByVal MagH As Long, ByVal MagTotal As Long, ByVal AccelTotal As Long, ByVal Input_mV As Long, ByVal AmbientTemp As Long, _
                                      ByVal GyroP As Long, ByVal GyroR As Long, ByVal GyroH As Long, ByVal TimeRcvd As DateTime)
  ''' <summary>
  ''' IMUDelegate takes twelve arguments: accelerometer, magnetometer and gyro values, each in X, Y,
  ''' Z order, then eTiltXNow, eTiltYNow and TimeRcvd.
  ''' </summary>
  Public Delegate Sub IMUDelegate(ByVal AccelXNow As Long, ByVal AccelYNow As Long, ByVal AccelZNow As Long, ByVal MagXNow As Long, ByVal MagYNow As Long, _
                                  ByVal MagZNow As Long, ByVal GyroXNow As Long, ByVal GyroYNow As Long, ByVal GyroZNow As Long, ByVal eTiltXNow As Long, _
                                  ByVal eTiltYNow As Long, ByVal TimeRcvd As DateTime)
  ''' <summary>
  ''' RawTiltDelegate takes fifteen arguments. These are three accelerometer channels and AccelTemp,
  ''' then four Tilt and four Ref values, each set ordered Ap, Am, Bp, Bm, then Bridge, TempGain and
  ''' TimeRcvd.
  ''' </summary>
  Public Delegate Sub RawTiltDelegate(ByVal AccelANow As Long, ByVal AccelBNow As Long, ByVal AccelCNow As Long, ByVal AccelTemp As Long, ByVal TiltAp As Long, _
                                      ByVal TiltAm As Long, ByVal TiltBp As Long, ByVal TiltBm As Long, ByVal RefAp As Long, ByVal RefAm As Long, _
                                      ByVal RefBp As Long, ByVal RefBm As Long, ByVal Bridge As Long, ByVal TempGain As Long, ByVal TimeRcvd As DateTime)

  ''' <summary>
  ''' The Tag holds the applied setting as an Integer, using VB's Boolean conversion: True is -1 and
  ''' False is 0. For example, with Tag "-1" and the box now unchecked, 0 differs from -1, so the
  ''' box is marked as changed.
  ''' </summary>
  Private Sub chkRawGyro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRawGyro.Click

    ' These two steps run before the pubSkipClick check, so a suppressed click still clears the
    ' status message and moves focus.
    mdiMain.SetMessage(False, "")
    ' Focus is the form's own method, called without a target, so it acts on the form rather than
    ' on the check box that was clicked.
    Call Focus()

    ' While pubSkipClick is set, the colour and the Apply button are left as they are.
    If pubSkipClick Then Exit Sub

    ' TempSetting holds the applied value in the same -1 or 0 form that CType gives for Checked,
    ' so the two can be compared directly.
    Dim TempSetting As Integer
    ' An empty or blank Tag means no applied value is recorded. Taking the opposite of the current
    ' state makes any click count as a change.
    If Trim(CType(chkRawGyro.Tag, String)) = "" Then
      ' Trim returns an empty string for a Tag that was never set, so a box with no Tag also lands
      ' here. Example: the box has just been checked, so Not True gives 0, which differs from -1
      ' and turns the box Blue.
      TempSetting = CType(Not (chkRawGyro.Checked), Integer)
    Else
      ' Tag text "-1" converts to -1 and "0" to 0, the only two values a box's Checked state can
      ' equal after conversion.
      TempSetting = CType(chkRawGyro.Tag, Integer)
    End If

    ' Blue marks a value that differs from the applied one, and Navy marks a match. The colour is
    ' only written when it differs from the current one.
    If CType(chkRawGyro.Checked, Integer) <> TempSetting Then
      If chkRawGyro.ForeColor <> Color.Blue Then chkRawGyro.ForeColor = Color.Blue
      ' This box alone is a pending change, so IsDirty does not need to be asked.
      btnApply.Enabled = True
    Else
      If chkRawGyro.ForeColor <> Color.Navy Then chkRawGyro.ForeColor = Color.Navy
      ' This box matches the applied value, so Apply stays enabled only if IsDirty reports another
      ' pending change.
      btnApply.Enabled = IsDirty()
    End If


  End Sub
  ''' <summary>
  ''' Same rules as chkRawGyro_Click: Tag holds -1 or 0, a blank Tag counts every click as a change,
  ''' and Blue or Navy marks changed or unchanged.
  ''' </summary>
  Private Sub chkCompass_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCompass.Click
    mdiMain.SetMessage(False, "")
    Call Focus()

    ' pubSkipClick is not a local flag. While it is set, this handler changes neither this box's
    ' colour nor btnApply, whatever the box shows.
    If pubSkipClick Then Exit Sub

    Dim TempSetting As Integer
    If Trim(CType(chkCompass.Tag, String)) = "" Then
      ' With a blank Tag, TempSetting is always the opposite of the current state, so this path
      ' always ends in Blue with Apply enabled.
      TempSetting = CType(Not (chkCompass.Checked), Integer)
    Else
      TempSetting = CType(chkCompass.Tag, Integer)
    End If

    ' Example: with Tag "0", checking the box compares -1 against 0 and turns it Blue. Unchecking
    ' it again compares 0 against 0, so it turns Navy and Apply then depends on IsDirty.
    If CType(chkCompass.Checked, Integer) <> TempSetting Then
      If chkCompass.ForeColor <> Color.Blue Then chkCompass.ForeColor = Color.Blue
      btnApply.Enabled = True
    Else
      If chkCompass.ForeColor <> Color.Navy Then chkCompass.ForeColor = Color.Navy
      btnApply.Enabled = IsDirty()
    End If

  End Sub
  ''' <summary>
  ''' Same rules as chkRawGyro_Click, applied to the normalised tilt box.
  ''' </summary>
  Private Sub chkNormTilt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNormTilt.Click
    mdiMain.SetMessage(False, "")
    Call Focus()

    If pubSkipClick Then Exit Sub

    Dim TempSetting As Integer
    If Trim(CType(chkNormTilt.Tag, String)) = "" Then
      TempSetting = CType(Not (chkNormTilt.Checked), Integer)
    Else
      TempSetting = CType(chkNormTilt.Tag, Integer)
    End If

    ' The comparison is against the applied value, not the state before the click. Clicking twice
    ' therefore returns the box to Navy when the Tag holds its starting value.
    If CType(chkNormTilt.Checked, Integer) <> TempSetting Then
      If chkNormTilt.ForeColor <> Color.Blue Then chkNormTilt.ForeColor = Color.Blue
      btnApply.Enabled = True
    Else
      If chkNormTilt.ForeColor <> Color.Navy Then chkNormTilt.ForeColor = Color.Navy
      btnApply.Enabled = IsDirty()
    End If

  End Sub

  ''' <summary>
  ''' Clicking a label or panel only clears the status message and calls Focus. These handlers
  ''' change no readings or settings.
  ''' </summary>
  Private Sub lblLabelNormTiltAccelXNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelNormTiltAccelXNow.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblNormTiltAccelXNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblNormTiltAccelXNow.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblLabelNormTiltAccelYNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelNormTiltAccelYNow.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblNormTiltAccelYNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblNormTiltAccelYNow.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblLabelNormTiltAccelZNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelNormTiltAccelZNow.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblNormTiltAccelZNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblNormTiltAccelZNow.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblLabelNormTiltGyroXNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelNormTiltGyroXNow.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblNormTiltGyroXNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblNormTiltGyroXNow.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblLabelNormTiltGyroYNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelNormTiltGyroYNow.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblNormTiltGyroYNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblNormTiltGyroYNow.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblLabelNormTiltGyroZNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelNormTiltGyroZNow.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblNormTiltGyroZNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblNormTiltGyroZNow.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblQueryCount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblQueryCount.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblLabelQueriesTaken_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelQueriesTaken.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  ''' <summary>
  ''' lblQueriesTaken is written only by btnQuery_Click; clicking it leaves its count as it is.
  ''' </summary>
  Private Sub lblQueriesTaken_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblQueriesTaken.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  ''' <summary>
  ''' The text is kept in Tag so LostFocus can restore it when the new entry is rejected. SelectAll
  ''' lets typing replace the old count.
  ''' </summary>
  Private Sub txtQueryCount_GotFocus(sender As Object, e As EventArgs) Handles txtQueryCount.GotFocus
    mdiMain.SetMessage(False, "")
    Call Focus()

    txtQueryCount.SelectAll()
    ' Tag is refreshed on every focus gain, by mouse or by Tab. The text restored after a rejected
    ' entry is therefore the text shown when the box was last entered.
    txtQueryCount.Tag = txtQueryCount.Text
  End Sub

  ''' <summary>
  ''' Enter is turned into Tab so the user can confirm with Enter. Leaving the box raises LostFocus,
  ''' which validates and saves.
  ''' </summary>
  Private Sub txtQueryCount_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtQueryCount.KeyPress
    ' Keys.Enter has the value 13, the carriage-return character that Enter produces in KeyPress,
    ' so Asc of the typed character can be compared with it directly.
    If Asc(e.KeyChar) = Keys.Enter Then
      ' Marking the key handled keeps the Enter character out of the TextBox.
      e.Handled = True
      ' SendKeys.Send queues a Tab keystroke to the active window. Focus then moves to the next
      ' control in tab order and txtQueryCount_LostFocus runs.
      Call SendKeys.Send("{TAB}")
    End If
  End Sub

  ''' <summary>
  ''' Any valid entry is written to the XML settings file at once, on leaving the box. This is
  ''' separate from the Apply button.
  ''' </summary>
  Private Sub txtQueryCount_LostFocus(sender As Object, e As EventArgs) Handles txtQueryCount.LostFocus

    ' Text that fails IsNumeric restores the previous text and saves nothing.
    If Not (IsNumeric(txtQueryCount.Text)) Then
      ' A blank box also fails IsNumeric, so clearing the count is rejected and the old text comes
      ' back.
      Call Beep()
      Call MessageBox.Show("Invalid Number of Queries", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
      ' Focus has already left the box by now, so the user must return to it to try another entry.
      txtQueryCount.Text = CType(txtQueryCount.Tag, String)
      Exit Sub
    End If
    ' VB converts numeric text to Long with rounding, so an entry with a fraction becomes a whole
    ' number rather than being rejected.
    Try
      ' pubLongRes is not a local variable, so it keeps this value after the handler returns.
      ' Example: "2.5" gives 2 here, because halves round to the even number.
      pubLongRes = CType(txtQueryCount.Text, Long)
    Catch ex As OverflowException
      ' Text beyond Long's range, such as a 25-digit number, passes IsNumeric but overflows here.
      ' Setting -1 sends it into the rejection branch below with the same message.
      pubLongRes = -1
    End Try
    ' Negative counts and counts too large for an Integer are rejected and the previous text is
    ' restored. Zero is accepted.
    If pubLongRes < 0 OrElse pubLongRes > Integer.MaxValue Then
      ' Example: "-5" converts to -5, and "3000000000" converts to a value above Integer.MaxValue
      ' of 2147483647; both reach this branch.
      Call Beep()
      Call MessageBox.Show("Invalid Number of Queries", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
      txtQueryCount.Text = CType(txtQueryCount.Tag, String)
    Else
      ' For example, "12" sets pubBNRQueryCount to 12, writes "12" into the BNRQueryCount node and
      ' saves the file.
      pubBNRQueryCount = CType(txtQueryCount.Text, Integer)
      ' XmlNode's indexer returns the first child element named BNRQueryCount, or Nothing if there
      ' is none. That element must therefore already exist for InnerText to be set.
      pubXmlApplicationNode("BNRQueryCount").InnerText = CType(pubBNRQueryCount, String)
      ' Save writes the whole XmlDocument to pubXmlFileName, not just this node, so any other
      ' unsaved changes in pubXmlFile are written as well.
      pubXmlFile.Save(pubXmlFileName)
    End If

  End Sub

  ''' <summary>
  ''' Sends pubBNRQueryCount requests through pubCompass.GetBNR one after another, pausing
  ''' pubBNRQueryPause milliseconds between them and showing a running count in lblQueriesTaken. It
  ''' stops at the first request that does not return TUNE_SUCCESS, or once pubCancel is set.
  ''' Example: a count of 3 makes three requests and two pauses, while a count of 0 makes none and
  ''' leaves the label at "0".
  ''' </summary>
  Private Sub btnQuery_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQuery.Click
    ' Result holds the status of the latest request only; apart from the success test it is used
    ' just in the error text.
    Dim Result As Compass.eReqStatus

    mdiMain.SetMessage(False, "")
    Call Focus()

    ' pubCancel is cleared first, so a cancel left over from an earlier run does not end this one
    ' after its first request.
    pubCancel = False
    ' The labels are shown and reset to "0" before any request, so progress is visible from the
    ' first one.
    lblLabelQueriesTaken.Visible = True
    lblQueriesTaken.Visible = True
    lblQueriesTaken.Text = "0"
    ' pubBNRQueryIndex is not a local, so other code can read the current index while the loop
    ' runs. It stays set afterwards: after three completed requests it is 4.
    For pubBNRQueryIndex = 1 To pubBNRQueryCount
      Result = pubCompass.GetBNR()
      If Result <> Compass.eReqStatus.TUNE_SUCCESS Then
        ' The loop exits before lblQueriesTaken is updated, so the label shows how many requests
        ' succeeded. For example, a failure on the third leaves "2".
        Call mainReportError("Unable to query BNR.", "Error:  " & Result.ToString, REPORT_ERROR)
        Exit For
      End If
      ' The count is written only after a request has returned TUNE_SUCCESS.
      lblQueriesTaken.Text = CStr(pubBNRQueryIndex)
      ' No pause follows the last request, so the handler finishes right after it.
      If pubBNRQueryIndex < pubBNRQueryCount Then Call utilPause(CInt(pubBNRQueryPause), SPANTYPE.Milliseconds)
      ' pubCancel is tested after the count and the pause, so a cancel ends the run before the
      ' next request and the label still shows the requests already completed.
      If pubCancel Then Exit For
    Next
  End Sub

  Private Sub lblLabelRawGyroBridge_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelRawGyroBridge.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblRawGyroBridge_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRawGyroBridge.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  ''' <summary>
  ''' Clicking empty space in the Compass, MixData or NormTilt panel behaves like clicking one of
  ''' the labels.
  ''' </summary>
  Private Sub panCompass_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panCompass.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub
  Private Sub panMixData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panMixData.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub panNormTilt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panNormTilt.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  ''' <summary>
  ''' Same rules as chkRawGyro_Click, applied to the mixed data box.
  ''' </summary>
  Private Sub chkMixData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMixData.Click
    mdiMain.SetMessage(False, "")
    Call Focus()

    If pubSkipClick Then Exit Sub

    Dim TempSetting As Integer
    If Trim(CType(chkMixData.Tag, String)) = "" Then
      TempSetting = CType(Not (chkMixData.Checked), Integer)
    Else
      TempSetting = CType(chkMixData.Tag, Integer)
    End If

    ' Example: with Tag "-1", checking the box again compares -1 against -1, so it turns Navy and
    ' Apply follows IsDirty.
    If CType(chkMixData.Checked, Integer) <> TempSetting Then
      If chkMixData.ForeColor <> Color.Blue Then chkMixData.ForeColor = Color.Blue
      btnApply.Enabled = True
    Else
      If chkMixData.ForeColor <> Color.Navy Then chkMixData.ForeColor = Color.Navy
      btnApply.Enabled = IsDirty()
    End If

  End Sub

  Private Sub lblCompassInput_mV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCompassInput_mV.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub


  Private Sub lblIMUeTiltXNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIMUeTiltXNow.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub
  Private Sub lblIMUeTiltYNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIMUeTiltYNow.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub


  Private Sub lblLabelCompassInput_mV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelCompassInput_mV.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub


  Private Sub lblLabelIMUeTiltXNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelIMUeTiltXNow.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub
  Private Sub lblLabelIMUeTiltYNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelIMUeTiltYNow.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub


  Private Sub lblLabelMixDataeTiltXNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelMixDataeTiltXNow.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblLabelMixDataAccelX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelMixDataAccelX.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub
  Private Sub lblLabelMixDataGyroXNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelMixDataGyroXNow.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblLabelMixDataGyroP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelMixDataGyroP.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub
  ''' <summary>
  ''' As its Handles clause states, this method is attached to lblLabelMixDataAnglePNow; the method
  ''' name alone does not show that.
  ''' </summary>
  Private Sub lblLabelMixDataAngleP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelMixDataAnglePNow.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblLabelMixDataeTiltYNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelMixDataeTiltYNow.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblLabelMixDataAccelY_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelMixDataAccelY.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub
  Private Sub lblLabelMixDataGyroYNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelMixDataGyroYNow.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblLabelMixDataGyroR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelMixDataGyroR.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  ''' <summary>
  ''' Attached to lblLabelMixDataAngleRNow, as the Handles clause states.
  ''' </summary>
  Private Sub lblLabelMixDataAngleR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelMixDataAngleRNow.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  ''' <summary>
  ''' Both this method and lblLabelMixDataeTiltYNow_Click handle lblLabelMixDataeTiltYNow.Click, so
  ''' one click on that label runs both. Each only clears the message and focuses the form, so
  ''' running both has the same effect as running one.
  ''' </summary>
  Private Sub lblLabelMixDataeTiltY_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelMixDataeTiltYNow.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblLabelMixDataGyroZNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelMixDataGyroZNow.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  ''' <summary>
  ''' Attached to lblLabelMixDataGyroZ.Click, whatever the method name says.
  ''' </summary>
  Private Sub lblLabelMixDataGyroH_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelMixDataGyroZ.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub
  ''' <summary>
  ''' Attached to lblLabelMixDataHeading.Click.
  ''' </summary>
  Private Sub lblLabelMixDataAngelH_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelMixDataHeading.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblLabelMixDataStatusFlags_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelMixDataStatusFlags.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub


  Private Sub lblLabelNormTilteTiltXNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelNormTilteTiltXNow.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub
  Private Sub lblLabelNormTilteTiltYNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelNormTilteTiltYNow.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblLabelRawTiltBm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelRawTiltBm.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblLabelRawTiltRefAp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelRawTiltRefAp.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub
  Private Sub lblLabelRawTiltRefAm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelRawTiltRefAm.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub
  Private Sub lblLabelRawTiltRefBp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelRawTiltRefBp.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub


  Private Sub lblLabelRawTiltRefBm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelRawTiltRefBm.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblLabelRawTiltBridge_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelRawTiltBridge.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub
  Private Sub lblLabelRawTiltTempGain_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLabelRawTiltTempGain.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub
  Private Sub lblMixDataeTiltXNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMixDataeTiltXNow.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblMixDataAccelX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMixDataAccelX.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblMixDataAccelY_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMixDataAccelY.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblMixDataAccelZ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMixDataAccelZ.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  ''' <summary>
  ''' Attached to lblMixDataAnglePNow.Click.
  ''' </summary>
  Private Sub lblMixDataAngleP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMixDataAnglePNow.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblMixDataAngleR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMixDataAngleRNow.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  ''' <summary>
  ''' Handles lblMixDataeTiltXNow.Click, the same event as lblMixDataeTiltXNow_Click, so both run
  ''' when that label is clicked. None of these methods is attached to a control named
  ''' lblMixDataeTiltY.
  ''' </summary>
  Private Sub lblMixDataeTiltY_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMixDataeTiltXNow.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblMixDataeTiltYNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMixDataeTiltYNow.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblMixDataGyroP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMixDataGyroP.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblMixDataGyroR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMixDataGyroR.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblMixDataGyroXNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMixDataGyroXNow.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblMixDataGyroYNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMixDataGyroYNow.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  ''' <summary>
  ''' Attached to lblMixDataGyroZ.Click; lblMixDataGyroZNow has its own handler below.
  ''' </summary>
  Private Sub lblMixDataGyroH_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMixDataGyroZ.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblMixDataGyroZNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMixDataGyroZNow.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  ''' <summary>
  ''' Attached to lblMixDataHeading.Click.
  ''' </summary>
  Private Sub lblMixDataAngleH_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMixDataHeading.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblMixDataStatusFlags_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMixDataStatusFlags.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblNormTilteTiltXNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblNormTilteTiltXNow.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblNormTilteTiltYNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblNormTilteTiltYNow.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblRawTiltBm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRawTiltBm.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblRawTiltBridge_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRawTiltBridge.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblRawTiltRefAm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRawTiltRefAm.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblRawTiltRefAp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRawTiltRefAp.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblRawTiltRefBm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRawTiltRefBm.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblRawTiltRefBp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRawTiltRefBp.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  Private Sub lblRawTiltTempGain_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRawTiltTempGain.Click
    mdiMain.SetMessage(False, "")
    Call Focus()
  End Sub

  ''' <summary>
  ''' The resize component is refreshed once the form is first displayed.
  ''' </summary>
  Private Sub frmBNR_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
    NetResize.Refresh()

  End Sub
End Class
