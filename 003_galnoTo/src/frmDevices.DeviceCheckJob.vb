Partial Public Class frmDevices

    ''' <summary>
    ''' Job of the device pool: whether the terminal answers on its port, shown as the icon of its
    ''' node (green when it answers, orange when not, grey when disabled).
    ''' </summary>
    Private Sub CheckDevice(device As CModule.Devices.IA_Device, TN As TreeNode)
        If device Is Nothing OrElse TN Is Nothing Then Return
        Dim icon As Integer = If(device.Enabled, DevicePingResult(device), CInt(term_icons.dev_inattivo))
        If tv_aree.IsDisposed Then Return
        tv_aree.BeginInvoke(Sub()
                                If TN.ImageIndex <> icon Then
                                    TN.ImageIndex = icon
                                    TN.SelectedImageIndex = icon
                                End If
                            End Sub)
    End Sub

End Class
