' Keeps one text record file open for appending and writes delimited lines to it. A caller first
' calls OpenTheFile, which makes sure the folder exists and opens the file. If the file is empty,
' OpenTheFile writes a column header row built by GetFileHeading. The caller then passes each
' record to LogIt and finally calls CloseFile. The Valid flag ties these calls together: LogIt
' writes nothing unless an open has succeeded and no close has happened since.
Option Strict On
Option Explicit On

Imports System.IO
Imports System.Windows.Forms
''' <summary>
''' Each instance owns at most one open record file at a time, reached through RecFileStream and the
''' RecFile writer wrapped around it.
''' </summary>
Public Class clsRecord

	''' <summary>
	''' Becomes True only after OpenTheFile has opened the stream and built the writer, and goes
	''' back to False in CloseFile; LogIt uses it to skip writing when no file is open.
	''' </summary>
	Public Valid As Boolean = False

	Private RecFileStream As FileStream
	''' <summary>
	''' Wraps RecFileStream, so closing this writer in CloseFile also closes the stream.
	''' </summary>
	Private RecFile As StreamWriter
	
	''' <summary>
	''' FileIndex and SubIndex are used only to pick the header row. The stream is always opened
	''' with FileMode.Append, so new lines go after any existing content.
	''' </summary>
	Public Sub OpenTheFile(ByVal FileIndex As Integer, ByVal SubIndex As Integer, ByVal FileName As String, ByVal TheFileMode As FileMode)

		Dim ErrCode As Integer

		' Cleared first so that a cancelled open leaves LogIt disabled.
		Valid = False

		' FileStream cannot create missing folders, so the directory part of FileName is created
		' here when absent.
		If Not My.Computer.FileSystem.DirectoryExists(Path.GetDirectoryName(FileName)) Then
			My.Computer.FileSystem.CreateDirectory(Path.GetDirectoryName(FileName))
		End If

		' The user can retry the open as many times as they like; the loop ends only when the open
		' succeeds or Cancel is chosen.
		TryAgain:
		Try
			RecFileStream = New FileStream(FileName, FileMode.Append)
		Catch ex As Exception
			' Cancel leaves Valid False and RecFileStream unchanged, so later LogIt calls do
			' nothing.
			pubDialogRes = MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
			If pubDialogRes = DialogResult.Retry Then
				GoTo TryAgain
			Else
				Exit Sub
			End If
		End Try

		RecFile = New StreamWriter(RecFileStream)

		' Set before the header is written, so a failed header write still leaves the file usable
		' by LogIt.
		Valid = True

		' An append stream starts with Length equal to the existing file size. The header goes
		' only into a new or empty file. Reopening a file that already has rows adds data under
		' the header written the first time.
		If RecFileStream.Length <= 0 Then
			Dim Header As String = GetFileHeading(FileIndex, SubIndex)
			Try
				RecFile.WriteLine(Header)
			Catch ex As Exception
				mainReportError("An error occurred while opening the file:  " & RecFileStream.Name, "Error:  " & ex.Message, REPORT_ERROR)
				Exit Sub
			End Try
			' Flushing now puts the header on disk before any data rows arrive.
			RecFile.Flush()
		End If

	End Sub

	''' <summary>
	''' FileIndex is a RECORD_*INDEX; SubIndex is read only for RECORD_BININDEX and RECORD_BNRINDEX.
	''' Every header ends with a Time Received column, and all columns are joined by pubCSVSeparator.
	''' </summary>
	Public Function GetFileHeading(ByVal FileIndex As Integer, ByVal SubIndex As Integer) As String

		' Stays empty when FileIndex, or SubIndex for the two debug groups, matches no case, so
		' the caller gets "" back. For example, RECORD_HDTINDEX with a comma separator gives
		' "Heading,Time Received".
		Dim sTemp As String = ""

		Select Case FileIndex
			Case RECORD_CCDINDEX	'= Auto Updates / Data logging / Data test
				sTemp = "Tan P" & pubCSVSeparator & "Tan R" & pubCSVSeparator & "Mag X" & _
						pubCSVSeparator & "Mag Y" & pubCSVSeparator & "Mag Z" & pubCSVSeparator & _
						"Mag Total" & pubCSVSeparator & "Heading" & pubCSVSeparator & "Time Received"

			Case RECORD_HDGINDEX	'= Headings
				sTemp = "Heading" & pubCSVSeparator & "Deviation" & pubCSVSeparator & _
						"Dev Direction" & pubCSVSeparator & "Variation" & pubCSVSeparator & _
						"Var Direction" & pubCSVSeparator & "Time Received"

			Case RECORD_HDTINDEX	'= Request Head.
				sTemp = "Heading" & pubCSVSeparator & "Time Received"

			Case RECORD_HTMINDEX	'= Request Status
				sTemp = "Heading" & pubCSVSeparator & "Head. Status" & pubCSVSeparator & _
						"Pitch" & pubCSVSeparator & "Pitch Status" & pubCSVSeparator & "Roll" & _
						pubCSVSeparator & "Roll Status" & pubCSVSeparator & "Dip" & pubCSVSeparator & _
						"Mag H" & pubCSVSeparator & "Time Received"

			Case RECORD_NCDINDEX	'= Report Magnetics
				sTemp = "Tan P" & pubCSVSeparator & "Tan R" & pubCSVSeparator & "Mag N" & _
						pubCSVSeparator & "Mag E" & pubCSVSeparator & "Mag H" & pubCSVSeparator & _
						"Mag V" & pubCSVSeparator & "Heading" & pubCSVSeparator & "Time Received"

			Case RECORD_RCDINDEX	'= Diagnostic / Bug report
				' Diagnostic headers have three layouts, chosen by pubUnits.IsAV and then
				' pubSendTiltRef. Each layout has ten data columns plus Time Received.
				If pubUnits.IsAV Then
					If pubSendTiltRef Then
						sTemp = "Raw Gyro A" & pubCSVSeparator & "Raw Gyro B" & pubCSVSeparator & _
								"Raw Gyro C" & pubCSVSeparator & "Gyro Temp A" & pubCSVSeparator & _
								"Gyro Temp B" & pubCSVSeparator & "Gyro Temp C" & pubCSVSeparator & _
								"Input Volts" & pubCSVSeparator & "Bridge Volts" & pubCSVSeparator & _
								"Mag Temp Gain" & pubCSVSeparator & "Accel Temp" & pubCSVSeparator & _
								"Time Received"
					Else
						sTemp = "Raw Accel A" & pubCSVSeparator & "Raw Accel B" & pubCSVSeparator & _
								"Raw Accel C" & pubCSVSeparator & "Raw Mag A" & pubCSVSeparator & _
								"Raw Mag B" & pubCSVSeparator & "Raw Mag C" & pubCSVSeparator & _
								"Sum Mag A" & pubCSVSeparator & "Sum Mag B" & pubCSVSeparator & _
								"Sum Mag C" & pubCSVSeparator & "Accel Temp" & pubCSVSeparator & _
								"Time Received"
					End If
				Else
					sTemp = "Tilt Ap" & pubCSVSeparator & "Tilt Am" & pubCSVSeparator & _
							"Tilt Bp" & pubCSVSeparator & "Tilt Bm" & pubCSVSeparator & _
							"Mag A" & pubCSVSeparator & "Mag B" & pubCSVSeparator & _
							"Mag C" & pubCSVSeparator & "Mag Asr" & pubCSVSeparator & _
							"Mag Bsr" & pubCSVSeparator & "Mag Csr" & pubCSVSeparator & _
							"Time Received"
				End If

			Case RECORD_XDRINDEX	'= Transducer orientation test
				sTemp = "Pitch" & pubCSVSeparator & "Roll" & pubCSVSeparator & "Mag X" & pubCSVSeparator & _
						"Mag Y" & pubCSVSeparator & "Mag Z" & pubCSVSeparator & "Time Received"

			Case RECORD_BININDEX	'= Debug
				' SubIndex picks the debug layout. A SubIndex that no case matches leaves sTemp
				' empty.
				Select Case SubIndex
					Case BININDEX_RAWTILT	'= Tilts
						sTemp = "Tilt Ap" & pubCSVSeparator & "Tilt Am" & pubCSVSeparator & _
								"Tilt Bp" & pubCSVSeparator & "Tilt Bm" & pubCSVSeparator & _
								"Ref Ap" & pubCSVSeparator & "Ref Am" & pubCSVSeparator & _
								"Ref Bp" & pubCSVSeparator & "Ref Bm" & pubCSVSeparator & _
								"Time Received"

					Case BININDEX_RAWMAG	'= Magnetics
						sTemp = "Mag A" & pubCSVSeparator & "Mag B" & pubCSVSeparator & _
								"Mag C" & pubCSVSeparator & "Mag Sum A" & pubCSVSeparator & _
								"Mag Sum B" & pubCSVSeparator & "Mag Sum C" & pubCSVSeparator & _
								"Bridge" & pubCSVSeparator & "Time Received"

					Case BININDEX_RAWACCEL	'= Accelerometers
						sTemp = "Accel Ax" & pubCSVSeparator & "Accel Ay" & pubCSVSeparator & _
								"Accel Bx" & pubCSVSeparator & "Accel By" & pubCSVSeparator & _
								"Accel Avref" & pubCSVSeparator & "Accel Bvref" & pubCSVSeparator & _
								"Accel A Temp" & pubCSVSeparator & "Accel B Temp" & pubCSVSeparator & _
								"Time Received"

					Case BININDEX_RAWGYRO	'= Gyros
						sTemp = "Gyro A" & pubCSVSeparator & "Gyro B" & pubCSVSeparator & _
								"A VRef" & pubCSVSeparator & "B VRef" & pubCSVSeparator & _
								"A Temp" & pubCSVSeparator & "B Temp" & pubCSVSeparator & _
								"Time Received"

					Case BININDEX_NORMTILT	'= Tan + Gyro
						sTemp = "Tan X" & pubCSVSeparator & "TanY" & pubCSVSeparator & _
								"Gyro A" & pubCSVSeparator & "Gyro B" & pubCSVSeparator & _
								"Bridge Meas" & pubCSVSeparator & "Time Received"

					Case BININDEX_NORMMAG	'= Accel + Mag orientation test
						sTemp = "Tan X" & pubCSVSeparator & "Tan Y" & pubCSVSeparator & _
								"Mag X" & pubCSVSeparator & "Mag Y" & pubCSVSeparator & _
								"Mag Z" & pubCSVSeparator & "Mag N" & pubCSVSeparator & _
								"Mag E" & pubCSVSeparator & "Mag V" & pubCSVSeparator & _
								"Time Received"

					Case BININDEX_ANGLE	'AV orientation test
						sTemp = "Heading" & pubCSVSeparator & "Pitch" & pubCSVSeparator & _
								"Roll" & pubCSVSeparator & "Dip" & pubCSVSeparator & _
								"Mag H" & pubCSVSeparator & "Inpub mV" & pubCSVSeparator & _
								"Temp (C)" & pubCSVSeparator & "Time Received"
				End Select
			Case RECORD_BNRINDEX	'= IS Debug
				Select Case SubIndex
					' Each piece ends with a separator, so the columns that depend on the unit
					' revision can be joined on one at a time.
					Case BNRINDEX_MIXDATA	'= Mixed tilt, accel, gyro and angle
						sTemp = "eTilt X Now" & pubCSVSeparator & "Accel X" & _
								pubCSVSeparator & "Gyro X Now" & pubCSVSeparator & "Gyro P" & _
								pubCSVSeparator & "Angle P Now" & pubCSVSeparator & "eTilt Y Now" & _
								pubCSVSeparator & "Accel Y" & pubCSVSeparator & "Gyro Y Now" & _
								pubCSVSeparator & "Gyro R" & pubCSVSeparator & "Angle R Now" & _
								pubCSVSeparator		'iSVS1 v 1.02 (Build 723) GS instead of AngleR pres
						' With pubUnits.Rev at 723 or higher, the twelfth column is "Ground Speed"
						' instead of "Angle R". The header has 17 columns either way.
						If pubUnits.Rev >= 723 Then
							sTemp = sTemp & "Ground Speed" & pubCSVSeparator 'iSVS1 v 1.02 (Build 723) GS instead of AngleR pres
						Else
							sTemp = sTemp & "Angle R" & pubCSVSeparator 'iSVS1 v 1.02 (Build 723) GS instead of AngleR pres
						End If
						sTemp = sTemp & "Accel T" & pubCSVSeparator		'iSVS1 v 1.02 (Build 723) circling corrn replaces Gyro TZ
						' The same revision test swaps the fourteenth column. Rev 723 gives
						' "Circling Corr" and Rev 722 gives "Gyro Z Now".
						If pubUnits.Rev >= 723 Then
							sTemp = sTemp & "Circling Corr" & pubCSVSeparator
						Else
							sTemp = sTemp & "Gyro Z Now" & pubCSVSeparator
						End If
						sTemp = sTemp & "Gyro Z" & pubCSVSeparator & "Heading" & pubCSVSeparator & "Status Flags" & pubCSVSeparator & "Time Received"

					Case BNRINDEX_COMPASS	'= Angles
						sTemp = "Heading" & pubCSVSeparator & "Pitch" & pubCSVSeparator & _
								"Roll" & pubCSVSeparator & "Incline" & pubCSVSeparator & _
								"Dip" & pubCSVSeparator & "MagH" & pubCSVSeparator & _
								"Mag Total" & pubCSVSeparator & "Accel Total" & _
								pubCSVSeparator & "Input_mV" & pubCSVSeparator & "Ambient Temp" & _
								pubCSVSeparator & "Gyro P" & pubCSVSeparator & "Gyro R" & _
								pubCSVSeparator & "Gyro H" & pubCSVSeparator & "Time Received"
					Case BNRINDEX_IMU	'= Present accel, mag and gyro
						sTemp = "Accel X Now" & pubCSVSeparator & _
								"Accel Y Now" & pubCSVSeparator & "Accel Z Now" & _
								pubCSVSeparator & "Mag X Now" & pubCSVSeparator & _
								"Mag Y Now" & pubCSVSeparator & "Mag Z Now" & _
								pubCSVSeparator & "Gyro X Now" & pubCSVSeparator & _
								"Gyro Y Now" & pubCSVSeparator & "Gyro Z Now" & _
								pubCSVSeparator & "eTilt X Now" & pubCSVSeparator & _
								"eTilt Y Now" & pubCSVSeparator & "Time Received"
					Case BNRINDEX_NORMMAG	'= Tans & Mags
						sTemp = "Mag X" & pubCSVSeparator & "Mag Y" & pubCSVSeparator & _
								"Mag Z" & pubCSVSeparator & "Mag N" & pubCSVSeparator & _
								"Mag E" & pubCSVSeparator & "Mag V" & pubCSVSeparator & _
								"Angle P" & pubCSVSeparator & "Angle R" & pubCSVSeparator & _
								"Angle H" & pubCSVSeparator & "Time Received"
					Case BNRINDEX_NORMTILT	'= Accel & Gyro
						sTemp = "Accel X Now" & pubCSVSeparator & _
								"Accel Y Now" & pubCSVSeparator & "Accel Z Now" & _
								pubCSVSeparator & "Gyro X Now" & pubCSVSeparator & _
								"Gyro Y Now" & pubCSVSeparator & "Gyro Z Now" & _
								pubCSVSeparator & "Angle P Now" & pubCSVSeparator & _
								"Angle R Now" & pubCSVSeparator & "Angle H Now" & _
								pubCSVSeparator & "eTilt X Now" & pubCSVSeparator & _
								"eTilt Y Now" & pubCSVSeparator & "Time Received"
					Case BNRINDEX_RAWMAG	'= Magentc
						sTemp = "Mag A" & pubCSVSeparator & "Mag B" & pubCSVSeparator & _
								"Mag C" & pubCSVSeparator & "Mag Sum A" & pubCSVSeparator & _
								"Mag Sum B" & pubCSVSeparator & "Mag Sum C" & pubCSVSeparator & _
								"Bridge Meas" & pubCSVSeparator & "Time Received"
					Case BNRINDEX_RAWTILT	'= Accel orientation test
						sTemp = "Raw Accel A" & pubCSVSeparator & "Raw Accel B" & pubCSVSeparator & _
								"Raw Accel C" & pubCSVSeparator & "Accel Temp" & pubCSVSeparator & _
								"Tilt Ap" & pubCSVSeparator & "Tilt Am" & pubCSVSeparator & _
								"Tilt Bp" & pubCSVSeparator & "Tilt Bm" & pubCSVSeparator & _
								"Ref Ap" & pubCSVSeparator & "Ref Am" & pubCSVSeparator & _
								"Ref Bp" & pubCSVSeparator & "Ref Bm" & pubCSVSeparator & _
								"Bridge Meas" & pubCSVSeparator & "Temp Gain" & pubCSVSeparator & _
								"Time Received"
					Case BNRINDEX_RAWGYRO	'= Gyro orientation test
						sTemp = "Gyro A" & pubCSVSeparator & "Gyro B" & pubCSVSeparator & _
								"Gyro C" & pubCSVSeparator & "Gyro A Temp" & pubCSVSeparator & _
								"Gyro B Temp" & pubCSVSeparator & "Gyro C Temp" & pubCSVSeparator & _
								"Gyro A Now" & pubCSVSeparator & "Gyro B Now" & pubCSVSeparator & _
								"Gyro C Now" & pubCSVSeparator & "Bridge Meas" & pubCSVSeparator & _
								"Time Received"
				End Select

		End Select

		GetFileHeading = sTemp
	End Function

	''' <summary>
	''' Writes one record as one line, using the writer created by OpenTheFile.
	''' </summary>
	Public Sub LogIt(ByVal Message As String)

		Dim sMessage As String

		' Skips the write when no file is open, or when Message is empty or all spaces, so blank
		' rows are never logged.
		If Not Valid Or Trim(Message) = "" Then Exit Sub

		' Exactly one trailing line ending is removed, whether CRLF, LF or CR, because WriteLine
		' adds its own. For example, "a,b" & vbCrLf becomes "a,b". "a,b" & vbLf & vbLf keeps one
		' vbLf, which leaves a blank line in the file.
		If Right(Message, 1) = vbLf Then
			If Right(Message, 2) = vbCrLf Then
				sMessage = Left$(Message, Len(Message) - 2)
			Else
				sMessage = Left$(Message, Len(Message) - 1)
			End If
		ElseIf Right(Message, 1) = vbCr Then
			sMessage = Left$(Message, Len(Message) - 1)
		Else
			sMessage = Message
		End If

		' A write failure is reported but does not clear Valid, so the next LogIt call tries
		' again.
		Try
			RecFile.WriteLine(sMessage)
		Catch ex As Exception
			mainReportError("Error recording sentences to file:  " & RecFileStream.Name, "Error:  " & ex.Message, REPORT_ERRORNOLOG)
			Exit Sub
		End Try
		' Flushing after every line puts each record on disk at once, at the cost of one flush per
		' call.
		RecFile.Flush()

	End Sub

	''' <summary>
	''' Ends logging for this instance; OpenTheFile must be called again before LogIt will write.
	''' </summary>
	Public Sub CloseFile()
		' Makes the close quiet when RecFile is Nothing because no open ever succeeded, or when
		' closing the writer raises an error.
		On Error Resume Next
		' Cleared before the close so that LogIt stops writing even if closing the writer fails.
		Valid = False
		RecFile.Close()
	End Sub

End Class
