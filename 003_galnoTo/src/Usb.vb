' Lists the USB devices that WMI reports as Win32_USBHub instances. For each one whose device ID
' contains both VID_ and PID_, it keeps the four characters after each marker and the device
' description. Each read of UsbDevices reruns the query while holding USBMutex, so two threads
' never rebuild the list at the same time. GetUSBDevices fills a new list and replaces _UsbDevices
' only after the whole query succeeds.
Imports System.Management
Imports System.Threading

Friend Module USB
    Friend USBMutex As New Mutex()
    Friend ReadOnly Property UsbDevices As List(Of USBDeviceInfo)
        Get
            ' Waits at most 1000 ms; on timeout the refresh is skipped and the last stored list,
            ' possibly still empty, is returned.
            If USBMutex.WaitOne(1000) Then
                GetUSBDevices()
                USBMutex.ReleaseMutex()
            End If
            Return _UsbDevices
        End Get
    End Property

    Private _UsbDevices As New List(Of USBDeviceInfo)

    Friend Sub GetUSBDevices()
        Try
            'creating searcher which searches along the 'win32_usbhub' -> description is HID-compliant device
            Dim _usbDevicesTmp As New List(Of USBDeviceInfo)
            Using searcher As ManagementClass = New ManagementClass("Win32_USBHub"), collection As ManagementObjectCollection = searcher.GetInstances

            For Each device As ManagementObject In collection
                Dim pnpDeviceId As String = device("deviceid").ToString 'eg.: USB\VID_1234&PID_
                Dim vidIndex As Integer = pnpDeviceId.IndexOf("VID_")
                If vidIndex < 0 OrElse pnpDeviceId.IndexOf("PID_") < 0 Then Continue For

                ' For an ID such as USB\VID_0ABC&PID_0DEF\X, vidIndex is 4 and the text from index
                ' 8 starts with 0ABC, so vid is 0ABC; pid comes out as 0DEF the same way.
                Dim startingAtVid As String = pnpDeviceId.Substring(vidIndex + 4)
                Dim vid As String = startingAtVid.Substring(0, 4)

                Dim pidIndex As Integer = pnpDeviceId.IndexOf("PID_")
                Dim startingAtPid As String = pnpDeviceId.Substring(pidIndex + 4)
                Dim pid As String = startingAtPid.Substring(0, 4)
                Dim d As String = device.GetPropertyValue("Description").ToString

                ' The PID is passed in the PnpDeviceID position, so that property holds the
                ' product ID.
                _usbDevicesTmp.Add(New USBDeviceInfo(vid, pid, d))
            Next
            End Using

            _UsbDevices = _usbDevicesTmp
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub

    Public Class USBDeviceInfo

        Public Sub New(VID As String, pnpDeviceID As String, _Description As String)
            VID_ = VID
            PnpDeviceID_ = pnpDeviceID
            Description_ = _Description
        End Sub

        Private VID_ As String
        Public ReadOnly Property VID As String
            Get
                Return VID_
            End Get
        End Property

        Private PnpDeviceID_ As String
        Public ReadOnly Property PnpDeviceID As String
            Get
                Return PnpDeviceID_
            End Get
        End Property

        Private Description_ As String
        Public ReadOnly Property DeviceDescription As String
            Get
                Return Description_
            End Get
        End Property
    End Class
End Module
