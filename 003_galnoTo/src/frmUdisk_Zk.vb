' Windows form for moving users and attendance logs between the database and the .dat files a
' terminal reads from or writes to a USB disk. Users picked from listUtenti_usb are written to the
' database through CTS_User.Save. Log lines read from an attendance file go into listReg_usb and
' then to SmartSync.ScriviRecord. lUpUtenti is filled from a user.dat file or through
' Upload_AddToList, edited, and saved as 72-byte records by UpSalva_Click. Every handler that
' touches the database or the device history depends on the device field being set before the form
' loads.
Imports System.IO
Imports tscore

Public Class frmUdisk_Zk

    ''' <summary>
    ''' Dispositivo selezionato per l'import/export utenti.
    ''' </summary>
    Friend device As CModule.Devices.TS_Device

    Public Sub New()
        InitializeComponent()
        ' The Open button is wired here at run time rather than with a Handles clause.
        AddHandler ApriUtenti.Click, AddressOf ApriUtenti_Click
    End Sub

    Private Sub frmUdisk_Zk_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Close only asks the form to close, so the sort setup below still runs when device is
        ' Nothing.
        If IsNothing(device) Then Me.Close()

        ' Column 1 of listReg_usb holds the date-time strings that ApriReg_Click adds.
        listReg_usb.InitSortWithDates(1, SortOrder.Descending, {1})
        lUpUtenti.InitSort(0, SortOrder.Ascending)
        listUtenti_usb.InitSort(0, SortOrder.Ascending)
        textLogs.BackColor = Color.White

    End Sub

#Region " UTENTI "

    ''' <summary>
    ''' Two rows and one column (indices 0..1 by 0..0).
    ''' </summary>
    Private arrayUtenti(1, 0) As String 'Indice Array utenti tra USB e TimeStudio
    ''' <summary>
    ''' Shared counter that ApriReg_Click and ImportaReg_Click reset and then use for the totals
    ''' they write to the log.
    ''' </summary>
    Dim contatore As Integer = 0
    Dim query As String

    ''' <summary>
    ''' Keeps everything before the first null character and drops it and the rest. For example
    ''' "123" &amp; vbNullChar &amp; "xy" gives "123", and an empty string gives "".
    ''' </summary>
    Private Function EscludiNull(stringa As String) As String
        Dim result As String = ""

        'controllo eventuali \0 che il terminale può restituire dentro stringhe e compromettere il contenuto

        If stringa.Length > 0 Then
            For i = 0 To stringa.Length - 1
                If stringa.Substring(i, 1) = vbNullChar Then
                    Exit For
                End If
                result &= stringa.Substring(i, 1)
            Next
        End If

        Return result
    End Function

#Region "Carico da terminale zk"


    Private Sub SelezionaUtenti_Click(sender As Object, e As EventArgs) Handles SelezionaUtenti.Click
        listUtenti_usb.Focus()
        ' Selecting every row fires SelectedIndexChanged, which enables ImportaUtenti.
        For i As Integer = 0 To listUtenti_usb.Items.Count - 1
            listUtenti_usb.Items(i).Selected = True
        Next
    End Sub

    ''' <summary>
    ''' Il comando modifica il pulsante d'importazione (abilitato se è stato selezionato qualche elemento nella lista utenti)
    ''' </summary>
    Private Sub listUtenti_usb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles listUtenti_usb.SelectedIndexChanged
        Dim selez As Integer = listUtenti_usb.SelectedItems.Count
        If selez = 0 Then
            ImportaUtenti.Enabled = False
        Else
            ImportaUtenti.Enabled = True
        End If
    End Sub

    Private Sub Esporta_Click(sender As Object, e As EventArgs) Handles UpCarica.Click
        ' The form stays hidden while the user list dialog is modal, and it is shown again once
        ' that dialog returns.
        Visible = False

        frmUsersList1 = New frmUsersList
        ' The dialog gets a clone, so it works on its own copy of the device object.
        frmUsersList1.device = device.Clone
        frmUsersList1.ShowDialog()
        Me.Visible = True

    End Sub

    ''' <summary>
    ''' Importa utenti da terminale USB.
    ''' </summary>
    Private Sub Importa_Click(sender As Object, e As EventArgs) Handles ImportaUtenti.Click

        If listUtenti_usb.SelectedItems.Count = 0 Then
            MessageBox.Show("Selezionare almeno un elemento.", "Nessun dato selezionato", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ImportaUtenti.Enabled = False

        Else

            ' The import stops if the user answers No. A Yes goes on to write every selected row.
            If (MessageBox.Show("Elementi selezionati: " & listUtenti_usb.SelectedItems.Count & NL &
              "L'archivio verrà aggiornato con i dati selezionati. Continuare?",
             "Confermare importazione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No) Then Exit Sub

            textLogs.Text &= NL & Now() & " Inizio scrittura di " & listUtenti_usb.SelectedItems.Count & " utenti su database..."
            textLogs.Refresh()
            ' Outcome counters: index 0 counts saves that were neither an insert nor an update,
            ' index 1 counts inserts and index 2 counts updates.
            Dim records As Long() = {0, 0, 0}
            ' One connection is shared by every existence check, save and history update in the
            ' loop, and it is disposed when the loop ends.
            Using localCN = ToolKit.mysql.NewCN(False)
                For i As Integer = 0 To listUtenti_usb.SelectedItems.Count - 1
                    Dim existingUser As Boolean = False
                    ' Column layout of listUtenti_usb as read here: 0 id, 1 name, 2 card, 3 role
                    ' text, 4 password.
                    Dim user_id As Integer = Convert.ToInt32(listUtenti_usb.SelectedItems.Item(i).SubItems(0).Text.ToString)
                    Dim user_name As String = listUtenti_usb.SelectedItems.Item(i).SubItems(1).Text.Trim
                    Dim user_pwd As String = listUtenti_usb.SelectedItems.Item(i).SubItems(4).Text.Trim
                    Dim user_card As String = listUtenti_usb.SelectedItems.Item(i).SubItems(2).Text.Trim
                    'verifica esistenza utente
                    Dim U As CTS_User
                    ' An existing user is loaded from the database first, so any blank field in
                    ' the row keeps the stored value. A new user starts empty and gets only the
                    ' id.
                    If CTS_User.CheckUserExists(user_id, localCN, False) Then
                        U = New CTS_User(user_id, False, localCN)
                        existingUser = True
                    Else
                        U = New CTS_User
                        U.idUser = user_id
                    End If
                    'aggiornamento dati esistenti
                    If user_name.Length > 0 Then
                        U.Username = user_name
                        ' A new user has no surname, so the terminal name is used for it as well.
                        If Not existingUser Then U.Cognome = U.Username
                    End If
                    If user_pwd.Length > 0 Then U.Pwd = user_pwd
                    ' A card value of "0" counts as no card, so a stored card is not overwritten
                    ' with it.
                    If user_card.Length > 0 AndAlso user_card <> "0" Then U.Card = user_card

                    ' Only the exact text "Admin" gives admin rights. Every other value makes the
                    ' user a normal one.
                    Select Case listUtenti_usb.SelectedItems.Item(i).SubItems(3).Text
                        Case "Utente"
                            U.isAdmin = False
                        Case "Admin"
                            U.isAdmin = True
                        Case Else
                            U.isAdmin = False
                    End Select
                    Dim result As UserSaveResult = Nothing
                    ' existingUser decides whether Save updates or inserts. The result comes back
                    ' through the ByRef parameter and picks which counter to increment.
                    U.Save(localCN, result, existingUser)
                    Select Case result
                        Case UserSaveResult.OK_INSERT
                            records(1) += 1
                        Case UserSaveResult.OK_UPDATE
                            records(2) += 1
                        Case Else
                            records(0) += 1
                    End Select

                    'storicize
                    QueueAction.Update(localCN, U, device.idDevice, True)

                Next
            End Using
            textLogs.Text &= "OK"
            textLogs.Text &= NL & " nuovi utenti registrati: " & records(1)
            textLogs.Text &= NL & " utenti aggiornati      : " & records(2)
            textLogs.Text &= NL & " errori in inserimento  : " & records(0)


        End If

    End Sub

#End Region
#Region "Upload utenti"

    ''' <summary>
    ''' Merges users into lUpUtenti and keys rows by the Name property, which holds the id. A user
    ''' whose id is already there has the visible columns of that row overwritten. Any other user
    ''' gets a new row. Changed and added rows are painted PaleGreen. Friend access lets other code
    ''' in the assembly fill this list.
    ''' </summary>
    Friend Function Upload_AddToList(Users As List(Of TS_User)) As Boolean

        ' Both stay empty strings. As a result, new rows have an empty Tag, which UpSalva_Click
        ' later replaces with a free index, and an empty time-zone tag.
        Dim newTerm As String = ""
        Dim newHS As String = ""
        For Each user As TS_User In Users

            Dim trovato As Boolean = False
            If lUpUtenti.Items.Count > 0 Then
                For pos As Integer = 0 To lUpUtenti.Items.Count - 1
                    ' The String Name is compared with the numeric idUser, so VB converts between
                    ' the two before comparing.
                    If lUpUtenti.Items(pos).Name = user.idUser Then
                        trovato = True
                        lUpUtenti.Items(pos).SubItems(1).Text = CType(user, CTS_User).Username
                        lUpUtenti.Items(pos).SubItems(2).Text = CType(user, CTS_User).Card
                        lUpUtenti.Items(pos).SubItems(3).Text = CType(user, CTS_User).Pwd
                        lUpUtenti.Items(pos).SubItems(4).Text = CType(user, CTS_User).tzGroup

                        If CType(user, CTS_User).isAdmin = False Then lUpUtenti.Items(pos).SubItems(5).Text = "Utente"
                        If CType(user, CTS_User).isAdmin = True Then lUpUtenti.Items(pos).SubItems(5).Text = "Admin"

                        lUpUtenti.Items(pos).BackColor = Color.PaleGreen
                        ' An existing row keeps its Tag, which is its file index, and only its
                        ' time-zone tag is cleared.
                        lUpUtenti.Items(pos).SubItems(1).Tag = newHS

                        Exit For
                    End If
                Next
            End If

            If Not trovato Then

                ' Row layout shared with UlApriFile_Click and UpSalva_Click: Text/Name is the
                ' terminal id, Tag is the file index, and subitems 1..5 are name, card, password,
                ' group and role. Subitem 1 also carries the time zones in its Tag.
                Dim LL As New System.Windows.Forms.ListViewItem  'Aggiungi l'elemento nell'elenco da cui effettuare il carico
                LL.Name = CStr(user.idUser)
                LL.Tag = newTerm
                LL.Text = CStr(user.idUser)
                LL.SubItems.Add(CType(user, CTS_User).Username)
                LL.SubItems(1).Tag = newHS
                LL.SubItems.Add(CType(user, CTS_User).Card)
                LL.SubItems.Add(CType(user, CTS_User).Pwd)
                LL.SubItems.Add(CType(user, CTS_User).tzGroup)
                If CType(user, CTS_User).isAdmin = False Then LL.SubItems.Add("Utente")
                If CType(user, CTS_User).isAdmin = True Then LL.SubItems.Add("Admin")
                LL.BackColor = Color.PaleGreen
                lUpUtenti.Items.Add(LL)

            End If
        Next

        Return True

    End Function

    ''' <summary>
    ''' Same merge as Upload_AddToList, but it reads a two-dimensional array whose first index
    ''' selects the field (0 id, 1 name, 2 card, 3 password, 4 group, 5 privilege, 6 time zones, 7
    ''' face data) and whose second index selects the user.
    ''' </summary>
    Friend Function Upload_AddToList_OLD(dati As Array) As Boolean

        For n As Integer = 0 To UBound(dati, 2)

            Dim newTerm As String = dati(0, n).ToString
            Dim newName As String = dati(1, n).ToString
            Dim newCard As String = dati(2, n).ToString
            Dim newPwd As String = dati(3, n).ToString
            Dim newGroup As String = dati(4, n).ToString
            Dim newPriv As String = dati(5, n).ToString
            ' A privilege value of 3 becomes "Admin". Any other numeric value becomes "Utente".
            If CDbl(newPriv) = 3 Then
                newPriv = "Admin"
            Else
                newPriv = "Utente"
            End If
            Dim newHS As String = dati(6, n).ToString
            Dim newFace As String = dati(7, n).ToString

            Dim trovato As Boolean = False
            If lUpUtenti.Items.Count > 0 Then
                For pos As Integer = 0 To lUpUtenti.Items.Count - 1
                    If lUpUtenti.Items(pos).Name = newTerm Then
                        trovato = True
                        lUpUtenti.Items(pos).SubItems(1).Text = newName
                        lUpUtenti.Items(pos).SubItems(2).Text = newCard
                        lUpUtenti.Items(pos).SubItems(3).Text = newPwd
                        lUpUtenti.Items(pos).SubItems(4).Text = newGroup
                        lUpUtenti.Items(pos).SubItems(5).Text = newPriv
                        lUpUtenti.Items(pos).BackColor = Color.PaleGreen
                        lUpUtenti.Items(pos).SubItems(1).Tag = newHS

                        Exit For
                    End If
                Next
            End If

            If trovato = False Then

                Dim LL As New System.Windows.Forms.ListViewItem  'Aggiungi l'elemento nell'elenco da cui effettuare il carico
                LL.Name = newTerm
                ' A new row stores the face field as its Tag.
                LL.Tag = newFace
                LL.Text = newTerm
                LL.SubItems.Add(newName)
                LL.SubItems(1).Tag = newHS
                LL.SubItems.Add(newCard)
                LL.SubItems.Add(newPwd)
                LL.SubItems.Add(newGroup)
                LL.SubItems.Add(newPriv)
                LL.BackColor = Color.PaleGreen
                lUpUtenti.Items.Add(LL)

            End If
        Next

        Return True

    End Function


    ''' <summary>
    '''Esporta utenti sul file utenti dell'usb.
    ''' </summary>
    Friend Function EsportaUtentiUsb_old(dati As Array)

        Dim ssruser As New Structs.UDisk
        SaveFileDialog1.Filter = "user(*.dat)|*.dat"
        SaveFileDialog1.FileName = "user.dat"
        ' Sized to 72 bytes times the user count. Three users give 216 bytes, that is indices
        ' 0..215.
        Dim cr(((UBound(dati, 2) + 1) * 72) - 1) As Byte
        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim kk As Integer = 0
            For i = 0 To UBound(dati, 2)
                Dim pin2 As String = dati(0, i).Trim
                Dim card As String = dati(1, i).Trim
                Dim privilegio As Integer = Convert.ToInt32(dati(2, i).Trim)
                Dim group As Integer = Convert.ToInt32(dati(3, i).Trim)
                Dim username As String = dati(4, i).Trim
                Dim password As Integer = Convert.ToInt32(dati(5, i).Trim)
                Dim password2 As String = dati(6, i).Trim
                Dim idUser As Integer = Convert.ToInt32(i + 1)
                Dim SingleUser(71) As Byte
                ssruser.SetSSRUserInfoToDat(SingleUser, idUser, group, username, card, privilegio, password, password2, pin2)
                ' Each record is packed into a 72-byte scratch array and then copied to offset kk,
                ' which grows by 72 for each user.
                Array.Copy(SingleUser, 0, cr, kk, 72)
                SingleUser = Nothing
                kk += 72
            Next
            ' If the dialog is cancelled nothing is written, and the function returns True in both
            ' cases.
            File.WriteAllBytes(SaveFileDialog1.FileName, cr)
        End If
        Return True
    End Function

#End Region
#End Region
#Region "REGISTRAZIONI"
    ''' <summary>
    ''' Reads an attendance .dat file as lines ending in CR LF. Each line is decoded with
    ''' GetAttLogFromDat and shown as a row of listReg_usb. After loading, all rows are
    ''' auto-selected so they are ready to import.
    ''' </summary>
    Private Sub ApriReg_Click(sender As Object, e As EventArgs) Handles ApriReg.Click
        Dim ssruser As New Structs.UDisk

        Dim data As Byte() = Nothing
        Dim filesize As Integer
        Dim idutente As String = ""
        Dim userid As String = ""
        Dim data_e_ora As String = ""
        Dim inoutmode As String = ""
        Dim verifymode As String = ""
        Dim workcode As String = ""
        OpenFileDialog1.Filter = "1_attlog(*.dat)|*.dat"
        OpenFileDialog1.FileName = "1_attlog.dat"
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            textLogs.Text &= NL & Now() & "Lettura registrazioni da file in corso..."
            contatore = 0
            ' The stream is used only to get the file length, while the content comes from
            ' ReadAllBytes.
            Dim fs As New FileStream(OpenFileDialog1.FileName, FileMode.OpenOrCreate, FileAccess.Read)
            data = IO.File.ReadAllBytes(OpenFileDialog1.FileName)
            filesize = Convert.ToInt32(fs.Length) 'Dimensione complessiva del file
            Cursor.Current = Cursors.WaitCursor

            Me.listReg_usb.Items.Clear()
            Dim start As Integer = 0
            Dim size As Integer = 0
            Dim targetArray As Byte()
            Dim lwMultiArray As ListViewItem() = Nothing
            ' The scan stops at filesize - 2 so that data(i + 1) stays inside the array. Any bytes
            ' after the last CR LF pair produce no row.
            For i = start To filesize - 2
                If data(i) = CInt(&HD) And data(i + 1) = CInt(&HA) Then

                    ' The record runs from start through the LF byte. For example, a first CR at
                    ' byte 38 gives size 40 - 0 = 40, and the next record starts at 40.
                    size = (i + 1) + 1 - start
                    targetArray = New Byte(size - 1) {}
                    Array.Copy(data, start, targetArray, 0, size)
                    Dim lwSingleItem As New ListViewItem
                    ssruser.GetAttLogFromDat(targetArray, size, idutente, data_e_ora, verifymode, inoutmode, userid, workcode)
                    ' The id returned by the decoder can hold a null terminator, so it is cut
                    ' there and then passed through Pulisci.
                    Dim idUser As String = CStr(EscludiNull(idutente))
                    lwSingleItem.Text = CModule.tsglobal.Pulisci(idUser)
                    lwSingleItem.SubItems.Add(data_e_ora)
                    ' Direction codes: "0" becomes Ingresso, "1" becomes Uscita and "4" becomes
                    ' Apriporta. Any other code is shown as it is, and ImportaReg_Click maps these
                    ' same words back.
                    lwSingleItem.SubItems.Add(If(inoutmode = "0", "Ingresso", If(inoutmode = "1", "Uscita", If(inoutmode = "4", "Apriporta", inoutmode))))
                    lwSingleItem.SubItems.Add(verifymode)
                    lwSingleItem.SubItems.Add(workcode)
                    lwMultiArray.Add(lwSingleItem)

                    targetArray = Nothing
                    start += size

                    size = 0
                    contatore += 1
                End If
            Next
            fs.Close()

            If Not IsNothing(lwMultiArray) Then
                listReg_usb.Items.AddRange(lwMultiArray)
                SelezionaReg.Enabled = True
                'procedura di auto-selezione
                SelezionaReg.PerformClick()
            End If
            listReg_usb.SortByColumn(Nothing)

            Cursor.Current = Cursors.Default
            textLogs.Text &= "OK (letti: " & contatore & ")"
            listReg_usb.Focus()

        End If
    End Sub

    Private Sub SelezionaReg_Click(sender As Object, e As EventArgs) Handles SelezionaReg.Click
        listReg_usb.Focus()
        For i As Integer = 0 To listReg_usb.Items.Count - 1
            listReg_usb.Items(i).Selected = True
        Next
    End Sub
    Private Sub listReg_usb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles listReg_usb.SelectedIndexChanged
        Dim selez As Integer = listReg_usb.SelectedItems.Count
        If selez = 0 Then
            ImportaReg.Enabled = False
        Else
            ImportaReg.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Turns the rows of listReg_usb into TS_Record objects and sends them all to SmartSync in one
    ''' call. The counts it returns are written to the log and raise the refresh flags.
    ''' </summary>
    Private Sub ImportaReg_Click(sender As Object, e As EventArgs) Handles ImportaReg.Click
        'Import registrations
        If listReg_usb.SelectedItems.Count = 0 Then
            MessageBox.Show("Selezionare almeno un elemento.", "Nessun dato selezionato", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ImportaReg.Enabled = False
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        contatore = 0
        textLogs.Text &= NL & Now() & " Inizio trasferimento registrazioni su database..."
        'devo creare una lista di TS_Record dalla listview
        Dim LR As New List(Of TS_Record)

        ' The column order of the table follows listReg_usb: 0 user, 1 time, 2 direction text, 3
        ' verify mode, 4 work code.
        Dim dt As DataTable = CModule.tsglobal.LWtoDT(listReg_usb, True)
        For Each R As DataRow In dt.Rows
            Dim tsR As New tscore.TS_Record
            Try
                tsR.idUser = R.Item(0).ToString
                tsR.logTime = R.Item(1).ToString
                Select Case R.Item(2).ToString
                    Case "Ingresso"
                        tsR.logAction = ts_directions.Entrance
                    Case "Uscita"
                        tsR.logAction = ts_directions.Exit
                    Case "Apriporta"
                        tsR.logAction = ts_directions.Acces
                    Case Else
                        ' Any direction text that is not one of the three words is assigned to
                        ' logAction as it stands.
                        tsR.logAction = R.Item(2).ToString
                End Select
                ' Column 3, the verify mode shown in the list, is stored as deviceNum.
                tsR.deviceNum = R.Item(3).ToString
                tsR.logCode = R.Item(4).ToString
                tsR.Valid = True

                LR.Add(tsR.Clone)
            Catch ex As Exception
                Console.WriteLine("EX ImportaReg(record " & R.Item(1).ToString & ", user " & R.Item(0).ToString & "): " & ex.Message)
            End Try
        Next

        textLogs.Text &= "OK"

        ' ScriviRecord does the actual database write. The earlier "OK" in the log only means the
        ' list was built.
        Dim rr As RecordResult = APP.Services.SmartSync.ScriviRecord(LR, Nothing, True, Nothing)

        contatore = rr.newRecords


        ' New users take precedence: refreshUtenti is reset in that case, and refreshStato is set
        ' only when there are no new users but there are new records.
        If rr.newUsers > 0 Then
            refreshUtenti = 0
        ElseIf rr.newRecords > 0 Then
            refreshStato = True
        End If
        textLogs.Text &= NL & " nuove registrazioni memorizzate: " & contatore
        Cursor.Current = Cursors.Default

    End Sub

#End Region
#Region "UTENTI UL"

    ''' <summary>
    ''' Loads a user .dat file into lUpUtenti with one row per 72-byte record. The list is cleared
    ''' before the dialog opens, so cancelling leaves it empty.
    ''' </summary>
    Private Sub UlApriFile_Click(sender As Object, e As EventArgs) Handles UlApriFile.Click
        'Carica utenti da un file user.dat.
        Dim ssruser As New Structs.UDisk
        Dim data() As Byte
        Dim filesize As Integer
        Dim idUser As Integer
        Dim privilegio As Integer
        Dim timeZones As String = ""
        Dim card As Integer
        Dim pwd As String = ""
        Dim group As Integer
        Dim username As String = ""
        Dim terminalID As String = ""

        lUpUtenti.Items.Clear()
        UpElimina.Enabled = False
        OpenFileDialog1.Filter = "user(*.dat)|*.dat"
        OpenFileDialog1.FileName = "user.dat"
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim fs As New FileStream(OpenFileDialog1.FileName, FileMode.OpenOrCreate, FileAccess.Read)
            data = IO.File.ReadAllBytes(OpenFileDialog1.FileName)
            filesize = Convert.ToInt32(fs.Length)
            ' Any length that is not a whole number of 72-byte records is rejected. For example,
            ' 150 bytes leaves a remainder of 6.
            If Not filesize Mod 72 = 0 Then
                MsgBox("Data Error!Please check whether you have chosen the right file!", MsgBoxStyle.Exclamation, "Error")
                fs.Close()
                Exit Sub
            End If
            Dim User_Count As Integer = filesize \ 72
            pUpload.Enabled = True

            Dim LL As New System.Windows.Forms.ListViewItem
            For k = 0 To User_Count - 1
                Dim buffer(71) As Byte
                For x = 0 To 71
                    ' Record k covers bytes k*72 through k*72+71.
                    buffer(x) = data(k * 72 + x)
                Next
                ssruser.GetSSRUserInfoFromDat(buffer, idUser, privilegio, pwd, username, card, group, timeZones, terminalID)
                terminalID = Trim(terminalID)
                'Aggiungi l'elemento nell'elenco da cui effettuare il carico
                LL = lUpUtenti.Items.Add(terminalID)
                LL.Name = terminalID
                ' The record index read from the file is kept in Tag, so it is written back
                ' unchanged on save.
                LL.Tag = idUser.ToString
                LL.SubItems.Add(username)
                LL.SubItems.Add(card.ToString)
                LL.SubItems.Add(pwd)
                LL.SubItems.Add(group.ToString)
                ' Any privilege other than 0 is shown as Admin.
                If privilegio = 0 Then
                    LL.SubItems.Add("Utente")
                Else
                    LL.SubItems.Add("Admin")
                End If
                LL.SubItems(1).Tag = timeZones
                buffer = Nothing
            Next
            fs.Close()

        End If
    End Sub

    ''' <summary>
    ''' Writes every row of lUpUtenti to a new user .dat file and then clears the list. Before
    ''' writing, each row without an index gets the lowest free one. If the list is empty, answering
    ''' Yes opens the user picker instead. Answering No continues with zero rows, which produces a
    ''' zero-length file.
    ''' </summary>
    Private Sub UpSalva_Click(sender As Object, e As EventArgs) Handles UpSalva.Click
        'Create new user file
        If lUpUtenti.Items.Count = 0 Then
            If MessageBox.Show("Nessun utente in elenco!" & NL & NL &
                               "Si desidera aggiungerli ora?",
                               "Nessun dato",
                               MessageBoxButtons.YesNo,
                               MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                UpCarica.PerformClick()
                Exit Sub
            End If
        End If

        Dim ssruser As New Structs.UDisk

        SaveFileDialog1.Filter = "user(*.dat)|*.dat"
        SaveFileDialog1.FileName = "user.dat"
        ' Sized from the row count before the dialog opens, at 72 bytes per row.
        Dim cr(((lUpUtenti.Items.Count) * 72) - 1) As Byte
        Dim LL As System.Windows.Forms.ListViewItem

        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            'aggiornamento file utenti
            'trasformazione match hs in id indice(non trasformato in file locale, risultando erroneo nell'import)
            Dim x As Integer
            For pos As Integer = 0 To lUpUtenti.Items.Count - 1
                ' Only rows with an empty Tag are given an index. That includes rows added by
                ' Upload_AddToList.
                If Not lUpUtenti.Items(pos).Tag.ToString = "" Then Continue For
                x = 1
                Dim check As Boolean = False
                ' Searches upward from 1 for the first value that no row uses as its Tag. For
                ' example, with Tags "1", "3" and "", the empty row gets "2", and the Tag it
                ' receives counts for the rows after it.
                Do While check = False
                    'controlla se x esiste
                    Dim trovato As Boolean = True
                    For j As Integer = 0 To lUpUtenti.Items.Count - 1
                        If lUpUtenti.Items(j).Tag.ToString = x.ToString Then
                            trovato = False
                            Exit For
                        End If
                    Next
                    'esce con trovato si trovato=1 o incrementa
                    If Not trovato Then
                        x += 1
                    Else
                        check = True
                    End If
                Loop
                'identificativo trovato
                lUpUtenti.Items(pos).Tag = x.ToString
            Next

            'Cambiamento del file utenti
            Dim kk As Integer = 0
            For Each LL In lUpUtenti.Items

                Dim userNum As String = LL.Name.Trim  'pin2
                Dim username As String = Trim(LL.SubItems(1).Text) 'Name
                Dim card As Integer = 0
                ' A card that is not numeric is saved as 0.
                If IsNumeric(Trim(LL.SubItems(2).Text)) Then 'CardNo.
                    card = Convert.ToInt32(Trim(LL.SubItems(2).Text))
                End If
                Dim pwd As String = Trim(LL.SubItems(3).Text) 'Password
                ' The group must be numeric, because Convert.ToInt32 throws on other text.
                Dim group As Integer = Convert.ToInt32(LL.SubItems(4).Text.Trim) 'Group
                Dim privilege As Integer = 0
                ' Admin is written as 14 and every other role as 0. On load, any nonzero value is
                ' read back as Admin.
                If LL.SubItems(5).Text = "Admin" Then privilege = 14
                Dim timeZones As String = LL.SubItems(1).Tag.ToString.Trim 'Fasce orarie
                Dim idUser As Integer = Convert.ToInt32(LL.Tag.ToString.Trim) 'Indice sequenziale
                Dim SingleUser(71) As Byte
                ' The fields are packed into a 72-byte record, which is then appended at offset kk
                ' in the same way as in EsportaUtentiUsb_old.
                ssruser.SetSSRUserInfoToDat(SingleUser, idUser, privilege, pwd, username, card, group, timeZones, userNum)
                Array.Copy(SingleUser, 0, cr, kk, 72)
                SingleUser = Nothing
                kk += 72
            Next
            File.WriteAllBytes(SaveFileDialog1.FileName, cr)

            MessageBox.Show("Salvataggio file completato!" & NL & NL & "E' ora possibile caricarlo sul dispositivo", "Fatto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' The list is cleared only after a successful save. Cancelling the dialog keeps the
            ' rows.
            lUpUtenti.Items.Clear()
            pUpload.Enabled = False
        End If

    End Sub

    Private Sub lUpUtenti_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lUpUtenti.SelectedIndexChanged
        UpElimina.Enabled = lUpUtenti.SelectedItems.Count > 0


    End Sub

    Private Sub UpElimina_Click(sender As Object, e As EventArgs) Handles UpElimina.Click
        If lUpUtenti.SelectedItems.Count > 0 Then
            Dim tot As Integer = lUpUtenti.SelectedItems.Count
            ' Removing from the highest selected index down keeps the lower indices valid while
            ' the selection shrinks. With three selected rows, index 2 is removed first, then 1,
            ' then 0.
            For i As Integer = 0 To tot - 1
                lUpUtenti.SelectedItems(tot - 1 - i).Remove()
            Next
        Else
            UpElimina.Enabled = False
        End If
    End Sub

#End Region

    ''' <summary>
    ''' One handler serves all three lists and sorts the list that was clicked by the clicked
    ''' column.
    ''' </summary>
    Private Sub lists_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles listReg_usb.ColumnClick, listUtenti_usb.ColumnClick, lUpUtenti.ColumnClick
        'Ordinamento organizzato da extensions
        DirectCast(sender, System.Windows.Forms.ListView).SortByColumn(DirectCast(e, System.Windows.Forms.ColumnClickEventArgs).Column)
    End Sub

End Class
