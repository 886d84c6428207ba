''' <summary>
''' Writes text lines to a file that is created anew on each open, making its folder first if it is
''' missing. OpenFile must run before WriteIt. It sets the public Valid flag, which WriteIt checks,
''' so writes before a successful open or after CloseFile are skipped. Each line is flushed to disk
''' as soon as it is written.
''' </summary>
Public Class clsDataFile

#Region " Class variables "

    Private Const FileDoesntExist As Integer = 53

    Public Valid As Boolean
    Private TheFileStream As System.IO.FileStream
    Private TheFile As System.IO.StreamWriter

#End Region

#Region " Class creation / destruction routines "

    ' Purpose  :    Creates a new instance of the class.
    Public Sub New()

        Valid = False

    End Sub
#End Region

#Region " Class routines "

    Public Sub OpenFile(ByVal TheFileName As String)

        Valid = False

        If Not My.Computer.FileSystem.DirectoryExists(System.IO.Path.GetDirectoryName(TheFileName)) Then
            My.Computer.FileSystem.CreateDirectory(System.IO.Path.GetDirectoryName(TheFileName))
        End If

        ' From here on, errors are recorded in Err instead of thrown, so the check below decides
        ' whether the open succeeded.
        On Error Resume Next

        TheFileStream = New System.IO.FileStream(TheFileName, IO.FileMode.Create)

        If Err.Number <> 0 And Err.Number <> FileDoesntExist Then
            Windows.Forms.MessageBox.Show("Unable to create file" & vbCrLf & "Error:  " & Err.Number & ", " & Err.Description, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Call CloseFile()     ' Deconstruct
            Exit Sub
        Else
            Valid = True
            TheFile = New IO.StreamWriter(TheFileStream)
        End If

    End Sub

    Public Sub WriteIt(ByVal Message As String)
        Dim ShortMessage As String

        If Not Valid Or Trim(Message) = "" Then Exit Sub

        ' WriteLine adds its own line end, so one trailing CRLF, LF or CR is removed; for example
        ' "abc" & vbCrLf becomes "abc", while "abc" & vbLf & vbLf keeps one vbLf.
        If Right(Message, 1) = vbLf Then
            If Right(Message, 2) = vbCrLf Then ' Line feed pairs with a carriage return.
                ShortMessage = Left(Message, Len(Message) - 2)
            Else
                ShortMessage = Left(Message, Len(Message) - 1)
            End If
        Else
            If Right(Message, 1) = vbCr Then
                ShortMessage = Left(Message, Len(Message) - 1)
            Else
                ShortMessage = Message
            End If
        End If


        Try
            TheFile.WriteLine(ShortMessage)
        Catch ex As Exception
            Call mainReportError("An error occurred while writing to the  file:  " & TheFileStream.Name, "Error:  " & ex.Message, REPORT_ERRORNOLOG)
            Exit Sub
        End Try

        TheFile.Flush()

    End Sub

    Public Sub CloseFile()
        ' Errors are ignored because OpenFile also calls this after a failed open, when no writer
        ' has been created yet.
        On Error Resume Next
        Valid = False
        TheFile.Close()
    End Sub

#End Region

End Class
