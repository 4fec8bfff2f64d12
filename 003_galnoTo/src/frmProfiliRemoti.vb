' Lists the remote profiles that belong to the current online account, shows how many of the
' allowed profiles are in use, and lets the user create, edit or request deletion of a profile.
' get_profili starts two background threads: one downloads the profiles and passes them to
' disegna_profili through Invoke, and the other downloads the counters and colours the header
' label. Selecting a list item runs popola_profilo, which fills the edit panel and stores the
' profile in tmp_profilo. The save and delete buttons send tmp_profilo to the server on the UI
' thread, so popola_profilo must have run first. Running threads are aborted before each reload
' and when the form closes.
Imports System.Threading

Public Class frmProfiliRemoti

    ''' <summary>
    ''' Worker threads are kept as fields so that a reload or closing the form can abort a request
    ''' that is still running.
    ''' </summary>
    Dim thLista, thRequest, thCounters As Thread
    ''' <summary>
    ''' Profile shown in the edit panel. For a new profile it is a fresh object with pro_id 0.
    ''' Otherwise it is the same object held in the list item's Tag, so saving writes the edited
    ''' values into that object.
    ''' </summary>
    Dim tmp_profilo As tscore.mdlCloud.ts_web_profile

    Private Sub frmProfiliRemoti_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Image index 0 of this list is the icon given to every item that disegna_profili creates.
        ApplyMouseDrag(paTutto, la_titolo, la_max_profili)

        Me.Icon = IconFromBitmap(My.Resources.user_export)

        la_max_profili.Text = ""

        Dim mygroups As ImageList = New ImageList()
        mygroups.ImageSize = New Size(32, 32)

        mygroups.Images.Add(My.Resources.user_i_black_32x32)

        li_profili.LargeImageList = mygroups

        get_profili()

    End Sub

    ''' <summary>
    ''' Resets the list and edit panel, then reloads profiles and counters asynchronously; the UI is
    ''' updated only through Invoke from the worker threads.
    ''' </summary>
    Private Sub get_profili()

        ' Captured once so both thread lambdas use the same SmartAccess instance.
        Dim smartAccess As tscore.TS_SmartAccess = APP.Services.SmartAccess

        ' Aborting the previous threads first stops an older response from filling the list or
        ' label after the new request has started.
        If Not IsNothing(thLista) Then If thLista.IsAlive Then thLista.Abort()
        If Not IsNothing(thCounters) Then If thCounters.IsAlive Then thCounters.Abort()
        la_max_profili.Text = ""

        ' Cleared so that save or delete cannot act on a profile from the previous list until a
        ' new one is selected.
        tmp_profilo = Nothing

        li_profili.Items.Clear()

        ' Only disegna_profili re-enables refresh, and it runs only when the profile response
        ' parses to a non-null array.
        bu_refresh.Enabled = False
        pa_profilo.Visible = False
        pa_pulsantoni.Visible = False
        pa_profilo.Visible = False

        thLista = New Thread(
            Sub()

                ' The profile request is made only with a positive online account id and a valid
                ' SmartAccess; otherwise the thread ends and nothing is drawn.
                If mdlComune.APP.Account.id_online > 0 AndAlso smartAccess.valid = True Then

                    Dim web_call As New tscore.mdlCloud.TS_WebCall
                    web_call.ts_command = "get_all_profiles"

                    Dim response As String = ToolKit.common.SendJson(web_call, $"{smartAccess.http_command}", APP.ProxyConf.Proxy)
                    Console.WriteLine("Risposta dal server: " & response)
                    ' The response is parsed as an array, and ReadOptions runs on every profile on
                    ' the worker thread before any of them reaches the UI.
                    Dim myProfiles = ToolKit.common.FromJson(Of tscore.mdlCloud.ts_web_profile())(response)
                    If Not IsNothing(myProfiles) Then
                        Array.ForEach(myProfiles, Sub(p)
                                                      p.ReadOptions()
                                                  End Sub)

                        ' Invoke moves the drawing onto the UI thread, because the controls cannot
                        ' be touched from this worker.
                        Me.Invoke(Sub()
                                      disegna_profili(myProfiles)
                                  End Sub)

                    End If

                End If

            End Sub)

        thLista.IsBackground = True
        thLista.Start()

        ' Unlike the list thread, the counter request is sent without checking the online id or
        ' SmartAccess validity.
        thCounters = New Thread(
            Sub()
                Dim web_call As New tscore.mdlCloud.TS_WebCall
                web_call.ts_command = "count_profiles"

                Dim response As String = ToolKit.common.SendJson(web_call, $"{smartAccess.http_command}", APP.ProxyConf.Proxy)
                Console.WriteLine("Risposta dal server: " & response)
                Dim myCounters = ToolKit.common.FromJson(Of tscore.mdlCloud.ts_web_account)(response)
                If Not IsNothing(myCounters) Then
                    Me.Invoke(Sub()
                                  ' Examples: 5/5 shows DarkRed, 8/10 leaves 2 free and shows
                                  ' Goldenrod, and 7/10 leaves 3 free and shows DarkGreen.
                                  Me.la_max_profili.Text = $"({myCounters.current_profiles.ToString}/{myCounters.max_profiles.ToString})"
                                  If myCounters.current_profiles >= myCounters.max_profiles Then
                                      Me.la_max_profili.ForeColor = Color.DarkRed
                                  ElseIf myCounters.max_profiles - myCounters.current_profiles <= 2 Then
                                      Me.la_max_profili.ForeColor = Color.Goldenrod
                                  Else
                                      Me.la_max_profili.ForeColor = Color.DarkGreen
                                  End If
                              End Sub)
                End If

            End Sub)
        thCounters.IsBackground = True
        thCounters.Start()

    End Sub

    ''' <summary>
    ''' Rebuilds the list from the downloaded profiles and keeps only those whose pro_acc_id matches
    ''' the current online id; each item's Tag holds its profile object for popola_profilo and for
    ''' the free-number search.
    ''' </summary>
    Private Sub disegna_profili(profiles() As tscore.mdlCloud.ts_web_profile)

        li_profili.Items.Clear()

        If Not IsNothing(profiles) Then
            For Each p In profiles
                If p.pro_acc_id = APP.Account.id_online Then

                    With p
                        Dim newItem As New ListViewItem
                        newItem.Tag = p
                        newItem.Text = $"{.pro_username} [{.pro_usernumber}]"
                        newItem.ImageIndex = 0
                        newItem.Font = la_profilo_stato.Font
                        ' State 1 is drawn green and state 2, the pending deletion shown by
                        ' popola_profilo, is drawn grey; any other state keeps the default colour.
                        Select Case .pro_state
                            Case 1 : newItem.ForeColor = Color.DarkGreen
                            Case 2 : newItem.ForeColor = Color.DimGray
                        End Select
                        li_profili.Items.Add(newItem)
                    End With

                End If
            Next
        End If

        ' A rebuilt list has no selection, so the panel is hidden and delete stays off until an
        ' existing profile is selected.
        pa_profilo.Visible = False
        pa_pulsantoni.Visible = True
        bu_profilo_del.Enabled = False
        bu_profilo_new.Enabled = True
        bu_refresh.Enabled = True

    End Sub

    ''' <summary>
    ''' A pro_id of 0 selects the new-profile branch; any other value shows an existing profile for
    ''' editing.
    ''' </summary>
    Private Sub popola_profilo(profilo As tscore.mdlCloud.ts_web_profile)
        If profilo.pro_id = 0 Then
            '' nuovo profilo
            tmp_profilo = New tscore.mdlCloud.ts_web_profile
            tmp_profilo.pro_acc_id = APP.Account.id_online

            nu_utente.Enabled = True
            nu_utente.Value = 1

            ' Finds the lowest user number not used by any listed item, starting from 1 and
            ' rescanning after each bump because the list is unsorted. With 1, 2 and 4 taken, the
            ' value goes 1, 2, 3, and a full pass with no match keeps 3. The search stops at
            ' Maximum even if that number is taken.
            Dim trovato As Boolean = False
            While trovato = False
                If nu_utente.Value = nu_utente.Maximum Then Exit While
                trovato = True
                For Each i As ListViewItem In li_profili.Items
                    If CType(i.Tag, tscore.mdlCloud.ts_web_profile).pro_usernumber = nu_utente.Value Then
                        trovato = False
                        nu_utente.Value += 1
                        Exit For
                    End If
                Next
            End While

            tb_username.Enabled = True
            tb_username.Text = ""

            tb_password.Enabled = True
            tb_password.Text = ""

            ' The password box is already editable for a new profile, so unlocking has no purpose
            ' here.
            bu_password_unlock.Enabled = False

            bu_profilo_cerca.Visible = True

            la_profilo_stato.Text = "REGISTRAZIONE NUOVO PROFILO"
            la_profilo_stato.ForeColor = Color.Navy

            Cb_allow_geoloc.Checked = False
            Cb_allow_history.Checked = True
            Cb_allow_record.Checked = True

            pa_profilo.Visible = True

            ' Filling the fields fires the change handlers, which enable save whenever the panel
            ' is visible. Disabling it last means save lights up only after the user edits
            ' something.
            bu_profilo_save.Enabled = False

            tb_username.Focus()

        Else
            '' profilo esistente
            If profilo.pro_usernumber = 0 Or profilo.pro_usernumber > 999999 Then
                ' Existing profiles with user number 0 or above 999999 are not shown, and the
                ' panel and tmp_profilo keep whatever they held before.
                Exit Sub
            End If

            tmp_profilo = profilo

            nu_utente.Value = profilo.pro_usernumber
            nu_utente.Enabled = False

            ' Only an active profile (state 1) may be renamed or have its password changed.
            tb_username.Enabled = (profilo.pro_state = 1)
            tb_username.Text = mdlComune.Truncate(profilo.pro_username, 20)

            tb_password.Enabled = False
            ' Masked placeholder. While the box stays disabled, save sends an empty password
            ' instead of this text.
            tb_password.Text = "********************"

            bu_password_unlock.Enabled = (profilo.pro_state = 1)

            Cb_allow_geoloc.Checked = profilo.pro_allow_geoloc
            Cb_allow_record.Checked = profilo.pro_allow_record
            Cb_allow_history.Checked = profilo.pro_allow_history

            bu_profilo_cerca.Visible = False

            ' Deletion can be requested only while the state is below 2, so a pending deletion
            ' cannot be requested again.
            bu_profilo_del.Enabled = (profilo.pro_state < 2)

            If profilo.pro_state = 2 Then
                ' The deadline is one day after pro_date_update, and hours include whole days
                ' times 24. Example: an update 20h30m ago leaves 3h30m, which shows as "mancano 3h
                ' 30m".
                Dim deadline = profilo.pro_date_update.Value.AddDays(1)
                Dim timeDiff = deadline.Subtract(Now())
                la_profilo_stato.Text = $"CANCELLAZIONE RICHIESTA{ToolKit.common.NL}mancano {timeDiff.Hours + (timeDiff.Days * 24)}h {timeDiff.Minutes}m"
                la_profilo_stato.ForeColor = Color.DimGray
            Else
                la_profilo_stato.Text = "PROFILO ATTIVO"
                la_profilo_stato.ForeColor = Color.DarkGreen
            End If

            pa_profilo.Visible = True

            bu_profilo_save.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' Stops any running request so that no Invoke targets the form after it closes.
    ''' </summary>
    Private Sub frmProfiliRemoti_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Not IsNothing(thLista) Then If thLista.IsAlive Then thLista.Abort()
        If Not IsNothing(thRequest) Then If thRequest.IsAlive Then thRequest.Abort()
        If Not IsNothing(thCounters) Then If thCounters.IsAlive Then thCounters.Abort()
    End Sub

    Private Sub quit_Click(sender As Object, e As EventArgs) Handles quit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clearing the selection fires SelectedIndexChanged, which hides the panel before
    ''' popola_profilo shows it again for a blank profile with pro_id 0.
    ''' </summary>
    Private Sub bu_profilo_new_Click(sender As Object, e As EventArgs) Handles bu_profilo_new.Click

        For Each i As ListViewItem In li_profili.Items
            i.Selected = False
        Next

        popola_profilo(New tscore.mdlCloud.ts_web_profile)

    End Sub

    ''' <summary>
    ''' Reads SelectedItems(0), so it relies on the button being enabled only while an existing
    ''' profile is selected. Two confirmations are required before anything is sent.
    ''' </summary>
    Private Sub bu_profilo_del_Click(sender As Object, e As EventArgs) Handles bu_profilo_del.Click

        If MessageBox.Show($"{li_profili.SelectedItems(0).Text}{ToolKit.common.NL}{ToolKit.common.NL}Confermare l'eliminazione del profilo ?", "Cancella Profilo", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

        If MessageBox.Show($"L'eliminazione del profilo avverrà in 24 ore{ToolKit.common.NL}Per tutta la durata del processo, il profilo non sarà utilizzabile online o riutilizzabile nel software{ToolKit.common.NL}{ToolKit.common.NL}Procedere?", "Attenzione!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then Exit Sub

        Dim web_call = New tscore.mdlCloud.TS_WebCall
        web_call.ts_command = "set_profile"
        ' State 2 is written into tmp_profilo itself, which is also the object in the list item's
        ' Tag, until the reload replaces the list.
        web_call.ts_profile = tmp_profilo
        web_call.ts_profile.pro_state = 2

        Me.Cursor = Cursors.WaitCursor

        ' Sent synchronously on the UI thread, so the form is blocked until the server answers.
        ' The wait cursor is the only feedback.
        Dim response As String = ToolKit.common.SendJson(web_call, $"{APP.Services.SmartAccess.http_command}&go=1&debug=1", APP.ProxyConf.Proxy)

        Console.WriteLine("Cancellazione profilo remoto, risposta dal server: " & response)

        Me.Cursor = Cursors.Default
        ' "1" reloads, while "0" and "2" show an error and then reload. Any other answer leaves
        ' the list and panel unchanged.
        Select Case response
            Case "1"
                get_profili()
            Case "0", "2"
                MessageBox.Show("Qualcosa è andato storto", "Operazione fallita", MessageBoxButtons.OK, MessageBoxIcon.Error)
                get_profili()
            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' Checks the fields in order and stops at the first failure: username not empty, letters and
    ''' digits only, not a reserved name, not purely numeric, then the password with the same rules
    ''' if it is editable.
    ''' </summary>
    Private Sub bu_profilo_save_Click(sender As Object, e As EventArgs) Handles bu_profilo_save.Click
        '' controllo la congruità
        tb_username.Text = tb_username.Text.Trim
        If String.IsNullOrEmpty(tb_username.Text) Then
            MessageBox.Show("Compilare campo 'Username Login'", "Attenzione!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            tb_username.Focus()
            Exit Sub
        End If
        ' Char.IsLetterOrDigit accepts any Unicode letter, so accented letters pass but spaces,
        ' underscores and dots do not.
        For Each c As Char In tb_username.Text
            If Not Char.IsLetterOrDigit(c) Then
                MessageBox.Show("Il campo 'Username Login' non può contenere spazi o caratteri speciali", "Attenzione!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                tb_username.SelectAll()
                tb_username.Focus()
                Exit Sub
            End If
        Next
        ' The comparison is made in lower case, so "Admin" and "ADMINISTRATOR" are rejected too.
        If tb_username.Text.ToLower = "admin" Or tb_username.Text.ToLower = "administrator" Then
            MessageBox.Show($"Il nome '{tb_username.Text}' è riservato e non può essere utilizzato", "Attenzione!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            tb_username.SelectAll()
            tb_username.Focus()
            Exit Sub
        End If
        ' Mixed values such as "user12" pass, but "12345" is rejected.
        If IsNumeric(tb_username.Text) Then
            MessageBox.Show("Il campo 'Username Login' non può contenere solo numeri", "Attenzione!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            tb_username.SelectAll()
            tb_username.Focus()
            Exit Sub
        End If
        ' Stays empty when the password box is disabled, that is, for an existing profile whose
        ' password was not unlocked.
        Dim password As String = ""
        If tb_password.Enabled Then
            tb_password.Text = tb_password.Text.Trim
            If String.IsNullOrEmpty(tb_password.Text) Then
                MessageBox.Show("Compilare campo 'Password Login'", "Attenzione!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                tb_password.Focus()
                Exit Sub
            End If
            For Each c As Char In tb_password.Text
                If Not Char.IsLetterOrDigit(c) Then
                    MessageBox.Show("Il campo 'Password Login' non può contenere spazi o caratteri speciali", "Attenzione!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    tb_password.SelectAll()
                    tb_password.Focus()
                    Exit Sub
                End If
            Next
            password = tb_password.Text
        End If

        '' procedo con l'invio al server
        tmp_profilo.pro_username = tb_username.Text
        tmp_profilo.pro_password = password
        tmp_profilo.pro_usernumber = nu_utente.Value
        tmp_profilo.pro_allow_geoloc = Cb_allow_geoloc.Checked
        tmp_profilo.pro_allow_history = Cb_allow_history.Checked
        tmp_profilo.pro_allow_record = Cb_allow_record.Checked
        ' Runs after the three flags are set, so the values written from them match the
        ' checkboxes.
        tmp_profilo.WriteOptionsToInt()

        Dim web_call = New tscore.mdlCloud.TS_WebCall
        web_call.ts_command = "set_profile"
        web_call.ts_profile = tmp_profilo

        Me.Cursor = Cursors.WaitCursor

        Dim response As String = ToolKit.common.SendJson(web_call, $"{APP.Services.SmartAccess.http_command}&debug=1", APP.ProxyConf.Proxy)
        ' A pro_id still at 0 means this call created the profile.
        If tmp_profilo.pro_id = 0 Then
            Console.WriteLine("Creazione profilo remoto, risposta dal server: " & response)
        Else
            Console.WriteLine("Aggiornamento profilo remoto, risposta dal server: " & response)
        End If

        Me.Cursor = Cursors.Default

        Select Case response
            Case "1"
                get_profili()
                ' get_profili has just set tmp_profilo to Nothing, but web_call still refers to
                ' the object that was sent. A pro_id of 0 therefore still identifies a creation,
                ' and that profile is handed to the summary dialog.
                If web_call.ts_profile.pro_id = 0 Then
                    '' vado alla pagina di riepilogo con l'utente ed il pass generati
                    Me.Enabled = False
                    Dim f As New dlgProfiloCreato With {
                        .profile = web_call.ts_profile
                    }
                    f.ShowDialog()
                    f.Dispose()
                    Me.Enabled = True
                End If
            Case "0", "2"
                MessageBox.Show($"Comando fallito!", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                get_profili()
            ' For "3" and "4" there is no reload, so the panel keeps the user's input for
            ' correction.
            Case "3"
                MessageBox.Show($"Il vostro account ha raggiunto il numero massimo di profili registrabili{ToolKit.common.NL}Per registrare altri profili è necessario richiedere un'ulteriore licenza SmartAccess Profiles", "Profili liberi esauriti", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Case "4"
                MessageBox.Show($"Il numero utente inserito è già registrato{ToolKit.common.NL}Utilizzare un numero utente differente, o modificare il profilo esistente", "Numero utente già registrato", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                nu_utente.Focus()
            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' Shows the edit panel only when exactly one item is selected; with no selection or several,
    ''' the panel is hidden and delete is disabled.
    ''' </summary>
    Private Sub li_profili_SelectedIndexChanged(sender As Object, e As EventArgs) Handles li_profili.SelectedIndexChanged

        If li_profili.Items.Count = 0 Then Exit Sub

        If li_profili.SelectedItems.Count <> 1 Then
            bu_profilo_del.Enabled = False
            bu_profilo_new.Enabled = True
            pa_profilo.Visible = False
            Exit Sub
        End If

        bu_profilo_new.Enabled = True
        ' The Tag set by disegna_profili is the profile object, so editing works on that same
        ' instance.
        popola_profilo(li_profili.SelectedItems(0).Tag)

    End Sub

    Private Sub bu_refresh_Click(sender As Object, e As EventArgs) Handles bu_refresh.Click
        get_profili()
    End Sub

    ''' <summary>
    ''' Clearing the text fires TextChanged, which enables save. Save then sends the new password
    ''' because the box is now enabled.
    ''' </summary>
    Private Sub bu_password_unlock_Click(sender As Object, e As EventArgs) Handles bu_password_unlock.Click
        If Not tb_password.Enabled Then tb_password.Enabled = True
        bu_password_unlock.Enabled = False
        tb_password.Text = ""
        tb_password.Focus()
    End Sub

    ''' <summary>
    ''' Any change enables save only while the panel is visible, so the value changes made while the
    ''' panel is hidden do not enable it.
    ''' </summary>
    Private Sub nu_utente_ValueChanged(sender As Object, e As EventArgs) Handles nu_utente.ValueChanged, Cb_allow_history.CheckedChanged, Cb_allow_geoloc.CheckedChanged, Cb_allow_record.CheckedChanged
        If pa_profilo.Visible Then
            bu_profilo_save.Enabled = True
        End If
    End Sub

    Private Sub tb_TextChanged(sender As Object, e As EventArgs) Handles tb_username.TextChanged, tb_password.TextChanged
        If pa_profilo.Visible Then
            bu_profilo_save.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Fills the new profile from a chosen user: the user number, the username with spaces removed
    ''' and cut to the box's MaxLength (e.g. "Mario Rossi" becomes "MarioRossi"), and the password.
    ''' </summary>
    Private Sub bu_profilo_cerca_Click(sender As Object, e As EventArgs) Handles bu_profilo_cerca.Click

        Using f As New dlgSelUser
            f.ShowDialog()
            If f.DialogResult <> DialogResult.OK Then Exit Sub
            Me.nu_utente.Value = f.selected_user.idUser
            Dim usrName As String = f.selected_user.Username.Replace(" ", "")
            If usrName.Length > Me.tb_username.MaxLength Then usrName = usrName.Substring(0, Me.tb_username.MaxLength)
            Me.tb_username.Text = usrName
            Me.tb_password.Text = f.selected_user.Pwd
            Me.bu_profilo_save.Focus()
        End Using

    End Sub

    ''' <summary>
    ''' Opens the summary dialog without assigning a profile, unlike the call made after a
    ''' successful creation.
    ''' </summary>
    Private Sub bu_info_Click(sender As Object, e As EventArgs) Handles bu_info.Click
        '' vado alla pagina di riepilogo

        Me.Enabled = False
        Dim f As New dlgProfiloCreato
        f.ShowDialog()
        f.Dispose()
        Me.Enabled = True

    End Sub

End Class
