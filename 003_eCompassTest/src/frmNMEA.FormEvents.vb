' Runs the NMEA test form: its load, close, focus and keyboard events, its seven sentence-query
' buttons, and the clicks on its panels and labels. Loading subscribes seven local handlers to the
' raise_ events of pubCompass.NmeaObj, sets this form's bit in pubForms, enables the query buttons
' from pubUnits.Valid and relabels the RCD fields for the device type; closing undoes the
' subscriptions, the Window menu entry and the pubForms bit. Each query button passes the status
' from a pubCompass.GetXXX call to QuerySentence, which reports anything other than TUNE_SUCCESS.
' Clicks on the form, panels and labels clear the main window's message and return focus to the
' form. The form shares pubCompass, pubForms, pubUnits, pubMnuItem_NMEA and mdiMain with the rest
' of the program, so the subscribe and unsubscribe steps must stay paired.
Option Strict On
Option Explicit On
Imports Compass
Partial Public Class frmNMEA
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

#Region "Form"

    ''' <summary>
    ''' Puts the form back to its designed size and centres it inside the MDI parent. Integer
    ''' division (\) truncates the offset. For a client area 1000 wide and an ORIGINAL_WIDTH of 600,
    ''' Left is (1000 - 600) \ 2 = 200. Top also subtracts the heights of the menu strip, tool strip
    ''' and status panel first.
    ''' </summary>
    Public Sub RestoreForm()

        Width = ORIGINAL_WIDTH
        Height = ORIGINAL_HEIGHT
        ' Only the client width is used here; no strip heights are subtracted horizontally.
        Left = (mdiMain.ClientSize.Width - ORIGINAL_WIDTH) \ 2
        ' Example: client height 800, menu 24, tool 25, status 22 and ORIGINAL_HEIGHT 400 give
        ' (800 - 24 - 25 - 22 - 400) \ 2 = 329 \ 2 = 164. If the strips plus the form are taller
        ' than the client area, the result is negative and the form starts above the client's top
        ' edge.
        Top = (mdiMain.ClientSize.Height - mdiMain.MenuStrip.Height - _
            mdiMain.ToolStrip.Height - mdiMain.panStatus.Height - _
            ORIGINAL_HEIGHT) \ 2
    End Sub

    ''' <summary>
    ''' Ticks this form's entry in the Window menu whenever the form becomes the active child.
    ''' Deactivate clears the tick again.
    ''' </summary>
    Private Sub frmNMEA_Activated(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles Me.Activated

        ' The IsNothing guard skips the tick while pubMnuItem_NMEA has not been assigned.
        If Not IsNothing(pubMnuItem_NMEA) Then pubMnuItem_NMEA.Checked = True

    End Sub

    ''' <summary>
    ''' A click on the bare form clears any message shown by mdiMain.
    ''' </summary>
    Private Sub frmNMEA_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles Me.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        ' Takes keyboard focus back to the form itself, so later keystrokes are directed at the
        ' form.
        Focus()

    End Sub

    ''' <summary>
    ''' Clears the Window menu tick when another child becomes active. Unlike Activated and
    ''' GotFocus, it has no IsNothing check, so pubMnuItem_NMEA must already be assigned whenever
    ''' this form can be deactivated.
    ''' </summary>
    Private Sub frmNMEA_Deactivate(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Deactivate
        pubMnuItem_NMEA.Checked = False
    End Sub

    ''' <summary>
    ''' Undoes everything Load and the menu set-up attached, in three steps. First it detaches the
    ''' seven compass event handlers. Next it detaches the menu click handler and removes this
    ''' form's item from the Window menu, hiding the second separator unless more than seven items
    ''' remain. Last it clears only this form's bit in pubForms with And Not, leaving the other
    ''' forms' bits as they were. With a FORM_NMEA bit of 4 and pubForms of 6, the result is 2.
    ''' </summary>
    Private Sub frmNMEA_FormClosed(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Remove the event handlers for the compass object.
        With pubCompass.NmeaObj
            ' This list must match the AddHandler list in frmNMEA_Load one for one. A handler that
            ' is left attached keeps the compass object holding a delegate to this closed form,
            ' and that handler would still run on every later event.
            RemoveHandler .raise_CCD, AddressOf LocalCCDHandler
            RemoveHandler .raise_HDG, AddressOf LocalHDGHandler
            RemoveHandler .raise_HDT, AddressOf LocalHDTHandler
            RemoveHandler .raise_HTM, AddressOf LocalHTMHandler
            RemoveHandler .raise_NCD, AddressOf LocalNCDHandler
            RemoveHandler .raise_RCD, AddressOf LocalRCDHandler
            RemoveHandler .raise_XDR, AddressOf LocalXDRHandler
        End With

        ' Remove the handler for the menu item.
        RemoveHandler pubMnuItem_NMEA.Click, AddressOf MenuClick

        ' Remove the menu item.
        With mdiMain
            ' After the removal, the separator stays visible only if the menu still holds more
            ' than seven items: eight keeps it shown, seven hides it.
            .mnuWindows.DropDownItems.Remove(pubMnuItem_NMEA)

            ' See whether we should remove the separator.
            .mnuWindowsSep2.Visible = _
                (.mnuWindows.DropDownItems.Count > 7)
        End With

        ' Record that this form is closing.
        pubForms = pubForms And Not FORM_NMEA

    End Sub

    ''' <summary>
    ''' Gives the same menu tick as Activated, for when the form gets focus without an activation
    ''' event.
    ''' </summary>
    Private Sub frmNMEA_GotFocus(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles Me.GotFocus

        ' Check the form's menu item in the Window menu.
        If Not IsNothing(pubMnuItem_NMEA) Then pubMnuItem_NMEA.Checked = True

    End Sub

    ''' <summary>
    ''' Handles Enter and Escape at form level; every other character passes through unchanged.
    ''' </summary>
    Private Sub frmNMEA_KeyPress(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' Process the keystroke.
        Select Case e.KeyChar
            ' Keys.Return has the value 13, so this matches the carriage-return character.
            ' Overwriting KeyChar with Chr(0) means later processing no longer sees an Enter.
            Case Chr(System.Windows.Forms.Keys.Return)
                ' We handled the Enter key.
                e.KeyChar = Chr(0)

            ' Keys.Escape has the value 27. Escape is also blanked and then closes the form the
            ' same way the Close button does.
            Case Chr(System.Windows.Forms.Keys.Escape)
                ' Send the click event from the Cancel button.
                e.KeyChar = Chr(0)
                ' TheCancelButton calls Close, which leads into frmNMEA_FormClosed and its
                ' clean-up.
                TheCancelButton()

        End Select
    End Sub

    ''' <summary>
    ''' Prepares the form in order: double-buffered painting, then the pubForms bit set with Or,
    ''' then the help namespace copied from frmHidden, then the compass subscriptions. After that it
    ''' enables the buttons from pubUnits.Valid and sets the RCD captions by device type. It ends by
    ''' calling updRates and resetting the cursor to the default, whatever cursor was current
    ''' before.
    ''' </summary>
    Private Sub frmNMEA_Load(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles MyBase.Load

        ' Do not draw the background so we avoid flicker. Have
        ' buffered drawing so we avoid flicker.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or _
            ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint, True)

        ' Note that this form is loaded.
        pubForms = pubForms Or FORM_NMEA

        ' Support HTML help.
        HelpProvider.HelpNamespace = frmHidden.HelpProvider.HelpNamespace

        ' Start processing these messages.
        With pubCompass.NmeaObj
            ' Each AddHandler here needs a matching RemoveHandler in frmNMEA_FormClosed. Adding a
            ' handler twice would make that handler run twice for each event.
            AddHandler .raise_CCD, AddressOf LocalCCDHandler
            AddHandler .raise_HDG, AddressOf LocalHDGHandler
            AddHandler .raise_HDT, AddressOf LocalHDTHandler
            AddHandler .raise_HTM, AddressOf LocalHTMHandler
            AddHandler .raise_NCD, AddressOf LocalNCDHandler
            AddHandler .raise_RCD, AddressOf LocalRCDHandler
            AddHandler .raise_XDR, AddressOf LocalXDRHandler
        End With

        ' Enable these buttons only for valid units.
        btnHDG.Enabled = pubUnits.Valid
        ' All seven query buttons follow the same pubUnits.Valid flag, read once here at load.
        ' When the units are not valid, no sentence can be requested from this form.
        btnXDR.Enabled = pubUnits.Valid
        btnRCD.Enabled = pubUnits.Valid
        btnHDT.Enabled = pubUnits.Valid
        btnHTM.Enabled = pubUnits.Valid
        btnCCD.Enabled = pubUnits.Valid
        btnNCD.Enabled = pubUnits.Valid

        ' Select the proper RD message fields for these devices.
        If (pubUnits.IsAV) Then

            ' On IsAV units, pubSendTiltRef decides what the same nine RCD slots show: gyro
            ' readings, gyro temperatures and voltages, or raw accelerometer and magnetometer
            ' values. Only the captions change; the value labels keep their names.
            If (pubSendTiltRef) Then
                ' Gyro captions go into the three TiltA/TiltB slots and the three Mag slots; the
                ' three Msr slots take the voltage and gain captions.
                lblLabelRCDTiltAp.Text = "Raw Gyro A:"
                lblLabelRCDTiltAm.Text = "Raw Gyro B:"
                lblLabelRCDTiltBp.Text = "Raw Gyro C:"
                lblLabelRCDMagA.Text = "Gyro Temp A:"
                lblLabelRCDMagB.Text = "Gyro Temp B:"
                lblLabelRCDMagC.Text = "Gyro Temp C:"
                lblLabelRCDMagAsr.Text = "Input Volts:"
                lblLabelRCDMagBsr.Text = "Bridge Volts:"
                lblLabelRCDMagCsr.Text = "Mag Temp Gain:"
            Else
                ' With pubSendTiltRef off, the slots show raw accelerometer, raw magnetometer and
                ' summed magnetometer captions.
                lblLabelRCDTiltAp.Text = "Raw Accel A:"
                lblLabelRCDTiltAm.Text = "Raw Accel B:"
                lblLabelRCDTiltBp.Text = "Raw Accel C:"
                lblLabelRCDMagA.Text = "Raw Mag A:"
                lblLabelRCDMagB.Text = "Raw Mag B:"
                lblLabelRCDMagC.Text = "Raw Mag C:"
                lblLabelRCDMagAsr.Text = "Sum Mag A:"
                lblLabelRCDMagBsr.Text = "Sum Mag B:"
                lblLabelRCDMagCsr.Text = "Sum Mag C:"
            End If

            ' Set after the inner If, so both IsAV branches label the TiltBm slot as accelerometer
            ' temperature.
            lblLabelRCDTiltBm.Text = "Accel Temp:"
        Else
            ' Units that are not IsAV use the slot names themselves as captions, and all ten slots
            ' are set here.
            lblLabelRCDTiltAp.Text = "Tilt Ap:"
            lblLabelRCDTiltAm.Text = "Tilt Am:"
            lblLabelRCDTiltBp.Text = "Tilt Bp:"
            lblLabelRCDTiltBm.Text = "Tilt Bm:"
            lblLabelRCDMagA.Text = "Mag A:"
            lblLabelRCDMagB.Text = "Mag B:"
            lblLabelRCDMagC.Text = "Mag C:"
            lblLabelRCDMagAsr.Text = "Mag Asr:"
            lblLabelRCDMagBsr.Text = "Mag Bsr:"
            lblLabelRCDMagCsr.Text = "Mag Csr:"
        End If

        ' Show the compass's update rates.
        updRates()

        ' Restore the cursor.
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Shared close path for the Escape key and the Close button, so both end in the same
    ''' FormClosed clean-up.
    ''' </summary>
    Sub TheCancelButton()
        ' Close the form
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears the message and refocuses the form before closing. The order matches the other click
    ''' handlers.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnClose.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Focus()

        TheCancelButton()
    End Sub

    ''' <summary>
    ''' Each query button makes one pubCompass request and passes its status, with the sentence name
    ''' used in any error text, to QuerySentence.
    ''' </summary>
    Private Sub btnHDG_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnHDG.Click

        ' GetHDG runs before QuerySentence, so the message is cleared only after the request has
        ' returned a status.
        QuerySentence(pubCompass.GetHDG(), "HDG")
    End Sub

    Private Sub btnHDT_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnHDT.Click

        ' Same pattern for HDT; the name string only labels the error message.
        QuerySentence(pubCompass.GetHDT(), "HDT")
    End Sub

    Private Sub btnXDR_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnXDR.Click

        ' XDR request. Like the others, this button is enabled only when pubUnits.Valid was true
        ' at load.
        QuerySentence(pubCompass.GetXDR(), "XDR")
    End Sub

    Private Sub btnHTM_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnHTM.Click

        ' HTM request, handled the same way as the other six buttons.
        QuerySentence(pubCompass.GetHTM(), "HTM")
    End Sub

    Private Sub btnRCD_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnRCD.Click

        ' RCD request. The RCD captions set at load do not depend on this call.
        QuerySentence(pubCompass.GetRCD(), "RCD")
    End Sub

    Private Sub btnCCD_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnCCD.Click

        ' CCD request through the same status check.
        QuerySentence(pubCompass.GetCCD(), "CCD")
    End Sub

    Private Sub btnNCD_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnNCD.Click

        ' NCD request, the last of the seven sentence buttons.
        QuerySentence(pubCompass.GetNCD(), "NCD")
    End Sub

    ''' <summary>
    ''' Clears any earlier message first, so that a successful request does not leave an old error
    ''' on screen. Any status other than TUNE_SUCCESS is passed to mainReportError with
    ''' REPORT_ERROR. Result.ToString gives the enum member's name, so a failed HTM request shows
    ''' "Unable to query HTM." along with that name.
    ''' </summary>
    Private Sub QuerySentence(ByVal Result As Compass.eReqStatus, ByVal Sentence As String)

        mdiMain.SetMessage(False, "")
        If Result <> Compass.eReqStatus.TUNE_SUCCESS Then
            mainReportError("Unable to query " & Sentence & ".", "Error:  " & Result.ToString, REPORT_ERROR)
        End If
    End Sub

#End Region

#Region "Controls"

    ''' <summary>
    ''' From here to the end, every panel and label click does the same two things as frmNMEA_Click:
    ''' it clears mdiMain's message and gives focus back to the form. This covers the HDG panel and
    ''' its labels.
    ''' </summary>
    Private Sub panHDG_Click(ByVal sender As System.Object, _
ByVal e As System.EventArgs) Handles panHDG.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    ''' <summary>
    ''' Clicking the HDG update-rate label behaves like clicking the bare form.
    ''' </summary>
    Private Sub lblHDGUpdateRate_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblHDGUpdateRate.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblLabelHDGHeading_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblLabelHDGHeading.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    ''' <summary>
    ''' Same for the HDG heading value label.
    ''' </summary>
    Private Sub lblHDGHeading_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblHDGHeading.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblLabelHDGDeviation_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblLabelHDGDeviation.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    ''' <summary>
    ''' Deviation value label; identical behaviour.
    ''' </summary>
    Private Sub lblHDGDeviation_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblHDGDeviation.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblLabelHDGDevDirection_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblLabelHDGDevDirection.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblHDGDevDirection_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblHDGDevDirection.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblLabelHDGVariation_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblLabelHDGVariation.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    ''' <summary>
    ''' Variation value label; identical behaviour.
    ''' </summary>
    Private Sub lblHDGVariation_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblHDGVariation.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblLabelHDGVarDirection_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblLabelHDGVarDirection.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblHDGVarDirection_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblHDGVarDirection.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    ''' <summary>
    ''' Start of the XDR panel group, handled exactly like the HDG group.
    ''' </summary>
    Private Sub panXDR_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles panXDR.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblXDRUpdateRate_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblXDRUpdateRate.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblLabelXDRPitch_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblLabelXDRPitch.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    ''' <summary>
    ''' Pitch value label in the XDR panel.
    ''' </summary>
    Private Sub lblXDRPitch_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblXDRPitch.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblLabelXDRRoll_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblLabelXDRRoll.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblXDRRoll_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblXDRRoll.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblLabelXDRMagX_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblLabelXDRMagX.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    ''' <summary>
    ''' The XDR magnetometer labels (X, Y, Z) each have their own handler with the same two steps.
    ''' </summary>
    Private Sub lblXDRMagX_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblXDRMagX.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblLabelXDRMagY_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblLabelXDRMagY.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblXDRMagY_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblXDRMagY.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblLabelXDRMagZ_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblLabelXDRMagZ.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblXDRMagZ_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblXDRMagZ.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    ''' <summary>
    ''' Start of the RCD panel group. The captions in this group are the ones relabelled in
    ''' frmNMEA_Load.
    ''' </summary>
    Private Sub panRCD_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles panRCD.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblRCDUpdateRate_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblRCDUpdateRate.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblLabelRCDTiltAp_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblLabelRCDTiltAp.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    ''' <summary>
    ''' The click behaviour does not depend on which caption the slot shows for the device type.
    ''' </summary>
    Private Sub lblRCDTiltAp_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblRCDTiltAp.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblLabelRCDTiltAm_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblLabelRCDTiltAm.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblRCDTiltAm_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblRCDTiltAm.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblLabelRCDMagA_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblLabelRCDMagA.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    ''' <summary>
    ''' RCD Mag A value label; clears the message and refocuses.
    ''' </summary>
    Private Sub lblRCDMagA_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblRCDMagA.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblLabelRCDMagB_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblLabelRCDMagB.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblRCDMagB_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblRCDMagB.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblLabelRCDMagC_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblLabelRCDMagC.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblRCDMagC_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblRCDMagC.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblLabelRCDTiltBp_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblLabelRCDTiltBp.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblRCDTiltBp_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblRCDTiltBp.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblLabelRCDTiltBm_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblLabelRCDTiltBm.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    ''' <summary>
    ''' TiltBm value label. Load always sets a caption for this slot, whatever the device type.
    ''' </summary>
    Private Sub lblRCDTiltBm_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblRCDTiltBm.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblLabelRCDMagAsr_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblLabelRCDMagAsr.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    ''' <summary>
    ''' The Msr value labels show voltage or summed values on IsAV units, but their click handling
    ''' is the same.
    ''' </summary>
    Private Sub lblRCDMagAsr_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblRCDMagAsr.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblLabelRCDMagBsr_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblLabelRCDMagBsr.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblRCDMagBsr_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblRCDMagBsr.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblLabelRCDMagCsr_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblLabelRCDMagCsr.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblRCDMagCsr_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblRCDMagCsr.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    ''' <summary>
    ''' Start of the HDT panel group.
    ''' </summary>
    Private Sub panHDT_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles panHDT.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblHDTUpdateRate_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblHDTUpdateRate.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblLabelHDTHeading_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblLabelHDTHeading.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    ''' <summary>
    ''' HDT heading value label.
    ''' </summary>
    Private Sub lblHDTHeading_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblHDTHeading.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    ''' <summary>
    ''' Start of the HTM panel group, which has the most labels: heading, pitch, roll, each with its
    ''' status, plus dip and MagH.
    ''' </summary>
    Private Sub panHTM_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles panHTM.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblHTMUpdateRate_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblHTMUpdateRate.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblLabelHTMHeading_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblLabelHTMHeading.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblHTMHeading_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblHTMHeading.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblLabelHTMHeadStatus_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblLabelHTMHeadStatus.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    ''' <summary>
    ''' Heading status value label in the HTM panel.
    ''' </summary>
    Private Sub lblHTMHeadStatus_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblHTMHeadStatus.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblLabelHTMPitch_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblLabelHTMPitch.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblHTMPitch_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblHTMPitch.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblLabelHTMPitchStatus_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblLabelHTMPitchStatus.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    ''' <summary>
    ''' Pitch status value label.
    ''' </summary>
    Private Sub lblHTMPitchStatus_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblHTMPitchStatus.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblLabelHTMRoll_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblLabelHTMRoll.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblHTMRoll_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblHTMRoll.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblLabelHTMRollStatus_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblLabelHTMRollStatus.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    ''' <summary>
    ''' Roll status value label.
    ''' </summary>
    Private Sub lblHTMRollStatus_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblHTMRollStatus.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblLabelHTMDip_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblLabelHTMDip.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblHTMDip_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblHTMDip.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblLabelHTMMagH_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblLabelHTMMagH.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    ''' <summary>
    ''' MagH value label, the last one in the HTM group.
    ''' </summary>
    Private Sub lblHTMMagH_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblHTMMagH.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    ''' <summary>
    ''' Start of the CCD panel group.
    ''' </summary>
    Private Sub panCCD_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles panCCD.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblCCDUpdateRate_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblCCDUpdateRate.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblLabelCCDTanP_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblLabelCCDTanP.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    ''' <summary>
    ''' Tangent value labels (TanP, TanR) in the CCD panel.
    ''' </summary>
    Private Sub lblCCDTanP_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblCCDTanP.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblLabelCCDTanR_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblLabelCCDTanR.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblCCDTanR_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblCCDTanR.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblLabelCCDMagX_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblLabelCCDMagX.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblCCDMagX_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblCCDMagX.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblLabelCCDMagY_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblLabelCCDMagY.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblCCDMagY_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblCCDMagY.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblLabelCCDMagZ_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblLabelCCDMagZ.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblCCDMagZ_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblCCDMagZ.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblLabelCCDMagTotal_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblLabelCCDMagTotal.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    ''' <summary>
    ''' Total-field value label in the CCD panel.
    ''' </summary>
    Private Sub lblCCDMagTotal_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblCCDMagTotal.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    Private Sub lblLabelCCDHeading_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblLabelCCDHeading.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    ''' <summary>
    ''' CCD heading value label.
    ''' </summary>
    Private Sub lblCCDHeading_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lblCCDHeading.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

    ''' <summary>
    ''' The NCD panel itself gets the same click handling as the other panels; a new label added to
    ''' any panel needs its own handler like these to behave the same way.
    ''' </summary>
    Private Sub panNCD_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles panNCD.Click

        ' Clear the message.
        mdiMain.SetMessage(False, "")

        Me.Focus()

    End Sub

#End Region

End Class
