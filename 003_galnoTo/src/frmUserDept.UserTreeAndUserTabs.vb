' Drives the user/department side of the form: a tree of departments and their users, plus a tab
' control showing the selected node's details, calendar, history and time rules. The tree is
' loaded off the UI thread into the shared FrmUserDeptDepartmentTree, then turned into TreeNodes
' on the UI thread, restoring expansion, scroll position and selection. Selecting a node stores it
' in SEL and rebuilds the tab pages; the SelectedIndexChanged handler then fills only the current
' page from SEL. The info page is also the editor: it keeps its subject in Utenti_salva.Tag, and
' saving checks the e-mail and the user number against ts_users before writing a TS_User.
' New-record mode locks the tree and the New button until Utenti_annulla_Click releases them.
Imports System.IO
Imports System.Data.OleDb
Imports CModule
Imports CModule.Devices
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Imports tscore
Imports ToolKit.common
Imports ToolKit.extensions
Imports ToolKit.mysql
Imports MySql
Imports MySql.Data.MySqlClient
Imports tscore.tscore_IUserDept
Imports System.Threading

Partial Public Class frmUserDept
    Inherits Form


    ''' <summary>
    ''' Rebuilds tUtenti and returns at once, without waiting for the load; ISel, if given, is
    ''' reselected once the nodes exist (users through selNodo, departments by id).
    ''' </summary>
    Friend Sub popola_tUtenti(ISel As IUserDept)
        Me.sc_userdept.Panel2.Visible = False

        Try
            ' A reload already running or a busy BallRefreshTask makes the call a no-op; in that
            ' case refreshStato at the end is not set either.
            If (Not PopulateTreeViewTask Is Nothing) AndAlso Not PopulateTreeViewTask.IsCompleted Then
                Exit Sub
            End If

            If BallRefreshTask.IsBusy Then
                Exit Sub
            End If

            Dim myTimer As Threading.Timer
            Dim myState As Dictionary(Of String, Boolean) = Nothing
            Dim myPosState As System.Drawing.Point

            tUtenti.Enabled = False

            ' Expansion state and scroll position are captured only when there is an existing tree
            ' to restore; a first load falls back to expanding the first root.
            myState = If(tUtenti.Nodes.Count > 0, SaveTreeState(tUtenti), Nothing)
            myPosState = If(tUtenti.Nodes.Count > 0, tUtenti.GetControlScrollPos, New Point(0, 0))

            ' BeginUpdate here is paired with the EndUpdate inside the UI callback below, so the
            ' tree stays frozen and empty for the whole background load.
            tUtenti.BeginUpdate()
            tUtenti.Nodes.Clear()

            myTimer = Nothing

            ' The DepartmentTree is created once and reused; popola_tabUtente_regole also reads
            ' rules from this same instance.
            If FrmUserDeptDepartmentTree Is Nothing Then
                FrmUserDeptDepartmentTree = New DepartmentTree(False)
            End If

            Dim Tree = FrmUserDeptDepartmentTree
            ' FillTree runs on a worker thread; only the data object is touched there, never the
            ' TreeView.
            PopulateTreeViewTask = Threading.Tasks.Task.Run(Sub()
                                                                Tree.FillTree()
                                                            End Sub)

            ' One-shot timer: due time 400 ms, period Timeout.Infinite, so it fires once;
            ' IsDisposed is checked so a form closed during loading does not receive BeginInvoke.
            myTimer = New Threading.Timer(Sub()
                                              ' A slow load shows the loading label over the tree.
                                              If Not PopulateTreeViewTask.IsCompleted AndAlso Not IsDisposed Then Me.BeginInvoke(Sub() loadPB.BringToFront())
                                          End Sub, Nothing, 400, Timeout.Infinite)


            ' A second worker waits for the fill task (logging the wait), then marshals node
            ' creation onto the UI thread with Invoke, because TreeView nodes must be built on the
            ' thread that owns the control.
            Threading.Tasks.Task.Run(Sub()
                                         LogWait(PopulateTreeViewTask, "popola_tUtenti", Me.Name, Environment.StackTrace, "Waiting PopulateTreeViewTask", True)

                                         Me.Invoke(Sub()
                                                       For Each tTop In Tree.TopNodes
                                                           Dim n = DeptNode(tTop)
                                                           If n IsNot Nothing Then tUtenti.Nodes.Add(n)
                                                       Next
                                                       ' Restoring saved state takes precedence; only a
                                                       ' first load auto-expands the first root.
                                                       If myState Is Nothing Then
                                                           If tUtenti.Nodes.Count > 0 Then tUtenti.Nodes(0).Expand()
                                                       Else
                                                           RestoreTreeState(tUtenti, myState)
                                                       End If
                                                       tUtenti.EndUpdate()
                                                       tUtenti.SetControlScrollPos(myPosState)
                                                       tUtenti.Enabled = True
                                                       ' Nodes.Find matches the node Name, which is a
                                                       ' department id for departments and a database id
                                                       ' for users, so the Where filter keeps only
                                                       ' department nodes to avoid a user with the same
                                                       ' number.
                                                       If ISel IsNot Nothing Then
                                                           Dim dn = tUtenti.Nodes.Find(ISel.id, True).Where(Function(n) TypeOf n.Tag Is TS_Department).ToArray()
                                                           For Each tTop As TreeNode In tUtenti.Nodes
                                                               ' For a user selection the loop stops at the first
                                                               ' root for which selNodo returns True.
                                                               If ISel.type = UserDeptType.userType AndAlso selNodo(ISel, tTop) Then Exit For
                                                           Next
                                                           If ISel.type <> UserDeptType.userType AndAlso dn.Length > 0 Then tUtenti.SelectedNode = dn(0)
                                                       End If
                                                       If Not IsNothing(loadPB) Then
                                                           loadPB.SendToBack()
                                                       End If

                                                   End Sub)
                                     End Sub)
        Catch ex As Exception
            WriteLog("Ex[popola_tUtenti]:" & ex.Message, False)
            MessageBox.Show(ex.Message, "Oops!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            tUtenti.Nodes.Clear()
        End Try

        ' This runs as soon as the tasks are scheduled, before the tree is actually filled, and
        ' also after the exception path.
        refreshStato = True
    End Sub

    ''' <summary>A visible department's node (Name = its id) with its users (Name = their database id) and sub-departments.</summary>
    Private Function DeptNode(d As TS_Department) As TreeNode
        ' A hidden department returns Nothing, and callers skip it, so its users and all its
        ' sub-departments disappear from the tree too.
        If Not d.IsVisibile Then Return Nothing
        Dim tNode As New TreeNode(d.DeptName) With {.Name = d.IdDept, .Tag = d, .ImageIndex = 0, .SelectedImageIndex = 0}
        For Each u In d.Users
            ' Image index 0 is departments, 2 is users whose sex is "f" in any case, 1 is every
            ' other user, including those with no sex set.
            Dim img = If(u.sex IsNot Nothing AndAlso u.sex.ToLower = "f", 2, 1)
            Dim T As New TreeNode(u.GetFullNameWithID) With {.Name = u.idUser_db, .Tag = u, .ImageIndex = img, .SelectedImageIndex = img}
            If u.isAdmin Then T.NodeFont = New Font(tUtenti.Font, FontStyle.Bold)
            tNode.Nodes.Add(T)
        Next
        ' Users are added before sub-departments, so under each department its people are listed
        ' first, then its children, recursively.
        For Each s In d.SubNodes
            Dim n = DeptNode(s)
            If n IsNot Nothing Then tNode.Nodes.Add(n)
        Next
        Return tNode
    End Function

    '/ utenti
    Private Sub Utenti_nuovo_Click(sender As Object, e As EventArgs) Handles Utenti_nuovo.Click
        ' Only a profile with user-level privilege may create users; the first use also disposes
        ' the background logo and reveals the tab control.
        If CheckPrivilegi(profile_level.User, True) Then
            If Not IsNothing(pictBG_LogoiA) Then
                pictBG_LogoiA.Dispose()
                Me.tabUtente.Visible = True
            End If

            ' Hiding Panel2 first keeps tabUtente_SelectedIndexChanged from filling pages while
            ' popola_tabUtente clears and re-adds them; popola_tabUtente shows the panel again at
            ' its end.
            sc_userdept.Panel2.Visible = False
            popola_tabUtente(UserDeptType.userType)
            txUser_cognome.Focus()
        End If
    End Sub

    Private Sub txUser_Num_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txUser_Pwd.KeyPress, txUser_Card.KeyPress
        ' Shared by the password and card boxes: TrapKey gets the character code as a string, and
        ' a True result swallows the key.
        e.Handled = TrapKey(CStr(Asc(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' Leaves new-record mode: re-enables the tree and the New button that popola_tabUtente_info
    ''' disabled, and reloads the previously selected user so the editor shows saved data again.
    ''' </summary>
    Private Sub Utenti_annulla_Click(sender As Object, e As EventArgs) Handles Utenti_annulla.Click
        sc_userdept.Panel2.Visible = False
        tUtenti.Enabled = True
        Utenti_nuovo.Enabled = True
        If Not IsNothing(tUtenti.SelectedNode) Then
            If TypeOf tUtenti.SelectedNode.Tag Is TS_User Then
                '
                ' annullata selezione di un nuovo utente -> riseleziono vecchio
                '
                popola_tabUtente(CType(tUtenti.SelectedNode.Tag, IUserDept))
            End If
        End If
    End Sub

    Private Sub Utenti_salva_Click(sender As Object, e As EventArgs) Handles Utenti_salva.Click
        ' The subject stored by popola_tabUtente_info; its id is the database id, 0 for a user not
        ' yet saved.
        Dim info As IUserDept = Utenti_salva.Tag
        Dim idNew As Integer = Convert.ToInt32(nUser_id.Value)

        txUser_cognome.Text = Trim(txUser_cognome.Text)
        txUser_nome.Text = Trim(txUser_nome.Text)
        txUser_Username.Text = Trim(txUser_Username.Text)
        txUser_Naz.Text = Trim(txUser_Naz.Text)
        txUser_Mail.Text = Trim(txUser_Mail.Text)
        txUser_Tel1.Text = Trim(txUser_Tel1.Text)
        txUser_Tel2.Text = Trim(txUser_Tel2.Text)
        txUser_Card.Text = Trim(txUser_Card.Text)
        txUser_Pwd.Text = Trim(txUser_Pwd.Text)

        txUser_Naz.Text = Trim(txUser_Naz.Text)
        txUser_CF.Text = Trim(txUser_CF.Text)
        txUser_matricola.Text = Trim(txUser_matricola.Text)
        txUser_qualifica.Text = Trim(txUser_qualifica.Text)
        txUser_ditta.Text = Trim(txUser_ditta.Text)
        txUser_previdenza.Text = Trim(txUser_previdenza.Text)
        txUser_iban.Text = Trim(txUser_iban.Text)

        '
        ' controllo della mail, se presente
        '
        Dim eMail As String = txUser_Mail.Text
        ' An empty e-mail is allowed; only a non-empty one must pass EmailAddressCheck.
        If eMail.Length > 0 Then
            If Not EmailAddressCheck(eMail, False) Then
                MessageBox.Show(eMail & NL & NL & "Indirizzo eMail non valido", "Attenzione!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txUser_Mail.Focus()
                Exit Sub
            End If
        End If

        '
        ' controllo se non esiste già un utente con quel numero
        '
        Using myCN As MySqlConnection = mysql.NewCN(False)
            Dim CanProceed As Boolean = False
            Dim msgErr As String = ""
            Dim sqlChk As String

            ' When editing, the record's own row is excluded by its database id, so keeping the
            ' same number does not count as a duplicate; for a new user (id 0) any row with that
            ' number blocks the save.
            sqlChk = String.Format("SELECT idUser, CONCAT(name_last,' ',name_first) as Name FROM ts_users WHERE idUser = {0}", idNew)
            If info.id <> 0 Then
                sqlChk &= " AND id <> " & CStr(info.id)
            End If

            Try
                Dim mydt As DataTable = mysql.FillDT(sqlChk, myCN)
                If mydt.Rows.Count > 0 Then
                    Dim username As String = Trim(mydt.Rows(0).Item("Name").ToString)

                    msgErr = "Num.Utente già in uso!"
                    If username.Length > 0 Then
                        msgErr &= " (" & username & ")"
                    End If
                Else
                    CanProceed = True
                End If
            Catch ex As Exception
                CanProceed = False
                msgErr = ex.Message
            End Try

            If msgErr.Length > 0 Then
                MessageBox.Show(msgErr, "Attenzione!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            If Not CanProceed Then
                Exit Sub
            End If

            ' se sto modificando il numero, lo schema di registrazioni va perso, quindi avviso ....
            Dim IdUserLast As Boolean = False
            Dim IdUserOld As Integer = idNew

            ' For an existing record the stored number is read back; if the form's number differs,
            ' the user must confirm losing registrations and biometric data, and No cancels the
            ' whole save.
            If info.id > 0 Then
                IdUserOld = mysql.Scalar(String.Format("SELECT idUser FROM ts_users WHERE id = {0}", info.id), myCN)

                If Not IsNothing(IdUserOld) Then
                    If idNew <> IdUserOld Then
                        IdUserLast = True
                    End If
                End If
            End If

            If IdUserLast Then
                If MessageBox.Show(String.Format("Modificando il numero dell'utente, lo schema delle sue registrazioni ed i suoi dati biometrici andranno persi.{0}{1}Continuare?", NL, NL), "Attenzione!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then
                    Exit Sub
                End If
            End If


            Dim newUser As TS_User
            ' An existing user is built from its database id; a new one gets idUser_db 0 from
            ' info.id, which Save is expected to replace with the generated id.
            If info.id > 0 Then
                newUser = New TS_User(info.id)
            Else
                newUser = New TS_User
                newUser.idUser_db = info.id
            End If

            '
            ' qui i dati non di accesso
            '
            newUser.idUser = idNew

            newUser.Cognome = txUser_cognome.Text
            newUser.Nome = txUser_nome.Text
            newUser.Username = txUser_Username.Text

            newUser.enabled = rUser_attivo.Checked
            newUser.isAdmin = rUser_privAdmin.Checked

            ' Department and time-zone group come from the selected combo items' value, so both
            ' combos must have a selection or this throws.
            newUser.idDept = cUtente_info_rep.SelectedItem.value

            newUser.Card = txUser_Card.Text
            newUser.Pwd = txUser_Pwd.Text

            newUser.tzGroup = cUtente_info_gruppoTZ.SelectedItem.value

            Dim tmpVal As String
            tmpVal = ""
            ' Neither radio checked stores an empty string, which the loader maps back to both
            ' radios unchecked.
            If rUser_sexM.Checked Then
                tmpVal = "M"
            End If
            If rUser_sexF.Checked Then
                tmpVal = "F"
            End If
            newUser.sex = tmpVal

            newUser.CF = txUser_CF.Text
            newUser.code = txUser_matricola.Text
            newUser.company_code = txUser_ditta.Text

            newUser.tax_code = txUser_previdenza.Text
            newUser.bank_code = txUser_iban.Text
            newUser.specialty = txUser_qualifica.Text

            newUser.tel1 = txUser_Tel1.Text
            newUser.tel2 = txUser_Tel2.Text
            newUser.nation = txUser_Naz.Text
            newUser.bDay = dUser_Nascita.Value

            newUser.dAssunzione = dUser_Assunzione.Value

            newUser.email = eMail

            '
            ' la foto
            '
            Dim fieldFoto As String = "NULL"
            ' Image bytes are sent only when pictFoto.Tag is "1"; popola_tabUtente_info resets it
            ' to "0" on every load, so an untouched photo ends up as Pict = Nothing.
            If pictFoto.Tag.ToString = "1" Then
                Dim myStream As New MemoryStream
                If (Not IsNothing(pictFoto.Image)) Then
                    pictFoto.Image.Save(myStream, pictFoto.Image.RawFormat)
                    Dim Immagine As Byte() = myStream.ToArray()
                    fieldFoto = "?"
                    newUser.Pict = Immagine
                End If
            End If
            '
            ' rimosso lo stream dopo il passaggio all'oggetto
            '
            If fieldFoto <> "?" Then
                newUser.Pict = Nothing
            End If

            Dim lastError As UserSaveResult = Nothing
            Dim ret As String = newUser.Save(myCN, lastError, False)

            ' A result longer than one character is taken as success: the new database id is
            ' copied back into the stored subject.
            If ret.Length > 1 Then
                info.id = newUser.idUser_db

                Select Case ret.Substring(0, 1)
                    Case "2"

                End Select
            End If


            ' Setting refreshUtenti to the subject's database id happens whatever Save returned.
            refreshUtenti = info.id
        End Using
    End Sub

    Private Sub UpdateLabelWhosSelected(ISel As IUserDept)
        La_WhosSelected.Visible = Not IsNothing(ISel)

        If Not ISel Is Nothing Then
            ' Type 1 is treated as a user and cast to CTS_User for its full name; any other type
            ' shows the department name.
            If ISel.type = 1 Then
                Dim SelUser As CTS_User = ISel
                La_WhosSelected.Text = String.Format("Utente: {0}", SelUser.GetFullName.ToUpper)
            Else
                La_WhosSelected.Text = String.Format("Reparto: {0}", ISel.FullName.ToUpper)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on every tree selection: clears SEL, hides the detail panel, then rebuilds the tabs for
    ''' the node's Tag.
    ''' </summary>
    Private Sub tUtenti_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles tUtenti.AfterSelect
        If Not IsNothing(pictBG_LogoiA) Then
            pictBG_LogoiA.Dispose()
            Me.tabUtente.Visible = True
        End If

        SEL = Nothing

        Me.sc_userdept.Panel2.Visible = False

        Dim ISel As IUserDept

        ' A missing selection or a Tag that is not an IUserDept ends here; the error is shown only
        ' when APP.Debug_talk is on.
        Try
            ISel = tUtenti.SelectedNode.Tag
            popola_tabUtente(ISel)

            tUtenti.Focus()
        Catch ex As Exception

            If APP.Debug_talk = True Then
                MessageBox.Show("[Debug] tUtenti_AfterSelect :" & NL & ex.Message, "Oops!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        End Try
    End Sub

    ''' <summary>
    ''' A new record is an IUserDept of the given type with zero ids; the zero id is what puts
    ''' popola_tabUtente_info into new-user mode.
    ''' </summary>
    Private Function popola_tabUtente(NewUserDept As UserDeptType) As Boolean
        Return popola_tabUtente(NewIUserDept(NewUserDept, 0, 0))
    End Function

    Private Function popola_tabUtente(ISel As IUserDept) As Boolean
        Dim recTab As Integer

        ' The tab index is remembered before clearing, so switching between nodes keeps the same
        ' kind of page open: users get info, calendar, history, rules and departments get
        ' department, calendar, history, rules, so index 1 is the calendar for both.
        recTab = tabUtente.SelectedIndex
        tabUtente.TabPages.Clear()
        SEL = ISel

        UpdateLabelWhosSelected(ISel)

        If ISel Is Nothing Then
            Return False
        End If

        ' Calendar and history are added only for saved records (id > 0), and rules only for
        ' SuperAdmin profiles or higher; a new record shows just its first page.
        If ISel.type = UserDeptType.userType Then
            ' utente

            If Not tabUtente.TabPages.Contains(tabUtente_info) Then
                tabUtente.TabPages.Add(tabUtente_info)
            End If

            '----

            If ISel.id > 0 Then
                If Not tabUtente.TabPages.Contains(tabUtente_calendario) Then
                    tabUtente.TabPages.Add(tabUtente_calendario)
                End If

                If Not tabUtente.TabPages.Contains(tabUtente_storico) Then
                    tabUtente.TabPages.Add(tabUtente_storico)
                End If

                If APP.Profile.plevel >= profile_level.SuperAdmin Then
                    If Not tabUtente.TabPages.Contains(tabUtente_regole) Then
                        tabUtente.TabPages.Add(tabUtente_regole)
                    End If
                End If

            End If

        Else
            ' reparto
            If Not tabUtente.TabPages.Contains(tabUtente_reparto) Then
                tabUtente.TabPages.Add(tabUtente_reparto)
            End If

            If ISel.id > 0 Then
                If Not tabUtente.TabPages.Contains(tabUtente_calendario) Then
                    tabUtente.TabPages.Add(tabUtente_calendario)
                End If

                If Not tabUtente.TabPages.Contains(tabUtente_storico) Then
                    tabUtente.TabPages.Add(tabUtente_storico)
                End If

                If APP.Profile.plevel >= profile_level.SuperAdmin Then
                    If Not tabUtente.TabPages.Contains(tabUtente_regole) Then
                        tabUtente.TabPages.Add(tabUtente_regole)
                    End If
                End If


            End If


        End If

        ' Tag "1" forces the next SelectedIndexChanged to fill the page even though Panel2 is
        ' still hidden. If the index did not change, no event fires, so the handler is called
        ' directly; otherwise assigning the index raises it.
        tabUtente.Tag = "1"
        If tabUtente.SelectedIndex = recTab Then
            tabUtente_SelectedIndexChanged(tabUtente, New EventArgs) ' rinfresca ...
        Else
            tabUtente.SelectedIndex = recTab

        End If

        sc_userdept.Panel2.Visible = True

        Return True
    End Function

    Private Sub tabUtente_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabUtente.SelectedIndexChanged
        ' Fills a page only when the panel is shown or a refresh was forced; Tag goes back to "0"
        ' so the forced refresh is used once.
        If sc_userdept.Panel2.Visible Or tabUtente.Tag = "1" Then
            tabUtente.Tag = "0"
            ' Dispatch is by page Name, and every filler receives the shared SEL set by
            ' popola_tabUtente.
            Select Case tabUtente.SelectedTab.Name
                Case tabUtente_info.Name
                    popola_tabUtente_info(SEL)
                Case tabUtente_calendario.Name
                    popola_tabUtente_calendario(SEL)
                Case tabUtente_reparto.Name
                    popola_tabUtente_reparto(SEL)
                Case tabUtente_storico.Name
                    popola_tabUtente_storico(SEL)
                Case tabUtente_regole.Name
                    popola_tabUtente_regole(SEL)
            End Select
        End If
    End Sub

    Private Sub popola_tabUtente_info(Subject As IUserDept)
        ' Resets the photo-changed flag read by Utenti_salva_Click and keeps the subject on the
        ' save button, which is the only link between this page and the save handler.
        pictFoto.Tag = "0"
        pictFoto.Image = Nothing
        Utenti_salva.Tag = Subject
        User_BioDelete.Tag = Nothing

        Using myCN As MySqlConnection = mysql.NewCN(False)
            bu_info_qrcard.Visible = False
            ' The QR button can be shown only if at least one enabled device of either face type
            ' exists with the local connection mode.
            Dim QrCode_enabled As Boolean = Not IsNothing(mysql.Scalar("SELECT idDevice FROM ts_devices WHERE (devType = @modello OR devType = @modello2) AND connType = @connType AND enabled = TRUE", myCN, ts_devices.faceStation2, ts_devices.faceLite, ts_connection_mode.Locale))

            If Subject.id = 0 Then
                ' *****************
                ' popola per nuovo utente
                ' *****************
                tabUtente.Enabled = False
                ' New user: the proposed number is the highest idUser plus one, e.g. 41 gives 42;
                ' an empty table, a highest value of 999999 or more, or a query error keeps 1, and
                ' a clash is then caught by the duplicate check on save.
                tabUtente_Dati.SelectedIndex = 0

                nUser_id.Value = 1
                Try
                    Dim LastId As Integer = mysql.Scalar("SELECT idUser FROM ts_users ORDER BY idUser DESC LIMIT 1", myCN)
                    If LastId <> 0 AndAlso LastId < 999999 Then
                        nUser_id.Value = 1 + LastId
                    End If

                Catch ex As Exception
                    ' va bene 1

                End Try

                ' A record that does not exist yet has no biometric data, so the bio page is
                ' disabled and its list cleared.
                tabUtente_Dati_Bio.Enabled = False
                popola_tabUtente_info_bio()

                Dim ISel As IUserDept
                Dim idSel As Integer
                idSel = 0
                ' The department combo is preset to the selected department, or to the parent
                ' department when a user is selected; with nothing selected it gets 0.
                If Not IsNothing(tUtenti.SelectedNode) Then
                    ISel = tUtenti.SelectedNode.Tag
                    If ISel.type = UserDeptType.deptType Then
                        idSel = ISel.id
                    Else
                        idSel = ISel.parent_id
                    End If
                End If
                popola_comboReparti(cUtente_info_rep, idSel)
                '*****************

                txUser_cognome.Text = ""
                txUser_nome.Text = ""
                txUser_Username.Text = ""
                txUser_Card.Text = ""
                txUser_Pwd.Text = ""

                ' Defaults for a new user: active, normal privilege, time-zone group 1 (the entry
                ' labelled default in popola_tabUtente_combo), no sex, dates set to today.
                rUser_attivo.Checked = True
                rUser_privUser.Checked = True

                SelectComboValue(cUtente_info_gruppoTZ, 1)

                rUser_sexM.Checked = False
                rUser_sexF.Checked = False

                dUser_Nascita.Value = Today
                txUser_Naz.Text = ""
                txUser_Mail.Text = ""
                txUser_Tel1.Text = ""
                txUser_Tel2.Text = ""

                dUser_Assunzione.Value = Today
                txUser_CF.Text = ""
                txUser_matricola.Text = ""
                txUser_ditta.Text = ""
                txUser_previdenza.Text = ""
                txUser_iban.Text = ""
                txUser_qualifica.Text = ""

                ' The tree and New button stay disabled until Utenti_annulla_Click, so the
                ' selection cannot change while an unsaved record is open.
                Utenti_elimina.Enabled = False
                Utenti_salva.Enabled = True
                Utenti_annulla.Enabled = True
                tabUtente.Enabled = True
                Utenti_nuovo.Enabled = False
                tUtenti.Enabled = False

                Exit Sub
            End If

            ' *****************
            ' popola per utente esistente
            ' *****************
            tabUtente.Enabled = False

            Try
                ' The cast throws if the subject is not a TS_User; the Catch below shows the
                ' message and the buttons are still reset.
                Dim SelUser As TS_User = Subject

                If SelUser.IsInitialized Then
                    nUser_id.Value = SelUser.idUser

                    txUser_cognome.Text = SelUser.Cognome
                    txUser_nome.Text = SelUser.Nome
                    txUser_Username.Text = SelUser.Username

                    txUser_Card.Text = SelUser.Card
                    txUser_Pwd.Text = SelUser.Pwd

                    If SelUser.enabled Then
                        rUser_attivo.Checked = True
                    Else
                        rUser_inattivo.Checked = True
                    End If

                    If SelUser.isAdmin Then
                        rUser_privAdmin.Checked = True
                    Else
                        rUser_privUser.Checked = True
                    End If

                    SelectComboValue(cUtente_info_gruppoTZ, SelUser.tzGroup)

                    Select Case SelUser.sex
                        Case "M"
                            rUser_sexM.Checked = True
                        Case "F"
                            rUser_sexF.Checked = True
                        Case Else
                            rUser_sexM.Checked = False
                            rUser_sexF.Checked = False
                    End Select

                    txUser_Tel1.Text = SelUser.tel1
                    txUser_Tel2.Text = SelUser.tel2
                    txUser_CF.Text = SelUser.CF

                    txUser_matricola.Text = SelUser.code
                    txUser_ditta.Text = SelUser.company_code
                    txUser_previdenza.Text = SelUser.tax_code
                    txUser_iban.Text = SelUser.bank_code
                    txUser_qualifica.Text = SelUser.specialty

                    txUser_Mail.Text = SelUser.email
                    txUser_Naz.Text = SelUser.nation
                    dUser_Nascita.Value = SelUser.bDay

                    dUser_Assunzione.Value = SelUser.dAssunzione
                    popola_comboReparti(cUtente_info_rep, SelUser.idDept)

                    ' The photo is loaded on demand from the database and decoded from a stream
                    ' rewound to position 0; bytes that are not a valid image leave the picture
                    ' empty.
                    SelUser.GetPict(myCN)

                    If Not IsNothing(SelUser.Pict) Then
                        Try
                            Dim LogoStream As New MemoryStream
                            For Each myb As Byte In SelUser.Pict
                                LogoStream.WriteByte(myb)
                            Next

                            LogoStream.Position = 0
                            pictFoto.Image = Image.FromStream(LogoStream)
                        Catch ex As Exception
                            pictFoto.Image = Nothing
                        End Try
                    End If

                    tabUtente_Dati_Bio.Enabled = True
                    ' The delete button's Tag holds the user number (idUser), not the database id.
                    User_BioDelete.Tag = SelUser.idUser.ToString

                    popola_tabUtente_info_bio(SelUser.GetBio(myCN, True))

                    ' The QR card button needs both a suitable device and a valid e-mail.
                    bu_info_qrcard.Visible = QrCode_enabled AndAlso EmailAddressCheck(SelUser.email, False)
                End If


            Catch ex As Exception
                MessageBox.Show(ex.Message, "Oops!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try


            ' In view mode delete is available while save and cancel are off.
            Utenti_elimina.Enabled = True
            Utenti_salva.Enabled = False
            Utenti_annulla.Enabled = False
            tabUtente.Enabled = True

        End Using

    End Sub

    Public Sub popola_tabUtente_info_bio()
        popola_tabUtente_info_bio(Nothing)
    End Sub

    ''' <summary>
    ''' Always clears the list and disables delete; a null or empty list, as for a new user, leaves
    ''' it empty. Each row keeps the bio id in Name and the user number in Tag.
    ''' </summary>
    Public Sub popola_tabUtente_info_bio(BioList As List(Of bioInfo))
        lwBio.Items.Clear()

        User_BioDelete.Enabled = False

        '
        ' qui solo da scansione iniziale
        '
        If Not BioList Is Nothing Then
            If BioList.Count > 0 Then
                lwBio.BeginUpdate()

                For Each myb As bioInfo In BioList
                    Dim lvItem As New ListViewItem

                    lvItem.Name = myb.idBio.ToString
                    lvItem.Tag = myb.idUser.ToString

                    lvItem.Text = ""

                    lvItem.SubItems.Add(myb.bioIndex.ToString)
                    lvItem.SubItems.Add(myb.WriteBioType)
                    lvItem.ImageIndex = myb.ImgIndex
                    lwBio.Items.Add(lvItem)
                Next

                lwBio.EndUpdate()
            End If
        End If
    End Sub

    Private Sub popola_tabUtente_combo()
        Dim srtVal As String

        ' Fills the time-zone group combo with values 0 to 15, the text equal to the value, with 1
        ' marked as the default.
        For i As Integer = 0 To 15
            srtVal = i.ToString
            If i = 1 Then
                srtVal &= " [Predefinito]"
            End If

            AddComboItem(cUtente_info_gruppoTZ, srtVal, i)
        Next

    End Sub

    Friend Sub popola_tabUtente_regole(Subject As IUserDept)
        ' The trial panel shows in demo mode or when TimePro is on trial and not started; the off
        ' panel shows when not in demo and TimePro is inactive.
        Pa_Rules_TPro_Trial.Visible = APP.Demo OrElse (Not APP.Mods.TimePro.started AndAlso APP.Mods.TimePro.OnTrial)
        Pa_Rules_TPro_Off.Visible = Not APP.Demo And Not APP.Mods.TimePro.Active

        ' Tag ends up holding a TS_TimeSettings only when the subject has its own rounding
        ' settings (custom or the root); inherited or disabled rounding leaves it Nothing.
        tabUtente_regole.Tag = Nothing

        ' The CheckedChanged handlers are detached so that setting the radios below does not run
        ' RB_Rules_Round_CheckedChanged as if the user had clicked.
        RemoveHandler RB_Rules_Round_Eredita.CheckedChanged, AddressOf RB_Rules_Round_CheckedChanged
        RemoveHandler RB_Rules_Round_Custom.CheckedChanged, AddressOf RB_Rules_Round_CheckedChanged

        ' Department id 1 is treated as the root: it cannot inherit, so its inherit option is
        ' disabled and it edits the global APP.TimeSettings, and rounding is always enabled for
        ' it.
        Dim isAdmin As Boolean = Subject.id = 1 AndAlso Subject.type = UserDeptType.deptType
        Dim roundEnabled As Boolean = isAdmin OrElse APP.Demo OrElse APP.Mods.TimePro.Active

        RB_Rules_Round_Eredita.Enabled = Not isAdmin  ' deve essere gestito a scacchiera
        RB_Rules_Round_Custom.Enabled = roundEnabled

        Dim TSetting As New TS_TimeSettings(Subject.id, Subject.type)

        Using myCN As MySqlConnection = NewCN(False)
            If roundEnabled Then
                ' Gruppo TimeProService
                If isAdmin Then
                    ' Id = 1
                    ' rounding abilitato per tutti (eccetto default TS)
                    RB_Rules_Round_Custom.Checked = True

                    ' carico dal DB
                    TSetting = APP.TimeSettings
                    TSetting.Load()

                    tabUtente_regole.Tag = TSetting

                Else

                    ' A non-root subject either has its own rounding rule, loaded and shown as
                    ' custom, or inherits one resolved through the shared department tree, which
                    ' must already exist from popola_tUtenti.
                    Dim myRule_round As TS_Rule = New TS_Rule(mdlTS.TS_Rules_Codes.TS_Rounding, Subject.id, Subject.type, myCN)

                    If myRule_round.exist Then
                        RB_Rules_Round_Custom.Checked = True

                        ' carico dal DB
                        TSetting.Load_Rounding(myRule_round, Nothing)
                        tabUtente_regole.Tag = TSetting
                    Else
                        RB_Rules_Round_Eredita.Checked = True

                        ' carico dal DB la sola eredità
                        FrmUserDeptDepartmentTree.FillRules(Subject)

                        Dim myHerRule_round As TS_Rule = FrmUserDeptDepartmentTree.GetRules(Subject)

                        TSetting.Load_Rounding(myHerRule_round, Nothing)
                    End If
                End If
                ' The handlers are re-attached only when rounding can be edited; with rounding
                ' disabled the radios stay detached and show inherited.
                If roundEnabled Then
                    AddHandler RB_Rules_Round_Eredita.CheckedChanged, AddressOf RB_Rules_Round_CheckedChanged
                    AddHandler RB_Rules_Round_Custom.CheckedChanged, AddressOf RB_Rules_Round_CheckedChanged

                End If
            Else
                ' Without the module, the global settings are reloaded and shown read-only.
                RB_Rules_Round_Eredita.Checked = True

                APP.TimeSettings.Load(myCN)
                TSetting = APP.TimeSettings
            End If
        End Using

        ' The rounding panels are editable only when rounding is enabled and the custom option is
        ' checked.
        Pa_Rules_RoundingTotal.Enabled = roundEnabled AndAlso RB_Rules_Round_Custom.Checked
        Pa_Rules_RoundingInOut.Enabled = roundEnabled AndAlso RB_Rules_Round_Custom.Checked

        TimeSetting_To_Interface(TSetting)

    End Sub

End Class
