' Logs, recording and settings files: communication log, settings log, Record NMEA Sentences, Options, Save,
' Restore, Load Custom Settings, Encode/Decode and Create zip file, run through the program's own menus and procedures.
<Collection("Program")>
Public Class LogsAndFilesTests
    ''' <summary>
    ''' Tests in this class use the fixture to drive the running program and read its state and
    ''' files.
    ''' </summary>
    Private ReadOnly P As ProgramFixture

    Public Sub New(fixture As ProgramFixture)
        P = fixture
    End Sub

    ' The settings log opens a moment after the start (frmHidden.timSettingsDelay).
    Private Sub SettingsLogOpen()
        ' The log must be valid as well as created before the tests use it.
        P.Until(Function() pubSettingsLog IsNot Nothing AndAlso pubSettingsLog.Valid)
    End Sub

    ' A file the program still has open for writing.
    Friend Shared Function ReadShared(name As String) As String
        ' FileShare.ReadWrite lets this reader open a file that another handle already holds for
        ' writing. File.ReadAllText opens with FileShare.Read, which fails against an open writer.
        Using r As New StreamReader(New FileStream(name, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            Return r.ReadToEnd()
        End Using
    End Function

    ' Clicks item, waits for its window (bit of pubForms) to show its OK button, clicks it and waits for the window to
    ' close. A question the program asks on the way fails the test instead of blocking it.
    Private Sub Run(item As ToolStripMenuItem, bit As Integer, ok As Func(Of Button), Optional ms As Integer = 30000)
        ' Waits for the settings log so the operation started below does not race its delayed
        ' opening.
        SettingsLogOpen()
        ' The click is queued with BeginInvoke, leaving the test thread free to wait while the
        ' handler runs.
        P.Main.BeginInvoke(Sub() item.PerformClick())
        ' ok is called on each check, because the window and its button exist only after the
        ' click; the window has 5000 ms to show.
        P.Until(Function() (pubForms And bit) <> 0 AndAlso ok().Visible, 5000)
        P.Main.BeginInvoke(Sub() ok().PerformClick())
        ' The window counts as closed when its bit in pubForms clears; ms defaults to 30000, and
        ' Restore passes 60000.
        P.Until(Function() (pubForms And bit) = 0, ms)
    End Sub

    ' Tools > Save Compass Settings..., OK.
    Private Sub SaveSettings()
        Run(P.Main.mnuToolsSaveSettings, FORM_SAVE, Function() P.Win.frmSave.btnOK)
    End Sub

    <Fact>
    Public Sub CommLogNewFileOpensTheNextSlotAndLogAllSwitchesTheSentences()
        ' The next log slot is read before the new file is made; for example, slot 3 must give a
        ' name ending in eCompassTest3.log.
        Dim slot As Integer = P.OnUi(Function() pubNextLog)
        P.Answer(Sub() P.Win.frmLog.mnuEditNewLogFile.PerformClick(), DialogResult.Yes)
        P.Until(Function() pubLogFileName.EndsWith("eCompassTest" & slot & ".log"))
        Assert.StartsWith("--- Start Log", ReadShared(P.OnUi(Function() pubLogFileName)))

        ' The first click on Log NMEA must turn GetLogAll on and make received HTM lines appear in
        ' the log; the second click turns it off again.
        P.OnUi(Sub() P.Win.frmLog.mnuOptionsLogNMEA.PerformClick())
        Assert.True(P.OnUi(Function() pubCompass.GetLogAll()))
        P.Until(Function() ReadShared(pubLogFileName).Contains("Rcvd: $PTNTHTM"))
        P.OnUi(Sub() P.Win.frmLog.mnuOptionsLogNMEA.PerformClick())
        Assert.False(P.OnUi(Function() pubCompass.GetLogAll()))
    End Sub

    <Fact>
    Public Sub SettingsLogRotatesAtItsSize()
        SettingsLogOpen()
        Dim log As clsSettingsLog = P.OnUi(Function() pubSettingsLog)
        ' Setting LogSize to 1 makes the next LogIt rotate to a new file, and the real size is put
        ' back at once. Mod binds before +, so with LogMax 4, log 4 goes to 1 and log 2 goes to 3.
        Dim first As Integer = log.CurrentLog
        Dim size As Long = log.LogSize
        P.OnUi(Sub()
                   log.LogSize = 1
                   log.LogIt("Rotation test", "1", "2", CStr(Now), "", pubUnits.SerialNum, True)
                   log.LogSize = size
               End Sub)
        Assert.Equal(first Mod log.LogMax + 1, log.CurrentLog)
        ' Splitting on CRLF or LF and dropping empty entries leaves the header first and the new
        ' entry second, which shows that a fresh file was started.
        Dim lines() As String = ReadShared(log.FileName).Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.StartsWith("----- Date/Time -----", lines(0))
        Assert.Contains("Rotation test", lines(1))
    End Sub

    <Fact>
    Public Sub RecordWritesTheChosenNumberOfReadingsAndStops()
        P.Unit("gyro")
        ' Both file names are read before recording starts, so the files can be checked after it
        ' stops.
        Dim htm As String = P.OnUi(Function() pubRecord.Sentence(RECORD_HTMINDEX).FileName)
        Dim bin As String = P.OnUi(Function() pubRecord.Sentence(RECORD_BININDEX).BINFileName(BININDEX_ANGLE))
        P.OnUi(Sub()
                   ' Both rates go to 600 and each sentence needs 3 readings. SentenceType is a
                   ' bit mask, so HTM and BIN are recorded together.
                   comWriteRate(eNmeaType.QUERY_HTM, "", 600)
                   comWriteRate(eNmeaType.QUERY_BIN, "", 600)
                   pubRecord.Sentence(RECORD_HTMINDEX).Readings = 3
                   pubRecord.Sentence(RECORD_BININDEX).Readings = 3
                   pubRecord.SentenceType = RECORD_HTM Or RECORD_BIN
                   P.Main.mnuToolsRecord.PerformClick()
               End Sub)
        Try
            ' Status must be on right after the click and must go off once the readings are done.
            Assert.True(P.OnUi(Function() pubRecord.Status))
            P.Until(Function() Not pubRecord.Status)
            Dim lines() As String = File.ReadAllLines(htm)
            ' Four lines are expected: one header line and three readings.
            Assert.Equal(4, lines.Length)
            Assert.StartsWith("Heading,Head. Status,Pitch", lines(0))
            lines = File.ReadAllLines(bin)
            Assert.Equal(4, lines.Length)
            Assert.StartsWith("Heading,Pitch,Roll,Dip", lines(0))
        Finally
            ' Finally stops recording and puts back the HTM rate of 60 and the BIN rate of 0.
            P.OnUi(Sub()
                       pubRecord.SentenceType = RECORD_NONE
                       comWriteRate(eNmeaType.QUERY_HTM, "", 60)
                       comWriteRate(eNmeaType.QUERY_BIN, "", 0)
                   End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub OptionsRefusesDuplicateNamesAndSavesANewTarget()
        P.OnUi(Sub() P.Main.mnuToolsOptions.PerformClick())
        Dim f As frmOptions = P.OnUi(Function() P.Win.frmOptions)
        Dim old As String = P.OnUi(Function() f.txtFileNameCCD.Text)
        Try
            ' Giving CCD the same file name as HDG must bring up the unique-names message,
            ' answered OK, and must leave the CCD base name unchanged.
            P.OnUi(Sub() f.txtFileNameCCD.Text = f.txtFileNameHDG.Text)
            Assert.Contains("unique file names", P.Answer(Sub() f.OKButton(False, "", "", 0), DialogResult.OK))
            Assert.Equal(old, P.OnUi(Function() pubRecord.Sentence(RECORD_CCDINDEX).BaseFileName))

            ' The target path is built from APPDATA_PATH with a backslash before RecordedData.
            Dim target As String = P.OnUi(Function() APPDATA_PATH) & "RecordedData\OptionsCCD.csv"
            P.OnUi(Sub()
                       f.txtFileNameCCD.Text = target
                       f.chkAppendCCD.Checked = True
                       f.OKButton(False, "", "", 0)
                   End Sub)
            ' A good OK must update the CCD file name and append mode in memory and also in the
            ' record node of the settings XML.
            Assert.Equal(target, P.OnUi(Function() pubRecord.Sentence(RECORD_CCDINDEX).FileName))
            Assert.Equal(RECORD_APPEND, P.OnUi(Function() pubRecord.Sentence(RECORD_CCDINDEX).NewOrAppend))
            Assert.Equal(target, P.OnUi(Function() pubXmlRecordNode("CCDBaseFileName").InnerText))
        Finally
            ' Finally puts back the old name with append off; this call passes True as the first
            ' argument to OKButton, where the tests above pass False.
            P.OnUi(Sub()
                       f.txtFileNameCCD.Text = old
                       f.chkAppendCCD.Checked = False
                       f.OKButton(True, "", "", 0)
                   End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub SaveWritesTheSaveListEncodedAndKeepsTheEarlierFile()
        ' Two saves in a row mean the second finds the first file; a backup named "... backup from
        ' *.bin" must then exist in the fixture folder.
        SaveSettings()
        SaveSettings()
        Dim folder As String = P.OnUi(Function() APPDATA_PATH)
        Dim serial As String = P.OnUi(Function() pubUnits.SerialNum)
        Dim bin As String = folder & serial & " Restore Settings.bin"
        Assert.NotEmpty(Directory.GetFiles(P.Folder, serial & " Restore Settings backup from *.bin"))
        ' "@C41=" is missing from the saved file, which shows that it is encoded.
        Assert.DoesNotContain("@C41=", File.ReadAllText(bin))

        Dim txt As String = folder & "SaveTest.txt"
        File.Delete(txt)
        P.OnUi(Sub() pubCancel = False)
        ' False turns the encoded file back into text, the reverse of the True used in the encode
        ' test.
        Assert.True(P.OnUi(Function() P.Win.frmConvert.DoConvertSettingsFile(bin, txt, False)))
        Dim lines() As String = File.ReadAllLines(txt)
        Assert.Equal("S/N:  " & serial, lines(0))
        ' The C41 line must start with the tilt and magnetic time constants read from the unit;
        ' for example, 3 and 5 give "@C41=3,5,".
        Dim c41 As String = "@C41=" & P.Param(eTNT_ID.ID_cTiltTC) & "," & P.Param(eTNT_ID.ID_cMagTC) & ","
        Assert.Contains(lines, Function(l) l.StartsWith(c41))
    End Sub

    <Fact>
    Public Sub RestoreWritesTheSavedValuesBackAndTheSentencesGoOn()
        ' HTM is set to 60 so there is a stream of sentences that must carry on after the restore.
        P.OnUi(Sub() comWriteRate(eNmeaType.QUERY_HTM, "", 60))
        SaveSettings()
        Dim magTC As Long = P.Param(eTNT_ID.ID_cMagTC)
        P.OnUi(Sub()
                   ' The magnetic time constant is changed after the save, for example 5 to 9, so
                   ' the restore has to write the saved 5 back.
                   comWriteParam(eTNT_ID.ID_cMagTC, "", magTC + 4)
                   mainEnableDisableForUnit()
               End Sub)
        Run(P.Main.mnuToolsRestoreSettings, FORM_RESTORE, Function() P.Win.frmRestore.btnOK, 60000)
        Assert.Equal(magTC, P.Param(eTNT_ID.ID_cMagTC))
        Dim log As clsSettingsLog = P.OnUi(Function() pubSettingsLog)
        Assert.Contains("Settings restored from", ReadShared(log.FileName))
        ' timeRcvd must move more than 500 ms past the value read here, which shows that HTM
        ' sentences still arrive after the restore.
        Dim seen As Date = P.OnUi(Function() pubCompass.mHTM.timeRcvd)
        P.Until(Function() pubCompass.mHTM.timeRcvd > seen.AddMilliseconds(500))
    End Sub

    <Fact>
    Public Sub CustomSettingsWriteEachValueWithItsCode()
        Dim magTC As Long = P.Param(eTNT_ID.ID_cMagTC)
        Dim deviation As Long = P.Param(eTNT_ID.ID_wDeviation)
        Dim cus As String = P.OnUi(Function() APPDATA_PATH) & "Test.cus"
        ' Each line is name|code|value, with an optional fourth field X10. The test expects
        ' Deviation 2.5 with X10 to reach the unit as 25, and Mag Time Constant 7 to be written as
        ' 7.
        File.WriteAllText(cus, "; test" & vbCrLf & "Mag Time Constant|17|7" & vbCrLf & "Deviation|48|2.5|X10" & vbCrLf)
        ' More files than the list first has room for; they sort after Test.cus.
        Dim others = Enumerable.Range(1, 51).Select(Function(i) cus.Replace("Test.cus", "zz" & i & ".cus")).ToArray()
        For Each other In others
            File.WriteAllText(other, "; other")
        Next
        Try
            P.OnUi(Sub()
                       ' pubSpecial is set and the menus re-evaluated before the custom settings
                       ' item is driven; Finally undoes both.
                       pubSpecial = True
                       mainEnableDisableForUnit()
                   End Sub)
            Run(P.Main.mnuToolsCustomlSettings, FORM_CUSTOM, Function() P.Win.frmCustom.btnOK)
            Assert.Equal(7, P.Param(eTNT_ID.ID_cMagTC))
            Assert.Equal(25, P.Param(eTNT_ID.ID_wDeviation))
        Finally
            ' Finally deletes the test files and writes the unit's original two values back.
            File.Delete(cus)
            Array.ForEach(others, AddressOf File.Delete)
            P.OnUi(Sub()
                       pubSpecial = False
                       comWriteParam(eTNT_ID.ID_cMagTC, "", magTC)
                       comWriteParam(eTNT_ID.ID_wDeviation, "", deviation)
                       mainEnableDisableForUnit()
                   End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub EncodeThenDecodeGivesTheTextBack()
        Dim folder As String = P.OnUi(Function() APPDATA_PATH)
        ' The text holds an S/N line, two more header lines and two settings lines.
        Dim text() As String = {"S/N:  777", "3", "1", "@WDA=1,-2,3,4", "@C41=3,3,0"}
        File.WriteAllLines(folder & "Convert.txt", text)
        File.Delete(folder & "Convert.bin")
        File.Delete(folder & "Back.txt")
        P.OnUi(Sub() pubCancel = False)
        Assert.True(P.OnUi(Function() P.Win.frmConvert.DoConvertSettingsFile(folder & "Convert.txt", folder & "Convert.bin", True)))
        ' The encoded file must not contain "@WDA" as plain text, and decoding it back must give
        ' every line unchanged.
        Assert.DoesNotContain("@WDA", File.ReadAllText(folder & "Convert.bin"))
        Assert.True(P.OnUi(Function() P.Win.frmConvert.DoConvertSettingsFile(folder & "Convert.bin", folder & "Back.txt", False)))
        Assert.Equal(text, File.ReadAllLines(folder & "Back.txt"))
        ' A source file another program holds open for writing is read without a Retry/Cancel box.
        File.Delete(folder & "Back.txt")
        Using w As New FileStream(folder & "Convert.bin", FileMode.Open, FileAccess.Write, FileShare.Read)
            Dim box As Boolean = False
            ' BeginInvoke returns at once, so the test thread can watch for a message box while
            ' the conversion runs. The wait ends when the conversion completes.
            Dim done As IAsyncResult = P.Main.BeginInvoke(Function() P.Win.frmConvert.DoConvertSettingsFile(folder & "Convert.bin", folder & "Back.txt", False))
            P.Until(Function()
                        For Each f As Form In Application.OpenForms
                            ' The message box is found by its form type name. If one appears, the
                            ' flag is set and the box is answered Cancel so the conversion can
                            ' return, and the assertion below then fails.
                            If f.GetType().Name = "MessageBoxForm" Then
                                box = True
                                ' Setting DialogResult on a modal form closes it.
                                f.DialogResult = DialogResult.Cancel
                                Return False
                            End If
                        Next
                        Return done.IsCompleted
                    End Function)
            Assert.False(box)
        End Using
        Assert.Equal(text, File.ReadAllLines(folder & "Back.txt"))
        ' A file of header lines only gives the header and no blank lines.
        File.WriteAllLines(folder & "Convert.txt", text.Take(3))
        File.Delete(folder & "Convert.bin")
        Assert.True(P.OnUi(Function() P.Win.frmConvert.DoConvertSettingsFile(folder & "Convert.txt", folder & "Convert.bin", True)))
        ' Header lines are not encoded, so three header lines in give the same three lines out,
        ' with no blank lines added.
        Assert.Equal(text.Take(3), File.ReadAllLines(folder & "Convert.bin"))
    End Sub

    <Fact>
    Public Sub ZipHoldsTheLogsWhileTheyAreOpen()
        SettingsLogOpen()
        P.Main.BeginInvoke(Sub() P.Main.mnuToolsZip.PerformClick())
        ' The zip window has 5000 ms to open; it is driven by hand because the test checks its
        ' message and file.
        P.Until(Function() (pubForms And FORM_ZIP) <> 0, 5000)
        Dim f As frmZip = P.OnUi(Function() P.Win.frmZip)
        ' The zip path is read from lblFiles before OK is pressed.
        Dim zip As String = P.OnUi(Function() f.lblFiles.Text)
        P.OnUi(Sub()
                   f.chkCommLogs.Checked = True
                   f.chkSettingsLogs.Checked = True
               End Sub)
        Assert.Contains("zip file has been created", P.Answer(Sub() f.btnOK.PerformClick(), DialogResult.OK))
        ' Backslashes become slashes before Path.GetFileName, so on a system whose separator is a
        ' slash the bare name is returned.
        Dim log As String = Path.GetFileName(P.OnUi(Function() pubSettingsLog.FileName).Replace("\", "/"))
        Using z As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(zip)
            Assert.Contains(log, z.EntryFileNames)
            ' Besides the settings log, the zip must hold an entry starting with eCompassTest, the
            ' stem the comm logs use.
            Assert.Contains(z.EntryFileNames, Function(n) n.StartsWith("eCompassTest"))
        End Using
    End Sub
End Class
