Option Strict Off
Option Explicit On

Imports System.IO
Imports Compass

' modUtil: general helpers (ports, numbers, pauses, file names, clipboard) shared by the forms.
Module modUtil

    ' Fills pubPorts from the serial ports the system reports and returns how many there are.
    ' A port is known by the trailing digits of its name (COM9, /dev/ttyS9 -> 9). Number 0 means
    ' "no port" to CompassCom, so /dev/ttyS0 is left out.
    Public Function utilGetPortList() As Integer
        Dim count As Integer = 0
        Dim portName As String
        Dim pos As Integer

        pubCompass.GetPortList()
        ReDim pubPorts(Math.Max(pubCompass.NumPorts - 1, 0))
        For i As Integer = 0 To pubCompass.NumPorts - 1
            portName = pubCompass.PortNameList(i)
            pos = Len(portName)
            Do While pos > 0 AndAlso Char.IsDigit(portName(pos - 1))
                pos = pos - 1
            Loop
            If pos < Len(portName) AndAlso Val(portName.Substring(pos)) > 0 Then
                pubPorts(count).PortNumber = CInt(portName.Substring(pos))
                pubPorts(count).DisplayName = portName
                pubPorts(count).PortName = pubCompass.FTDINameList(i)
                count = count + 1
            End If
        Next
        If count > 0 Then
            ReDim Preserve pubPorts(count - 1)
            Array.Sort(pubPorts, New PortCompare)
        End If
        Return count
    End Function

    ' CSng that takes either "." or "," as the decimal mark; blank text gives 0.
    Public Function utilCSng(ByVal Value As Object) As Single
        Return CSng(Val(CStr(Value).Replace(",", ".")))
    End Function

    ' Waits the given time while the application keeps handling its messages.
    Public Sub utilPause(ByVal Amount As Integer, ByVal Unit As SPANTYPE)
        Dim endTime As DateTime

        If Unit = SPANTYPE.Seconds Then
            endTime = Now.AddSeconds(Amount)
        Else
            endTime = Now.AddMilliseconds(Amount)
        End If
        Do While Now < endTime
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ' Adds the series number before the extension: "C:\Data\CCD.csv", 3 -> "C:\Data\CCD-3.csv".
    Public Function utilAppendSeries(ByVal BaseName As String, ByVal Series As Integer) As String
        Dim ext As String = Path.GetExtension(BaseName)

        Return BaseName.Substring(0, BaseName.Length - ext.Length) & "-" & CStr(Series) & ext
    End Function

    ' Name part of the file for one BIN (RECORD_BININDEX, BININDEX_*) or BNR (RECORD_BNRINDEX,
    ' BNRINDEX_*) group, placed between the base name and its extension.
    Public Function utilGetFileName(ByVal Index As Integer, ByVal SubIndex As Integer) As String
        If Index = RECORD_BININDEX Then
            Select Case SubIndex
                Case BININDEX_RAWTILT : Return "_RawTilt"
                Case BININDEX_RAWMAG : Return "_RawMag"
                Case BININDEX_RAWACCEL : Return "_RawAccel"
                Case BININDEX_RAWGYRO : Return "_RawGyro"
                Case BININDEX_NORMTILT : Return "_NormTilt"
                Case BININDEX_NORMMAG : Return "_NormMag"
                Case BININDEX_ANGLE : Return "_Angle"
            End Select
        ElseIf Index = RECORD_BNRINDEX Then
            Select Case SubIndex
                Case BNRINDEX_MIXDATA : Return "_MixData"
                Case BNRINDEX_COMPASS : Return "_Compass"
                Case BNRINDEX_IMU : Return "_IMU"
                Case BNRINDEX_NORMMAG : Return "_NormMag"
                Case BNRINDEX_NORMTILT : Return "_NormTilt"
                Case BNRINDEX_RAWMAG : Return "_RawMag"
                Case BNRINDEX_RAWTILT : Return "_RawTilt"
                Case BNRINDEX_RAWGYRO : Return "_RawGyro"
            End Select
        End If
        Return ""
    End Function

    ' Root plus first folder of a path: "C:\Program Files\App\x.ini" -> "C:\Program Files".
    Public Function utilGetTopLevelDirectory(ByVal ThePath As String) As String
        Dim root As String = Path.GetPathRoot(ThePath)
        Dim parts() As String = ThePath.Substring(root.Length).Split(New Char() {"\"c, "/"c}, StringSplitOptions.RemoveEmptyEntries)

        If parts.Length = 0 Then Return root
        Return Path.Combine(root, parts(0))
    End Function

    ' Asks the user to retry the lost connection or exit. True means the port was reopened.
    Public Function utilRetryAfterDisconnect() As Boolean
        Dim dialog As New frmRetryOrExit

        pubRes = 0
        dialog.ShowDialog()
        dialog.Dispose()
        Return pubRes <> 0
    End Function

    ' Copies the selected lines of the list, or all of them when none is selected.
    Public Sub utilCopyListBoxToClipboard(ByVal TheList As ListBox)
        Dim text As New System.Text.StringBuilder
        Dim items As IEnumerable = TheList.SelectedItems

        If TheList.SelectedItems.Count = 0 Then items = TheList.Items
        For Each item As Object In items
            text.AppendLine(CStr(item))
        Next
        If text.Length > 0 Then Clipboard.SetText(text.ToString)
    End Sub

    ' Degrees to the raw tilt counts of CCD tanP/tanR (count of tan 45 deg = 8192 on extended tilt
    ' and AV units, 32768 on the others).
    Public Function utilAngle2CCD(ByVal Angle As Single) As Long
        Dim tan45 As Double = 32768

        If pubCompass.IsExtendedTilt Or pubCompass.IsAVtype Then tan45 = 8192
        Return CLng(tan45 * Math.Tan(Angle * Math.PI / 180))
    End Function

    ' Counts the occurrences of Find in Text from offset Start (0 = first character) with the given
    ' CompareMethod.
    Public Function utilInStrCount(ByVal Text As String, ByVal Find As String, ByVal Start As Integer, ByVal Compare As Integer) As Integer
        Dim count As Integer = 0
        Dim pos As Integer = InStr(Start + 1, Text, Find, CType(Compare, CompareMethod))

        Do While pos > 0
            count = count + 1
            pos = InStr(pos + Len(Find), Text, Find, CType(Compare, CompareMethod))
        Loop
        Return count
    End Function

    ' Lists the parameter numbers (eTNT_ID values) that a custom settings file may write.
    Public Sub utilSetupListOfCustomSettings()
        pubCustomIndexList.Clear()
        For i As Integer = 0 To eTNT_ID.NUM_COMPASS_DATA_ID - 1
            pubCustomIndexList.Add(i)
        Next
    End Sub

End Module
