Imports System.Management
Imports CModule
Imports MySql.Data.MySqlClient
Imports tscore
Imports tscore.mdlComune
Imports tscore.mdlTS
''' <summary>
''' Windows Forms screen that lists, creates, edits and removes access profiles. Each profile is a
''' TS_Profile loaded from MySQL by mdlTS.GetAllProfiles and shown in lwProfiles, with the object
''' itself kept in the item's Tag. Selecting an item, or pressing the new-profile button, fills the
''' paProfile editor through popola_profilo_selezionato, which sets the shared selected_profile and
''' creating_profile that the later handlers read. Field changes only enable bu_salva; the save
''' handler validates, copies the fields into the profile, calls its Save and reloads the list. A
''' pending password is carried as the value returned by frmPassword in bu_setPwd.Tag until a save
''' or a reload clears it, and what the user may edit or delete follows from comparing
''' APP.Profile.plevel with the target profile's plevel.
''' </summary>
Public Class frmProfiles

    ''' <summary>
    ''' The profile of the single selected list item, or Nothing when none or several are selected;
    ''' cancel reloads the editor from it, and save writes into this same object when not creating.
    ''' </summary>
    Dim selected_profile As TS_Profile
    ''' <summary>
    ''' True while the editor holds a new, unsaved profile; it decides whether save builds a fresh
    ''' TS_Profile(0) and how the password messages and validation behave.
    ''' </summary>
    Dim creating_profile As Boolean = False
    ''' <summary>
    ''' Lets the Shown handler add the corner logo only the first time the form is shown.
    ''' </summary>
    Dim primo_shown As Boolean = True

#Region "Form Load"

    Private Sub frmProfiles_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' In demo mode the trial banner is forced on with a fixed notice; otherwise it shows only
        ' while TimePro is on trial but not yet started, and the "off" banner only while TimePro
        ' is inactive.
        If APP.Demo Then
            pPlus_ontrial.Visible = True
            la_avviso_trial_plus.Text = "L'accesso ai profili è bloccato durante il periodo dimostrativo e richiede il modulo aggiuntivo TimePro"
            pPlus_off.Visible = False
        Else
            pPlus_ontrial.Visible = Not CType(APP.Mods.TimePro, TS_Module).started AndAlso CType(APP.Mods.TimePro, TS_Module).OnTrial
            pPlus_off.Visible = Not APP.Mods.TimePro.Active
        End If
        lPwdAvviso.Text = ""
        'carico la listview dei profili
        lwProfiles.LargeImageList = il_profiles
        ' Create and delete appear only with Plus active, and creating a profile or opening remote
        ' profiles also needs a current level of at least 3.
        bu_profili_nuovo.Visible = APP.Mods.Plus.Active
        bu_profili_elimina.Visible = APP.Mods.Plus.Active
        bu_profili_nuovo.Enabled = APP.Profile.plevel >= 3
        bu_profili_remoti.Enabled = APP.Profile.plevel >= 3
    End Sub

    Private Sub frmProfiles_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If primo_shown Then
            primo_shown = False  'ora tolgo il flag per non restare in ciclo

            Dim pbLogoBr As New PictureBox
            pbLogoBr.Anchor = AnchorStyles.Bottom + AnchorStyles.Right
            pbLogoBr.BackColor = Color.Transparent
            pbLogoBr.Size = New Size(10, 10)
            pbLogoBr.SizeMode = PictureBoxSizeMode.AutoSize
            pbLogoBr.Image = My.Resources.bg_logo_trasp
            pbLogoBr.TabIndex = 6
            pbLogoBr.TabStop = False
            ' With AutoSize the PictureBox takes the image's size once Image is set, so Width and
            ' Height here are the image's, placing it 2 pixels inside the bottom-right corner of
            ' pa_tutto.
            pbLogoBr.Location = New Point(pa_tutto.Width - pbLogoBr.Width - 2, pa_tutto.Height - pbLogoBr.Height - 2)
            pa_tutto.Controls.Add(pbLogoBr)
        End If

        ' The TimePro trial offer appears only when the module asks for its popup and can be
        ' started, outside demo mode and while Plus is inactive; answering Yes jumps to the
        ' modules screen.
        If CType(APP.Mods.TimePro, TS_Module).trial_showPopup AndAlso Not APP.Demo AndAlso CType(APP.Mods.TimePro, TS_Module).trial_startabile AndAlso
                                                                    Not APP.Mods.Plus.Active Then
            Dim trialTPro As New frmProvaModulo
            trialTPro.trial_da_avviare = APP.Mods.TimePro
            trialTPro.title_to_show = "Modulo TimePro"
            trialTPro.text_to_show = $"Il modulo aggiuntivo TimePro vi permette di impostare dei profili di accesso, definire i loro ruoli, proteggere e limitare l'accesso ai dati presenza della vostra azienda.{NL}{NL}L'interfaccia intuitiva vi permetterà di configurare il tutto in modo rapido ed immediato!"
            trialTPro.pict_to_show = My.Resources.TimePlus_small
            If trialTPro.ShowDialog() = DialogResult.Yes Then
                QuickGoToModules()
            End If
        End If
    End Sub

#End Region

#Region "Popola..."

    ''' <summary>
    ''' Popola la Listview dei Profili di accesso... 
    ''' </summary>
    Public Sub popola_lw_profiles()
        ' Opens a connection of its own and disposes it once the list is filled; callers that
        ' already hold a connection use the overload below.
        Using Cn As MySqlConnection = ToolKit.mysql.NewCN(False)
            popola_lw_profiles(Cn)
        End Using
    End Sub

    ''' <summary>
    ''' Rebuilding the list hides the editor and disables delete, because Clear removes the
    ''' previously selected item.
    ''' </summary>
    Public Sub popola_lw_profiles(ByRef Cn As MySqlConnection)
        bu_profili_elimina.Enabled = False
        'descrivo il profilo selezionato
        paProfile.Visible = False

        '=== popolo la lista dei profili registrati tramite la mia funzione al MODULE ===
        Dim prolist As List(Of TS_Profile) = mdlTS.GetAllProfiles(Cn, False)  '<-- voglio solo quelli normali !!!!!
        lwProfiles.Cursor = Cursors.Default
        lwProfiles.Clear()
        For Each p In prolist
            Dim v As New ListViewItem
            ' Levels map to icons as 6 → 4, 4 or 5 → 3, 3 → 2, 2 → 1; any other level leaves
            ' ImageIndex at its default of -1, so the item has no image.
            Select Case p.plevel
                Case 6 : v.ImageIndex = 4 'amministratore
                Case 4, 5 : v.ImageIndex = 3 'general manager
                Case 3 : v.ImageIndex = 2 'capo ufficio
                Case 2 : v.ImageIndex = 1 'operatore
            End Select
            v.Text = p.name
            ' The TS_Profile itself goes in Tag; the selection handler reads it back, and save
            ' changes that same object.
            v.Tag = p
            lwProfiles.Items.Add(v)
        Next
        Me.pa_lw_profiles.Enabled = True
    End Sub

    ''' <summary>
    ''' Levels 4, 3 and 2 are offered only when strictly below the current user's level, so a
    ''' level-4 user gets 3 and 2, and a level-3 user only 2; level 5 is never offered.
    ''' </summary>
    Private Sub popola_cbPrivilegi(Optional ByVal pro As TS_Profile = Nothing)
        cbPrivilegi.Items.Clear()
        If IsNothing(pro) Then
            'è un nuovo profilo e quindi lo creo come figlio
            If APP.Profile.plevel > 4 Then AddComboItem(cbPrivilegi, mdlTS.profile_names(APP.Lang)(4), 4)
            If APP.Profile.plevel > 3 Then AddComboItem(cbPrivilegi, mdlTS.profile_names(APP.Lang)(3), 3)
            If APP.Profile.plevel > 2 Then AddComboItem(cbPrivilegi, mdlTS.profile_names(APP.Lang)(2), 2)
            cbPrivilegi.Enabled = True
            ' A new profile starts on the highest level the user may grant, for example 4 for a
            ' level-5 or level-6 user.
            cbPrivilegi.SelectedIndex = 0
        Else
            If APP.Profile.plevel > pro.plevel Then
                If APP.Profile.plevel > 4 Then AddComboItem(cbPrivilegi, mdlTS.profile_names(APP.Lang)(4), 4)
                If APP.Profile.plevel > 3 Then AddComboItem(cbPrivilegi, mdlTS.profile_names(APP.Lang)(3), 3)
                If APP.Profile.plevel > 2 Then AddComboItem(cbPrivilegi, mdlTS.profile_names(APP.Lang)(2), 2)
                cbPrivilegi.Enabled = True
            Else
                ' For a profile at or above the user's own level, the full list is added only so
                ' its level can be shown, and the combo stays disabled.
                AddComboItem(cbPrivilegi, mdlTS.profile_names(APP.Lang)(6), 6)
                AddComboItem(cbPrivilegi, mdlTS.profile_names(APP.Lang)(4), 4)
                AddComboItem(cbPrivilegi, mdlTS.profile_names(APP.Lang)(3), 3)
                AddComboItem(cbPrivilegi, mdlTS.profile_names(APP.Lang)(2), 2)
                cbPrivilegi.Enabled = False
            End If
            SelectComboValue(cbPrivilegi, pro.plevel)
        End If
    End Sub


#End Region

#Region "Gestione Passwords"


    ''' <summary>
    ''' Passes frmPassword either the creating flag or the profile being edited. On OK it keeps the
    ''' returned value in bu_setPwd.Tag, clears it from the dialog, and compares it with the current
    ''' state to report the password as set, removed or changed.
    ''' </summary>
    Private Sub bu_setPwd_Click(sender As Object, e As EventArgs) Handles bu_setPwd.Click
        Dim setpwd As New frmPassword
        setpwd.Operazione = 1
        If creating_profile Then
            setpwd.creating_profile = creating_profile
        Else
            setpwd.profile = selected_profile
        End If
        ' The form stays disabled while the dialog is open and is re-enabled whatever the result.
        Me.Enabled = False
        If setpwd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            bu_setPwd.Tag = setpwd.storedPW
            setpwd.storedPW = ""
            ' Profile id 0 keeps its password in APP.Password rather than in md5psw, so its state
            ' is judged by whether APP.Password is empty, and an empty Tag then means removed.
            If Not creating_profile AndAlso selected_profile.id = 0 Then
                If SecureStringEqual(APP.Password, ToSecure("")) Then
                    lPwdAvviso.Text = "Passw. impostata! Salvare"
                    lPwdAvviso.ForeColor = Color.DarkGreen
                Else
                    If bu_setPwd.Tag.ToString = "" Then
                        'disabilitato
                        lPwdAvviso.Text = "Passw. rimossa! Salvare"
                        lPwdAvviso.ForeColor = Color.DarkRed
                    Else
                        lPwdAvviso.Text = "Passw. modificata! Salvare"
                        lPwdAvviso.ForeColor = Color.Indigo
                    End If
                End If
            Else
                If creating_profile Then
                    If bu_setPwd.Tag.ToString.Length > 0 Then
                        lPwdAvviso.Text = "Passw. impostata! Salvare"
                        lPwdAvviso.ForeColor = Color.DarkGreen
                    Else
                        lPwdAvviso.Text = ""
                    End If
                Else
                    ' For stored profiles a blank password is the CryptProfPwdMD5 of "" for that
                    ' id, not an empty string. A Tag equal to that hash therefore means removed,
                    ' and a Tag equal to the stored hash counts as set.
                    If selected_profile.md5psw = bu_setPwd.Tag Then
                        lPwdAvviso.Text = "Passw. impostata! Salvare"
                        lPwdAvviso.ForeColor = Color.DarkGreen
                    Else
                        If bu_setPwd.Tag.ToString = CryptProfPwdMD5(selected_profile.id, "") Then
                            lPwdAvviso.Text = "Passw. rimossa! Salvare"
                            lPwdAvviso.ForeColor = Color.DarkRed
                        Else
                            lPwdAvviso.Text = "Passw. modificata! Salvare"
                            lPwdAvviso.ForeColor = Color.Indigo
                        End If
                    End If
                End If
            End If
            ' Any OK from the dialog makes the profile savable, even when the value is unchanged.
            If Not bu_salva.Enabled Then bu_salva.Enabled = True
        End If
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Both radios share this handler, and switching fires it twice (one unchecks, one checks); the
    ''' sender and Checked tests act only on the newly checked one.
    ''' </summary>
    Private Sub rProfili_CheckedChanged(sender As Object, e As EventArgs) Handles rb_profilo_aperto.CheckedChanged, rb_profilo_password.CheckedChanged
        bu_setPwd.Enabled = rb_profilo_password.Checked
        ' paProfile is disabled while a profile is being loaded, so setting the radios then
        ' neither clears the pending value, opens the password dialog nor enables save.
        If paProfile.Enabled Then
            If sender Is rb_profilo_aperto AndAlso rb_profilo_aperto.Checked Then
                '  se il profilo non è stato modificato non inibisco la possibilità di salvare se torno indietro
                If creating_profile Then
                    lPwdAvviso.Text = ""
                    ' Choosing the open option drops any pending value, so a save then writes an
                    ' empty md5psw.
                    bu_setPwd.Tag = ""
                Else
                    lPwdAvviso.Text = ""
                    bu_setPwd.Tag = ""
                End If
            ElseIf sender Is rb_profilo_password AndAlso rb_profilo_password.Checked Then
                ' Switching to password mode opens the password dialog at once.
                bu_setPwd.PerformClick()
            End If
            bu_salva.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' True when the profile currently has no password: for id 0 when APP.Password is empty,
    ''' otherwise when md5psw equals the hash of "" for that id.
    ''' </summary>
    Private Function checkBlankPwd(ByRef profile As TS_Profile) As Boolean
        If profile.id = 0 Then
            Return SecureStringEqual(APP.Password, ToSecure(""))
        Else
            Return CryptProfPwdMD5(profile.id, "") = profile.md5psw
        End If
    End Function

#End Region

#Region "Gestione Profili remoti con iA"

    ''' <summary>
    ''' With a valid SmartAccess service the remote-profiles dialog opens, otherwise
    ''' dlgProfiloCreato; both are modal and disposed, and this form stays disabled meanwhile.
    ''' </summary>
    Private Sub bu_profili_remoti_Click(sender As Object, e As EventArgs) Handles bu_profili_remoti.Click
        Me.Enabled = False
        If APP.Services.SmartAccess.valid Then
            Dim frm As New frmProfiliRemoti
            frm.ShowDialog()
            frm.Dispose()
        Else
            Dim opz_sa As New dlgProfiloCreato
            opz_sa.ShowDialog()
            opz_sa.Dispose()
        End If
        Me.Enabled = True
    End Sub

#End Region

#Region "Creazione / Modifica Profili"

    ''' <summary>
    ''' Memorizzo il profilo selezionato ed i suoi Tag
    ''' </summary>
    Private Sub lwProfiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lwProfiles.SelectedIndexChanged
        paProfile.Visible = False
        ' Only a single selection is loaded; profile id 0 opens even without Plus, while other
        ' profiles need Plus active.
        If lwProfiles.SelectedItems.Count = 1 Then
            selected_profile = lwProfiles.SelectedItems(0).Tag
            If selected_profile.id = 0 Or APP.Mods.Plus.Active Then
                popola_profilo_selezionato(selected_profile)
            End If
        Else
            selected_profile = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Loads a profile into the editor, or prepares a blank new one when given Nothing. paProfile
    ''' is disabled first, so the change handlers fired while fields are filled neither enable save
    ''' nor run the password dialog. bu_salva is reset to disabled before paProfile is enabled again
    ''' at the end.
    ''' </summary>
    Private Sub popola_profilo_selezionato(ByVal profile As TS_Profile)
        Cursor.Current = Cursors.WaitCursor
        lPwdAvviso.Text = ""
        bu_setPwd.Tag = ""
        If Not IsNothing(profile) Then
            paProfile.Enabled = False 'inibisce l'edit temporaneamente
            'gestisco se attivare l'eliminazione del profilo 
            bu_profili_elimina.Enabled = profile.plevel < APP.Profile.plevel AndAlso Not profile.id = APP.Profile.id
            ' The name and email panel is locked for profile id 0, and Validate_Profile also skips
            ' the field checks for it.
            pa_profilo_dati.Enabled = profile.id > 0
            la_titolo_profilo.Text = "Modifica Profilo ..."
            la_titolo_profilo.Tag = profile.id.ToString
            creating_profile = False
            'assegno tutti i dati della selezione in lista
            popola_cbPrivilegi(profile)
            tb_profilo_nome.Text = profile.name
            tb_profilo_email.Text = profile.email
            ' The department can be changed only with TimePro active and only for profiles below
            ' the user's level.
            cb_profilo_dept.Enabled = APP.Mods.TimePro.Active AndAlso profile.plevel < APP.Profile.plevel
            popola_comboReparti(cb_profilo_dept, profile.dept)
            'password
            If profile.id = 0 Then
                If SecureStringEqual(APP.Password, ToSecure("")) Then
                    'senza password
                    rb_profilo_aperto.Checked = True
                Else
                    'protetto da password
                    rb_profilo_password.Checked = True
                End If
            Else
                If profile.md5psw = CryptProfPwdMD5(profile.id, "") Then
                    'il profilo è protetto da psw vuota
                    rb_profilo_aperto.Checked = True
                Else
                    rb_profilo_password.Checked = True
                End If
            End If
            bu_salva.Enabled = False
            bu_annulla.Enabled = True
            ' Editing is allowed for lower-level profiles or the user's own; any other profile is
            ' shown read-only.
            paProfile.Enabled = profile.plevel < APP.Profile.plevel Or profile.id = APP.Profile.id
        Else
            'creo un nuovo profilo
            paProfile.Enabled = False 'inibisce l'edit temporaneamente
            ' The list stays locked while creating, so the selection can't change midway; cancel
            ' and the list reload enable it again.
            pa_lw_profiles.Enabled = False 'inibisce l'edit temporaneamente
            pa_profilo_dati.Enabled = True
            la_titolo_profilo.Text = "Registrazione nuovo Profilo ..."
            la_titolo_profilo.Tag = ""
            creating_profile = True
            'assegno tutti i dati della selezione in lista
            popola_cbPrivilegi()
            tb_profilo_nome.Text = ""
            tb_profilo_email.Text = ""
            ' New profiles start with no password and department 0.
            rb_profilo_aperto.Checked = True
            cb_profilo_dept.Enabled = APP.Mods.TimePro.Active
            popola_comboReparti(cb_profilo_dept, 0)
            bu_salva.Enabled = False
            bu_annulla.Enabled = True
            paProfile.Enabled = True
        End If
        paProfile.Visible = True
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub pb_profilo_aperto_Click(sender As Object, e As EventArgs) Handles pb_profilo_aperto.Click
        If Not rb_profilo_aperto.Checked Then
            rb_profilo_aperto.Checked = True
        End If
    End Sub

    Private Sub pb_profilo_password_Click(sender As Object, e As EventArgs) Handles pb_profilo_password.Click
        If Not rb_profilo_password.Checked Then
            rb_profilo_password.Checked = True
        End If
    End Sub

    Private Sub profilo_Changed(sender As Object, e As EventArgs) Handles tb_profilo_nome.TextChanged, tb_profilo_email.TextChanged
        ' paProfile is disabled while a profile loads, so only the user's typing enables save.
        If paProfile.Enabled AndAlso Not bu_salva.Enabled Then bu_salva.Enabled = True
    End Sub

    Private Sub bu_profili_nuovo_Click(sender As Object, e As EventArgs) Handles bu_profili_nuovo.Click
        popola_profilo_selezionato(Nothing)
    End Sub

    ''' <summary>
    ''' Reloads the selected profile into the editor, discarding unsaved edits; when creating with
    ''' nothing selected, the editor just stays hidden.
    ''' </summary>
    Private Sub bu_annulla_Click(sender As Object, e As EventArgs) Handles bu_annulla.Click
        paProfile.Visible = False
        If creating_profile Then
            pa_lw_profiles.Enabled = True
        End If
        If Not IsNothing(selected_profile) Then popola_profilo_selezionato(selected_profile)
    End Sub

    Private Sub bu_salva_Click(sender As Object, e As EventArgs) Handles bu_salva.Click
        'mi trovo in modifica o in creazione di un profilo...
        If APP.Demo Then
            MessageBox.Show("Le modifiche ai profili di accesso non sono consentite durante l'uso di Time Studio in versione dimostrativa", "Operazione non consentita", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            bu_annulla.PerformClick()
        Else
            Using Cn As MySqlConnection = ToolKit.mysql.NewCN(False)
                ' On a failed validation nothing is written and the connection is simply disposed.
                If Validate_Profile() Then
                    'dopo la validazione posso procedere con l'ulteriore Salva
                    Dim p As TS_Profile
                    If creating_profile Then '-> NUOVO PROFILO
                        ' An existing profile is changed in place, so the object in the list item
                        ' takes the new values before Save is even called.
                        p = New TS_Profile(0)
                    Else
                        'profilo già esistente
                        p = selected_profile
                    End If
                    'assegno i dati
                    With p
                        .name = tb_profilo_nome.Text
                        .email = tb_profilo_email.Text
                        .plevel = cbPrivilegi.SelectedItem.value
                        ' md5psw takes whatever bu_setPwd.Tag holds at this point.
                        .md5psw = bu_setPwd.Tag.ToString
                        If APP.Mods.TimePro.Active Then
                            ' Without TimePro the department is left untouched, keeping the
                            ' object's current value.
                            .dept = cb_profilo_dept.SelectedItem.value
                        End If
                    End With
                    'mostro un messaggio ed effettuo la modifica
                    If p.Save(Cn) Then
                        ' After saving the logged-in profile, the main window title is refreshed
                        ' through Invoke on frmMain.
                        If p.id > 0 AndAlso p.id = APP.Profile.id Then
                            'ho salvato il profilo attualmente in uso e quindi lo sotituisco
                            frmMain.Invoke(Sub() frmMain.Text = APP.updated_app_name)
                        End If
                        bu_setPwd.Tag = ""
                        lPwdAvviso.Text = ""
                    End If
                    bu_salva.Enabled = False
                    ' The list is rebuilt on the same connection whatever Save returned, which
                    ' also hides the editor.
                    popola_lw_profiles(Cn)
                End If
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Trims name and email, then checks level, name and email in that order, stopping at the first
    ''' failure with a message and focus; profile id 0 skips these checks. For an existing profile
    ''' that currently has a password, a pending empty value or hash of "" asks for confirmation,
    ''' and Cancel aborts the save.
    ''' </summary>
    Public Function Validate_Profile() As Boolean
        tb_profilo_nome.Text = Trim(tb_profilo_nome.Text)
        tb_profilo_email.Text = Trim(tb_profilo_email.Text)
        If creating_profile OrElse selected_profile.id > 0 Then
            If cbPrivilegi.SelectedIndex < 0 Then
                MessageBox.Show("Selezionare i Privilegi da assegnare al Profilo", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                cbPrivilegi.Focus()
                Return False
            ElseIf tb_profilo_nome.TextLength = 0 Then
                MessageBox.Show("Compilare correttamente il campo Nome Profilo", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                tb_profilo_nome.Focus()
                Return False
            ElseIf Not ToolKit.common.EmailAddressCheck(tb_profilo_email.Text, False) Then
                MessageBox.Show("Compilare correttamente il campo Indirizzo Email", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                tb_profilo_email.Focus()
                Return False
            End If
        End If

        If Not creating_profile Then
            'verifico che non abbia rimosso la password dall' utente admin ... 
            If Not checkBlankPwd(selected_profile) Then
                'verifico se ho rimosso la password
                Dim p As New TS_Profile(0)
                With p
                    .id = selected_profile.id
                    .md5psw = bu_setPwd.Tag.ToString
                    .plevel = selected_profile.plevel
                    ' Both "" and the hash of "" count as removal, the same test bu_setPwd_Click
                    ' uses to report a removed password.
                    If .md5psw = "" OrElse .md5psw = CryptProfPwdMD5(.id, "") Then
                        Dim s As String = $"Questo profilo non sarà più protetto con password{NL}{NL}Continuare?"
                        If MessageBox.Show(s, "Password rimossa", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.Cancel Then
                            la_profilo_protetto.Focus()
                            Return False
                        End If
                    End If
                End With
            End If
        End If

        Return True
    End Function

    Private Sub cbPrivilegi_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbPrivilegi.SelectedIndexChanged
        Try
            ' value is read late-bound; with nothing selected SelectedItem is Nothing and the
            ' Catch clears the picture. The icons follow the list grouping: 6, 4–5, 3, 1–2.
            Select Case cbPrivilegi.SelectedItem.value
                Case 6
                    pb_privilegi.Image = My.Resources.profile_4s
                Case 5, 4
                    pb_privilegi.Image = My.Resources.profile_3s
                Case 3
                    pb_privilegi.Image = My.Resources.profile_2s
                Case 2, 1
                    pb_privilegi.Image = My.Resources.profile_1s
                Case Else
                    pb_privilegi.Image = Nothing
            End Select
        Catch ex As Exception
            pb_privilegi.Image = Nothing
        End Try
        ' Only a change made while the editor is enabled marks the profile as modified.
        If paProfile.Enabled Then bu_salva.Enabled = True
    End Sub

    Private Sub bu_profili_elimina_Click(sender As Object, e As EventArgs) Handles bu_profili_elimina.Click
        ' Repeats the rules that enabled the button (not id 0, not the user's own profile, lower
        ' level); if they no longer hold, the button is just disabled.
        If Not IsNothing(selected_profile) AndAlso selected_profile.id <> 0 AndAlso selected_profile.id <> APP.Profile.id AndAlso selected_profile.plevel < APP.Profile.plevel Then
            Dim s As String = $"{selected_profile.name} [{selected_profile.get_plevel}]{NL}{NL}Il profilo selezionavo verrà rimosso{NL}{NL}Continuare?"
            ' Any answer other than No removes the profile and reloads the list on the same
            ' connection.
            If MessageBox.Show(s, "Rimozione Profilo", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> DialogResult.No Then
                Using Cn As MySqlConnection = ToolKit.mysql.NewCN(False)
                    selected_profile.Remove(Cn)
                    popola_lw_profiles(Cn)
                End Using
            End If
        Else
            bu_profili_elimina.Enabled = False
        End If
    End Sub

    Private Sub linkPlus_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles linkPlus.LinkClicked
        QuickGoToModules()
    End Sub

    Private Sub cb_profilo_dept_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_profilo_dept.SelectedIndexChanged
        ' Enabled reads False while paProfile is disabled during loading, so only the user's own
        ' choice enables save.
        If cb_profilo_dept.Enabled Then bu_salva.Enabled = True
    End Sub

#End Region

End Class
