' Moves the whole time-zone table between the Tz_Memory in Data and a device through the
' UMXClient. Uploading serialises Data to its 3630-character string and saves it as the TimeZone
' file. Downloading loads that file and parses it back into Data, and resetting writes 3630 zeros.
' Day and schedule navigation calls are passed straight to Data.
Imports CModule.Devices
Imports AlraTo.Client
Imports tscore

Public Class TimeZoneManager
    Inherits CMIBase

    Public Data As New Tz_Memory
    Private Client As AlraTo.Client.UMXClient

    Public Sub New(ByRef _Client As UMXClient)
        ' When _Client is Nothing, Client stays Nothing.
        If Not IsNothing(_Client) Then
            Client = _Client
        End If
    End Sub

    Public Function UploadTimeZone(Device As TS_Device) As Boolean
        ' The Boolean comes from HandleCMIConnectionStatus, which receives SetTimeZoneOnDevice as
        ' the work to run.
        Return HandleCMIConnectionStatus(AddressOf SetTimeZoneOnDevice, Device)
    End Function

    Private Sub SetTimeZoneOnDevice()
        Dim _Buffer As Byte() = System.Text.Encoding.Default.GetBytes(Data.GetCMITimeScheduleString)
        Client.SaveFileToDevice(AlraTo.Client.Enums.UploadFile.TimeZone, _Buffer, "")
    End Sub

    Public Sub GetTimeZoneFromDevice()
        Dim _Buffer As Byte() = Client.LoadFileFromDevice(AlraTo.Client.Enums.UploadFile.TimeZone, "")
        ' A missing buffer becomes an empty string, which SetCMITimeSchedule ignores, so Data
        ' keeps its current values.
        Dim TzString As String = If(IsNothing(_Buffer), "", System.Text.Encoding.Default.GetString(_Buffer))
        Data.SetCMITimeSchedule(TzString)
    End Sub

    Public Sub ResetTimeZoneOnDevice()
        ' 3630 is ten schedules of 363 characters, so every schedule number and every time becomes
        ' zero.
        Dim TzString As String = "".PadLeft(3630, "0")
        Dim _Buffer As Byte() = System.Text.Encoding.Default.GetBytes(TzString)
        Client.SaveFileToDevice(AlraTo.Client.Enums.UploadFile.TimeZone, _Buffer, "")
    End Sub

    ''' <summary>
    ''' Loops because Read may return fewer bytes than requested, and stops once the running total
    ''' reaches the file length. An empty file gives length 0 and returns an empty array.
    ''' </summary>
    Private Function ReadFile(ByVal filePath As String) As Byte()
        Dim buffer As Byte()
        Dim stream As New System.IO.FileStream(filePath, IO.FileMode.Open, IO.FileAccess.Read)
        Try
            Dim length As Integer = stream.Length

            ReDim Preserve buffer(length - 1)

            Dim totalBytesRead As Integer = 0
            Dim bytesReadCurrentIteration As Integer

            While True
                ' Read the file as one contiguous block of bytes
                bytesReadCurrentIteration = stream.Read(buffer, totalBytesRead, length - totalBytesRead)

                Dim bytesReadSuccessfully As Boolean = ((bytesReadCurrentIteration + totalBytesRead) = length)

                If (bytesReadSuccessfully) Then
                    ' The file was read successfully
                    Exit While
                Else
                    ' Keep track of the total number of bytes read so far
                    totalBytesRead += bytesReadCurrentIteration
                End If
            End While
        Finally
            stream.Close()
        End Try
        Return buffer
    End Function

    Public Sub NextDay()
        Data.SelectedSched.NextDay()
    End Sub


    Public Sub PreviousDay()
        Data.SelectedSched.PreviousDay()
    End Sub

    Public Sub SetSchedule(ByVal Number As Integer)
        Data.SetSched(Number)
    End Sub

End Class
