''' <summary>
''' The users of a connected device beside those of the database (frmDevice): users sent to the
''' device, downloaded from it into the database or deleted from it. Each change also sets the
''' device's own association of the user (authorised when sent or downloaded, excluded when
''' deleted), so that SmartSync keeps the device as it was left, and records what the device holds
''' (ts_devices_users); associations_changed tells frmDevices to reload the area.
''' </summary>
Public Class frmDevice_utenti

    ''' <summary>
    ''' This is set once by the constructor, and every device call and association in the form uses
    ''' it.
    ''' </summary>
    Private ReadOnly device As CModule.Devices.IA_Device
    ''' <summary>True once a user's association with the device was changed.</summary>
    Public associations_changed As Boolean = False

    ''' <summary>
    ''' Both dictionaries are keyed by idUser and rebuilt by Aggiorna. Popola marks each side by
    ''' checking whether the key exists in the other dictionary.
    ''' </summary>
    Private device_users As New Dictionary(Of Integer, CTS_User)
    Private db_users As New Dictionary(Of Integer, CTS_User)

    Public Sub New(device As CModule.Devices.IA_Device)
        InitializeComponent()
        Me.device = device
    End Sub

    Private Sub frmDevice_utenti_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If APP IsNot Nothing AndAlso APP.Icon IsNot Nothing Then Me.Icon = APP.Icon
        labTitolo.Text = $"Utenti del terminale {device.devName} [{device.devNum}]"
    End Sub

    Private Sub frmDevice_utenti_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Aggiorna()
    End Sub

    Private Sub bu_aggiorna_Click(sender As Object, e As EventArgs) Handles bu_aggiorna.Click
        Aggiorna()
    End Sub

    ''' <summary>Reads the users of the device and of the database and lists both.</summary>
    Private Sub Aggiorna()
        Occupato("Lettura degli utenti del terminale ...")
        Try
            Dim cancel As Boolean = False
            ' If GetUsers throws, device_users keeps its previous contents, and Popola still shows
            ' them.
            Dim users As List(Of CTS_User) = device.GetUsers(cancel)
            device_users = New Dictionary(Of Integer, CTS_User)
            If users IsNot Nothing Then
                For Each u As CTS_User In users
                    ' Assigning through the indexer means a repeated idUser keeps the last user
                    ' read instead of throwing.
                    device_users(u.idUser) = u
                Next
            End If
            Using cn As MySql.Data.MySqlClient.MySqlConnection = ToolKit.mysql.NewCN(True)
                db_users = QueueAction.GetCTSUserListForQueue(cn, False)
            End Using
            ' A Nothing list still leaves device_users empty, so the device list is shown empty
            ' with this message.
            If users Is Nothing Then
                labStato.Text = "Impossibile leggere gli utenti del terminale"
            Else
                labStato.Text = $"Utenti nel terminale: {device_users.Count} - nel database: {db_users.Count}"
            End If
        Catch ex As Exception
            labStato.Text = "Errore: " & ex.Message
        End Try
        ' Popola and Libero run after the Try, so the lists are rebuilt and the commands
        ' re-enabled even after an error.
        Popola()
        Libero()
    End Sub

    Private Shared Function Nome(u As CTS_User) As String
        Dim n As String = If(u.FullName, "").Trim
        Return If(n <> "", n, If(u.Username, ""))
    End Function

    Private Sub Popola()
        lvTerminale.BeginUpdate()
        lvTerminale.Items.Clear()
        For Each u As CTS_User In device_users.Values.OrderBy(Function(x) x.idUser)
            Dim it As New ListViewItem(u.idUser.ToString)
            it.SubItems.Add(Nome(u))
            it.SubItems.Add(If(u.isAdmin, "Sì", ""))
            it.SubItems.Add(If(db_users.ContainsKey(u.idUser), "Sì", "No"))
            ' Device users missing from the database are shown in dark red.
            If Not db_users.ContainsKey(u.idUser) Then it.ForeColor = Color.DarkRed
            it.Tag = u
            lvTerminale.Items.Add(it)
        Next
        lvTerminale.EndUpdate()

        lvDatabase.BeginUpdate()
        lvDatabase.Items.Clear()
        For Each u As CTS_User In db_users.Values.OrderBy(Function(x) x.idUser)
            Dim it As New ListViewItem(u.idUser.ToString)
            it.SubItems.Add(Nome(u))
            it.SubItems.Add(If(device_users.ContainsKey(u.idUser), "Sì", "No"))
            ' Database users missing from the device are shown in gray.
            If Not device_users.ContainsKey(u.idUser) Then it.ForeColor = Color.Gray
            it.Tag = u
            lvDatabase.Items.Add(it)
        Next
        lvDatabase.EndUpdate()
        AbilitaPulsanti()
    End Sub

    ''' <summary>
    ''' Send acts on the database selection, while download and delete act on the device selection.
    ''' </summary>
    Private Sub AbilitaPulsanti() Handles lvTerminale.SelectedIndexChanged, lvDatabase.SelectedIndexChanged
        bu_invia.Enabled = lvDatabase.SelectedItems.Count > 0
        bu_scarica.Enabled = lvTerminale.SelectedItems.Count > 0
        bu_elimina.Enabled = lvTerminale.SelectedItems.Count > 0
    End Sub

    Private Sub Occupato(msg As String)
        labStato.Text = msg
        Cursor = Cursors.WaitCursor
        pComandi.Enabled = False
        ' DoEvents lets the message and cursor paint before the long device or database call
        ' blocks the UI thread.
        Application.DoEvents()
    End Sub

    Private Sub Libero()
        Cursor = Cursors.Default
        pComandi.Enabled = True
    End Sub

    ''' <summary>
    ''' The user's own association with this device: the authorisation and the exclusion are
    ''' dropped, then the one given is written.
    ''' </summary>
    Private Sub Associa(cn As MySql.Data.MySqlClient.MySqlConnection, idUser As Integer, assoc As AssociationType)
        ' Both the authorising and the excluding rows are removed before the new row is inserted,
        ' so afterwards the user has exactly one of the two for this device. Rows of other target
        ' types are not touched.
        ToolKit.mysql.Execute(cn, "DELETE FROM ts_areadev_associations WHERE ada_areadev_id = @dev AND ada_areadev_type = @devtype AND ada_target_id = @user AND ada_target_type IN (@auth, @excl)",
                              device.idDevice, AreaTreeObjectType.device, idUser, AssociationType.User, AssociationType.ExclUser)
        ToolKit.mysql.Execute(cn, "INSERT INTO ts_areadev_associations (ada_areadev_id, ada_areadev_type, ada_target_id, ada_target_type) VALUES (@dev, @devtype, @user, @assoc)",
                              device.idDevice, AreaTreeObjectType.device, idUser, assoc)
        associations_changed = True
    End Sub

    Private Function Risultato(res As CModule.Devices.dev_userCmd_result, n As Integer) As String
        ' Only a Nothing result counts as failure. Otherwise the count given is reported as
        ' processed, whatever happened to each user.
        If res Is Nothing Then Return "comando non riuscito"
        Return $"{n} utenti elaborati"
    End Function

    ''' <summary>Sends the chosen database users (with their templates) to the device.</summary>
    Private Sub bu_invia_Click(sender As Object, e As EventArgs) Handles bu_invia.Click
        Dim users As List(Of CTS_User) = lvDatabase.SelectedItems.Cast(Of ListViewItem).Select(Function(i) DirectCast(i.Tag, CTS_User)).ToList
        If users.Count = 0 Then Exit Sub
        Occupato($"Invio di {users.Count} utenti al terminale ...")
        Try
            Using cn As MySql.Data.MySqlClient.MySqlConnection = ToolKit.mysql.NewCN(True)
                For Each u As CTS_User In users
                    ' Templates are loaded only when the device is biometric and the
                    ' PersonalInfo_use option is on. Otherwise users are sent without them.
                    If device.isBiometric AndAlso APP.Advanced.PersonalInfo_use Then u.GetBio(cn, True)
                Next
                Dim stopCmd As Boolean = False
                Dim res As CModule.Devices.dev_userCmd_result = device.SetUsers(users, stopCmd)
                ' The queue records and associations are written only when the device command
                ' returned a result. The association is keyed by idUser_db, the database id, not
                ' the device id.
                If res IsNot Nothing Then
                    For Each u As CTS_User In users
                        QueueAction.Update(cn, u, device.idDevice)
                        Associa(cn, u.idUser_db, AssociationType.User)
                    Next
                End If
                labStato.Text = "Invio: " & Risultato(res, users.Count)
            End Using
        Catch ex As Exception
            labStato.Text = "Errore: " & ex.Message
        End Try
        Libero()
        ' Libero comes first, and then Aggiorna runs Occupato again while it re-reads both sides,
        ' so the lists show the device after the change.
        Aggiorna()
    End Sub

    ''' <summary>Writes the chosen device users into the database (new ones in the company department).</summary>
    Private Sub bu_scarica_Click(sender As Object, e As EventArgs) Handles bu_scarica.Click
        Dim users As List(Of CTS_User) = lvTerminale.SelectedItems.Cast(Of ListViewItem).Select(Function(i) DirectCast(i.Tag, CTS_User)).ToList
        If users.Count = 0 Then Exit Sub
        Occupato($"Scaricamento di {users.Count} utenti nel database ...")
        Dim saved As Integer = 0
        Try
            Using cn As MySql.Data.MySqlClient.MySqlConnection = ToolKit.mysql.NewCN(True)
                For Each u As CTS_User In users
                    ' A user downloaded with idDept 0 or less is saved in department 1.
                    If u.idDept <= 0 Then u.idDept = 1
                    u.enabled = True
                    Dim res As UserSaveResult
                    ' Only users whose Save returns True are counted, queued and associated. With
                    ' five selected and two failing, the status reads 3 of 5.
                    If u.Save(cn, res, True) Then
                        saved += 1
                        QueueAction.Update(cn, u, device.idDevice, True)
                        Associa(cn, u.idUser_db, AssociationType.User)
                    End If
                Next
            End Using
            labStato.Text = $"Utenti scritti nel database: {saved} di {users.Count}"
        Catch ex As Exception
            labStato.Text = "Errore: " & ex.Message
        End Try
        Libero()
        Aggiorna()
    End Sub

    ''' <summary>Deletes the chosen users from the device and excludes them from it.</summary>
    Private Sub bu_elimina_Click(sender As Object, e As EventArgs) Handles bu_elimina.Click
        Dim users As List(Of CTS_User) = lvTerminale.SelectedItems.Cast(Of ListViewItem).Select(Function(i) DirectCast(i.Tag, CTS_User)).ToList
        If users.Count = 0 Then Exit Sub
        ' Anything but Yes leaves the device and the database untouched.
        If MessageBox.Show($"Eliminare {users.Count} utenti dal terminale?", "Elimina utenti", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
        Occupato($"Eliminazione di {users.Count} utenti dal terminale ...")
        Try
            Dim stopCmd As Boolean = False
            ' The device deletion comes first, and the database is only updated when it returned a
            ' result.
            Dim res As CModule.Devices.dev_userCmd_result = device.DelUsers(users, stopCmd)
            If res IsNot Nothing Then
                Using cn As MySql.Data.MySqlClient.MySqlConnection = ToolKit.mysql.NewCN(True)
                    For Each u As CTS_User In users
                        QueueAction.Remove(cn, u.idUser, device.idDevice)
                        ' The exclusion needs the database id, so the device user is looked up in
                        ' db_users. A deleted device user with no database record is removed from
                        ' the queue but gets no exclusion row.
                        If db_users.ContainsKey(u.idUser) Then Associa(cn, db_users(u.idUser).idUser_db, AssociationType.ExclUser)
                    Next
                End Using
            End If
            labStato.Text = "Eliminazione: " & Risultato(res, users.Count)
        Catch ex As Exception
            labStato.Text = "Errore: " & ex.Message
        End Try
        Libero()
        Aggiorna()
    End Sub

    Private Sub bu_chiudi_Click(sender As Object, e As EventArgs) Handles bu_chiudi.Click
        Close()
    End Sub

End Class
