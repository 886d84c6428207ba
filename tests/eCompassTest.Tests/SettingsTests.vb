' Settings jobs: Modify eCompass Settings with Auto Zero, Edit Special Settings, Modify Extended Settings,
' Sample Mode, Create NMEA Message and the compass orientation, run through the program's own handlers.
Imports System.Reflection

<Collection("Program")>
Public Class SettingsTests
    Private ReadOnly P As ProgramFixture

    Public Sub New(fixture As ProgramFixture)
        P = fixture
    End Sub

    ''' <summary>
    ''' Reads the newest line of the settings log window, where the handlers record each setting
    ''' they write; tests check it names the field just applied.
    ''' </summary>
    Private Function LastLog() As String
        Return P.OnUi(Function() CStr(P.Win.frmSettingsLog.lstLog.Items(P.Win.frmSettingsLog.lstLog.Items.Count - 1)))
    End Function

    ' Tools > Modify eCompass Settings, on the given tab once that tab has been read from the compass.
    Private Function OpenSettings(tab As Integer) As frmSettings
        ' Opens the form and waits until it is registered in pubForms and its delayed load timer
        ' has stopped, before selecting the tab.
        P.OnUi(Sub() P.Main.mnuToolsSettings.PerformClick())
        P.Until(Function() (pubForms And FORM_SETTINGS) <> 0 AndAlso Not P.Win.frmSettings.timDelayLoad.Enabled)
        Dim f As frmSettings = P.OnUi(Function() P.Win.frmSettings)
        P.OnUi(Sub() f.TabSettings.SelectedIndex = tab)
        ' The array is built anew on every poll so it reads the current flags, and it is indexed
        ' by the tab number, so it relies on the General, Tilt, Magnetic and Serial tab constants
        ' being 0 to 3 in that order.
        P.Until(Function() Not New Boolean() {pubNeedToReadGeneral, pubNeedToReadTilt, pubNeedToReadMagnetic, pubNeedToReadSerial}(tab))
        Return f
    End Function

    <Fact>
    Public Sub AutoZeroWritesOffsetsThatZeroTheTilt()
        P.Unit("gyro", "--pitch 0", "--roll 0", "--pitch0 3.5", "--roll0 -2")
        Try
            Dim f As frmSettings = OpenSettings(SETTINGS_TILTTAB)
            P.OnUi(Sub() f.btnAutoZero.PerformClick())
            Assert.Equal(-35L, P.Param(eTNT_ID.ID_wPitchOffset))
            Assert.Equal(20L, P.Param(eTNT_ID.ID_wRollOffset))
            ' Fetches a fresh heading and tilt sentence after the offsets were written, so the
            ' tilt it reports comes out near zero.
            P.OnUi(Sub() pubCompass.GetHTM())
            Assert.InRange(P.OnUi(Function() pubCompass.mHTM.pitch), -0.05F, 0.05F)
            Assert.InRange(P.OnUi(Function() pubCompass.mHTM.roll), -0.05F, 0.05F)
            Assert.Equal("-3.5", P.OnUi(Function() f.txtPitch.Text))
            Assert.Contains("Roll", LastLog())
            P.OnUi(Sub() f.Close())
            Assert.Equal(0L, P.OnUi(Function() pubForms And FORM_SETTINGS))
            Assert.False(P.OnUi(Function() P.Main.mnuWindows.DropDownItems.Contains(pubMnuItem_Settings)))
        Finally
            ' Restarts a plain gyro unit so later tests do not inherit the zero references.
            P.Unit("gyro")
        End Try
    End Sub

    <Fact>
    Public Sub ApplyWritesOnlyTheChangedFieldAndRevertRereadsTheOffsets()
        Dim f As frmSettings = OpenSettings(SETTINGS_GENERALTAB)
        ' Writes a field straight to the compass behind the form; if Apply wrote every field from
        ' the form, this 77 would be overwritten, which the check at 210 catches.
        P.OnUi(Sub() comWriteParam(eTNT_ID.ID_wL, "", 77))
        P.OnUi(Sub() f.txtDeviation.Text = "12.5")
        Assert.True(P.OnUi(Function() f.btnApply.Enabled))
        P.OnUi(Sub() f.btnApply.PerformClick())
        ' 12.5 entered is stored as 125, tenths of a degree.
        Assert.Equal(125L, P.Param(eTNT_ID.ID_wDeviation))
        Assert.Equal(77L, P.Param(eTNT_ID.ID_wL))
        Assert.Contains("Deviation", LastLog())
        P.OnUi(Sub() f.TabSettings.SelectedIndex = SETTINGS_TILTTAB)
        P.Until(Function() Not pubNeedToReadTilt)
        ' Changes the pitch offset in the compass after the tab was read, so Revert can only show
        ' 4.2 by reading the offset again rather than keeping the edited 7.0 or the value read
        ' earlier.
        P.OnUi(Sub() comWriteParam(eTNT_ID.ID_wPitchOffset, "", 42))
        P.OnUi(Sub() f.txtPitch.Text = "7.0")
        P.OnUi(Sub() f.btnRevert.PerformClick())
        Assert.Equal("4.2", P.OnUi(Function() f.txtPitch.Text))
        ' Closing with unsaved edits asks to save, and No closes the form without writing, which
        ' the wait for the FORM_SETTINGS bit then confirms.
        Assert.Equal("Do you wish to save the current changes?", P.Answer(Sub() f.Close(), DialogResult.No))
        P.Until(Function() (pubForms And FORM_SETTINGS) = 0)
        ' Zeroes the three fields this test touched, for the tests that follow.
        P.OnUi(Sub()
                   comWriteParam(eTNT_ID.ID_wPitchOffset, "", 0)
                   comWriteParam(eTNT_ID.ID_wDeviation, "", 0)
                   comWriteParam(eTNT_ID.ID_wL, "", 0)
               End Sub)
    End Sub

    <Fact>
    Public Sub SerialApplyClearsTheTiltReference()
        ' Set first so that a clear can be seen after the serial tab is applied.
        P.OnUi(Sub() comWriteParam(eTNT_ID.ID_fSendTiltRef, "", 1))
        Dim f As frmSettings = OpenSettings(SETTINGS_SERIALTAB)
        Try
            P.OnUi(Sub()
                       ' Flipping a checkbox marks the tab as edited so Apply writes it; the
                       ' second flip and Apply put the setting back.
                       f.chkAutoDataJ2.Checked = Not f.chkAutoDataJ2.Checked
                       f.btnApply.PerformClick()
                   End Sub)
            Assert.Equal(0L, P.Param(eTNT_ID.ID_fSendTiltRef))
            P.OnUi(Sub()
                       f.chkAutoDataJ2.Checked = Not f.chkAutoDataJ2.Checked
                       f.btnApply.PerformClick()
                   End Sub)
        Finally
            P.OnUi(Sub() f.Close())
        End Try
    End Sub

    <Fact>
    Public Sub GainEscapePutsTheShownGainAndItsIndexBack()
        P.OnUi(Sub() pubSpecial = True)
        Dim f As frmSettings = OpenSettings(SETTINGS_MAGNETICTAB)
        ' PerformClick cannot carry a key, so Escape reaches the button through
        ' Control.OnKeyPress, called by reflection on the UI thread.
        Dim escape As Action = Sub() P.OnUi(Sub() GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.btnGainUp, New Object() {New KeyPressEventArgs(ChrW(27))}))
        Try
            Dim index As String = P.OnUi(Function() f.lblGainHidden.Text)
            ' Only the first gain step is answered through a message box; later clicks are made
            ' directly, so the test expects no box after the first.
            P.Answer(Sub() f.btnGainUp.PerformClick(), DialogResult.Yes)
            Dim once As String = P.OnUi(Function() f.lblGain.Text)
            P.OnUi(Sub() f.btnGainUp.PerformClick())
            escape()
            ' Escape after a second step brings the hidden gain index back to its value before any
            ' step, and stepping up again then shows the same gain as after the first step.
            Assert.Equal(index, P.OnUi(Function() f.lblGainHidden.Text))
            P.OnUi(Sub() f.btnGainUp.PerformClick())
            Assert.Equal(once, P.OnUi(Function() f.lblGain.Text))
            escape()
        Finally
            P.OnUi(Sub()
                       f.Close()
                       pubSpecial = False
                   End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub LeavingATabWithEditsAsksToSaveAndYesWritesIt()
        Dim f As frmSettings = OpenSettings(SETTINGS_GENERALTAB)
        P.OnUi(Sub() f.txtVariation.Text = "-3.0")
        ' Leaving an edited tab raises the save prompt; Yes writes the variation, -3.0 becoming
        ' -30, and the tab switch may finish only after the box, hence the wait at 275.
        Dim text As String = P.Answer(Sub() f.TabSettings.SelectedIndex = SETTINGS_MAGNETICTAB, DialogResult.Yes)
        Assert.Equal("Do you wish to save the current changes?", text)
        P.Until(Function() f.TabSettings.SelectedIndex = SETTINGS_MAGNETICTAB)
        Assert.Equal(-30L, P.Param(eTNT_ID.ID_wVariation))
        Assert.False(P.OnUi(Function() f.btnApply.Enabled))
        P.OnUi(Sub() f.Close())
        P.OnUi(Sub() comWriteParam(eTNT_ID.ID_wVariation, "", 0))
    End Sub

    <Fact>
    Public Sub SpecialTiltSettingsApplyAndUpdate()
        ' An av unit with bubble and accelerometer tilt enabled; a bubble maximum of 1820 is shown
        ' as 10.0.
        P.Unit("av", "--pitch 0", "--roll 0", "--set ID_fUseAccelForTilt=1", "--set ID_fUseBubbleForTilt=1",
             "--set ID_wBubbleMaxForBias=1820", "--set ID_wAccelBiasError_X=12")
        P.OnUi(Sub() pubSpecial = True)
        Try
            Dim f As frmSettings = OpenSettings(SETTINGS_TILTTAB)
            Assert.True(P.OnUi(Function() f.btnSpecialTilt.Enabled))
            ' Started without waiting, so this thread stays free to poll for the dialog; a
            ' non-empty Tag on the eTilt box is taken as the sign that its values have been
            ' loaded.
            P.Main.BeginInvoke(New Action(Sub() f.btnSpecialTilt.PerformClick()))
            P.Until(Function() (pubForms And FORM_AVTILT) <> 0 AndAlso CStr(P.Win.frmAVTiltSettings.txtMaxeTiltInc.Tag) <> "")
            Dim d As frmAVTiltSettings = P.OnUi(Function() P.Win.frmAVTiltSettings)
            Assert.Equal("10.0", P.OnUi(Function() d.txtMaxeTiltInc.Text))
            Assert.Equal("12", P.OnUi(Function() d.lblAccelBiasErrX.Text))
            P.OnUi(Sub() d.txtMaxeTiltInc.Text = "20.0")
            P.OnUi(Sub() d.btnApply.PerformClick())
            ' The program converts 20.0 to 3641, about twice the 1820 that showed as 10.0.
            Assert.Equal(3641L, P.Param(eTNT_ID.ID_wBubbleMaxForBias))
            Assert.Contains("eTilt Inc", LastLog())
            P.OnUi(Sub() comWriteParam(eTNT_ID.ID_wAccelBiasError_X, "", -5))
            ' Update reads the bias again from the compass, showing the -5 written behind the
            ' dialog and neither error label.
            P.OnUi(Sub() d.btnUpdate.PerformClick())
            Assert.Equal("-5", P.OnUi(Function() d.lblAccelBiasErrX.Text))
            Assert.False(P.OnUi(Function() d.lblErrNoData.Visible Or d.lblErrNotSettled.Visible))
            P.OnUi(Sub() d.Close())
            P.OnUi(Sub() f.Close())
        Finally
            P.OnUi(Sub() pubSpecial = False)
            P.Unit("gyro")
        End Try
    End Sub

    <Fact>
    Public Sub ExtendedSettingEnforcesMinMaxAndWrites()
        ' The special flag only takes effect on the menus after mainEnableDisableForUnit, so both
        ' run before the click, in a single call on the UI thread.
        P.OnUi(Sub()
                   pubSpecial = True
                   mainEnableDisableForUnit()
                   P.Main.mnuToolsExtendedSettings.PerformClick()
               End Sub)
        Try
            Dim f As frmExtendedProperties = P.OnUi(Function() P.Win.frmExtendedProperties)
            ' Category 2 selects the tilt time constant as its first property, filled with the
            ' compass's current value.
            P.OnUi(Sub() f.optCategory2.Checked = True)
            Assert.Equal("Tilt Time Constant", P.OnUi(Function() CStr(f.cboProperty.SelectedItem)))
            Assert.Equal(CStr(P.Param(eTNT_ID.ID_cTiltTC)), P.OnUi(Function() f.txtValue.Text))
            P.OnUi(Sub() f.txtValue.Text = "300")
            ' 300 exceeds the allowed maximum, so Apply shows a box instead of writing; 12 is
            ' within range and is written and logged.
            Assert.Equal("Specified value is larger than maximum value allowed", P.Answer(Sub() f.btnApply.PerformClick(), DialogResult.OK))
            Assert.NotEqual(300L, P.Param(eTNT_ID.ID_cTiltTC))
            P.OnUi(Sub() f.txtValue.Text = "12")
            P.OnUi(Sub() f.btnApply.PerformClick())
            Assert.Equal(12L, P.Param(eTNT_ID.ID_cTiltTC))
            Assert.Contains("Tilt Time Constant", LastLog())
            P.OnUi(Sub() f.Close())
            P.OnUi(Sub() comWriteParam(eTNT_ID.ID_cTiltTC, "", 3))
        Finally
            P.OnUi(Sub()
                       pubSpecial = False
                       mainEnableDisableForUnit()
                   End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub SampleModeSwitchesTheUnitAndTheCheckMark()
        ' The menu item stops sampling, setting the run flag to 0 and checking the item; the
        ' toolbar button starts it again and clears the check.
        P.OnUi(Sub() P.Main.mnuToolsMode.PerformClick())
        Assert.Equal(0L, P.Param(eTNT_ID.ID_fRunStop))
        Assert.True(P.OnUi(Function() P.Main.mnuToolsMode.Checked))
        P.OnUi(Sub() P.Main.tsbMode.PerformClick())
        Assert.Equal(1L, P.Param(eTNT_ID.ID_fRunStop))
        Assert.False(P.OnUi(Function() P.Main.mnuToolsMode.Checked))
    End Sub

    <Fact>
    Public Sub CreateNmeaMessageSendsEachKindAndShowsTheReply()
        P.OnUi(Sub()
                   pubSpecial = True
                   mainEnableDisableForUnit()
                   P.Main.mnuToolsCreate.PerformClick()
               End Sub)
        Try
            Dim f As frmCreate = P.OnUi(Function() P.Win.frmCreate)
            P.OnUi(Sub()
                       ' Standard message 3 draws an HTM reply; message 7 is only previewed, and
                       ' its preview must equal the program's own BIN query.
                       f.cboStdMessage.SelectedIndex = 3
                       f.SendButton()
                   End Sub)
            Assert.StartsWith("Reply:  $PTNTHTM,", P.OnUi(Function() f.lblStatus.Text))
            P.OnUi(Sub() f.cboStdMessage.SelectedIndex = 7)
            Assert.Equal(comCreateQuery("BIN"), P.OnUi(Function() f.lblStdPreview.Text))
            P.OnUi(Sub()
                       f.TabCreate.SelectedTab = f.tabInteractive
                       f.cboIntType.SelectedItem = "W"
                       ' The address is the hex of where the compass keeps the unit serial number,
                       ' so the checksum expected below is computed over the same "W", address and
                       ' "T?" text.
                       f.txtIntAddress.Text = Hex(pubCnmea.compassDataAdr(eTNT_ID.ID_wUnitSerialNum))
                       f.cboIntDH.SelectedItem = "T"
                       f.SendButton()
                   End Sub)
            Assert.Equal(comGetChecksum("W" & Hex(P.OnUi(Function() pubCnmea.compassDataAdr(eTNT_ID.ID_wUnitSerialNum))) & "T?"), P.OnUi(Function() f.lblIntChecksum.Text))
            Assert.StartsWith("Reply:  @12345*", P.OnUi(Function() f.lblStatus.Text))
            P.OnUi(Sub()
                       f.TabCreate.SelectedTab = f.tabFreeForm
                       ' Free-form text is sent as typed, and the reply shown starts with the
                       ' unit's identity string.
                       f.txtFreeMessage.Text = "@X?"
                       f.SendButton()
                   End Sub)
            Assert.StartsWith("Reply:  @TNT1600,", P.OnUi(Function() f.lblStatus.Text))
            P.OnUi(Sub() f.Close())
        Finally
            P.OnUi(Sub()
                       pubSpecial = False
                       mainEnableDisableForUnit()
                   End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub OrientationOkWritesTheChosenFrontSide()
        ' A new orientation form starts on the non-connector end in the normal position; choosing
        ' the right side and OK writes &H492 and closes the form, and &H421 is then written back.
        P.OnUi(Sub() P.Main.mnuToolsOrientationClick())
        Dim f As frmOrient = P.OnUi(Function() P.Win.frmOrient)
        Assert.True(P.OnUi(Function() f.optNonConnectorEnd.Checked))
        Assert.Equal(frmOrient.POSITION_NORMAL, P.OnUi(Function() f.lblPosition.Text))
        P.OnUi(Sub() f.optRightSide.PerformClick())
        P.OnUi(Sub() f.btnOK.PerformClick())
        Assert.Equal(&H492L, P.Param(eTNT_ID.ID_wAxisOrient))
        Assert.Equal(0L, P.OnUi(Function() pubForms And FORM_ORIENT))
        P.OnUi(Sub() comWriteParam(eTNT_ID.ID_wAxisOrient, "", &H421))
    End Sub
End Class
