' Runs a small debug console: typing a command word in Tb_Debug and pressing Enter runs the
' matching action. Load fills a dictionary that maps lowercase command names to lambdas. KeyDown
' lowercases and trims the typed text before looking it up, so matching ignores case and
' surrounding spaces. Text that matches no command is cleared.
Imports ToolKit

Public Class FrmDebug
    ''' <summary>
    ''' Keys are stored lowercased so they match the lowered input in Tb_Debug_KeyDown.
    ''' </summary>
    Private Commands As New Dictionary(Of String, Action)
    Private Sub FrmDebug_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Dictionary.Add throws on a duplicate key, so each command name must be unique.
        Commands.Add("SmartExport".ToLower, Sub()
                                                MessageBox.Show("Stop trying too go into SmartExport")
                                                Me.Close()
                                                Tb_Debug.Text = ""
                                            End Sub)
        Commands.Add("GetUSB".ToLower, Sub()
                                           ' Only the number of devices returned is shown.
                                           Dim res = USB.UsbDevices
                                           Me.Tb_Debug.Text = $"USB Count:{res.Count}"
                                       End Sub)
        Commands.Add("RegisterUSB".ToLower, Sub()
                                                ' Passes this form's window handle.
                                                CModule.UsbNotification.RegisterUsbDeviceNotification(Me.Handle)
                                                Tb_Debug.Text = ""
                                            End Sub)
        Commands.Add("What".ToLower, Sub()
                                         Tb_Debug.Text = "()=======>"
                                     End Sub)
        Commands.Add("ZipSql".ToLower, Sub()
                                           Tb_Debug.Text = "Starting CompressMySql() procedure..."
                                           tscore.mdlComune.CompressMySql()
                                           ' "OK" is appended only if CompressMySql returns
                                           ' without throwing.
                                           Tb_Debug.Text &= "OK"
                                       End Sub)
        Commands.Add("QR".ToLower, Sub()
                                       Dim n = New frmDevice_QVisio_QR
                                       n.ShowDialog()
                                   End Sub)
    End Sub

    Private Sub Tb_Debug_KeyDown(sender As Object, e As KeyEventArgs) Handles Tb_Debug.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' For example, "  GetUSB " becomes "getusb" and matches the key added in Load.
            Dim command = Tb_Debug.Text.ToLower.Trim
            If Commands.ContainsKey(command) Then
                Commands(command).Invoke()
            Else
                Tb_Debug.Text = ""
            End If
        End If
    End Sub
End Class
