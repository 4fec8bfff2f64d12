' frmOptions' designer body: creates the controls its designer parts declare and its code uses, laid
' out plainly on the pages of tabSettings.
Partial Class frmOptions

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tabSettings = New System.Windows.Forms.TabControl()
        Me.tabOptions_Generale = New System.Windows.Forms.TabPage()
        Me.pDatabase = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.labDatabase_addr = New System.Windows.Forms.Label()
        Me.Options_Generale_dbConn = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.rDatabase_autoDump_on = New System.Windows.Forms.RadioButton()
        Me.rDatabase_autoDump_off = New System.Windows.Forms.RadioButton()
        Me.Options_BackupDB = New System.Windows.Forms.Button()
        Me.db_restore = New System.Windows.Forms.Button()
        Me.db_restore_da_file = New System.Windows.Forms.Button()
        Me.pa_db_backup = New System.Windows.Forms.Panel()
        Me.Rb_BackupLocPredef = New System.Windows.Forms.RadioButton()
        Me.Rb_BackupLoc_Custom = New System.Windows.Forms.RadioButton()
        Me.Pa_SelectLocation = New System.Windows.Forms.Panel()
        Me.Lb_backupLoc = New System.Windows.Forms.Label()
        Me.Tb_BackupLocation = New System.Windows.Forms.TextBox()
        Me.bu_BackupLocation = New System.Windows.Forms.Button()
        Me.Bu_BackupLocSave = New System.Windows.Forms.Button()
        Me.pServizioNotturno = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rServizioNotturno_Off = New System.Windows.Forms.RadioButton()
        Me.rServizioNotturno_On = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dServizioNotturno_start = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.nServizioNotturno_len = New System.Windows.Forms.NumericUpDown()
        Me.pServizioNotturno_calc = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.labDiurno_calc = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.labNotturno_calc = New System.Windows.Forms.Label()
        Me.pTema = New System.Windows.Forms.Panel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.rTema_azzurro = New System.Windows.Forms.RadioButton()
        Me.pictTema_Blue = New System.Windows.Forms.PictureBox()
        Me.rTema_nero = New System.Windows.Forms.RadioButton()
        Me.pictTema_Black = New System.Windows.Forms.PictureBox()
        Me.pSetPresenze = New System.Windows.Forms.Panel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.rNavigazionePresenze_date = New System.Windows.Forms.RadioButton()
        Me.pictNavPresenze_date = New System.Windows.Forms.PictureBox()
        Me.rNavigazionePresenze_bottoni = New System.Windows.Forms.RadioButton()
        Me.pictNavPresenze_bottoni = New System.Windows.Forms.PictureBox()
        Me.pCalcoliOrari = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.rCalcoliOrari_OreCent = New System.Windows.Forms.RadioButton()
        Me.rCalcoliOrari_OreMin = New System.Windows.Forms.RadioButton()
        Me.Cb_Summary_S = New System.Windows.Forms.CheckBox()
        Me.Cb_Summary_AG = New System.Windows.Forms.CheckBox()
        Me.Cb_Summary_AI = New System.Windows.Forms.CheckBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.La_Saldo_formula = New System.Windows.Forms.Label()
        Me.Pa_CalcRules_Alert = New System.Windows.Forms.Panel()
        Me.La_CalcRules_Alert = New System.Windows.Forms.Label()
        Me.Bu_CalcRules_Alert_Default = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.Tc_Options_Regole = New System.Windows.Forms.TabPage()
        Me.Pa_Regole_RoundTotal = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Cb_Regole_RoundTotal = New System.Windows.Forms.ComboBox()
        Me.Nud_RoundTotal = New System.Windows.Forms.NumericUpDown()
        Me.La_RoundTotal_hint = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Cb_Regole_RoundOvertime = New System.Windows.Forms.ComboBox()
        Me.Nud_RoundOvertime = New System.Windows.Forms.NumericUpDown()
        Me.la_OT_round_desc_min = New System.Windows.Forms.Label()
        Me.la_OT_round_desc = New System.Windows.Forms.Label()
        Me.La_RoundOvertime_hint = New System.Windows.Forms.Label()
        Me.Tc_Options_Rounding_InOut = New System.Windows.Forms.TabPage()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Cb_Regole_RoundIn = New System.Windows.Forms.ComboBox()
        Me.Nud_RoundIn = New System.Windows.Forms.NumericUpDown()
        Me.La_RoundIn_hint = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Cb_Regole_RoundOut = New System.Windows.Forms.ComboBox()
        Me.Nud_RoundOut = New System.Windows.Forms.NumericUpDown()
        Me.La_RoundOut_hint = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Nud_maxinout_min = New System.Windows.Forms.NumericUpDown()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Nud_maxinout_max = New System.Windows.Forms.NumericUpDown()
        Me.La_maxinout_ore = New System.Windows.Forms.Label()
        Me.tabOptions_Strumenti = New System.Windows.Forms.TabPage()
        Me.Options_ImportaDB_seleziona = New System.Windows.Forms.Button()
        Me.Bu_Clean = New System.Windows.Forms.Button()
        Me.linkIA = New System.Windows.Forms.LinkLabel()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.SecretPanel = New System.Windows.Forms.Panel()
        Me.Tb_AssDB = New System.Windows.Forms.TextBox()
        Me.Bu_BeGinASSult = New System.Windows.Forms.Button()
        Me.tabOptions_Moduli = New System.Windows.Forms.TabPage()
        Me.TC_Moduli = New System.Windows.Forms.TabControl()
        Me.TP_ModAndServices = New System.Windows.Forms.TabPage()
        Me.panMods_Attivazione = New System.Windows.Forms.Panel()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.tMods_Key1 = New System.Windows.Forms.TextBox()
        Me.tMods_Key2 = New System.Windows.Forms.TextBox()
        Me.tMods_Key3 = New System.Windows.Forms.TextBox()
        Me.Mods_attiva = New System.Windows.Forms.Button()
        Me.La_Attivazione_Alert_Riavvio = New System.Windows.Forms.Label()
        Me.panPlus = New System.Windows.Forms.Panel()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Pb_Plus = New System.Windows.Forms.PictureBox()
        Me.labPlus_ModuleState = New System.Windows.Forms.Label()
        Me.Lb_LinkToPlus = New System.Windows.Forms.LinkLabel()
        Me.p_trial_plus = New System.Windows.Forms.Panel()
        Me.ll_trial_plus = New System.Windows.Forms.LinkLabel()
        Me.trial_start_plus = New System.Windows.Forms.Button()
        Me.panSmartSync = New System.Windows.Forms.Panel()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Pb_SmartSync = New System.Windows.Forms.PictureBox()
        Me.labSmartSync_ModuleState = New System.Windows.Forms.Label()
        Me.Lb_LinkToSync = New System.Windows.Forms.LinkLabel()
        Me.pSmartSync_Settings = New System.Windows.Forms.Panel()
        Me.ckSmartSync_Enabled = New System.Windows.Forms.CheckBox()
        Me.bu_smartsync_options = New System.Windows.Forms.Button()
        Me.p_trial_smartsync = New System.Windows.Forms.Panel()
        Me.ll_trial_sync = New System.Windows.Forms.LinkLabel()
        Me.trial_start_sync = New System.Windows.Forms.Button()
        Me.panSmartAccess = New System.Windows.Forms.Panel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Pb_SmartAccess = New System.Windows.Forms.PictureBox()
        Me.labSmartAccess_ModuleState = New System.Windows.Forms.Label()
        Me.Lb_LinkToAccess = New System.Windows.Forms.LinkLabel()
        Me.pSmartAccess_Settings = New System.Windows.Forms.Panel()
        Me.ckSmartAccess_Enabled = New System.Windows.Forms.CheckBox()
        Me.ckSmartAccess_Valida = New System.Windows.Forms.CheckBox()
        Me.bu_profili_remoti = New System.Windows.Forms.Button()
        Me.bu_marcature_remote = New System.Windows.Forms.Button()
        Me.dbg_acc_sync = New System.Windows.Forms.Button()
        Me.p_trial_smartaccess = New System.Windows.Forms.Panel()
        Me.ll_trial_smartaccess = New System.Windows.Forms.LinkLabel()
        Me.trial_start_smartaccess = New System.Windows.Forms.Button()
        Me.panSmartExport = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Pb_SmartExport = New System.Windows.Forms.PictureBox()
        Me.labSmartExport_ModuleState = New System.Windows.Forms.Label()
        Me.Lb_LinkToSmartExport = New System.Windows.Forms.LinkLabel()
        Me.bu_open_smartexport = New System.Windows.Forms.Button()
        Me.p_trial_smartexport = New System.Windows.Forms.Panel()
        Me.ll_trial_smartexport = New System.Windows.Forms.LinkLabel()
        Me.trial_start_smartexport = New System.Windows.Forms.Button()
        Me.TP_MS_Summary = New System.Windows.Forms.TabPage()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.La_Plus_state = New System.Windows.Forms.Label()
        Me.La_Plus_state_desc = New System.Windows.Forms.Label()
        Me.La_TPro_state = New System.Windows.Forms.Label()
        Me.La_TPro_state_desc = New System.Windows.Forms.Label()
        Me.La_TimePro_scadenza = New System.Windows.Forms.Label()
        Me.La_Planner_state = New System.Windows.Forms.Label()
        Me.La_Planner_state_desc = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.La_Sync_state = New System.Windows.Forms.Label()
        Me.La_Sync_state_desc = New System.Windows.Forms.Label()
        Me.La_SyncPro_state = New System.Windows.Forms.Label()
        Me.La_SyncPro_state_desc = New System.Windows.Forms.Label()
        Me.La_SmartSync_scadenza = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.La_SA_state = New System.Windows.Forms.Label()
        Me.La_SA_state_desc = New System.Windows.Forms.Label()
        Me.La_SAPro_state = New System.Windows.Forms.Label()
        Me.LA_SAPro_state_desc = New System.Windows.Forms.Label()
        Me.La_SmartAccess_scadenza = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel4 = New System.Windows.Forms.FlowLayoutPanel()
        Me.La_SE_state = New System.Windows.Forms.Label()
        Me.La_SE_state_desc = New System.Windows.Forms.Label()
        Me.La_SEPro_state = New System.Windows.Forms.Label()
        Me.La_SEPro_state_desc = New System.Windows.Forms.Label()
        Me.La_SmartExport_scadenza = New System.Windows.Forms.Label()
        Me.tabOptions_workcodes = New System.Windows.Forms.TabPage()
        Me.TC_ProjectWorkcodes = New System.Windows.Forms.TabControl()
        Me.TP_PWC_Projects = New System.Windows.Forms.TabPage()
        Me.Tv_ProjectSelection = New System.Windows.Forms.TreeView()
        Me.Bu_CreateSubProject = New System.Windows.Forms.Button()
        Me.Bu_DeleteProject = New System.Windows.Forms.Button()
        Me.Bu_RefreshProjects = New System.Windows.Forms.Button()
        Me.Pa_ProjectData = New System.Windows.Forms.Panel()
        Me.Lb_ProjectData = New System.Windows.Forms.Label()
        Me.Lb_ProjectName = New System.Windows.Forms.Label()
        Me.Pa_ProjectProperties = New System.Windows.Forms.Panel()
        Me.La_ProjectName = New System.Windows.Forms.Label()
        Me.Tb_ProjectName = New System.Windows.Forms.TextBox()
        Me.La_ProjectShortName = New System.Windows.Forms.Label()
        Me.Tb_ProjectShortName = New System.Windows.Forms.TextBox()
        Me.La_ProjectDesc = New System.Windows.Forms.Label()
        Me.Tb_ProjectDesc = New System.Windows.Forms.TextBox()
        Me.La_ProjectUserDepartments = New System.Windows.Forms.Label()
        Me.Tv_ProjectUserDepartments = New galnoTo.InheritanceTreeView()
        Me.Bu_ProjectSaveChanges = New System.Windows.Forms.Button()
        Me.Bu_ProjectCancelChanges = New System.Windows.Forms.Button()
        Me.TP_PWC_Workcodes = New System.Windows.Forms.TabPage()
        Me.Lv_WorkCode = New System.Windows.Forms.ListView()
        Me.Bu_WorkCode_Add = New System.Windows.Forms.Button()
        Me.Bu_WorkCode_Remove = New System.Windows.Forms.Button()
        Me.Bu_WorkCode_Refresh = New System.Windows.Forms.Button()
        Me.Sc_EditWorkCode = New System.Windows.Forms.SplitContainer()
        Me.Pa_WorkCode_Edit = New System.Windows.Forms.Panel()
        Me.Lb_WorkCode_Display = New System.Windows.Forms.Label()
        Me.Lb_WorkCode_Number = New System.Windows.Forms.Label()
        Me.NuD_WorkCode_Number = New System.Windows.Forms.NumericUpDown()
        Me.Lb_WorkCode_Title = New System.Windows.Forms.Label()
        Me.Tb_WorkCode_Title = New System.Windows.Forms.TextBox()
        Me.Lb_WorkCode_Desc = New System.Windows.Forms.Label()
        Me.Tb_WorkCode_Desc = New System.Windows.Forms.TextBox()
        Me.FLP_WorkCode_Edit_Options = New System.Windows.Forms.FlowLayoutPanel()
        Me.Chb_WorkcodeService = New System.Windows.Forms.CheckBox()
        Me.Chb_WCWriteMessages = New System.Windows.Forms.CheckBox()
        Me.Bu_WorkCode_Save = New System.Windows.Forms.Button()
        Me.Bu_WorkCode_Undo = New System.Windows.Forms.Button()
        Me.Pa_WorkCode_SpecialFunctions = New System.Windows.Forms.Panel()
        Me.Lb_Function_Display = New System.Windows.Forms.Label()
        Me.Flp_WorkCodeFunctions = New System.Windows.Forms.FlowLayoutPanel()
        Me.Lb_SelectedWorkcode = New System.Windows.Forms.Label()
        Me.Lv_WorkCodeSelectionProjects = New System.Windows.Forms.ListView()
        Me.tabOptions_advanced = New System.Windows.Forms.TabPage()
        Me.cb_advanced_autocreateusers = New System.Windows.Forms.CheckBox()
        Me.cb_advanced_clocksync = New System.Windows.Forms.CheckBox()
        Me.cb_advanced_personal_notify = New System.Windows.Forms.CheckBox()
        Me.cb_advanced_personal_enable = New System.Windows.Forms.CheckBox()
        Me.CL_Numero = New System.Windows.Forms.ColumnHeader()
        Me.CL_Title = New System.Windows.Forms.ColumnHeader()
        Me.Lv_Col_WorkCodeCheckBox = New System.Windows.Forms.ColumnHeader()
        Me.Lv_Col_WorkCodeTitle = New System.Windows.Forms.ColumnHeader()
        Me.tipOptions = New System.Windows.Forms.ToolTip(Me.components)
        Me.tabSettings.SuspendLayout()
        Me.tabOptions_Generale.SuspendLayout()
        Me.pDatabase.SuspendLayout()
        Me.pa_db_backup.SuspendLayout()
        Me.Pa_SelectLocation.SuspendLayout()
        Me.pServizioNotturno.SuspendLayout()
        Me.pServizioNotturno_calc.SuspendLayout()
        Me.pTema.SuspendLayout()
        Me.pSetPresenze.SuspendLayout()
        Me.pCalcoliOrari.SuspendLayout()
        Me.Pa_CalcRules_Alert.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.Tc_Options_Regole.SuspendLayout()
        Me.Pa_Regole_RoundTotal.SuspendLayout()
        Me.Tc_Options_Rounding_InOut.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.tabOptions_Strumenti.SuspendLayout()
        Me.SecretPanel.SuspendLayout()
        Me.tabOptions_Moduli.SuspendLayout()
        Me.TC_Moduli.SuspendLayout()
        Me.TP_ModAndServices.SuspendLayout()
        Me.panMods_Attivazione.SuspendLayout()
        Me.panPlus.SuspendLayout()
        Me.p_trial_plus.SuspendLayout()
        Me.panSmartSync.SuspendLayout()
        Me.pSmartSync_Settings.SuspendLayout()
        Me.p_trial_smartsync.SuspendLayout()
        Me.panSmartAccess.SuspendLayout()
        Me.pSmartAccess_Settings.SuspendLayout()
        Me.p_trial_smartaccess.SuspendLayout()
        Me.panSmartExport.SuspendLayout()
        Me.p_trial_smartexport.SuspendLayout()
        Me.TP_MS_Summary.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.FlowLayoutPanel4.SuspendLayout()
        Me.tabOptions_workcodes.SuspendLayout()
        Me.TC_ProjectWorkcodes.SuspendLayout()
        Me.TP_PWC_Projects.SuspendLayout()
        Me.Pa_ProjectData.SuspendLayout()
        Me.Pa_ProjectProperties.SuspendLayout()
        Me.TP_PWC_Workcodes.SuspendLayout()
        CType(Me.Sc_EditWorkCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Sc_EditWorkCode.Panel1.SuspendLayout()
        Me.Sc_EditWorkCode.Panel2.SuspendLayout()
        Me.Sc_EditWorkCode.SuspendLayout()
        Me.Pa_WorkCode_Edit.SuspendLayout()
        Me.FLP_WorkCode_Edit_Options.SuspendLayout()
        Me.Pa_WorkCode_SpecialFunctions.SuspendLayout()
        Me.Flp_WorkCodeFunctions.SuspendLayout()
        Me.tabOptions_advanced.SuspendLayout()
        CType(Me.nServizioNotturno_len, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud_RoundTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud_RoundOvertime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud_RoundIn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud_RoundOut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud_maxinout_min, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud_maxinout_max, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NuD_WorkCode_Number, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabSettings
        '
        Me.tabSettings.Controls.Add(Me.tabOptions_Generale)
        Me.tabSettings.Controls.Add(Me.tabOptions_Strumenti)
        Me.tabSettings.Controls.Add(Me.tabOptions_Moduli)
        Me.tabSettings.Controls.Add(Me.tabOptions_workcodes)
        Me.tabSettings.Controls.Add(Me.tabOptions_advanced)
        Me.tabSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabSettings.Name = "tabSettings"
        Me.tabSettings.TabIndex = 0
        '
        'tabOptions_Generale
        '
        Me.tabOptions_Generale.Controls.Add(Me.pDatabase)
        Me.tabOptions_Generale.Controls.Add(Me.pServizioNotturno)
        Me.tabOptions_Generale.Controls.Add(Me.pTema)
        Me.tabOptions_Generale.Controls.Add(Me.pSetPresenze)
        Me.tabOptions_Generale.Controls.Add(Me.pCalcoliOrari)
        Me.tabOptions_Generale.Controls.Add(Me.Pa_CalcRules_Alert)
        Me.tabOptions_Generale.Controls.Add(Me.TabControl1)
        Me.tabOptions_Generale.AutoScroll = True
        Me.tabOptions_Generale.Padding = New System.Windows.Forms.Padding(3)
        Me.tabOptions_Generale.UseVisualStyleBackColor = True
        Me.tabOptions_Generale.Name = "tabOptions_Generale"
        Me.tabOptions_Generale.TabIndex = 1
        Me.tabOptions_Generale.Text = "Generale"
        '
        'pDatabase
        '
        Me.pDatabase.Controls.Add(Me.Label7)
        Me.pDatabase.Controls.Add(Me.Label6)
        Me.pDatabase.Controls.Add(Me.labDatabase_addr)
        Me.pDatabase.Controls.Add(Me.Options_Generale_dbConn)
        Me.pDatabase.Controls.Add(Me.Label12)
        Me.pDatabase.Controls.Add(Me.rDatabase_autoDump_on)
        Me.pDatabase.Controls.Add(Me.rDatabase_autoDump_off)
        Me.pDatabase.Controls.Add(Me.Options_BackupDB)
        Me.pDatabase.Controls.Add(Me.db_restore)
        Me.pDatabase.Controls.Add(Me.db_restore_da_file)
        Me.pDatabase.Controls.Add(Me.pa_db_backup)
        Me.pDatabase.Location = New System.Drawing.Point(8, 8)
        Me.pDatabase.Size = New System.Drawing.Size(760, 312)
        Me.pDatabase.Name = "pDatabase"
        Me.pDatabase.TabIndex = 2
        Me.pDatabase.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pDatabase.Enabled = False
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 8)
        Me.Label7.Size = New System.Drawing.Size(300, 22)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Database"
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label7.ForeColor = System.Drawing.Color.SteelBlue
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 36)
        Me.Label6.Size = New System.Drawing.Size(90, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Indirizzo"
        Me.Label6.AutoSize = True
        '
        'labDatabase_addr
        '
        Me.labDatabase_addr.Location = New System.Drawing.Point(104, 36)
        Me.labDatabase_addr.Size = New System.Drawing.Size(420, 20)
        Me.labDatabase_addr.Name = "labDatabase_addr"
        Me.labDatabase_addr.TabIndex = 5
        Me.labDatabase_addr.Text = "-"
        '
        'Options_Generale_dbConn
        '
        Me.Options_Generale_dbConn.Location = New System.Drawing.Point(8, 62)
        Me.Options_Generale_dbConn.Size = New System.Drawing.Size(150, 28)
        Me.Options_Generale_dbConn.Name = "Options_Generale_dbConn"
        Me.Options_Generale_dbConn.TabIndex = 6
        Me.Options_Generale_dbConn.Text = "Connessione database"
        Me.Options_Generale_dbConn.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 96)
        Me.Label12.Size = New System.Drawing.Size(90, 20)
        Me.Label12.Name = "Label12"
        Me.Label12.TabIndex = 7
        Me.Label12.Text = "Backup"
        Me.Label12.AutoSize = True
        '
        'rDatabase_autoDump_on
        '
        Me.rDatabase_autoDump_on.Location = New System.Drawing.Point(104, 96)
        Me.rDatabase_autoDump_on.Size = New System.Drawing.Size(240, 22)
        Me.rDatabase_autoDump_on.Name = "rDatabase_autoDump_on"
        Me.rDatabase_autoDump_on.TabIndex = 8
        Me.rDatabase_autoDump_on.Checked = True
        Me.rDatabase_autoDump_on.Text = "Backup automatico attivo"
        Me.rDatabase_autoDump_on.UseVisualStyleBackColor = True
        '
        'rDatabase_autoDump_off
        '
        Me.rDatabase_autoDump_off.Location = New System.Drawing.Point(350, 96)
        Me.rDatabase_autoDump_off.Size = New System.Drawing.Size(240, 22)
        Me.rDatabase_autoDump_off.Name = "rDatabase_autoDump_off"
        Me.rDatabase_autoDump_off.TabIndex = 9
        Me.rDatabase_autoDump_off.Text = "Backup automatico disattivo"
        Me.rDatabase_autoDump_off.UseVisualStyleBackColor = True
        '
        'Options_BackupDB
        '
        Me.Options_BackupDB.Location = New System.Drawing.Point(596, 96)
        Me.Options_BackupDB.Size = New System.Drawing.Size(150, 28)
        Me.Options_BackupDB.Name = "Options_BackupDB"
        Me.Options_BackupDB.TabIndex = 10
        Me.Options_BackupDB.Text = "Backup ora"
        Me.Options_BackupDB.UseVisualStyleBackColor = True
        '
        'db_restore
        '
        Me.db_restore.Location = New System.Drawing.Point(8, 130)
        Me.db_restore.Size = New System.Drawing.Size(150, 28)
        Me.db_restore.Name = "db_restore"
        Me.db_restore.TabIndex = 11
        Me.db_restore.Text = "Ripristina backup"
        Me.db_restore.UseVisualStyleBackColor = True
        '
        'db_restore_da_file
        '
        Me.db_restore_da_file.Location = New System.Drawing.Point(164, 130)
        Me.db_restore_da_file.Size = New System.Drawing.Size(150, 28)
        Me.db_restore_da_file.Name = "db_restore_da_file"
        Me.db_restore_da_file.TabIndex = 12
        Me.db_restore_da_file.Text = "Ripristina da file..."
        Me.db_restore_da_file.UseVisualStyleBackColor = True
        '
        'pa_db_backup
        '
        Me.pa_db_backup.Controls.Add(Me.Rb_BackupLocPredef)
        Me.pa_db_backup.Controls.Add(Me.Rb_BackupLoc_Custom)
        Me.pa_db_backup.Controls.Add(Me.Pa_SelectLocation)
        Me.pa_db_backup.Controls.Add(Me.Bu_BackupLocSave)
        Me.pa_db_backup.Location = New System.Drawing.Point(8, 164)
        Me.pa_db_backup.Size = New System.Drawing.Size(676, 130)
        Me.pa_db_backup.Name = "pa_db_backup"
        Me.pa_db_backup.TabIndex = 13
        Me.pa_db_backup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pa_db_backup.Enabled = False
        '
        'Rb_BackupLocPredef
        '
        Me.Rb_BackupLocPredef.Location = New System.Drawing.Point(8, 8)
        Me.Rb_BackupLocPredef.Size = New System.Drawing.Size(240, 22)
        Me.Rb_BackupLocPredef.Name = "Rb_BackupLocPredef"
        Me.Rb_BackupLocPredef.TabIndex = 14
        Me.Rb_BackupLocPredef.Text = "Cartella predefinita"
        Me.Rb_BackupLocPredef.UseVisualStyleBackColor = True
        '
        'Rb_BackupLoc_Custom
        '
        Me.Rb_BackupLoc_Custom.Location = New System.Drawing.Point(254, 8)
        Me.Rb_BackupLoc_Custom.Size = New System.Drawing.Size(240, 22)
        Me.Rb_BackupLoc_Custom.Name = "Rb_BackupLoc_Custom"
        Me.Rb_BackupLoc_Custom.TabIndex = 15
        Me.Rb_BackupLoc_Custom.Text = "Cartella personalizzata"
        Me.Rb_BackupLoc_Custom.UseVisualStyleBackColor = True
        '
        'Pa_SelectLocation
        '
        Me.Pa_SelectLocation.Controls.Add(Me.Lb_backupLoc)
        Me.Pa_SelectLocation.Controls.Add(Me.Tb_BackupLocation)
        Me.Pa_SelectLocation.Controls.Add(Me.bu_BackupLocation)
        Me.Pa_SelectLocation.Location = New System.Drawing.Point(8, 36)
        Me.Pa_SelectLocation.Size = New System.Drawing.Size(654, 48)
        Me.Pa_SelectLocation.Name = "Pa_SelectLocation"
        Me.Pa_SelectLocation.TabIndex = 16
        '
        'Lb_backupLoc
        '
        Me.Lb_backupLoc.Location = New System.Drawing.Point(8, 8)
        Me.Lb_backupLoc.Size = New System.Drawing.Size(90, 20)
        Me.Lb_backupLoc.Name = "Lb_backupLoc"
        Me.Lb_backupLoc.TabIndex = 17
        Me.Lb_backupLoc.Text = "Percorso"
        Me.Lb_backupLoc.AutoSize = True
        '
        'Tb_BackupLocation
        '
        Me.Tb_BackupLocation.Location = New System.Drawing.Point(104, 8)
        Me.Tb_BackupLocation.Size = New System.Drawing.Size(380, 22)
        Me.Tb_BackupLocation.Name = "Tb_BackupLocation"
        Me.Tb_BackupLocation.TabIndex = 18
        '
        'bu_BackupLocation
        '
        Me.bu_BackupLocation.Location = New System.Drawing.Point(490, 8)
        Me.bu_BackupLocation.Size = New System.Drawing.Size(150, 28)
        Me.bu_BackupLocation.Name = "bu_BackupLocation"
        Me.bu_BackupLocation.TabIndex = 19
        Me.bu_BackupLocation.Text = "..."
        Me.bu_BackupLocation.UseVisualStyleBackColor = True
        '
        'Bu_BackupLocSave
        '
        Me.Bu_BackupLocSave.Location = New System.Drawing.Point(8, 90)
        Me.Bu_BackupLocSave.Size = New System.Drawing.Size(150, 28)
        Me.Bu_BackupLocSave.Name = "Bu_BackupLocSave"
        Me.Bu_BackupLocSave.TabIndex = 20
        Me.Bu_BackupLocSave.Text = "Salva"
        Me.Bu_BackupLocSave.UseVisualStyleBackColor = True
        Me.Bu_BackupLocSave.Enabled = False
        '
        'pServizioNotturno
        '
        Me.pServizioNotturno.Controls.Add(Me.Label1)
        Me.pServizioNotturno.Controls.Add(Me.rServizioNotturno_Off)
        Me.pServizioNotturno.Controls.Add(Me.rServizioNotturno_On)
        Me.pServizioNotturno.Controls.Add(Me.Label3)
        Me.pServizioNotturno.Controls.Add(Me.dServizioNotturno_start)
        Me.pServizioNotturno.Controls.Add(Me.Label2)
        Me.pServizioNotturno.Controls.Add(Me.nServizioNotturno_len)
        Me.pServizioNotturno.Controls.Add(Me.pServizioNotturno_calc)
        Me.pServizioNotturno.Location = New System.Drawing.Point(8, 326)
        Me.pServizioNotturno.Size = New System.Drawing.Size(622, 176)
        Me.pServizioNotturno.Name = "pServizioNotturno"
        Me.pServizioNotturno.TabIndex = 21
        Me.pServizioNotturno.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pServizioNotturno.Enabled = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Size = New System.Drawing.Size(300, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Servizio notturno"
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.SteelBlue
        '
        'rServizioNotturno_Off
        '
        Me.rServizioNotturno_Off.Location = New System.Drawing.Point(8, 36)
        Me.rServizioNotturno_Off.Size = New System.Drawing.Size(240, 22)
        Me.rServizioNotturno_Off.Name = "rServizioNotturno_Off"
        Me.rServizioNotturno_Off.TabIndex = 23
        Me.rServizioNotturno_Off.Checked = True
        Me.rServizioNotturno_Off.Text = "Non calcolare le ore notturne"
        Me.rServizioNotturno_Off.UseVisualStyleBackColor = True
        '
        'rServizioNotturno_On
        '
        Me.rServizioNotturno_On.Location = New System.Drawing.Point(254, 36)
        Me.rServizioNotturno_On.Size = New System.Drawing.Size(240, 22)
        Me.rServizioNotturno_On.Name = "rServizioNotturno_On"
        Me.rServizioNotturno_On.TabIndex = 24
        Me.rServizioNotturno_On.Text = "Calcola le ore notturne"
        Me.rServizioNotturno_On.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 64)
        Me.Label3.Size = New System.Drawing.Size(90, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Inizio"
        Me.Label3.AutoSize = True
        '
        'dServizioNotturno_start
        '
        Me.dServizioNotturno_start.Location = New System.Drawing.Point(104, 64)
        Me.dServizioNotturno_start.Size = New System.Drawing.Size(100, 22)
        Me.dServizioNotturno_start.Name = "dServizioNotturno_start"
        Me.dServizioNotturno_start.TabIndex = 26
        Me.dServizioNotturno_start.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dServizioNotturno_start.CustomFormat = "HH:mm"
        Me.dServizioNotturno_start.ShowUpDown = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 92)
        Me.Label2.Size = New System.Drawing.Size(90, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "Durata (ore)"
        Me.Label2.AutoSize = True
        '
        'nServizioNotturno_len
        '
        Me.nServizioNotturno_len.Location = New System.Drawing.Point(104, 92)
        Me.nServizioNotturno_len.Size = New System.Drawing.Size(80, 22)
        Me.nServizioNotturno_len.Name = "nServizioNotturno_len"
        Me.nServizioNotturno_len.TabIndex = 28
        Me.nServizioNotturno_len.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        '
        'pServizioNotturno_calc
        '
        Me.pServizioNotturno_calc.Controls.Add(Me.Label4)
        Me.pServizioNotturno_calc.Controls.Add(Me.labDiurno_calc)
        Me.pServizioNotturno_calc.Controls.Add(Me.Label5)
        Me.pServizioNotturno_calc.Controls.Add(Me.labNotturno_calc)
        Me.pServizioNotturno_calc.Location = New System.Drawing.Point(190, 92)
        Me.pServizioNotturno_calc.Size = New System.Drawing.Size(418, 66)
        Me.pServizioNotturno_calc.Name = "pServizioNotturno_calc"
        Me.pServizioNotturno_calc.TabIndex = 29
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 8)
        Me.Label4.Size = New System.Drawing.Size(90, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 30
        Me.Label4.Text = "Ore diurne"
        Me.Label4.AutoSize = True
        '
        'labDiurno_calc
        '
        Me.labDiurno_calc.Location = New System.Drawing.Point(104, 8)
        Me.labDiurno_calc.Size = New System.Drawing.Size(300, 20)
        Me.labDiurno_calc.Name = "labDiurno_calc"
        Me.labDiurno_calc.TabIndex = 31
        Me.labDiurno_calc.Text = "-"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 34)
        Me.Label5.Size = New System.Drawing.Size(90, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 32
        Me.Label5.Text = "Ore notturne"
        Me.Label5.AutoSize = True
        '
        'labNotturno_calc
        '
        Me.labNotturno_calc.Location = New System.Drawing.Point(104, 34)
        Me.labNotturno_calc.Size = New System.Drawing.Size(300, 20)
        Me.labNotturno_calc.Name = "labNotturno_calc"
        Me.labNotturno_calc.TabIndex = 33
        Me.labNotturno_calc.Text = "-"
        '
        'pTema
        '
        Me.pTema.Controls.Add(Me.Label21)
        Me.pTema.Controls.Add(Me.rTema_azzurro)
        Me.pTema.Controls.Add(Me.pictTema_Blue)
        Me.pTema.Controls.Add(Me.rTema_nero)
        Me.pTema.Controls.Add(Me.pictTema_Black)
        Me.pTema.Location = New System.Drawing.Point(8, 508)
        Me.pTema.Size = New System.Drawing.Size(584, 80)
        Me.pTema.Name = "pTema"
        Me.pTema.TabIndex = 34
        Me.pTema.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pTema.Enabled = False
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(8, 8)
        Me.Label21.Size = New System.Drawing.Size(300, 22)
        Me.Label21.Name = "Label21"
        Me.Label21.TabIndex = 35
        Me.Label21.Text = "Tema"
        Me.Label21.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label21.ForeColor = System.Drawing.Color.SteelBlue
        '
        'rTema_azzurro
        '
        Me.rTema_azzurro.Location = New System.Drawing.Point(8, 36)
        Me.rTema_azzurro.Size = New System.Drawing.Size(240, 22)
        Me.rTema_azzurro.Name = "rTema_azzurro"
        Me.rTema_azzurro.TabIndex = 36
        Me.rTema_azzurro.Text = "Azzurro"
        Me.rTema_azzurro.UseVisualStyleBackColor = True
        '
        'pictTema_Blue
        '
        Me.pictTema_Blue.Location = New System.Drawing.Point(254, 36)
        Me.pictTema_Blue.Size = New System.Drawing.Size(32, 32)
        Me.pictTema_Blue.Name = "pictTema_Blue"
        Me.pictTema_Blue.TabIndex = 37
        Me.pictTema_Blue.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pictTema_Blue.TabStop = False
        '
        'rTema_nero
        '
        Me.rTema_nero.Location = New System.Drawing.Point(292, 36)
        Me.rTema_nero.Size = New System.Drawing.Size(240, 22)
        Me.rTema_nero.Name = "rTema_nero"
        Me.rTema_nero.TabIndex = 38
        Me.rTema_nero.Text = "Nero"
        Me.rTema_nero.UseVisualStyleBackColor = True
        '
        'pictTema_Black
        '
        Me.pictTema_Black.Location = New System.Drawing.Point(538, 36)
        Me.pictTema_Black.Size = New System.Drawing.Size(32, 32)
        Me.pictTema_Black.Name = "pictTema_Black"
        Me.pictTema_Black.TabIndex = 39
        Me.pictTema_Black.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pictTema_Black.TabStop = False
        '
        'pSetPresenze
        '
        Me.pSetPresenze.Controls.Add(Me.Label19)
        Me.pSetPresenze.Controls.Add(Me.rNavigazionePresenze_date)
        Me.pSetPresenze.Controls.Add(Me.pictNavPresenze_date)
        Me.pSetPresenze.Controls.Add(Me.rNavigazionePresenze_bottoni)
        Me.pSetPresenze.Controls.Add(Me.pictNavPresenze_bottoni)
        Me.pSetPresenze.Location = New System.Drawing.Point(8, 594)
        Me.pSetPresenze.Size = New System.Drawing.Size(584, 80)
        Me.pSetPresenze.Name = "pSetPresenze"
        Me.pSetPresenze.TabIndex = 40
        Me.pSetPresenze.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(8, 8)
        Me.Label19.Size = New System.Drawing.Size(300, 22)
        Me.Label19.Name = "Label19"
        Me.Label19.TabIndex = 41
        Me.Label19.Text = "Navigazione presenze"
        Me.Label19.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label19.ForeColor = System.Drawing.Color.SteelBlue
        '
        'rNavigazionePresenze_date
        '
        Me.rNavigazionePresenze_date.Location = New System.Drawing.Point(8, 36)
        Me.rNavigazionePresenze_date.Size = New System.Drawing.Size(240, 22)
        Me.rNavigazionePresenze_date.Name = "rNavigazionePresenze_date"
        Me.rNavigazionePresenze_date.TabIndex = 42
        Me.rNavigazionePresenze_date.Text = "Seleziona per date"
        Me.rNavigazionePresenze_date.UseVisualStyleBackColor = True
        '
        'pictNavPresenze_date
        '
        Me.pictNavPresenze_date.Location = New System.Drawing.Point(254, 36)
        Me.pictNavPresenze_date.Size = New System.Drawing.Size(32, 32)
        Me.pictNavPresenze_date.Name = "pictNavPresenze_date"
        Me.pictNavPresenze_date.TabIndex = 43
        Me.pictNavPresenze_date.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pictNavPresenze_date.TabStop = False
        '
        'rNavigazionePresenze_bottoni
        '
        Me.rNavigazionePresenze_bottoni.Location = New System.Drawing.Point(292, 36)
        Me.rNavigazionePresenze_bottoni.Size = New System.Drawing.Size(240, 22)
        Me.rNavigazionePresenze_bottoni.Name = "rNavigazionePresenze_bottoni"
        Me.rNavigazionePresenze_bottoni.TabIndex = 44
        Me.rNavigazionePresenze_bottoni.Text = "Avanti / indietro per mese"
        Me.rNavigazionePresenze_bottoni.UseVisualStyleBackColor = True
        '
        'pictNavPresenze_bottoni
        '
        Me.pictNavPresenze_bottoni.Location = New System.Drawing.Point(538, 36)
        Me.pictNavPresenze_bottoni.Size = New System.Drawing.Size(32, 32)
        Me.pictNavPresenze_bottoni.Name = "pictNavPresenze_bottoni"
        Me.pictNavPresenze_bottoni.TabIndex = 45
        Me.pictNavPresenze_bottoni.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pictNavPresenze_bottoni.TabStop = False
        '
        'pCalcoliOrari
        '
        Me.pCalcoliOrari.Controls.Add(Me.Label8)
        Me.pCalcoliOrari.Controls.Add(Me.rCalcoliOrari_OreCent)
        Me.pCalcoliOrari.Controls.Add(Me.rCalcoliOrari_OreMin)
        Me.pCalcoliOrari.Controls.Add(Me.Cb_Summary_S)
        Me.pCalcoliOrari.Controls.Add(Me.Cb_Summary_AG)
        Me.pCalcoliOrari.Controls.Add(Me.Cb_Summary_AI)
        Me.pCalcoliOrari.Controls.Add(Me.Label23)
        Me.pCalcoliOrari.Controls.Add(Me.La_Saldo_formula)
        Me.pCalcoliOrari.Location = New System.Drawing.Point(8, 680)
        Me.pCalcoliOrari.Size = New System.Drawing.Size(874, 130)
        Me.pCalcoliOrari.Name = "pCalcoliOrari"
        Me.pCalcoliOrari.TabIndex = 46
        Me.pCalcoliOrari.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 8)
        Me.Label8.Size = New System.Drawing.Size(300, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 47
        Me.Label8.Text = "Calcoli orari"
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label8.ForeColor = System.Drawing.Color.SteelBlue
        '
        'rCalcoliOrari_OreCent
        '
        Me.rCalcoliOrari_OreCent.Location = New System.Drawing.Point(8, 36)
        Me.rCalcoliOrari_OreCent.Size = New System.Drawing.Size(240, 22)
        Me.rCalcoliOrari_OreCent.Name = "rCalcoliOrari_OreCent"
        Me.rCalcoliOrari_OreCent.TabIndex = 48
        Me.rCalcoliOrari_OreCent.Text = "Ore in centesimi"
        Me.rCalcoliOrari_OreCent.UseVisualStyleBackColor = True
        '
        'rCalcoliOrari_OreMin
        '
        Me.rCalcoliOrari_OreMin.Location = New System.Drawing.Point(254, 36)
        Me.rCalcoliOrari_OreMin.Size = New System.Drawing.Size(240, 22)
        Me.rCalcoliOrari_OreMin.Name = "rCalcoliOrari_OreMin"
        Me.rCalcoliOrari_OreMin.TabIndex = 49
        Me.rCalcoliOrari_OreMin.Checked = True
        Me.rCalcoliOrari_OreMin.Text = "Ore e minuti"
        Me.rCalcoliOrari_OreMin.UseVisualStyleBackColor = True
        '
        'Cb_Summary_S
        '
        Me.Cb_Summary_S.Location = New System.Drawing.Point(500, 36)
        Me.Cb_Summary_S.Size = New System.Drawing.Size(360, 22)
        Me.Cb_Summary_S.Name = "Cb_Summary_S"
        Me.Cb_Summary_S.TabIndex = 50
        Me.Cb_Summary_S.Text = "Straordinari"
        Me.Cb_Summary_S.UseVisualStyleBackColor = True
        '
        'Cb_Summary_AG
        '
        Me.Cb_Summary_AG.Location = New System.Drawing.Point(8, 64)
        Me.Cb_Summary_AG.Size = New System.Drawing.Size(360, 22)
        Me.Cb_Summary_AG.Name = "Cb_Summary_AG"
        Me.Cb_Summary_AG.TabIndex = 51
        Me.Cb_Summary_AG.Text = "Assenze giustificate"
        Me.Cb_Summary_AG.UseVisualStyleBackColor = True
        '
        'Cb_Summary_AI
        '
        Me.Cb_Summary_AI.Location = New System.Drawing.Point(374, 64)
        Me.Cb_Summary_AI.Size = New System.Drawing.Size(360, 22)
        Me.Cb_Summary_AI.Name = "Cb_Summary_AI"
        Me.Cb_Summary_AI.TabIndex = 52
        Me.Cb_Summary_AI.Text = "Assenze ingiustificate"
        Me.Cb_Summary_AI.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(8, 92)
        Me.Label23.Size = New System.Drawing.Size(90, 20)
        Me.Label23.Name = "Label23"
        Me.Label23.TabIndex = 53
        Me.Label23.Text = "Saldo ="
        Me.Label23.AutoSize = True
        '
        'La_Saldo_formula
        '
        Me.La_Saldo_formula.Location = New System.Drawing.Point(104, 92)
        Me.La_Saldo_formula.Size = New System.Drawing.Size(420, 20)
        Me.La_Saldo_formula.Name = "La_Saldo_formula"
        Me.La_Saldo_formula.TabIndex = 54
        Me.La_Saldo_formula.Text = "-"
        '
        'Pa_CalcRules_Alert
        '
        Me.Pa_CalcRules_Alert.Controls.Add(Me.La_CalcRules_Alert)
        Me.Pa_CalcRules_Alert.Controls.Add(Me.Bu_CalcRules_Alert_Default)
        Me.Pa_CalcRules_Alert.Location = New System.Drawing.Point(8, 816)
        Me.Pa_CalcRules_Alert.Size = New System.Drawing.Size(598, 48)
        Me.Pa_CalcRules_Alert.Name = "Pa_CalcRules_Alert"
        Me.Pa_CalcRules_Alert.TabIndex = 55
        Me.Pa_CalcRules_Alert.Visible = False
        '
        'La_CalcRules_Alert
        '
        Me.La_CalcRules_Alert.Location = New System.Drawing.Point(8, 8)
        Me.La_CalcRules_Alert.Size = New System.Drawing.Size(420, 20)
        Me.La_CalcRules_Alert.Name = "La_CalcRules_Alert"
        Me.La_CalcRules_Alert.TabIndex = 56
        Me.La_CalcRules_Alert.Text = "Le regole di calcolo sono state modificate"
        '
        'Bu_CalcRules_Alert_Default
        '
        Me.Bu_CalcRules_Alert_Default.Location = New System.Drawing.Point(434, 8)
        Me.Bu_CalcRules_Alert_Default.Size = New System.Drawing.Size(150, 28)
        Me.Bu_CalcRules_Alert_Default.Name = "Bu_CalcRules_Alert_Default"
        Me.Bu_CalcRules_Alert_Default.TabIndex = 57
        Me.Bu_CalcRules_Alert_Default.Text = "Ripristina predefinite"
        Me.Bu_CalcRules_Alert_Default.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Tc_Options_Regole)
        Me.TabControl1.Controls.Add(Me.Tc_Options_Rounding_InOut)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(8, 870)
        Me.TabControl1.Size = New System.Drawing.Size(944, 146)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.TabIndex = 58
        '
        'Tc_Options_Regole
        '
        Me.Tc_Options_Regole.Controls.Add(Me.Pa_Regole_RoundTotal)
        Me.Tc_Options_Regole.Controls.Add(Me.Label24)
        Me.Tc_Options_Regole.Controls.Add(Me.Cb_Regole_RoundOvertime)
        Me.Tc_Options_Regole.Controls.Add(Me.Nud_RoundOvertime)
        Me.Tc_Options_Regole.Controls.Add(Me.la_OT_round_desc_min)
        Me.Tc_Options_Regole.Controls.Add(Me.la_OT_round_desc)
        Me.Tc_Options_Regole.Controls.Add(Me.La_RoundOvertime_hint)
        Me.Tc_Options_Regole.AutoScroll = True
        Me.Tc_Options_Regole.Padding = New System.Windows.Forms.Padding(3)
        Me.Tc_Options_Regole.UseVisualStyleBackColor = True
        Me.Tc_Options_Regole.Name = "Tc_Options_Regole"
        Me.Tc_Options_Regole.TabIndex = 59
        Me.Tc_Options_Regole.Text = "Arrotondamento totali"
        '
        'Pa_Regole_RoundTotal
        '
        Me.Pa_Regole_RoundTotal.Controls.Add(Me.Label17)
        Me.Pa_Regole_RoundTotal.Controls.Add(Me.Cb_Regole_RoundTotal)
        Me.Pa_Regole_RoundTotal.Controls.Add(Me.Nud_RoundTotal)
        Me.Pa_Regole_RoundTotal.Controls.Add(Me.La_RoundTotal_hint)
        Me.Pa_Regole_RoundTotal.Location = New System.Drawing.Point(8, 8)
        Me.Pa_Regole_RoundTotal.Size = New System.Drawing.Size(730, 42)
        Me.Pa_Regole_RoundTotal.Name = "Pa_Regole_RoundTotal"
        Me.Pa_Regole_RoundTotal.TabIndex = 60
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(8, 8)
        Me.Label17.Size = New System.Drawing.Size(90, 20)
        Me.Label17.Name = "Label17"
        Me.Label17.TabIndex = 61
        Me.Label17.Text = "Totali"
        Me.Label17.AutoSize = True
        '
        'Cb_Regole_RoundTotal
        '
        Me.Cb_Regole_RoundTotal.Location = New System.Drawing.Point(104, 8)
        Me.Cb_Regole_RoundTotal.Size = New System.Drawing.Size(220, 22)
        Me.Cb_Regole_RoundTotal.Name = "Cb_Regole_RoundTotal"
        Me.Cb_Regole_RoundTotal.TabIndex = 62
        Me.Cb_Regole_RoundTotal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Nud_RoundTotal
        '
        Me.Nud_RoundTotal.Location = New System.Drawing.Point(330, 8)
        Me.Nud_RoundTotal.Size = New System.Drawing.Size(80, 22)
        Me.Nud_RoundTotal.Name = "Nud_RoundTotal"
        Me.Nud_RoundTotal.TabIndex = 63
        Me.Nud_RoundTotal.Maximum = New Decimal(New Integer() {1440, 0, 0, 0})
        '
        'La_RoundTotal_hint
        '
        Me.La_RoundTotal_hint.Location = New System.Drawing.Point(416, 8)
        Me.La_RoundTotal_hint.Size = New System.Drawing.Size(300, 20)
        Me.La_RoundTotal_hint.Name = "La_RoundTotal_hint"
        Me.La_RoundTotal_hint.TabIndex = 64
        Me.La_RoundTotal_hint.Text = ""
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(8, 56)
        Me.Label24.Size = New System.Drawing.Size(90, 20)
        Me.Label24.Name = "Label24"
        Me.Label24.TabIndex = 65
        Me.Label24.Text = "Straordinari"
        Me.Label24.AutoSize = True
        '
        'Cb_Regole_RoundOvertime
        '
        Me.Cb_Regole_RoundOvertime.Location = New System.Drawing.Point(104, 56)
        Me.Cb_Regole_RoundOvertime.Size = New System.Drawing.Size(220, 22)
        Me.Cb_Regole_RoundOvertime.Name = "Cb_Regole_RoundOvertime"
        Me.Cb_Regole_RoundOvertime.TabIndex = 66
        Me.Cb_Regole_RoundOvertime.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Nud_RoundOvertime
        '
        Me.Nud_RoundOvertime.Location = New System.Drawing.Point(330, 56)
        Me.Nud_RoundOvertime.Size = New System.Drawing.Size(80, 22)
        Me.Nud_RoundOvertime.Name = "Nud_RoundOvertime"
        Me.Nud_RoundOvertime.TabIndex = 67
        Me.Nud_RoundOvertime.Maximum = New Decimal(New Integer() {1440, 0, 0, 0})
        Me.Nud_RoundOvertime.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        '
        'la_OT_round_desc_min
        '
        Me.la_OT_round_desc_min.Location = New System.Drawing.Point(416, 56)
        Me.la_OT_round_desc_min.Size = New System.Drawing.Size(300, 20)
        Me.la_OT_round_desc_min.Name = "la_OT_round_desc_min"
        Me.la_OT_round_desc_min.TabIndex = 68
        Me.la_OT_round_desc_min.Text = "minuti"
        '
        'la_OT_round_desc
        '
        Me.la_OT_round_desc.Location = New System.Drawing.Point(8, 84)
        Me.la_OT_round_desc.Size = New System.Drawing.Size(300, 20)
        Me.la_OT_round_desc.Name = "la_OT_round_desc"
        Me.la_OT_round_desc.TabIndex = 69
        Me.la_OT_round_desc.Text = "Straordinario oltre"
        '
        'La_RoundOvertime_hint
        '
        Me.La_RoundOvertime_hint.Location = New System.Drawing.Point(314, 84)
        Me.La_RoundOvertime_hint.Size = New System.Drawing.Size(300, 20)
        Me.La_RoundOvertime_hint.Name = "La_RoundOvertime_hint"
        Me.La_RoundOvertime_hint.TabIndex = 70
        Me.La_RoundOvertime_hint.Text = ""
        '
        'Tc_Options_Rounding_InOut
        '
        Me.Tc_Options_Rounding_InOut.Controls.Add(Me.Label38)
        Me.Tc_Options_Rounding_InOut.Controls.Add(Me.Cb_Regole_RoundIn)
        Me.Tc_Options_Rounding_InOut.Controls.Add(Me.Nud_RoundIn)
        Me.Tc_Options_Rounding_InOut.Controls.Add(Me.La_RoundIn_hint)
        Me.Tc_Options_Rounding_InOut.Controls.Add(Me.Label35)
        Me.Tc_Options_Rounding_InOut.Controls.Add(Me.Cb_Regole_RoundOut)
        Me.Tc_Options_Rounding_InOut.Controls.Add(Me.Nud_RoundOut)
        Me.Tc_Options_Rounding_InOut.Controls.Add(Me.La_RoundOut_hint)
        Me.Tc_Options_Rounding_InOut.AutoScroll = True
        Me.Tc_Options_Rounding_InOut.Padding = New System.Windows.Forms.Padding(3)
        Me.Tc_Options_Rounding_InOut.UseVisualStyleBackColor = True
        Me.Tc_Options_Rounding_InOut.Name = "Tc_Options_Rounding_InOut"
        Me.Tc_Options_Rounding_InOut.TabIndex = 71
        Me.Tc_Options_Rounding_InOut.Text = "Arrotondamento entrata/uscita"
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(8, 8)
        Me.Label38.Size = New System.Drawing.Size(90, 20)
        Me.Label38.Name = "Label38"
        Me.Label38.TabIndex = 72
        Me.Label38.Text = "Entrata"
        Me.Label38.AutoSize = True
        '
        'Cb_Regole_RoundIn
        '
        Me.Cb_Regole_RoundIn.Location = New System.Drawing.Point(104, 8)
        Me.Cb_Regole_RoundIn.Size = New System.Drawing.Size(220, 22)
        Me.Cb_Regole_RoundIn.Name = "Cb_Regole_RoundIn"
        Me.Cb_Regole_RoundIn.TabIndex = 73
        Me.Cb_Regole_RoundIn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Nud_RoundIn
        '
        Me.Nud_RoundIn.Location = New System.Drawing.Point(330, 8)
        Me.Nud_RoundIn.Size = New System.Drawing.Size(80, 22)
        Me.Nud_RoundIn.Name = "Nud_RoundIn"
        Me.Nud_RoundIn.TabIndex = 74
        Me.Nud_RoundIn.Maximum = New Decimal(New Integer() {1440, 0, 0, 0})
        '
        'La_RoundIn_hint
        '
        Me.La_RoundIn_hint.Location = New System.Drawing.Point(416, 8)
        Me.La_RoundIn_hint.Size = New System.Drawing.Size(300, 20)
        Me.La_RoundIn_hint.Name = "La_RoundIn_hint"
        Me.La_RoundIn_hint.TabIndex = 75
        Me.La_RoundIn_hint.Text = ""
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(8, 36)
        Me.Label35.Size = New System.Drawing.Size(90, 20)
        Me.Label35.Name = "Label35"
        Me.Label35.TabIndex = 76
        Me.Label35.Text = "Uscita"
        Me.Label35.AutoSize = True
        '
        'Cb_Regole_RoundOut
        '
        Me.Cb_Regole_RoundOut.Location = New System.Drawing.Point(104, 36)
        Me.Cb_Regole_RoundOut.Size = New System.Drawing.Size(220, 22)
        Me.Cb_Regole_RoundOut.Name = "Cb_Regole_RoundOut"
        Me.Cb_Regole_RoundOut.TabIndex = 77
        Me.Cb_Regole_RoundOut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Nud_RoundOut
        '
        Me.Nud_RoundOut.Location = New System.Drawing.Point(330, 36)
        Me.Nud_RoundOut.Size = New System.Drawing.Size(80, 22)
        Me.Nud_RoundOut.Name = "Nud_RoundOut"
        Me.Nud_RoundOut.TabIndex = 78
        Me.Nud_RoundOut.Maximum = New Decimal(New Integer() {1440, 0, 0, 0})
        '
        'La_RoundOut_hint
        '
        Me.La_RoundOut_hint.Location = New System.Drawing.Point(416, 36)
        Me.La_RoundOut_hint.Size = New System.Drawing.Size(300, 20)
        Me.La_RoundOut_hint.Name = "La_RoundOut_hint"
        Me.La_RoundOut_hint.TabIndex = 79
        Me.La_RoundOut_hint.Text = ""
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label25)
        Me.TabPage1.Controls.Add(Me.Nud_maxinout_min)
        Me.TabPage1.Controls.Add(Me.Label26)
        Me.TabPage1.Controls.Add(Me.Nud_maxinout_max)
        Me.TabPage1.Controls.Add(Me.La_maxinout_ore)
        Me.TabPage1.AutoScroll = True
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.UseVisualStyleBackColor = True
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.TabIndex = 80
        Me.TabPage1.Text = "Intervallo timbrature"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(8, 8)
        Me.Label25.Size = New System.Drawing.Size(90, 20)
        Me.Label25.Name = "Label25"
        Me.Label25.TabIndex = 81
        Me.Label25.Text = "Minimo"
        Me.Label25.AutoSize = True
        '
        'Nud_maxinout_min
        '
        Me.Nud_maxinout_min.Location = New System.Drawing.Point(104, 8)
        Me.Nud_maxinout_min.Size = New System.Drawing.Size(80, 22)
        Me.Nud_maxinout_min.Name = "Nud_maxinout_min"
        Me.Nud_maxinout_min.TabIndex = 82
        Me.Nud_maxinout_min.Maximum = New Decimal(New Integer() {1440, 0, 0, 0})
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(8, 36)
        Me.Label26.Size = New System.Drawing.Size(90, 20)
        Me.Label26.Name = "Label26"
        Me.Label26.TabIndex = 83
        Me.Label26.Text = "Massimo"
        Me.Label26.AutoSize = True
        '
        'Nud_maxinout_max
        '
        Me.Nud_maxinout_max.Location = New System.Drawing.Point(104, 36)
        Me.Nud_maxinout_max.Size = New System.Drawing.Size(80, 22)
        Me.Nud_maxinout_max.Name = "Nud_maxinout_max"
        Me.Nud_maxinout_max.TabIndex = 84
        Me.Nud_maxinout_max.Maximum = New Decimal(New Integer() {1440, 0, 0, 0})
        '
        'La_maxinout_ore
        '
        Me.La_maxinout_ore.Location = New System.Drawing.Point(190, 36)
        Me.La_maxinout_ore.Size = New System.Drawing.Size(300, 20)
        Me.La_maxinout_ore.Name = "La_maxinout_ore"
        Me.La_maxinout_ore.TabIndex = 85
        Me.La_maxinout_ore.Text = "minuti tra due timbrature (min / max)"
        '
        'tabOptions_Strumenti
        '
        Me.tabOptions_Strumenti.Controls.Add(Me.Options_ImportaDB_seleziona)
        Me.tabOptions_Strumenti.Controls.Add(Me.Bu_Clean)
        Me.tabOptions_Strumenti.Controls.Add(Me.linkIA)
        Me.tabOptions_Strumenti.Controls.Add(Me.PictureBox7)
        Me.tabOptions_Strumenti.Controls.Add(Me.PictureBox8)
        Me.tabOptions_Strumenti.Controls.Add(Me.SecretPanel)
        Me.tabOptions_Strumenti.AutoScroll = True
        Me.tabOptions_Strumenti.Padding = New System.Windows.Forms.Padding(3)
        Me.tabOptions_Strumenti.UseVisualStyleBackColor = True
        Me.tabOptions_Strumenti.Name = "tabOptions_Strumenti"
        Me.tabOptions_Strumenti.TabIndex = 86
        Me.tabOptions_Strumenti.Text = "Strumenti"
        '
        'Options_ImportaDB_seleziona
        '
        Me.Options_ImportaDB_seleziona.Location = New System.Drawing.Point(8, 8)
        Me.Options_ImportaDB_seleziona.Size = New System.Drawing.Size(150, 28)
        Me.Options_ImportaDB_seleziona.Name = "Options_ImportaDB_seleziona"
        Me.Options_ImportaDB_seleziona.TabIndex = 87
        Me.Options_ImportaDB_seleziona.Text = "Importa database..."
        Me.Options_ImportaDB_seleziona.UseVisualStyleBackColor = True
        '
        'Bu_Clean
        '
        Me.Bu_Clean.Location = New System.Drawing.Point(164, 8)
        Me.Bu_Clean.Size = New System.Drawing.Size(150, 28)
        Me.Bu_Clean.Name = "Bu_Clean"
        Me.Bu_Clean.TabIndex = 88
        Me.Bu_Clean.Text = "Pulizia timbrature..."
        Me.Bu_Clean.UseVisualStyleBackColor = True
        '
        'linkIA
        '
        Me.linkIA.Location = New System.Drawing.Point(320, 8)
        Me.linkIA.Size = New System.Drawing.Size(200, 20)
        Me.linkIA.Name = "linkIA"
        Me.linkIA.TabIndex = 89
        Me.linkIA.Text = "Informativa"
        Me.linkIA.AutoSize = True
        '
        'PictureBox7
        '
        Me.PictureBox7.Location = New System.Drawing.Point(526, 8)
        Me.PictureBox7.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.TabIndex = 90
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox7.TabStop = False
        '
        'PictureBox8
        '
        Me.PictureBox8.Location = New System.Drawing.Point(564, 8)
        Me.PictureBox8.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.TabIndex = 91
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox8.TabStop = False
        '
        'SecretPanel
        '
        Me.SecretPanel.Controls.Add(Me.Tb_AssDB)
        Me.SecretPanel.Controls.Add(Me.Bu_BeGinASSult)
        Me.SecretPanel.Location = New System.Drawing.Point(8, 46)
        Me.SecretPanel.Size = New System.Drawing.Size(778, 140)
        Me.SecretPanel.Name = "SecretPanel"
        Me.SecretPanel.TabIndex = 92
        Me.SecretPanel.Visible = False
        '
        'Tb_AssDB
        '
        Me.Tb_AssDB.Location = New System.Drawing.Point(8, 8)
        Me.Tb_AssDB.Size = New System.Drawing.Size(600, 120)
        Me.Tb_AssDB.Name = "Tb_AssDB"
        Me.Tb_AssDB.TabIndex = 93
        Me.Tb_AssDB.Multiline = True
        '
        'Bu_BeGinASSult
        '
        Me.Bu_BeGinASSult.Location = New System.Drawing.Point(614, 8)
        Me.Bu_BeGinASSult.Size = New System.Drawing.Size(150, 28)
        Me.Bu_BeGinASSult.Name = "Bu_BeGinASSult"
        Me.Bu_BeGinASSult.TabIndex = 94
        Me.Bu_BeGinASSult.Text = "Esegui"
        Me.Bu_BeGinASSult.UseVisualStyleBackColor = True
        '
        'tabOptions_Moduli
        '
        Me.tabOptions_Moduli.Controls.Add(Me.TC_Moduli)
        Me.tabOptions_Moduli.AutoScroll = True
        Me.tabOptions_Moduli.Padding = New System.Windows.Forms.Padding(3)
        Me.tabOptions_Moduli.UseVisualStyleBackColor = True
        Me.tabOptions_Moduli.Name = "tabOptions_Moduli"
        Me.tabOptions_Moduli.TabIndex = 95
        Me.tabOptions_Moduli.Text = "Moduli"
        '
        'TC_Moduli
        '
        Me.TC_Moduli.Controls.Add(Me.TP_ModAndServices)
        Me.TC_Moduli.Controls.Add(Me.TP_MS_Summary)
        Me.TC_Moduli.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TC_Moduli.Name = "TC_Moduli"
        Me.TC_Moduli.TabIndex = 96
        '
        'TP_ModAndServices
        '
        Me.TP_ModAndServices.Controls.Add(Me.panMods_Attivazione)
        Me.TP_ModAndServices.Controls.Add(Me.panPlus)
        Me.TP_ModAndServices.Controls.Add(Me.panSmartSync)
        Me.TP_ModAndServices.Controls.Add(Me.panSmartAccess)
        Me.TP_ModAndServices.Controls.Add(Me.panSmartExport)
        Me.TP_ModAndServices.AutoScroll = True
        Me.TP_ModAndServices.Padding = New System.Windows.Forms.Padding(3)
        Me.TP_ModAndServices.UseVisualStyleBackColor = True
        Me.TP_ModAndServices.Name = "TP_ModAndServices"
        Me.TP_ModAndServices.TabIndex = 97
        Me.TP_ModAndServices.Text = "Moduli e servizi"
        '
        'panMods_Attivazione
        '
        Me.panMods_Attivazione.Controls.Add(Me.Label67)
        Me.panMods_Attivazione.Controls.Add(Me.Label64)
        Me.panMods_Attivazione.Controls.Add(Me.tMods_Key1)
        Me.panMods_Attivazione.Controls.Add(Me.tMods_Key2)
        Me.panMods_Attivazione.Controls.Add(Me.tMods_Key3)
        Me.panMods_Attivazione.Controls.Add(Me.Mods_attiva)
        Me.panMods_Attivazione.Controls.Add(Me.La_Attivazione_Alert_Riavvio)
        Me.panMods_Attivazione.Location = New System.Drawing.Point(8, 8)
        Me.panMods_Attivazione.Size = New System.Drawing.Size(772, 76)
        Me.panMods_Attivazione.Name = "panMods_Attivazione"
        Me.panMods_Attivazione.TabIndex = 98
        Me.panMods_Attivazione.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'Label67
        '
        Me.Label67.Location = New System.Drawing.Point(8, 8)
        Me.Label67.Size = New System.Drawing.Size(300, 22)
        Me.Label67.Name = "Label67"
        Me.Label67.TabIndex = 99
        Me.Label67.Text = "Attivazione moduli"
        Me.Label67.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label67.ForeColor = System.Drawing.Color.SteelBlue
        '
        'Label64
        '
        Me.Label64.Location = New System.Drawing.Point(8, 36)
        Me.Label64.Size = New System.Drawing.Size(90, 20)
        Me.Label64.Name = "Label64"
        Me.Label64.TabIndex = 100
        Me.Label64.Text = "Codice"
        Me.Label64.AutoSize = True
        '
        'tMods_Key1
        '
        Me.tMods_Key1.Location = New System.Drawing.Point(104, 36)
        Me.tMods_Key1.Size = New System.Drawing.Size(60, 22)
        Me.tMods_Key1.Name = "tMods_Key1"
        Me.tMods_Key1.TabIndex = 101
        Me.tMods_Key1.MaxLength = 4
        '
        'tMods_Key2
        '
        Me.tMods_Key2.Location = New System.Drawing.Point(170, 36)
        Me.tMods_Key2.Size = New System.Drawing.Size(60, 22)
        Me.tMods_Key2.Name = "tMods_Key2"
        Me.tMods_Key2.TabIndex = 102
        Me.tMods_Key2.MaxLength = 4
        '
        'tMods_Key3
        '
        Me.tMods_Key3.Location = New System.Drawing.Point(236, 36)
        Me.tMods_Key3.Size = New System.Drawing.Size(60, 22)
        Me.tMods_Key3.Name = "tMods_Key3"
        Me.tMods_Key3.TabIndex = 103
        Me.tMods_Key3.MaxLength = 4
        '
        'Mods_attiva
        '
        Me.Mods_attiva.Location = New System.Drawing.Point(302, 36)
        Me.Mods_attiva.Size = New System.Drawing.Size(150, 28)
        Me.Mods_attiva.Name = "Mods_attiva"
        Me.Mods_attiva.TabIndex = 104
        Me.Mods_attiva.Text = "Attiva"
        Me.Mods_attiva.UseVisualStyleBackColor = True
        Me.Mods_attiva.Enabled = False
        '
        'La_Attivazione_Alert_Riavvio
        '
        Me.La_Attivazione_Alert_Riavvio.Location = New System.Drawing.Point(458, 36)
        Me.La_Attivazione_Alert_Riavvio.Size = New System.Drawing.Size(300, 20)
        Me.La_Attivazione_Alert_Riavvio.Name = "La_Attivazione_Alert_Riavvio"
        Me.La_Attivazione_Alert_Riavvio.TabIndex = 105
        Me.La_Attivazione_Alert_Riavvio.Text = ""
        Me.La_Attivazione_Alert_Riavvio.Visible = False
        '
        'panPlus
        '
        Me.panPlus.Controls.Add(Me.Label69)
        Me.panPlus.Controls.Add(Me.Pb_Plus)
        Me.panPlus.Controls.Add(Me.labPlus_ModuleState)
        Me.panPlus.Controls.Add(Me.Lb_LinkToPlus)
        Me.panPlus.Controls.Add(Me.p_trial_plus)
        Me.panPlus.Location = New System.Drawing.Point(8, 90)
        Me.panPlus.Size = New System.Drawing.Size(566, 140)
        Me.panPlus.Name = "panPlus"
        Me.panPlus.TabIndex = 106
        Me.panPlus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panPlus.Enabled = False
        '
        'Label69
        '
        Me.Label69.Location = New System.Drawing.Point(8, 8)
        Me.Label69.Size = New System.Drawing.Size(300, 22)
        Me.Label69.Name = "Label69"
        Me.Label69.TabIndex = 107
        Me.Label69.Text = "TimePro / Plus"
        Me.Label69.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label69.ForeColor = System.Drawing.Color.SteelBlue
        '
        'Pb_Plus
        '
        Me.Pb_Plus.Location = New System.Drawing.Point(8, 36)
        Me.Pb_Plus.Size = New System.Drawing.Size(32, 32)
        Me.Pb_Plus.Name = "Pb_Plus"
        Me.Pb_Plus.TabIndex = 108
        Me.Pb_Plus.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Pb_Plus.TabStop = False
        '
        'labPlus_ModuleState
        '
        Me.labPlus_ModuleState.Location = New System.Drawing.Point(46, 36)
        Me.labPlus_ModuleState.Size = New System.Drawing.Size(300, 20)
        Me.labPlus_ModuleState.Name = "labPlus_ModuleState"
        Me.labPlus_ModuleState.TabIndex = 109
        Me.labPlus_ModuleState.Text = "-"
        '
        'Lb_LinkToPlus
        '
        Me.Lb_LinkToPlus.Location = New System.Drawing.Point(352, 36)
        Me.Lb_LinkToPlus.Size = New System.Drawing.Size(200, 20)
        Me.Lb_LinkToPlus.Name = "Lb_LinkToPlus"
        Me.Lb_LinkToPlus.TabIndex = 110
        Me.Lb_LinkToPlus.Text = "Maggiori informazioni"
        Me.Lb_LinkToPlus.AutoSize = True
        '
        'p_trial_plus
        '
        Me.p_trial_plus.Controls.Add(Me.ll_trial_plus)
        Me.p_trial_plus.Controls.Add(Me.trial_start_plus)
        Me.p_trial_plus.Location = New System.Drawing.Point(8, 74)
        Me.p_trial_plus.Size = New System.Drawing.Size(378, 48)
        Me.p_trial_plus.Name = "p_trial_plus"
        Me.p_trial_plus.TabIndex = 111
        '
        'll_trial_plus
        '
        Me.ll_trial_plus.Location = New System.Drawing.Point(8, 8)
        Me.ll_trial_plus.Size = New System.Drawing.Size(200, 20)
        Me.ll_trial_plus.Name = "ll_trial_plus"
        Me.ll_trial_plus.TabIndex = 112
        Me.ll_trial_plus.Text = "Inizia la prova gratuita"
        Me.ll_trial_plus.AutoSize = True
        '
        'trial_start_plus
        '
        Me.trial_start_plus.Location = New System.Drawing.Point(214, 8)
        Me.trial_start_plus.Size = New System.Drawing.Size(150, 28)
        Me.trial_start_plus.Name = "trial_start_plus"
        Me.trial_start_plus.TabIndex = 113
        Me.trial_start_plus.Text = "Prova"
        Me.trial_start_plus.UseVisualStyleBackColor = True
        '
        'panSmartSync
        '
        Me.panSmartSync.Controls.Add(Me.Label71)
        Me.panSmartSync.Controls.Add(Me.Pb_SmartSync)
        Me.panSmartSync.Controls.Add(Me.labSmartSync_ModuleState)
        Me.panSmartSync.Controls.Add(Me.Lb_LinkToSync)
        Me.panSmartSync.Controls.Add(Me.pSmartSync_Settings)
        Me.panSmartSync.Controls.Add(Me.p_trial_smartsync)
        Me.panSmartSync.Location = New System.Drawing.Point(8, 236)
        Me.panSmartSync.Size = New System.Drawing.Size(566, 194)
        Me.panSmartSync.Name = "panSmartSync"
        Me.panSmartSync.TabIndex = 114
        Me.panSmartSync.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panSmartSync.Enabled = False
        '
        'Label71
        '
        Me.Label71.Location = New System.Drawing.Point(8, 8)
        Me.Label71.Size = New System.Drawing.Size(300, 22)
        Me.Label71.Name = "Label71"
        Me.Label71.TabIndex = 115
        Me.Label71.Text = "SmartSync"
        Me.Label71.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label71.ForeColor = System.Drawing.Color.SteelBlue
        '
        'Pb_SmartSync
        '
        Me.Pb_SmartSync.Location = New System.Drawing.Point(8, 36)
        Me.Pb_SmartSync.Size = New System.Drawing.Size(32, 32)
        Me.Pb_SmartSync.Name = "Pb_SmartSync"
        Me.Pb_SmartSync.TabIndex = 116
        Me.Pb_SmartSync.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Pb_SmartSync.TabStop = False
        '
        'labSmartSync_ModuleState
        '
        Me.labSmartSync_ModuleState.Location = New System.Drawing.Point(46, 36)
        Me.labSmartSync_ModuleState.Size = New System.Drawing.Size(300, 20)
        Me.labSmartSync_ModuleState.Name = "labSmartSync_ModuleState"
        Me.labSmartSync_ModuleState.TabIndex = 117
        Me.labSmartSync_ModuleState.Text = "-"
        '
        'Lb_LinkToSync
        '
        Me.Lb_LinkToSync.Location = New System.Drawing.Point(352, 36)
        Me.Lb_LinkToSync.Size = New System.Drawing.Size(200, 20)
        Me.Lb_LinkToSync.Name = "Lb_LinkToSync"
        Me.Lb_LinkToSync.TabIndex = 118
        Me.Lb_LinkToSync.Text = "Maggiori informazioni"
        Me.Lb_LinkToSync.AutoSize = True
        '
        'pSmartSync_Settings
        '
        Me.pSmartSync_Settings.Controls.Add(Me.ckSmartSync_Enabled)
        Me.pSmartSync_Settings.Controls.Add(Me.bu_smartsync_options)
        Me.pSmartSync_Settings.Location = New System.Drawing.Point(8, 74)
        Me.pSmartSync_Settings.Size = New System.Drawing.Size(538, 48)
        Me.pSmartSync_Settings.Name = "pSmartSync_Settings"
        Me.pSmartSync_Settings.TabIndex = 119
        '
        'ckSmartSync_Enabled
        '
        Me.ckSmartSync_Enabled.Location = New System.Drawing.Point(8, 8)
        Me.ckSmartSync_Enabled.Size = New System.Drawing.Size(360, 22)
        Me.ckSmartSync_Enabled.Name = "ckSmartSync_Enabled"
        Me.ckSmartSync_Enabled.TabIndex = 120
        Me.ckSmartSync_Enabled.Text = "SmartSync attivo"
        Me.ckSmartSync_Enabled.UseVisualStyleBackColor = True
        '
        'bu_smartsync_options
        '
        Me.bu_smartsync_options.Location = New System.Drawing.Point(374, 8)
        Me.bu_smartsync_options.Size = New System.Drawing.Size(150, 28)
        Me.bu_smartsync_options.Name = "bu_smartsync_options"
        Me.bu_smartsync_options.TabIndex = 121
        Me.bu_smartsync_options.Text = "Opzioni SmartSync"
        Me.bu_smartsync_options.UseVisualStyleBackColor = True
        '
        'p_trial_smartsync
        '
        Me.p_trial_smartsync.Controls.Add(Me.ll_trial_sync)
        Me.p_trial_smartsync.Controls.Add(Me.trial_start_sync)
        Me.p_trial_smartsync.Location = New System.Drawing.Point(8, 128)
        Me.p_trial_smartsync.Size = New System.Drawing.Size(378, 48)
        Me.p_trial_smartsync.Name = "p_trial_smartsync"
        Me.p_trial_smartsync.TabIndex = 122
        '
        'll_trial_sync
        '
        Me.ll_trial_sync.Location = New System.Drawing.Point(8, 8)
        Me.ll_trial_sync.Size = New System.Drawing.Size(200, 20)
        Me.ll_trial_sync.Name = "ll_trial_sync"
        Me.ll_trial_sync.TabIndex = 123
        Me.ll_trial_sync.Text = "Inizia la prova gratuita"
        Me.ll_trial_sync.AutoSize = True
        '
        'trial_start_sync
        '
        Me.trial_start_sync.Location = New System.Drawing.Point(214, 8)
        Me.trial_start_sync.Size = New System.Drawing.Size(150, 28)
        Me.trial_start_sync.Name = "trial_start_sync"
        Me.trial_start_sync.TabIndex = 124
        Me.trial_start_sync.Text = "Prova"
        Me.trial_start_sync.UseVisualStyleBackColor = True
        '
        'panSmartAccess
        '
        Me.panSmartAccess.Controls.Add(Me.Label20)
        Me.panSmartAccess.Controls.Add(Me.Pb_SmartAccess)
        Me.panSmartAccess.Controls.Add(Me.labSmartAccess_ModuleState)
        Me.panSmartAccess.Controls.Add(Me.Lb_LinkToAccess)
        Me.panSmartAccess.Controls.Add(Me.pSmartAccess_Settings)
        Me.panSmartAccess.Controls.Add(Me.p_trial_smartaccess)
        Me.panSmartAccess.Location = New System.Drawing.Point(8, 436)
        Me.panSmartAccess.Size = New System.Drawing.Size(770, 222)
        Me.panSmartAccess.Name = "panSmartAccess"
        Me.panSmartAccess.TabIndex = 125
        Me.panSmartAccess.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panSmartAccess.Enabled = False
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(8, 8)
        Me.Label20.Size = New System.Drawing.Size(300, 22)
        Me.Label20.Name = "Label20"
        Me.Label20.TabIndex = 126
        Me.Label20.Text = "SmartAccess"
        Me.Label20.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label20.ForeColor = System.Drawing.Color.SteelBlue
        '
        'Pb_SmartAccess
        '
        Me.Pb_SmartAccess.Location = New System.Drawing.Point(8, 36)
        Me.Pb_SmartAccess.Size = New System.Drawing.Size(32, 32)
        Me.Pb_SmartAccess.Name = "Pb_SmartAccess"
        Me.Pb_SmartAccess.TabIndex = 127
        Me.Pb_SmartAccess.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Pb_SmartAccess.TabStop = False
        '
        'labSmartAccess_ModuleState
        '
        Me.labSmartAccess_ModuleState.Location = New System.Drawing.Point(46, 36)
        Me.labSmartAccess_ModuleState.Size = New System.Drawing.Size(300, 20)
        Me.labSmartAccess_ModuleState.Name = "labSmartAccess_ModuleState"
        Me.labSmartAccess_ModuleState.TabIndex = 128
        Me.labSmartAccess_ModuleState.Text = "-"
        '
        'Lb_LinkToAccess
        '
        Me.Lb_LinkToAccess.Location = New System.Drawing.Point(352, 36)
        Me.Lb_LinkToAccess.Size = New System.Drawing.Size(200, 20)
        Me.Lb_LinkToAccess.Name = "Lb_LinkToAccess"
        Me.Lb_LinkToAccess.TabIndex = 129
        Me.Lb_LinkToAccess.Text = "Maggiori informazioni"
        Me.Lb_LinkToAccess.AutoSize = True
        '
        'pSmartAccess_Settings
        '
        Me.pSmartAccess_Settings.Controls.Add(Me.ckSmartAccess_Enabled)
        Me.pSmartAccess_Settings.Controls.Add(Me.ckSmartAccess_Valida)
        Me.pSmartAccess_Settings.Controls.Add(Me.bu_profili_remoti)
        Me.pSmartAccess_Settings.Controls.Add(Me.bu_marcature_remote)
        Me.pSmartAccess_Settings.Controls.Add(Me.dbg_acc_sync)
        Me.pSmartAccess_Settings.Location = New System.Drawing.Point(8, 74)
        Me.pSmartAccess_Settings.Size = New System.Drawing.Size(748, 76)
        Me.pSmartAccess_Settings.Name = "pSmartAccess_Settings"
        Me.pSmartAccess_Settings.TabIndex = 130
        '
        'ckSmartAccess_Enabled
        '
        Me.ckSmartAccess_Enabled.Location = New System.Drawing.Point(8, 8)
        Me.ckSmartAccess_Enabled.Size = New System.Drawing.Size(360, 22)
        Me.ckSmartAccess_Enabled.Name = "ckSmartAccess_Enabled"
        Me.ckSmartAccess_Enabled.TabIndex = 131
        Me.ckSmartAccess_Enabled.Text = "SmartAccess attivo"
        Me.ckSmartAccess_Enabled.UseVisualStyleBackColor = True
        '
        'ckSmartAccess_Valida
        '
        Me.ckSmartAccess_Valida.Location = New System.Drawing.Point(374, 8)
        Me.ckSmartAccess_Valida.Size = New System.Drawing.Size(360, 22)
        Me.ckSmartAccess_Valida.Name = "ckSmartAccess_Valida"
        Me.ckSmartAccess_Valida.TabIndex = 132
        Me.ckSmartAccess_Valida.Text = "Valida le marcature remote"
        Me.ckSmartAccess_Valida.UseVisualStyleBackColor = True
        '
        'bu_profili_remoti
        '
        Me.bu_profili_remoti.Location = New System.Drawing.Point(8, 36)
        Me.bu_profili_remoti.Size = New System.Drawing.Size(150, 28)
        Me.bu_profili_remoti.Name = "bu_profili_remoti"
        Me.bu_profili_remoti.TabIndex = 133
        Me.bu_profili_remoti.Text = "Profili remoti"
        Me.bu_profili_remoti.UseVisualStyleBackColor = True
        '
        'bu_marcature_remote
        '
        Me.bu_marcature_remote.Location = New System.Drawing.Point(164, 36)
        Me.bu_marcature_remote.Size = New System.Drawing.Size(150, 28)
        Me.bu_marcature_remote.Name = "bu_marcature_remote"
        Me.bu_marcature_remote.TabIndex = 134
        Me.bu_marcature_remote.Text = "Marcature remote"
        Me.bu_marcature_remote.UseVisualStyleBackColor = True
        '
        'dbg_acc_sync
        '
        Me.dbg_acc_sync.Location = New System.Drawing.Point(320, 36)
        Me.dbg_acc_sync.Size = New System.Drawing.Size(150, 28)
        Me.dbg_acc_sync.Name = "dbg_acc_sync"
        Me.dbg_acc_sync.TabIndex = 135
        Me.dbg_acc_sync.Text = "Sincronizza account"
        Me.dbg_acc_sync.UseVisualStyleBackColor = True
        '
        'p_trial_smartaccess
        '
        Me.p_trial_smartaccess.Controls.Add(Me.ll_trial_smartaccess)
        Me.p_trial_smartaccess.Controls.Add(Me.trial_start_smartaccess)
        Me.p_trial_smartaccess.Location = New System.Drawing.Point(8, 156)
        Me.p_trial_smartaccess.Size = New System.Drawing.Size(378, 48)
        Me.p_trial_smartaccess.Name = "p_trial_smartaccess"
        Me.p_trial_smartaccess.TabIndex = 136
        '
        'll_trial_smartaccess
        '
        Me.ll_trial_smartaccess.Location = New System.Drawing.Point(8, 8)
        Me.ll_trial_smartaccess.Size = New System.Drawing.Size(200, 20)
        Me.ll_trial_smartaccess.Name = "ll_trial_smartaccess"
        Me.ll_trial_smartaccess.TabIndex = 137
        Me.ll_trial_smartaccess.Text = "Inizia la prova gratuita"
        Me.ll_trial_smartaccess.AutoSize = True
        '
        'trial_start_smartaccess
        '
        Me.trial_start_smartaccess.Location = New System.Drawing.Point(214, 8)
        Me.trial_start_smartaccess.Size = New System.Drawing.Size(150, 28)
        Me.trial_start_smartaccess.Name = "trial_start_smartaccess"
        Me.trial_start_smartaccess.TabIndex = 138
        Me.trial_start_smartaccess.Text = "Prova"
        Me.trial_start_smartaccess.UseVisualStyleBackColor = True
        '
        'panSmartExport
        '
        Me.panSmartExport.Controls.Add(Me.Label18)
        Me.panSmartExport.Controls.Add(Me.Pb_SmartExport)
        Me.panSmartExport.Controls.Add(Me.labSmartExport_ModuleState)
        Me.panSmartExport.Controls.Add(Me.Lb_LinkToSmartExport)
        Me.panSmartExport.Controls.Add(Me.bu_open_smartexport)
        Me.panSmartExport.Controls.Add(Me.p_trial_smartexport)
        Me.panSmartExport.Location = New System.Drawing.Point(8, 664)
        Me.panSmartExport.Size = New System.Drawing.Size(722, 140)
        Me.panSmartExport.Name = "panSmartExport"
        Me.panSmartExport.TabIndex = 139
        Me.panSmartExport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panSmartExport.Enabled = False
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(8, 8)
        Me.Label18.Size = New System.Drawing.Size(300, 22)
        Me.Label18.Name = "Label18"
        Me.Label18.TabIndex = 140
        Me.Label18.Text = "SmartExport"
        Me.Label18.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label18.ForeColor = System.Drawing.Color.SteelBlue
        '
        'Pb_SmartExport
        '
        Me.Pb_SmartExport.Location = New System.Drawing.Point(8, 36)
        Me.Pb_SmartExport.Size = New System.Drawing.Size(32, 32)
        Me.Pb_SmartExport.Name = "Pb_SmartExport"
        Me.Pb_SmartExport.TabIndex = 141
        Me.Pb_SmartExport.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Pb_SmartExport.TabStop = False
        '
        'labSmartExport_ModuleState
        '
        Me.labSmartExport_ModuleState.Location = New System.Drawing.Point(46, 36)
        Me.labSmartExport_ModuleState.Size = New System.Drawing.Size(300, 20)
        Me.labSmartExport_ModuleState.Name = "labSmartExport_ModuleState"
        Me.labSmartExport_ModuleState.TabIndex = 142
        Me.labSmartExport_ModuleState.Text = "-"
        '
        'Lb_LinkToSmartExport
        '
        Me.Lb_LinkToSmartExport.Location = New System.Drawing.Point(352, 36)
        Me.Lb_LinkToSmartExport.Size = New System.Drawing.Size(200, 20)
        Me.Lb_LinkToSmartExport.Name = "Lb_LinkToSmartExport"
        Me.Lb_LinkToSmartExport.TabIndex = 143
        Me.Lb_LinkToSmartExport.Text = "Maggiori informazioni"
        Me.Lb_LinkToSmartExport.AutoSize = True
        '
        'bu_open_smartexport
        '
        Me.bu_open_smartexport.Location = New System.Drawing.Point(558, 36)
        Me.bu_open_smartexport.Size = New System.Drawing.Size(150, 28)
        Me.bu_open_smartexport.Name = "bu_open_smartexport"
        Me.bu_open_smartexport.TabIndex = 144
        Me.bu_open_smartexport.Text = "Apri SmartExport"
        Me.bu_open_smartexport.UseVisualStyleBackColor = True
        '
        'p_trial_smartexport
        '
        Me.p_trial_smartexport.Controls.Add(Me.ll_trial_smartexport)
        Me.p_trial_smartexport.Controls.Add(Me.trial_start_smartexport)
        Me.p_trial_smartexport.Location = New System.Drawing.Point(8, 74)
        Me.p_trial_smartexport.Size = New System.Drawing.Size(378, 48)
        Me.p_trial_smartexport.Name = "p_trial_smartexport"
        Me.p_trial_smartexport.TabIndex = 145
        '
        'll_trial_smartexport
        '
        Me.ll_trial_smartexport.Location = New System.Drawing.Point(8, 8)
        Me.ll_trial_smartexport.Size = New System.Drawing.Size(200, 20)
        Me.ll_trial_smartexport.Name = "ll_trial_smartexport"
        Me.ll_trial_smartexport.TabIndex = 146
        Me.ll_trial_smartexport.Text = "Inizia la prova gratuita"
        Me.ll_trial_smartexport.AutoSize = True
        '
        'trial_start_smartexport
        '
        Me.trial_start_smartexport.Location = New System.Drawing.Point(214, 8)
        Me.trial_start_smartexport.Size = New System.Drawing.Size(150, 28)
        Me.trial_start_smartexport.Name = "trial_start_smartexport"
        Me.trial_start_smartexport.TabIndex = 147
        Me.trial_start_smartexport.Text = "Prova"
        Me.trial_start_smartexport.UseVisualStyleBackColor = True
        '
        'TP_MS_Summary
        '
        Me.TP_MS_Summary.Controls.Add(Me.FlowLayoutPanel1)
        Me.TP_MS_Summary.Controls.Add(Me.FlowLayoutPanel2)
        Me.TP_MS_Summary.Controls.Add(Me.FlowLayoutPanel3)
        Me.TP_MS_Summary.Controls.Add(Me.FlowLayoutPanel4)
        Me.TP_MS_Summary.AutoScroll = True
        Me.TP_MS_Summary.Padding = New System.Windows.Forms.Padding(3)
        Me.TP_MS_Summary.UseVisualStyleBackColor = True
        Me.TP_MS_Summary.Name = "TP_MS_Summary"
        Me.TP_MS_Summary.TabIndex = 148
        Me.TP_MS_Summary.Text = "Riepilogo"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.La_Plus_state)
        Me.FlowLayoutPanel1.Controls.Add(Me.La_Plus_state_desc)
        Me.FlowLayoutPanel1.Controls.Add(Me.La_TPro_state)
        Me.FlowLayoutPanel1.Controls.Add(Me.La_TPro_state_desc)
        Me.FlowLayoutPanel1.Controls.Add(Me.La_TimePro_scadenza)
        Me.FlowLayoutPanel1.Controls.Add(Me.La_Planner_state)
        Me.FlowLayoutPanel1.Controls.Add(Me.La_Planner_state_desc)
        Me.FlowLayoutPanel1.SetFlowBreak(Me.La_TimePro_scadenza, True)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(8, 8)
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(920, 80)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.TabIndex = 149
        Me.FlowLayoutPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'La_Plus_state
        '
        Me.La_Plus_state.Location = New System.Drawing.Point(3, 0)
        Me.La_Plus_state.Size = New System.Drawing.Size(20, 20)
        Me.La_Plus_state.Name = "La_Plus_state"
        Me.La_Plus_state.TabIndex = 150
        Me.La_Plus_state.Text = ""
        '
        'La_Plus_state_desc
        '
        Me.La_Plus_state_desc.Location = New System.Drawing.Point(29, 0)
        Me.La_Plus_state_desc.Size = New System.Drawing.Size(250, 20)
        Me.La_Plus_state_desc.Name = "La_Plus_state_desc"
        Me.La_Plus_state_desc.TabIndex = 151
        Me.La_Plus_state_desc.Text = "TimePlus"
        '
        'La_TPro_state
        '
        Me.La_TPro_state.Location = New System.Drawing.Point(285, 0)
        Me.La_TPro_state.Size = New System.Drawing.Size(20, 20)
        Me.La_TPro_state.Name = "La_TPro_state"
        Me.La_TPro_state.TabIndex = 152
        Me.La_TPro_state.Text = ""
        '
        'La_TPro_state_desc
        '
        Me.La_TPro_state_desc.Location = New System.Drawing.Point(311, 0)
        Me.La_TPro_state_desc.Size = New System.Drawing.Size(250, 20)
        Me.La_TPro_state_desc.Name = "La_TPro_state_desc"
        Me.La_TPro_state_desc.TabIndex = 153
        Me.La_TPro_state_desc.Text = "TimePro"
        '
        'La_TimePro_scadenza
        '
        Me.La_TimePro_scadenza.Location = New System.Drawing.Point(567, 0)
        Me.La_TimePro_scadenza.Size = New System.Drawing.Size(300, 20)
        Me.La_TimePro_scadenza.Name = "La_TimePro_scadenza"
        Me.La_TimePro_scadenza.TabIndex = 154
        Me.La_TimePro_scadenza.Text = ""
        '
        'La_Planner_state
        '
        Me.La_Planner_state.Location = New System.Drawing.Point(3, 20)
        Me.La_Planner_state.Size = New System.Drawing.Size(20, 20)
        Me.La_Planner_state.Name = "La_Planner_state"
        Me.La_Planner_state.TabIndex = 155
        Me.La_Planner_state.Text = ""
        '
        'La_Planner_state_desc
        '
        Me.La_Planner_state_desc.Location = New System.Drawing.Point(29, 20)
        Me.La_Planner_state_desc.Size = New System.Drawing.Size(250, 20)
        Me.La_Planner_state_desc.Name = "La_Planner_state_desc"
        Me.La_Planner_state_desc.TabIndex = 156
        Me.La_Planner_state_desc.Text = "Planner"
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Controls.Add(Me.La_Sync_state)
        Me.FlowLayoutPanel2.Controls.Add(Me.La_Sync_state_desc)
        Me.FlowLayoutPanel2.Controls.Add(Me.La_SyncPro_state)
        Me.FlowLayoutPanel2.Controls.Add(Me.La_SyncPro_state_desc)
        Me.FlowLayoutPanel2.Controls.Add(Me.La_SmartSync_scadenza)
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(8, 94)
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(920, 80)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.TabIndex = 157
        Me.FlowLayoutPanel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'La_Sync_state
        '
        Me.La_Sync_state.Location = New System.Drawing.Point(3, 0)
        Me.La_Sync_state.Size = New System.Drawing.Size(20, 20)
        Me.La_Sync_state.Name = "La_Sync_state"
        Me.La_Sync_state.TabIndex = 158
        Me.La_Sync_state.Text = ""
        '
        'La_Sync_state_desc
        '
        Me.La_Sync_state_desc.Location = New System.Drawing.Point(29, 0)
        Me.La_Sync_state_desc.Size = New System.Drawing.Size(250, 20)
        Me.La_Sync_state_desc.Name = "La_Sync_state_desc"
        Me.La_Sync_state_desc.TabIndex = 159
        Me.La_Sync_state_desc.Text = "SmartSync"
        '
        'La_SyncPro_state
        '
        Me.La_SyncPro_state.Location = New System.Drawing.Point(285, 0)
        Me.La_SyncPro_state.Size = New System.Drawing.Size(20, 20)
        Me.La_SyncPro_state.Name = "La_SyncPro_state"
        Me.La_SyncPro_state.TabIndex = 160
        Me.La_SyncPro_state.Text = ""
        '
        'La_SyncPro_state_desc
        '
        Me.La_SyncPro_state_desc.Location = New System.Drawing.Point(311, 0)
        Me.La_SyncPro_state_desc.Size = New System.Drawing.Size(250, 20)
        Me.La_SyncPro_state_desc.Name = "La_SyncPro_state_desc"
        Me.La_SyncPro_state_desc.TabIndex = 161
        Me.La_SyncPro_state_desc.Text = "SmartSync Pro"
        '
        'La_SmartSync_scadenza
        '
        Me.La_SmartSync_scadenza.Location = New System.Drawing.Point(567, 0)
        Me.La_SmartSync_scadenza.Size = New System.Drawing.Size(300, 20)
        Me.La_SmartSync_scadenza.Name = "La_SmartSync_scadenza"
        Me.La_SmartSync_scadenza.TabIndex = 162
        Me.La_SmartSync_scadenza.Text = ""
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.Controls.Add(Me.La_SA_state)
        Me.FlowLayoutPanel3.Controls.Add(Me.La_SA_state_desc)
        Me.FlowLayoutPanel3.Controls.Add(Me.La_SAPro_state)
        Me.FlowLayoutPanel3.Controls.Add(Me.LA_SAPro_state_desc)
        Me.FlowLayoutPanel3.Controls.Add(Me.La_SmartAccess_scadenza)
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(8, 180)
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(920, 80)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.TabIndex = 163
        Me.FlowLayoutPanel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'La_SA_state
        '
        Me.La_SA_state.Location = New System.Drawing.Point(3, 0)
        Me.La_SA_state.Size = New System.Drawing.Size(20, 20)
        Me.La_SA_state.Name = "La_SA_state"
        Me.La_SA_state.TabIndex = 164
        Me.La_SA_state.Text = ""
        '
        'La_SA_state_desc
        '
        Me.La_SA_state_desc.Location = New System.Drawing.Point(29, 0)
        Me.La_SA_state_desc.Size = New System.Drawing.Size(250, 20)
        Me.La_SA_state_desc.Name = "La_SA_state_desc"
        Me.La_SA_state_desc.TabIndex = 165
        Me.La_SA_state_desc.Text = "SmartAccess"
        '
        'La_SAPro_state
        '
        Me.La_SAPro_state.Location = New System.Drawing.Point(285, 0)
        Me.La_SAPro_state.Size = New System.Drawing.Size(20, 20)
        Me.La_SAPro_state.Name = "La_SAPro_state"
        Me.La_SAPro_state.TabIndex = 166
        Me.La_SAPro_state.Text = ""
        '
        'LA_SAPro_state_desc
        '
        Me.LA_SAPro_state_desc.Location = New System.Drawing.Point(311, 0)
        Me.LA_SAPro_state_desc.Size = New System.Drawing.Size(250, 20)
        Me.LA_SAPro_state_desc.Name = "LA_SAPro_state_desc"
        Me.LA_SAPro_state_desc.TabIndex = 167
        Me.LA_SAPro_state_desc.Text = "SmartAccess Pro"
        '
        'La_SmartAccess_scadenza
        '
        Me.La_SmartAccess_scadenza.Location = New System.Drawing.Point(567, 0)
        Me.La_SmartAccess_scadenza.Size = New System.Drawing.Size(300, 20)
        Me.La_SmartAccess_scadenza.Name = "La_SmartAccess_scadenza"
        Me.La_SmartAccess_scadenza.TabIndex = 168
        Me.La_SmartAccess_scadenza.Text = ""
        '
        'FlowLayoutPanel4
        '
        Me.FlowLayoutPanel4.Controls.Add(Me.La_SE_state)
        Me.FlowLayoutPanel4.Controls.Add(Me.La_SE_state_desc)
        Me.FlowLayoutPanel4.Controls.Add(Me.La_SEPro_state)
        Me.FlowLayoutPanel4.Controls.Add(Me.La_SEPro_state_desc)
        Me.FlowLayoutPanel4.Controls.Add(Me.La_SmartExport_scadenza)
        Me.FlowLayoutPanel4.Location = New System.Drawing.Point(8, 266)
        Me.FlowLayoutPanel4.Size = New System.Drawing.Size(920, 80)
        Me.FlowLayoutPanel4.Name = "FlowLayoutPanel4"
        Me.FlowLayoutPanel4.TabIndex = 169
        Me.FlowLayoutPanel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'La_SE_state
        '
        Me.La_SE_state.Location = New System.Drawing.Point(3, 0)
        Me.La_SE_state.Size = New System.Drawing.Size(20, 20)
        Me.La_SE_state.Name = "La_SE_state"
        Me.La_SE_state.TabIndex = 170
        Me.La_SE_state.Text = ""
        '
        'La_SE_state_desc
        '
        Me.La_SE_state_desc.Location = New System.Drawing.Point(29, 0)
        Me.La_SE_state_desc.Size = New System.Drawing.Size(250, 20)
        Me.La_SE_state_desc.Name = "La_SE_state_desc"
        Me.La_SE_state_desc.TabIndex = 171
        Me.La_SE_state_desc.Text = "SmartExport"
        '
        'La_SEPro_state
        '
        Me.La_SEPro_state.Location = New System.Drawing.Point(285, 0)
        Me.La_SEPro_state.Size = New System.Drawing.Size(20, 20)
        Me.La_SEPro_state.Name = "La_SEPro_state"
        Me.La_SEPro_state.TabIndex = 172
        Me.La_SEPro_state.Text = ""
        '
        'La_SEPro_state_desc
        '
        Me.La_SEPro_state_desc.Location = New System.Drawing.Point(311, 0)
        Me.La_SEPro_state_desc.Size = New System.Drawing.Size(250, 20)
        Me.La_SEPro_state_desc.Name = "La_SEPro_state_desc"
        Me.La_SEPro_state_desc.TabIndex = 173
        Me.La_SEPro_state_desc.Text = "SmartExport Pro"
        '
        'La_SmartExport_scadenza
        '
        Me.La_SmartExport_scadenza.Location = New System.Drawing.Point(567, 0)
        Me.La_SmartExport_scadenza.Size = New System.Drawing.Size(300, 20)
        Me.La_SmartExport_scadenza.Name = "La_SmartExport_scadenza"
        Me.La_SmartExport_scadenza.TabIndex = 174
        Me.La_SmartExport_scadenza.Text = ""
        '
        'tabOptions_workcodes
        '
        Me.tabOptions_workcodes.Controls.Add(Me.TC_ProjectWorkcodes)
        Me.tabOptions_workcodes.AutoScroll = True
        Me.tabOptions_workcodes.Padding = New System.Windows.Forms.Padding(3)
        Me.tabOptions_workcodes.UseVisualStyleBackColor = True
        Me.tabOptions_workcodes.Name = "tabOptions_workcodes"
        Me.tabOptions_workcodes.TabIndex = 175
        Me.tabOptions_workcodes.Text = "Progetti e codici lavoro"
        '
        'TC_ProjectWorkcodes
        '
        Me.TC_ProjectWorkcodes.Controls.Add(Me.TP_PWC_Projects)
        Me.TC_ProjectWorkcodes.Controls.Add(Me.TP_PWC_Workcodes)
        Me.TC_ProjectWorkcodes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TC_ProjectWorkcodes.Name = "TC_ProjectWorkcodes"
        Me.TC_ProjectWorkcodes.TabIndex = 176
        '
        'TP_PWC_Projects
        '
        Me.TP_PWC_Projects.Controls.Add(Me.Tv_ProjectSelection)
        Me.TP_PWC_Projects.Controls.Add(Me.Bu_CreateSubProject)
        Me.TP_PWC_Projects.Controls.Add(Me.Bu_DeleteProject)
        Me.TP_PWC_Projects.Controls.Add(Me.Bu_RefreshProjects)
        Me.TP_PWC_Projects.Controls.Add(Me.Pa_ProjectData)
        Me.TP_PWC_Projects.AutoScroll = True
        Me.TP_PWC_Projects.Padding = New System.Windows.Forms.Padding(3)
        Me.TP_PWC_Projects.UseVisualStyleBackColor = True
        Me.TP_PWC_Projects.Name = "TP_PWC_Projects"
        Me.TP_PWC_Projects.TabIndex = 177
        Me.TP_PWC_Projects.Text = "Progetti"
        '
        'Tv_ProjectSelection
        '
        Me.Tv_ProjectSelection.Location = New System.Drawing.Point(8, 8)
        Me.Tv_ProjectSelection.Size = New System.Drawing.Size(300, 360)
        Me.Tv_ProjectSelection.Name = "Tv_ProjectSelection"
        Me.Tv_ProjectSelection.TabIndex = 178
        Me.Tv_ProjectSelection.HideSelection = False
        '
        'Bu_CreateSubProject
        '
        Me.Bu_CreateSubProject.Location = New System.Drawing.Point(8, 374)
        Me.Bu_CreateSubProject.Size = New System.Drawing.Size(150, 28)
        Me.Bu_CreateSubProject.Name = "Bu_CreateSubProject"
        Me.Bu_CreateSubProject.TabIndex = 179
        Me.Bu_CreateSubProject.Text = "Nuovo sottoprogetto"
        Me.Bu_CreateSubProject.UseVisualStyleBackColor = True
        '
        'Bu_DeleteProject
        '
        Me.Bu_DeleteProject.Location = New System.Drawing.Point(164, 374)
        Me.Bu_DeleteProject.Size = New System.Drawing.Size(150, 28)
        Me.Bu_DeleteProject.Name = "Bu_DeleteProject"
        Me.Bu_DeleteProject.TabIndex = 180
        Me.Bu_DeleteProject.Text = "Elimina progetto"
        Me.Bu_DeleteProject.UseVisualStyleBackColor = True
        '
        'Bu_RefreshProjects
        '
        Me.Bu_RefreshProjects.Location = New System.Drawing.Point(320, 374)
        Me.Bu_RefreshProjects.Size = New System.Drawing.Size(150, 28)
        Me.Bu_RefreshProjects.Name = "Bu_RefreshProjects"
        Me.Bu_RefreshProjects.TabIndex = 181
        Me.Bu_RefreshProjects.Text = "Aggiorna"
        Me.Bu_RefreshProjects.UseVisualStyleBackColor = True
        '
        'Pa_ProjectData
        '
        Me.Pa_ProjectData.Controls.Add(Me.Lb_ProjectData)
        Me.Pa_ProjectData.Controls.Add(Me.Lb_ProjectName)
        Me.Pa_ProjectData.Controls.Add(Me.Pa_ProjectProperties)
        Me.Pa_ProjectData.Controls.Add(Me.La_ProjectUserDepartments)
        Me.Pa_ProjectData.Controls.Add(Me.Tv_ProjectUserDepartments)
        Me.Pa_ProjectData.Controls.Add(Me.Bu_ProjectSaveChanges)
        Me.Pa_ProjectData.Controls.Add(Me.Bu_ProjectCancelChanges)
        Me.Pa_ProjectData.Location = New System.Drawing.Point(8, 408)
        Me.Pa_ProjectData.Size = New System.Drawing.Size(708, 550)
        Me.Pa_ProjectData.Name = "Pa_ProjectData"
        Me.Pa_ProjectData.TabIndex = 182
        '
        'Lb_ProjectData
        '
        Me.Lb_ProjectData.Location = New System.Drawing.Point(8, 8)
        Me.Lb_ProjectData.Size = New System.Drawing.Size(300, 22)
        Me.Lb_ProjectData.Name = "Lb_ProjectData"
        Me.Lb_ProjectData.TabIndex = 183
        Me.Lb_ProjectData.Text = "Dati progetto"
        Me.Lb_ProjectData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Lb_ProjectData.ForeColor = System.Drawing.Color.SteelBlue
        '
        'Lb_ProjectName
        '
        Me.Lb_ProjectName.Location = New System.Drawing.Point(8, 36)
        Me.Lb_ProjectName.Size = New System.Drawing.Size(380, 20)
        Me.Lb_ProjectName.Name = "Lb_ProjectName"
        Me.Lb_ProjectName.TabIndex = 184
        Me.Lb_ProjectName.Text = "-"
        '
        'Pa_ProjectProperties
        '
        Me.Pa_ProjectProperties.Controls.Add(Me.La_ProjectName)
        Me.Pa_ProjectProperties.Controls.Add(Me.Tb_ProjectName)
        Me.Pa_ProjectProperties.Controls.Add(Me.La_ProjectShortName)
        Me.Pa_ProjectProperties.Controls.Add(Me.Tb_ProjectShortName)
        Me.Pa_ProjectProperties.Controls.Add(Me.La_ProjectDesc)
        Me.Pa_ProjectProperties.Controls.Add(Me.Tb_ProjectDesc)
        Me.Pa_ProjectProperties.Location = New System.Drawing.Point(8, 62)
        Me.Pa_ProjectProperties.Size = New System.Drawing.Size(498, 136)
        Me.Pa_ProjectProperties.Name = "Pa_ProjectProperties"
        Me.Pa_ProjectProperties.TabIndex = 185
        '
        'La_ProjectName
        '
        Me.La_ProjectName.Location = New System.Drawing.Point(8, 8)
        Me.La_ProjectName.Size = New System.Drawing.Size(90, 20)
        Me.La_ProjectName.Name = "La_ProjectName"
        Me.La_ProjectName.TabIndex = 186
        Me.La_ProjectName.Text = "Nome"
        Me.La_ProjectName.AutoSize = True
        '
        'Tb_ProjectName
        '
        Me.Tb_ProjectName.Location = New System.Drawing.Point(104, 8)
        Me.Tb_ProjectName.Size = New System.Drawing.Size(220, 22)
        Me.Tb_ProjectName.Name = "Tb_ProjectName"
        Me.Tb_ProjectName.TabIndex = 187
        '
        'La_ProjectShortName
        '
        Me.La_ProjectShortName.Location = New System.Drawing.Point(8, 36)
        Me.La_ProjectShortName.Size = New System.Drawing.Size(90, 20)
        Me.La_ProjectShortName.Name = "La_ProjectShortName"
        Me.La_ProjectShortName.TabIndex = 188
        Me.La_ProjectShortName.Text = "Sigla"
        Me.La_ProjectShortName.AutoSize = True
        '
        'Tb_ProjectShortName
        '
        Me.Tb_ProjectShortName.Location = New System.Drawing.Point(104, 36)
        Me.Tb_ProjectShortName.Size = New System.Drawing.Size(220, 22)
        Me.Tb_ProjectShortName.Name = "Tb_ProjectShortName"
        Me.Tb_ProjectShortName.TabIndex = 189
        '
        'La_ProjectDesc
        '
        Me.La_ProjectDesc.Location = New System.Drawing.Point(8, 64)
        Me.La_ProjectDesc.Size = New System.Drawing.Size(90, 20)
        Me.La_ProjectDesc.Name = "La_ProjectDesc"
        Me.La_ProjectDesc.TabIndex = 190
        Me.La_ProjectDesc.Text = "Descrizione"
        Me.La_ProjectDesc.AutoSize = True
        '
        'Tb_ProjectDesc
        '
        Me.Tb_ProjectDesc.Location = New System.Drawing.Point(104, 64)
        Me.Tb_ProjectDesc.Size = New System.Drawing.Size(380, 60)
        Me.Tb_ProjectDesc.Name = "Tb_ProjectDesc"
        Me.Tb_ProjectDesc.TabIndex = 191
        Me.Tb_ProjectDesc.Multiline = True
        '
        'La_ProjectUserDepartments
        '
        Me.La_ProjectUserDepartments.Location = New System.Drawing.Point(8, 204)
        Me.La_ProjectUserDepartments.Size = New System.Drawing.Size(300, 20)
        Me.La_ProjectUserDepartments.Name = "La_ProjectUserDepartments"
        Me.La_ProjectUserDepartments.TabIndex = 192
        Me.La_ProjectUserDepartments.Text = "Utenti e reparti"
        '
        'Tv_ProjectUserDepartments
        '
        Me.Tv_ProjectUserDepartments.Location = New System.Drawing.Point(314, 204)
        Me.Tv_ProjectUserDepartments.Size = New System.Drawing.Size(380, 300)
        Me.Tv_ProjectUserDepartments.Name = "Tv_ProjectUserDepartments"
        Me.Tv_ProjectUserDepartments.TabIndex = 193
        '
        'Bu_ProjectSaveChanges
        '
        Me.Bu_ProjectSaveChanges.Location = New System.Drawing.Point(8, 510)
        Me.Bu_ProjectSaveChanges.Size = New System.Drawing.Size(150, 28)
        Me.Bu_ProjectSaveChanges.Name = "Bu_ProjectSaveChanges"
        Me.Bu_ProjectSaveChanges.TabIndex = 194
        Me.Bu_ProjectSaveChanges.Text = "Salva"
        Me.Bu_ProjectSaveChanges.UseVisualStyleBackColor = True
        Me.Bu_ProjectSaveChanges.Enabled = False
        '
        'Bu_ProjectCancelChanges
        '
        Me.Bu_ProjectCancelChanges.Location = New System.Drawing.Point(164, 510)
        Me.Bu_ProjectCancelChanges.Size = New System.Drawing.Size(150, 28)
        Me.Bu_ProjectCancelChanges.Name = "Bu_ProjectCancelChanges"
        Me.Bu_ProjectCancelChanges.TabIndex = 195
        Me.Bu_ProjectCancelChanges.Text = "Annulla"
        Me.Bu_ProjectCancelChanges.UseVisualStyleBackColor = True
        Me.Bu_ProjectCancelChanges.Enabled = False
        '
        'TP_PWC_Workcodes
        '
        Me.TP_PWC_Workcodes.Controls.Add(Me.Lv_WorkCode)
        Me.TP_PWC_Workcodes.Controls.Add(Me.Bu_WorkCode_Add)
        Me.TP_PWC_Workcodes.Controls.Add(Me.Bu_WorkCode_Remove)
        Me.TP_PWC_Workcodes.Controls.Add(Me.Bu_WorkCode_Refresh)
        Me.TP_PWC_Workcodes.Controls.Add(Me.Sc_EditWorkCode)
        Me.TP_PWC_Workcodes.AutoScroll = True
        Me.TP_PWC_Workcodes.Padding = New System.Windows.Forms.Padding(3)
        Me.TP_PWC_Workcodes.UseVisualStyleBackColor = True
        Me.TP_PWC_Workcodes.Name = "TP_PWC_Workcodes"
        Me.TP_PWC_Workcodes.TabIndex = 196
        Me.TP_PWC_Workcodes.Text = "Codici lavoro"
        '
        'Lv_WorkCode
        '
        Me.Lv_WorkCode.Location = New System.Drawing.Point(8, 8)
        Me.Lv_WorkCode.Size = New System.Drawing.Size(420, 300)
        Me.Lv_WorkCode.Name = "Lv_WorkCode"
        Me.Lv_WorkCode.TabIndex = 197
        Me.Lv_WorkCode.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.CL_Numero, Me.CL_Title})
        Me.Lv_WorkCode.FullRowSelect = True
        Me.Lv_WorkCode.HideSelection = False
        Me.Lv_WorkCode.View = System.Windows.Forms.View.Details
        Me.Lv_WorkCode.MultiSelect = False
        '
        'Bu_WorkCode_Add
        '
        Me.Bu_WorkCode_Add.Location = New System.Drawing.Point(8, 314)
        Me.Bu_WorkCode_Add.Size = New System.Drawing.Size(150, 28)
        Me.Bu_WorkCode_Add.Name = "Bu_WorkCode_Add"
        Me.Bu_WorkCode_Add.TabIndex = 198
        Me.Bu_WorkCode_Add.Text = "Nuovo"
        Me.Bu_WorkCode_Add.UseVisualStyleBackColor = True
        '
        'Bu_WorkCode_Remove
        '
        Me.Bu_WorkCode_Remove.Location = New System.Drawing.Point(164, 314)
        Me.Bu_WorkCode_Remove.Size = New System.Drawing.Size(150, 28)
        Me.Bu_WorkCode_Remove.Name = "Bu_WorkCode_Remove"
        Me.Bu_WorkCode_Remove.TabIndex = 199
        Me.Bu_WorkCode_Remove.Text = "Elimina"
        Me.Bu_WorkCode_Remove.UseVisualStyleBackColor = True
        '
        'Bu_WorkCode_Refresh
        '
        Me.Bu_WorkCode_Refresh.Location = New System.Drawing.Point(320, 314)
        Me.Bu_WorkCode_Refresh.Size = New System.Drawing.Size(150, 28)
        Me.Bu_WorkCode_Refresh.Name = "Bu_WorkCode_Refresh"
        Me.Bu_WorkCode_Refresh.TabIndex = 200
        Me.Bu_WorkCode_Refresh.Text = "Aggiorna"
        Me.Bu_WorkCode_Refresh.UseVisualStyleBackColor = True
        '
        'Sc_EditWorkCode
        '
        Me.Sc_EditWorkCode.Panel1.Controls.Add(Me.Pa_WorkCode_Edit)
        Me.Sc_EditWorkCode.Panel2.Controls.Add(Me.Pa_WorkCode_SpecialFunctions)
        Me.Sc_EditWorkCode.Panel2.Controls.Add(Me.Lb_SelectedWorkcode)
        Me.Sc_EditWorkCode.Panel2.Controls.Add(Me.Lv_WorkCodeSelectionProjects)
        Me.Sc_EditWorkCode.Location = New System.Drawing.Point(8, 348)
        Me.Sc_EditWorkCode.Size = New System.Drawing.Size(860, 504)
        Me.Sc_EditWorkCode.Name = "Sc_EditWorkCode"
        Me.Sc_EditWorkCode.TabIndex = 201
        Me.Sc_EditWorkCode.Visible = False
        Me.Sc_EditWorkCode.SplitterDistance = 420
        '
        'Pa_WorkCode_Edit
        '
        Me.Pa_WorkCode_Edit.Controls.Add(Me.Lb_WorkCode_Display)
        Me.Pa_WorkCode_Edit.Controls.Add(Me.Lb_WorkCode_Number)
        Me.Pa_WorkCode_Edit.Controls.Add(Me.NuD_WorkCode_Number)
        Me.Pa_WorkCode_Edit.Controls.Add(Me.Lb_WorkCode_Title)
        Me.Pa_WorkCode_Edit.Controls.Add(Me.Tb_WorkCode_Title)
        Me.Pa_WorkCode_Edit.Controls.Add(Me.Lb_WorkCode_Desc)
        Me.Pa_WorkCode_Edit.Controls.Add(Me.Tb_WorkCode_Desc)
        Me.Pa_WorkCode_Edit.Controls.Add(Me.FLP_WorkCode_Edit_Options)
        Me.Pa_WorkCode_Edit.Controls.Add(Me.Bu_WorkCode_Save)
        Me.Pa_WorkCode_Edit.Controls.Add(Me.Bu_WorkCode_Undo)
        Me.Pa_WorkCode_Edit.Location = New System.Drawing.Point(8, 8)
        Me.Pa_WorkCode_Edit.Size = New System.Drawing.Size(404, 298)
        Me.Pa_WorkCode_Edit.Name = "Pa_WorkCode_Edit"
        Me.Pa_WorkCode_Edit.TabIndex = 202
        '
        'Lb_WorkCode_Display
        '
        Me.Lb_WorkCode_Display.Location = New System.Drawing.Point(8, 8)
        Me.Lb_WorkCode_Display.Size = New System.Drawing.Size(380, 20)
        Me.Lb_WorkCode_Display.Name = "Lb_WorkCode_Display"
        Me.Lb_WorkCode_Display.TabIndex = 203
        Me.Lb_WorkCode_Display.Text = "-"
        '
        'Lb_WorkCode_Number
        '
        Me.Lb_WorkCode_Number.Location = New System.Drawing.Point(8, 34)
        Me.Lb_WorkCode_Number.Size = New System.Drawing.Size(90, 20)
        Me.Lb_WorkCode_Number.Name = "Lb_WorkCode_Number"
        Me.Lb_WorkCode_Number.TabIndex = 204
        Me.Lb_WorkCode_Number.Text = "Numero"
        Me.Lb_WorkCode_Number.AutoSize = True
        '
        'NuD_WorkCode_Number
        '
        Me.NuD_WorkCode_Number.Location = New System.Drawing.Point(104, 34)
        Me.NuD_WorkCode_Number.Size = New System.Drawing.Size(80, 22)
        Me.NuD_WorkCode_Number.Name = "NuD_WorkCode_Number"
        Me.NuD_WorkCode_Number.TabIndex = 205
        Me.NuD_WorkCode_Number.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        '
        'Lb_WorkCode_Title
        '
        Me.Lb_WorkCode_Title.Location = New System.Drawing.Point(8, 62)
        Me.Lb_WorkCode_Title.Size = New System.Drawing.Size(90, 20)
        Me.Lb_WorkCode_Title.Name = "Lb_WorkCode_Title"
        Me.Lb_WorkCode_Title.TabIndex = 206
        Me.Lb_WorkCode_Title.Text = "Titolo"
        Me.Lb_WorkCode_Title.AutoSize = True
        '
        'Tb_WorkCode_Title
        '
        Me.Tb_WorkCode_Title.Location = New System.Drawing.Point(104, 62)
        Me.Tb_WorkCode_Title.Size = New System.Drawing.Size(220, 22)
        Me.Tb_WorkCode_Title.Name = "Tb_WorkCode_Title"
        Me.Tb_WorkCode_Title.TabIndex = 207
        '
        'Lb_WorkCode_Desc
        '
        Me.Lb_WorkCode_Desc.Location = New System.Drawing.Point(8, 90)
        Me.Lb_WorkCode_Desc.Size = New System.Drawing.Size(90, 20)
        Me.Lb_WorkCode_Desc.Name = "Lb_WorkCode_Desc"
        Me.Lb_WorkCode_Desc.TabIndex = 208
        Me.Lb_WorkCode_Desc.Text = "Descrizione"
        Me.Lb_WorkCode_Desc.AutoSize = True
        '
        'Tb_WorkCode_Desc
        '
        Me.Tb_WorkCode_Desc.Location = New System.Drawing.Point(8, 116)
        Me.Tb_WorkCode_Desc.Size = New System.Drawing.Size(380, 60)
        Me.Tb_WorkCode_Desc.Name = "Tb_WorkCode_Desc"
        Me.Tb_WorkCode_Desc.TabIndex = 209
        Me.Tb_WorkCode_Desc.Multiline = True
        '
        'FLP_WorkCode_Edit_Options
        '
        Me.FLP_WorkCode_Edit_Options.Controls.Add(Me.Chb_WorkcodeService)
        Me.FLP_WorkCode_Edit_Options.Controls.Add(Me.Chb_WCWriteMessages)
        Me.FLP_WorkCode_Edit_Options.Location = New System.Drawing.Point(8, 182)
        Me.FLP_WorkCode_Edit_Options.Size = New System.Drawing.Size(382, 70)
        Me.FLP_WorkCode_Edit_Options.Name = "FLP_WorkCode_Edit_Options"
        Me.FLP_WorkCode_Edit_Options.TabIndex = 210
        '
        'Chb_WorkcodeService
        '
        Me.Chb_WorkcodeService.Location = New System.Drawing.Point(8, 8)
        Me.Chb_WorkcodeService.Size = New System.Drawing.Size(360, 22)
        Me.Chb_WorkcodeService.Name = "Chb_WorkcodeService"
        Me.Chb_WorkcodeService.TabIndex = 211
        Me.Chb_WorkcodeService.Text = "Codice di servizio"
        Me.Chb_WorkcodeService.UseVisualStyleBackColor = True
        '
        'Chb_WCWriteMessages
        '
        Me.Chb_WCWriteMessages.Location = New System.Drawing.Point(8, 36)
        Me.Chb_WCWriteMessages.Size = New System.Drawing.Size(360, 22)
        Me.Chb_WCWriteMessages.Name = "Chb_WCWriteMessages"
        Me.Chb_WCWriteMessages.TabIndex = 212
        Me.Chb_WCWriteMessages.Text = "Mostra messaggi"
        Me.Chb_WCWriteMessages.UseVisualStyleBackColor = True
        '
        'Bu_WorkCode_Save
        '
        Me.Bu_WorkCode_Save.Location = New System.Drawing.Point(8, 258)
        Me.Bu_WorkCode_Save.Size = New System.Drawing.Size(150, 28)
        Me.Bu_WorkCode_Save.Name = "Bu_WorkCode_Save"
        Me.Bu_WorkCode_Save.TabIndex = 213
        Me.Bu_WorkCode_Save.Text = "Salva"
        Me.Bu_WorkCode_Save.UseVisualStyleBackColor = True
        Me.Bu_WorkCode_Save.Enabled = False
        '
        'Bu_WorkCode_Undo
        '
        Me.Bu_WorkCode_Undo.Location = New System.Drawing.Point(164, 258)
        Me.Bu_WorkCode_Undo.Size = New System.Drawing.Size(150, 28)
        Me.Bu_WorkCode_Undo.Name = "Bu_WorkCode_Undo"
        Me.Bu_WorkCode_Undo.TabIndex = 214
        Me.Bu_WorkCode_Undo.Text = "Annulla"
        Me.Bu_WorkCode_Undo.UseVisualStyleBackColor = True
        Me.Bu_WorkCode_Undo.Enabled = False
        '
        'Pa_WorkCode_SpecialFunctions
        '
        Me.Pa_WorkCode_SpecialFunctions.Controls.Add(Me.Lb_Function_Display)
        Me.Pa_WorkCode_SpecialFunctions.Controls.Add(Me.Flp_WorkCodeFunctions)
        Me.Pa_WorkCode_SpecialFunctions.Location = New System.Drawing.Point(8, 8)
        Me.Pa_WorkCode_SpecialFunctions.Size = New System.Drawing.Size(402, 246)
        Me.Pa_WorkCode_SpecialFunctions.Name = "Pa_WorkCode_SpecialFunctions"
        Me.Pa_WorkCode_SpecialFunctions.TabIndex = 215
        '
        'Lb_Function_Display
        '
        Me.Lb_Function_Display.Location = New System.Drawing.Point(8, 8)
        Me.Lb_Function_Display.Size = New System.Drawing.Size(300, 20)
        Me.Lb_Function_Display.Name = "Lb_Function_Display"
        Me.Lb_Function_Display.TabIndex = 216
        Me.Lb_Function_Display.Text = "Funzioni"
        '
        'Flp_WorkCodeFunctions
        '
        Me.Flp_WorkCodeFunctions.Location = New System.Drawing.Point(8, 34)
        Me.Flp_WorkCodeFunctions.Size = New System.Drawing.Size(380, 200)
        Me.Flp_WorkCodeFunctions.Name = "Flp_WorkCodeFunctions"
        Me.Flp_WorkCodeFunctions.TabIndex = 217
        Me.Flp_WorkCodeFunctions.AutoScroll = True
        Me.Flp_WorkCodeFunctions.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.Flp_WorkCodeFunctions.WrapContents = False
        '
        'Lb_SelectedWorkcode
        '
        Me.Lb_SelectedWorkcode.Location = New System.Drawing.Point(8, 260)
        Me.Lb_SelectedWorkcode.Size = New System.Drawing.Size(380, 20)
        Me.Lb_SelectedWorkcode.Name = "Lb_SelectedWorkcode"
        Me.Lb_SelectedWorkcode.TabIndex = 218
        Me.Lb_SelectedWorkcode.Text = "-"
        '
        'Lv_WorkCodeSelectionProjects
        '
        Me.Lv_WorkCodeSelectionProjects.Location = New System.Drawing.Point(8, 286)
        Me.Lv_WorkCodeSelectionProjects.Size = New System.Drawing.Size(380, 200)
        Me.Lv_WorkCodeSelectionProjects.Name = "Lv_WorkCodeSelectionProjects"
        Me.Lv_WorkCodeSelectionProjects.TabIndex = 219
        Me.Lv_WorkCodeSelectionProjects.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Lv_Col_WorkCodeCheckBox, Me.Lv_Col_WorkCodeTitle})
        Me.Lv_WorkCodeSelectionProjects.FullRowSelect = True
        Me.Lv_WorkCodeSelectionProjects.HideSelection = False
        Me.Lv_WorkCodeSelectionProjects.View = System.Windows.Forms.View.Details
        Me.Lv_WorkCodeSelectionProjects.CheckBoxes = True
        '
        'tabOptions_advanced
        '
        Me.tabOptions_advanced.Controls.Add(Me.cb_advanced_autocreateusers)
        Me.tabOptions_advanced.Controls.Add(Me.cb_advanced_clocksync)
        Me.tabOptions_advanced.Controls.Add(Me.cb_advanced_personal_notify)
        Me.tabOptions_advanced.Controls.Add(Me.cb_advanced_personal_enable)
        Me.tabOptions_advanced.AutoScroll = True
        Me.tabOptions_advanced.Padding = New System.Windows.Forms.Padding(3)
        Me.tabOptions_advanced.UseVisualStyleBackColor = True
        Me.tabOptions_advanced.Name = "tabOptions_advanced"
        Me.tabOptions_advanced.TabIndex = 220
        Me.tabOptions_advanced.Text = "Avanzate"
        '
        'cb_advanced_autocreateusers
        '
        Me.cb_advanced_autocreateusers.Location = New System.Drawing.Point(8, 8)
        Me.cb_advanced_autocreateusers.Size = New System.Drawing.Size(360, 22)
        Me.cb_advanced_autocreateusers.Name = "cb_advanced_autocreateusers"
        Me.cb_advanced_autocreateusers.TabIndex = 221
        Me.cb_advanced_autocreateusers.Text = "Crea automaticamente gli utenti letti dai terminali"
        Me.cb_advanced_autocreateusers.UseVisualStyleBackColor = True
        '
        'cb_advanced_clocksync
        '
        Me.cb_advanced_clocksync.Location = New System.Drawing.Point(374, 8)
        Me.cb_advanced_clocksync.Size = New System.Drawing.Size(360, 22)
        Me.cb_advanced_clocksync.Name = "cb_advanced_clocksync"
        Me.cb_advanced_clocksync.TabIndex = 222
        Me.cb_advanced_clocksync.Text = "Sincronizza l'orologio dei terminali"
        Me.cb_advanced_clocksync.UseVisualStyleBackColor = True
        '
        'cb_advanced_personal_notify
        '
        Me.cb_advanced_personal_notify.Location = New System.Drawing.Point(8, 36)
        Me.cb_advanced_personal_notify.Size = New System.Drawing.Size(360, 22)
        Me.cb_advanced_personal_notify.Name = "cb_advanced_personal_notify"
        Me.cb_advanced_personal_notify.TabIndex = 223
        Me.cb_advanced_personal_notify.Text = "Mostra l'informativa sui dati personali"
        Me.cb_advanced_personal_notify.UseVisualStyleBackColor = True
        '
        'cb_advanced_personal_enable
        '
        Me.cb_advanced_personal_enable.Location = New System.Drawing.Point(374, 36)
        Me.cb_advanced_personal_enable.Size = New System.Drawing.Size(360, 22)
        Me.cb_advanced_personal_enable.Name = "cb_advanced_personal_enable"
        Me.cb_advanced_personal_enable.TabIndex = 224
        Me.cb_advanced_personal_enable.Text = "Usa i dati personali (biometria, geolocalizzazione)"
        Me.cb_advanced_personal_enable.UseVisualStyleBackColor = True
        '
        'CL_Numero
        '
        Me.CL_Numero.Text = "Numero"
        Me.CL_Numero.Width = 200
        '
        'CL_Title
        '
        Me.CL_Title.Text = "Titolo"
        Me.CL_Title.Width = 200
        '
        'Lv_Col_WorkCodeCheckBox
        '
        Me.Lv_Col_WorkCodeCheckBox.Text = ""
        Me.Lv_Col_WorkCodeCheckBox.Width = 30
        '
        'Lv_Col_WorkCodeTitle
        '
        Me.Lv_Col_WorkCodeTitle.Text = "Progetto"
        Me.Lv_Col_WorkCodeTitle.Width = 200
        '
        'frmOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.tabSettings)
        Me.Name = "frmOptions"
        Me.Text = "Opzioni"
        CType(Me.NuD_WorkCode_Number, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud_maxinout_max, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud_maxinout_min, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud_RoundOut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud_RoundIn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud_RoundOvertime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud_RoundTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nServizioNotturno_len, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOptions_advanced.ResumeLayout(False)
        Me.tabOptions_advanced.PerformLayout()
        Me.Flp_WorkCodeFunctions.ResumeLayout(False)
        Me.Flp_WorkCodeFunctions.PerformLayout()
        Me.Pa_WorkCode_SpecialFunctions.ResumeLayout(False)
        Me.Pa_WorkCode_SpecialFunctions.PerformLayout()
        Me.FLP_WorkCode_Edit_Options.ResumeLayout(False)
        Me.FLP_WorkCode_Edit_Options.PerformLayout()
        Me.Pa_WorkCode_Edit.ResumeLayout(False)
        Me.Pa_WorkCode_Edit.PerformLayout()
        Me.Sc_EditWorkCode.Panel1.ResumeLayout(False)
        Me.Sc_EditWorkCode.Panel2.ResumeLayout(False)
        CType(Me.Sc_EditWorkCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Sc_EditWorkCode.ResumeLayout(False)
        Me.TP_PWC_Workcodes.ResumeLayout(False)
        Me.TP_PWC_Workcodes.PerformLayout()
        Me.Pa_ProjectProperties.ResumeLayout(False)
        Me.Pa_ProjectProperties.PerformLayout()
        Me.Pa_ProjectData.ResumeLayout(False)
        Me.Pa_ProjectData.PerformLayout()
        Me.TP_PWC_Projects.ResumeLayout(False)
        Me.TP_PWC_Projects.PerformLayout()
        Me.TC_ProjectWorkcodes.ResumeLayout(False)
        Me.tabOptions_workcodes.ResumeLayout(False)
        Me.tabOptions_workcodes.PerformLayout()
        Me.FlowLayoutPanel4.ResumeLayout(False)
        Me.FlowLayoutPanel4.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel3.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.TP_MS_Summary.ResumeLayout(False)
        Me.TP_MS_Summary.PerformLayout()
        Me.p_trial_smartexport.ResumeLayout(False)
        Me.p_trial_smartexport.PerformLayout()
        Me.panSmartExport.ResumeLayout(False)
        Me.panSmartExport.PerformLayout()
        Me.p_trial_smartaccess.ResumeLayout(False)
        Me.p_trial_smartaccess.PerformLayout()
        Me.pSmartAccess_Settings.ResumeLayout(False)
        Me.pSmartAccess_Settings.PerformLayout()
        Me.panSmartAccess.ResumeLayout(False)
        Me.panSmartAccess.PerformLayout()
        Me.p_trial_smartsync.ResumeLayout(False)
        Me.p_trial_smartsync.PerformLayout()
        Me.pSmartSync_Settings.ResumeLayout(False)
        Me.pSmartSync_Settings.PerformLayout()
        Me.panSmartSync.ResumeLayout(False)
        Me.panSmartSync.PerformLayout()
        Me.p_trial_plus.ResumeLayout(False)
        Me.p_trial_plus.PerformLayout()
        Me.panPlus.ResumeLayout(False)
        Me.panPlus.PerformLayout()
        Me.panMods_Attivazione.ResumeLayout(False)
        Me.panMods_Attivazione.PerformLayout()
        Me.TP_ModAndServices.ResumeLayout(False)
        Me.TP_ModAndServices.PerformLayout()
        Me.TC_Moduli.ResumeLayout(False)
        Me.tabOptions_Moduli.ResumeLayout(False)
        Me.tabOptions_Moduli.PerformLayout()
        Me.SecretPanel.ResumeLayout(False)
        Me.SecretPanel.PerformLayout()
        Me.tabOptions_Strumenti.ResumeLayout(False)
        Me.tabOptions_Strumenti.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.Tc_Options_Rounding_InOut.ResumeLayout(False)
        Me.Tc_Options_Rounding_InOut.PerformLayout()
        Me.Pa_Regole_RoundTotal.ResumeLayout(False)
        Me.Pa_Regole_RoundTotal.PerformLayout()
        Me.Tc_Options_Regole.ResumeLayout(False)
        Me.Tc_Options_Regole.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.Pa_CalcRules_Alert.ResumeLayout(False)
        Me.Pa_CalcRules_Alert.PerformLayout()
        Me.pCalcoliOrari.ResumeLayout(False)
        Me.pCalcoliOrari.PerformLayout()
        Me.pSetPresenze.ResumeLayout(False)
        Me.pSetPresenze.PerformLayout()
        Me.pTema.ResumeLayout(False)
        Me.pTema.PerformLayout()
        Me.pServizioNotturno_calc.ResumeLayout(False)
        Me.pServizioNotturno_calc.PerformLayout()
        Me.pServizioNotturno.ResumeLayout(False)
        Me.pServizioNotturno.PerformLayout()
        Me.Pa_SelectLocation.ResumeLayout(False)
        Me.Pa_SelectLocation.PerformLayout()
        Me.pa_db_backup.ResumeLayout(False)
        Me.pa_db_backup.PerformLayout()
        Me.pDatabase.ResumeLayout(False)
        Me.pDatabase.PerformLayout()
        Me.tabOptions_Generale.ResumeLayout(False)
        Me.tabOptions_Generale.PerformLayout()
        Me.tabSettings.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
