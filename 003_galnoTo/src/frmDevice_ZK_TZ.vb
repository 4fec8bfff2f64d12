''' <summary>
''' Access time zones of a ZK device (frmDevice): for each access group the three time zones it
''' opens in, whether holidays count and the verify mode; and the group each device user belongs
''' to. Read from and written to the device through its SDK component.
''' </summary>
Public Class frmDevice_ZK_TZ

    Friend device As CModule.Devices.IA_Device
    ''' <summary>
    ''' The same value is passed as the first argument of every SDK call in this form.
    ''' </summary>
    Private Const Machine As Integer = 1

    ''' <summary>The device's SDK component (the driver's own, else the shared one).</summary>
    Private ReadOnly Property ZK As Object
        Get
            ' ZK is typed as Object, so every call made through it is late-bound and resolved at
            ' run time. The device type is checked again on each read of the property.
            If TypeOf device Is CModule.Devices.ZK_Device Then Return DirectCast(device, CModule.Devices.ZK_Device).ZK
            Return CModule.Devices.devices_shared.ZK
        End Get
    End Property

    Private Sub frmDevice_ZK_TZ_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If APP IsNot Nothing AndAlso APP.Icon IsNot Nothing Then Me.Icon = APP.Icon
        If device IsNot Nothing Then labTitolo.Text = $"Fasce orarie - {device.devName} [{device.devNum}]"
    End Sub

    Private Sub frmDevice_ZK_TZ_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        LeggiGruppo()
        LeggiUtenti()
    End Sub

    Private Sub nudGruppo_ValueChanged(sender As Object, e As EventArgs) Handles nudGruppo.ValueChanged
        ' Shown does the first read. While the form is not yet visible, changes to the group
        ' number do not query the device.
        If Visible Then LeggiGruppo()
    End Sub

    Private Sub bu_leggi_Click(sender As Object, e As EventArgs) Handles bu_leggi.Click
        LeggiGruppo()
        LeggiUtenti()
    End Sub

    ''' <summary>The time zones of the chosen group.</summary>
    Private Sub LeggiGruppo()
        ' The SDK call fills these ByRef variables. They are only meaningful when the call returns
        ' True.
        Dim tz1, tz2, tz3, holiday, verify As Integer
        If ZK Is Nothing Then
            labStato.Text = "Terminale non connesso"
            Exit Sub
        End If
        ' On success each value is clamped into its control's range before it is shown. On failure
        ' every field is reset, so no values from the previously shown group remain on screen.
        If ZK.SSR_GetGroupTZ(Machine, CInt(nudGruppo.Value), tz1, tz2, tz3, holiday, verify) Then
            nudTZ1.Value = Limita(nudTZ1, tz1)
            nudTZ2.Value = Limita(nudTZ2, tz2)
            nudTZ3.Value = Limita(nudTZ3, tz3)
            ckFestivi.Checked = holiday <> 0
            nudVerifica.Value = Limita(nudVerifica, verify)
            labStato.Text = $"Gruppo {nudGruppo.Value} letto dal terminale"
        Else
            nudTZ1.Value = 0
            nudTZ2.Value = 0
            nudTZ3.Value = 0
            ckFestivi.Checked = False
            nudVerifica.Value = 0
            labStato.Text = $"Gruppo {nudGruppo.Value} non definito nel terminale"
        End If
    End Sub

    ''' <summary>
    ''' Assigning a value outside Minimum..Maximum to a NumericUpDown throws, so it is clamped
    ''' first. With Minimum 0 and Maximum 50, 99 becomes 50 and -1 becomes 0.
    ''' </summary>
    Private Shared Function Limita(n As NumericUpDown, v As Integer) As Decimal
        Return Math.Max(n.Minimum, Math.Min(n.Maximum, v))
    End Function

    ''' <summary>The device's users with their group.</summary>
    Private Sub LeggiUtenti()
        If ZK Is Nothing OrElse device Is Nothing Then Exit Sub
        Cursor = Cursors.WaitCursor
        lvUtenti.BeginUpdate()
        lvUtenti.Items.Clear()
        Try
            Dim cancel As Boolean = False
            Dim users As List(Of CTS_User) = device.GetUsers(cancel)
            If users IsNot Nothing Then
                For Each u As CTS_User In users.OrderBy(Function(x) x.idUser)
                    Dim group As Integer = 0
                    ' The return value is ignored, so a user whose group cannot be read is listed
                    ' with group 0.
                    ZK.GetUserGroup(Machine, u.idUser, group)
                    Dim it As New ListViewItem(u.idUser.ToString)
                    it.SubItems.Add(If(If(u.FullName, "").Trim <> "", u.FullName, u.Username))
                    it.SubItems.Add(group.ToString)
                    ' bu_assegna_Click reads the user back from the Tag.
                    it.Tag = u
                    lvUtenti.Items.Add(it)
                Next
            End If
        Catch ex As Exception
            labStato.Text = "Errore: " & ex.Message
        End Try
        ' This runs after the Catch as well, so the list and the cursor are restored even when
        ' reading fails.
        lvUtenti.EndUpdate()
        Cursor = Cursors.Default
    End Sub

    Private Sub bu_salva_Click(sender As Object, e As EventArgs) Handles bu_salva.Click
        If ZK Is Nothing Then Exit Sub
        ' The device is disabled around the write and re-enabled whether or not the write
        ' succeeded. RefreshData is only called after a successful write.
        ZK.EnableDevice(Machine, False)
        Dim ok As Boolean = ZK.SSR_SetGroupTZ(Machine, CInt(nudGruppo.Value), CInt(nudTZ1.Value), CInt(nudTZ2.Value), CInt(nudTZ3.Value), If(ckFestivi.Checked, 1, 0), CInt(nudVerifica.Value))
        If ok Then ZK.RefreshData(Machine)
        ZK.EnableDevice(Machine, True)
        labStato.Text = If(ok, $"Gruppo {nudGruppo.Value} salvato nel terminale", "Salvataggio non riuscito")
    End Sub

    Private Sub bu_assegna_Click(sender As Object, e As EventArgs) Handles bu_assegna.Click
        If lvUtenti.SelectedItems.Count = 0 OrElse ZK Is Nothing Then Exit Sub
        Dim group As Integer = CInt(nudUtenteGruppo.Value)
        Dim done As Integer = 0
        ZK.EnableDevice(Machine, False)
        For Each it As ListViewItem In lvUtenti.SelectedItems
            Dim u As CTS_User = DirectCast(it.Tag, CTS_User)
            ' Only users the device accepted get their group column updated and are counted. With
            ' three users selected and one rejected, the status reports 2.
            If ZK.SetUserGroup(Machine, u.idUser, group) Then
                it.SubItems(2).Text = group.ToString
                done += 1
            End If
        Next
        ' RefreshData is called once after the whole batch, even when no user was changed.
        ZK.RefreshData(Machine)
        ZK.EnableDevice(Machine, True)
        labStato.Text = $"Gruppo {group} assegnato a {done} utenti"
    End Sub

    Private Sub bu_chiudi_Click(sender As Object, e As EventArgs) Handles bu_chiudi.Click
        Close()
    End Sub

End Class
