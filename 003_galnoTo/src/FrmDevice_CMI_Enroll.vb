Imports CModule
Imports AlraTo.Client
Imports AlraTo.Client.Events

Public Class FrmDevice_CMI_Enroll


    Private LastDate As DateTime
    Private ImagesPerSecond As Integer = 0
    ''<summary> load event of the form</summary>
    Private Sub FrmDevice_cmi_enroll_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'check the state of the connection to the device  
        If Devices.devices_shared.CMI_Client Is Nothing OrElse Not Devices.devices_shared.CMI_Client.IsConnected Then
            MessageBox.Show("Device is not connected!")
            ' Exit Sub stops the rest of Load once the close is requested. FormClosing then exits
            ' early when there is no client.
            Me.Close()
            Exit Sub
        End If
        'get current camera mode  
        Select Case Devices.devices_shared.CMI_Client.GetCameraMode()

            Case AlraTo.Client.Enums.CameraMode.Disabled
                ' If switching to preview fails, the message is shown but the handler is still
                ' attached below.
                Try
                    'set camera mode to Preview   
                    Devices.devices_shared.CMI_Client.SetCameraMode(AlraTo.Client.Enums.CameraMode.Preview)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try

            Case AlraTo.Client.Enums.CameraMode.Capture
                'couldn't register in MA mode 
                MessageBox.Show("Device in use!")

                Me.Close()
                Exit Sub
            ' Already in preview: attaches the preview handler and returns without drawing a first
            ' frame.
            Case AlraTo.Client.Enums.CameraMode.Preview
                AddHandler Devices.devices_shared.CMI_Client.onPreviewImage, AddressOf Me.PreviewImage
                Exit Sub
        End Select
        'add handler for preview event  
        AddHandler Devices.devices_shared.CMI_Client.onPreviewImage, AddressOf Me.PreviewImage
        'Execute the preview event handler (no frame yet: an empty picture)
        PreviewImage(New PreviewImageEventArgs With {.FaceIrisCapture = New Entities.Preview})

    End Sub
    ' stop the device
    Private Sub Bu_Stop_Click(sender As Object, e As EventArgs) Handles Bu_Stop.Click
        'terminate the current operation    
        If Not Devices.devices_shared.CMI_Client Is Nothing AndAlso Devices.devices_shared.CMI_Client.IsConnected Then
            Try
                Devices.devices_shared.CMI_Client.StopCapture()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        Else
            MessageBox.Show("Not connected to a device.")
        End If

    End Sub
    ''<summary> Switch camera mode to Disabled on closing </summary>
    Private Sub FrmDevice_cmi_enroll_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Devices.devices_shared.CMI_Client Is Nothing Then Exit Sub
        RemoveHandler Devices.devices_shared.CMI_Client.onPreviewImage, AddressOf Me.PreviewImage
        ' Only Preview is switched off. A running capture is left untouched by closing the form.
        Select Case Devices.devices_shared.CMI_Client.GetCameraMode()

            Case AlraTo.Client.Enums.CameraMode.Preview
                Try
                    'set back to CAM_DISABLED mode 
                    Devices.devices_shared.CMI_Client.SetCameraMode(AlraTo.Client.Enums.CameraMode.Disabled)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Case AlraTo.Client.Enums.CameraMode.Disabled
            Case AlraTo.Client.Enums.CameraMode.Capture
        End Select

    End Sub

    Private Sub Bu_Enroll_Click(sender As Object, e As EventArgs) Handles Bu_Enroll.Click
        'start a new operation 
        Try
            Devices.devices_shared.CMI_Client.StartCapture(True, True, False, False, True, True, 0)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub PreviewImage(ByVal e As PreviewImageEventArgs)
        ' Frames come from the capture worker. The picture is swapped on the UI thread, so the old
        ' one is never disposed while it is being painted.
        If Me.InvokeRequired Then
            Me.BeginInvoke(Sub() PreviewImage(e))
            Exit Sub
        End If
        Dim oldImage As Image = Pb_FaceDisplay.Image
        Pb_FaceDisplay.Image = scaleDown(e.FaceIrisCapture.FaceImage, Pb_FaceDisplay.Width, Pb_FaceDisplay.Height)
        If oldImage IsNot Nothing Then oldImage.Dispose()
    End Sub

    ''' <summary>
    ''' Fits the image inside the box keeping its aspect ratio and centres it on the free axis. A
    ''' 640x480 image in the 283x294 box scales by 283/640 = 0.442, giving 283x212 drawn at y = 41.
    ''' </summary>
    Private Function scaleDown(ByVal imgPhoto As Image, Width As Integer, Height As Integer) As Image
        If imgPhoto Is Nothing Then Return Nothing

        Dim originalWidth As Integer = imgPhoto.Width
        Dim originalHeight As Integer = imgPhoto.Height

        Dim sourceX As Integer = 0
        Dim sourceY As Integer = 0
        Dim destX As Integer = 0
        Dim destY As Integer = 0
        Dim destWidth As Integer = 0
        Dim destHeight As Integer = 0

        Dim nPercent As Double = 0
        Dim nPercentW As Double = 0
        Dim nPercentH As Double = 0

        nPercentW = (CDbl(Width) / CDbl(originalWidth))
        nPercentH = (CDbl(Height) / CDbl(originalHeight))

        ' The smaller ratio wins so both sides fit. Only the axis with spare room gets an offset.
        If nPercentH < nPercentW Then
            nPercent = nPercentH
            destX = Convert.ToInt16((Width - (originalWidth * nPercent)) / 2)
        Else
            nPercent = nPercentW
            destY = Convert.ToInt16((Height - (originalHeight * nPercent)) / 2)
        End If

        destWidth = CInt(originalWidth * nPercent)
        destHeight = CInt(originalHeight * nPercent)

        ' The bitmap is always the full box size, so the area outside the scaled image stays as
        ' the cleared background.
        Dim bmPhoto = New Bitmap(Width, Height, Imaging.PixelFormat.Format24bppRgb)
        bmPhoto.SetResolution(imgPhoto.HorizontalResolution, imgPhoto.VerticalResolution)

        Dim grPhoto = Graphics.FromImage(bmPhoto)
        grPhoto.Clear(Color.Transparent)
        grPhoto.DrawImage(imgPhoto, New Rectangle(destX, destY, destWidth, destHeight), New Rectangle(sourceX, sourceY, originalWidth, originalHeight), GraphicsUnit.Pixel)
        grPhoto.Dispose()
        Return bmPhoto
    End Function
End Class
