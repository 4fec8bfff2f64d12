Partial Class frmUserDept
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata usando Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.bgUtenti_stato = New System.ComponentModel.BackgroundWorker()
        Me.tipUserDept = New System.Windows.Forms.ToolTip(Me.components)
        Me.pictBG_LogoiA = New System.Windows.Forms.PictureBox()
        Me.sc_userdept = New System.Windows.Forms.SplitContainer()
        Me.tUtenti = New System.Windows.Forms.TreeView()
        Me.panRicerca = New System.Windows.Forms.Panel()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txRicerca = New System.Windows.Forms.TextBox()
        Me.UserRefresh = New System.Windows.Forms.Button()
        Me.debug_BS = New System.Windows.Forms.Button()
        Me.Utenti_nuovo = New System.Windows.Forms.Button()
        Me.UserCerca = New System.Windows.Forms.Button()
        Me.tabUtente = New System.Windows.Forms.TabControl()
        Me.tabUtente_info = New System.Windows.Forms.TabPage()
        Me.pa_user_comandi = New System.Windows.Forms.Panel()
        Me.Utenti_salva = New System.Windows.Forms.Button()
        Me.Utenti_annulla = New System.Windows.Forms.Button()
        Me.Utenti_elimina = New System.Windows.Forms.Button()
        Me.pUtente_infoMain = New System.Windows.Forms.Panel()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.cUtente_info_gruppoTZ = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.rUser_privAdmin = New System.Windows.Forms.RadioButton()
        Me.rUser_privUser = New System.Windows.Forms.RadioButton()
        Me.txUser_Pwd = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cUtente_info_rep = New System.Windows.Forms.ComboBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.rUser_inattivo = New System.Windows.Forms.RadioButton()
        Me.rUser_attivo = New System.Windows.Forms.RadioButton()
        Me.txUser_Card = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txUser_Username = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.pictFoto = New System.Windows.Forms.PictureBox()
        Me.txUser_cognome = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txUser_nome = New System.Windows.Forms.TextBox()
        Me.nUser_id = New System.Windows.Forms.NumericUpDown()
        Me.tabUtente_Dati = New System.Windows.Forms.TabControl()
        Me.tabUtente_Dati_Personal = New System.Windows.Forms.TabPage()
        Me.bu_info_qrcard = New System.Windows.Forms.Button()
        Me.txUser_CF = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txUser_Naz = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txUser_Tel2 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txUser_Tel1 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txUser_Mail = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.dUser_Nascita = New System.Windows.Forms.DateTimePicker()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.rUser_sexF = New System.Windows.Forms.RadioButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.rUser_sexM = New System.Windows.Forms.RadioButton()
        Me.tabUtente_Dati_Company = New System.Windows.Forms.TabPage()
        Me.txUser_qualifica = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.txUser_iban = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txUser_previdenza = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txUser_ditta = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txUser_matricola = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.dUser_Assunzione = New System.Windows.Forms.DateTimePicker()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.tabUtente_Dati_Bio = New System.Windows.Forms.TabPage()
        Me.pan_UserBio = New System.Windows.Forms.Panel()
        Me.pa_bio_comandi = New System.Windows.Forms.Panel()
        Me.User_AddBioAV = New System.Windows.Forms.Button()
        Me.User_BioDelete = New System.Windows.Forms.Button()
        Me.lwBio = New System.Windows.Forms.ListView()
        Me.Img = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Index = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Type = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tabUtente_calendario = New System.Windows.Forms.TabPage()
        Me.tabCal = New System.Windows.Forms.TabControl()
        Me.tabCal_Turni = New System.Windows.Forms.TabPage()
        Me.pPlan = New System.Windows.Forms.Panel()
        Me.Bu_ManageTimeTables = New System.Windows.Forms.Button()
        Me.pTurnoAnno = New System.Windows.Forms.Panel()
        Me.turno_meno = New System.Windows.Forms.Button()
        Me.lTurnoAnno = New System.Windows.Forms.Label()
        Me.turno_piu = New System.Windows.Forms.Button()
        Me.cal_NewPlan = New System.Windows.Forms.Button()
        Me.lPlan = New System.Windows.Forms.ListView()
        Me.Cb_user_cal_heritage = New System.Windows.Forms.CheckBox()
        Me.tabCal_assenze = New System.Windows.Forms.TabPage()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.Bu_Abs_prev = New System.Windows.Forms.Button()
        Me.La_abs_year = New System.Windows.Forms.Label()
        Me.Bu_Abs_next = New System.Windows.Forms.Button()
        Me.Cb_user_abs_heritage = New System.Windows.Forms.CheckBox()
        Me.pa_cal_absence_comandi = New System.Windows.Forms.Panel()
        Me.Assenze_new = New System.Windows.Forms.Button()
        Me.Assenze_del = New System.Windows.Forms.Button()
        Me.GestCausali = New System.Windows.Forms.Button()
        Me.Lb_InheritsFrom = New System.Windows.Forms.Label()
        Me.lAssenze = New System.Windows.Forms.ListView()
        Me.colDesc = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colSigla = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colDurata = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colValidita = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.pSelAssenza = New System.Windows.Forms.Panel()
        Me.Assenza_undo = New System.Windows.Forms.Button()
        Me.Assenza_save = New System.Windows.Forms.Button()
        Me.lAssenza_fine = New System.Windows.Forms.Label()
        Me.nAssenza_durata = New System.Windows.Forms.NumericUpDown()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txAssenza_code = New System.Windows.Forms.TextBox()
        Me.pAssenza_data = New System.Windows.Forms.Panel()
        Me.nAssenza_durata_ore = New ToolKit.Controls.TimeUpDown()
        Me.rAssenza_n_ore = New System.Windows.Forms.RadioButton()
        Me.rAssenza_allDay = New System.Windows.Forms.RadioButton()
        Me.txAssenza_motivo = New System.Windows.Forms.ComboBox()
        Me.labMotivo = New System.Windows.Forms.Label()
        Me.labDal = New System.Windows.Forms.Label()
        Me.dAssenza_inizio = New System.Windows.Forms.DateTimePicker()
        Me.pAssenzeBG = New System.Windows.Forms.PictureBox()
        Me.pPlanner_trial = New System.Windows.Forms.Panel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.pPlanner_off = New System.Windows.Forms.Panel()
        Me.linkPlus_Cal = New System.Windows.Forms.LinkLabel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.tabUtente_storico = New System.Windows.Forms.TabPage()
        Me.Pa_loading_rpt = New System.Windows.Forms.Panel()
        Me.Pb_loading_rpt = New System.Windows.Forms.ProgressBar()
        Me.La_Progress = New System.Windows.Forms.Label()
        Me.flowUserDeptLeft = New System.Windows.Forms.FlowLayoutPanel()
        Me.pAnno = New System.Windows.Forms.Panel()
        Me.bP_anno_meno = New System.Windows.Forms.Button()
        Me.bP_anno_piu = New System.Windows.Forms.Button()
        Me.lPresenze_Periodo = New System.Windows.Forms.Label()
        Me.pPeriodo = New System.Windows.Forms.Panel()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.dAl = New System.Windows.Forms.DateTimePicker()
        Me.dDal = New System.Windows.Forms.DateTimePicker()
        Me.Presenze_refresh = New System.Windows.Forms.Button()
        Me.Bu_serialize_report = New System.Windows.Forms.Button()
        Me.flowUserDeptRight = New System.Windows.Forms.FlowLayoutPanel()
        Me.bu_report_listview = New System.Windows.Forms.Button()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.bu_report_personal = New System.Windows.Forms.Button()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.Panel16 = New System.Windows.Forms.Panel()
        Me.bu_report_summary = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.bu_report_apriporta = New System.Windows.Forms.Button()
        Me.panPresenze = New System.Windows.Forms.Panel()
        Me.pan_comandi_lPresenze = New System.Windows.Forms.Panel()
        Me.bu_geoloc = New System.Windows.Forms.Button()
        Me.Panel17 = New System.Windows.Forms.Panel()
        Me.Panel18 = New System.Windows.Forms.Panel()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.Bu_ChangeRecord = New System.Windows.Forms.Button()
        Me.p_lPresenze_actions = New System.Windows.Forms.Panel()
        Me.Chb_Invalidato = New System.Windows.Forms.CheckBox()
        Me.Chb_ApriPorta = New System.Windows.Forms.CheckBox()
        Me.Bu_Export = New System.Windows.Forms.Button()
        Me.Bu_NewRecord = New System.Windows.Forms.Button()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.pSeparatore = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.tabUtente_reparto = New System.Windows.Forms.TabPage()
        Me.fRep_strumenti = New System.Windows.Forms.FlowLayoutPanel()
        Me.rep_esporta_utenti = New System.Windows.Forms.Button()
        Me.rep_trasferisci = New System.Windows.Forms.Button()
        Me.rep_presenti = New System.Windows.Forms.Button()
        Me.bu_rep_smartexport = New System.Windows.Forms.Button()
        Me.rep_elimina = New System.Windows.Forms.Button()
        Me.pRep_statistiche = New System.Windows.Forms.Panel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.pRep_info = New System.Windows.Forms.Panel()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.txRep_nome = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.rep_salva = New System.Windows.Forms.Button()
        Me.rep_nuovo = New System.Windows.Forms.Button()
        Me.pictDeptInfo_bg = New System.Windows.Forms.PictureBox()
        Me.tabUtente_regole = New System.Windows.Forms.TabPage()
        Me.Pa_Rules_RoundingTotal = New System.Windows.Forms.Panel()
        Me.Pa_Rules_RoundOT = New System.Windows.Forms.Panel()
        Me.La_RoundOvertime_hint = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Nud_RoundOvertime = New System.Windows.Forms.NumericUpDown()
        Me.la_OT_round_desc = New System.Windows.Forms.Label()
        Me.Cb_Regole_RoundOvertime = New System.Windows.Forms.ComboBox()
        Me.la_OT_round_desc_min = New System.Windows.Forms.Label()
        Me.Pa_Rules_RoundTotal = New System.Windows.Forms.Panel()
        Me.La_RoundTotal_hint = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Nud_RoundTotal = New System.Windows.Forms.NumericUpDown()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Cb_Regole_RoundTotal = New System.Windows.Forms.ComboBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Pa_Rules_RoundingInOut = New System.Windows.Forms.Panel()
        Me.Panel19 = New System.Windows.Forms.Panel()
        Me.La_RoundOut_hint = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Nud_RoundOut = New System.Windows.Forms.NumericUpDown()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Cb_Regole_RoundOut = New System.Windows.Forms.ComboBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Panel20 = New System.Windows.Forms.Panel()
        Me.La_RoundIn_hint = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Nud_RoundIn = New System.Windows.Forms.NumericUpDown()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Cb_Regole_RoundIn = New System.Windows.Forms.ComboBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Pa_Rules_Round_Options = New System.Windows.Forms.Panel()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.RB_Rules_Round_Custom = New System.Windows.Forms.RadioButton()
        Me.RB_Rules_Round_Eredita = New System.Windows.Forms.RadioButton()
        Me.Pa_Rules_TPro_Trial = New System.Windows.Forms.Panel()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Pa_Rules_TPro_Off = New System.Windows.Forms.Panel()
        Me.LinkPro_Rules = New System.Windows.Forms.LinkLabel()
        Me.Label39 = New System.Windows.Forms.Label()
        CType(Me.pictBG_LogoiA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sc_userdept, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.sc_userdept.Panel1.SuspendLayout()
        Me.sc_userdept.Panel2.SuspendLayout()
        Me.sc_userdept.SuspendLayout()
        Me.panRicerca.SuspendLayout()
        Me.tabUtente.SuspendLayout()
        Me.tabUtente_info.SuspendLayout()
        Me.pa_user_comandi.SuspendLayout()
        Me.pUtente_infoMain.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.pictFoto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nUser_id, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabUtente_Dati.SuspendLayout()
        Me.tabUtente_Dati_Personal.SuspendLayout()
        Me.tabUtente_Dati_Company.SuspendLayout()
        Me.tabUtente_Dati_Bio.SuspendLayout()
        Me.pan_UserBio.SuspendLayout()
        Me.pa_bio_comandi.SuspendLayout()
        Me.tabUtente_calendario.SuspendLayout()
        Me.tabCal.SuspendLayout()
        Me.tabCal_Turni.SuspendLayout()
        Me.pPlan.SuspendLayout()
        Me.pTurnoAnno.SuspendLayout()
        Me.tabCal_assenze.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.pa_cal_absence_comandi.SuspendLayout()
        Me.pSelAssenza.SuspendLayout()
        CType(Me.nAssenza_durata, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pAssenza_data.SuspendLayout()
        CType(Me.nAssenza_durata_ore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pAssenzeBG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pPlanner_trial.SuspendLayout()
        Me.pPlanner_off.SuspendLayout()
        Me.tabUtente_storico.SuspendLayout()
        Me.Pa_loading_rpt.SuspendLayout()
        Me.flowUserDeptLeft.SuspendLayout()
        Me.pAnno.SuspendLayout()
        Me.pPeriodo.SuspendLayout()
        Me.flowUserDeptRight.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.panPresenze.SuspendLayout()
        Me.pan_comandi_lPresenze.SuspendLayout()
        Me.Panel17.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.p_lPresenze_actions.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.pSeparatore.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.tabUtente_reparto.SuspendLayout()
        Me.fRep_strumenti.SuspendLayout()
        Me.pRep_statistiche.SuspendLayout()
        Me.pRep_info.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictDeptInfo_bg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabUtente_regole.SuspendLayout()
        Me.Pa_Rules_RoundingTotal.SuspendLayout()
        Me.Pa_Rules_RoundOT.SuspendLayout()
        CType(Me.Nud_RoundOvertime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pa_Rules_RoundTotal.SuspendLayout()
        CType(Me.Nud_RoundTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pa_Rules_RoundingInOut.SuspendLayout()
        Me.Panel19.SuspendLayout()
        CType(Me.Nud_RoundOut, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel20.SuspendLayout()
        CType(Me.Nud_RoundIn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pa_Rules_Round_Options.SuspendLayout()
        Me.Pa_Rules_TPro_Trial.SuspendLayout()
        Me.Pa_Rules_TPro_Off.SuspendLayout()
        Me.SuspendLayout()
        'bgUtenti_stato
        Me.bgUtenti_stato.WorkerReportsProgress = True
        Me.bgUtenti_stato.WorkerSupportsCancellation = True
        'pictBG_LogoiA
        Me.pictBG_LogoiA.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pictBG_LogoiA.BackColor = System.Drawing.Color.Transparent
        Me.pictBG_LogoiA.Image = My.Resources.Resources.bg_logo_trasp
        Me.pictBG_LogoiA.Location = New System.Drawing.Point(782, 395)
        Me.pictBG_LogoiA.Name = "pictBG_LogoiA"
        Me.pictBG_LogoiA.Size = New System.Drawing.Size(211, 204)
        Me.pictBG_LogoiA.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pictBG_LogoiA.TabIndex = 3
        Me.pictBG_LogoiA.TabStop = False
        'sc_userdept
        Me.sc_userdept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sc_userdept.Location = New System.Drawing.Point(0, 0)
        Me.sc_userdept.Name = "sc_userdept"
        'sc_userdept.Panel1
        Me.sc_userdept.Panel1.BackColor = System.Drawing.Color.White
        Me.sc_userdept.Panel1.Controls.Add(Me.tUtenti)
        Me.sc_userdept.Panel1.Controls.Add(Me.panRicerca)
        Me.sc_userdept.Panel1.Controls.Add(Me.UserRefresh)
        Me.sc_userdept.Panel1.Controls.Add(Me.debug_BS)
        Me.sc_userdept.Panel1.Controls.Add(Me.Utenti_nuovo)
        Me.sc_userdept.Panel1.Controls.Add(Me.UserCerca)
        Me.sc_userdept.Panel1MinSize = 271
        'sc_userdept.Panel2
        Me.sc_userdept.Panel2.BackColor = System.Drawing.Color.White
        Me.sc_userdept.Panel2.Controls.Add(Me.tabUtente)
        Me.sc_userdept.Panel2MinSize = 600
        Me.sc_userdept.Size = New System.Drawing.Size(996, 612)
        Me.sc_userdept.SplitterDistance = 274
        Me.sc_userdept.TabIndex = 93
        'tUtenti
        Me.tUtenti.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tUtenti.HideSelection = False
        Me.tUtenti.Location = New System.Drawing.Point(5, 54)
        Me.tUtenti.Name = "tUtenti"
        Me.tUtenti.Size = New System.Drawing.Size(263, 532)
        Me.tUtenti.TabIndex = 7
        'panRicerca
        Me.panRicerca.BackColor = System.Drawing.Color.Beige
        Me.panRicerca.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panRicerca.Controls.Add(Me.Label26)
        Me.panRicerca.Controls.Add(Me.txRicerca)
        Me.panRicerca.Location = New System.Drawing.Point(103, 4)
        Me.panRicerca.Name = "panRicerca"
        Me.panRicerca.Padding = New System.Windows.Forms.Padding(3)
        Me.panRicerca.Size = New System.Drawing.Size(25, 48)
        Me.panRicerca.TabIndex = 0
        Me.panRicerca.Visible = False
        'Label26
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(5, 1)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(146, 16)
        Me.Label26.TabIndex = 97
        Me.Label26.Text = "Nome, Card, Reparto ..."
        'txRicerca
        Me.txRicerca.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txRicerca.Location = New System.Drawing.Point(3, 19)
        Me.txRicerca.MaxLength = 30
        Me.txRicerca.Name = "txRicerca"
        Me.txRicerca.Size = New System.Drawing.Size(15, 22)
        Me.txRicerca.TabIndex = 97
        'UserRefresh
        Me.UserRefresh.BackColor = System.Drawing.Color.Transparent
        Me.UserRefresh.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.UserRefresh.Image = My.Resources.Resources.refresh_black_big
        Me.UserRefresh.Location = New System.Drawing.Point(5, 5)
        Me.UserRefresh.Name = "UserRefresh"
        Me.UserRefresh.Size = New System.Drawing.Size(43, 43)
        Me.UserRefresh.TabIndex = 9
        Me.UserRefresh.UseVisualStyleBackColor = False
        'debug_BS
        Me.debug_BS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.debug_BS.Location = New System.Drawing.Point(137, 5)
        Me.debug_BS.Name = "debug_BS"
        Me.debug_BS.Size = New System.Drawing.Size(33, 43)
        Me.debug_BS.TabIndex = 97
        Me.debug_BS.Text = "[dbg]"
        Me.debug_BS.UseVisualStyleBackColor = True
        Me.debug_BS.Visible = False
        'Utenti_nuovo
        Me.Utenti_nuovo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Utenti_nuovo.Image = My.Resources.Resources.user_add_black
        Me.Utenti_nuovo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Utenti_nuovo.Location = New System.Drawing.Point(171, 5)
        Me.Utenti_nuovo.Name = "Utenti_nuovo"
        Me.Utenti_nuovo.Size = New System.Drawing.Size(97, 43)
        Me.Utenti_nuovo.TabIndex = 8
        Me.Utenti_nuovo.Text = "Nuovo " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Utente "
        Me.Utenti_nuovo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tipUserDept.SetToolTip(Me.Utenti_nuovo, "Inserisci un nuovo utente")
        Me.Utenti_nuovo.UseVisualStyleBackColor = True
        'UserCerca
        Me.UserCerca.Image = My.Resources.Resources.find_black
        Me.UserCerca.Location = New System.Drawing.Point(54, 5)
        Me.UserCerca.Name = "UserCerca"
        Me.UserCerca.Size = New System.Drawing.Size(43, 43)
        Me.UserCerca.TabIndex = 10
        Me.UserCerca.UseVisualStyleBackColor = True
        'tabUtente
        Me.tabUtente.Controls.Add(Me.tabUtente_info)
        Me.tabUtente.Controls.Add(Me.tabUtente_calendario)
        Me.tabUtente.Controls.Add(Me.tabUtente_storico)
        Me.tabUtente.Controls.Add(Me.tabUtente_reparto)
        Me.tabUtente.Controls.Add(Me.tabUtente_regole)
        Me.tabUtente.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabUtente.ItemSize = New System.Drawing.Size(120, 34)
        Me.tabUtente.Location = New System.Drawing.Point(0, 0)
        Me.tabUtente.Name = "tabUtente"
        Me.tabUtente.SelectedIndex = 0
        Me.tabUtente.Size = New System.Drawing.Size(718, 612)
        Me.tabUtente.TabIndex = 2
        Me.tabUtente.Visible = False
        'tabUtente_info
        Me.tabUtente_info.Controls.Add(Me.pa_user_comandi)
        Me.tabUtente_info.Controls.Add(Me.pUtente_infoMain)
        Me.tabUtente_info.Controls.Add(Me.tabUtente_Dati)
        Me.tabUtente_info.Location = New System.Drawing.Point(4, 38)
        Me.tabUtente_info.Name = "tabUtente_info"
        Me.tabUtente_info.Padding = New System.Windows.Forms.Padding(3)
        Me.tabUtente_info.Size = New System.Drawing.Size(710, 570)
        Me.tabUtente_info.TabIndex = 0
        Me.tabUtente_info.Text = "Informazioni Utente"
        Me.tabUtente_info.UseVisualStyleBackColor = True
        'pa_user_comandi
        Me.pa_user_comandi.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pa_user_comandi.Controls.Add(Me.Utenti_salva)
        Me.pa_user_comandi.Controls.Add(Me.Utenti_annulla)
        Me.pa_user_comandi.Controls.Add(Me.Utenti_elimina)
        Me.pa_user_comandi.Location = New System.Drawing.Point(7, 8)
        Me.pa_user_comandi.Name = "pa_user_comandi"
        Me.pa_user_comandi.Size = New System.Drawing.Size(689, 45)
        Me.pa_user_comandi.TabIndex = 1
        'Utenti_salva
        Me.Utenti_salva.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Utenti_salva.Image = My.Resources.Resources.save_black
        Me.Utenti_salva.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Utenti_salva.Location = New System.Drawing.Point(10, 2)
        Me.Utenti_salva.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Utenti_salva.Name = "Utenti_salva"
        Me.Utenti_salva.Size = New System.Drawing.Size(95, 40)
        Me.Utenti_salva.TabIndex = 84
        Me.Utenti_salva.Text = "Salva "
        Me.Utenti_salva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tipUserDept.SetToolTip(Me.Utenti_salva, "Salva le informazioni inserite")
        Me.Utenti_salva.UseVisualStyleBackColor = True
        'Utenti_annulla
        Me.Utenti_annulla.Image = My.Resources.Resources.undo_black
        Me.Utenti_annulla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Utenti_annulla.Location = New System.Drawing.Point(111, 2)
        Me.Utenti_annulla.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Utenti_annulla.Name = "Utenti_annulla"
        Me.Utenti_annulla.Size = New System.Drawing.Size(102, 40)
        Me.Utenti_annulla.TabIndex = 85
        Me.Utenti_annulla.Text = "Annulla "
        Me.Utenti_annulla.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tipUserDept.SetToolTip(Me.Utenti_annulla, "Annulla le informazioni inserite")
        Me.Utenti_annulla.UseVisualStyleBackColor = True
        'Utenti_elimina
        Me.Utenti_elimina.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Utenti_elimina.Image = My.Resources.Resources.del_black
        Me.Utenti_elimina.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Utenti_elimina.Location = New System.Drawing.Point(582, 2)
        Me.Utenti_elimina.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Utenti_elimina.Name = "Utenti_elimina"
        Me.Utenti_elimina.Size = New System.Drawing.Size(95, 40)
        Me.Utenti_elimina.TabIndex = 86
        Me.Utenti_elimina.Text = "Elimina" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Utente"
        Me.Utenti_elimina.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tipUserDept.SetToolTip(Me.Utenti_elimina, "Elimina l'utente selezionato")
        Me.Utenti_elimina.UseVisualStyleBackColor = True
        'pUtente_infoMain
        Me.pUtente_infoMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pUtente_infoMain.AutoScroll = True
        Me.pUtente_infoMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.pUtente_infoMain.Controls.Add(Me.Label55)
        Me.pUtente_infoMain.Controls.Add(Me.cUtente_info_gruppoTZ)
        Me.pUtente_infoMain.Controls.Add(Me.Label13)
        Me.pUtente_infoMain.Controls.Add(Me.Panel2)
        Me.pUtente_infoMain.Controls.Add(Me.txUser_Pwd)
        Me.pUtente_infoMain.Controls.Add(Me.Label18)
        Me.pUtente_infoMain.Controls.Add(Me.Label15)
        Me.pUtente_infoMain.Controls.Add(Me.cUtente_info_rep)
        Me.pUtente_infoMain.Controls.Add(Me.Panel1)
        Me.pUtente_infoMain.Controls.Add(Me.txUser_Card)
        Me.pUtente_infoMain.Controls.Add(Me.Label12)
        Me.pUtente_infoMain.Controls.Add(Me.Label14)
        Me.pUtente_infoMain.Controls.Add(Me.Label5)
        Me.pUtente_infoMain.Controls.Add(Me.Label3)
        Me.pUtente_infoMain.Controls.Add(Me.txUser_Username)
        Me.pUtente_infoMain.Controls.Add(Me.Label1)
        Me.pUtente_infoMain.Controls.Add(Me.Label4)
        Me.pUtente_infoMain.Controls.Add(Me.pictFoto)
        Me.pUtente_infoMain.Controls.Add(Me.txUser_cognome)
        Me.pUtente_infoMain.Controls.Add(Me.Label2)
        Me.pUtente_infoMain.Controls.Add(Me.txUser_nome)
        Me.pUtente_infoMain.Controls.Add(Me.nUser_id)
        Me.pUtente_infoMain.Location = New System.Drawing.Point(7, 60)
        Me.pUtente_infoMain.Name = "pUtente_infoMain"
        Me.pUtente_infoMain.Size = New System.Drawing.Size(689, 250)
        Me.pUtente_infoMain.TabIndex = 2
        'Label55
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(382, 211)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(68, 16)
        Me.Label55.TabIndex = 96
        Me.Label55.Text = "Gruppo TZ"
        'cUtente_info_gruppoTZ
        Me.cUtente_info_gruppoTZ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cUtente_info_gruppoTZ.FormattingEnabled = True
        Me.cUtente_info_gruppoTZ.Location = New System.Drawing.Point(456, 207)
        Me.cUtente_info_gruppoTZ.Name = "cUtente_info_gruppoTZ"
        Me.cUtente_info_gruppoTZ.Size = New System.Drawing.Size(106, 24)
        Me.cUtente_info_gruppoTZ.TabIndex = 21
        'Label13
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(350, 182)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(52, 16)
        Me.Label13.TabIndex = 90
        Me.Label13.Text = "Privilegi"
        'Panel2
        Me.Panel2.Controls.Add(Me.rUser_privAdmin)
        Me.Panel2.Controls.Add(Me.rUser_privUser)
        Me.Panel2.Location = New System.Drawing.Point(408, 177)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(187, 24)
        Me.Panel2.TabIndex = 15
        'rUser_privAdmin
        Me.rUser_privAdmin.AutoSize = True
        Me.rUser_privAdmin.Location = New System.Drawing.Point(69, 3)
        Me.rUser_privAdmin.Name = "rUser_privAdmin"
        Me.rUser_privAdmin.Size = New System.Drawing.Size(114, 20)
        Me.rUser_privAdmin.TabIndex = 1
        Me.rUser_privAdmin.TabStop = True
        Me.rUser_privAdmin.Text = "Amministratore"
        Me.rUser_privAdmin.UseVisualStyleBackColor = True
        'rUser_privUser
        Me.rUser_privUser.AutoSize = True
        Me.rUser_privUser.Location = New System.Drawing.Point(5, 3)
        Me.rUser_privUser.Name = "rUser_privUser"
        Me.rUser_privUser.Size = New System.Drawing.Size(64, 20)
        Me.rUser_privUser.TabIndex = 0
        Me.rUser_privUser.TabStop = True
        Me.rUser_privUser.Text = "Utente"
        Me.rUser_privUser.UseVisualStyleBackColor = True
        'txUser_Pwd
        Me.txUser_Pwd.Location = New System.Drawing.Point(302, 208)
        Me.txUser_Pwd.MaxLength = 6
        Me.txUser_Pwd.Name = "txUser_Pwd"
        Me.txUser_Pwd.Size = New System.Drawing.Size(54, 22)
        Me.txUser_Pwd.TabIndex = 19
        Me.txUser_Pwd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'Label18
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(18, 100)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(53, 16)
        Me.Label18.TabIndex = 94
        Me.Label18.Text = "Reparto"
        'Label15
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(234, 211)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(65, 16)
        Me.Label15.TabIndex = 11
        Me.Label15.Text = "Password"
        'cUtente_info_rep
        Me.cUtente_info_rep.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cUtente_info_rep.FormattingEnabled = True
        Me.cUtente_info_rep.Location = New System.Drawing.Point(87, 92)
        Me.cUtente_info_rep.Name = "cUtente_info_rep"
        Me.cUtente_info_rep.Size = New System.Drawing.Size(157, 24)
        Me.cUtente_info_rep.TabIndex = 7
        'Panel1
        Me.Panel1.Controls.Add(Me.rUser_inattivo)
        Me.Panel1.Controls.Add(Me.rUser_attivo)
        Me.Panel1.Location = New System.Drawing.Point(86, 122)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(137, 24)
        Me.Panel1.TabIndex = 9
        'rUser_inattivo
        Me.rUser_inattivo.AutoSize = True
        Me.rUser_inattivo.Location = New System.Drawing.Point(69, 3)
        Me.rUser_inattivo.Name = "rUser_inattivo"
        Me.rUser_inattivo.Size = New System.Drawing.Size(66, 20)
        Me.rUser_inattivo.TabIndex = 1
        Me.rUser_inattivo.TabStop = True
        Me.rUser_inattivo.Text = "Inattivo"
        Me.rUser_inattivo.UseVisualStyleBackColor = True
        'rUser_attivo
        Me.rUser_attivo.AutoSize = True
        Me.rUser_attivo.Location = New System.Drawing.Point(5, 3)
        Me.rUser_attivo.Name = "rUser_attivo"
        Me.rUser_attivo.Size = New System.Drawing.Size(58, 20)
        Me.rUser_attivo.TabIndex = 0
        Me.rUser_attivo.TabStop = True
        Me.rUser_attivo.Text = "Attivo"
        Me.rUser_attivo.UseVisualStyleBackColor = True
        'txUser_Card
        Me.txUser_Card.Location = New System.Drawing.Point(88, 208)
        Me.txUser_Card.MaxLength = 20
        Me.txUser_Card.Name = "txUser_Card"
        Me.txUser_Card.Size = New System.Drawing.Size(124, 22)
        Me.txUser_Card.TabIndex = 17
        Me.txUser_Card.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'Label12
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(35, 127)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(39, 16)
        Me.Label12.TabIndex = 88
        Me.Label12.Text = "Stato"
        'Label14
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(47, 211)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(35, 16)
        Me.Label14.TabIndex = 9
        Me.Label14.Text = "Card"
        'Label5
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(18, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(77, 16)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Num.Utente"
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(18, 184)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 16)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Username"
        'txUser_Username
        Me.txUser_Username.Location = New System.Drawing.Point(87, 181)
        Me.txUser_Username.MaxLength = 25
        Me.txUser_Username.Name = "txUser_Username"
        Me.txUser_Username.Size = New System.Drawing.Size(125, 22)
        Me.txUser_Username.TabIndex = 13
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Cognome"
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(212, 182)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(126, 16)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "(nome sul terminale)"
        'pictFoto
        Me.pictFoto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pictFoto.BackColor = System.Drawing.Color.White
        Me.pictFoto.BackgroundImage = My.Resources.Resources.users_icon_load
        Me.pictFoto.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pictFoto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pictFoto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pictFoto.Location = New System.Drawing.Point(546, 10)
        Me.pictFoto.Name = "pictFoto"
        Me.pictFoto.Size = New System.Drawing.Size(132, 160)
        Me.pictFoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictFoto.TabIndex = 1
        Me.pictFoto.TabStop = False
        Me.pictFoto.Tag = "0"
        'txUser_cognome
        Me.txUser_cognome.Location = New System.Drawing.Point(87, 36)
        Me.txUser_cognome.MaxLength = 50
        Me.txUser_cognome.Name = "txUser_cognome"
        Me.txUser_cognome.Size = New System.Drawing.Size(157, 22)
        Me.txUser_cognome.TabIndex = 3
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(18, 67)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Nome"
        'txUser_nome
        Me.txUser_nome.Location = New System.Drawing.Point(87, 64)
        Me.txUser_nome.MaxLength = 50
        Me.txUser_nome.Name = "txUser_nome"
        Me.txUser_nome.Size = New System.Drawing.Size(157, 22)
        Me.txUser_nome.TabIndex = 5
        'nUser_id
        Me.nUser_id.Location = New System.Drawing.Point(101, 7)
        Me.nUser_id.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.nUser_id.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nUser_id.Name = "nUser_id"
        Me.nUser_id.Size = New System.Drawing.Size(70, 22)
        Me.nUser_id.TabIndex = 9
        Me.nUser_id.Tag = ""
        Me.nUser_id.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nUser_id.Value = New Decimal(New Integer() {1, 0, 0, 0})
        'tabUtente_Dati
        Me.tabUtente_Dati.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabUtente_Dati.Controls.Add(Me.tabUtente_Dati_Personal)
        Me.tabUtente_Dati.Controls.Add(Me.tabUtente_Dati_Company)
        Me.tabUtente_Dati.Controls.Add(Me.tabUtente_Dati_Bio)
        Me.tabUtente_Dati.ItemSize = New System.Drawing.Size(110, 21)
        Me.tabUtente_Dati.Location = New System.Drawing.Point(7, 316)
        Me.tabUtente_Dati.Name = "tabUtente_Dati"
        Me.tabUtente_Dati.SelectedIndex = 0
        Me.tabUtente_Dati.Size = New System.Drawing.Size(694, 248)
        Me.tabUtente_Dati.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tabUtente_Dati.TabIndex = 3
        'tabUtente_Dati_Personal
        Me.tabUtente_Dati_Personal.AutoScroll = True
        Me.tabUtente_Dati_Personal.Controls.Add(Me.bu_info_qrcard)
        Me.tabUtente_Dati_Personal.Controls.Add(Me.txUser_CF)
        Me.tabUtente_Dati_Personal.Controls.Add(Me.Label28)
        Me.tabUtente_Dati_Personal.Controls.Add(Me.txUser_Naz)
        Me.tabUtente_Dati_Personal.Controls.Add(Me.Label11)
        Me.tabUtente_Dati_Personal.Controls.Add(Me.txUser_Tel2)
        Me.tabUtente_Dati_Personal.Controls.Add(Me.Label6)
        Me.tabUtente_Dati_Personal.Controls.Add(Me.txUser_Tel1)
        Me.tabUtente_Dati_Personal.Controls.Add(Me.Label7)
        Me.tabUtente_Dati_Personal.Controls.Add(Me.txUser_Mail)
        Me.tabUtente_Dati_Personal.Controls.Add(Me.Label8)
        Me.tabUtente_Dati_Personal.Controls.Add(Me.dUser_Nascita)
        Me.tabUtente_Dati_Personal.Controls.Add(Me.Label9)
        Me.tabUtente_Dati_Personal.Controls.Add(Me.rUser_sexF)
        Me.tabUtente_Dati_Personal.Controls.Add(Me.Label10)
        Me.tabUtente_Dati_Personal.Controls.Add(Me.rUser_sexM)
        Me.tabUtente_Dati_Personal.Location = New System.Drawing.Point(4, 25)
        Me.tabUtente_Dati_Personal.Name = "tabUtente_Dati_Personal"
        Me.tabUtente_Dati_Personal.Padding = New System.Windows.Forms.Padding(3)
        Me.tabUtente_Dati_Personal.Size = New System.Drawing.Size(686, 219)
        Me.tabUtente_Dati_Personal.TabIndex = 0
        Me.tabUtente_Dati_Personal.Text = "Dati Personali"
        Me.tabUtente_Dati_Personal.UseVisualStyleBackColor = True
        'bu_info_qrcard
        Me.bu_info_qrcard.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bu_info_qrcard.AutoSize = True
        Me.bu_info_qrcard.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bu_info_qrcard.FlatAppearance.BorderSize = 0
        Me.bu_info_qrcard.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Ivory
        Me.bu_info_qrcard.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Beige
        Me.bu_info_qrcard.Image = My.Resources.Resources.QR_code_Hand_64
        Me.bu_info_qrcard.Location = New System.Drawing.Point(592, 12)
        Me.bu_info_qrcard.Name = "bu_info_qrcard"
        Me.bu_info_qrcard.Size = New System.Drawing.Size(72, 72)
        Me.bu_info_qrcard.TabIndex = 51
        Me.tipUserDept.SetToolTip(Me.bu_info_qrcard, "Crea QR-Card")
        Me.bu_info_qrcard.UseVisualStyleBackColor = True
        Me.bu_info_qrcard.Visible = False
        'txUser_CF
        Me.txUser_CF.Location = New System.Drawing.Point(153, 172)
        Me.txUser_CF.MaxLength = 20
        Me.txUser_CF.Name = "txUser_CF"
        Me.txUser_CF.Size = New System.Drawing.Size(209, 22)
        Me.txUser_CF.TabIndex = 13
        'Label28
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(6, 175)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(94, 16)
        Me.Label28.TabIndex = 15
        Me.Label28.Text = "Codice Fiscale"
        'txUser_Naz
        Me.txUser_Naz.Location = New System.Drawing.Point(153, 64)
        Me.txUser_Naz.MaxLength = 100
        Me.txUser_Naz.Name = "txUser_Naz"
        Me.txUser_Naz.Size = New System.Drawing.Size(209, 22)
        Me.txUser_Naz.TabIndex = 12
        'Label11
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 12)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(45, 16)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "Sesso"
        'txUser_Tel2
        Me.txUser_Tel2.Location = New System.Drawing.Point(153, 145)
        Me.txUser_Tel2.MaxLength = 20
        Me.txUser_Tel2.Name = "txUser_Tel2"
        Me.txUser_Tel2.Size = New System.Drawing.Size(209, 22)
        Me.txUser_Tel2.TabIndex = 11
        'Label6
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 67)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Nazionalità"
        'txUser_Tel1
        Me.txUser_Tel1.Location = New System.Drawing.Point(153, 118)
        Me.txUser_Tel1.MaxLength = 20
        Me.txUser_Tel1.Name = "txUser_Tel1"
        Me.txUser_Tel1.Size = New System.Drawing.Size(209, 22)
        Me.txUser_Tel1.TabIndex = 10
        'Label7
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 121)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(122, 16)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Telefono (principale)"
        'txUser_Mail
        Me.txUser_Mail.Location = New System.Drawing.Point(153, 91)
        Me.txUser_Mail.MaxLength = 220
        Me.txUser_Mail.Name = "txUser_Mail"
        Me.txUser_Mail.Size = New System.Drawing.Size(209, 22)
        Me.txUser_Mail.TabIndex = 9
        'Label8
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 148)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(130, 16)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Telefono (secondario)"
        'dUser_Nascita
        Me.dUser_Nascita.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dUser_Nascita.Location = New System.Drawing.Point(153, 36)
        Me.dUser_Nascita.Name = "dUser_Nascita"
        Me.dUser_Nascita.Size = New System.Drawing.Size(109, 22)
        Me.dUser_Nascita.TabIndex = 8
        'Label9
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 94)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(91, 16)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Indirizzo eMail"
        'rUser_sexF
        Me.rUser_sexF.AutoSize = True
        Me.rUser_sexF.BackColor = System.Drawing.Color.SeaShell
        Me.rUser_sexF.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rUser_sexF.Location = New System.Drawing.Point(200, 10)
        Me.rUser_sexF.Name = "rUser_sexF"
        Me.rUser_sexF.Size = New System.Drawing.Size(34, 20)
        Me.rUser_sexF.TabIndex = 7
        Me.rUser_sexF.Text = "F"
        Me.rUser_sexF.UseVisualStyleBackColor = False
        'Label10
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 38)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(95, 16)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Data di nascita"
        'rUser_sexM
        Me.rUser_sexM.AutoSize = True
        Me.rUser_sexM.BackColor = System.Drawing.Color.AliceBlue
        Me.rUser_sexM.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rUser_sexM.Checked = True
        Me.rUser_sexM.Location = New System.Drawing.Point(153, 10)
        Me.rUser_sexM.Name = "rUser_sexM"
        Me.rUser_sexM.Size = New System.Drawing.Size(37, 20)
        Me.rUser_sexM.TabIndex = 6
        Me.rUser_sexM.TabStop = True
        Me.rUser_sexM.Text = "M"
        Me.rUser_sexM.UseVisualStyleBackColor = False
        'tabUtente_Dati_Company
        Me.tabUtente_Dati_Company.Controls.Add(Me.txUser_qualifica)
        Me.tabUtente_Dati_Company.Controls.Add(Me.Label47)
        Me.tabUtente_Dati_Company.Controls.Add(Me.txUser_iban)
        Me.tabUtente_Dati_Company.Controls.Add(Me.Label32)
        Me.tabUtente_Dati_Company.Controls.Add(Me.txUser_previdenza)
        Me.tabUtente_Dati_Company.Controls.Add(Me.Label31)
        Me.tabUtente_Dati_Company.Controls.Add(Me.txUser_ditta)
        Me.tabUtente_Dati_Company.Controls.Add(Me.Label30)
        Me.tabUtente_Dati_Company.Controls.Add(Me.txUser_matricola)
        Me.tabUtente_Dati_Company.Controls.Add(Me.Label29)
        Me.tabUtente_Dati_Company.Controls.Add(Me.dUser_Assunzione)
        Me.tabUtente_Dati_Company.Controls.Add(Me.Label27)
        Me.tabUtente_Dati_Company.Location = New System.Drawing.Point(4, 25)
        Me.tabUtente_Dati_Company.Name = "tabUtente_Dati_Company"
        Me.tabUtente_Dati_Company.Padding = New System.Windows.Forms.Padding(3)
        Me.tabUtente_Dati_Company.Size = New System.Drawing.Size(686, 219)
        Me.tabUtente_Dati_Company.TabIndex = 2
        Me.tabUtente_Dati_Company.Text = "Dati Aziendali"
        Me.tabUtente_Dati_Company.UseVisualStyleBackColor = True
        'txUser_qualifica
        Me.txUser_qualifica.Location = New System.Drawing.Point(161, 16)
        Me.txUser_qualifica.MaxLength = 100
        Me.txUser_qualifica.Name = "txUser_qualifica"
        Me.txUser_qualifica.Size = New System.Drawing.Size(152, 22)
        Me.txUser_qualifica.TabIndex = 1
        'Label47
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(14, 19)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(58, 16)
        Me.Label47.TabIndex = 23
        Me.Label47.Text = "Qualifica"
        'txUser_iban
        Me.txUser_iban.Location = New System.Drawing.Point(161, 132)
        Me.txUser_iban.MaxLength = 50
        Me.txUser_iban.Name = "txUser_iban"
        Me.txUser_iban.Size = New System.Drawing.Size(152, 22)
        Me.txUser_iban.TabIndex = 5
        'Label32
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(14, 135)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(82, 16)
        Me.Label32.TabIndex = 21
        Me.Label32.Text = "Codice IBAN"
        'txUser_previdenza
        Me.txUser_previdenza.Location = New System.Drawing.Point(161, 103)
        Me.txUser_previdenza.MaxLength = 50
        Me.txUser_previdenza.Name = "txUser_previdenza"
        Me.txUser_previdenza.Size = New System.Drawing.Size(152, 22)
        Me.txUser_previdenza.TabIndex = 4
        'Label31
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(14, 106)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(117, 16)
        Me.Label31.TabIndex = 19
        Me.Label31.Text = "Sigla Previdenziale"
        'txUser_ditta
        Me.txUser_ditta.Location = New System.Drawing.Point(161, 74)
        Me.txUser_ditta.MaxLength = 50
        Me.txUser_ditta.Name = "txUser_ditta"
        Me.txUser_ditta.Size = New System.Drawing.Size(152, 22)
        Me.txUser_ditta.TabIndex = 3
        'Label30
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(14, 77)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(79, 16)
        Me.Label30.TabIndex = 17
        Me.Label30.Text = "Codice Ditta"
        'txUser_matricola
        Me.txUser_matricola.Location = New System.Drawing.Point(161, 45)
        Me.txUser_matricola.MaxLength = 50
        Me.txUser_matricola.Name = "txUser_matricola"
        Me.txUser_matricola.Size = New System.Drawing.Size(152, 22)
        Me.txUser_matricola.TabIndex = 2
        'Label29
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(14, 48)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(105, 16)
        Me.Label29.TabIndex = 15
        Me.Label29.Text = "Codice Matricola"
        'dUser_Assunzione
        Me.dUser_Assunzione.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dUser_Assunzione.Location = New System.Drawing.Point(161, 161)
        Me.dUser_Assunzione.Name = "dUser_Assunzione"
        Me.dUser_Assunzione.Size = New System.Drawing.Size(111, 22)
        Me.dUser_Assunzione.TabIndex = 6
        'Label27
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(14, 164)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(119, 16)
        Me.Label27.TabIndex = 14
        Me.Label27.Text = "Data di assunzione"
        'tabUtente_Dati_Bio
        Me.tabUtente_Dati_Bio.Controls.Add(Me.pan_UserBio)
        Me.tabUtente_Dati_Bio.Location = New System.Drawing.Point(4, 25)
        Me.tabUtente_Dati_Bio.Name = "tabUtente_Dati_Bio"
        Me.tabUtente_Dati_Bio.Padding = New System.Windows.Forms.Padding(3)
        Me.tabUtente_Dati_Bio.Size = New System.Drawing.Size(686, 219)
        Me.tabUtente_Dati_Bio.TabIndex = 1
        Me.tabUtente_Dati_Bio.Text = "Dati Biometrici"
        Me.tabUtente_Dati_Bio.UseVisualStyleBackColor = True
        'pan_UserBio
        Me.pan_UserBio.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pan_UserBio.Controls.Add(Me.pa_bio_comandi)
        Me.pan_UserBio.Controls.Add(Me.lwBio)
        Me.pan_UserBio.Location = New System.Drawing.Point(3, 3)
        Me.pan_UserBio.Name = "pan_UserBio"
        Me.pan_UserBio.Size = New System.Drawing.Size(680, 213)
        Me.pan_UserBio.TabIndex = 12
        'pa_bio_comandi
        Me.pa_bio_comandi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pa_bio_comandi.Controls.Add(Me.User_AddBioAV)
        Me.pa_bio_comandi.Controls.Add(Me.User_BioDelete)
        Me.pa_bio_comandi.Location = New System.Drawing.Point(630, 4)
        Me.pa_bio_comandi.Name = "pa_bio_comandi"
        Me.pa_bio_comandi.Size = New System.Drawing.Size(44, 170)
        Me.pa_bio_comandi.TabIndex = 10
        'User_AddBioAV
        Me.User_AddBioAV.Image = My.Resources.Resources.fingerprint_blue_plus_32
        Me.User_AddBioAV.Location = New System.Drawing.Point(2, 47)
        Me.User_AddBioAV.Name = "User_AddBioAV"
        Me.User_AddBioAV.Size = New System.Drawing.Size(39, 39)
        Me.User_AddBioAV.TabIndex = 13
        Me.tipUserDept.SetToolTip(Me.User_AddBioAV, "Acquisisci Impronta")
        Me.User_AddBioAV.UseVisualStyleBackColor = True
        Me.User_AddBioAV.Visible = False
        'User_BioDelete
        Me.User_BioDelete.Image = My.Resources.Resources.undo_black_24x24
        Me.User_BioDelete.Location = New System.Drawing.Point(2, 3)
        Me.User_BioDelete.Name = "User_BioDelete"
        Me.User_BioDelete.Size = New System.Drawing.Size(39, 39)
        Me.User_BioDelete.TabIndex = 12
        Me.tipUserDept.SetToolTip(Me.User_BioDelete, "Elimina dato biometrico")
        Me.User_BioDelete.UseVisualStyleBackColor = True
        'lwBio
        Me.lwBio.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lwBio.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Img, Me.Index, Me.Type})
        Me.lwBio.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lwBio.FullRowSelect = True
        Me.lwBio.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lwBio.HideSelection = False
        Me.lwBio.Location = New System.Drawing.Point(3, 4)
        Me.lwBio.Name = "lwBio"
        Me.lwBio.Size = New System.Drawing.Size(623, 206)
        Me.lwBio.TabIndex = 11
        Me.lwBio.UseCompatibleStateImageBehavior = False
        Me.lwBio.View = System.Windows.Forms.View.Details
        'Img
        Me.Img.Text = ""
        Me.Img.Width = 40
        'Index
        Me.Index.Text = "Index"
        Me.Index.Width = 45
        'Type
        Me.Type.Text = "Type"
        Me.Type.Width = 420
        'tabUtente_calendario
        Me.tabUtente_calendario.Controls.Add(Me.tabCal)
        Me.tabUtente_calendario.Controls.Add(Me.pPlanner_trial)
        Me.tabUtente_calendario.Controls.Add(Me.pPlanner_off)
        Me.tabUtente_calendario.Location = New System.Drawing.Point(4, 38)
        Me.tabUtente_calendario.Name = "tabUtente_calendario"
        Me.tabUtente_calendario.Padding = New System.Windows.Forms.Padding(3)
        Me.tabUtente_calendario.Size = New System.Drawing.Size(710, 570)
        Me.tabUtente_calendario.TabIndex = 1
        Me.tabUtente_calendario.Text = "Calendario"
        Me.tabUtente_calendario.UseVisualStyleBackColor = True
        'tabCal
        Me.tabCal.Controls.Add(Me.tabCal_Turni)
        Me.tabCal.Controls.Add(Me.tabCal_assenze)
        Me.tabCal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabCal.Location = New System.Drawing.Point(3, 61)
        Me.tabCal.Name = "tabCal"
        Me.tabCal.SelectedIndex = 0
        Me.tabCal.Size = New System.Drawing.Size(704, 506)
        Me.tabCal.TabIndex = 3
        'tabCal_Turni
        Me.tabCal_Turni.Controls.Add(Me.pPlan)
        Me.tabCal_Turni.Location = New System.Drawing.Point(4, 25)
        Me.tabCal_Turni.Name = "tabCal_Turni"
        Me.tabCal_Turni.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCal_Turni.Size = New System.Drawing.Size(696, 477)
        Me.tabCal_Turni.TabIndex = 0
        Me.tabCal_Turni.Text = "Pianificazione Lavoro"
        Me.tabCal_Turni.UseVisualStyleBackColor = True
        'pPlan
        Me.pPlan.AutoScroll = True
        Me.pPlan.BackColor = System.Drawing.Color.GhostWhite
        Me.pPlan.Controls.Add(Me.Bu_ManageTimeTables)
        Me.pPlan.Controls.Add(Me.pTurnoAnno)
        Me.pPlan.Controls.Add(Me.cal_NewPlan)
        Me.pPlan.Controls.Add(Me.lPlan)
        Me.pPlan.Controls.Add(Me.Cb_user_cal_heritage)
        Me.pPlan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pPlan.Location = New System.Drawing.Point(3, 3)
        Me.pPlan.Margin = New System.Windows.Forms.Padding(2)
        Me.pPlan.Name = "pPlan"
        Me.pPlan.Size = New System.Drawing.Size(690, 471)
        Me.pPlan.TabIndex = 3
        Me.pPlan.Visible = False
        'Bu_ManageTimeTables
        Me.Bu_ManageTimeTables.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bu_ManageTimeTables.ForeColor = System.Drawing.Color.Black
        Me.Bu_ManageTimeTables.Image = My.Resources.Resources.timezone_32
        Me.Bu_ManageTimeTables.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_ManageTimeTables.Location = New System.Drawing.Point(316, 5)
        Me.Bu_ManageTimeTables.Margin = New System.Windows.Forms.Padding(2)
        Me.Bu_ManageTimeTables.Name = "Bu_ManageTimeTables"
        Me.Bu_ManageTimeTables.Size = New System.Drawing.Size(124, 42)
        Me.Bu_ManageTimeTables.TabIndex = 3
        Me.Bu_ManageTimeTables.Text = "Gestione" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "degli Orari"
        Me.Bu_ManageTimeTables.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Bu_ManageTimeTables.UseVisualStyleBackColor = True
        'pTurnoAnno
        Me.pTurnoAnno.BackColor = System.Drawing.Color.Beige
        Me.pTurnoAnno.Controls.Add(Me.turno_meno)
        Me.pTurnoAnno.Controls.Add(Me.lTurnoAnno)
        Me.pTurnoAnno.Controls.Add(Me.turno_piu)
        Me.pTurnoAnno.Location = New System.Drawing.Point(12, 6)
        Me.pTurnoAnno.Name = "pTurnoAnno"
        Me.pTurnoAnno.Size = New System.Drawing.Size(133, 39)
        Me.pTurnoAnno.TabIndex = 1
        'turno_meno
        Me.turno_meno.Image = My.Resources.Resources.arrow_black_left
        Me.turno_meno.Location = New System.Drawing.Point(4, 4)
        Me.turno_meno.Name = "turno_meno"
        Me.turno_meno.Size = New System.Drawing.Size(31, 31)
        Me.turno_meno.TabIndex = 11
        Me.tipUserDept.SetToolTip(Me.turno_meno, "Anno precedente")
        Me.turno_meno.UseVisualStyleBackColor = True
        'lTurnoAnno
        Me.lTurnoAnno.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lTurnoAnno.Font = New System.Drawing.Font("Arial", 13.0!, System.Drawing.FontStyle.Bold)
        Me.lTurnoAnno.ForeColor = System.Drawing.Color.Black
        Me.lTurnoAnno.Location = New System.Drawing.Point(37, 4)
        Me.lTurnoAnno.Name = "lTurnoAnno"
        Me.lTurnoAnno.Size = New System.Drawing.Size(58, 31)
        Me.lTurnoAnno.TabIndex = 137
        Me.lTurnoAnno.Text = "2000"
        Me.lTurnoAnno.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'turno_piu
        Me.turno_piu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.turno_piu.Image = My.Resources.Resources.arrow_black_right
        Me.turno_piu.Location = New System.Drawing.Point(98, 4)
        Me.turno_piu.Name = "turno_piu"
        Me.turno_piu.Size = New System.Drawing.Size(31, 31)
        Me.turno_piu.TabIndex = 12
        Me.tipUserDept.SetToolTip(Me.turno_piu, "Anno successivo")
        Me.turno_piu.UseVisualStyleBackColor = True
        'cal_NewPlan
        Me.cal_NewPlan.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cal_NewPlan.ForeColor = System.Drawing.Color.Black
        Me.cal_NewPlan.Image = My.Resources.Resources.plan_add_black_32x32
        Me.cal_NewPlan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cal_NewPlan.Location = New System.Drawing.Point(161, 5)
        Me.cal_NewPlan.Margin = New System.Windows.Forms.Padding(2)
        Me.cal_NewPlan.Name = "cal_NewPlan"
        Me.cal_NewPlan.Size = New System.Drawing.Size(150, 42)
        Me.cal_NewPlan.TabIndex = 2
        Me.cal_NewPlan.Text = "Nuova Pianificazione"
        Me.cal_NewPlan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tipUserDept.SetToolTip(Me.cal_NewPlan, "Crea una nuova pianificazione per utente/reparto selezionato")
        Me.cal_NewPlan.UseVisualStyleBackColor = True
        'lPlan
        Me.lPlan.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lPlan.BackColor = System.Drawing.Color.SeaShell
        Me.lPlan.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lPlan.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lPlan.HideSelection = False
        Me.lPlan.Location = New System.Drawing.Point(9, 53)
        Me.lPlan.Margin = New System.Windows.Forms.Padding(2)
        Me.lPlan.MultiSelect = False
        Me.lPlan.Name = "lPlan"
        Me.lPlan.Size = New System.Drawing.Size(671, 407)
        Me.lPlan.TabIndex = 10
        Me.lPlan.UseCompatibleStateImageBehavior = False
        Me.lPlan.View = System.Windows.Forms.View.Details
        'Cb_user_cal_heritage
        Me.Cb_user_cal_heritage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cb_user_cal_heritage.BackColor = System.Drawing.Color.Transparent
        Me.Cb_user_cal_heritage.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Cb_user_cal_heritage.Location = New System.Drawing.Point(446, 6)
        Me.Cb_user_cal_heritage.Name = "Cb_user_cal_heritage"
        Me.Cb_user_cal_heritage.Size = New System.Drawing.Size(234, 39)
        Me.Cb_user_cal_heritage.TabIndex = 4
        Me.Cb_user_cal_heritage.Text = "Eredita le pianificazioni del reparto"
        Me.Cb_user_cal_heritage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Cb_user_cal_heritage.UseVisualStyleBackColor = False
        'tabCal_assenze
        Me.tabCal_assenze.BackColor = System.Drawing.Color.White
        Me.tabCal_assenze.Controls.Add(Me.FlowLayoutPanel1)
        Me.tabCal_assenze.Controls.Add(Me.pa_cal_absence_comandi)
        Me.tabCal_assenze.Controls.Add(Me.Lb_InheritsFrom)
        Me.tabCal_assenze.Controls.Add(Me.lAssenze)
        Me.tabCal_assenze.Controls.Add(Me.pSelAssenza)
        Me.tabCal_assenze.Controls.Add(Me.pAssenzeBG)
        Me.tabCal_assenze.Location = New System.Drawing.Point(4, 22)
        Me.tabCal_assenze.Name = "tabCal_assenze"
        Me.tabCal_assenze.Padding = New System.Windows.Forms.Padding(5)
        Me.tabCal_assenze.Size = New System.Drawing.Size(696, 480)
        Me.tabCal_assenze.TabIndex = 1
        Me.tabCal_assenze.Text = "Pianificazione Assenze"
        'FlowLayoutPanel1
        Me.FlowLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel13)
        Me.FlowLayoutPanel1.Controls.Add(Me.Cb_user_abs_heritage)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(5, 3)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(546, 43)
        Me.FlowLayoutPanel1.TabIndex = 1
        'Panel13
        Me.Panel13.BackColor = System.Drawing.Color.Beige
        Me.Panel13.Controls.Add(Me.Bu_Abs_prev)
        Me.Panel13.Controls.Add(Me.La_abs_year)
        Me.Panel13.Controls.Add(Me.Bu_Abs_next)
        Me.Panel13.Location = New System.Drawing.Point(3, 3)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(133, 39)
        Me.Panel13.TabIndex = 1
        'Bu_Abs_prev
        Me.Bu_Abs_prev.Image = My.Resources.Resources.arrow_black_left
        Me.Bu_Abs_prev.Location = New System.Drawing.Point(4, 4)
        Me.Bu_Abs_prev.Name = "Bu_Abs_prev"
        Me.Bu_Abs_prev.Size = New System.Drawing.Size(31, 31)
        Me.Bu_Abs_prev.TabIndex = 11
        Me.tipUserDept.SetToolTip(Me.Bu_Abs_prev, "Anno precedente")
        Me.Bu_Abs_prev.UseVisualStyleBackColor = True
        'La_abs_year
        Me.La_abs_year.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.La_abs_year.Font = New System.Drawing.Font("Arial", 13.0!, System.Drawing.FontStyle.Bold)
        Me.La_abs_year.ForeColor = System.Drawing.Color.Black
        Me.La_abs_year.Location = New System.Drawing.Point(37, 4)
        Me.La_abs_year.Name = "La_abs_year"
        Me.La_abs_year.Size = New System.Drawing.Size(58, 31)
        Me.La_abs_year.TabIndex = 137
        Me.La_abs_year.Text = "2000"
        Me.La_abs_year.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'Bu_Abs_next
        Me.Bu_Abs_next.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Bu_Abs_next.Image = My.Resources.Resources.arrow_black_right
        Me.Bu_Abs_next.Location = New System.Drawing.Point(98, 4)
        Me.Bu_Abs_next.Name = "Bu_Abs_next"
        Me.Bu_Abs_next.Size = New System.Drawing.Size(31, 31)
        Me.Bu_Abs_next.TabIndex = 12
        Me.tipUserDept.SetToolTip(Me.Bu_Abs_next, "Anno successivo")
        Me.Bu_Abs_next.UseVisualStyleBackColor = True
        'Cb_user_abs_heritage
        Me.Cb_user_abs_heritage.BackColor = System.Drawing.Color.Transparent
        Me.Cb_user_abs_heritage.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Cb_user_abs_heritage.Location = New System.Drawing.Point(142, 3)
        Me.Cb_user_abs_heritage.Name = "Cb_user_abs_heritage"
        Me.Cb_user_abs_heritage.Size = New System.Drawing.Size(315, 22)
        Me.Cb_user_abs_heritage.TabIndex = 2
        Me.Cb_user_abs_heritage.Text = "Eredita le assenze registrate del reparto"
        Me.Cb_user_abs_heritage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Cb_user_abs_heritage.UseVisualStyleBackColor = False
        'pa_cal_absence_comandi
        Me.pa_cal_absence_comandi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pa_cal_absence_comandi.Controls.Add(Me.Assenze_new)
        Me.pa_cal_absence_comandi.Controls.Add(Me.Assenze_del)
        Me.pa_cal_absence_comandi.Controls.Add(Me.GestCausali)
        Me.pa_cal_absence_comandi.Location = New System.Drawing.Point(553, 190)
        Me.pa_cal_absence_comandi.Name = "pa_cal_absence_comandi"
        Me.pa_cal_absence_comandi.Size = New System.Drawing.Size(140, 147)
        Me.pa_cal_absence_comandi.TabIndex = 10
        'Assenze_new
        Me.Assenze_new.Image = My.Resources.Resources.plan_add_black_32x32
        Me.Assenze_new.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Assenze_new.Location = New System.Drawing.Point(1, 3)
        Me.Assenze_new.Name = "Assenze_new"
        Me.Assenze_new.Size = New System.Drawing.Size(138, 43)
        Me.Assenze_new.TabIndex = 11
        Me.Assenze_new.Text = "Nuova Assenza" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Giustificata"
        Me.Assenze_new.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Assenze_new.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.tipUserDept.SetToolTip(Me.Assenze_new, "Pianifica nuova assenza giustificata")
        Me.Assenze_new.UseVisualStyleBackColor = True
        'Assenze_del
        Me.Assenze_del.Image = My.Resources.Resources.plan_del_black_32x32
        Me.Assenze_del.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Assenze_del.Location = New System.Drawing.Point(1, 52)
        Me.Assenze_del.Name = "Assenze_del"
        Me.Assenze_del.Size = New System.Drawing.Size(138, 43)
        Me.Assenze_del.TabIndex = 12
        Me.Assenze_del.Text = "Elimina"
        Me.Assenze_del.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.tipUserDept.SetToolTip(Me.Assenze_del, "Elimina l'assenza giustificata selezionata")
        Me.Assenze_del.UseVisualStyleBackColor = True
        'GestCausali
        Me.GestCausali.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GestCausali.Image = My.Resources.Resources.configuration_settings_3_24x24
        Me.GestCausali.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GestCausali.Location = New System.Drawing.Point(1, 101)
        Me.GestCausali.Name = "GestCausali"
        Me.GestCausali.Size = New System.Drawing.Size(138, 43)
        Me.GestCausali.TabIndex = 13
        Me.GestCausali.Text = "Gestione" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Causali"
        Me.GestCausali.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tipUserDept.SetToolTip(Me.GestCausali, "Crea/Modifica le causali predefinite")
        Me.GestCausali.UseVisualStyleBackColor = True
        'Lb_InheritsFrom
        Me.Lb_InheritsFrom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lb_InheritsFrom.Font = New System.Drawing.Font("Dax-Regular", 9.749999!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_InheritsFrom.Location = New System.Drawing.Point(559, 138)
        Me.Lb_InheritsFrom.Name = "Lb_InheritsFrom"
        Me.Lb_InheritsFrom.Size = New System.Drawing.Size(128, 40)
        Me.Lb_InheritsFrom.TabIndex = 65
        Me.Lb_InheritsFrom.Text = "Ereditato da Amminitrazione"
        Me.Lb_InheritsFrom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'lAssenze
        Me.lAssenze.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lAssenze.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colDesc, Me.colSigla, Me.colDurata, Me.colValidita})
        Me.lAssenze.FullRowSelect = True
        Me.lAssenze.HideSelection = False
        Me.lAssenze.Location = New System.Drawing.Point(5, 48)
        Me.lAssenze.Name = "lAssenze"
        Me.lAssenze.Size = New System.Drawing.Size(546, 290)
        Me.lAssenze.TabIndex = 2
        Me.lAssenze.UseCompatibleStateImageBehavior = False
        Me.lAssenze.View = System.Windows.Forms.View.Details
        'colDesc
        Me.colDesc.Text = "Descrizione"
        Me.colDesc.Width = 191
        'colSigla
        Me.colSigla.Text = "Sigla"
        Me.colSigla.Width = 44
        'colDurata
        Me.colDurata.Text = "Periodo"
        Me.colDurata.Width = 123
        'colValidita
        Me.colValidita.Text = "Validità"
        Me.colValidita.Width = 87
        'pSelAssenza
        Me.pSelAssenza.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pSelAssenza.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.pSelAssenza.Controls.Add(Me.Assenza_undo)
        Me.pSelAssenza.Controls.Add(Me.Assenza_save)
        Me.pSelAssenza.Controls.Add(Me.lAssenza_fine)
        Me.pSelAssenza.Controls.Add(Me.nAssenza_durata)
        Me.pSelAssenza.Controls.Add(Me.Label24)
        Me.pSelAssenza.Controls.Add(Me.Label23)
        Me.pSelAssenza.Controls.Add(Me.Label22)
        Me.pSelAssenza.Controls.Add(Me.txAssenza_code)
        Me.pSelAssenza.Controls.Add(Me.pAssenza_data)
        Me.pSelAssenza.Controls.Add(Me.txAssenza_motivo)
        Me.pSelAssenza.Controls.Add(Me.labMotivo)
        Me.pSelAssenza.Controls.Add(Me.labDal)
        Me.pSelAssenza.Controls.Add(Me.dAssenza_inizio)
        Me.pSelAssenza.Location = New System.Drawing.Point(5, 341)
        Me.pSelAssenza.Name = "pSelAssenza"
        Me.pSelAssenza.Size = New System.Drawing.Size(688, 141)
        Me.pSelAssenza.TabIndex = 21
        Me.pSelAssenza.Visible = False
        'Assenza_undo
        Me.Assenza_undo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Assenza_undo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Assenza_undo.Image = My.Resources.Resources.reset_black_32x32
        Me.Assenza_undo.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Assenza_undo.Location = New System.Drawing.Point(615, 74)
        Me.Assenza_undo.Name = "Assenza_undo"
        Me.Assenza_undo.Size = New System.Drawing.Size(68, 61)
        Me.Assenza_undo.TabIndex = 32
        Me.Assenza_undo.Text = "Annulla"
        Me.Assenza_undo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tipUserDept.SetToolTip(Me.Assenza_undo, "Annulla")
        Me.Assenza_undo.UseVisualStyleBackColor = True
        'Assenza_save
        Me.Assenza_save.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Assenza_save.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Assenza_save.Image = My.Resources.Resources.plan_save_black_32x32
        Me.Assenza_save.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Assenza_save.Location = New System.Drawing.Point(540, 74)
        Me.Assenza_save.Name = "Assenza_save"
        Me.Assenza_save.Size = New System.Drawing.Size(68, 61)
        Me.Assenza_save.TabIndex = 31
        Me.Assenza_save.Text = "Registra"
        Me.Assenza_save.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tipUserDept.SetToolTip(Me.Assenza_save, "Salva la pianificazione")
        Me.Assenza_save.UseVisualStyleBackColor = True
        'lAssenza_fine
        Me.lAssenza_fine.AutoSize = True
        Me.lAssenza_fine.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lAssenza_fine.Location = New System.Drawing.Point(8, 121)
        Me.lAssenza_fine.Name = "lAssenza_fine"
        Me.lAssenza_fine.Size = New System.Drawing.Size(119, 16)
        Me.lAssenza_fine.TabIndex = 64
        Me.lAssenza_fine.Text = "Fine:    dd/MM/yyyy"
        'nAssenza_durata
        Me.nAssenza_durata.Location = New System.Drawing.Point(252, 94)
        Me.nAssenza_durata.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.nAssenza_durata.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nAssenza_durata.Name = "nAssenza_durata"
        Me.nAssenza_durata.Size = New System.Drawing.Size(42, 22)
        Me.nAssenza_durata.TabIndex = 22
        Me.nAssenza_durata.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nAssenza_durata.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        Me.nAssenza_durata.Value = New Decimal(New Integer() {1, 0, 0, 0})
        'Label24
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(6, 59)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(50, 16)
        Me.Label24.TabIndex = 65
        Me.Label24.Text = "Validità"
        'Label23
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(157, 96)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(89, 16)
        Me.Label23.TabIndex = 62
        Me.Label23.Text = "Durata (giorni)"
        'Label22
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(251, 4)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(37, 16)
        Me.Label22.TabIndex = 61
        Me.Label22.Text = "Sigla"
        'txAssenza_code
        Me.txAssenza_code.Location = New System.Drawing.Point(251, 22)
        Me.txAssenza_code.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txAssenza_code.MaxLength = 4
        Me.txAssenza_code.Name = "txAssenza_code"
        Me.txAssenza_code.Size = New System.Drawing.Size(60, 22)
        Me.txAssenza_code.TabIndex = 2
        Me.txAssenza_code.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'pAssenza_data
        Me.pAssenza_data.Controls.Add(Me.nAssenza_durata_ore)
        Me.pAssenza_data.Controls.Add(Me.rAssenza_n_ore)
        Me.pAssenza_data.Controls.Add(Me.rAssenza_allDay)
        Me.pAssenza_data.Location = New System.Drawing.Point(58, 53)
        Me.pAssenza_data.Name = "pAssenza_data"
        Me.pAssenza_data.Size = New System.Drawing.Size(340, 30)
        Me.pAssenza_data.TabIndex = 11
        'nAssenza_durata_ore
        Me.nAssenza_durata_ore.BlockToIncrement = False
        Me.nAssenza_durata_ore.Digits = 4
        Me.nAssenza_durata_ore.Enabled = False
        Me.nAssenza_durata_ore.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.nAssenza_durata_ore.Increment = 15
        Me.nAssenza_durata_ore.Location = New System.Drawing.Point(253, 4)
        Me.nAssenza_durata_ore.Maximum = 960
        Me.nAssenza_durata_ore.Minimum = 0
        Me.nAssenza_durata_ore.Name = "nAssenza_durata_ore"
        Me.nAssenza_durata_ore.Size = New System.Drawing.Size(80, 22)
        Me.nAssenza_durata_ore.TabIndex = 14
        Me.nAssenza_durata_ore.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nAssenza_durata_ore.TimeDisplayMode = ToolKit.Controls.TimeUpDownMode.MinutesOnly
        Me.nAssenza_durata_ore.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        Me.nAssenza_durata_ore.Value = 60
        'rAssenza_n_ore
        Me.rAssenza_n_ore.AutoSize = True
        Me.rAssenza_n_ore.Location = New System.Drawing.Point(146, 4)
        Me.rAssenza_n_ore.Name = "rAssenza_n_ore"
        Me.rAssenza_n_ore.Size = New System.Drawing.Size(108, 20)
        Me.rAssenza_n_ore.TabIndex = 13
        Me.rAssenza_n_ore.Text = "Ore (al giorno)"
        Me.rAssenza_n_ore.UseVisualStyleBackColor = True
        'rAssenza_allDay
        Me.rAssenza_allDay.AutoSize = True
        Me.rAssenza_allDay.Checked = True
        Me.rAssenza_allDay.Location = New System.Drawing.Point(12, 4)
        Me.rAssenza_allDay.Name = "rAssenza_allDay"
        Me.rAssenza_allDay.Size = New System.Drawing.Size(111, 20)
        Me.rAssenza_allDay.TabIndex = 12
        Me.rAssenza_allDay.TabStop = True
        Me.rAssenza_allDay.Text = "Giornata intera"
        Me.rAssenza_allDay.UseVisualStyleBackColor = True
        'txAssenza_motivo
        Me.txAssenza_motivo.FormattingEnabled = True
        Me.txAssenza_motivo.Location = New System.Drawing.Point(6, 21)
        Me.txAssenza_motivo.MaxLength = 150
        Me.txAssenza_motivo.Name = "txAssenza_motivo"
        Me.txAssenza_motivo.Size = New System.Drawing.Size(236, 24)
        Me.txAssenza_motivo.TabIndex = 1
        'labMotivo
        Me.labMotivo.AutoSize = True
        Me.labMotivo.Location = New System.Drawing.Point(6, 5)
        Me.labMotivo.Name = "labMotivo"
        Me.labMotivo.Size = New System.Drawing.Size(76, 16)
        Me.labMotivo.TabIndex = 58
        Me.labMotivo.Text = "Descrizione"
        'labDal
        Me.labDal.AutoSize = True
        Me.labDal.Location = New System.Drawing.Point(6, 96)
        Me.labDal.Name = "labDal"
        Me.labDal.Size = New System.Drawing.Size(38, 16)
        Me.labDal.TabIndex = 57
        Me.labDal.Text = "Inizio"
        'dAssenza_inizio
        Me.dAssenza_inizio.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dAssenza_inizio.Location = New System.Drawing.Point(58, 93)
        Me.dAssenza_inizio.Name = "dAssenza_inizio"
        Me.dAssenza_inizio.Size = New System.Drawing.Size(89, 22)
        Me.dAssenza_inizio.TabIndex = 21
        'pAssenzeBG
        Me.pAssenzeBG.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pAssenzeBG.Image = My.Resources.Resources.calendar_white_128x128
        Me.pAssenzeBG.Location = New System.Drawing.Point(559, 7)
        Me.pAssenzeBG.Name = "pAssenzeBG"
        Me.pAssenzeBG.Size = New System.Drawing.Size(128, 128)
        Me.pAssenzeBG.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pAssenzeBG.TabIndex = 1
        Me.pAssenzeBG.TabStop = False
        'pPlanner_trial
        Me.pPlanner_trial.Controls.Add(Me.Label20)
        Me.pPlanner_trial.Dock = System.Windows.Forms.DockStyle.Top
        Me.pPlanner_trial.Location = New System.Drawing.Point(3, 31)
        Me.pPlanner_trial.Name = "pPlanner_trial"
        Me.pPlanner_trial.Size = New System.Drawing.Size(704, 30)
        Me.pPlanner_trial.TabIndex = 2
        'Label20
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("DaxCondensed", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.DimGray
        Me.Label20.Location = New System.Drawing.Point(5, 7)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(390, 18)
        Me.Label20.TabIndex = 1
        Me.Label20.Text = "State utilizzando la versione di prova del modulo opzionale TimePro"
        'pPlanner_off
        Me.pPlanner_off.Controls.Add(Me.linkPlus_Cal)
        Me.pPlanner_off.Controls.Add(Me.Label16)
        Me.pPlanner_off.Dock = System.Windows.Forms.DockStyle.Top
        Me.pPlanner_off.Location = New System.Drawing.Point(3, 3)
        Me.pPlanner_off.Name = "pPlanner_off"
        Me.pPlanner_off.Size = New System.Drawing.Size(704, 28)
        Me.pPlanner_off.TabIndex = 1
        'linkPlus_Cal
        Me.linkPlus_Cal.AutoSize = True
        Me.linkPlus_Cal.Font = New System.Drawing.Font("DaxCondensed", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.linkPlus_Cal.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.linkPlus_Cal.LinkColor = System.Drawing.Color.SeaGreen
        Me.linkPlus_Cal.Location = New System.Drawing.Point(470, 5)
        Me.linkPlus_Cal.Name = "linkPlus_Cal"
        Me.linkPlus_Cal.Size = New System.Drawing.Size(92, 18)
        Me.linkPlus_Cal.TabIndex = 1
        Me.linkPlus_Cal.TabStop = True
        Me.linkPlus_Cal.Text = "Ottienilo Ora"
        'Label16
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("DaxCondensed", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.DimGray
        Me.Label16.Location = New System.Drawing.Point(5, 5)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(439, 18)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Il calendario non è accessibile poichè il modulo opzionale TimePro è inattivo"
        'tabUtente_storico
        Me.tabUtente_storico.BackColor = System.Drawing.Color.GhostWhite
        Me.tabUtente_storico.Controls.Add(Me.Pa_loading_rpt)
        Me.tabUtente_storico.Controls.Add(Me.flowUserDeptLeft)
        Me.tabUtente_storico.Controls.Add(Me.flowUserDeptRight)
        Me.tabUtente_storico.Controls.Add(Me.panPresenze)
        Me.tabUtente_storico.Controls.Add(Me.Panel8)
        Me.tabUtente_storico.Location = New System.Drawing.Point(4, 38)
        Me.tabUtente_storico.Name = "tabUtente_storico"
        Me.tabUtente_storico.Padding = New System.Windows.Forms.Padding(3)
        Me.tabUtente_storico.Size = New System.Drawing.Size(710, 570)
        Me.tabUtente_storico.TabIndex = 2
        Me.tabUtente_storico.Text = "Presenze"
        'Pa_loading_rpt
        Me.Pa_loading_rpt.BackColor = System.Drawing.Color.White
        Me.Pa_loading_rpt.Controls.Add(Me.Pb_loading_rpt)
        Me.Pa_loading_rpt.Controls.Add(Me.La_Progress)
        Me.Pa_loading_rpt.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Pa_loading_rpt.Location = New System.Drawing.Point(3, 524)
        Me.Pa_loading_rpt.Name = "Pa_loading_rpt"
        Me.Pa_loading_rpt.Size = New System.Drawing.Size(704, 43)
        Me.Pa_loading_rpt.TabIndex = 2
        Me.Pa_loading_rpt.Visible = False
        'Pb_loading_rpt
        Me.Pb_loading_rpt.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Pb_loading_rpt.Location = New System.Drawing.Point(0, 22)
        Me.Pb_loading_rpt.Name = "Pb_loading_rpt"
        Me.Pb_loading_rpt.Size = New System.Drawing.Size(704, 21)
        Me.Pb_loading_rpt.TabIndex = 0
        'La_Progress
        Me.La_Progress.AutoSize = True
        Me.La_Progress.Font = New System.Drawing.Font("Dax-Regular", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.La_Progress.Location = New System.Drawing.Point(1, 3)
        Me.La_Progress.Name = "La_Progress"
        Me.La_Progress.Size = New System.Drawing.Size(66, 16)
        Me.La_Progress.TabIndex = 12
        Me.La_Progress.Text = "Progress:"
        'flowUserDeptLeft
        Me.flowUserDeptLeft.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flowUserDeptLeft.Controls.Add(Me.pAnno)
        Me.flowUserDeptLeft.Controls.Add(Me.pPeriodo)
        Me.flowUserDeptLeft.Controls.Add(Me.Presenze_refresh)
        Me.flowUserDeptLeft.Controls.Add(Me.Bu_serialize_report)
        Me.flowUserDeptLeft.Location = New System.Drawing.Point(2, 2)
        Me.flowUserDeptLeft.Name = "flowUserDeptLeft"
        Me.flowUserDeptLeft.Padding = New System.Windows.Forms.Padding(2, 1, 2, 1)
        Me.flowUserDeptLeft.Size = New System.Drawing.Size(545, 38)
        Me.flowUserDeptLeft.TabIndex = 15
        'pAnno
        Me.pAnno.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pAnno.Controls.Add(Me.bP_anno_meno)
        Me.pAnno.Controls.Add(Me.bP_anno_piu)
        Me.pAnno.Controls.Add(Me.lPresenze_Periodo)
        Me.pAnno.Location = New System.Drawing.Point(2, 1)
        Me.pAnno.Margin = New System.Windows.Forms.Padding(0)
        Me.pAnno.Name = "pAnno"
        Me.pAnno.Size = New System.Drawing.Size(240, 35)
        Me.pAnno.TabIndex = 1
        Me.pAnno.Visible = False
        'bP_anno_meno
        Me.bP_anno_meno.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bP_anno_meno.Image = My.Resources.Resources.arrow_black_left
        Me.bP_anno_meno.Location = New System.Drawing.Point(2, 2)
        Me.bP_anno_meno.Name = "bP_anno_meno"
        Me.bP_anno_meno.Size = New System.Drawing.Size(31, 31)
        Me.bP_anno_meno.TabIndex = 1
        Me.tipUserDept.SetToolTip(Me.bP_anno_meno, "Mese precedente")
        Me.bP_anno_meno.UseVisualStyleBackColor = True
        'bP_anno_piu
        Me.bP_anno_piu.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bP_anno_piu.Image = My.Resources.Resources.arrow_black_right
        Me.bP_anno_piu.Location = New System.Drawing.Point(207, 2)
        Me.bP_anno_piu.Name = "bP_anno_piu"
        Me.bP_anno_piu.Size = New System.Drawing.Size(31, 31)
        Me.bP_anno_piu.TabIndex = 2
        Me.tipUserDept.SetToolTip(Me.bP_anno_piu, "Mese successivo")
        Me.bP_anno_piu.UseVisualStyleBackColor = True
        'lPresenze_Periodo
        Me.lPresenze_Periodo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lPresenze_Periodo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lPresenze_Periodo.Location = New System.Drawing.Point(33, 5)
        Me.lPresenze_Periodo.Name = "lPresenze_Periodo"
        Me.lPresenze_Periodo.Size = New System.Drawing.Size(174, 25)
        Me.lPresenze_Periodo.TabIndex = 2
        Me.lPresenze_Periodo.Text = "Gennaio 2015"
        Me.lPresenze_Periodo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'pPeriodo
        Me.pPeriodo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pPeriodo.Controls.Add(Me.Label25)
        Me.pPeriodo.Controls.Add(Me.Label21)
        Me.pPeriodo.Controls.Add(Me.dAl)
        Me.pPeriodo.Controls.Add(Me.dDal)
        Me.pPeriodo.Location = New System.Drawing.Point(242, 1)
        Me.pPeriodo.Margin = New System.Windows.Forms.Padding(0)
        Me.pPeriodo.Name = "pPeriodo"
        Me.pPeriodo.Size = New System.Drawing.Size(66, 35)
        Me.pPeriodo.TabIndex = 2
        Me.pPeriodo.Visible = False
        'Label25
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(147, 11)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(20, 15)
        Me.Label25.TabIndex = 3
        Me.Label25.Text = "Al"
        'Label21
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(5, 11)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(29, 15)
        Me.Label21.TabIndex = 2
        Me.Label21.Text = "Dal"
        'dAl
        Me.dAl.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dAl.Location = New System.Drawing.Point(170, 7)
        Me.dAl.MinDate = New Date(2001, 1, 1, 0, 0, 0, 0)
        Me.dAl.Name = "dAl"
        Me.dAl.Size = New System.Drawing.Size(103, 22)
        Me.dAl.TabIndex = 1
        'dDal
        Me.dDal.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dDal.Location = New System.Drawing.Point(37, 7)
        Me.dDal.MinDate = New Date(2001, 1, 1, 0, 0, 0, 0)
        Me.dDal.Name = "dDal"
        Me.dDal.Size = New System.Drawing.Size(103, 22)
        Me.dDal.TabIndex = 0
        'Presenze_refresh
        Me.Presenze_refresh.AutoSize = True
        Me.Presenze_refresh.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Presenze_refresh.FlatAppearance.BorderSize = 0
        Me.Presenze_refresh.Image = My.Resources.Resources.LPresenze_Refresh
        Me.Presenze_refresh.Location = New System.Drawing.Point(311, 1)
        Me.Presenze_refresh.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Presenze_refresh.Name = "Presenze_refresh"
        Me.Presenze_refresh.Size = New System.Drawing.Size(36, 36)
        Me.Presenze_refresh.TabIndex = 11
        Me.tipUserDept.SetToolTip(Me.Presenze_refresh, "Ricarica")
        Me.Presenze_refresh.UseVisualStyleBackColor = True
        'Bu_serialize_report
        Me.Bu_serialize_report.AutoSize = True
        Me.Bu_serialize_report.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Bu_serialize_report.FlatAppearance.BorderSize = 0
        Me.Bu_serialize_report.Location = New System.Drawing.Point(350, 1)
        Me.Bu_serialize_report.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Bu_serialize_report.Name = "Bu_serialize_report"
        Me.Bu_serialize_report.Size = New System.Drawing.Size(83, 36)
        Me.Bu_serialize_report.TabIndex = 12
        Me.Bu_serialize_report.Text = "SERIALIZE"
        Me.tipUserDept.SetToolTip(Me.Bu_serialize_report, "Ricarica")
        Me.Bu_serialize_report.UseVisualStyleBackColor = True
        Me.Bu_serialize_report.Visible = False
        'flowUserDeptRight
        Me.flowUserDeptRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flowUserDeptRight.Controls.Add(Me.bu_report_listview)
        Me.flowUserDeptRight.Controls.Add(Me.Panel6)
        Me.flowUserDeptRight.Controls.Add(Me.bu_report_personal)
        Me.flowUserDeptRight.Controls.Add(Me.Panel12)
        Me.flowUserDeptRight.Controls.Add(Me.bu_report_summary)
        Me.flowUserDeptRight.Controls.Add(Me.Panel4)
        Me.flowUserDeptRight.Controls.Add(Me.bu_report_apriporta)
        Me.flowUserDeptRight.Location = New System.Drawing.Point(548, 2)
        Me.flowUserDeptRight.Name = "flowUserDeptRight"
        Me.flowUserDeptRight.Padding = New System.Windows.Forms.Padding(2, 1, 2, 1)
        Me.flowUserDeptRight.Size = New System.Drawing.Size(160, 38)
        Me.flowUserDeptRight.TabIndex = 30
        'bu_report_listview
        Me.bu_report_listview.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bu_report_listview.AutoSize = True
        Me.bu_report_listview.BackColor = System.Drawing.Color.Transparent
        Me.bu_report_listview.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.bu_report_listview.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_report_listview.Image = My.Resources.Resources.LPresenze_lista
        Me.bu_report_listview.Location = New System.Drawing.Point(2, 1)
        Me.bu_report_listview.Margin = New System.Windows.Forms.Padding(0)
        Me.bu_report_listview.Name = "bu_report_listview"
        Me.bu_report_listview.Size = New System.Drawing.Size(36, 36)
        Me.bu_report_listview.TabIndex = 22
        Me.tipUserDept.SetToolTip(Me.bu_report_listview, "Elenco")
        Me.bu_report_listview.UseVisualStyleBackColor = False
        'Panel6
        Me.Panel6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel6.BackColor = System.Drawing.Color.DarkGray
        Me.Panel6.Controls.Add(Me.Panel7)
        Me.Panel6.Location = New System.Drawing.Point(39, 4)
        Me.Panel6.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(1, 30)
        Me.Panel6.TabIndex = 37
        'Panel7
        Me.Panel7.BackColor = System.Drawing.Color.DarkGray
        Me.Panel7.Location = New System.Drawing.Point(-40, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(1, 30)
        Me.Panel7.TabIndex = 36
        'bu_report_personal
        Me.bu_report_personal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bu_report_personal.AutoSize = True
        Me.bu_report_personal.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.bu_report_personal.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_report_personal.Image = My.Resources.Resources.LPresenze_Dettaligo
        Me.bu_report_personal.Location = New System.Drawing.Point(41, 1)
        Me.bu_report_personal.Margin = New System.Windows.Forms.Padding(0)
        Me.bu_report_personal.Name = "bu_report_personal"
        Me.bu_report_personal.Size = New System.Drawing.Size(36, 36)
        Me.bu_report_personal.TabIndex = 23
        Me.tipUserDept.SetToolTip(Me.bu_report_personal, "Report dettagliato")
        Me.bu_report_personal.UseVisualStyleBackColor = True
        'Panel12
        Me.Panel12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel12.BackColor = System.Drawing.Color.DarkGray
        Me.Panel12.Controls.Add(Me.Panel16)
        Me.Panel12.Location = New System.Drawing.Point(78, 4)
        Me.Panel12.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(1, 30)
        Me.Panel12.TabIndex = 37
        'Panel16
        Me.Panel16.BackColor = System.Drawing.Color.DarkGray
        Me.Panel16.Location = New System.Drawing.Point(-40, 0)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(1, 30)
        Me.Panel16.TabIndex = 36
        'bu_report_summary
        Me.bu_report_summary.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bu_report_summary.AutoSize = True
        Me.bu_report_summary.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.bu_report_summary.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_report_summary.Image = My.Resources.Resources.LPresenze_Repilogo
        Me.bu_report_summary.Location = New System.Drawing.Point(80, 1)
        Me.bu_report_summary.Margin = New System.Windows.Forms.Padding(0)
        Me.bu_report_summary.Name = "bu_report_summary"
        Me.bu_report_summary.Size = New System.Drawing.Size(36, 36)
        Me.bu_report_summary.TabIndex = 24
        Me.tipUserDept.SetToolTip(Me.bu_report_summary, "Report periodico")
        Me.bu_report_summary.UseVisualStyleBackColor = True
        'Panel4
        Me.Panel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.BackColor = System.Drawing.Color.DarkGray
        Me.Panel4.Controls.Add(Me.Panel5)
        Me.Panel4.Location = New System.Drawing.Point(117, 4)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1, 30)
        Me.Panel4.TabIndex = 36
        'Panel5
        Me.Panel5.BackColor = System.Drawing.Color.DarkGray
        Me.Panel5.Location = New System.Drawing.Point(-40, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1, 30)
        Me.Panel5.TabIndex = 36
        'bu_report_apriporta
        Me.bu_report_apriporta.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bu_report_apriporta.AutoSize = True
        Me.bu_report_apriporta.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.bu_report_apriporta.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_report_apriporta.Image = My.Resources.Resources.LPresenze_ApriPorta
        Me.bu_report_apriporta.Location = New System.Drawing.Point(119, 1)
        Me.bu_report_apriporta.Margin = New System.Windows.Forms.Padding(0)
        Me.bu_report_apriporta.Name = "bu_report_apriporta"
        Me.bu_report_apriporta.Size = New System.Drawing.Size(36, 36)
        Me.bu_report_apriporta.TabIndex = 25
        Me.tipUserDept.SetToolTip(Me.bu_report_apriporta, "Report accessi")
        Me.bu_report_apriporta.UseVisualStyleBackColor = True
        'panPresenze
        Me.panPresenze.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panPresenze.BackColor = System.Drawing.Color.White
        Me.panPresenze.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.panPresenze.Controls.Add(Me.pan_comandi_lPresenze)
        Me.panPresenze.Location = New System.Drawing.Point(3, 41)
        Me.panPresenze.Name = "panPresenze"
        Me.panPresenze.Size = New System.Drawing.Size(703, 526)
        Me.panPresenze.TabIndex = 31
        'pan_comandi_lPresenze
        Me.pan_comandi_lPresenze.BackColor = System.Drawing.Color.GhostWhite
        Me.pan_comandi_lPresenze.Controls.Add(Me.bu_geoloc)
        Me.pan_comandi_lPresenze.Controls.Add(Me.Panel17)
        Me.pan_comandi_lPresenze.Controls.Add(Me.Panel14)
        Me.pan_comandi_lPresenze.Controls.Add(Me.Bu_ChangeRecord)
        Me.pan_comandi_lPresenze.Controls.Add(Me.p_lPresenze_actions)
        Me.pan_comandi_lPresenze.Controls.Add(Me.Bu_Export)
        Me.pan_comandi_lPresenze.Controls.Add(Me.Bu_NewRecord)
        Me.pan_comandi_lPresenze.Controls.Add(Me.Panel10)
        Me.pan_comandi_lPresenze.Controls.Add(Me.pSeparatore)
        Me.pan_comandi_lPresenze.Dock = System.Windows.Forms.DockStyle.Top
        Me.pan_comandi_lPresenze.Location = New System.Drawing.Point(0, 0)
        Me.pan_comandi_lPresenze.Name = "pan_comandi_lPresenze"
        Me.pan_comandi_lPresenze.Padding = New System.Windows.Forms.Padding(2, 1, 2, 1)
        Me.pan_comandi_lPresenze.Size = New System.Drawing.Size(703, 38)
        Me.pan_comandi_lPresenze.TabIndex = 1
        'bu_geoloc
        Me.bu_geoloc.AutoSize = True
        Me.bu_geoloc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.bu_geoloc.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_geoloc.Image = My.Resources.Resources.geo_30
        Me.bu_geoloc.Location = New System.Drawing.Point(252, 1)
        Me.bu_geoloc.Margin = New System.Windows.Forms.Padding(0)
        Me.bu_geoloc.Name = "bu_geoloc"
        Me.bu_geoloc.Size = New System.Drawing.Size(36, 36)
        Me.bu_geoloc.TabIndex = 22
        Me.tipUserDept.SetToolTip(Me.bu_geoloc, "Geolocalizza Record")
        Me.bu_geoloc.UseVisualStyleBackColor = True
        Me.bu_geoloc.Visible = False
        'Panel17
        Me.Panel17.BackColor = System.Drawing.Color.DarkGray
        Me.Panel17.Controls.Add(Me.Panel18)
        Me.Panel17.Location = New System.Drawing.Point(250, 4)
        Me.Panel17.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(1, 30)
        Me.Panel17.TabIndex = 41
        'Panel18
        Me.Panel18.BackColor = System.Drawing.Color.DarkGray
        Me.Panel18.Location = New System.Drawing.Point(-40, 0)
        Me.Panel18.Name = "Panel18"
        Me.Panel18.Size = New System.Drawing.Size(1, 30)
        Me.Panel18.TabIndex = 36
        'Panel14
        Me.Panel14.BackColor = System.Drawing.Color.DarkGray
        Me.Panel14.Controls.Add(Me.Panel15)
        Me.Panel14.Location = New System.Drawing.Point(78, 4)
        Me.Panel14.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(1, 30)
        Me.Panel14.TabIndex = 40
        'Panel15
        Me.Panel15.BackColor = System.Drawing.Color.DarkGray
        Me.Panel15.Location = New System.Drawing.Point(-40, 0)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(1, 30)
        Me.Panel15.TabIndex = 36
        'Bu_ChangeRecord
        Me.Bu_ChangeRecord.AutoSize = True
        Me.Bu_ChangeRecord.BackColor = System.Drawing.Color.Transparent
        Me.Bu_ChangeRecord.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Bu_ChangeRecord.Enabled = False
        Me.Bu_ChangeRecord.FlatAppearance.BorderSize = 0
        Me.Bu_ChangeRecord.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bu_ChangeRecord.Image = My.Resources.Resources.LPresenze_Modifica
        Me.Bu_ChangeRecord.Location = New System.Drawing.Point(2, 1)
        Me.Bu_ChangeRecord.Margin = New System.Windows.Forms.Padding(0)
        Me.Bu_ChangeRecord.Name = "Bu_ChangeRecord"
        Me.Bu_ChangeRecord.Size = New System.Drawing.Size(36, 36)
        Me.Bu_ChangeRecord.TabIndex = 12
        Me.tipUserDept.SetToolTip(Me.Bu_ChangeRecord, "Modifica record")
        Me.Bu_ChangeRecord.UseVisualStyleBackColor = False
        'p_lPresenze_actions
        Me.p_lPresenze_actions.Controls.Add(Me.Chb_Invalidato)
        Me.p_lPresenze_actions.Controls.Add(Me.Chb_ApriPorta)
        Me.p_lPresenze_actions.Enabled = False
        Me.p_lPresenze_actions.Location = New System.Drawing.Point(82, 1)
        Me.p_lPresenze_actions.Margin = New System.Windows.Forms.Padding(0)
        Me.p_lPresenze_actions.Name = "p_lPresenze_actions"
        Me.p_lPresenze_actions.Size = New System.Drawing.Size(126, 36)
        Me.p_lPresenze_actions.TabIndex = 20
        'Chb_Invalidato
        Me.Chb_Invalidato.AutoSize = True
        Me.Chb_Invalidato.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chb_Invalidato.Location = New System.Drawing.Point(7, 0)
        Me.Chb_Invalidato.Name = "Chb_Invalidato"
        Me.Chb_Invalidato.Size = New System.Drawing.Size(107, 18)
        Me.Chb_Invalidato.TabIndex = 1
        Me.Chb_Invalidato.Text = "Mostra Invalidate"
        Me.Chb_Invalidato.UseVisualStyleBackColor = True
        'Chb_ApriPorta
        Me.Chb_ApriPorta.AutoSize = True
        Me.Chb_ApriPorta.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chb_ApriPorta.Location = New System.Drawing.Point(7, 19)
        Me.Chb_ApriPorta.Name = "Chb_ApriPorta"
        Me.Chb_ApriPorta.Size = New System.Drawing.Size(106, 18)
        Me.Chb_ApriPorta.TabIndex = 2
        Me.Chb_ApriPorta.Text = "Mostra ApriPorta"
        Me.Chb_ApriPorta.UseVisualStyleBackColor = True
        'Bu_Export
        Me.Bu_Export.AutoSize = True
        Me.Bu_Export.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Bu_Export.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bu_Export.Image = My.Resources.Resources.LPresenze_Export
        Me.Bu_Export.Location = New System.Drawing.Point(213, 1)
        Me.Bu_Export.Margin = New System.Windows.Forms.Padding(0)
        Me.Bu_Export.Name = "Bu_Export"
        Me.Bu_Export.Size = New System.Drawing.Size(36, 36)
        Me.Bu_Export.TabIndex = 21
        Me.tipUserDept.SetToolTip(Me.Bu_Export, "Esporta in Excel")
        Me.Bu_Export.UseVisualStyleBackColor = True
        'Bu_NewRecord
        Me.Bu_NewRecord.AutoSize = True
        Me.Bu_NewRecord.BackColor = System.Drawing.Color.Transparent
        Me.Bu_NewRecord.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Bu_NewRecord.Enabled = False
        Me.Bu_NewRecord.FlatAppearance.BorderSize = 0
        Me.Bu_NewRecord.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bu_NewRecord.Image = My.Resources.Resources.LPresenze_Aggiungi
        Me.Bu_NewRecord.Location = New System.Drawing.Point(41, 1)
        Me.Bu_NewRecord.Margin = New System.Windows.Forms.Padding(0)
        Me.Bu_NewRecord.Name = "Bu_NewRecord"
        Me.Bu_NewRecord.Size = New System.Drawing.Size(36, 36)
        Me.Bu_NewRecord.TabIndex = 13
        Me.tipUserDept.SetToolTip(Me.Bu_NewRecord, "Inserisci nuovo record")
        Me.Bu_NewRecord.UseVisualStyleBackColor = False
        'Panel10
        Me.Panel10.BackColor = System.Drawing.Color.DarkGray
        Me.Panel10.Controls.Add(Me.Panel11)
        Me.Panel10.Location = New System.Drawing.Point(39, 4)
        Me.Panel10.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(1, 30)
        Me.Panel10.TabIndex = 39
        'Panel11
        Me.Panel11.BackColor = System.Drawing.Color.DarkGray
        Me.Panel11.Location = New System.Drawing.Point(-40, 0)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(1, 30)
        Me.Panel11.TabIndex = 36
        'pSeparatore
        Me.pSeparatore.BackColor = System.Drawing.Color.DarkGray
        Me.pSeparatore.Controls.Add(Me.Panel3)
        Me.pSeparatore.Location = New System.Drawing.Point(211, 4)
        Me.pSeparatore.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.pSeparatore.Name = "pSeparatore"
        Me.pSeparatore.Size = New System.Drawing.Size(1, 30)
        Me.pSeparatore.TabIndex = 35
        'Panel3
        Me.Panel3.BackColor = System.Drawing.Color.DarkGray
        Me.Panel3.Location = New System.Drawing.Point(-40, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1, 30)
        Me.Panel3.TabIndex = 36
        'Panel8
        Me.Panel8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel8.BackColor = System.Drawing.Color.DarkGray
        Me.Panel8.Controls.Add(Me.Panel9)
        Me.Panel8.Location = New System.Drawing.Point(586, 6)
        Me.Panel8.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(1, 30)
        Me.Panel8.TabIndex = 38
        'Panel9
        Me.Panel9.BackColor = System.Drawing.Color.DarkGray
        Me.Panel9.Location = New System.Drawing.Point(-40, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(1, 30)
        Me.Panel9.TabIndex = 36
        'tabUtente_reparto
        Me.tabUtente_reparto.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.tabUtente_reparto.Controls.Add(Me.fRep_strumenti)
        Me.tabUtente_reparto.Controls.Add(Me.rep_elimina)
        Me.tabUtente_reparto.Controls.Add(Me.pRep_statistiche)
        Me.tabUtente_reparto.Controls.Add(Me.pRep_info)
        Me.tabUtente_reparto.Controls.Add(Me.rep_nuovo)
        Me.tabUtente_reparto.Controls.Add(Me.pictDeptInfo_bg)
        Me.tabUtente_reparto.Location = New System.Drawing.Point(4, 38)
        Me.tabUtente_reparto.Name = "tabUtente_reparto"
        Me.tabUtente_reparto.Padding = New System.Windows.Forms.Padding(3)
        Me.tabUtente_reparto.Size = New System.Drawing.Size(710, 570)
        Me.tabUtente_reparto.TabIndex = 3
        Me.tabUtente_reparto.Text = "Informazioni Reparto"
        Me.tabUtente_reparto.UseVisualStyleBackColor = True
        'fRep_strumenti
        Me.fRep_strumenti.AutoSize = True
        Me.fRep_strumenti.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.fRep_strumenti.Controls.Add(Me.rep_esporta_utenti)
        Me.fRep_strumenti.Controls.Add(Me.rep_trasferisci)
        Me.fRep_strumenti.Controls.Add(Me.rep_presenti)
        Me.fRep_strumenti.Controls.Add(Me.bu_rep_smartexport)
        Me.fRep_strumenti.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.fRep_strumenti.Location = New System.Drawing.Point(20, 85)
        Me.fRep_strumenti.Name = "fRep_strumenti"
        Me.fRep_strumenti.Padding = New System.Windows.Forms.Padding(20)
        Me.fRep_strumenti.Size = New System.Drawing.Size(213, 260)
        Me.fRep_strumenti.TabIndex = 3
        'rep_esporta_utenti
        Me.rep_esporta_utenti.Image = My.Resources.Resources.user_export
        Me.rep_esporta_utenti.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rep_esporta_utenti.Location = New System.Drawing.Point(23, 23)
        Me.rep_esporta_utenti.Name = "rep_esporta_utenti"
        Me.rep_esporta_utenti.Size = New System.Drawing.Size(167, 49)
        Me.rep_esporta_utenti.TabIndex = 1
        Me.rep_esporta_utenti.Text = "Esporta Utenti   "
        Me.rep_esporta_utenti.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tipUserDept.SetToolTip(Me.rep_esporta_utenti, "Esporta l'elenco completo degli utenti")
        Me.rep_esporta_utenti.UseVisualStyleBackColor = True
        'rep_trasferisci
        Me.rep_trasferisci.Image = My.Resources.Resources.user_transfer
        Me.rep_trasferisci.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rep_trasferisci.Location = New System.Drawing.Point(23, 78)
        Me.rep_trasferisci.Name = "rep_trasferisci"
        Me.rep_trasferisci.Size = New System.Drawing.Size(167, 49)
        Me.rep_trasferisci.TabIndex = 2
        Me.rep_trasferisci.Text = "Trasferisci Utenti "
        Me.rep_trasferisci.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tipUserDept.SetToolTip(Me.rep_trasferisci, "Trasferisci gli utenti appartenenti ad un reparto selezionato ad un altro reparto")
        Me.rep_trasferisci.UseVisualStyleBackColor = True
        'rep_presenti
        Me.rep_presenti.Image = My.Resources.Resources.timezone
        Me.rep_presenti.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rep_presenti.Location = New System.Drawing.Point(23, 133)
        Me.rep_presenti.Name = "rep_presenti"
        Me.rep_presenti.Size = New System.Drawing.Size(167, 49)
        Me.rep_presenti.TabIndex = 3
        Me.rep_presenti.Text = "Esporta" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Presenti/Assenti"
        Me.rep_presenti.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tipUserDept.SetToolTip(Me.rep_presenti, "Stampa Presenti/Assenti")
        Me.rep_presenti.UseVisualStyleBackColor = True
        'bu_rep_smartexport
        Me.bu_rep_smartexport.Image = My.Resources.Resources.smartexport_icon_40
        Me.bu_rep_smartexport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bu_rep_smartexport.Location = New System.Drawing.Point(23, 188)
        Me.bu_rep_smartexport.Name = "bu_rep_smartexport"
        Me.bu_rep_smartexport.Size = New System.Drawing.Size(167, 49)
        Me.bu_rep_smartexport.TabIndex = 4
        Me.bu_rep_smartexport.Text = "Avvia" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SmartExport"
        Me.bu_rep_smartexport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tipUserDept.SetToolTip(Me.bu_rep_smartexport, "Stampa Presenti/Assenti")
        Me.bu_rep_smartexport.UseVisualStyleBackColor = True
        'rep_elimina
        Me.rep_elimina.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rep_elimina.Image = My.Resources.Resources.del_black
        Me.rep_elimina.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rep_elimina.Location = New System.Drawing.Point(570, 505)
        Me.rep_elimina.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.rep_elimina.Name = "rep_elimina"
        Me.rep_elimina.Size = New System.Drawing.Size(119, 45)
        Me.rep_elimina.TabIndex = 99
        Me.rep_elimina.Text = "Elimina" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Reparto"
        Me.rep_elimina.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tipUserDept.SetToolTip(Me.rep_elimina, "Elimina il reparto selezionato")
        Me.rep_elimina.UseVisualStyleBackColor = True
        'pRep_statistiche
        Me.pRep_statistiche.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.pRep_statistiche.Controls.Add(Me.Label19)
        Me.pRep_statistiche.Location = New System.Drawing.Point(254, 85)
        Me.pRep_statistiche.Name = "pRep_statistiche"
        Me.pRep_statistiche.Size = New System.Drawing.Size(149, 129)
        Me.pRep_statistiche.TabIndex = 4
        Me.pRep_statistiche.Visible = False
        'Label19
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(18, 13)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(114, 16)
        Me.Label19.TabIndex = 92
        Me.Label19.Text = "Statistiche reparto"
        'pRep_info
        Me.pRep_info.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.pRep_info.Controls.Add(Me.PictureBox4)
        Me.pRep_info.Controls.Add(Me.txRep_nome)
        Me.pRep_info.Controls.Add(Me.Label17)
        Me.pRep_info.Controls.Add(Me.rep_salva)
        Me.pRep_info.Location = New System.Drawing.Point(20, 21)
        Me.pRep_info.Name = "pRep_info"
        Me.pRep_info.Size = New System.Drawing.Size(412, 43)
        Me.pRep_info.TabIndex = 1
        'PictureBox4
        Me.PictureBox4.Image = My.Resources.Resources.house_2_16x16
        Me.PictureBox4.Location = New System.Drawing.Point(10, 13)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 92
        Me.PictureBox4.TabStop = False
        'txRep_nome
        Me.txRep_nome.Location = New System.Drawing.Point(126, 10)
        Me.txRep_nome.MaxLength = 60
        Me.txRep_nome.Name = "txRep_nome"
        Me.txRep_nome.Size = New System.Drawing.Size(180, 22)
        Me.txRep_nome.TabIndex = 1
        'Label17
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(36, 13)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(86, 16)
        Me.Label17.TabIndex = 89
        Me.Label17.Text = "Nome reparto"
        'rep_salva
        Me.rep_salva.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rep_salva.Image = My.Resources.Resources.save_black_16x16
        Me.rep_salva.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rep_salva.Location = New System.Drawing.Point(323, 7)
        Me.rep_salva.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.rep_salva.Name = "rep_salva"
        Me.rep_salva.Size = New System.Drawing.Size(78, 29)
        Me.rep_salva.TabIndex = 2
        Me.rep_salva.Text = "Salva"
        Me.rep_salva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tipUserDept.SetToolTip(Me.rep_salva, "Salva nome reparto")
        Me.rep_salva.UseVisualStyleBackColor = True
        'rep_nuovo
        Me.rep_nuovo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rep_nuovo.Image = My.Resources.Resources.dept_add
        Me.rep_nuovo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rep_nuovo.Location = New System.Drawing.Point(521, 21)
        Me.rep_nuovo.Name = "rep_nuovo"
        Me.rep_nuovo.Size = New System.Drawing.Size(168, 52)
        Me.rep_nuovo.TabIndex = 2
        Me.rep_nuovo.Tag = "1"
        Me.rep_nuovo.Text = "Crea Sottoreparto"
        Me.rep_nuovo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tipUserDept.SetToolTip(Me.rep_nuovo, "Inserisci un nuovo sottoreparto")
        Me.rep_nuovo.UseVisualStyleBackColor = True
        'pictDeptInfo_bg
        Me.pictDeptInfo_bg.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pictDeptInfo_bg.Image = My.Resources.Resources.bgUserDept
        Me.pictDeptInfo_bg.Location = New System.Drawing.Point(-226, 138)
        Me.pictDeptInfo_bg.Name = "pictDeptInfo_bg"
        Me.pictDeptInfo_bg.Size = New System.Drawing.Size(933, 429)
        Me.pictDeptInfo_bg.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pictDeptInfo_bg.TabIndex = 96
        Me.pictDeptInfo_bg.TabStop = False
        'tabUtente_regole
        Me.tabUtente_regole.Controls.Add(Me.Pa_Rules_RoundingTotal)
        Me.tabUtente_regole.Controls.Add(Me.Pa_Rules_RoundingInOut)
        Me.tabUtente_regole.Controls.Add(Me.Pa_Rules_Round_Options)
        Me.tabUtente_regole.Controls.Add(Me.Pa_Rules_TPro_Trial)
        Me.tabUtente_regole.Controls.Add(Me.Pa_Rules_TPro_Off)
        Me.tabUtente_regole.Location = New System.Drawing.Point(4, 38)
        Me.tabUtente_regole.Name = "tabUtente_regole"
        Me.tabUtente_regole.Padding = New System.Windows.Forms.Padding(3)
        Me.tabUtente_regole.Size = New System.Drawing.Size(710, 570)
        Me.tabUtente_regole.TabIndex = 4
        Me.tabUtente_regole.Text = "Regole"
        Me.tabUtente_regole.UseVisualStyleBackColor = True
        'Pa_Rules_RoundingTotal
        Me.Pa_Rules_RoundingTotal.Controls.Add(Me.Pa_Rules_RoundOT)
        Me.Pa_Rules_RoundingTotal.Controls.Add(Me.Pa_Rules_RoundTotal)
        Me.Pa_Rules_RoundingTotal.Controls.Add(Me.Label46)
        Me.Pa_Rules_RoundingTotal.Dock = System.Windows.Forms.DockStyle.Top
        Me.Pa_Rules_RoundingTotal.Location = New System.Drawing.Point(3, 272)
        Me.Pa_Rules_RoundingTotal.Name = "Pa_Rules_RoundingTotal"
        Me.Pa_Rules_RoundingTotal.Size = New System.Drawing.Size(704, 155)
        Me.Pa_Rules_RoundingTotal.TabIndex = 8
        'Pa_Rules_RoundOT
        Me.Pa_Rules_RoundOT.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.Pa_Rules_RoundOT.Controls.Add(Me.La_RoundOvertime_hint)
        Me.Pa_Rules_RoundOT.Controls.Add(Me.Label33)
        Me.Pa_Rules_RoundOT.Controls.Add(Me.Nud_RoundOvertime)
        Me.Pa_Rules_RoundOT.Controls.Add(Me.la_OT_round_desc)
        Me.Pa_Rules_RoundOT.Controls.Add(Me.Cb_Regole_RoundOvertime)
        Me.Pa_Rules_RoundOT.Controls.Add(Me.la_OT_round_desc_min)
        Me.Pa_Rules_RoundOT.Dock = System.Windows.Forms.DockStyle.Top
        Me.Pa_Rules_RoundOT.Location = New System.Drawing.Point(0, 91)
        Me.Pa_Rules_RoundOT.Name = "Pa_Rules_RoundOT"
        Me.Pa_Rules_RoundOT.Size = New System.Drawing.Size(704, 63)
        Me.Pa_Rules_RoundOT.TabIndex = 5
        'La_RoundOvertime_hint
        Me.La_RoundOvertime_hint.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.La_RoundOvertime_hint.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.La_RoundOvertime_hint.ForeColor = System.Drawing.Color.DimGray
        Me.La_RoundOvertime_hint.Location = New System.Drawing.Point(411, 6)
        Me.La_RoundOvertime_hint.Name = "La_RoundOvertime_hint"
        Me.La_RoundOvertime_hint.Size = New System.Drawing.Size(290, 50)
        Me.La_RoundOvertime_hint.TabIndex = 13
        Me.La_RoundOvertime_hint.Text = "<example>"
        Me.La_RoundOvertime_hint.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.La_RoundOvertime_hint.Visible = False
        'Label33
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(3, 9)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(216, 16)
        Me.Label33.TabIndex = 3
        Me.Label33.Text = "Arrotondamento dello Straordinario: "
        'Nud_RoundOvertime
        Me.Nud_RoundOvertime.Location = New System.Drawing.Point(283, 35)
        Me.Nud_RoundOvertime.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.Nud_RoundOvertime.Name = "Nud_RoundOvertime"
        Me.Nud_RoundOvertime.Size = New System.Drawing.Size(62, 22)
        Me.Nud_RoundOvertime.TabIndex = 7
        Me.Nud_RoundOvertime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'la_OT_round_desc
        Me.la_OT_round_desc.AutoSize = True
        Me.la_OT_round_desc.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.la_OT_round_desc.Location = New System.Drawing.Point(3, 37)
        Me.la_OT_round_desc.Name = "la_OT_round_desc"
        Me.la_OT_round_desc.Size = New System.Drawing.Size(231, 16)
        Me.la_OT_round_desc.TabIndex = 6
        Me.la_OT_round_desc.Text = "Soglia per arrotondamento in eccesso:"
        'Cb_Regole_RoundOvertime
        Me.Cb_Regole_RoundOvertime.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_Regole_RoundOvertime.FormattingEnabled = True
        Me.Cb_Regole_RoundOvertime.Location = New System.Drawing.Point(283, 6)
        Me.Cb_Regole_RoundOvertime.Name = "Cb_Regole_RoundOvertime"
        Me.Cb_Regole_RoundOvertime.Size = New System.Drawing.Size(125, 24)
        Me.Cb_Regole_RoundOvertime.TabIndex = 5
        'la_OT_round_desc_min
        Me.la_OT_round_desc_min.AutoSize = True
        Me.la_OT_round_desc_min.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_OT_round_desc_min.Location = New System.Drawing.Point(230, 37)
        Me.la_OT_round_desc_min.Name = "la_OT_round_desc_min"
        Me.la_OT_round_desc_min.Size = New System.Drawing.Size(51, 16)
        Me.la_OT_round_desc_min.TabIndex = 9
        Me.la_OT_round_desc_min.Text = "(minuti)"
        'Pa_Rules_RoundTotal
        Me.Pa_Rules_RoundTotal.BackColor = System.Drawing.Color.GhostWhite
        Me.Pa_Rules_RoundTotal.Controls.Add(Me.La_RoundTotal_hint)
        Me.Pa_Rules_RoundTotal.Controls.Add(Me.Label34)
        Me.Pa_Rules_RoundTotal.Controls.Add(Me.Nud_RoundTotal)
        Me.Pa_Rules_RoundTotal.Controls.Add(Me.Label35)
        Me.Pa_Rules_RoundTotal.Controls.Add(Me.Cb_Regole_RoundTotal)
        Me.Pa_Rules_RoundTotal.Controls.Add(Me.Label36)
        Me.Pa_Rules_RoundTotal.Dock = System.Windows.Forms.DockStyle.Top
        Me.Pa_Rules_RoundTotal.Location = New System.Drawing.Point(0, 28)
        Me.Pa_Rules_RoundTotal.Name = "Pa_Rules_RoundTotal"
        Me.Pa_Rules_RoundTotal.Size = New System.Drawing.Size(704, 63)
        Me.Pa_Rules_RoundTotal.TabIndex = 4
        'La_RoundTotal_hint
        Me.La_RoundTotal_hint.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.La_RoundTotal_hint.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.La_RoundTotal_hint.ForeColor = System.Drawing.Color.DimGray
        Me.La_RoundTotal_hint.Location = New System.Drawing.Point(411, 6)
        Me.La_RoundTotal_hint.Name = "La_RoundTotal_hint"
        Me.La_RoundTotal_hint.Size = New System.Drawing.Size(290, 50)
        Me.La_RoundTotal_hint.TabIndex = 13
        Me.La_RoundTotal_hint.Text = "<example>"
        Me.La_RoundTotal_hint.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.La_RoundTotal_hint.Visible = False
        'Label34
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(3, 9)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(276, 16)
        Me.Label34.TabIndex = 3
        Me.Label34.Text = "Arrotondamento di Servizio Totale e Ordinario: "
        'Nud_RoundTotal
        Me.Nud_RoundTotal.Location = New System.Drawing.Point(283, 35)
        Me.Nud_RoundTotal.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.Nud_RoundTotal.Name = "Nud_RoundTotal"
        Me.Nud_RoundTotal.Size = New System.Drawing.Size(62, 22)
        Me.Nud_RoundTotal.TabIndex = 7
        Me.Nud_RoundTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'Label35
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Label35.Location = New System.Drawing.Point(3, 37)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(231, 16)
        Me.Label35.TabIndex = 6
        Me.Label35.Text = "Soglia per arrotondamento in eccesso:"
        'Cb_Regole_RoundTotal
        Me.Cb_Regole_RoundTotal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_Regole_RoundTotal.FormattingEnabled = True
        Me.Cb_Regole_RoundTotal.Location = New System.Drawing.Point(283, 6)
        Me.Cb_Regole_RoundTotal.Name = "Cb_Regole_RoundTotal"
        Me.Cb_Regole_RoundTotal.Size = New System.Drawing.Size(125, 24)
        Me.Cb_Regole_RoundTotal.TabIndex = 5
        'Label36
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(230, 37)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(51, 16)
        Me.Label36.TabIndex = 9
        Me.Label36.Text = "(minuti)"
        'Label46
        Me.Label46.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label46.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.ForeColor = System.Drawing.Color.DimGray
        Me.Label46.Location = New System.Drawing.Point(0, 0)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(704, 28)
        Me.Label46.TabIndex = 6
        Me.Label46.Text = "ARROTONDAMENTO RISULTATI"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        'Pa_Rules_RoundingInOut
        Me.Pa_Rules_RoundingInOut.Controls.Add(Me.Panel19)
        Me.Pa_Rules_RoundingInOut.Controls.Add(Me.Panel20)
        Me.Pa_Rules_RoundingInOut.Controls.Add(Me.Label53)
        Me.Pa_Rules_RoundingInOut.Dock = System.Windows.Forms.DockStyle.Top
        Me.Pa_Rules_RoundingInOut.Location = New System.Drawing.Point(3, 117)
        Me.Pa_Rules_RoundingInOut.Name = "Pa_Rules_RoundingInOut"
        Me.Pa_Rules_RoundingInOut.Size = New System.Drawing.Size(704, 155)
        Me.Pa_Rules_RoundingInOut.TabIndex = 9
        'Panel19
        Me.Panel19.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.Panel19.Controls.Add(Me.La_RoundOut_hint)
        Me.Panel19.Controls.Add(Me.Label40)
        Me.Panel19.Controls.Add(Me.Nud_RoundOut)
        Me.Panel19.Controls.Add(Me.Label41)
        Me.Panel19.Controls.Add(Me.Cb_Regole_RoundOut)
        Me.Panel19.Controls.Add(Me.Label42)
        Me.Panel19.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel19.Location = New System.Drawing.Point(0, 91)
        Me.Panel19.Name = "Panel19"
        Me.Panel19.Size = New System.Drawing.Size(704, 63)
        Me.Panel19.TabIndex = 7
        'La_RoundOut_hint
        Me.La_RoundOut_hint.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.La_RoundOut_hint.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.La_RoundOut_hint.ForeColor = System.Drawing.Color.DimGray
        Me.La_RoundOut_hint.Location = New System.Drawing.Point(411, 6)
        Me.La_RoundOut_hint.Name = "La_RoundOut_hint"
        Me.La_RoundOut_hint.Size = New System.Drawing.Size(290, 50)
        Me.La_RoundOut_hint.TabIndex = 13
        Me.La_RoundOut_hint.Text = "<example>"
        Me.La_RoundOut_hint.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.La_RoundOut_hint.Visible = False
        'Label40
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(3, 9)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(252, 16)
        Me.Label40.TabIndex = 3
        Me.Label40.Text = "Arrotondamento delle marcature di Uscita:"
        'Nud_RoundOut
        Me.Nud_RoundOut.Location = New System.Drawing.Point(283, 35)
        Me.Nud_RoundOut.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.Nud_RoundOut.Name = "Nud_RoundOut"
        Me.Nud_RoundOut.Size = New System.Drawing.Size(62, 22)
        Me.Nud_RoundOut.TabIndex = 7
        Me.Nud_RoundOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'Label41
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Label41.Location = New System.Drawing.Point(3, 37)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(231, 16)
        Me.Label41.TabIndex = 6
        Me.Label41.Text = "Soglia per arrotondamento in eccesso:"
        'Cb_Regole_RoundOut
        Me.Cb_Regole_RoundOut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_Regole_RoundOut.FormattingEnabled = True
        Me.Cb_Regole_RoundOut.Location = New System.Drawing.Point(283, 6)
        Me.Cb_Regole_RoundOut.Name = "Cb_Regole_RoundOut"
        Me.Cb_Regole_RoundOut.Size = New System.Drawing.Size(125, 24)
        Me.Cb_Regole_RoundOut.TabIndex = 5
        'Label42
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(230, 37)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(51, 16)
        Me.Label42.TabIndex = 9
        Me.Label42.Text = "(minuti)"
        'Panel20
        Me.Panel20.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Panel20.Controls.Add(Me.La_RoundIn_hint)
        Me.Panel20.Controls.Add(Me.Label43)
        Me.Panel20.Controls.Add(Me.Nud_RoundIn)
        Me.Panel20.Controls.Add(Me.Label44)
        Me.Panel20.Controls.Add(Me.Cb_Regole_RoundIn)
        Me.Panel20.Controls.Add(Me.Label45)
        Me.Panel20.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel20.Location = New System.Drawing.Point(0, 28)
        Me.Panel20.Name = "Panel20"
        Me.Panel20.Size = New System.Drawing.Size(704, 63)
        Me.Panel20.TabIndex = 6
        'La_RoundIn_hint
        Me.La_RoundIn_hint.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.La_RoundIn_hint.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.La_RoundIn_hint.ForeColor = System.Drawing.Color.DimGray
        Me.La_RoundIn_hint.Location = New System.Drawing.Point(411, 6)
        Me.La_RoundIn_hint.Name = "La_RoundIn_hint"
        Me.La_RoundIn_hint.Size = New System.Drawing.Size(290, 50)
        Me.La_RoundIn_hint.TabIndex = 12
        Me.La_RoundIn_hint.Text = "<example>"
        Me.La_RoundIn_hint.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.La_RoundIn_hint.Visible = False
        'Label43
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(3, 9)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(264, 16)
        Me.Label43.TabIndex = 3
        Me.Label43.Text = "Arrotondamento delle marcature di Ingresso:"
        'Nud_RoundIn
        Me.Nud_RoundIn.Location = New System.Drawing.Point(283, 35)
        Me.Nud_RoundIn.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.Nud_RoundIn.Name = "Nud_RoundIn"
        Me.Nud_RoundIn.Size = New System.Drawing.Size(62, 22)
        Me.Nud_RoundIn.TabIndex = 7
        Me.Nud_RoundIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'Label44
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Label44.Location = New System.Drawing.Point(3, 37)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(231, 16)
        Me.Label44.TabIndex = 6
        Me.Label44.Text = "Soglia per arrotondamento in eccesso:"
        'Cb_Regole_RoundIn
        Me.Cb_Regole_RoundIn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_Regole_RoundIn.FormattingEnabled = True
        Me.Cb_Regole_RoundIn.Location = New System.Drawing.Point(283, 6)
        Me.Cb_Regole_RoundIn.Name = "Cb_Regole_RoundIn"
        Me.Cb_Regole_RoundIn.Size = New System.Drawing.Size(125, 24)
        Me.Cb_Regole_RoundIn.TabIndex = 5
        'Label45
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(230, 37)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(51, 16)
        Me.Label45.TabIndex = 9
        Me.Label45.Text = "(minuti)"
        'Label53
        Me.Label53.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label53.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.ForeColor = System.Drawing.Color.DimGray
        Me.Label53.Location = New System.Drawing.Point(0, 0)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(704, 28)
        Me.Label53.TabIndex = 6
        Me.Label53.Text = "ARROTONDAMENTO MARCATURE"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        'Pa_Rules_Round_Options
        Me.Pa_Rules_Round_Options.Controls.Add(Me.Label37)
        Me.Pa_Rules_Round_Options.Controls.Add(Me.RB_Rules_Round_Custom)
        Me.Pa_Rules_Round_Options.Controls.Add(Me.RB_Rules_Round_Eredita)
        Me.Pa_Rules_Round_Options.Dock = System.Windows.Forms.DockStyle.Top
        Me.Pa_Rules_Round_Options.Location = New System.Drawing.Point(3, 61)
        Me.Pa_Rules_Round_Options.Name = "Pa_Rules_Round_Options"
        Me.Pa_Rules_Round_Options.Size = New System.Drawing.Size(704, 56)
        Me.Pa_Rules_Round_Options.TabIndex = 3
        'Label37
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(3, 11)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(139, 15)
        Me.Label37.TabIndex = 4
        Me.Label37.Text = "ARROTONDAMENTO"
        'RB_Rules_Round_Custom
        Me.RB_Rules_Round_Custom.AutoSize = True
        Me.RB_Rules_Round_Custom.Location = New System.Drawing.Point(409, 30)
        Me.RB_Rules_Round_Custom.Name = "RB_Rules_Round_Custom"
        Me.RB_Rules_Round_Custom.Size = New System.Drawing.Size(214, 20)
        Me.RB_Rules_Round_Custom.TabIndex = 1
        Me.RB_Rules_Round_Custom.TabStop = True
        Me.RB_Rules_Round_Custom.Text = "Usa impostazioni personalizzate"
        Me.RB_Rules_Round_Custom.UseVisualStyleBackColor = True
        'RB_Rules_Round_Eredita
        Me.RB_Rules_Round_Eredita.AutoSize = True
        Me.RB_Rules_Round_Eredita.Location = New System.Drawing.Point(6, 30)
        Me.RB_Rules_Round_Eredita.Name = "RB_Rules_Round_Eredita"
        Me.RB_Rules_Round_Eredita.Size = New System.Drawing.Size(351, 20)
        Me.RB_Rules_Round_Eredita.TabIndex = 0
        Me.RB_Rules_Round_Eredita.TabStop = True
        Me.RB_Rules_Round_Eredita.Text = "Eredita le impostazioni dal reparto superiore (predefinito)"
        Me.RB_Rules_Round_Eredita.UseVisualStyleBackColor = True
        'Pa_Rules_TPro_Trial
        Me.Pa_Rules_TPro_Trial.Controls.Add(Me.Label38)
        Me.Pa_Rules_TPro_Trial.Dock = System.Windows.Forms.DockStyle.Top
        Me.Pa_Rules_TPro_Trial.Location = New System.Drawing.Point(3, 31)
        Me.Pa_Rules_TPro_Trial.Name = "Pa_Rules_TPro_Trial"
        Me.Pa_Rules_TPro_Trial.Size = New System.Drawing.Size(704, 30)
        Me.Pa_Rules_TPro_Trial.TabIndex = 2
        'Label38
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("DaxCondensed", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.DimGray
        Me.Label38.Location = New System.Drawing.Point(5, 7)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(390, 18)
        Me.Label38.TabIndex = 1
        Me.Label38.Text = "State utilizzando la versione di prova del modulo opzionale TimePro"
        'Pa_Rules_TPro_Off
        Me.Pa_Rules_TPro_Off.Controls.Add(Me.LinkPro_Rules)
        Me.Pa_Rules_TPro_Off.Controls.Add(Me.Label39)
        Me.Pa_Rules_TPro_Off.Dock = System.Windows.Forms.DockStyle.Top
        Me.Pa_Rules_TPro_Off.Location = New System.Drawing.Point(3, 3)
        Me.Pa_Rules_TPro_Off.Name = "Pa_Rules_TPro_Off"
        Me.Pa_Rules_TPro_Off.Size = New System.Drawing.Size(704, 28)
        Me.Pa_Rules_TPro_Off.TabIndex = 1
        'LinkPro_Rules
        Me.LinkPro_Rules.AutoSize = True
        Me.LinkPro_Rules.Font = New System.Drawing.Font("DaxCondensed", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkPro_Rules.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkPro_Rules.LinkColor = System.Drawing.Color.SeaGreen
        Me.LinkPro_Rules.Location = New System.Drawing.Point(538, 5)
        Me.LinkPro_Rules.Name = "LinkPro_Rules"
        Me.LinkPro_Rules.Size = New System.Drawing.Size(92, 18)
        Me.LinkPro_Rules.TabIndex = 1
        Me.LinkPro_Rules.TabStop = True
        Me.LinkPro_Rules.Text = "Ottienilo Ora"
        'Label39
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("DaxCondensed", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.DimGray
        Me.Label39.Location = New System.Drawing.Point(5, 5)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(523, 18)
        Me.Label39.TabIndex = 0
        Me.Label39.Text = "Le regole personalizzate non sono accessibili poichè il modulo opzionale TimePro " &
    "è inattivo"
        'frmUserDept
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(996, 612)
        Me.Controls.Add(Me.sc_userdept)
        Me.Controls.Add(Me.pictBG_LogoiA)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MinimumSize = New System.Drawing.Size(900, 600)
        Me.Name = "frmUserDept"
        Me.Text = "frmUserDept"
        CType(Me.pictBG_LogoiA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.sc_userdept.Panel1.ResumeLayout(False)
        Me.sc_userdept.Panel2.ResumeLayout(False)
        CType(Me.sc_userdept, System.ComponentModel.ISupportInitialize).EndInit()
        Me.sc_userdept.ResumeLayout(False)
        Me.panRicerca.ResumeLayout(False)
        Me.panRicerca.PerformLayout()
        Me.tabUtente.ResumeLayout(False)
        Me.tabUtente_info.ResumeLayout(False)
        Me.pa_user_comandi.ResumeLayout(False)
        Me.pUtente_infoMain.ResumeLayout(False)
        Me.pUtente_infoMain.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.pictFoto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nUser_id, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabUtente_Dati.ResumeLayout(False)
        Me.tabUtente_Dati_Personal.ResumeLayout(False)
        Me.tabUtente_Dati_Personal.PerformLayout()
        Me.tabUtente_Dati_Company.ResumeLayout(False)
        Me.tabUtente_Dati_Company.PerformLayout()
        Me.tabUtente_Dati_Bio.ResumeLayout(False)
        Me.pan_UserBio.ResumeLayout(False)
        Me.pa_bio_comandi.ResumeLayout(False)
        Me.tabUtente_calendario.ResumeLayout(False)
        Me.tabCal.ResumeLayout(False)
        Me.tabCal_Turni.ResumeLayout(False)
        Me.pPlan.ResumeLayout(False)
        Me.pTurnoAnno.ResumeLayout(False)
        Me.tabCal_assenze.ResumeLayout(False)
        Me.tabCal_assenze.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.Panel13.ResumeLayout(False)
        Me.pa_cal_absence_comandi.ResumeLayout(False)
        Me.pSelAssenza.ResumeLayout(False)
        Me.pSelAssenza.PerformLayout()
        CType(Me.nAssenza_durata, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pAssenza_data.ResumeLayout(False)
        Me.pAssenza_data.PerformLayout()
        CType(Me.nAssenza_durata_ore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pAssenzeBG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pPlanner_trial.ResumeLayout(False)
        Me.pPlanner_trial.PerformLayout()
        Me.pPlanner_off.ResumeLayout(False)
        Me.pPlanner_off.PerformLayout()
        Me.tabUtente_storico.ResumeLayout(False)
        Me.Pa_loading_rpt.ResumeLayout(False)
        Me.Pa_loading_rpt.PerformLayout()
        Me.flowUserDeptLeft.ResumeLayout(False)
        Me.flowUserDeptLeft.PerformLayout()
        Me.pAnno.ResumeLayout(False)
        Me.pPeriodo.ResumeLayout(False)
        Me.pPeriodo.PerformLayout()
        Me.flowUserDeptRight.ResumeLayout(False)
        Me.flowUserDeptRight.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel12.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.panPresenze.ResumeLayout(False)
        Me.pan_comandi_lPresenze.ResumeLayout(False)
        Me.pan_comandi_lPresenze.PerformLayout()
        Me.Panel17.ResumeLayout(False)
        Me.Panel14.ResumeLayout(False)
        Me.p_lPresenze_actions.ResumeLayout(False)
        Me.p_lPresenze_actions.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.pSeparatore.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.tabUtente_reparto.ResumeLayout(False)
        Me.tabUtente_reparto.PerformLayout()
        Me.fRep_strumenti.ResumeLayout(False)
        Me.pRep_statistiche.ResumeLayout(False)
        Me.pRep_statistiche.PerformLayout()
        Me.pRep_info.ResumeLayout(False)
        Me.pRep_info.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictDeptInfo_bg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabUtente_regole.ResumeLayout(False)
        Me.Pa_Rules_RoundingTotal.ResumeLayout(False)
        Me.Pa_Rules_RoundOT.ResumeLayout(False)
        Me.Pa_Rules_RoundOT.PerformLayout()
        CType(Me.Nud_RoundOvertime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pa_Rules_RoundTotal.ResumeLayout(False)
        Me.Pa_Rules_RoundTotal.PerformLayout()
        CType(Me.Nud_RoundTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pa_Rules_RoundingInOut.ResumeLayout(False)
        Me.Panel19.ResumeLayout(False)
        Me.Panel19.PerformLayout()
        CType(Me.Nud_RoundOut, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel20.ResumeLayout(False)
        Me.Panel20.PerformLayout()
        CType(Me.Nud_RoundIn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pa_Rules_Round_Options.ResumeLayout(False)
        Me.Pa_Rules_Round_Options.PerformLayout()
        Me.Pa_Rules_TPro_Trial.ResumeLayout(False)
        Me.Pa_Rules_TPro_Trial.PerformLayout()
        Me.Pa_Rules_TPro_Off.ResumeLayout(False)
        Me.Pa_Rules_TPro_Off.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
