' Shows and edits the network settings of one device through its IAVInterop interface. On load,
' one call reads the IP, mask, gateway, server IP and MAC and fills the text boxes. Only after
' that is pNet enabled, so the TextChanged handlers turn on each Set button for user edits and not
' for the initial fill. Each Set button parses its box into four bytes and sends them with the
' matching CKT_Set call, keyed by device.Serial. The form hides frmDevice1 while open and shows it
' again on closing.
Imports CModule.Devices
Imports tscore
Public Class frmDevice_AV_net

    ''' <summary>
    ''' Must be assigned before the form loads, because the load handler and every Set action read
    ''' its AV, Serial and name fields.
    ''' </summary>
    Friend device As AVOld_Device = Nothing

    Private Sub frmDevice_AV_net_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        frmDevice_AV_net_Load_sub(device.AV)
    End Sub

    Private Sub frmDevice_AV_net_Load_sub(AV As IAVInterop)
        ' The title gets the device name and number appended, as in " Name [3]".
        lTitolo.Text &= " " & device.devName & " [" & device.devNum & "]"
        Cursor = Cursors.WaitCursor
        ' Kept disabled during the fill so the TextChanged handlers leave the Set buttons off.
        pNet.Enabled = False
        ' The new-port button is laid over the port selector at the same width, and clicking it
        ' swaps the two.
        bu_new_port.Location = nud_port.Location
        bu_new_port.Width = nud_port.Width
        ' Legge i parametri attuali
        Dim ne As CKT_AV.NETINFO = Nothing
        ' A nonzero result counts as a successful read, and zero shows an error and closes the
        ' form.
        Dim GSC As Integer = AV.CKT_GetDeviceNetInfo(device.Serial, ne)

        If GSC <> 0 Then
            ' Compilo le caselle
            txIP.Text = ne.IP(0).ToString & "." & ne.IP(1).ToString & "." & ne.IP(2).ToString & "." & ne.IP(3).ToString
            txMask.Text = ne.Mask(0).ToString & "." & ne.Mask(1).ToString & "." & ne.Mask(2).ToString & "." & ne.Mask(3).ToString
            txGate.Text = ne.Gateway(0).ToString & "." & ne.Gateway(1).ToString & "." & ne.Gateway(2).ToString & "." & ne.Gateway(3).ToString
            txServer.Text = ne.ServerIP(0).ToString & "." & ne.ServerIP(1).ToString & "." & ne.ServerIP(2).ToString & "." & ne.ServerIP(3).ToString
            ' Each MAC byte becomes two uppercase hex digits joined by dashes, for example 10
            ' becomes 0A.
            txMAC.Text = $"{ne.MAC(0):x2}".ToUpper & "-" & $"{ne.MAC(1):x2}".ToUpper() & "-" & $"{ne.MAC(2):x2}".ToUpper() & "-" & $"{ne.MAC(3):x2}".ToUpper() & "-" & $"{ne.MAC(4):x2}".ToUpper() & "-" & $"{ne.MAC(5):x2}".ToUpper()
        Else
            ' Lettura dati non riuscita
            Cursor = Cursors.Default
            MessageBox.Show("Lettura parametri di rete fallita!", "Qualcosa è andato storto..", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Close()
        End If

        If (txIP.Text = "0.0.0.0") Or (txMask.Text = "0.0.0.0") Then
            ' Lettura dati non riuscita
            MessageBox.Show("Lettura parametri di rete fallita!", "Qualcosa è andato storto..", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Close()
        End If

        ' Legge se è abilitata la modifica manuale dell'indirizzo MAC
        txMAC.ReadOnly = Not FindArgs("avmac", True)
        pNet.Enabled = True
        Cursor = Cursors.Default
        txIP.Focus()
        ' Hides the parent device form until this one closes.
        frmDevice1.Visible = False
    End Sub

    Private Sub txIP_TextChanged(sender As Object, e As EventArgs) Handles txIP.TextChanged
        ' Ignores changes made while pNet is still disabled during the load.
        If pNet.Enabled = True Then
            setIP.Enabled = True
        End If
    End Sub

    Private Sub setIP_Click(sender As Object, e As EventArgs) Handles setIP.Click
        txIP_textchanged_sub(device.AV)
    End Sub

    Private Sub txIP_textchanged_sub(AV As IAVInterop)
        ' Imposta il nuovo indirizzo
        Dim riavvio As Boolean = False
        Dim message As String = ""
        ' These starting bytes are either all overwritten or the method exits, so they are never
        ' sent as they are.
        Dim n As Byte() = {192, 168, 0, 218}
        Dim ns As String = txIP.Text.Trim
        Dim t As String() = ns.Split(New Char() {"."c})

        Try
            ' Divido le 4 sezioni e vede se è un numero valido o no  
            n(0) = Convert.ToByte(t(0))
            n(1) = Convert.ToByte(t(1))
            n(2) = Convert.ToByte(t(2))
            n(3) = Convert.ToByte(t(3))
        Catch
            ' Se sbaglio qualcosa stampo un messaggio di errore
            message = "Indirizzo IP non valido"
            MessageBox.Show(message)
            txIP.Focus()
            Exit Sub
        End Try

        ' A nonzero result means success, and the Set button stays off until the box changes
        ' again.
        If AV.CKT_SetDeviceIPAddr(device.Serial, n) <> 0 Then
            riavvio = True
            setIP.Enabled = False
            message = "Nuovo IP: " & ns
        Else
            message = "Fail to set IP"
        End If
        MessageBox.Show(message)

        ' Se il dispositivo è connesso via LAN chiude la finestra con Abort
        If riavvio = True And device.connType = ts_connection_mode.lan Then
            Me.DialogResult = DialogResult.Abort
        End If
    End Sub

    Private Sub txMask_TextChanged(sender As Object, e As EventArgs) Handles txMask.TextChanged
        If pNet.Enabled = True Then
            setMask.Enabled = True
        End If
    End Sub

    Private Sub setMask_Click(sender As Object, e As EventArgs) Handles setMask.Click
        setMask_Click_sub(device.AV)
    End Sub

    ''' <summary>
    ''' Uses the same four-part parsing and nonzero success rule as the IP path, without the Abort
    ''' step.
    ''' </summary>
    Private Sub setMask_Click_sub(AV As IAVInterop)
        ' Imposta la nuova mask
        Dim message As String = ""
        Dim n As Byte() = {255, 255, 255, 0}
        Dim ns As String = txMask.Text.Trim
        Dim t As String() = ns.Split(New Char() {"."c})

        Try
            n(0) = Convert.ToByte(t(0))
            n(1) = Convert.ToByte(t(1))
            n(2) = Convert.ToByte(t(2))
            n(3) = Convert.ToByte(t(3))
        Catch
            message = "Subnet Mask non valido"
            MessageBox.Show(message)
            txMask.Focus()
            Exit Sub
        End Try

        ' On success the button is disabled until txMask changes again.
        If AV.CKT_SetDeviceMask(device.Serial, n) <> 0 Then
            setMask.Enabled = False
            message = "Nuovo Subnet Mask: " & ns
        Else
            message = "Fail to set Subnet Mask"
        End If
        MessageBox.Show(message)
    End Sub

    Private Sub txGate_TextChanged(sender As Object, e As EventArgs) Handles txGate.TextChanged
        If pNet.Enabled = True Then
            setGate.Enabled = True
        End If
    End Sub

    Private Sub setGate_Click(sender As Object, e As EventArgs) Handles setGate.Click
        setGate_click_sub(device.AV)
    End Sub

    ''' <summary>
    ''' Sends the gateway with the same parse-then-send steps, and an invalid entry refocuses txGate
    ''' without calling the device.
    ''' </summary>
    Private Sub setGate_click_sub(AV As IAVInterop)
        ' Imposta il gateway
        Dim message As String = ""
        Dim n As Byte() = {192, 168, 0, 1}
        Dim ns As String = txGate.Text.Trim
        Dim t As String() = ns.Split(New Char() {"."c})

        Try
            n(0) = Convert.ToByte(t(0))
            n(1) = Convert.ToByte(t(1))
            n(2) = Convert.ToByte(t(2))
            n(3) = Convert.ToByte(t(3))
        Catch
            message = "Gateway non valido"
            MessageBox.Show(message)
            txGate.Focus()
            Exit Sub
        End Try

        ' Nonzero counts as success here too.
        If AV.CKT_SetDeviceGateway(device.Serial, n) <> 0 Then
            setGate.Enabled = False
            message = "Nuovo Gateway: " & ns
        Else
            message = "Fail to set Gateway"
        End If
        MessageBox.Show(message)
    End Sub

    Private Sub txServer_TextChanged(sender As Object, e As EventArgs) Handles txServer.TextChanged
        If pNet.Enabled = True Then
            setServer.Enabled = True
        End If
    End Sub

    Private Sub setServer_Click(sender As Object, e As EventArgs) Handles setServer.Click
        setServer_sub(device.AV)
    End Sub

    ''' <summary>
    ''' Sends the server IP with the same parse-then-send steps, and an invalid entry refocuses
    ''' txServer.
    ''' </summary>
    Private Sub setServer_sub(AV As IAVInterop)
        ' Imposta il server
        Dim message As String = ""
        Dim n As Byte() = {192, 168, 0, 100}
        Dim ns As String = txServer.Text.Trim
        Dim t As String() = ns.Split(New Char() {"."c})

        Try
            n(0) = Convert.ToByte(t(0))
            n(1) = Convert.ToByte(t(1))
            n(2) = Convert.ToByte(t(2))
            n(3) = Convert.ToByte(t(3))
        Catch
            message = "ServerIP non valido"
            MessageBox.Show(message)
            txServer.Focus()
            Exit Sub
        End Try

        If AV.CKT_SetDeviceServerIPAddr(device.Serial, n) <> 0 Then
            setServer.Enabled = False
            message = "Nuovo ServerIP: " & ns
        Else
            message = "Fail to set ServerIP"
        End If
        MessageBox.Show(message)
    End Sub

    Private Sub txMAC_TextChanged(sender As Object, e As EventArgs) Handles txMAC.TextChanged
        If pNet.Enabled = True Then
            setMAC.Enabled = True
        End If
    End Sub

    Private Sub setMAC_Click(sender As Object, e As EventArgs) Handles setMAC.Click
        ' Ends at once unless the avmac check passes, and nothing is sent to the device from this
        ' handler.
        If Not FindArgs("avmac", True) Then
            Exit Sub
        End If
    End Sub

    Private Sub Chiudi_Click(sender As Object, e As EventArgs) Handles Chiudi.Click
        Close()
    End Sub

    Private Sub frmDevice_AV_net_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Brings back the form hidden at load, whichever way this one closes.
        frmDevice1.Visible = True
    End Sub

    Private Sub bu_new_port_Click(sender As Object, e As EventArgs) Handles bu_new_port.Click

        ' Swaps the overlaid button for the port selector and enables sending.
        nud_port.Visible = True
        bu_new_port.Visible = False
        Bu_SetPort.Enabled = True
    End Sub

    Private Sub nud_port_ValueChanged(sender As Object, e As EventArgs) Handles nud_port.ValueChanged
        ' The same pNet guard applies, so only user changes enable the port button.
        If pNet.Enabled = True Then
            Bu_SetPort.Enabled = True
        End If
    End Sub

    Private Sub Bu_SetPort_Click(sender As Object, e As EventArgs) Handles Bu_SetPort.Click

        Bu_SetPort_sub(device.AV)

    End Sub

    Private Sub Bu_SetPort_sub(AV As IAVInterop)
        ' Here only a result of exactly 1 counts as success, unlike the nonzero test used by the
        ' other Set calls. The decimal selector value goes through its string form to become a
        ' Short.
        If AV.CKT_SetDevicePort(device.Serial, Short.Parse(nud_port.Value.ToString)) = 1 Then
            Bu_SetPort.Enabled = False
            MessageBox.Show("Port Set correctly")

        Else
            MessageBox.Show("SDK Returned Error")
        End If

    End Sub

    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click

        testconn_sub(device.AV)

    End Sub

    ''' <summary>
    ''' "Server" sends device mode 0 and "Client" sends mode 1, each after
    ''' CKT_ChangeConnectionMode(0). Any other combo text sends nothing.
    ''' </summary>
    Private Sub testconn_sub(AV As IAVInterop)

        If Cb_ConnectionState.Text = "Server" Then
            AV.CKT_ChangeConnectionMode(0)
            AV.CKT_SetDeviceMode(device.Serial, 0)
        ElseIf Cb_ConnectionState.Text = "Client" Then
            AV.CKT_ChangeConnectionMode(0)
            AV.CKT_SetDeviceMode(device.Serial, 1)
        End If
    End Sub
End Class
