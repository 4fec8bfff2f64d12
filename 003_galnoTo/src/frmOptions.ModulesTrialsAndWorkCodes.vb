' Options dialog handlers: database backup and restore, links to add-on modules, free trials,
' attendance navigation and overtime rounding settings, SmartAccess switches, and the work code
' editor. Backups dump the MySQL database to a temporary .sql file and compress it into a .tsz
' archive. Restoring a backup or starting a trial can end by setting riavvia and closing frmMain.
' The work code handlers share the SelWorkCode selection and ProjectManager's in-memory list,
' which they reload from the database after each save, delete or undo. The dontsave flag stops
' setting handlers from saving while controls are being filled in by code.
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.IO
Imports CModule.tsglobal
Imports ToolKit.common
Imports ToolKit.mysql
Imports ToolKit.SharpZip

Imports tscore
Imports tscore.mdlComune
Imports tscore.mdlTS
Imports tscore.mdlCloud
Imports MySql.Data.MySqlClient

Partial Public Class frmOptions
    Inherits Form


#Region "Options LOG"
    Private Sub bu_BackupLocation_Click(sender As Object, e As EventArgs) Handles bu_BackupLocation.Click
' Keeps reopening the folder picker until the user cancels or picks a folder that passes
' checkFolder_RW.
startagain:
        Dim fldgd As New FolderBrowserDialog
        With fldgd
            .Description = "Selezionare cartella"
            .ShowNewFolderButton = True
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
            Dim dialogoutput As String = .SelectedPath
            If Not checkFolder_RW(dialogoutput) Then
                MessageBox.Show("La cartella selezionata non è valida o è protetta da scrittura", "Percorso non valido", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                GoTo startagain
            Else
                ' The save button is enabled only when the chosen path differs from the one shown,
                ' though the text change on the next line also enables it through
                ' Tb_BackupLocation_TextChanged.
                If Tb_BackupLocation.Text <> dialogoutput Then
                    Bu_BackupLocSave.Enabled = True
                End If
                Tb_BackupLocation.Text = dialogoutput
            End If
        End With
    End Sub

    Private Sub Bu_BackupLocSave_Click(sender As Object, e As EventArgs) Handles Bu_BackupLocSave.Click
        Dim target As String = Tb_BackupLocation.Text
        If checkFolder_RW(target) Then
            ' dumpPath is always stored with a trailing backslash, so "D:\Backup" is saved as
            ' "D:\Backup\" and a name can be appended straight to it.
            If target.Substring(target.Length - 1) <> "\" Then
                target += "\"
            End If
            APP.Database.dumpPath = target
            APP.Database.Save()
            Bu_BackupLocSave.Enabled = False
        Else
            Dim ms_temp As String = "La cartella selezionata non è valida o è protetta da scrittura"
            MessageBox.Show(ms_temp, "Percorso non valido", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
    ''' <summary>
    ''' Any edit to the path, typed or set by the folder picker, marks the location as unsaved.
    ''' </summary>
    Private Sub Tb_BackupLocation_TextChanged(sender As Object, e As EventArgs) Handles Tb_BackupLocation.TextChanged
        Bu_BackupLocSave.Enabled = True
    End Sub
    ''' <summary>
    ''' Builds the backup in three steps: a MySqlBackup dump to a .sql file in the temporary folder,
    ''' compression of that dump into the .tsz file the user chose, then deletion of the dump. Any
    ''' exception along the way ends in the same "Backup fallito!" message, and the details go only
    ''' to the console.
    ''' </summary>
    Private Sub Options_BackupDB_Click(sender As Object, e As EventArgs) Handles Options_BackupDB.Click
        Dim crea_backup As New SaveFileDialog
        With crea_backup
            .DefaultExt = "tsz"
            .Filter = "Database Time Studio (.tsz)|*.tsz"
            .Title = "Backup Database"
            ' The suggested name ends with the current time as year_month_day_hour_minute, so two
            ' backups made in the same minute get the same suggestion.
            .FileName = "backup_timestudio_" & Now().ToString("yyyy_MM_dd_HH_mm")
            If .ShowDialog <> Windows.Forms.DialogResult.OK Or .FileName.Length = 0 Then
                Exit Sub
            End If
        End With
        Try
            If File.Exists(crea_backup.FileName) Then
                ' An existing file with the chosen name is deleted first, so that the compressed
                ' output replaces it.
                File.Delete(crea_backup.FileName)
            End If
            Dim rand As New Random
            ' The temporary dump keeps the base name of the chosen file and takes a .sql
            ' extension, for example "archivio.tsz" gives "archivio.sql" in the temporary folder.
            Dim dump_temp_path As String = String.Format("{0}{1}.sql", CModule.tsglobal.Folder.Tmp, Path.GetFileNameWithoutExtension(crea_backup.FileName))

            Using cnT As New MySql.Data.MySqlClient.MySqlConnection(ConnectionString)
                Dim cmd As New MySql.Data.MySqlClient.MySqlCommand()
                Using mb As New MySql.Data.MySqlClient.MySqlBackup(cmd)
                    cmd.Connection = cnT
                    cnT.Open()
                    ' A second connection queries the server's max_allowed_packet while cnT is
                    ' held by the backup command.
                    Using reader_cn As New MySql.Data.MySqlClient.MySqlConnection(ConnectionString)
                        Dim c2 = ToolKit.mysql.Reader("SHOW VARIABLES LIKE 'max_allowed_packet'", reader_cn)
                        c2.Read()
                        Dim s2 As String = c2("Value").ToString()
                        If Not String.IsNullOrEmpty(s2) Then
                            Dim max_packed As Double = Double.Parse(s2)
                            ' Whenever the server returns a non-empty value, MaxSqlLength is set
                            ' to 10000.
                            mb.ExportInfo.MaxSqlLength = 10000
                        End If
                    End Using
                    mb.ExportToFile(dump_temp_path)
                    Console.WriteLine("DB dump completed '" & dump_temp_path & "'")
                    Dim compression_err As String = ""
                    ' A compression failure is written to the log and reported as a failed backup.
                    If Not CompressFileToZip(dump_temp_path, crea_backup.FileName, compression_err, "", False) Then
                        CModule.tsglobal.WriteLog(compression_err, False)
                        Throw New IOException(compression_err)
                    End If
                    Console.WriteLine("Dump compression completed '" & crea_backup.FileName & "'")
                    ' The temporary dump is deleted only after compression succeeds; on failure
                    ' the exception skips this line.
                    File.Delete(dump_temp_path)
                End Using
            End Using
            MessageBox.Show(String.Format("Backup del database eseguito con successo nel seguente percorso:{0}", NL & NL & crea_backup.FileName), "Operazione completata", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            Console.WriteLine(String.Format("EX Options_BackupDB: {0}", ex.Message))
            MessageBox.Show("Backup fallito!", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "pagina moduli aggiuntivi"

    ''' <summary>
    ''' Shared handler for the four module links; each LinkLabel's Tag holds the target passed to
    ''' Process.Start, and any failure to start it is shown in a message box.
    ''' </summary>
    Private Sub LL_mod_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Lb_LinkToAccess.LinkClicked, Lb_LinkToSync.LinkClicked, Lb_LinkToSmartExport.LinkClicked, Lb_LinkToPlus.LinkClicked
        Try
            Process.Start(CType(sender, LinkLabel).Tag.ToString)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Qualcosa è andato storto...")
        End Try
    End Sub

#End Region

#Region "workcodes"

    ''' <summary>
    ''' Reloads data only when the user enters the modules tab or the work codes tab.
    ''' </summary>
    Public Sub tabSettings_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabSettings.SelectedIndexChanged
        If tabSettings.SelectedTab.Equals(tabOptions_Moduli) Then
            ' The handler is detached while the checkbox is set from APP.Mods.SmartSync.Enabled,
            ' so that this sync does not run the checkbox's own change logic, and it is attached
            ' again afterwards.
            RemoveHandler ckSmartSync_Enabled.CheckedChanged, AddressOf ckSmartSync_Enabled_CheckedChanged
            ckSmartSync_Enabled.Checked = APP.Mods.SmartSync.Enabled
            AddHandler ckSmartSync_Enabled.CheckedChanged, AddressOf ckSmartSync_Enabled_CheckedChanged
            Disegna_Labels_Stato_Servizi()
            Write_Mod_Scadenze()
        End If
        If tabSettings.SelectedTab.Equals(tabOptions_workcodes) Then
            ' The project tree is reloaded between BeginUpdate and EndUpdate, so it is redrawn
            ' once rather than for every node.
            Tv_ProjectSelection.BeginUpdate()
            LoadProjectData(True)
            Tv_ProjectSelection.EndUpdate()
            ' The pending-changes flag of the selected code is cleared before the list is
            ' reloaded, so that later selection changes do not ask to save those edits.
            If SelWorkCode IsNot Nothing AndAlso SelWorkCode.IsModified Then
                SelWorkCode.IsModified = False
            End If
            ProjectManager.RefreshFromDB()
            RefreshWorkCodeListView(True)
        End If
    End Sub

    Private Sub PictureBox7_Click(sender As Object, e As EventArgs) Handles PictureBox7.Click
        ' Calls Secret.IsCorrect only when the modifier keys held during the click match
        ' Secret.SpecialKey exactly.
        If Control.ModifierKeys = Secret.SpecialKey Then Secret.IsCorrect(Secret.myCustomers)
    End Sub

    Private Sub PictureBox8_Click(sender As Object, e As EventArgs) Handles PictureBox8.Click
        ' Same check as PictureBox7, passing Secret.None instead.
        If Control.ModifierKeys = Secret.SpecialKey Then Secret.IsCorrect(Secret.None)
    End Sub

    Private Sub Bu_BeGinASSult_Click(sender As Object, e As EventArgs) Handles Bu_BeGinASSult.Click
' Shows the password form until it returns OK or Ignore: Ignore cancels, any other result asks
' again, and OK runs the text of Tb_AssDB as a SQL statement.
startagain:
        Dim f As New FormPassword With {
            .Pw = "scrity"
        }
        Dim res As DialogResult = f.ShowDialog
        If res = DialogResult.Ignore Then Exit Sub
        If Not res = DialogResult.OK Then GoTo startagain
        ToolKit.mysql.Execute(Tb_AssDB.Text)
    End Sub

#End Region

#Region "opzioni di navigazione presenze"

    ''' <summary>
    ''' Both radio buttons share this handler, so it runs for the button being cleared and for the
    ''' button being checked; dontsave skips saving while the form fills these controls.
    ''' </summary>
    Private Sub rNavigazionePresenze_CheckedChanged(sender As Object, e As EventArgs) Handles rNavigazionePresenze_bottoni.CheckedChanged, rNavigazionePresenze_date.CheckedChanged
        If dontsave Then Exit Sub
        If rNavigazionePresenze_bottoni.Checked Then
            APP.TimeSettings.ScrollFormat = TS_TimeSettings.ScrollFormats.BackNext
            APP.TimeSettings.Save()
            ' Button navigation works on whole months, so the selected period is snapped to its
            ' month. A start on the 17th of a 30-day month becomes the 1st at 00:00, and the end
            ' becomes the 1st at 23:59:59 plus one month minus one day, that is the 30th at
            ' 23:59:59.
            APP.UILastPeriodStartSelected = New Date(APP.UILastPeriodStartSelected.Year, APP.UILastPeriodStartSelected.Month, 1)
            APP.UILastPeriodLastSelected = (New Date(APP.UILastPeriodStartSelected.Year, APP.UILastPeriodStartSelected.Month, 1, 23, 59, 59).AddMonths(1)).AddDays(-1)
        ElseIf rNavigazionePresenze_date.Checked Then
            APP.TimeSettings.ScrollFormat = TS_TimeSettings.ScrollFormats.DatePresenzeScroll
            APP.TimeSettings.Save()
        End If
    End Sub

    Private Sub pictNavPresenze_bottoni_Click(sender As Object, e As EventArgs) Handles pictNavPresenze_bottoni.Click
        ' Clicking the picture only checks the radio button when it is not already checked, so the
        ' save runs once through rNavigazionePresenze_CheckedChanged.
        If Not rNavigazionePresenze_bottoni.Checked Then
            rNavigazionePresenze_bottoni.Checked = True
        End If
    End Sub

    Private Sub pictNavPresenze_date_Click(sender As Object, e As EventArgs) Handles pictNavPresenze_date.Click
        If Not rNavigazionePresenze_date.Checked Then
            rNavigazionePresenze_date.Checked = True
        End If
    End Sub

#End Region

#Region "opzioni smartaccess enabled"

    Private Sub ckSmartAccess_Enabled_CheckedChanged(sender As Object, e As EventArgs) Handles ckSmartAccess_Enabled.CheckedChanged
        ' Changes are saved only while panSmartAccess is enabled, so setting the checkbox from
        ' code while the panel is disabled is not saved.
        If panSmartAccess.Enabled Then
            APP.Services.SmartAccess.Enabled = ckSmartAccess_Enabled.Checked
            APP.Services.SmartAccess.Save()
            ' The background worker is started only when the service reports Active and the worker
            ' is idle, because RunWorkerAsync throws on a BackgroundWorker that is already busy.
            If APP.Services.SmartAccess.Active AndAlso Not bgSmartAccess.IsBusy Then
                bgSmartAccess.RunWorkerAsync()
            End If
        End If
    End Sub

    Private Sub ckSmartAccess_Valida_CheckedChanged(sender As Object, e As EventArgs) Handles ckSmartAccess_Valida.CheckedChanged
        If panSmartAccess.Enabled Then
            APP.Services.SmartAccess.Valida = ckSmartAccess_Valida.Checked
            APP.Services.SmartAccess.Save()

        End If
    End Sub

    Private Sub bu_profili_remoti_Click(sender As Object, e As EventArgs) Handles bu_profili_remoti.Click
        ' The remote profiles form opens only when SmartAccess is valid; the remote records button
        ' below checks Enabled instead.
        If APP.Services.SmartAccess.valid Then
            Dim f As New frmProfiliRemoti
            f.ShowDialog()
            f.Dispose()
        Else
            MessageBox.Show("Il modulo opzionale SmartAccess Cloud non è attivo", "Modulo Inattivo", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub bu_marcature_remote_Click(sender As Object, e As EventArgs) Handles bu_marcature_remote.Click
        If APP.Services.SmartAccess.Enabled Then
            ' The remote records form is kept in mdlCommon.frmRecordRemoti1 before being shown
            ' modally.
            mdlCommon.frmRecordRemoti1 = New frmRecordRemoti
            mdlCommon.frmRecordRemoti1.ShowDialog()
        Else
            MessageBox.Show("Il modulo opzionale SmartAccess Cloud non è abilitato", "Modulo Inattivo", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub


    Private Sub dbg_acc_sync_Click(sender As Object, e As EventArgs) Handles dbg_acc_sync.Click
        ' An account sync is attempted only when an account email is set.
        If APP.Account.email.Length > 0 Then
            APP.Account.ASync()
        End If
    End Sub

#End Region

#Region "trials"

    ''' <summary>
    ''' Each trial has a link and a button; the link forwards to the button through PerformClick,
    ''' and the button passes its module to trial_start.
    ''' </summary>
    Private Sub trial_start_plus_Click(sender As Object, e As EventArgs) Handles trial_start_plus.Click
        trial_start(APP.Mods.TimePro)
    End Sub

    Private Sub ll_trial_plus_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles ll_trial_plus.LinkClicked
        trial_start_plus.PerformClick()
    End Sub

    Private Sub trial_start_smartexport_Click(sender As Object, e As EventArgs) Handles trial_start_smartexport.Click
        trial_start(APP.Mods.SmartExport_Pro)
    End Sub

    Private Sub ll_trial_smartexport_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles ll_trial_smartexport.LinkClicked
        trial_start_smartexport.PerformClick()
    End Sub

    Private Sub ll_trial_smartaccess_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles ll_trial_smartaccess.LinkClicked
        trial_start_smartaccess.PerformClick()
    End Sub

    Private Sub trial_start_smartaccess_Click(sender As Object, e As EventArgs) Handles trial_start_smartaccess.Click
        trial_start(APP.Mods.SmartAccess_Pro)
    End Sub

    Private Sub ll_trial_sync_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles ll_trial_sync.LinkClicked
        trial_start_sync.PerformClick()
    End Sub

    Private Sub trial_start_sync_Click(sender As Object, e As EventArgs) Handles trial_start_sync.Click
        trial_start(APP.Mods.SmartSync_Pro)
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then asks the module to activate its trial while the wait cursor is
    ''' shown. A Nothing response is reported as a communication error and changes nothing. Any
    ''' other response is recorded through APP.Mods.mvc.Add_Trial, and the user is asked whether to
    ''' restart now.
    ''' </summary>
    Private Sub trial_start(ByVal modulo As TS_Module)
        If MessageBox.Show($"Attivare {modulo.ModName.ToString} gratuitamente per {modulo.trial_lenght.ToString} giorni ?", "Prova gratuita", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
        Dim resp As ts_web_trial
        Cursor.Current = Cursors.WaitCursor
        resp = modulo.ActivateTrial
        Cursor.Current = Cursors.Default
        If IsNothing(resp) Then
            MessageBox.Show($"Problemi di comunicazione con i servizi lanneVex, verificare la connessione ad internet e riprovare", "Errore di comunicazione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Else
            APP.Mods.mvc.Add_Trial(resp)
            Dim offerMessage As String = $"Periodo dimostrativo avviato con successo!{NL}{NL}E' necessario riavviare l'applicazione perchè le nuove funzionalità siano attive" & NL & NL & "Riavviare l'applicazione ora?"
            Dim domandareavvio As Boolean = False
            ' After a trial starts, p_trial_smartexport is disabled and the restart alert is
            ' shown, whether or not the user restarts now.
            p_trial_smartexport.Enabled = False
            La_Attivazione_Alert_Riavvio.Visible = True
            If MessageBox.Show(offerMessage, "Riavvio necessario", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                domandareavvio = True
            End If
            If domandareavvio Then
                ' riavvia is set before frmMain is closed.
                riavvia = True
                frmMain.Close()
            End If
        End If
    End Sub

#End Region

#Region "smartexport"

    Private Sub bu_open_smartexport_Click(sender As Object, e As EventArgs) Handles bu_open_smartexport.Click
        ' SmartExport opens when the module is active or the application is in demo mode;
        ' ID_UserDept is set to -1 for the form.
        If APP.Mods.SmartExport.Active Or APP.Demo Then
            Using smart_ex_form As New FrmSmartExport With {.ID_UserDept = -1}
                smart_ex_form.ShowDialog()
            End Using
        Else
            MessageBox.Show("Il modulo aggiuntivo SmartExport non è attivo", "Modulo non registrato", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

#End Region

#Region "ripristino database"

    Private Sub db_restore_da_file_Click(sender As Object, e As EventArgs) Handles db_restore_da_file.Click
        Dim f_restore As New OpenFileDialog
        With f_restore
            .DefaultExt = "tsz"
            ' Both plain .sql dumps and compressed .tsz archives are offered for restore.
            .Filter = "Database Time Studio (sql,tsz)|*.sql;*.tsz"
            .Title = "Seleziona il file di ripristino"
            .Multiselect = False
            .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile)
            If .ShowDialog <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
        End With
        ' The application is restarted only when RestoreBackupFromFile reports success; on failure
        ' the form stays open.
        If RestoreBackupFromFile(f_restore.FileName) Then
            riavvia = True
            frmMain.Close()
        End If
    End Sub

#End Region

#Region "pulizia archivio"

    Private Sub Bu_Clean_Click(sender As Object, e As EventArgs) Handles Bu_Clean.Click
        ' Cleanup runs through three checks: demo mode always refuses it, an active Plus module
        ' opens dlgCleanRecords, and otherwise the TimePro trial is offered or the store page is
        ' suggested.
        If APP.Demo Then
            MessageBox.Show("La funzionalità richiesta non è accessibile in modalità dimostrativa e richiede il modulo aggiuntivo TimePlus", "Funzione inattiva", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            If APP.Mods.Plus.Active Then
                Using fClean As New dlgCleanRecords
                    fClean.ShowDialog()
                End Using
            ElseIf APP.Mods.TimePro.trial_showPopup AndAlso APP.Mods.TimePro.trial_startabile AndAlso APP.Mods.Plus.Active = False Then
                Using fProva As New frmProvaModulo
                    fProva.trial_da_avviare = APP.Mods.TimePro
                    fProva.title_to_show = "Modulo TimePro"
                    fProva.text_to_show = $"Grazie a TimePro avrai accesso a comodi strumenti di manutenzione del vostro archivio.{NL}{NL}Un calendario ben organizzato significa orari più precisi. Time Studio sarà in grado di calcolare per voi straordinari e assenze!"
                    fProva.pict_to_show = My.Resources.TimePlus_small
                    Dim ritorno As DialogResult = fProva.ShowDialog()
                    If ritorno = DialogResult.Yes Then
                        QuickGoToModules()
                    End If
                End Using
            ElseIf MessageBox.Show($"Il vostro periodo dimostrativo di TimePlus è scaduto, per continuarne l'utilizzo è richiesto l'inserimento della licenza.{NL}{NL}Si desidera visitare la pagina del negozio?", "Periodo di prova scaduto", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                APP.Mods.TimePro.Trial_ShowPage()
            End If
        End If
    End Sub

#End Region

#Region "opzioni straordinari"

    Private Sub Cb_Regole_RoundOvertime_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cb_Regole_RoundOvertime.SelectedIndexChanged
        ' dontsave is raised while the rounding controls are refilled, so that their change events
        ' do not save half-updated settings; it is cleared before calcTimeSettings runs once.
        If Cb_Regole_RoundOvertime.Items.Count > 0 And Not dontsave Then
            dontsave = True
            ' A selected value of 0 or more is a rounding step and shows the minutes field with
            ' its labels; a negative value hides them and resets the field with 0 and 0.
            Nud_RoundOvertime.Visible = Cb_Regole_RoundOvertime.SelectedItem.value >= 0
            la_OT_round_desc.Visible = Cb_Regole_RoundOvertime.SelectedItem.value >= 0
            la_OT_round_desc_min.Visible = Cb_Regole_RoundOvertime.SelectedItem.value >= 0
            If Cb_Regole_RoundOvertime.SelectedItem.Value > -1 Then
                Prepara_Rounding_NUD(Nud_RoundOvertime, Cb_Regole_RoundOvertime.SelectedItem.value, -1, False, La_RoundOvertime_hint, rounding_nud_type.step_num)
            Else
                Prepara_Rounding_NUD(Nud_RoundOvertime, 0, 0, False, La_RoundOvertime_hint, rounding_nud_type.step_num)
            End If
            dontsave = False
            calcTimeSettings(True)
        End If
    End Sub

#End Region

#Region "Codici lavoro"

    ''' <summary>
    ''' Moves the EnableButtons PropertyChanged handler from the previous work code to the new one,
    ''' so that only the current selection updates button state; setting Nothing just detaches it.
    ''' </summary>
    Private Property SelWorkCode As TS_WorkCode
        Get
            Return _SelWorkCode
        End Get
        Set(value As TS_WorkCode)
            If _SelWorkCode IsNot Nothing Then RemoveHandler _SelWorkCode.PropertyChanged, EnableButtons
            _SelWorkCode = value
            If _SelWorkCode IsNot Nothing Then AddHandler SelWorkCode.PropertyChanged, EnableButtons
        End Set
    End Property

    Private Sub Bu_WorkCode_Add_Click(sender As Object, e As EventArgs) Handles Bu_WorkCode_Add.Click
        ' The new code exists only in memory until it is saved, which is why Undo is enabled right
        ' away.
        ProjectManager.CreateNewWorkCode()
        RefreshWorkCodeListView(refreshProjects:=False, fromNewButton:=True)
        Bu_WorkCode_Undo.Enabled = True
    End Sub

    Private Sub Bu_WorkCode_Remove_Click(sender As Object, e As EventArgs) Handles Bu_WorkCode_Remove.Click

        ' Deleting needs a selected list item and a confirmation.
        If Lv_WorkCode.SelectedItems.Count > 0 Then
            If MessageBox.Show($"Eliminare il seguente codice lavoro?{NL}{NL}{SelWorkCode.Title}",
                           "Conferma rimozione",
                           MessageBoxButtons.YesNo,
                           MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
        Else
            Exit Sub
        End If

        Dim projects As New System.Text.StringBuilder
        ' Finds the projects that reference this work code through associations of type 3, so that
        ' the user can be warned before deleting a code that is still in use.
        Dim dt As DataTable = ToolKit.mysql.FillDT($"SELECT p.prj_name FROM ts_projects_associations a INNER JOIN ts_projects p ON a.pja_project_id = p.prj_project_id WHERE a.pja_type = 3 and a.pja_target_id = {SelWorkCode.dbId} ORDER BY p.prj_name, p.prj_project_id")
        For Each dr As DataRow In dt.Rows
            projects.Append($"{NL}{dr.Item("prj_name")}")
        Next

        ' The project list is built only from matching rows, so an empty builder means no project
        ' uses the code and the second warning is skipped.
        If projects.ToString.Length > 0 Then
            If MessageBox.Show($"Il codice lavoro selezionato è in uso sui seguenti progetti:{NL}{projects.ToString}{NL}{NL}Eliminare comunque?",
                           "Codice Lavoro in uso",
                           MessageBoxButtons.YesNo,
                           MessageBoxIcon.Warning) = DialogResult.No Then Exit Sub
        End If

        Using cn As MySqlConnection = NewCN()
            ProjectManager.DeleteWorkCode(cn, SelWorkCode)
            ' force_update_workcodes is raised after every delete or save, so that SmartAccess
            ' picks up the changed work codes.
            APP.Services.SmartAccess.force_update_workcodes = True
            ProjectManager.RefreshFromDB(cn)
            RefreshWorkCodeListView(False)
        End Using
    End Sub

    Private Sub Bu_WorkCode_Save_Click(sender As Object, e As EventArgs) Handles Bu_WorkCode_Save.Click

        ' A title of at least one character is required.
        If Tb_WorkCode_Title.Text.Length < 1 Then
            MessageBox.Show("E' neccesario inserire un titlo per il codice lavoro", "Titolo mancante", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Numbers must be unique among the other work codes. A code with Number "12" blocks a
        ' value of 12 in the number field, while the selected code is skipped because its dbId
        ' matches.
        If ProjectManager.GetWorkcodes.Any(Function(Wc) Wc.dbId <> SelWorkCode.dbId AndAlso Convert.ToDouble(Wc.Number) = NuD_WorkCode_Number.Value) Then
            MessageBox.Show("Il numero inserito è già assegnato ad un altro codice lavoro", "Numero già in uso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Using cn As MySqlConnection = NewCN()
            ' Whether the code is new is read before SaveWorkcodes runs, so that the follow-up
            ' question is asked only for codes that were not yet in the database.
            Dim CreatingNewWorkCode = Not SelWorkCode.ExistsInDB
            ProjectManager.SaveWorkcodes(cn)
            APP.Services.SmartAccess.force_update_workcodes = True
            If CreatingNewWorkCode Then
                If MessageBox.Show($"Codice di lavoro creato con successo!{NL}{NL}Si desidera aggiungere questo codice lavoro al progetto principale 'Time Studio'? (Consigliato)",
                       "Aggiunta a progetto",
                       MessageBoxButtons.YesNo,
                       MessageBoxIcon.Question) = DialogResult.Yes Then
                    ' Project 1 is the main project named in the question; the new code's dbId is
                    ' added to its authorised work codes, and its associations are written on the
                    ' same connection.
                    Dim project As TS_Project = ProjectManager.Projects.Find(Function(x) x.ProjectID = 1)
                    project.AuthWorkcodes.Add(SelWorkCode.dbId)
                    project.UpdateAssociations(cn)
                End If
            End If
            ProjectManager.RefreshFromDB(cn)
        End Using

        RefreshWorkCodeListView(refreshProjects:=True)
    End Sub

    Private Sub Bu_WorkCode_Undo_Click(sender As Object, e As EventArgs) Handles Bu_WorkCode_Undo.Click
        ' Undo reloads only the selected code when it is already saved; an unsaved new code is
        ' discarded by reloading everything from the database.
        If SelWorkCode.ExistsInDB Then
            ProjectManager.RefreshWorkCode(SelWorkCode)
        Else
            ProjectManager.RefreshFromDB()
        End If
        RefreshWorkCodeListView(True)
    End Sub

    ''' <summary>
    ''' Runs for the item losing selection and for the item gaining it. Pending edits to a saved
    ''' code are either saved for all codes or reverted before the selection moves. Edits to unsaved
    ''' new codes are not asked about here.
    ''' </summary>
    Private Sub Lv_WorkCode_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles Lv_WorkCode.ItemSelectionChanged
        If SelWorkCode IsNot Nothing AndAlso SelWorkCode.IsModified Then
            If SelWorkCode.ExistsInDB Then
                If DialogResult.Yes = MessageBox.Show($"Il codice lavoro selezionato è stato modificato. Salvare le modifiche?",
                     "Modifiche in corso",
                     MessageBoxButtons.YesNo,
                     MessageBoxIcon.Question) Then
                    ProjectManager.SaveWorkcodes()
                    APP.Services.SmartAccess.force_update_workcodes = True
                Else
                    ' The revert applies only when the event's item is the edited code. If the
                    ' reload fails, the selection is cleared and the list is rebuilt, and the
                    ' handler stops there.
                    If e.Item.Tag Is SelWorkCode Then
                        Dim ret As Boolean = ProjectManager.RefreshWorkCode(SelWorkCode)
                        If ret Then
                            e.Item.Tag = SelWorkCode
                        Else
                            SelWorkCode = Nothing
                            RefreshWorkCodeListView(refreshProjects:=False)
                            Exit Sub
                        End If
                    End If
                End If
            End If
        End If
        If e.IsSelected Then
            SelWorkCode = e.Item.Tag
            SelItem = e.Item
        End If
        ' Save is enabled only for codes not yet in the database that are not marked NotDeletable,
        ' and Undo only for codes not yet in the database; edits to saved codes enable buttons
        ' through EnableButtons.
        Bu_WorkCode_Save.Enabled = Not SelWorkCode.NotDeletable And Not SelWorkCode.ExistsInDB
        Bu_WorkCode_Undo.Enabled = Not SelWorkCode.ExistsInDB
        If Lv_WorkCode.SelectedItems.Count > 0 Then
            HandleWorkCodeTabGUI()
        End If
    End Sub

    Private Sub Bu_WorkCode_Refresh_Click(sender As Object, e As EventArgs) Handles Bu_WorkCode_Refresh.Click
        ' Discards in-memory changes by reloading all work codes, then rebuilds the list without
        ' reloading projects.
        ProjectManager.RefreshFromDB()
        RefreshWorkCodeListView(False)
    End Sub

    Private Sub Flp_WorkCodeFunctions_Resize(sender As Object, e As EventArgs) Handles Flp_WorkCodeFunctions.Resize
        ' Resizing is throttled: child widths are recalculated at most once every 100 ms during a
        ' drag. A 400-pixel panel gives each child a width of 380.
        If (DateTime.UtcNow - LastResize).TotalMilliseconds > 100 Then
            Flp_WorkCodeFunctions.Invalidate()
            If Flp_WorkCodeFunctions.Controls.Count > 0 Then
                For Each c As Control In Flp_WorkCodeFunctions.Controls
                    c.Width = Flp_WorkCodeFunctions.Width - 20
                Next
            End If
            LastResize = DateTime.UtcNow
        End If
    End Sub

    Private Sub frmOptions_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        ' Resetting LastResize to MinValue makes the final call pass the 100 ms check, so the
        ' children always get the width of the finished resize.
        LastResize = DateTime.MinValue
        Flp_WorkCodeFunctions_Resize(Flp_WorkCodeFunctions, EventArgs.Empty)
    End Sub

#End Region

End Class
