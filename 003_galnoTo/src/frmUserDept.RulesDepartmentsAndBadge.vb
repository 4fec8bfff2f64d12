' Drives part of the user and department editor: the rounding rules tab, department create, rename
' and delete, the badge and PIN fields, user deletion, photo selection and the tree refresh. The
' rounding handlers share the rules_dontsave flag. Code that fills controls raises it, so the
' change events fired by that filling skip calcTimeSettings. calcTimeSettings otherwise copies
' every rounding control into the TS_TimeSettings held in tabUtente_regole.Tag and saves it. For
' departments, rep_nuovo.Tag works as a mode switch ("0" while creating, "1" while viewing), and
' rep_salva.Tag holds the selected node's subject for the save, cancel and delete handlers.
Imports System.Web
Imports tscore
Imports System.IO
Imports MySql.Data.MySqlClient
Imports ToolKit
Imports ToolKit.common
Partial Public Class frmUserDept
    Inherits System.Windows.Forms.Form

#Region "Regole"

    ''' <summary>
    ''' Switches the hours rounding rule of SEL between the custom option and the other radio
    ''' choices, acting only when a button becomes checked. Custom loads and saves a TS_Rule and
    ''' keeps the settings in the tab Tag. Any other choice deletes the rule record, rebuilds SEL's
    ''' rules through FrmUserDeptDepartmentTree and clears the Tag.
    ''' </summary>
    Private Sub RB_Rules_Round_CheckedChanged(sender As Object, e As EventArgs)
        ' For the subject with id 1 and type 0 the radio buttons change nothing here.
        If SEL.id = 1 AndAlso SEL.type = 0 Then
            Exit Sub
        End If
        Dim rb As RadioButton = CType(sender, RadioButton)
        If rb.Checked = True Then
            ' Raised before the controls are refilled, so the combo and NUD handlers fired by
            ' TimeSetting_To_Interface do not save half-loaded values.
            rules_dontsave = True

            ' The rounding panels can be edited only while the custom option is the checked one.
            Pa_Rules_RoundingTotal.Enabled = rb Is RB_Rules_Round_Custom AndAlso rb.Checked
            Pa_Rules_RoundingInOut.Enabled = rb Is RB_Rules_Round_Custom AndAlso rb.Checked

            'aggiorna le interfacce dipendenti

            Dim TimeSet_temp As New TS_TimeSettings(SEL.id, SEL.type)
            ' One connection serves both the rule lookup and the save or delete that follows.
            Using cn = mysql.NewCN()
                Dim R As New TS_Rule(TS_Rules_Codes.ArrotondamentoOre, SEL.id, SEL.type, cn)
                If rb Is RB_Rules_Round_Custom Then

                    ' Loads the rounding from rule R into the temporary settings, then saves them
                    ' with the same connection.
                    TimeSet_temp.Load_Rounding(R)
                    TimeSet_temp.Save_Rounding(cn)

                    ' calcTimeSettings reads this Tag, so storing the settings here is what lets
                    ' later edits of the controls be saved.
                    tabUtente_regole.Tag = TimeSet_temp

                Else
                    R.delete(cn) 'serve solo per pulire il db nel caso in cui per una regola non si ha bisogno di un record


                    FrmUserDeptDepartmentTree.FillRules(SEL)
                    Dim cr = FrmUserDeptDepartmentTree.GetRules(SEL)
                    TimeSet_temp.Load_Rounding(cr)
                    ' With Nothing in the Tag, any call to calcTimeSettings throws on the null r
                    ' and only logs it to the console, so control edits are not written.
                    tabUtente_regole.Tag = Nothing

                End If
            End Using


            ' Runs in both branches, so the controls always show the rounding just loaded, whether
            ' custom or rebuilt from the tree.
            TimeSetting_To_Interface(TimeSet_temp) 'aggiorna i controlli nella pagina in base alle regole

            rules_dontsave = False
        End If
    End Sub

    ''' <summary>
    ''' Shared by the three rounding mode combos. It picks the NUD, hint label and rounding type
    ''' that match the sender. It lets mdlTS reconfigure that NUD for the chosen mode under
    ''' rules_dontsave, so the NUD's own ValueChanged handler does not save midway, and then saves
    ''' once through calcTimeSettings.
    ''' </summary>
    Private Sub Cb_Regole_Round_SelectedIndexChanged(sender As Object, e As EventArgs) Handles _
            Cb_Regole_RoundOut.SelectedIndexChanged,
            Cb_Regole_RoundIn.SelectedIndexChanged,
            Cb_Regole_RoundTotal.SelectedIndexChanged


        Dim cbRound = DirectCast(sender, ComboBox)
        If cbRound.Items.Count > 0 And rules_dontsave = False Then
            Dim nud As NumericUpDown = Nothing
            Dim lb_hint As Label = Nothing

            Dim neg As Boolean = False

            Dim rt As mdlTS.rounding_nud_type = Nothing
            Select Case True
                Case sender Is Cb_Regole_RoundTotal : nud = Nud_RoundTotal
                    lb_hint = La_RoundTotal_hint
                    rt = mdlTS.rounding_nud_type.RoundTotal
                Case sender Is Cb_Regole_RoundIn : nud = Nud_RoundIn
                    lb_hint = La_RoundIn_hint
                    rt = mdlTS.rounding_nud_type.RoundIn
                    ' Only entry rounding asks Prepara_Rounding_NUD for negative values.
                    neg = True
                Case sender Is Cb_Regole_RoundOut : nud = Nud_RoundOut
                    lb_hint = La_RoundOut_hint
                    rt = mdlTS.rounding_nud_type.RoundOut


            End Select

            rules_dontsave = True
            mdlTS.Prepara_Rounding_NUD(nud, cbRound.SelectedItem.value, negative:=neg, lb_hint:=lb_hint, rounding_nud_type:=rt)
            rules_dontsave = False
            calcTimeSettings()
        End If
    End Sub


    ''' <summary>
    ''' A selected value below 0 means overtime has no special rounding. The NUD and its
    ''' descriptions are then hidden and the NUD is reset, while values of 0 or more show them and
    ''' configure the NUD for that mode.
    ''' </summary>
    Private Sub Cb_Regole_RoundOvertime_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cb_Regole_RoundOvertime.SelectedIndexChanged
        If Cb_Regole_RoundOvertime.Items.Count > 0 And rules_dontsave = False Then
            rules_dontsave = True

            Nud_RoundOvertime.Visible = Cb_Regole_RoundOvertime.SelectedItem.value >= 0
            la_OT_round_desc.Visible = Cb_Regole_RoundOvertime.SelectedItem.value >= 0
            la_OT_round_desc_min.Visible = Cb_Regole_RoundOvertime.SelectedItem.value >= 0


            If Cb_Regole_RoundOvertime.SelectedItem.Value > -1 Then
                mdlTS.Prepara_Rounding_NUD(Nud_RoundOvertime, Cb_Regole_RoundOvertime.SelectedItem.value, lb_hint:=La_RoundOvertime_hint,
                                           rounding_nud_type:=mdlTS.rounding_nud_type.RoundOvertime)
            Else
                ' Passes 0 as both mode and value, with negatives disabled, so the hidden NUD
                ' carries nothing over.
                mdlTS.Prepara_Rounding_NUD(Nud_RoundOvertime, 0, 0, lb_hint:=La_RoundOvertime_hint, rounding_nud_type:=mdlTS.rounding_nud_type.RoundOvertime,
                                   neg_enable:=False)
            End If
            rules_dontsave = False
            calcTimeSettings()
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the hint label that belongs to the changed NUD and then saves. It is skipped
    ''' entirely while controls are being filled.
    ''' </summary>
    Private Sub CalcoliOrari_WithHint_ValueChanged(sender As Object, e As EventArgs) _
        Handles Nud_RoundIn.ValueChanged, Nud_RoundOvertime.ValueChanged, Nud_RoundOut.ValueChanged, Nud_RoundTotal.ValueChanged
        If rules_dontsave = True Then Exit Sub
        Dim nud As NumericUpDown = DirectCast(sender, NumericUpDown)

        Dim lbl As Label = Nothing
        Dim tipoRound As mdlTS.rounding_nud_type = Nothing
        Select Case True
            Case sender Is Nud_RoundIn
                lbl = La_RoundIn_hint
                tipoRound = mdlTS.rounding_nud_type.RoundIn
            Case sender Is Nud_RoundOut
                lbl = La_RoundOut_hint
                tipoRound = mdlTS.rounding_nud_type.RoundOut
            Case sender Is Nud_RoundTotal
                lbl = La_RoundTotal_hint
                tipoRound = mdlTS.rounding_nud_type.RoundTotal
            Case sender Is Nud_RoundOvertime
                lbl = La_RoundOvertime_hint
                tipoRound = mdlTS.rounding_nud_type.RoundOvertime
        End Select

        mdlTS.Write_Round_Hint(lbl, nud, tipoRound)
        calcTimeSettings()


    End Sub

    ''' <summary>
    ''' Copies the rounding combos and NUD values into the TS_TimeSettings kept in
    ''' tabUtente_regole.Tag and saves it unless save_db is False. An empty combo leaves its mode
    ''' field as it was, but the matching NUD value is still copied. Any exception, including a Tag
    ''' of Nothing, is only written to the console.
    ''' </summary>
    Private Sub calcTimeSettings(Optional save_db As Boolean = True)
        If rules_dontsave = True Then Exit Sub
        Dim r As TS_TimeSettings = tabUtente_regole.Tag

        Try


            If Cb_Regole_RoundTotal.Items.Count > 0 Then
                r.Round = CInt(Cb_Regole_RoundTotal.SelectedItem.Value)
            End If
            r.RoundOver = CInt(Nud_RoundTotal.Value)

            ' Overtime fields are written only when the Planner module is active or the app runs
            ' as a demo, matching when the overtime combo is enabled.
            If APP.Mods.Planner.Active Or APP.Demo Then
                If Cb_Regole_RoundOvertime.Items.Count > 0 Then
                    ' A selected -1 gives Overtime_UseSpecialRound = False and, through the clamp
                    ' below, Overtime_Round = 0. A selected 5 gives True and 5.
                    r.Overtime_UseSpecialRound = Cb_Regole_RoundOvertime.SelectedItem.Value >= 0
                    r.Overtime_Round = Cb_Regole_RoundOvertime.SelectedItem.value

                    If r.Overtime_Round < 0 Then
                        r.Overtime_Round = 0
                    End If
                    ' A negative NUD value is stored as 0.
                    r.Overtime_RoundOver = CInt(If(Nud_RoundOvertime.Value >= 0, Nud_RoundOvertime.Value, 0))

                End If
            End If

            If Cb_Regole_RoundIn.Items.Count > 0 Then
                r.RoundIn = CInt(Cb_Regole_RoundIn.SelectedItem.value)
            End If
            r.RoundIn_Over = CInt(Nud_RoundIn.Value)


            If Cb_Regole_RoundOut.Items.Count > 0 Then
                r.RoundOut = CInt(Cb_Regole_RoundOut.SelectedItem.value)
            End If
            r.RoundOut_Over = CInt(Nud_RoundOut.Value)



            If save_db Then
                ' Called here without a connection, unlike the overload taking cn in the radio
                ' handler.
                r.Save_Rounding()
            End If


        Catch ex As Exception
            Console.WriteLine("EX calcTimeSettings: " & ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Fills the rounding controls from ts with rules_dontsave raised, so none of the change
    ''' handlers save during the load. Each combo is repopulated and set to ts's value. ts is then
    ''' overwritten with whatever the combo actually selected, and that value configures the
    ''' matching NUD.
    ''' </summary>
    Private Sub TimeSetting_To_Interface(ts As TS_TimeSettings)

        rules_dontsave = True

        mdlTS.PopulateRoundingCombo(Cb_Regole_RoundTotal)
        mdlComune.SelectComboValue(Cb_Regole_RoundTotal, ts.Round)
        ' Writing the selection back keeps ts in line with the combo when SelectComboValue could
        ' not select ts.Round exactly.
        ts.Round = Cb_Regole_RoundTotal.SelectedItem.value

        mdlTS.Prepara_Rounding_NUD(Nud_RoundTotal, ts.Round, ts.RoundOver, Nothing, La_RoundTotal_hint, mdlTS.rounding_nud_type.RoundTotal, True)

        mdlTS.PopulateRoundingCombo(Cb_Regole_RoundIn)
        mdlComune.SelectComboValue(Cb_Regole_RoundIn, ts.RoundIn)
        ts.RoundIn = Cb_Regole_RoundIn.SelectedItem.value
        ' Entry rounding is the only one set up with negative values allowed, as in the combo
        ' handler.
        mdlTS.Prepara_Rounding_NUD(Nud_RoundIn, ts.RoundIn, ts.RoundIn_Over, True, La_RoundIn_hint, mdlTS.rounding_nud_type.RoundIn, True)

        mdlTS.PopulateRoundingCombo(Cb_Regole_RoundOut)
        mdlComune.SelectComboValue(Cb_Regole_RoundOut, ts.RoundOut)
        ts.RoundOut = Cb_Regole_RoundOut.SelectedItem.value
        mdlTS.Prepara_Rounding_NUD(Nud_RoundOut, ts.RoundOut, ts.RoundOut_Over, Nothing, La_RoundOut_hint, mdlTS.rounding_nud_type.RoundOut, True)

        mdlTS.PopulateOverTimeRoundingCombo(Cb_Regole_RoundOvertime)
        ' Without special overtime rounding the combo is set to -1 and the NUD is zeroed with
        ' negatives off, the same state the overtime combo handler produces for values below 0.
        If ts.OT_UseSpecialRound Then
            mdlComune.SelectComboValue(Cb_Regole_RoundOvertime, ts.OT_Round)
            mdlTS.Prepara_Rounding_NUD(Nud_RoundOvertime, ts.OT_Round, ts.OT_RoundOver, Nothing, La_RoundOvertime_hint, mdlTS.rounding_nud_type.RoundOvertime, True)
        Else
            mdlComune.SelectComboValue(Cb_Regole_RoundOvertime, -1)
            mdlTS.Prepara_Rounding_NUD(Nud_RoundOvertime, 0, 0, Nothing, Nothing, Nothing, False)

        End If

        ' Overtime rounding can be chosen only in demo mode or with the Planner module active.
        Cb_Regole_RoundOvertime.Enabled = APP.Demo OrElse APP.Mods.Planner.Active 'proroga temporanea

        ' Same visibility rule as the overtime combo handler: shown only for selected values of 0
        ' or more.
        Nud_RoundOvertime.Visible = Cb_Regole_RoundOvertime.SelectedItem.value >= 0

        la_OT_round_desc.Visible = Cb_Regole_RoundOvertime.SelectedItem.value >= 0
        la_OT_round_desc_min.Visible = Cb_Regole_RoundOvertime.SelectedItem.value >= 0

        rules_dontsave = False


    End Sub


#End Region


#Region "Storico"
    Private Sub popola_tabUtente_storico(ISel As IUserDept)
        ScriviPeriodo()
    End Sub

#End Region

#Region "REPARTO"

    ''' <summary>
    ''' Id 0 puts the department tab in create mode. The name gets a placeholder, rep_nuovo turns
    ''' into Cancel with Tag "0", save is enabled, delete, tools and new user are disabled, and the
    ''' tree is locked until save or cancel. Any other id gives view mode, with Tag "1" and the name
    ''' read from ts_Depts.
    ''' </summary>
    Private Sub popola_tabUtente_reparto(Subject As IUserDept)

        ' rep_salva_Click and rep_elimina_Click cast this to TS_Department, and Cancel in
        ' rep_nuovo_Click passes it back to popola_tabUtente.
        rep_salva.Tag = tUtenti.SelectedNode.Tag

        If Subject.id = 0 Then
            ' The tab is disabled while fields are written, so txRep_TextChanged does not treat
            ' the placeholder as a user edit.
            tabUtente.Enabled = False
            txRep_nome.Text = "Nuovo Reparto"

            rep_nuovo.Text = "Annulla"
            rep_nuovo.Tag = "0"
            rep_nuovo.Image = My.Resources.reset_black_32x32

            rep_salva.Enabled = True

            fRep_strumenti.Enabled = False
            rep_elimina.Enabled = False
            Utenti_nuovo.Enabled = False


            tabUtente.Enabled = True
            tUtenti.Enabled = False
            Exit Sub
        End If

        'modalita visualizzare
        tabUtente.Enabled = False

        rep_nuovo.Text = "Crea sottoreparto"
        rep_nuovo.Tag = "1"
        rep_nuovo.Image = My.Resources.dept_add
        Try

            Dim rep_nome = CStr(mysql.Scalar("SELECT deptName FROM ts_Depts WHERE idDept = " & Subject.id))
            If rep_nome <> Nothing Then
                txRep_nome.Text = rep_nome
            End If
        Catch ExSql As Exception
            MessageBox.Show(ExSql.Message, "Oops!", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        ' The department with id 1 and the current profile's own department can never be deleted.
        rep_elimina.Enabled = Subject.id > 1 AndAlso Subject.id <> APP.Profile.dept

        ' Save stays off until txRep_TextChanged sees an edit made while the tab is enabled.
        rep_salva.Enabled = False
        Utenti_nuovo.Enabled = True
        fRep_strumenti.Enabled = True
        tabUtente.Enabled = True
        tUtenti.Enabled = True


    End Sub


#End Region


#Region "Reparto_Statistiche"
    Private Function popola_reparto_statistiche(idRep As Object) As Boolean
        Return True
    End Function

#End Region


#Region "BADGE"
    ''' <summary>
    ''' Keeps the card field trimmed and reduced to what GetNumbers returns. Each assignment of a
    ''' different Text raises TextChanged again, and this stops once the text is already trimmed and
    ''' equal to GetNumbers of itself. txUser_TextChanged also handles this event and enables save.
    ''' </summary>
    Private Sub txUser_Card_TextChanged(sender As Object, e As EventArgs) Handles txUser_Card.TextChanged
        txUser_Card.Text = Trim(txUser_Card.Text)
        Dim s1 = txUser_Card.Text
        Dim s2 = GetNumbers(s1)
        If s1 <> s2 Then
            txUser_Card.Text = s2
        End If

    End Sub

    ''' <summary>
    ''' Same trimming and GetNumbers filtering as the card field, applied to the PIN field.
    ''' </summary>
    Private Sub txUser_Pwd_TextChanged(sender As Object, e As EventArgs) Handles txUser_Pwd.TextChanged
        txUser_Pwd.Text = Trim(txUser_Pwd.Text)
        Dim s1 = txUser_Pwd.Text
        Dim s2 = GetNumbers(s1)
        If s1 <> s2 Then
            txUser_Pwd.Text = s2
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Deletes the user in Utenti_salva.Tag after confirmation, removing bio data, user rules,
    ''' rules, schedules, schedule exceptions and project associations before the user row.
    ''' </summary>
    Private Sub Utenti_elimina_Click(sender As Object, e As EventArgs) Handles Utenti_elimina.Click

        If MessageBox.Show(tUtenti.SelectedNode.Text & NL & NL & "Eliminare l'utente?", "Conferma eliminazione", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then Exit Sub

        Dim user As TS_User = Nothing
        Try
            Dim iuser As IUserDept = Utenti_salva.Tag
            If iuser IsNot Nothing Then
                user = New TS_User(iuser.id)

            End If

        Catch ex As Exception
            Console.WriteLine("EX Utenti_elimina: " & ex.Message)
        End Try

        ' Nothing is deleted when no user could be built or its idUser_db is 0 or less.
        If Not IsNothing(user) AndAlso user.idUser_db > 0 Then

            Using cn = mysql.NewCN
                ' Bio rows are keyed by idUser, while every other table here uses idUser_db.
                mysql.Execute("DELETE FROM ts_users_bio WHERE idUser = " & user.idUser, cn)

                mysql.Execute("DELETE FROM ts_users_rules WHERE rls_user_index = " & user.idUser_db, cn)
                mysql.Execute("DELETE FROM ts_rules WHERE rls_subj_id = @id AND rls_subj_type = @type", cn, user.idUser_db, UserDeptType.Utente)
                mysql.Execute("DELETE FROM ts_schedules WHERE idDeptUser = @idDeptUser AND typeDeptUser = @typeDeptUser", cn, user.idUser_db, UserDeptType.Utente)
                mysql.Execute("DELETE FROM ts_schedules_ex WHERE idDeptUser = @idDeptUser AND typeDeptUser = @typeDeptUser", cn, user.idUser_db, UserDeptType.Utente)
                mysql.Execute("DELETE FROM ts_projects_associations WHERE pja_type = @udtype AND pja_target_id = @user_id", cn, UserDeptType.Utente, user.idUser_db)
                mysql.Execute("DELETE FROM ts_Users WHERE ts_users.id = " & user.idUser_db)
            End Using

        End If


        ' Reset even when nothing was deleted.
        refreshUtenti = 0

    End Sub

#Region "ENABLE_UTENTI_SALVA_ANNULLA"
    ''' <summary>
    ''' Like the other change handlers in this region, it marks the user as modified only while
    ''' tabUtente is enabled, so programmatic filling of a disabled tab does not enable save or
    ''' cancel.
    ''' </summary>
    Private Sub dUser_ValueChanged(sender As Object, e As EventArgs) Handles dUser_Nascita.ValueChanged, nUser_id.ValueChanged, dUser_Assunzione.ValueChanged

        If tabUtente.Enabled = True Then

            Utenti_salva.Enabled = True
            Utenti_annulla.Enabled = True

        End If
    End Sub

    Private Sub rUser_CheckedChanged(sender As Object, e As EventArgs) Handles rUser_inattivo.CheckedChanged, rUser_privAdmin.CheckedChanged, rUser_privUser.CheckedChanged, rUser_sexF.CheckedChanged, rUser_sexM.CheckedChanged, rUser_attivo.CheckedChanged
        If tabUtente.Enabled = True Then

            Utenti_salva.Enabled = True
            Utenti_annulla.Enabled = True
        End If
    End Sub

    Private Sub txUser_TextChanged(sender As Object, e As EventArgs) Handles txUser_Naz.TextChanged, txUser_Tel2.TextChanged, txUser_Tel1.TextChanged, txUser_Mail.TextChanged, txUser_Pwd.TextChanged, txUser_Card.TextChanged, txUser_Username.TextChanged, txUser_cognome.TextChanged, txUser_nome.TextChanged, txUser_CF.TextChanged, txUser_matricola.TextChanged, txUser_ditta.TextChanged, txUser_previdenza.TextChanged, txUser_iban.TextChanged, txUser_qualifica.TextChanged
        If tabUtente.Enabled = True Then
            Utenti_salva.Enabled = True
            Utenti_annulla.Enabled = True
        End If

    End Sub
#End Region

#Region "Reparti"

    Private Sub txRep_TextChanged(sender As Object, e As EventArgs) Handles txRep_nome.TextChanged
        If tabUtente.Enabled = True Then
            rep_salva.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Hides Panel2, then either enters create mode for a new sub-department (Tag "1") or cancels
    ''' creation by reloading the department kept in rep_salva.Tag.
    ''' </summary>
    Private Sub rep_nuovo_Click(sender As Object, e As EventArgs) Handles rep_nuovo.Click

        sc_userdept.Panel2.Visible = False

        'grestione btn crea reparto/sottoreparto annulla
        If CInt(rep_nuovo.Tag.ToString) = "1" Then
            'modalita crea sottoreparto
            popola_tabUtente(tscore.UserDeptType.dept)
            ' Puts the cursor on the name field, which holds the placeholder set in create mode.
            txRep_nome.Focus()
        Else
            'modalita annulla creazione sottoreparto

            popola_tabUtente(DirectCast(rep_salva.Tag, tscore.IUserDept))


        End If
    End Sub


    Private Sub rep_salva_Click(sender As Object, e As EventArgs) Handles rep_salva.Click
        txRep_nome.Text = Trim(txRep_nome.Text)
        Dim nome_rep = txRep_nome.Text
        If nome_rep.Length = 0 Then
            MessageBox.Show("Digitare un nome per il reparto!", "Campo vuoto", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txRep_nome.Focus()
            Exit Sub
        End If
        Dim rep = CType(rep_salva.Tag, TS_Department)
        Dim id_rep = rep.IdDept

        Dim q As String
        'se tag = 0 allora crea un NUOVO reparto
        'SE non sono in crea gestisci un UPDATE
        If rep_nuovo.Tag.ToString = "0" Then
            q = "INSERT INTO ts_Depts (deptName, idUpDept) VALUES (@nomeRep, @idRepSel)"
        Else
            q = "UPDATE ts_Depts SET deptName = @nomeRep WHERE idDept = @idRepSel"
        End If

        ' refreshUtenti is reset only when the query succeeds.
        If mysql.Execute(q, nome_rep, id_rep) Then refreshUtenti = 0
    End Sub


#End Region

    'questa funzione di dice se cambiandota la combo in utente/mostra info, si debba considerare che l'utente ha modificato qualcosa
    'così da poter essere salvato o nullificato
    Private Sub cUtente_info_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cUtente_info_rep.SelectedIndexChanged, cUtente_info_gruppoTZ.SelectedIndexChanged
        ' Changing department or time zone group counts as an edit only while tabUtente is
        ' enabled.
        If tabUtente.Enabled = True Then
            Utenti_salva.Enabled = True
            Utenti_annulla.Enabled = True
        End If
    End Sub

#Region "Foto"
    ''' <summary>
    ''' Loads a photo chosen in a dialog, resizes it and shows it in pictFoto, enabling save and
    ''' cancel. Only an existing file is processed, and any error is shown in a message box.
    ''' </summary>
    Private Sub pictFoto_Click(sender As Object, e As EventArgs) Handles pictFoto.Click

        Dim foto_open As New OpenFileDialog
        foto_open.Title = "Selezionare la foto da caricare"
        foto_open.Filter = "image|*.jpg;*.bmp;*.png"
        foto_open.ShowDialog()
        Try

            If System.IO.File.Exists(foto_open.FileName) Then


                Dim imageFileInfo As New FileInfo(foto_open.FileName)
                ' Files of 5242880 bytes or more are rejected before any decoding.
                If imageFileInfo.Length >= 5242880 Then
                    MessageBox.Show("Selezionare un file più piccolo (max 5 MByte)", "Attenzione!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                ' ResizeImage targets 500×500 before the image reaches pictFoto.
                Dim image = ResizeImage(New Bitmap(foto_open.FileName), New System.Drawing.Size(500, 500), True, True, 60, True)
                ' The old image is disposed before being replaced, so its bitmap is not left
                ' alive.
                If pictFoto.Image IsNot Nothing Then pictFoto.Image.Dispose()
                pictFoto.Image = image
                ' Marks the picture as newly chosen.
                pictFoto.Tag = "1"

                Utenti_annulla.Enabled = True
                Utenti_salva.Enabled = True

            End If

        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "Si è verificato il seguente errore:", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Deletes the department kept in rep_salva.Tag after confirmation, never one with id 1 or
    ''' lower. Schedules, schedule exceptions, rules and project associations are deleted first.
    ''' Then users, child departments and profiles are moved to the parent, each step only if the
    ''' previous update returned true. The department row is deleted last.
    ''' </summary>
    Private Sub rep_elimina_Click(sender As Object, e As EventArgs) Handles rep_elimina.Click

        Dim idRep As Integer = 0
        Try
            idRep = DirectCast(rep_salva.Tag, TS_Department).IdDept

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Oops!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        If idRep <= 1 Then Exit Sub

        If MessageBox.Show(String.Format("{0}{1}{2}Eliminare il reparto?{3}{4}Tutti gli utenti, i sottoreparti ed i profili ad esso associati verranno trasferiti al reparto superiore", tUtenti.SelectedNode.Text, NL, NL, NL, NL), "Conferma eliminazione", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then
            Exit Sub
        End If

        Using cn = mysql.NewCN()

            mysql.Execute("DELETE FROM ts_schedules WHERE idDeptUser = @idDeptUser AND typeDeptUser = @typeDeptUser", cn, idRep, UserDeptType.dept)
            mysql.Execute("DELETE FROM ts_schedules_ex WHERE idDeptUser = @idDeptUser AND typeDeptUser = @typeDeptUser", cn, idRep, UserDeptType.dept)
            mysql.Execute("DELETE FROM ts_rules WHERE rls_subj_id = @idDept AND rls_subj_type = @type", cn, idRep, UserDeptType.dept)
            ' Project associations use AssociationType.Department for the subject type, not
            ' UserDeptType.
            mysql.Execute("DELETE FROM ts_projects_associations WHERE pja_type = @udtype AND pja_target_id = @dept_id", cn, AssociationType.Department, idRep)

            ' Example: deleting department 7 whose idUpDept is 3 moves 7's users, sub-departments
            ' and profiles to 3, then removes 7.
            Dim idRepSup = CInt(mysql.Scalar("Select idUpDept FROM ts_depts WHERE idDept = " & idRep, cn))

            If Not IsNothing(idRepSup) Then
                If mysql.Execute("UPDATE ts_users Set idDept = " & idRepSup & " WHERE idDept = " & idRep, cn) Then
                    If mysql.Execute("UPDATE ts_depts Set idUpDept = " & idRepSup & " WHERE idUpDept = " & idRep, cn) Then
                        If mysql.Execute("UPDATE ts_profiles SET pro_dept = @upDept WHERE pro_dept = @idDept", cn, idRepSup, idRep) Then
                            mysql.Execute("DELETE FROM ts_depts WHERE idDept = " & idRep, cn)
                        End If
                    End If

                End If
                ' Set once the parent is read, even if one of the moves did not succeed.
                refreshUtenti = 0
            End If

        End Using

    End Sub

#End Region

    ''' <summary>
    ''' Rebuilds the user tree, passing the subject of the selected node (or Nothing) to
    ''' popola_tUtenti, and shows any error in a message box.
    ''' </summary>
    Private Sub UserRefresh_Click(sender As Object, e As EventArgs) Handles UserRefresh.Click

        Try
            Dim idITree As IUserDept = Nothing
            If Not IsNothing(tUtenti.SelectedNode) Then idITree = tUtenti.SelectedNode.Tag
            popola_tUtenti(idITree)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Oops!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
