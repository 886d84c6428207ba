' Updates the onboard calibration form from the calibration record held in pubCompass.mCAL. CAL
' copies that record and does nothing more unless the onboard form's bit is set in pubForms. It
' then picks a branch from the status character and changes labels and buttons only through the
' setter methods below. Each setter checks InvokeRequired; off the UI thread it re-posts itself
' with BeginInvoke, otherwise it sets the property at once. Posted calls run in the order they
' were queued, so a branch's updates reach the form in sequence, though possibly after CAL has
' returned.
#Region " IMPORTS "
Option Strict On

Imports System.Drawing.Drawing2D

#End Region ' IMPORTS

Partial Public Class frmOnboard
    Inherits System.Windows.Forms.Form

#Region " CAL SENTENCE "

    ''' <summary>
    ''' Turns one calibration record into form state. The fields are first copied into a local
    ''' CAL_TYPE, and every branch below reads only that copy.
    ''' </summary>
    Public Sub CAL(ByVal iPort As Short)

        Dim mCAL As CAL_TYPE

        mCAL.tanP = pubCompass.mCAL.tanP
        mCAL.tanR = pubCompass.mCAL.tanR
        mCAL.magX = pubCompass.mCAL.magX
        mCAL.magY = pubCompass.mCAL.magY
        mCAL.magZ = pubCompass.mCAL.magZ
        mCAL.headingX10 = pubCompass.mCAL.heading
        ' noHeading is narrowed with CShort and calStatus is turned into a string with CStr, so
        ' the Select below can test its first character.
        mCAL.noHeading = CShort(pubCompass.mCAL.noHeading)
        mCAL.calStatus = CStr(pubCompass.mCAL.calStatus)
        mCAL.numSaved = pubCompass.mCAL.numSaved

        ' Bitwise test of the FORM_ONBOARD flag: if the bit is clear, no control is touched, even
        ' though the copy above has already been made.
        If (pubForms And FORM_ONBOARD) <> FORM_ONBOARD Then Exit Sub

        ' Asc gives the code of the first character of calStatus, and that code is matched against
        ' the CALSTATUS_ constants. An empty status string would make Asc raise an exception
        ' before any case is chosen.
        Select Case Asc(mCAL.calStatus)
            Case CALSTATUS_GOOD
                SetLabelText(lblSaved, CStr(mCAL.numSaved))

                'NOTE:  lblMagOutOfRange and lblTiltOutOfRange require at least 2 good samples in a row to turn off.
                'Therefore, pubCalMagGoodCount is incremented each time a COARSE UPDATE is good.
                If (lblMagOutOfRange.Visible = True) Or (lblTiltOutOfRange.Visible = True) Then
                    ' Run count in practice: with a warning showing and the counter at 0, the
                    ' first good sample makes it 1, the second makes it 2, and the third hides
                    ' both warnings.
                    If pubCalMagGoodCount >= 2 Then
                        SetLabelVisible(lblMagOutOfRange, IsVisible:=False)
                        SetLabelVisible(lblTiltOutOfRange, IsVisible:=False)
                        ' Reset so that the next warning needs a fresh run of good samples.
                        pubCalMagGoodCount = 0
                    Else
                        ' The counter only moves while a warning is visible. Good samples with
                        ' both warnings hidden leave it unchanged.
                        pubCalMagGoodCount += 1
                    End If

                End If

                'Finish button is enabled after 6 samples have been saved.
                SetButtonEnabled(btnFinish, mCAL.numSaved >= 6)


            ' Any out-of-range report zeroes the counter, so the good samples that clear a warning
            ' must come one after another.
            Case CALSTATUS_MAGOUTOFRANGE
                SetLabelVisible(lblMagOutOfRange, IsVisible:=True)
                pubCalMagGoodCount = 0

            Case CALSTATUS_TILTOUTOFRANGE
                SetLabelVisible(lblTiltOutOfRange, IsVisible:=True)
                pubCalMagGoodCount = 0

            ' Shows the saved count as 0 and hides both warnings at once. It leaves
            ' pubCalMagGoodCount unchanged.
            Case CALSTATUS_REVERSED
                SetLabelText(lblSaved, "0")
                SetLabelVisible(lblMagOutOfRange, IsVisible:=False)
                SetLabelVisible(lblTiltOutOfRange, IsVisible:=False)

            ' Ends the session without results: Start gets its caption and tooltip back and is
            ' disabled with Sample and Finish. btnSwitch is the only button enabled.
            Case CALSTATUS_DONE
                SetLabelText(lblSaved, CStr(mCAL.numSaved))
                SetLabelText(lblStatus, "Onboard Calibration Complete")
                SetLabelForeColor(lblStatus, Color.Black)

                SetButtonText(btnStart, "&Start")
                SetButtonTooltip(btnStart, "Start calibration")
                SetButtonEnabled(btnStart, False)
                SetButtonEnabled(btnSample, False)
                SetButtonEnabled(btnFinish, False)

                SetButtonEnabled(btnSwitch, True)

            ' Shows old and new offsets side by side with both choice buttons. This is the only
            ' branch that also changes the offset fonts.
            Case CALSTATUS_NEWOFFSETSSAVED
                SetLabelText(lblSaved, CStr(mCAL.numSaved))
                SetLabelText(lblStatus, "Onboard Calibration Complete")
                SetLabelForeColor(lblStatus, Color.Black)

                SetButtonText(btnStart, "&Start")
                SetButtonTooltip(btnStart, "Start calibration")
                SetButtonEnabled(btnStart, False)
                SetButtonEnabled(btnSample, False)
                SetButtonEnabled(btnFinish, False)

                SetLabelText(lblResults, "New Offsets Have Been Saved")
                SetLabelVisible(lblResults, IsVisible:=True)


                'Display calculated offset
                SetLabelText(lblOldVariation, Format((mCAL.tanP / 10), "0.0"))
                ' tanP and tanR are divided by 10 and shown with one decimal, e.g. tanP = 37 gives
                ' "3.7". VB's / operator returns a Double, so the fraction is kept.
                SetLabelText(lblNewVariation, Format((mCAL.tanR / 10), "0.0"))
                SetLabelVisible(lblNewVariation, True)

                ' New offset = old offset label text parsed with Val plus the record's mag value.
                ' Val reads the leading number and gives 0 for non-numeric text, e.g. "120" with
                ' magX = -15 shows "105". The old label is read directly, not through a setter.
                SetLabelText(lblNewOffsetX, CStr(Val(lblOldOffsetX.Text) + mCAL.magX))
                SetLabelVisible(lblNewOffsetX, True)
                SetLabelText(lblNewOffsetY, CStr(Val(lblOldOffsetY.Text) + mCAL.magY))
                SetLabelVisible(lblNewOffsetY, True)
                SetLabelText(lblNewOffsetZ, CStr(Val(lblOldOffsetZ.Text) + mCAL.magZ))
                SetLabelVisible(lblNewOffsetZ, True)

                ' Old offsets are set to regular weight and new ones to bold. A new Font object is
                ' created for each label.
                SetLabelFont(lblOldOffsetX, New Font("Microsoft Sans Serif", 8, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte)))
                SetLabelFont(lblOldOffsetY, New Font("Microsoft Sans Serif", 8, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte)))
                SetLabelFont(lblOldOffsetZ, New Font("Microsoft Sans Serif", 8, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte)))

                SetLabelFont(lblNewOffsetX, New Font("Microsoft Sans Serif", 8, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte)))
                SetLabelFont(lblNewOffsetY, New Font("Microsoft Sans Serif", 8, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte)))
                SetLabelFont(lblNewOffsetZ, New Font("Microsoft Sans Serif", 8, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte)))


                ' Both choice buttons are offered here and neither is given focus, unlike the two
                ' recommendation branches.
                SetButtonEnabled(btnUseOld, True)
                SetButtonVisible(btnUseOld, True)
                SetButtonEnabled(btnUseNew, True)
                SetButtonVisible(btnUseNew, True)

                ' EnableOptions(True) is also called by the TOOFEWPOINTS and LOWMAG branches, but
                ' not by USENEWOFFSETS or KEEPOLDOFFSETS.
                EnableOptions(True)

            ' Same offset display as NEWOFFSETSSAVED without the font change. The recommended
            ' button, btnUseNew, receives focus.
            Case CALSTATUS_USENEWOFFSETS
                SetLabelText(lblSaved, CStr(mCAL.numSaved))
                SetLabelText(lblStatus, "Onboard Calibration Complete")
                SetLabelForeColor(lblStatus, Color.Black)

                SetButtonText(btnStart, "&Start")
                SetButtonTooltip(btnStart, "Start calibration")
                SetButtonEnabled(btnStart, False)
                SetButtonEnabled(btnSample, False)
                SetButtonEnabled(btnFinish, False)

                SetLabelText(lblResults, "Recommend use NEW offsets")

                SetLabelText(lblOldVariation, Format((mCAL.tanP / 10), "0.0"))
                SetLabelText(lblNewVariation, Format((mCAL.tanR / 10), "0.0"))
                SetLabelVisible(lblNewVariation, True)

                'Display calculated offsets
                SetLabelText(lblNewOffsetX, CStr(Val(lblOldOffsetX.Text) + mCAL.magX))
                SetLabelVisible(lblNewOffsetX, True)
                SetLabelText(lblNewOffsetY, CStr(Val(lblOldOffsetY.Text) + mCAL.magY))
                SetLabelVisible(lblNewOffsetY, True)
                SetLabelText(lblNewOffsetZ, CStr(Val(lblOldOffsetZ.Text) + mCAL.magZ))
                SetLabelVisible(lblNewOffsetZ, True)

                SetButtonEnabled(btnUseOld, True)
                SetButtonVisible(btnUseOld, True)
                SetButtonEnabled(btnUseNew, True)
                SetButtonVisible(btnUseNew, True)
                ' Focus is requested after the button is made visible and enabled. Because posted
                ' calls run in queue order, those changes are applied first; Focus has no effect
                ' on a hidden or disabled control.
                SetButtonFocus(btnUseNew)

                SetLabelVisible(lblResults, True)

            ' Mirrors USENEWOFFSETS except for the result text, and focus goes to btnUseOld.
            Case CALSTATUS_KEEPOLDOFFSETS
                SetLabelText(lblSaved, CStr(mCAL.numSaved))
                SetLabelText(lblStatus, "Onboard Calibration Complete")
                SetLabelForeColor(lblStatus, Color.Black)

                SetButtonText(btnStart, "&Start")
                SetButtonTooltip(btnStart, "Start calibration")
                SetButtonEnabled(btnStart, False)
                SetButtonEnabled(btnSample, False)
                SetButtonEnabled(btnFinish, False)

                SetLabelText(lblResults, "Recommend keep OLD offsets")

                SetLabelText(lblOldVariation, Format((mCAL.tanP / 10), "0.0"))
                SetLabelText(lblNewVariation, Format((mCAL.tanR / 10), "0.0"))
                SetLabelVisible(lblNewVariation, True)

                'Display calculated offsets
                SetLabelText(lblNewOffsetX, CStr(Val(lblOldOffsetX.Text) + mCAL.magX))
                SetLabelVisible(lblNewOffsetX, True)
                SetLabelText(lblNewOffsetY, CStr(Val(lblOldOffsetY.Text) + mCAL.magY))
                SetLabelVisible(lblNewOffsetY, True)
                SetLabelText(lblNewOffsetZ, CStr(Val(lblOldOffsetZ.Text) + mCAL.magZ))
                SetLabelVisible(lblNewOffsetZ, True)


                SetButtonEnabled(btnUseOld, True)
                SetButtonVisible(btnUseOld, True)
                SetButtonFocus(btnUseOld)

                SetButtonEnabled(btnUseNew, True)
                SetButtonVisible(btnUseNew, True)

                SetLabelVisible(lblResults, True)

            ' No offsets were computed, so both choice buttons are hidden and disabled, and only
            ' the result message is shown.
            Case CALSTATUS_TOOFEWPOINTS
                SetLabelText(lblSaved, CStr(mCAL.numSaved))
                SetLabelText(lblStatus, "Onboard Calibration Complete")
                SetLabelForeColor(lblStatus, Color.Black)

                SetButtonText(btnStart, "&Start")
                SetButtonTooltip(btnStart, "Start calibration")
                SetButtonEnabled(btnStart, False)
                SetButtonEnabled(btnSample, False)
                SetButtonEnabled(btnFinish, False)


                ' vbCrLf splits the message over two lines in the label.
                SetLabelText(lblResults, "Too few points:" & vbCrLf & "New offsets not calculated")
                SetLabelVisible(lblResults, True)

                SetButtonEnabled(btnUseOld, False)
                SetButtonVisible(btnUseOld, False)
                SetButtonEnabled(btnUseNew, False)
                SetButtonVisible(btnUseNew, False)

                EnableOptions(True)

            ' Reuses the variation and offset rows to show diagnostic values. Captions are renamed
            ' and raw numbers are shown, with tanP and tanR not divided by 10 as in the other
            ' branches.
            Case CALSTATUS_LOWMAG
                SetLabelText(lblSaved, CStr(mCAL.numSaved))
                SetLabelText(lblStatus, "Onboard Calibration Complete")
                SetLabelForeColor(lblStatus, Color.Black)

                SetButtonText(btnStart, "&Start")
                SetButtonTooltip(btnStart, "Start calibration")
                SetButtonEnabled(btnStart, False)
                SetButtonEnabled(btnSample, False)
                SetButtonEnabled(btnFinish, False)

                SetLabelText(lblResults, "Low range of mag field component:" & vbCrLf & "New offsets not calculated")

                'Display calculated data
                SetLabelVisible(lblResults, True)

                ' The Old/New column headings are hidden because only one column of values applies
                ' here.
                SetLabelVisible(lblOld, False)
                SetLabelVisible(lblNew, False)

                ' These caption changes are not undone anywhere in this method, so the rows keep
                ' the diagnostic names after this branch runs.
                SetLabelText(lblVariation, "Max horiz field strength:")
                SetLabelText(lblNewVariation, CStr(mCAL.tanP))
                SetLabelVisible(lblNewVariation, True)

                SetLabelText(lblOffsetX, "Min horiz field strength:")
                SetLabelText(lblNewOffsetX, CStr(mCAL.tanR))
                SetLabelVisible(lblNewOffsetX, True)

                SetLabelText(lblOffsetY, "Mag X Range:")
                SetLabelText(lblNewOffsetY, CStr(mCAL.magX))
                SetLabelVisible(lblNewOffsetY, True)

                SetLabelText(lblOffsetZ, "Mag Y Range:")
                SetLabelText(lblNewOffsetZ, CStr(mCAL.magY))
                SetLabelVisible(lblNewOffsetZ, True)

                ' The Z range uses its own label pair, lblMagZRange and lblNewMagZRange, because
                ' the reused rows above run out at Y.
                SetLabelVisible(lblMagZRange, True)
                SetLabelText(lblNewMagZRange, CStr(mCAL.magZ))
                SetLabelVisible(lblNewMagZRange, True)

                ' The old-value column is hidden so that only the diagnostic numbers remain
                ' visible.
                SetLabelVisible(lblOldVariation, False)
                SetLabelVisible(lblOldOffsetX, False)
                SetLabelVisible(lblOldOffsetY, False)
                SetLabelVisible(lblOldOffsetZ, False)

                SetButtonEnabled(btnUseOld, False)
                SetButtonVisible(btnUseOld, False)
                SetButtonVisible(btnUseNew, False)
                SetButtonVisible(btnUseNew, False)

                EnableOptions(True)

            Case Else
                ' Unknown statuses are passed to mainReportError with REPORT_SILENT along with the
                ' raw status string, and no control is changed.
                mainReportError("Unknown CAL sentence status:  " & mCAL.calStatus, "", REPORT_SILENT)
        End Select


    End Sub


#End Region

#Region " THREADSAFE FORM UPDATES "


    ''' <summary>
    ''' Thread safe method for updating the status of a label from a different thread.
    ''' </summary>
    ''' <param name="TheLabel">The label control to be updated.</param>
    ''' <param name="TheText">The text that the label will be updated with.</param>
    Public Sub SetLabelText(ByRef TheLabel As Label, ByVal TheText As String)
        ' InvokeRequired is True when the caller is not on the thread that owns the form. The
        ' method then wraps itself in a delegate and posts the call, with the same arguments, to
        ' that thread.
        If Me.InvokeRequired Then
            Dim d As New SetLabelTextCallback(AddressOf Me.SetLabelText)
            ' BeginInvoke returns without waiting. The object array must list the arguments in the
            ' delegate's parameter order.
            Me.BeginInvoke(d, New Object() {TheLabel, TheText})
        Else
            ' On the owning thread the property is set directly, and this is the branch the posted
            ' call reaches.
            TheLabel.Text = TheText
        End If
    End Sub

    Public Sub SetButtonText(ByRef TheButton As Button, ByVal TheText As String)
        ' Same marshalling pattern as SetLabelText, for a button caption.
        If Me.InvokeRequired Then
            Dim d As New SetButtonTextCallback(AddressOf Me.SetButtonText)
            Me.BeginInvoke(d, New Object() {TheButton, TheText})
        Else
            TheButton.Text = TheText
        End If
    End Sub

    ''' <summary>
    ''' Updates the visibility property of a label, in the thread safe way.
    ''' </summary>
    ''' <param name="TheLabel">The label control to update.</param>
    ''' <param name="IsVisible">The new value for the Visible property of the label.</param>
    Public Sub SetLabelVisible(ByRef TheLabel As Label, ByVal IsVisible As Boolean)
        ' Same marshalling pattern, for a label's Visible property.
        If Me.InvokeRequired Then
            Dim d As New SetLabelVisibleCallback(AddressOf Me.SetLabelVisible)
            Me.BeginInvoke(d, New Object() {TheLabel, IsVisible})
        Else
            TheLabel.Visible = IsVisible
        End If
    End Sub

    Public Sub SetLabelForeColor(ByRef TheLabel As Label, ByVal TheColor As Color)
        ' Same marshalling pattern, for a label's text colour.
        If Me.InvokeRequired Then
            Dim d As New SetLabelForeColorCallback(AddressOf Me.SetLabelForeColor)
            Me.BeginInvoke(d, New Object() {TheLabel, TheColor})
        Else
            TheLabel.ForeColor = TheColor
        End If
    End Sub

    Public Sub SetLabelFont(ByRef TheLabel As Label, ByVal TheFont As Font)
        ' The Font object passed in is assigned as it is, whichever thread the call starts on.
        If Me.InvokeRequired Then
            Dim d As New SetLabelFontCallback(AddressOf Me.SetLabelFont)
            Me.BeginInvoke(d, New Object() {TheLabel, TheFont})
        Else
            TheLabel.Font = TheFont
        End If
    End Sub

    Public Sub SetButtonVisible(ByRef TheButton As Button, ByVal IsVisible As Boolean)
        ' Same marshalling pattern, for a button's Visible property.
        If Me.InvokeRequired Then
            Dim d As New SetButtonVisibleCallback(AddressOf Me.SetButtonVisible)
            Me.BeginInvoke(d, New Object() {TheButton, IsVisible})
        Else
            TheButton.Visible = IsVisible
        End If
    End Sub

    ''' <summary>
    ''' Updates the enabled state of a button control, in the thread safe way.
    ''' </summary>
    ''' <param name="TheButton">The button control to be updated.</param>
    ''' <param name="Enabled">The new value of the enabled property of the button.</param>
    Public Sub SetButtonEnabled(ByRef TheButton As Button, ByVal Enabled As Boolean)
        ' Same marshalling pattern, for a button's Enabled property.
        If Me.InvokeRequired Then
            Dim d As New SetButtonEnabledCallback(AddressOf Me.SetButtonEnabled)
            Me.BeginInvoke(d, New Object() {TheButton, Enabled})
        Else
            TheButton.Enabled = Enabled
        End If
    End Sub

    Public Sub SetButtonTooltip(ByRef TheButton As Button, ByVal TheText As String)
        ' Tooltips are held by the form's ToolTip component, not by the button, so the text is set
        ' through SetToolTip.
        If Me.InvokeRequired Then
            Dim d As New SetButtonToolTipCallback(AddressOf Me.SetButtonTooltip)
            Me.BeginInvoke(d, New Object() {TheButton, TheText})
        Else
            ToolTip.SetToolTip(TheButton, TheText)
        End If
    End Sub

    Public Sub SetButtonFocus(ByRef TheButton As Button)
        ' Posting keeps the focus request in order behind any visibility or enabled changes queued
        ' before it.
        If Me.InvokeRequired Then
            Dim d As New SetButtonFocusCallback(AddressOf Me.SetButtonFocus)
            Me.BeginInvoke(d, New Object() {TheButton})
        Else
            TheButton.Focus()
        End If
    End Sub

    Public Sub SetRadioButtonEnabled(ByRef TheRadioButton As RadioButton, ByVal Enabled As Boolean)
        ' Same marshalling pattern, for a radio button's Enabled property.
        If Me.InvokeRequired Then
            Dim d As New SetRadioButtonEnabledCallback(AddressOf Me.SetRadioButtonEnabled)
            Me.BeginInvoke(d, New Object() {TheRadioButton, Enabled})
        Else
            TheRadioButton.Enabled = Enabled
        End If
    End Sub

    Public Sub SetTextBoxEnabled(ByRef TheTextBox As TextBox, ByVal Enabled As Boolean)
        ' Same marshalling pattern, for a text box's Enabled property.
        If Me.InvokeRequired Then
            Dim d As New SetTextBoxEnabledCallback(AddressOf Me.SetTextBoxEnabled)
            Me.BeginInvoke(d, New Object() {TheTextBox, Enabled})
        Else
            TheTextBox.Enabled = Enabled
        End If
    End Sub


#End Region


End Class
