' Keeps a rotating set of settings-change log files under the LogFiles folder of APPDATA_PATH,
' writing fixed-width, tab-separated rows. When the settings log form is open, it also mirrors
' each row into that form's list box. OpenFile reads the current slot number from the XML
' application node and can advance to the next slot, deleting that slot's old file. It then loads
' existing lines through ReadFile, opens an append stream, and writes a header row if the file is
' empty. LogIt formats and writes one row and, when asked, rolls over to the next slot once the
' file reaches LogSize bytes. Valid gates LogIt, so OpenFile must succeed before anything is
' written.
Imports System.IO
Public Class clsSettingsLog
    Public Valid As Boolean = False
    Public FileName As String = ""
    Private Const HDR_SETTING As String = "--- Setting ---"
    Private Const HDR_OLD As String = "-- Old --"
    Private Const HDR_NEW As String = "-- New --"
    Private Const HDR_DATETIME As String = "----- Date/Time -----"
    Private Const HDR_RESULT As String = "-- Result --"
    Private Const HDR_SERIALNUM As String = "- Serial # -"
    ''' <summary>
    ''' The 1-based slot number, normalised into 1..LogMax and saved back to the XML node so the
    ''' next run continues with the same file.
    ''' </summary>
    Public CurrentLog As Integer
    Public LogSize As Long
    Public LogMax As Integer
    Private Const FileDoesntExist As Integer = 53
    Private LogFileStream As FileStream
    Private LogFile As StreamWriter
    Public Sub OpenFile(ByVal UseNextFile As Boolean)
        ' Every failure below falls through to the Err check after the FileStream is created,
        ' including failures raised inside ReadFile. Err keeps the most recent error number, so an
        ' earlier failure can also stop the open there.
        On Error Resume Next
        Dim strTemp As String
        strTemp = fileGetINIEntry("Application", "MaxSettingLogs")
        If Trim(strTemp) <> "" Then
            ' Text that Val cannot read gives 0, and then any stored slot fails the range test
            ' below and resets to 1.
            LogMax = CInt(Val(strTemp))
        Else
            LogMax = 5
        End If
        strTemp = pubXmlApplicationNode("CurrentSettingsLog").InnerText
        If IsNumeric(strTemp) Then
            CurrentLog = CInt(Val(strTemp))
            ' Example: with LogMax 5, a stored "7" or "0" becomes 1, while "3" is kept.
            If CurrentLog <= 0 Or CurrentLog > LogMax Then
                CurrentLog = 1
            Else
                CurrentLog = CInt(Val(strTemp))
            End If
        Else
            CurrentLog = 1
        End If

        pubXmlApplicationNode("CurrentSettingsLog").InnerText = CStr(CurrentLog)
        pubXmlFile.Save(pubXmlFileName)
        strTemp = fileGetINIEntry("Application", "SettingLogSize")
        If Trim(strTemp) <> "" Then
            LogSize = CLng(Val(strTemp))
        Else
            LogSize = 1000000
        End If

        ' Left strips the trailing backslash, so the directory checked and created is "LogFiles".
        If My.Computer.FileSystem.DirectoryExists(APPDATA_PATH & Left("LogFiles\", Len("LogFiles\") - 1)) = False Then
            My.Computer.FileSystem.CreateDirectory(APPDATA_PATH & Left("LogFiles\", Len("LogFiles\") - 1))
        End If
        ' Str puts a leading space before positive numbers, which Trim removes, so slot 3 gives
        ' "Settings3.log".
        FileName = APPDATA_PATH & "LogFiles\Settings" & Trim(Str(CurrentLog)) & ".log"
        If UseNextFile = True Then
            ' Wraps around: with LogMax 5, slot 5 goes to 1 and slot 2 goes to 3. The reused file
            ' is deleted so it restarts empty and gets a fresh header.
            If CurrentLog >= LogMax Then
                CurrentLog = 1
            Else
                CurrentLog = CurrentLog + 1
            End If
            pubXmlApplicationNode("CurrentSettingsLog").InnerText = CStr(CurrentLog)
            pubXmlFile.Save(pubXmlFileName)
            FileName = APPDATA_PATH & "LogFiles\Settings" & Trim(Str(CurrentLog)) & ".log"
            If My.Computer.FileSystem.FileExists(FileName) = True Then
                Kill(FileName) ' It doesn't matter if the kill doesn't work
            End If
        End If

        ' Fills the list box before the write stream is opened, so the form shows what is already
        ' in the file.
        ReadFile()

        ' Append creates a missing file. FileShare.Read lets ReadFile open the same file for
        ' reading while this stream stays open.
        LogFileStream = New FileStream(FileName, FileMode.Append, FileAccess.Write, FileShare.Read)

        ' A missing file, reported by FileLen in ReadFile, is tolerated. Any other error closes
        ' and gives up without setting Valid.
        If Err.Number <> 0 And Err.Number <> FileDoesntExist Then
            MessageBox.Show("Unable to create settings log file" & vbCrLf & "Error:  " & CStr(Err.Number) & ", " & Err.Description, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CloseFile()
            Exit Sub
        End If
        If (pubForms And FORM_SETTINGSLOG) = FORM_SETTINGSLOG Then
            frmSettingsLog.ToolTip.SetToolTip(frmSettingsLog.lstLog, "Contents of current settings log file:  " & pubSettingsLog.FileName)
        End If

        Valid = True
        LogFile = New StreamWriter(LogFileStream)

        ' A zero-length stream means a new or just-deleted file, so the column headings go in
        ' first. At zero length the size check inside LogIt cannot trigger a rollover.
        If LogFileStream.Length = 0 Then
            LogIt(HDR_SETTING, HDR_OLD, HDR_NEW, HDR_DATETIME, HDR_RESULT, HDR_SERIALNUM, True)
        End If
    End Sub
    ''' <summary>
    ''' Does nothing unless the settings log form is open and the file has content. It loads the
    ''' trimmed, non-blank lines and scrolls to the last one.
    ''' </summary>
    Public Sub ReadFile()
        If pubSettingsLog Is Nothing Then
            Exit Sub
        End If
        If (pubForms And FORM_SETTINGSLOG) <> FORM_SETTINGSLOG Then
            Exit Sub
        End If
        If (FileLen(FileName) = 0) Then
            Exit Sub
        End If

        Dim strBuff As String
        Dim LogFile As StreamReader
        Dim MyGraphics As Graphics
        Dim longestStringLength As Integer

        Cursor.Current = Cursors.WaitCursor
        Try
            LogFile = New StreamReader(FileName)
        Catch ex As Exception
            mainReportError("Error reading Settings Log file:  " & FileName, "Error:  " & ex.Message, REPORT_ERROR)
            Exit Sub
        End Try
        Try
            MyGraphics = frmSettingsLog.lstLog.CreateGraphics()
            frmSettingsLog.lstLog.BeginUpdate()
            Do While LogFile.Peek <> -1
                strBuff = LogFile.ReadLine.Trim

                If (Trim(strBuff) <> "") AndAlso (Len(strBuff) > 0) Then
                    frmSettingsLog.lstLog.Items.Add(strBuff)
                End If
            Loop
            frmSettingsLog.lstLog.EndUpdate()

            ' Item 0 is the header row in files this class writes. Its measured pixel width plus
            ' 200 sets the scroll extent, and it seeds frmLongestLine, which LogIt compares
            ' against.
            longestStringLength = CInt(MyGraphics.MeasureString(frmSettingsLog.lstLog.Items.Item(0).ToString, frmSettingsLog.lstLog.Font).Width)
            longestStringLength = longestStringLength + 200
            frmSettingsLog.lstLog.HorizontalExtent = longestStringLength
            frmSettingsLog.frmLongestLine = frmSettingsLog.lstLog.Items.Item(0).ToString

            'Make the last row of the events log the top visible item
            pubSkipClick = True
            ' The selection is moved to the last row with pubSkipClick held True, and the same row
            ' is made the top visible row.
            frmSettingsLog.lstLog.ClearSelected()
            If frmSettingsLog.lstLog.Items.Count > 0 Then
                frmSettingsLog.lstLog.SelectedIndex = frmSettingsLog.lstLog.Items.Count - 1
                frmSettingsLog.lstLog.TopIndex = frmSettingsLog.lstLog.SelectedIndex
            End If
            pubSkipClick = False
        Finally
            ' The reader is closed and the graphics object disposed even if filling the list
            ' throws.
            LogFile.Close()
            If MyGraphics IsNot Nothing Then MyGraphics.Dispose()
        End Try
        Cursor.Current = Cursors.Default
    End Sub
    Public Sub CloseFile()
        On Error Resume Next
        ' Valid is cleared before closing, so LogIt ignores calls even if Close fails.
        Valid = False
        LogFile.Close()
    End Sub
    ''' <summary>
    ''' Pads fields to fixed widths: date 22, serial 12, setting 25, old and new 10, and result 12.
    ''' Longer values are kept whole, so columns line up only while values fit.
    ''' </summary>
    Public Sub LogIt(ByVal SettingName As String, ByVal OldValue As String, ByVal NewValue As String, ByVal DateField As String, ByVal ResultString As String, ByVal SerialNum As String, ByVal CheckSize As Boolean)
        Dim NewDate As String
        Dim NewNewValue As String
        Dim NewOldValue As String
        Dim NewResultString As String
        Dim TempStr As String
        Dim NewSerialNum As String
        Dim NewSettingName As String
        Dim Separator() As Char = vbCrLf.ToCharArray
        Dim MyGraphics As Graphics
        Dim longestStringLength As Integer
        Dim LogString As String
        Dim BufferArray() As String = Nothing

        If Valid = False Then
            Exit Sub
        End If
        ' Parseable dates are rewritten in a 22-character 12-hour layout. Other text, such as the
        ' header label, is padded to the same 22 characters.
        If IsDate(DateField) Then
            NewDate = Format(CDate(DateField), "yyyy/MM/dd hh:mm:ss tt")
        ElseIf Len(DateField) < 22 Then
            NewDate = DateField & Space(22 - Len(DateField))
        Else
            NewDate = DateField
        End If
        If Len(SerialNum) < 12 Then
            NewSerialNum = SerialNum & Space(12 - Len(SerialNum))
        Else
            NewSerialNum = SerialNum
        End If
        If Len(SettingName) < 25 Then
            NewSettingName = SettingName & Space(25 - Len(SettingName))
        Else
            NewSettingName = SettingName
        End If
        ' A Nothing old or new value is logged as blanks rather than failing on Trim.
        If IsNothing(OldValue) = False Then
            OldValue = OldValue.Trim
        Else
            OldValue = ""
        End If
        If IsNothing(NewValue) = False Then
            NewValue = NewValue.Trim
        Else
            NewValue = ""
        End If

        If Len(OldValue) < 10 Then
            NewOldValue = OldValue & Space(10 - Len(OldValue))
        Else
            NewOldValue = OldValue
        End If
        If Len(NewValue) < 10 Then
            NewNewValue = NewValue & Space(10 - Len(NewValue))
        Else
            NewNewValue = NewValue
        End If
        If Len(ResultString) < 12 Then
            NewResultString = ResultString & Space(12 - Len(ResultString))
        Else
            NewResultString = ResultString
        End If

        LogString = NewDate & vbTab & NewSerialNum & vbTab & NewSettingName & vbTab & NewOldValue & vbTab & NewNewValue & vbTab & NewResultString & vbCrLf
        If CheckSize = True Then
            ' The size check runs before the write, so a row that triggers rollover lands in the
            ' new file after its header. Clearing the list first leaves the display showing only
            ' the new file, whose ReadFile exits at zero length.
            If LogFileStream.Length >= LogSize Then
                CloseFile()
                frmSettingsLog.lstLog.Items.Clear()
                OpenFile(True)
            End If
        End If
        ' The row built above ends in vbCrLf, and WriteLine adds its own line break. Here the last
        ' two characters are removed, leaving the padded result field at the end.
        If Right(LogString, 1) = Chr(10) Then
            If Mid(LogString, Len(LogString) - 1) = Chr(13) Then
                LogString = Left(LogString, Len(LogString) - 3)
            Else
                LogString = Left(LogString, Len(LogString) - 2)
            End If
        ElseIf Right(LogString, 1) = Chr(13) Then
            LogString = Left(LogString, Len(LogString) - 2)
        End If

        Try
            LogFile.WriteLine(LogString)
        Catch ex As Exception
            mainReportError("An error occurred while writing to the settings log file:  " & LogFileStream.Name, "Error:  " & ex.Message, REPORT_ERROR)
            Exit Sub
        End Try
        ' Flushing after each row keeps the file on disk current, and it makes
        ' LogFileStream.Length reflect the written bytes for the next rollover check.
        LogFile.Flush()
        If (pubForms And FORM_SETTINGSLOG) = FORM_SETTINGSLOG Then
            ' Splitting on CR and LF separately can produce empty pieces. Those pieces skip the
            ' list add, but the view still scrolls for them.
            BufferArray = LogString.Split(Separator)
            For Each TempStr In BufferArray
                If Len(TempStr) > 0 Then
                    MyGraphics = frmSettingsLog.lstLog.CreateGraphics
                    frmSettingsLog.lstLog.Items.Add(TempStr)
                    ' The longest line is chosen by character count but measured in pixels. The
                    ' scroll extent only ever grows.
                    If TempStr.Length > frmSettingsLog.frmLongestLine.Length Then
                        frmSettingsLog.frmLongestLine = TempStr
                    End If
                    longestStringLength = CInt(MyGraphics.MeasureString(frmSettingsLog.frmLongestLine, frmSettingsLog.lstLog.Font).Width)
                    MyGraphics.Dispose()
                    longestStringLength = longestStringLength + 200
                    If longestStringLength > frmSettingsLog.lstLog.HorizontalExtent Then
                        frmSettingsLog.lstLog.HorizontalExtent = longestStringLength
                    End If
                End If
                pubSkipClick = True
                frmSettingsLog.lstLog.ClearSelected()
                frmSettingsLog.lstLog.SelectedIndex = frmSettingsLog.lstLog.Items.Count - 1
                frmSettingsLog.lstLog.TopIndex = frmSettingsLog.lstLog.SelectedIndex
                pubSkipClick = False
            Next
        End If
    End Sub
End Class
