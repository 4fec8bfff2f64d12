' Builds the options form's tabs from the current application settings and module licences, and
' handles a few of its buttons and checkboxes. The Load handler fills the database, backup,
' night-service and module-status panels, and enables each panel only after its controls are set.
' It then starts a background check that updates the trial buttons on the UI thread.
' Disegna_Settings reloads the time and advanced settings into the rules controls and raises
' dontsave while it does so. Write_Mod_scadenza and disegna_Label_Stato_Servizio each style one
' row, and their caller methods apply them to every module.
Imports MySql.Data.MySqlClient
Imports System.IO.Ports
Imports tscore
Imports tscore.TS_Struttura
Imports CModule.tsglobal
Imports tscore.mdlExtensions
Imports tscore.TS_TimeSettings
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once the tab control's native window exists, because the message needs a valid Handle.
    ''' </summary>
    Private Sub tabSettings_OnHandleCreated(sender As Object, e As EventArgs) Handles tabSettings.HandleCreated
        mdlWinApi.SendMessage(DirectCast(sender, TabControl).Handle, &H1100 + 44, New IntPtr(4), New IntPtr(4))
    End Sub


    ''' <summary>
    ''' Fills every panel from the settings held in APP. Each panel's Enabled is set to True only
    ''' after its values are written.
    ''' </summary>
    Private Sub frmOptions_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DoubleBuffered = True

        ToolKit.extensions.DoubleBuffering(tabSettings, True)
        ToolKit.extensions.DoubleBuffering(Flp_WorkCodeFunctions, True)

        applica_privilegi()

        ' Every module icon starts red. It stays red when none of the status branches below
        ' matches its module.
        Pb_Plus.Image = My.Resources.circle_red_32x32
        Pb_SmartSync.Image = My.Resources.circle_red_32x32
        Pb_SmartAccess.Image = My.Resources.circle_red_32x32
        Pb_SmartExport.Image = My.Resources.circle_red_32x32

        ' Selects the theme radio button whose image-list Tag equals the current theme's Tag. Any
        ' other theme falls back to the black option.
        Select Case APP.Theme.Tag
            Case il_main_black.Tag : rTema_nero.Checked = True
            Case il_main_blue.Tag : rTema_azzurro.Checked = True
            Case Else
                rTema_nero.Checked = True
        End Select

        pTema.Enabled = True

        '---- Database ----------------------------------------------------------------
        labDatabase_addr.Text = APP.Database.Addr


        ' Only the "off" option is set here. The checked state of the opposite radio button
        ' follows from it.
        rDatabase_autoDump_off.Checked = Not APP.Database.autoDump

        pDatabase.Enabled = True


        ' `Or` evaluates both tests. The default backup folder is used either when it is already
        ' stored or when the stored path fails the read/write check. In the second case the stored
        ' path is replaced by the default, so a missing custom folder is reset silently.
        If APP.Database.dumpPath = Folder.Backup Or Not checkFolder_RW(APP.Database.dumpPath) Then
            Rb_BackupLocPredef.Checked = True
            APP.Database.dumpPath = Folder.Backup


        Else
            ' The custom radio button and the text box show the stored path only when that path
            ' passes the read/write check.
            Rb_BackupLoc_Custom.Checked = True
            Tb_BackupLocation.Text = APP.Database.dumpPath

        End If

        pa_db_backup.Enabled = True

        '---- Servizio Notturno -------------------------------------------------------

        rServizioNotturno_On.Checked = APP.DayNight.Enabled

        ' The picker needs a full DateTime, so NightStart is added to today's date. Only the time
        ' part matters.
        dServizioNotturno_start.Value = DateTime.Now.Date.Add(APP.DayNight.NightStart)
        ' The stored length is divided by 60 for the numeric box. For example, a stored 480 is
        ' shown as 8.
        nServizioNotturno_len.Value = APP.DayNight.NightLen / 60

        pServizioNotturno.Enabled = True


        drawServizioNotturno()


        '---- SmartSync -------------------------------------------------------

        If APP.Mods.SmartSync_Pro.valid OrElse APP.Mods.NFR.Active Then
            ' The branches are checked in order and the first match wins. A valid Pro licence or
            ' an active NFR shows green even if a trial is also running. A trial shows gray, and a
            ' partial module shows orange. If no branch matches, the label text is left as it was.
            labSmartSync_ModuleState.ForeColor = Color.DarkGreen
            labSmartSync_ModuleState.Text = "attivo"
            Pb_SmartSync.Image = My.Resources.circle_green_32x32

        ElseIf APP.Mods.SmartSync_Pro.OnTrial Then
            labSmartSync_ModuleState.ForeColor = Color.DimGray
            labSmartSync_ModuleState.Text = "in demo"
            Pb_SmartSync.Image = My.Resources.circle_gray_32x32

        ElseIf APP.Mods.SmartSync.Activable Then
            labSmartSync_ModuleState.ForeColor = Color.DarkOrange
            labSmartSync_ModuleState.Text = "parziale"
            Pb_SmartSync.Image = My.Resources.circle_lightorange_32x32

        End If

        ' Setting this checkbox raises its CheckedChanged handler. That handler returns at once
        ' while panSmartSync is disabled, so loading does not save or start the service before the
        ' panel is enabled below.
        ckSmartSync_Enabled.Checked = APP.Services.SmartSync.Enabled
        pSmartSync_Settings.Enabled = APP.Mods.SmartSync.Activable

        ll_trial_sync.Text = String.Format("Inizia i {0} giorni di prova gratuita", APP.Mods.SmartSync_Pro.trial_lenght.ToString)
        panSmartSync.Enabled = True

        '---- TimePro -------------------------------------------------------

        If APP.Mods.TimePro.valid OrElse APP.Mods.NFR.Active Then
            labPlus_ModuleState.ForeColor = Color.DarkGreen
            labPlus_ModuleState.Text = "attivo"
            Pb_Plus.Image = My.Resources.circle_green_32x32

        ElseIf APP.Demo Or APP.Mods.TimePro.OnTrial Then
            labPlus_ModuleState.ForeColor = Color.DimGray
            labPlus_ModuleState.Text = "in demo"
            Pb_Plus.Image = My.Resources.circle_gray_32x32

        ElseIf APP.Mods.Plus.Active OrElse APP.Mods.Planner.Active OrElse APP.Mods.NFR_old.Active Then
            labPlus_ModuleState.ForeColor = Color.DarkOrange
            labPlus_ModuleState.Text = "parziale"
            Pb_Plus.Image = My.Resources.circle_lightorange_32x32

        End If

        ll_trial_plus.Text = String.Format("Inizia i {0} giorni di prova gratuita", APP.Mods.TimePro.trial_lenght.ToString)
        panPlus.Enabled = True

        '---- Export SmartExcel  -------------------------------------------------------

        If APP.Mods.SmartExport_Pro.valid Or APP.Mods.NFR.Active Then
            labSmartExport_ModuleState.ForeColor = Color.DarkGreen
            labSmartExport_ModuleState.Text = "attivo"
            Pb_SmartExport.Image = My.Resources.circle_green_32x32

        ElseIf APP.Demo Or APP.Mods.SmartExport_Pro.OnTrial Then
            labSmartExport_ModuleState.ForeColor = Color.DimGray
            labSmartExport_ModuleState.Text = "in demo"
            Pb_SmartExport.Image = My.Resources.circle_gray_32x32

        ElseIf APP.Mods.SmartExport.valid Or APP.Mods.NFR_old.Active Then
            labSmartExport_ModuleState.ForeColor = Color.DarkOrange
            labSmartExport_ModuleState.Text = "parziale"
            Pb_SmartExport.Image = My.Resources.circle_lightorange_32x32

        End If

        ' The open button depends on the plain SmartExport module being active, not on the Pro
        ' licence state shown above.
        bu_open_smartexport.Visible = APP.Mods.SmartExport.Active

        ll_trial_smartexport.Text = String.Format("Inizia i {0} giorni di prova gratuita", APP.Mods.SmartExport_Pro.trial_lenght.ToString)
        panSmartExport.Enabled = True

        '---- Servizio  SmartAccess -------------------------------------------------------

        If APP.Mods.SmartAccess_Pro.valid Or APP.Mods.NFR.Active Then
            labSmartAccess_ModuleState.ForeColor = Color.DarkGreen
            labSmartAccess_ModuleState.Text = "attivo"
            Pb_SmartAccess.Image = My.Resources.circle_green_32x32

        ElseIf APP.Mods.SmartAccess_Pro.OnTrial Then
            labSmartAccess_ModuleState.ForeColor = Color.DimGray
            labSmartAccess_ModuleState.Text = "in demo"
            Pb_SmartAccess.Image = My.Resources.circle_gray_32x32

        ElseIf APP.Services.SmartAccess.valid Then
            labSmartAccess_ModuleState.ForeColor = Color.DarkOrange
            labSmartAccess_ModuleState.Text = "parziale"
            Pb_SmartAccess.Image = My.Resources.circle_lightorange_32x32

        End If


        ll_trial_smartaccess.Text = String.Format("Inizia i {0} giorni di prova gratuita", APP.Mods.SmartAccess_Pro.trial_lenght.ToString)

        ckSmartAccess_Valida.Checked = APP.Services.SmartAccess.Valida
        ckSmartAccess_Enabled.Checked = APP.Services.SmartAccess.Enabled
        pSmartAccess_Settings.Enabled = APP.Services.SmartAccess.valid

        panSmartAccess.Enabled = True

        '-----------------------------------------------------------------------

        Lb_ProjectName.Text = ""

        ' The project manager must exist before the work-code list and project tree are filled
        ' below.
        ProjectManager = TS_ProjectsManager.GetManager(True)

        RefreshWorkCodeListView(False, False)
        ' The project tree can only be used while the project data panel is hidden.
        Tv_ProjectSelection.Enabled = Not Pa_ProjectData.Visible

        cb_advanced_autocreateusers.Checked = APP.Advanced.Users_AutoCreate
        cb_advanced_personal_notify.Checked = APP.Advanced.PersonalInfo_notify
        cb_advanced_personal_enable.Checked = APP.Advanced.PersonalInfo_use
        cb_advanced_clocksync.Checked = APP.Advanced.ClockSync

        dbg_acc_sync.Visible = APP.Debug

        ' Marks the end of filling the controls from code. Disegna_Settings raises this flag while
        ' it writes values and lowers it afterwards.
        dontsave = False

        ' This check runs asynchronously, so the trial panels may change after the form is already
        ' visible.
        ValidateTrialButtons()

        LoadProjectTreeView()
        Lv_WorkCodeSelectionProjects.Columns(0).AutoResize(ColumnHeaderAutoResizeStyle.None)

        WorkCodeSetAllowedActions()


        Tv_ProjectUserDepartments.ImageList = ReturnStandardUserImageList()
        Tv_ProjectUserDepartments.CheckBoxes = True

        ' The handler stays subscribed to the shared Secret event from this point on.
        AddHandler Secret.SpecialSecretEvent, AddressOf Secreteventhandler

        ' The horizontal maximum and the vertical bar are set while AutoScroll is off. AutoScroll
        ' is then turned back on so the panel still scrolls content automatically.
        Flp_WorkCodeFunctions.HorizontalScroll.Maximum = 0
        Flp_WorkCodeFunctions.AutoScroll = False
        Flp_WorkCodeFunctions.VerticalScroll.Visible = False
        Flp_WorkCodeFunctions.AutoScroll = True


    End Sub
    ''' <summary>
    ''' Runs the online licence check on a background thread so the form does not block. Background
    ''' threads do not keep the process alive. UI changes are sent back to the UI thread with
    ''' Invoke. Any exception, including a failed check, is only logged, and the trial panels keep
    ''' their designer visibility.
    ''' </summary>
    Private Sub ValidateTrialButtons()
        Call (New Threading.Thread(Sub()
                                       Try
                                           If APP.Mods.mvc.CheckOnline Then
                                               Me.Invoke(Sub()
                                                             ' A trial panel is shown only when the module says a
                                                             ' trial can start and the module is not already in
                                                             ' use.
                                                             p_trial_plus.Visible = APP.Mods.TimePro.trial_startabile AndAlso Not APP.Mods.TimePro.Active

                                                             p_trial_smartexport.Visible = APP.Mods.SmartExport_Pro.trial_startabile AndAlso Not APP.Mods.SmartExport_Pro.Active

                                                             p_trial_smartaccess.Visible = APP.Mods.SmartAccess_Pro.trial_startabile AndAlso Not APP.Mods.SmartAccess_Pro.Activable

                                                             p_trial_smartsync.Visible = APP.Mods.SmartSync_Pro.trial_startabile AndAlso Not APP.Mods.SmartSync_Pro.Activable
                                                         End Sub)

                                           End If
                                       Catch ex As Exception
                                           WriteLog("Ex[thSyncWebTrial]: " & ex.Message, False)
                                       End Try
                                   End Sub) With {.IsBackground = True}).Start()
    End Sub

    ''' <summary>
    ''' Sets one status row per module. The basic SmartAccess row counts as on when either the basic
    ''' or the Pro module is activable or on trial, so a Pro licence also marks the basic row.
    ''' </summary>
    Private Sub Disegna_Labels_Stato_Servizi()
        disegna_Label_Stato_Servizio(La_Planner_state, La_Planner_state_desc, APP.Mods.Planner.Active)
        disegna_Label_Stato_Servizio(La_Plus_state, La_Plus_state_desc, APP.Mods.Plus.Active)
        disegna_Label_Stato_Servizio(La_TPro_state, La_TPro_state_desc, APP.Mods.TimePro.Active)
        disegna_Label_Stato_Servizio(La_SE_state, La_SE_state_desc, APP.Mods.SmartExport.Active)
        disegna_Label_Stato_Servizio(La_SEPro_state, La_SEPro_state_desc, APP.Mods.SmartExport_Pro.Active)
        disegna_Label_Stato_Servizio(La_Sync_state, La_Sync_state_desc, APP.Mods.SmartSync.Activable)
        disegna_Label_Stato_Servizio(La_SyncPro_state, La_SyncPro_state_desc, APP.Mods.SmartSync_Pro.Activable)
        disegna_Label_Stato_Servizio(La_SA_state, La_SA_state_desc, APP.Mods.SmartAccess_Basic.Activable OrElse APP.Mods.SmartAccess_Basic.OnTrial OrElse APP.Mods.SmartAccess_Pro.OnTrial OrElse APP.Mods.SmartAccess_Pro.Activable)
        disegna_Label_Stato_Servizio(La_SAPro_state, LA_SAPro_state_desc, APP.Mods.SmartAccess_Pro.Activable OrElse APP.Mods.SmartAccess_Pro.OnTrial)
    End Sub

    ''' <summary>
    ''' Uses "v" in green for an active state and "x" in dim gray for an inactive one. The
    ''' description label turns black or gray to match.
    ''' </summary>
    Private Sub disegna_Label_Stato_Servizio(label_check As Label, label_desc As Label, state As Boolean)
        label_check.ForeColor = If(state, Color.Green, Color.DimGray)
        label_desc.ForeColor = If(state, Color.Black, Color.DimGray)

        label_check.Text = If(state, "v", "x")
    End Sub

    ''' <summary>
    ''' Pairs each Pro or TimePro module with its expiry label and its action link.
    ''' </summary>
    Private Sub Write_Mod_Scadenze()
        Write_Mod_scadenza(La_SmartAccess_scadenza, APP.Mods.SmartAccess_Pro, Lb_LinkToAccess)
        Write_Mod_scadenza(La_SmartExport_scadenza, APP.Mods.SmartExport_Pro, Lb_LinkToSmartExport)
        Write_Mod_scadenza(La_TimePro_scadenza, APP.Mods.TimePro, Lb_LinkToPlus)
        Write_Mod_scadenza(La_SmartSync_scadenza, APP.Mods.SmartSync_Pro, Lb_LinkToSync)
    End Sub

    ''' <summary>
    ''' For a module with an expiry: if it has expired, the label shows the date and the link offers
    ''' renewal through the account page. If it can be extended, the link offers an extension.
    ''' Otherwise the label shows "valid until" and the link is hidden. A module without an expiry
    ''' shows its trial end date while on trial and not yet valid, and the link points to the shop.
    ''' A started module hides both controls. An unstarted one hides the label and points the link
    ''' to the shop. The link target is kept in Tag.
    ''' </summary>
    Private Sub Write_Mod_scadenza(ByRef L As Label, M As TS_Module, ByRef LL As LinkLabel)
        If M.expirable Then
            L.Visible = True

            If M.expired Then
                ' expire_date is nullable, and .Value is read whenever the module is expirable.
                ' Dates are printed as day/month/year, for example 05/03/2025.
                L.Text = String.Format("scaduto il {0}", M.expire_date.Value.ToString("dd/MM/yyyy"))

                LL.Visible = True
                LL.Text = "Rinnova Servizio"
                LL.Tag = APP.Account_page
            ElseIf M.extendable Then
                L.Text = String.Format("in scadenza il {0}", M.expire_date.Value.ToString("dd/MM/yyyy"))
                LL.Visible = True
                LL.Text = "Estendi Durata"
                LL.Tag = APP.Account_page
            Else

                L.Text = String.Format("valido fino al {0}", M.expire_date.Value.ToString("dd/MM/yyyy"))

                LL.Visible = False
            End If

        Else

            If Not M.valid AndAlso M.OnTrial Then
                L.Visible = True
                L.Text = String.Format("in prova fino al {0}", M.trial.trl_expire_date.Value.ToString("dd/MM/yyyy"))
                LL.Text = "Acquista Licenza"
                LL.Tag = M.shop_url
            Else
                If M.started Then
                    L.Visible = False
                    LL.Visible = False
                Else
                    L.Visible = False
                    LL.Text = "Acquista Licenza"
                    LL.Tag = M.shop_url
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Loads the time and advanced settings from storage first, so the controls show the stored
    ''' values and not what is held in memory.
    ''' </summary>
    Friend Sub Disegna_Settings()
        APP.TimeSettings.Load()
        APP.Advanced.Load()

        ' Stays True until the end of the method, while the controls are filled from code.
        dontsave = True


        '---------------------------------------------------------------------

        Select Case APP.TimeSettings.ScrollFormat
            Case ScrollFormats.Buttons : rNavigazionePresenze_bottoni.Checked = True
            Case ScrollFormats.Dates : rNavigazionePresenze_date.Checked = True
            Case Else
                rNavigazionePresenze_bottoni.Checked = True
        End Select

        '---- Regole (Rounding) -------------------------------------------------------

        PopulateRoundingCombo(Cb_Regole_RoundIn)
        ' The value selected in the combo is written back into the setting. This keeps the stored
        ' rounding equal to what the combo actually shows. The same pattern is repeated for the
        ' exit and total rounding.
        SelectComboValue(Cb_Regole_RoundIn, APP.TimeSettings.RoundIn)
        APP.TimeSettings.RoundIn = Cb_Regole_RoundIn.SelectedItem.value

        Prepara_Rounding_NUD(Nud_RoundIn, APP.TimeSettings.RoundIn, APP.TimeSettings.RoundIn_Over, True, La_RoundIn_hint, rounding_nud_type.input, False)

        PopulateRoundingCombo(Cb_Regole_RoundOut)
        SelectComboValue(Cb_Regole_RoundOut, APP.TimeSettings.RoundOut)
        APP.TimeSettings.RoundOut = Cb_Regole_RoundOut.SelectedItem.value

        Prepara_Rounding_NUD(Nud_RoundOut, APP.TimeSettings.RoundOut, APP.TimeSettings.RoundOut_Over, False, La_RoundOut_hint, rounding_nud_type.output, False)

        PopulateRoundingCombo(Cb_Regole_RoundTotal)
        SelectComboValue(Cb_Regole_RoundTotal, APP.TimeSettings.Round)
        APP.TimeSettings.Round = Cb_Regole_RoundTotal.SelectedItem.value

        Prepara_Rounding_NUD(Nud_RoundTotal, APP.TimeSettings.Round, APP.TimeSettings.RoundOver, False, La_RoundTotal_hint, rounding_nud_type.totals, False)

        '---- Straordinario

        PopulateOverTimeRoundingCombo(Cb_Regole_RoundOvertime)

        ' When special overtime rounding is off, the combo is set to -1 and the numeric box is
        ' prepared as not initialized with no hint label.
        If APP.TimeSettings.OT_UseSpecialRound Then
            SelectComboValue(Cb_Regole_RoundOvertime, APP.TimeSettings.OT_Round)

            Prepara_Rounding_NUD(Nud_RoundOvertime, APP.TimeSettings.OT_Round, APP.TimeSettings.OT_RoundOver, False, La_RoundOvertime_hint, rounding_nud_type.overtimes, False)

        Else
            SelectComboValue(Cb_Regole_RoundOvertime, -1)
            Prepara_Rounding_NUD(Nud_RoundOvertime, 0, 0, False, Nothing, rounding_nud_type.non_initialized, False)
        End If

        ' The overtime rounding can be edited only in the demo build or when the Planner module is
        ' active.
        Cb_Regole_RoundOvertime.Enabled = APP.Demo OrElse APP.Mods.Planner.Active
        ' A negative selected value (the -1 "not used" choice) hides the minutes box and both of
        ' its description labels.
        Nud_RoundOvertime.Visible = Cb_Regole_RoundOvertime.SelectedItem.value >= 0
        la_OT_round_desc.Visible = Cb_Regole_RoundOvertime.SelectedItem.value >= 0
        la_OT_round_desc_min.Visible = Cb_Regole_RoundOvertime.SelectedItem.value >= 0

        '---- Saldo ---------------

        Cb_Summary_S.Checked = APP.TimeSettings.Saldo_UseOverTime
        Cb_Summary_AG.Checked = APP.TimeSettings.Saldo_UseExcusedAbsence
        Cb_Summary_AI.Checked = APP.TimeSettings.Saldo_UseUnexcusedAbsence
        ' The balance formula text is rewritten after the three checkboxes are set, so it reflects
        ' their current state.
        scrivi_formula_saldo()

        '---- Time Between Records -------------------------------------------------


        Nud_maxinout_min.Value = APP.TimeSettings.MinTimeBetweenRecords
        Nud_maxinout_max.Value = APP.TimeSettings.MaxTimeBetweenRecords
        ' Converts the stored minutes for display in hh:mm format. For example, 90 minutes shows
        ' as "01:30".
        Dim troot_maxtimebetweenrecords As TimeSpan = TimeSpan.FromMinutes(APP.TimeSettings.MaxTimeBetweenRecords)


        La_maxinout_ore.Text = troot_maxtimebetweenrecords.ToString("hh\:mm")

        scrivi_alert_timebetweenrecords()

        '---- Calcolo Format -------------------------------------------


        rCalcoliOrari_OreCent.Checked = APP.TimeSettings.TimeFormat = TimeFormats.Decimals

        ' Lowered only after every control has been filled.
        dontsave = False

    End Sub

    Friend Sub applica_privilegi()

    End Sub

    ''' <summary>
    ''' Raised by Secret.SpecialSecretEvent, which is subscribed in Load. It reveals the hidden
    ''' panel.
    ''' </summary>
    Private Sub Secreteventhandler()

        SecretPanel.Visible = True

    End Sub


    ''' <summary>
    ''' Opens the connection dialog with startVal set. After OK, if the user agrees, riavvia is set
    ''' and the main form is closed.
    ''' </summary>
    Private Sub Options_Generale_dbConn_Click(sender As Object, e As EventArgs) Handles Options_Generale_dbConn.Click

        Using f_dl As New frmDatalink
            f_dl.startVal = True

            If f_dl.ShowDialog = Windows.Forms.DialogResult.OK Then
                If MessageBox.Show("Nuovi parametri registrati per la connessione. Riavviare l'App?", "Riavvio app necessario", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    riavvia = True
                    frmMain.Close()
                End If
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Shows the import dialog modally and disposes it when it closes. Its result is not checked.
    ''' </summary>
    Private Sub Options_ImportaDB_Click(sender As Object, e As EventArgs) Handles Options_ImportaDB_seleziona.Click
        Using f_import As New frmImport

            f_import.ShowDialog()

        End Using


    End Sub
    ''' <summary>
    ''' While the panel is disabled the change is ignored, which covers the programmatic change
    ''' during Load. Otherwise the service's Enabled flag is saved at once.
    ''' </summary>
    Private Sub ckSmartSync_Enabled_CheckedChanged(sender As Object, e As EventArgs) Handles ckSmartSync_Enabled.CheckedChanged
        If Not panSmartSync.Enabled Then Return

        APP.Services.SmartSync.Enabled = ckSmartSync_Enabled.Checked
        APP.Services.SmartSync.Save()
        ' The start depends on APP.Mods.SmartSync.Enabled, not on the service flag just saved.
        If APP.Mods.SmartSync.Enabled Then
            APP.Services.SmartSync.Start()
        End If
    End Sub
End Class
