Option Explicit On

Imports System.IO
Imports System.Text
Imports System.Xml

Module modFile

''' <summary>
''' The ANSI entry points are used, so strings are passed as ANSI text.
''' </summary>
Public Declare Function GetPrivateProfileInt Lib "kernel32" Alias "GetPrivateProfileIntA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal nDefault As Long, ByVal lpFileName As String) As Long
Public Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
Public Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Long

'---------------------------------------------------------------------------------------
' Procedure : fileGetINIEntry
' Function  : Returns the value for the passed Ini section and line.
'           : Returns a space (" ") if the Ini section and line are not found.
'           : Returns a null ("") if the Ini section and line exist but have
'           : no value
' Parameters:
'           : IniSection  = Ini section
'           : IniLine     = Ini value
'---------------------------------------------------------------------------------------
'
Public Function fileGetINIEntry(ByVal IniSection As String, ByVal IniLine As String) As String

	Dim Result As Long
	Dim TempStr As String		' Variables used to return info from an ini file
	Dim TempStrBldr As New StringBuilder(400)

	fileGetINIEntry = ""

	On Error Resume Next
	
	' The buffer capacity matches nSize (400), so the API truncates longer values rather than
	' writing past the buffer. Result is the number of characters copied.
	Result = GetPrivateProfileString(IniSection, IniLine, "***Missing***", TempStrBldr, 400, pubIniFile)
    TempStr = TempStrBldr.ToString()

	If Result <= 0 Then			' Get ini entry returns 0 length string
		fileGetINIEntry = " "	'  if entry not found
	Else
		If Left(TempStr, Result) = "***Missing***" Then
			fileGetINIEntry = ""
		Else
			fileGetINIEntry = Left(TempStr, Result)
		End If
	End If
	
End Function

'---------------------------------------------------------------------------------------
' Procedure : fileSetIniEntry
' Function  : Writes a value to an Ini file.
' Parameters:
'           : IniSection  = Ini section
'           : IniLine     = Ini value
'           : IniValue    = value
'---------------------------------------------------------------------------------------
'
Public Function fileSetIniEntry(ByVal IniSection As String, ByVal IniLine As String, ByVal IniValue As String) As Long

	Dim Result As Long
	Dim keyName As String
	Dim keyValue As String

	On Error Resume Next
	
	If IniLine = "" Then	' If line is "" then delete the section
		keyName = Nothing
		keyValue = Nothing
		Result = WritePrivateProfileString(IniSection, keyName, keyValue, pubIniFile)
	Else
		If IniValue = "" Then
			keyName = IniLine
			keyValue = Nothing
			Result = WritePrivateProfileString(IniSection, keyName, keyValue, pubIniFile)
		Else
			keyName = IniLine
			keyValue = IniValue
			Result = WritePrivateProfileString(IniSection, keyName, keyValue, pubIniFile)
		End If
	End If
	fileSetIniEntry = Result
	
End Function

'---------------------------------------------------------------------------------------
' Procedure : fileOpenINIFile
' Function  : Opens the default ini file and verify its existence
' Parameters:
'           : IniFileName   = name of the ini file to open
'---------------------------------------------------------------------------------------
'
Public Function fileOpenINIFile(ByVal IniFileName As String) As Integer

	fileOpenINIFile = 0
	
	On Error Resume Next
	
	' Save ini filename
    pubIniFile = APPDATA_PATH & IniFileName

	' Check file existence
    If My.Computer.FileSystem.FileExists(pubIniFile) Then
		' -1 is the VB value of True.
		fileOpenINIFile = -1
	End If
	
End Function

'---------------------------------------------------------------------------------------
' Procedure : fileIncExtFileSeries
' Function  : Increments the file series if external file handling is enabled
'---------------------------------------------------------------------------------------
'
Public Sub fileIncExtFileSeries()

	' The series advances only once the current progress file exists and holds data.
	If My.Computer.FileSystem.FileExists(pubExtProgressFile) AndAlso FileLen(pubExtProgressFile) _
      > 0 Then
        ' The counter wraps from pubExtMaxFiles back to 1, so with a maximum of 5 it runs 1, 2, 3,
        ' 4, 5, 1.
        If pubExtNextFile < pubExtMaxFiles Then
            pubExtNextFile = pubExtNextFile + 1
        Else
            pubExtNextFile = 1
        End If

        ' The counter is saved to the XML file before the names are rebuilt, so the next run
        ' continues the series. pubXmlCalMagNode must already be set by fileOpenXMLFile.
        pubXmlCalMagNode.Item("NextFile").InnerText = CStr(pubExtNextFile)
        pubXmlFile.Save(pubXmlFileName)

		' Only outputs that currently have a name are renamed, so an output that is switched off
		' stays off.
		If pubExtDataFile <> "" Then
			pubExtDataFile = utilAppendSeries(pubExtBaseDataFile, pubExtNextFile)
			pubCompass.CalDataFileName = pubExtDataFile
		End If

		If pubExtProgressFile <> "" Then
			pubExtProgressFile = utilAppendSeries(pubExtBaseProgressFile, pubExtNextFile)
			pubCompass.CalProgressFileName = pubExtProgressFile
		End If

		If pubExtResultsFile <> "" Then
			pubExtResultsFile = utilAppendSeries(pubExtBaseResultsFile, pubExtNextFile)
			pubCompass.CalResultFileName = pubExtResultsFile
		End If
	End If

End Sub

'---------------------------------------------------------------------------------------
' Procedure : fileGetCustomSettingsEntry
' Function  : Returns the value for the passed section and line from the custom settings
'           : file.  Returns a space (" ") if the section and line are not found.
'           : Returns a null ("") if the section and line exist but have no value
' Parameters: TheSection, TheLine
'---------------------------------------------------------------------------------------
'
Public Function fileGetCustomSettingsEntry(ByVal TheSection As String, ByVal TheLine As String) As String

	Dim Result As Long
	Dim TempStr As String
	Dim TempStrBldr As New StringBuilder(400)			' Variables used to return info from an ini file
	
	fileGetCustomSettingsEntry = ""
	
	On Error Resume Next
	
    ' The same buffer rule applies here: values are read against pubCustomSettingsFilespec, and
    ' the capacity matches nSize.
    Result = GetPrivateProfileString(TheSection, TheLine, "***Missing***", TempStrBldr, 400, pubCustomSettingsFilespec)
    TempStr = TempStrBldr.ToString()
	
	If Result <= 0 Then					' Get ini entry returns 0 length string
		fileGetCustomSettingsEntry = " "	'  if entry not found
	Else
		If Left(TempStr, Result) = "***Missing***" Then
			fileGetCustomSettingsEntry = ""
		Else
			fileGetCustomSettingsEntry = Left(TempStr, Result)
		End If
	End If
	
End Function

Public Sub fileLogCalReturn(ByVal CalRes As Compass.eCalibrateStates)

    ' The state appears as its numeric value, followed by its text, with a millisecond timestamp.
    frmLog.LogIt(Format(Now, "HH:mm:ss.fff") & " Error " & CalRes & ":  " & comGeteCalibrateStateString(CalRes))

End Sub

Public Function fileReadFileOpen(ByVal TheFileName As String, ByRef TheFile As StreamReader, ByRef TheFileLength As Integer) As Boolean

    Dim FileStream As FileStream

    fileReadFileOpen = False

    ' Repeats until the open succeeds or the user picks Cancel. On Cancel it returns False and
    ' leaves TheFile unchanged.
    Do
        Try

            FileStream = New FileStream(TheFileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)

        Catch e As Exception

            pubDialogRes = MessageBox.Show(e.Message,
                                           Application.ProductName,
                                           MessageBoxButtons.RetryCancel,
                                           MessageBoxIcon.Warning,
                                           MessageBoxDefaultButton.Button1)

            If pubDialogRes = DialogResult.Retry Then Continue Do
            Exit Function

        End Try
        Exit Do
    Loop

    TheFile = New StreamReader(FileStream)
    ' The length is in bytes and is converted to Integer.
    TheFileLength = FileStream.Length
    fileReadFileOpen = True

End Function

Public Function fileReadFileGet(ByVal TheFile As StreamReader, ByRef Entry As String) As Boolean

    fileReadFileGet = False
    ' Zero out entry
    Entry = ""

    If IsNothing(TheFile) Then
        Exit Function
    End If

    ' Returns False with an empty Entry at end of file, on a Nothing reader or on a read error. A
    ' caller's read loop therefore stops at the first failure.
    If TheFile.EndOfStream Then
        Exit Function
    End If

    Try

        Entry = TheFile.ReadLine()
  
    Catch e As Exception

        pubDialogRes = MessageBox.Show("Error reading data from file" & Chr(13) & Chr(10) & "Error:  " & e.Message,
        Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Exit Function

    End Try

    fileReadFileGet = True

End Function

Public Sub fileReadFileClose(ByRef TheFile As StreamReader)

    ' Ignoring errors lets this be called with a reader that was never opened, as happens after a
    ' failed open.
    On Error Resume Next
    TheFile.Close()
    TheFile = Nothing

End Sub

Public Function fileWriteFileOpen(ByVal TheFileName As String, ByRef TheFile As StreamWriter) As Boolean

    Dim FileStream As FileStream

    fileWriteFileOpen = False

    Do
        Try

            ' Append mode creates the file if it is missing and positions writes at its end, so
            ' existing data is kept.
            FileStream = New FileStream(TheFileName, FileMode.Append)

        Catch e As Exception

            pubDialogRes = MessageBox.Show(e.Message,
                                           Application.ProductName,
                                           MessageBoxButtons.RetryCancel,
                                           MessageBoxIcon.Warning,
                                           MessageBoxDefaultButton.Button1)

            If pubDialogRes = DialogResult.Retry Then Continue Do
            Exit Function

        End Try
        Exit Do
    Loop

    TheFile = New StreamWriter(FileStream)
    fileWriteFileOpen = True

End Function

Public Sub fileWriteFilePut(ByVal TheFile As StreamWriter, ByVal Entry As String)

    If IsNothing(TheFile) Then Exit Sub

    Try
        TheFile.WriteLine(Entry)
    Catch e As Exception
        pubDialogRes = MessageBox.Show("Error saving data to file" & Chr(13) & Chr(10) & "Error:  " & e.Message,
                                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Exit Sub
    End Try

    ' Flushing after every line keeps written data on disk if the program stops. A failed write
    ' skips the flush.
    TheFile.Flush()

End Sub

Public Sub fileWriteFileClose(ByRef TheFile As StreamWriter)

    On Error Resume Next
    TheFile.Close()
    TheFile = Nothing

End Sub

Public Function fileGetCustomSettings(ByVal FileName As String, ByRef TheArray() As CUSTOMPARAM_TYPE, ByRef InvalidCount As Integer) As Integer

    Dim FileLen As Long = 0
    Dim TheFile As StreamReader = Nothing
    Dim InLine As String = ""
    Dim I As Integer
    fileGetCustomSettings = 0

    Dim SplitAry As Char() = "|".ToCharArray()

    Dim Vals As String()

    InvalidCount = 0

    ' Check if file exists, report an error if not
    If Not My.Computer.FileSystem.FileExists(FileName) Then
        mainReportError("Can't find " & FileName & " containing custom settings", "", REPORT_ERROR)
        Exit Function
    End If

    ' Open the custom settings file
    If Not fileReadFileOpen(FileName, TheFile, FileLen) Then
        fileReadFileClose(TheFile)
        Exit Function
    End If

    ' Allocate the settings array
    ReDim TheArray(20)

    I = 0
    ' Read the custom settings file
    Do While fileReadFileGet(TheFile, InLine)

        ' Check for a comment line or blank line
        If InLine.Trim = "" Or Left(InLine, 1) = ";" Then

        Else
            ' This is not a comment line or blank line so process the entry and skip over blank lines or lines that start with ";"
            Vals = InLine.Split(SplitAry)

            ' An entry needs at least Name|Address|Value. Extra fields beyond the fourth are
            ' ignored.
            If Vals.Length <= 2 Then ' If this is not true then a number conversion will throw an exception
                InvalidCount += 1
                pubSettingsLog.LogIt(InLine, "", "", Now, "FAILED (Invalid entry)", pubUnits.SerialNum, True)
                Continue Do
            End If

            If Not IsNumeric(Vals(1)) Or Not IsNumeric(Vals(2)) Then
                InvalidCount += 1
                pubSettingsLog.LogIt(InLine, "", "", Now, "FAILED (Invalid entry)", pubUnits.SerialNum, True)
                Continue Do
            End If

            TheArray(I).Name = Trim(Vals(0))
            TheArray(I).Address = Trim(Vals(1))
            TheArray(I).Value = Trim(Vals(2))

            ' Check for write protect address
            If Not pubCustomIndexList.Contains(CInt(Vals(1))) Then
                InvalidCount += 1
                pubSettingsLog.LogIt(pubCustomSettings(I).Name, "", pubCustomSettings(I).Value, Now, "FAILED (Write Protect Error)", pubUnits.SerialNum, True)
                Continue Do
            End If

            ' Check for 4th field
            TheArray(I).Code = CUSTOM_NORMAL
            ' The optional fourth field maps to a code from 1 to 6 without regard to case. A
            ' missing or unrecognised tag leaves Code at 0.
            If Vals.Length > 3 Then
                InLine = Trim(Vals(3))
                Select Case UCase(Trim(InLine))
                    Case "X10" : TheArray(I).Code = CUSTOM_X10
                    Case "SEC" : TheArray(I).Code = CUSTOM_SEC
                    Case "SCALE" : TheArray(I).Code = CUSTOM_SCALE
                    Case "ALM" : TheArray(I).Code = CUSTOM_ALM
                    Case "BAUD" : TheArray(I).Code = CUSTOM_BAUD
                    Case "MODE" : TheArray(I).Code = CUSTOM_MODE
                End Select
            End If

            I += 1
        End If

        ' Resize the array if needed
        If I >= UBound(TheArray) Then ReDim Preserve TheArray(UBound(TheArray) * 2)
    Loop

    ' Function returns the number of entries
    fileGetCustomSettings = I
    ReDim Preserve TheArray(I - 1)

    ' Close the file and exit
    fileReadFileClose(TheFile)

End Function

Public Function fileOpenXMLFile(ByVal XMLFileName As String) As Boolean

    fileOpenXMLFile = False

    ' Save XML Calibration filespec
    pubXmlFileName = APPDATA_PATH & XMLFileName

    ' Check file existence
    If Not My.Computer.FileSystem.FileExists(pubXmlFileName) Then
        Exit Function
    End If

    Do
        ' A fresh document is created on each attempt, so a Retry after editing the file reloads
        ' it from scratch.
        pubXmlFile = New XmlDocument()

        Try

            pubXmlFile.Load(pubXmlFileName)

        Catch Ex As Exception
            pubDialogRes = MessageBox.Show("Error detected in file:  " & pubXmlFileName & vbCrLf & vbCrLf & Ex.Message & vbCrLf & vbCrLf & "Correct the XML file and try again",
                               Application.ProductName,
                               MessageBoxButtons.RetryCancel,
                               MessageBoxIcon.Warning,
                               MessageBoxDefaultButton.Button1)
            If pubDialogRes = DialogResult.Retry Then
                Continue Do
            End If
            Exit Function

        End Try
        Exit Do

    Loop

    ' SelectSingleNode yields Nothing for a missing element, and later code uses these nodes
    ' directly.
    pubXmlApplicationNode = pubXmlFile.SelectSingleNode("Config/Application")
    pubXmlRecordNode = pubXmlFile.SelectSingleNode("Config/Record")
    pubXmlCalMagNode = pubXmlFile.SelectSingleNode("Config/CalMag")
    pubXmlSettingsFileInfoNode = pubXmlFile.SelectSingleNode("Config/SettingsFileInfo")
    fileOpenXMLFile = True

End Function

End Module
