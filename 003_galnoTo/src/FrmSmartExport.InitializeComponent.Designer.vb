Partial Class FrmSmartExport
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Bu_Delete = New System.Windows.Forms.Button()
        Me.Pa_FirstLoopSelection = New System.Windows.Forms.Panel()
        Me.tb_schema_name = New System.Windows.Forms.TextBox()
        Me.Lb_SchemaName = New System.Windows.Forms.Label()
        Me.Tv_SEObjectView = New System.Windows.Forms.TreeView()
        Me.Pa_ObjectSelection = New System.Windows.Forms.Panel()
        Me.Pa_RuleSelection = New System.Windows.Forms.Panel()
        Me.Tc_ObjectSelection = New System.Windows.Forms.TabControl()
        Me.Pa_TreeViewObjectMain = New System.Windows.Forms.Panel()
        Me.Pa_TreeViewObjectSide = New System.Windows.Forms.Panel()
        Me.Bu_TreeViewDown = New System.Windows.Forms.Button()
        Me.Bu_TreeViewUp = New System.Windows.Forms.Button()
        Me.Tc_Main = New System.Windows.Forms.TabControl()
        Me.Tp_Selection = New System.Windows.Forms.TabPage()
        Me.lw_templates = New System.Windows.Forms.ListView()
        Me.pa_selected_tp_info = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Bu_ImportSchema = New System.Windows.Forms.Button()
        Me.Bu_CopySchema = New System.Windows.Forms.Button()
        Me.Bu_ExportSchema = New System.Windows.Forms.Button()
        Me.Bu_DeleteSchema = New System.Windows.Forms.Button()
        Me.la_sel_tp_name = New System.Windows.Forms.Label()
        Me.Bu_DefaultSchema = New System.Windows.Forms.Button()
        Me.Bu_Apply = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Tv_UserSelection = New System.Windows.Forms.TreeView()
        Me.Flp_DateSlection = New System.Windows.Forms.FlowLayoutPanel()
        Me.Pa_DateSelectionMonth = New System.Windows.Forms.Panel()
        Me.Bu_DateBack = New System.Windows.Forms.Button()
        Me.Bu_DateNext = New System.Windows.Forms.Button()
        Me.Lb_DateSelection = New System.Windows.Forms.Label()
        Me.Pa_PeriodSelectionPeriod = New System.Windows.Forms.Panel()
        Me.Lb_DateTo = New System.Windows.Forms.Label()
        Me.Lb_DateFrom = New System.Windows.Forms.Label()
        Me.Dtp_DateTo = New System.Windows.Forms.DateTimePicker()
        Me.Dtp_DateFrom = New System.Windows.Forms.DateTimePicker()
        Me.Lb_UserSelect = New System.Windows.Forms.Label()
        Me.Tp_Schema = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Tc_FileProperties = New System.Windows.Forms.TabControl()
        Me.Tp_FileDestination = New System.Windows.Forms.TabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Tb_FileName = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.la_file_folder = New System.Windows.Forms.Label()
        Me.Bu_FileLocation = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Tp_FileProperties = New System.Windows.Forms.TabPage()
        Me.Chb_RenameFile = New System.Windows.Forms.CheckBox()
        Me.Cb_Encoding = New System.Windows.Forms.ComboBox()
        Me.Lb_Encoding = New System.Windows.Forms.Label()
        Me.Chb_AddNewLine = New System.Windows.Forms.CheckBox()
        Me.Pa_IfFileExists = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Rb_FileDontWrite = New System.Windows.Forms.RadioButton()
        Me.Rb_FileIncrement = New System.Windows.Forms.RadioButton()
        Me.Rb_FileOverWrite = New System.Windows.Forms.RadioButton()
        Me.bu_se_help = New System.Windows.Forms.Button()
        Me.bu_schema_save = New System.Windows.Forms.Button()
        Me.tp_schedule = New System.Windows.Forms.TabPage()
        Me.bu_schedule_del = New System.Windows.Forms.Button()
        Me.bu_schedule_logs = New System.Windows.Forms.Button()
        Me.bu_schedule_new = New System.Windows.Forms.Button()
        Me.chb_schedule_enabled = New System.Windows.Forms.CheckBox()
        Me.pa_schedule_combi = New System.Windows.Forms.Panel()
        Me.pa_schedule_lastlog = New System.Windows.Forms.Panel()
        Me.la_schedule_lastlog = New System.Windows.Forms.Label()
        Me.la_schedule_lastlog_title = New System.Windows.Forms.Label()
        Me.la_schedule_title = New System.Windows.Forms.Label()
        Me.chb_schedule_state = New System.Windows.Forms.CheckBox()
        Me.flp_schedule_when = New System.Windows.Forms.FlowLayoutPanel()
        Me.pa_schedule_when_date = New System.Windows.Forms.Panel()
        Me.dtp_schedule_when_date = New System.Windows.Forms.DateTimePicker()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.pa_schedule_when_day_num = New System.Windows.Forms.Panel()
        Me.nud_schedule_when_day_num = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.pa_schedule_when_dayofweek = New System.Windows.Forms.Panel()
        Me.cb_schedule_when_dayofweek = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.pa_schedule_when_time = New System.Windows.Forms.Panel()
        Me.dtp_schedule_when_time = New System.Windows.Forms.DateTimePicker()
        Me.la_schedule_when_time = New System.Windows.Forms.Label()
        Me.rb_schedule_when_specify = New System.Windows.Forms.RadioButton()
        Me.rb_schedule_when_asap = New System.Windows.Forms.RadioButton()
        Me.tb_schedule_name = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.bu_schedule_undo = New System.Windows.Forms.Button()
        Me.cb_schedule_schema = New System.Windows.Forms.ComboBox()
        Me.bu_schedule_save = New System.Windows.Forms.Button()
        Me.cb_schedule_when = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cb_schedule_period = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cb_schedule_dept = New System.Windows.Forms.ComboBox()
        Me.lv_schedule = New System.Windows.Forms.ListView()
        Me.tp_community = New System.Windows.Forms.TabPage()
        Me.Bu_SchemaLibrary = New System.Windows.Forms.Button()
        Me.pa_container = New System.Windows.Forms.Panel()
        Me.pSEPro_trial = New System.Windows.Forms.Panel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.pSEPro_off = New System.Windows.Forms.Panel()
        Me.linkSEPro = New System.Windows.Forms.LinkLabel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.tipSmartExport = New System.Windows.Forms.ToolTip(Me.components)
        Me.Pa_FirstLoopSelection.SuspendLayout()
        Me.Pa_ObjectSelection.SuspendLayout()
        Me.Pa_TreeViewObjectMain.SuspendLayout()
        Me.Pa_TreeViewObjectSide.SuspendLayout()
        Me.Tc_Main.SuspendLayout()
        Me.Tp_Selection.SuspendLayout()
        Me.pa_selected_tp_info.SuspendLayout()
        Me.Flp_DateSlection.SuspendLayout()
        Me.Pa_DateSelectionMonth.SuspendLayout()
        Me.Pa_PeriodSelectionPeriod.SuspendLayout()
        Me.Tp_Schema.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Tc_FileProperties.SuspendLayout()
        Me.Tp_FileDestination.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Tp_FileProperties.SuspendLayout()
        Me.Pa_IfFileExists.SuspendLayout()
        Me.tp_schedule.SuspendLayout()
        Me.pa_schedule_combi.SuspendLayout()
        Me.pa_schedule_lastlog.SuspendLayout()
        Me.flp_schedule_when.SuspendLayout()
        Me.pa_schedule_when_date.SuspendLayout()
        Me.pa_schedule_when_day_num.SuspendLayout()
        CType(Me.nud_schedule_when_day_num, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pa_schedule_when_dayofweek.SuspendLayout()
        Me.pa_schedule_when_time.SuspendLayout()
        Me.tp_community.SuspendLayout()
        Me.pa_container.SuspendLayout()
        Me.pSEPro_trial.SuspendLayout()
        Me.pSEPro_off.SuspendLayout()
        Me.SuspendLayout()
        '
        'Bu_Delete
        '
        Me.Bu_Delete.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Bu_Delete.Image = Global.galnoTo.My.Resources.Resources.undo_black_24x24
        Me.Bu_Delete.Location = New System.Drawing.Point(0, 90)
        Me.Bu_Delete.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Bu_Delete.Name = "Bu_Delete"
        Me.Bu_Delete.Size = New System.Drawing.Size(57, 43)
        Me.Bu_Delete.TabIndex = 13
        Me.tipSmartExport.SetToolTip(Me.Bu_Delete, "Elimina")
        Me.Bu_Delete.UseVisualStyleBackColor = True
        '
        'Pa_FirstLoopSelection
        '
        Me.Pa_FirstLoopSelection.BackColor = System.Drawing.Color.GhostWhite
        Me.Pa_FirstLoopSelection.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Pa_FirstLoopSelection.Controls.Add(Me.tb_schema_name)
        Me.Pa_FirstLoopSelection.Controls.Add(Me.Lb_SchemaName)
        Me.Pa_FirstLoopSelection.Location = New System.Drawing.Point(6, 14)
        Me.Pa_FirstLoopSelection.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Pa_FirstLoopSelection.Name = "Pa_FirstLoopSelection"
        Me.Pa_FirstLoopSelection.Size = New System.Drawing.Size(373, 45)
        Me.Pa_FirstLoopSelection.TabIndex = 1
        '
        'tb_schema_name
        '
        Me.tb_schema_name.Location = New System.Drawing.Point(117, 10)
        Me.tb_schema_name.MaxLength = 100
        Me.tb_schema_name.Name = "tb_schema_name"
        Me.tb_schema_name.Size = New System.Drawing.Size(241, 22)
        Me.tb_schema_name.TabIndex = 1
        '
        'Lb_SchemaName
        '
        Me.Lb_SchemaName.AutoSize = True
        Me.Lb_SchemaName.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_SchemaName.Location = New System.Drawing.Point(6, 13)
        Me.Lb_SchemaName.Name = "Lb_SchemaName"
        Me.Lb_SchemaName.Size = New System.Drawing.Size(104, 15)
        Me.Lb_SchemaName.TabIndex = 0
        Me.Lb_SchemaName.Text = "Titolo Schema:"
        '
        'Tv_SEObjectView
        '
        Me.Tv_SEObjectView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tv_SEObjectView.HideSelection = False
        Me.Tv_SEObjectView.Location = New System.Drawing.Point(0, 0)
        Me.Tv_SEObjectView.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Tv_SEObjectView.Name = "Tv_SEObjectView"
        Me.Tv_SEObjectView.Size = New System.Drawing.Size(312, 375)
        Me.Tv_SEObjectView.TabIndex = 2
        '
        'Pa_ObjectSelection
        '
        Me.Pa_ObjectSelection.BackColor = System.Drawing.Color.GhostWhite
        Me.Pa_ObjectSelection.Controls.Add(Me.Pa_RuleSelection)
        Me.Pa_ObjectSelection.Controls.Add(Me.Tc_ObjectSelection)
        Me.Pa_ObjectSelection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Pa_ObjectSelection.Location = New System.Drawing.Point(0, 0)
        Me.Pa_ObjectSelection.Name = "Pa_ObjectSelection"
        Me.Pa_ObjectSelection.Size = New System.Drawing.Size(537, 377)
        Me.Pa_ObjectSelection.TabIndex = 41
        '
        'Pa_RuleSelection
        '
        Me.Pa_RuleSelection.AutoScroll = True
        Me.Pa_RuleSelection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Pa_RuleSelection.Location = New System.Drawing.Point(0, 0)
        Me.Pa_RuleSelection.Name = "Pa_RuleSelection"
        Me.Pa_RuleSelection.Size = New System.Drawing.Size(537, 377)
        Me.Pa_RuleSelection.TabIndex = 46
        '
        'Tc_ObjectSelection
        '
        Me.Tc_ObjectSelection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tc_ObjectSelection.Location = New System.Drawing.Point(0, 0)
        Me.Tc_ObjectSelection.Name = "Tc_ObjectSelection"
        Me.Tc_ObjectSelection.SelectedIndex = 0
        Me.Tc_ObjectSelection.Size = New System.Drawing.Size(537, 377)
        Me.Tc_ObjectSelection.TabIndex = 3
        '
        'Pa_TreeViewObjectMain
        '
        Me.Pa_TreeViewObjectMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Pa_TreeViewObjectMain.Controls.Add(Me.Tv_SEObjectView)
        Me.Pa_TreeViewObjectMain.Controls.Add(Me.Pa_TreeViewObjectSide)
        Me.Pa_TreeViewObjectMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Pa_TreeViewObjectMain.Location = New System.Drawing.Point(0, 0)
        Me.Pa_TreeViewObjectMain.Name = "Pa_TreeViewObjectMain"
        Me.Pa_TreeViewObjectMain.Size = New System.Drawing.Size(373, 377)
        Me.Pa_TreeViewObjectMain.TabIndex = 42
        '
        'Pa_TreeViewObjectSide
        '
        Me.Pa_TreeViewObjectSide.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Pa_TreeViewObjectSide.Controls.Add(Me.Bu_TreeViewDown)
        Me.Pa_TreeViewObjectSide.Controls.Add(Me.Bu_TreeViewUp)
        Me.Pa_TreeViewObjectSide.Controls.Add(Me.Bu_Delete)
        Me.Pa_TreeViewObjectSide.Dock = System.Windows.Forms.DockStyle.Right
        Me.Pa_TreeViewObjectSide.Location = New System.Drawing.Point(312, 0)
        Me.Pa_TreeViewObjectSide.Name = "Pa_TreeViewObjectSide"
        Me.Pa_TreeViewObjectSide.Size = New System.Drawing.Size(59, 375)
        Me.Pa_TreeViewObjectSide.TabIndex = 39
        '
        'Bu_TreeViewDown
        '
        Me.Bu_TreeViewDown.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Bu_TreeViewDown.Image = Global.galnoTo.My.Resources.Resources.arrow_black_down
        Me.Bu_TreeViewDown.Location = New System.Drawing.Point(0, 45)
        Me.Bu_TreeViewDown.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Bu_TreeViewDown.Name = "Bu_TreeViewDown"
        Me.Bu_TreeViewDown.Size = New System.Drawing.Size(57, 43)
        Me.Bu_TreeViewDown.TabIndex = 12
        Me.tipSmartExport.SetToolTip(Me.Bu_TreeViewDown, "Sposta in giu")
        Me.Bu_TreeViewDown.UseVisualStyleBackColor = True
        '
        'Bu_TreeViewUp
        '
        Me.Bu_TreeViewUp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Bu_TreeViewUp.Image = Global.galnoTo.My.Resources.Resources.arrow_black_up
        Me.Bu_TreeViewUp.Location = New System.Drawing.Point(0, 0)
        Me.Bu_TreeViewUp.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Bu_TreeViewUp.Name = "Bu_TreeViewUp"
        Me.Bu_TreeViewUp.Size = New System.Drawing.Size(57, 43)
        Me.Bu_TreeViewUp.TabIndex = 11
        Me.tipSmartExport.SetToolTip(Me.Bu_TreeViewUp, "Sposta in su")
        Me.Bu_TreeViewUp.UseVisualStyleBackColor = True
        '
        'Tc_Main
        '
        Me.Tc_Main.Controls.Add(Me.Tp_Selection)
        Me.Tc_Main.Controls.Add(Me.Tp_Schema)
        Me.Tc_Main.Controls.Add(Me.tp_schedule)
        Me.Tc_Main.Controls.Add(Me.tp_community)
        Me.Tc_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tc_Main.ItemSize = New System.Drawing.Size(150, 30)
        Me.Tc_Main.Location = New System.Drawing.Point(0, 58)
        Me.Tc_Main.Name = "Tc_Main"
        Me.Tc_Main.SelectedIndex = 0
        Me.Tc_Main.Size = New System.Drawing.Size(936, 639)
        Me.Tc_Main.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.Tc_Main.TabIndex = 46
        '
        'Tp_Selection
        '
        Me.Tp_Selection.BackColor = System.Drawing.Color.White
        Me.Tp_Selection.BackgroundImage = Global.galnoTo.My.Resources.Resources.bg_logo_white_gray
        Me.Tp_Selection.Controls.Add(Me.lw_templates)
        Me.Tp_Selection.Controls.Add(Me.pa_selected_tp_info)
        Me.Tp_Selection.Controls.Add(Me.Label7)
        Me.Tp_Selection.Controls.Add(Me.Tv_UserSelection)
        Me.Tp_Selection.Controls.Add(Me.Flp_DateSlection)
        Me.Tp_Selection.Controls.Add(Me.Lb_UserSelect)
        Me.Tp_Selection.Location = New System.Drawing.Point(4, 34)
        Me.Tp_Selection.Name = "Tp_Selection"
        Me.Tp_Selection.Padding = New System.Windows.Forms.Padding(3)
        Me.Tp_Selection.Size = New System.Drawing.Size(928, 601)
        Me.Tp_Selection.TabIndex = 0
        Me.Tp_Selection.Text = "Selezione"
        '
        'lw_templates
        '
        Me.lw_templates.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lw_templates.HideSelection = False
        Me.lw_templates.Location = New System.Drawing.Point(407, 36)
        Me.lw_templates.MultiSelect = False
        Me.lw_templates.Name = "lw_templates"
        Me.lw_templates.Size = New System.Drawing.Size(512, 383)
        Me.lw_templates.TabIndex = 3
        Me.lw_templates.UseCompatibleStateImageBehavior = False
        '
        'pa_selected_tp_info
        '
        Me.pa_selected_tp_info.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pa_selected_tp_info.BackColor = System.Drawing.Color.GhostWhite
        Me.pa_selected_tp_info.Controls.Add(Me.Label9)
        Me.pa_selected_tp_info.Controls.Add(Me.Panel1)
        Me.pa_selected_tp_info.Controls.Add(Me.Bu_ImportSchema)
        Me.pa_selected_tp_info.Controls.Add(Me.Bu_CopySchema)
        Me.pa_selected_tp_info.Controls.Add(Me.Bu_ExportSchema)
        Me.pa_selected_tp_info.Controls.Add(Me.Bu_DeleteSchema)
        Me.pa_selected_tp_info.Controls.Add(Me.la_sel_tp_name)
        Me.pa_selected_tp_info.Controls.Add(Me.Bu_DefaultSchema)
        Me.pa_selected_tp_info.Controls.Add(Me.Bu_Apply)
        Me.pa_selected_tp_info.Location = New System.Drawing.Point(407, 425)
        Me.pa_selected_tp_info.Name = "pa_selected_tp_info"
        Me.pa_selected_tp_info.Size = New System.Drawing.Size(512, 152)
        Me.pa_selected_tp_info.TabIndex = 4
        Me.pa_selected_tp_info.Visible = False
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(14, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(148, 22)
        Me.Label9.TabIndex = 92
        Me.Label9.Text = "Schema selezioanto:"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Location = New System.Drawing.Point(14, 85)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(482, 1)
        Me.Panel1.TabIndex = 91
        '
        'Bu_ImportSchema
        '
        Me.Bu_ImportSchema.Image = Global.galnoTo.My.Resources.Resources.Schema_down_black
        Me.Bu_ImportSchema.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_ImportSchema.Location = New System.Drawing.Point(17, 98)
        Me.Bu_ImportSchema.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Bu_ImportSchema.Name = "Bu_ImportSchema"
        Me.Bu_ImportSchema.Size = New System.Drawing.Size(147, 41)
        Me.Bu_ImportSchema.TabIndex = 90
        Me.Bu_ImportSchema.Text = "Importa " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Schema da file"
        Me.Bu_ImportSchema.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Bu_ImportSchema.UseVisualStyleBackColor = True
        '
        'Bu_CopySchema
        '
        Me.Bu_CopySchema.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Bu_CopySchema.Image = Global.galnoTo.My.Resources.Resources.copy_black
        Me.Bu_CopySchema.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_CopySchema.Location = New System.Drawing.Point(287, 34)
        Me.Bu_CopySchema.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Bu_CopySchema.Name = "Bu_CopySchema"
        Me.Bu_CopySchema.Size = New System.Drawing.Size(103, 41)
        Me.Bu_CopySchema.TabIndex = 89
        Me.Bu_CopySchema.Text = "Duplica" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Schema"
        Me.Bu_CopySchema.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Bu_CopySchema.UseVisualStyleBackColor = True
        '
        'Bu_ExportSchema
        '
        Me.Bu_ExportSchema.Image = Global.galnoTo.My.Resources.Resources.Schema_up_black
        Me.Bu_ExportSchema.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_ExportSchema.Location = New System.Drawing.Point(168, 98)
        Me.Bu_ExportSchema.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Bu_ExportSchema.Name = "Bu_ExportSchema"
        Me.Bu_ExportSchema.Size = New System.Drawing.Size(149, 41)
        Me.Bu_ExportSchema.TabIndex = 88
        Me.Bu_ExportSchema.Text = "Esporta" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Schema su file"
        Me.Bu_ExportSchema.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Bu_ExportSchema.UseVisualStyleBackColor = True
        '
        'Bu_DeleteSchema
        '
        Me.Bu_DeleteSchema.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Bu_DeleteSchema.Image = Global.galnoTo.My.Resources.Resources.del_black
        Me.Bu_DeleteSchema.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_DeleteSchema.Location = New System.Drawing.Point(394, 34)
        Me.Bu_DeleteSchema.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Bu_DeleteSchema.Name = "Bu_DeleteSchema"
        Me.Bu_DeleteSchema.Size = New System.Drawing.Size(103, 41)
        Me.Bu_DeleteSchema.TabIndex = 87
        Me.Bu_DeleteSchema.Text = "Elimina" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Schema"
        Me.Bu_DeleteSchema.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Bu_DeleteSchema.UseVisualStyleBackColor = True
        '
        'la_sel_tp_name
        '
        Me.la_sel_tp_name.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_sel_tp_name.Location = New System.Drawing.Point(168, 8)
        Me.la_sel_tp_name.Name = "la_sel_tp_name"
        Me.la_sel_tp_name.Size = New System.Drawing.Size(329, 22)
        Me.la_sel_tp_name.TabIndex = 46
        Me.la_sel_tp_name.Text = "<nome_schema>"
        '
        'Bu_DefaultSchema
        '
        Me.Bu_DefaultSchema.Location = New System.Drawing.Point(14, 34)
        Me.Bu_DefaultSchema.Name = "Bu_DefaultSchema"
        Me.Bu_DefaultSchema.Size = New System.Drawing.Size(149, 40)
        Me.Bu_DefaultSchema.TabIndex = 45
        Me.Bu_DefaultSchema.Text = "Imposta come selezione predefinita"
        Me.Bu_DefaultSchema.UseVisualStyleBackColor = True
        '
        'Bu_Apply
        '
        Me.Bu_Apply.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Bu_Apply.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bu_Apply.Image = Global.galnoTo.My.Resources.Resources.play_32x32
        Me.Bu_Apply.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_Apply.Location = New System.Drawing.Point(360, 96)
        Me.Bu_Apply.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Bu_Apply.Name = "Bu_Apply"
        Me.Bu_Apply.Size = New System.Drawing.Size(137, 43)
        Me.Bu_Apply.TabIndex = 5
        Me.Bu_Apply.Text = "Avvia" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SmartExport"
        Me.Bu_Apply.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Bu_Apply.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(404, 17)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(144, 15)
        Me.Label7.TabIndex = 42
        Me.Label7.Text = "Seleziona lo schema:"
        '
        'Tv_UserSelection
        '
        Me.Tv_UserSelection.AllowDrop = True
        Me.Tv_UserSelection.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Tv_UserSelection.HideSelection = False
        Me.Tv_UserSelection.Location = New System.Drawing.Point(6, 64)
        Me.Tv_UserSelection.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Tv_UserSelection.Name = "Tv_UserSelection"
        Me.Tv_UserSelection.Size = New System.Drawing.Size(392, 513)
        Me.Tv_UserSelection.TabIndex = 2
        '
        'Flp_DateSlection
        '
        Me.Flp_DateSlection.BackColor = System.Drawing.Color.Transparent
        Me.Flp_DateSlection.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Flp_DateSlection.Controls.Add(Me.Pa_DateSelectionMonth)
        Me.Flp_DateSlection.Controls.Add(Me.Pa_PeriodSelectionPeriod)
        Me.Flp_DateSlection.Location = New System.Drawing.Point(6, 14)
        Me.Flp_DateSlection.Name = "Flp_DateSlection"
        Me.Flp_DateSlection.Size = New System.Drawing.Size(392, 45)
        Me.Flp_DateSlection.TabIndex = 1
        '
        'Pa_DateSelectionMonth
        '
        Me.Pa_DateSelectionMonth.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Pa_DateSelectionMonth.Controls.Add(Me.Bu_DateBack)
        Me.Pa_DateSelectionMonth.Controls.Add(Me.Bu_DateNext)
        Me.Pa_DateSelectionMonth.Controls.Add(Me.Lb_DateSelection)
        Me.Pa_DateSelectionMonth.Location = New System.Drawing.Point(0, 0)
        Me.Pa_DateSelectionMonth.Margin = New System.Windows.Forms.Padding(0)
        Me.Pa_DateSelectionMonth.Name = "Pa_DateSelectionMonth"
        Me.Pa_DateSelectionMonth.Size = New System.Drawing.Size(389, 43)
        Me.Pa_DateSelectionMonth.TabIndex = 14
        Me.Pa_DateSelectionMonth.Visible = False
        '
        'Bu_DateBack
        '
        Me.Bu_DateBack.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Bu_DateBack.Image = Global.galnoTo.My.Resources.Resources.arrow_black_left
        Me.Bu_DateBack.Location = New System.Drawing.Point(2, 2)
        Me.Bu_DateBack.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Bu_DateBack.Name = "Bu_DateBack"
        Me.Bu_DateBack.Size = New System.Drawing.Size(36, 38)
        Me.Bu_DateBack.TabIndex = 1
        Me.Bu_DateBack.UseVisualStyleBackColor = True
        '
        'Bu_DateNext
        '
        Me.Bu_DateNext.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Bu_DateNext.Image = Global.galnoTo.My.Resources.Resources.arrow_black_right
        Me.Bu_DateNext.Location = New System.Drawing.Point(350, 2)
        Me.Bu_DateNext.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Bu_DateNext.Name = "Bu_DateNext"
        Me.Bu_DateNext.Size = New System.Drawing.Size(36, 38)
        Me.Bu_DateNext.TabIndex = 2
        Me.Bu_DateNext.UseVisualStyleBackColor = True
        '
        'Lb_DateSelection
        '
        Me.Lb_DateSelection.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lb_DateSelection.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_DateSelection.Location = New System.Drawing.Point(38, 6)
        Me.Lb_DateSelection.Name = "Lb_DateSelection"
        Me.Lb_DateSelection.Size = New System.Drawing.Size(312, 31)
        Me.Lb_DateSelection.TabIndex = 2
        Me.Lb_DateSelection.Text = "Gennaio 2015"
        Me.Lb_DateSelection.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Pa_PeriodSelectionPeriod
        '
        Me.Pa_PeriodSelectionPeriod.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Pa_PeriodSelectionPeriod.Controls.Add(Me.Lb_DateTo)
        Me.Pa_PeriodSelectionPeriod.Controls.Add(Me.Lb_DateFrom)
        Me.Pa_PeriodSelectionPeriod.Controls.Add(Me.Dtp_DateTo)
        Me.Pa_PeriodSelectionPeriod.Controls.Add(Me.Dtp_DateFrom)
        Me.Pa_PeriodSelectionPeriod.Location = New System.Drawing.Point(0, 43)
        Me.Pa_PeriodSelectionPeriod.Margin = New System.Windows.Forms.Padding(0)
        Me.Pa_PeriodSelectionPeriod.Name = "Pa_PeriodSelectionPeriod"
        Me.Pa_PeriodSelectionPeriod.Size = New System.Drawing.Size(332, 43)
        Me.Pa_PeriodSelectionPeriod.TabIndex = 15
        Me.Pa_PeriodSelectionPeriod.Visible = False
        '
        'Lb_DateTo
        '
        Me.Lb_DateTo.AutoSize = True
        Me.Lb_DateTo.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_DateTo.Location = New System.Drawing.Point(171, 14)
        Me.Lb_DateTo.Name = "Lb_DateTo"
        Me.Lb_DateTo.Size = New System.Drawing.Size(20, 15)
        Me.Lb_DateTo.TabIndex = 3
        Me.Lb_DateTo.Text = "Al"
        '
        'Lb_DateFrom
        '
        Me.Lb_DateFrom.AutoSize = True
        Me.Lb_DateFrom.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_DateFrom.Location = New System.Drawing.Point(6, 14)
        Me.Lb_DateFrom.Name = "Lb_DateFrom"
        Me.Lb_DateFrom.Size = New System.Drawing.Size(29, 15)
        Me.Lb_DateFrom.TabIndex = 2
        Me.Lb_DateFrom.Text = "Dal"
        '
        'Dtp_DateTo
        '
        Me.Dtp_DateTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Dtp_DateTo.Location = New System.Drawing.Point(198, 9)
        Me.Dtp_DateTo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Dtp_DateTo.MinDate = New Date(2001, 1, 1, 0, 0, 0, 0)
        Me.Dtp_DateTo.Name = "Dtp_DateTo"
        Me.Dtp_DateTo.Size = New System.Drawing.Size(119, 22)
        Me.Dtp_DateTo.TabIndex = 1
        '
        'Dtp_DateFrom
        '
        Me.Dtp_DateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Dtp_DateFrom.Location = New System.Drawing.Point(43, 9)
        Me.Dtp_DateFrom.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Dtp_DateFrom.MinDate = New Date(2001, 1, 1, 0, 0, 0, 0)
        Me.Dtp_DateFrom.Name = "Dtp_DateFrom"
        Me.Dtp_DateFrom.Size = New System.Drawing.Size(119, 22)
        Me.Dtp_DateFrom.TabIndex = 0
        '
        'Lb_UserSelect
        '
        Me.Lb_UserSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Lb_UserSelect.AutoSize = True
        Me.Lb_UserSelect.BackColor = System.Drawing.Color.Transparent
        Me.Lb_UserSelect.Location = New System.Drawing.Point(4, 580)
        Me.Lb_UserSelect.Name = "Lb_UserSelect"
        Me.Lb_UserSelect.Size = New System.Drawing.Size(94, 16)
        Me.Lb_UserSelect.TabIndex = 40
        Me.Lb_UserSelect.Text = "Selected User:"
        '
        'Tp_Schema
        '
        Me.Tp_Schema.BackColor = System.Drawing.Color.White
        Me.Tp_Schema.BackgroundImage = Global.galnoTo.My.Resources.Resources.bg_logo_white_gray
        Me.Tp_Schema.Controls.Add(Me.SplitContainer1)
        Me.Tp_Schema.Controls.Add(Me.Tc_FileProperties)
        Me.Tp_Schema.Controls.Add(Me.bu_se_help)
        Me.Tp_Schema.Controls.Add(Me.bu_schema_save)
        Me.Tp_Schema.Controls.Add(Me.Pa_FirstLoopSelection)
        Me.Tp_Schema.Location = New System.Drawing.Point(4, 34)
        Me.Tp_Schema.Name = "Tp_Schema"
        Me.Tp_Schema.Padding = New System.Windows.Forms.Padding(3)
        Me.Tp_Schema.Size = New System.Drawing.Size(928, 601)
        Me.Tp_Schema.TabIndex = 1
        Me.Tp_Schema.Text = "Schema"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(6, 66)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Pa_TreeViewObjectMain)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Pa_ObjectSelection)
        Me.SplitContainer1.Size = New System.Drawing.Size(914, 377)
        Me.SplitContainer1.SplitterDistance = 373
        Me.SplitContainer1.TabIndex = 43
        '
        'Tc_FileProperties
        '
        Me.Tc_FileProperties.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Tc_FileProperties.Controls.Add(Me.Tp_FileDestination)
        Me.Tc_FileProperties.Controls.Add(Me.Tp_FileProperties)
        Me.Tc_FileProperties.Location = New System.Drawing.Point(6, 449)
        Me.Tc_FileProperties.Name = "Tc_FileProperties"
        Me.Tc_FileProperties.SelectedIndex = 0
        Me.Tc_FileProperties.Size = New System.Drawing.Size(550, 147)
        Me.Tc_FileProperties.TabIndex = 4
        '
        'Tp_FileDestination
        '
        Me.Tp_FileDestination.AutoScroll = True
        Me.Tp_FileDestination.Controls.Add(Me.Panel3)
        Me.Tp_FileDestination.Controls.Add(Me.la_file_folder)
        Me.Tp_FileDestination.Controls.Add(Me.Bu_FileLocation)
        Me.Tp_FileDestination.Controls.Add(Me.Label3)
        Me.Tp_FileDestination.Location = New System.Drawing.Point(4, 25)
        Me.Tp_FileDestination.Name = "Tp_FileDestination"
        Me.Tp_FileDestination.Padding = New System.Windows.Forms.Padding(3)
        Me.Tp_FileDestination.Size = New System.Drawing.Size(542, 118)
        Me.Tp_FileDestination.TabIndex = 0
        Me.Tp_FileDestination.Text = "Destinazione"
        Me.Tp_FileDestination.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Tb_FileName)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Location = New System.Drawing.Point(3, 53)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(482, 37)
        Me.Panel3.TabIndex = 9
        '
        'Tb_FileName
        '
        Me.Tb_FileName.Location = New System.Drawing.Point(91, 7)
        Me.Tb_FileName.MaxLength = 100
        Me.Tb_FileName.Name = "Tb_FileName"
        Me.Tb_FileName.Size = New System.Drawing.Size(379, 22)
        Me.Tb_FileName.TabIndex = 10
        Me.Tb_FileName.Text = "timestudio_export_[yyMMdd].dat"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 11)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 15)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Nome File:"
        '
        'la_file_folder
        '
        Me.la_file_folder.BackColor = System.Drawing.Color.Ivory
        Me.la_file_folder.Location = New System.Drawing.Point(18, 28)
        Me.la_file_folder.Name = "la_file_folder"
        Me.la_file_folder.Size = New System.Drawing.Size(409, 16)
        Me.la_file_folder.TabIndex = 5
        Me.la_file_folder.Text = "<cartella predefinita>"
        '
        'Bu_FileLocation
        '
        Me.Bu_FileLocation.Image = Global.galnoTo.My.Resources.Resources.open_3_16x16
        Me.Bu_FileLocation.Location = New System.Drawing.Point(435, 21)
        Me.Bu_FileLocation.Name = "Bu_FileLocation"
        Me.Bu_FileLocation.Size = New System.Drawing.Size(28, 27)
        Me.Bu_FileLocation.TabIndex = 4
        Me.Bu_FileLocation.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(18, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 16)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Percorso:"
        '
        'Tp_FileProperties
        '
        Me.Tp_FileProperties.Controls.Add(Me.Chb_RenameFile)
        Me.Tp_FileProperties.Controls.Add(Me.Cb_Encoding)
        Me.Tp_FileProperties.Controls.Add(Me.Lb_Encoding)
        Me.Tp_FileProperties.Controls.Add(Me.Chb_AddNewLine)
        Me.Tp_FileProperties.Controls.Add(Me.Pa_IfFileExists)
        Me.Tp_FileProperties.Location = New System.Drawing.Point(4, 25)
        Me.Tp_FileProperties.Name = "Tp_FileProperties"
        Me.Tp_FileProperties.Padding = New System.Windows.Forms.Padding(3)
        Me.Tp_FileProperties.Size = New System.Drawing.Size(542, 118)
        Me.Tp_FileProperties.TabIndex = 1
        Me.Tp_FileProperties.Text = "Proprietà file"
        Me.Tp_FileProperties.UseVisualStyleBackColor = True
        '
        'Chb_RenameFile
        '
        Me.Chb_RenameFile.AutoSize = True
        Me.Chb_RenameFile.Location = New System.Drawing.Point(294, 92)
        Me.Chb_RenameFile.Name = "Chb_RenameFile"
        Me.Chb_RenameFile.Size = New System.Drawing.Size(244, 20)
        Me.Chb_RenameFile.TabIndex = 46
        Me.Chb_RenameFile.Text = "Richiedi sempre il nuovo nome del file"
        Me.Chb_RenameFile.UseVisualStyleBackColor = True
        '
        'Cb_Encoding
        '
        Me.Cb_Encoding.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_Encoding.FormattingEnabled = True
        Me.Cb_Encoding.Items.AddRange(New Object() {"Defualt", "UTF-8", "ASCII", "ISO-8859-1"})
        Me.Cb_Encoding.Location = New System.Drawing.Point(82, 10)
        Me.Cb_Encoding.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Cb_Encoding.Name = "Cb_Encoding"
        Me.Cb_Encoding.Size = New System.Drawing.Size(165, 24)
        Me.Cb_Encoding.TabIndex = 44
        '
        'Lb_Encoding
        '
        Me.Lb_Encoding.AutoSize = True
        Me.Lb_Encoding.Location = New System.Drawing.Point(10, 13)
        Me.Lb_Encoding.Name = "Lb_Encoding"
        Me.Lb_Encoding.Size = New System.Drawing.Size(66, 16)
        Me.Lb_Encoding.TabIndex = 45
        Me.Lb_Encoding.Text = "Encoding:"
        '
        'Chb_AddNewLine
        '
        Me.Chb_AddNewLine.AutoSize = True
        Me.Chb_AddNewLine.Location = New System.Drawing.Point(14, 92)
        Me.Chb_AddNewLine.Name = "Chb_AddNewLine"
        Me.Chb_AddNewLine.Size = New System.Drawing.Size(273, 20)
        Me.Chb_AddNewLine.TabIndex = 2
        Me.Chb_AddNewLine.Text = "Aggiungi ""a capo"" al termine della scrittura"
        Me.Chb_AddNewLine.UseVisualStyleBackColor = True
        '
        'Pa_IfFileExists
        '
        Me.Pa_IfFileExists.BackColor = System.Drawing.Color.Ivory
        Me.Pa_IfFileExists.Controls.Add(Me.Label4)
        Me.Pa_IfFileExists.Controls.Add(Me.Rb_FileDontWrite)
        Me.Pa_IfFileExists.Controls.Add(Me.Rb_FileIncrement)
        Me.Pa_IfFileExists.Controls.Add(Me.Rb_FileOverWrite)
        Me.Pa_IfFileExists.Location = New System.Drawing.Point(13, 41)
        Me.Pa_IfFileExists.Name = "Pa_IfFileExists"
        Me.Pa_IfFileExists.Size = New System.Drawing.Size(504, 44)
        Me.Pa_IfFileExists.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(3, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(127, 15)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Se il file esiste già:"
        '
        'Rb_FileDontWrite
        '
        Me.Rb_FileDontWrite.AutoSize = True
        Me.Rb_FileDontWrite.Location = New System.Drawing.Point(248, 22)
        Me.Rb_FileDontWrite.Name = "Rb_FileDontWrite"
        Me.Rb_FileDontWrite.Size = New System.Drawing.Size(97, 20)
        Me.Rb_FileDontWrite.TabIndex = 3
        Me.Rb_FileDontWrite.TabStop = True
        Me.Rb_FileDontWrite.Text = "Non scrivere"
        Me.Rb_FileDontWrite.UseVisualStyleBackColor = True
        '
        'Rb_FileIncrement
        '
        Me.Rb_FileIncrement.AutoSize = True
        Me.Rb_FileIncrement.Location = New System.Drawing.Point(114, 22)
        Me.Rb_FileIncrement.Name = "Rb_FileIncrement"
        Me.Rb_FileIncrement.Size = New System.Drawing.Size(100, 20)
        Me.Rb_FileIncrement.TabIndex = 1
        Me.Rb_FileIncrement.TabStop = True
        Me.Rb_FileIncrement.Text = "Incrementale"
        Me.Rb_FileIncrement.UseVisualStyleBackColor = True
        '
        'Rb_FileOverWrite
        '
        Me.Rb_FileOverWrite.AutoSize = True
        Me.Rb_FileOverWrite.Location = New System.Drawing.Point(4, 22)
        Me.Rb_FileOverWrite.Name = "Rb_FileOverWrite"
        Me.Rb_FileOverWrite.Size = New System.Drawing.Size(87, 20)
        Me.Rb_FileOverWrite.TabIndex = 0
        Me.Rb_FileOverWrite.TabStop = True
        Me.Rb_FileOverWrite.Text = "Sovrascrivi"
        Me.Rb_FileOverWrite.UseVisualStyleBackColor = True
        '
        'bu_se_help
        '
        Me.bu_se_help.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bu_se_help.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_se_help.Image = Global.galnoTo.My.Resources.Resources.info_32x32
        Me.bu_se_help.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bu_se_help.Location = New System.Drawing.Point(700, 542)
        Me.bu_se_help.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.bu_se_help.Name = "bu_se_help"
        Me.bu_se_help.Size = New System.Drawing.Size(221, 51)
        Me.bu_se_help.TabIndex = 6
        Me.bu_se_help.Text = "Sei in difficoltà?" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Consulta il nostro manuale!"
        Me.bu_se_help.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bu_se_help.UseVisualStyleBackColor = True
        '
        'bu_schema_save
        '
        Me.bu_schema_save.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bu_schema_save.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_schema_save.Image = Global.galnoTo.My.Resources.Resources.save_black
        Me.bu_schema_save.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bu_schema_save.Location = New System.Drawing.Point(825, 14)
        Me.bu_schema_save.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.bu_schema_save.Name = "bu_schema_save"
        Me.bu_schema_save.Size = New System.Drawing.Size(95, 40)
        Me.bu_schema_save.TabIndex = 5
        Me.bu_schema_save.Text = "Salva "
        Me.bu_schema_save.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bu_schema_save.UseVisualStyleBackColor = True
        '
        'tp_schedule
        '
        Me.tp_schedule.BackgroundImage = Global.galnoTo.My.Resources.Resources.bg_logo_white_gray
        Me.tp_schedule.Controls.Add(Me.bu_schedule_del)
        Me.tp_schedule.Controls.Add(Me.bu_schedule_logs)
        Me.tp_schedule.Controls.Add(Me.bu_schedule_new)
        Me.tp_schedule.Controls.Add(Me.chb_schedule_enabled)
        Me.tp_schedule.Controls.Add(Me.pa_schedule_combi)
        Me.tp_schedule.Controls.Add(Me.lv_schedule)
        Me.tp_schedule.Location = New System.Drawing.Point(4, 34)
        Me.tp_schedule.Name = "tp_schedule"
        Me.tp_schedule.Padding = New System.Windows.Forms.Padding(3)
        Me.tp_schedule.Size = New System.Drawing.Size(928, 601)
        Me.tp_schedule.TabIndex = 3
        Me.tp_schedule.Text = "Schedulazione"
        Me.tp_schedule.UseVisualStyleBackColor = True
        '
        'bu_schedule_del
        '
        Me.bu_schedule_del.Image = Global.galnoTo.My.Resources.Resources.del_black
        Me.bu_schedule_del.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bu_schedule_del.Location = New System.Drawing.Point(461, 47)
        Me.bu_schedule_del.Name = "bu_schedule_del"
        Me.bu_schedule_del.Size = New System.Drawing.Size(137, 45)
        Me.bu_schedule_del.TabIndex = 22
        Me.bu_schedule_del.Text = "Elimina Schedulazione"
        Me.bu_schedule_del.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bu_schedule_del.UseVisualStyleBackColor = True
        '
        'bu_schedule_logs
        '
        Me.bu_schedule_logs.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bu_schedule_logs.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_schedule_logs.Image = Global.galnoTo.My.Resources.Resources.Library_icon_black
        Me.bu_schedule_logs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bu_schedule_logs.Location = New System.Drawing.Point(732, 47)
        Me.bu_schedule_logs.Name = "bu_schedule_logs"
        Me.bu_schedule_logs.Size = New System.Drawing.Size(173, 45)
        Me.bu_schedule_logs.TabIndex = 23
        Me.bu_schedule_logs.Text = "Consulta i Logs di esportazione"
        Me.bu_schedule_logs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bu_schedule_logs.UseVisualStyleBackColor = True
        '
        'bu_schedule_new
        '
        Me.bu_schedule_new.Image = Global.galnoTo.My.Resources.Resources.copy_black
        Me.bu_schedule_new.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bu_schedule_new.Location = New System.Drawing.Point(315, 47)
        Me.bu_schedule_new.Name = "bu_schedule_new"
        Me.bu_schedule_new.Size = New System.Drawing.Size(137, 45)
        Me.bu_schedule_new.TabIndex = 21
        Me.bu_schedule_new.Text = "Nuova Schedulazione"
        Me.bu_schedule_new.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bu_schedule_new.UseVisualStyleBackColor = True
        '
        'chb_schedule_enabled
        '
        Me.chb_schedule_enabled.AutoSize = True
        Me.chb_schedule_enabled.Location = New System.Drawing.Point(315, 21)
        Me.chb_schedule_enabled.Name = "chb_schedule_enabled"
        Me.chb_schedule_enabled.Size = New System.Drawing.Size(271, 20)
        Me.chb_schedule_enabled.TabIndex = 11
        Me.chb_schedule_enabled.Text = "Abilita schedulazione su questa macchina"
        Me.chb_schedule_enabled.UseVisualStyleBackColor = True
        '
        'pa_schedule_combi
        '
        Me.pa_schedule_combi.BackColor = System.Drawing.Color.White
        Me.pa_schedule_combi.Controls.Add(Me.pa_schedule_lastlog)
        Me.pa_schedule_combi.Controls.Add(Me.la_schedule_title)
        Me.pa_schedule_combi.Controls.Add(Me.chb_schedule_state)
        Me.pa_schedule_combi.Controls.Add(Me.flp_schedule_when)
        Me.pa_schedule_combi.Controls.Add(Me.rb_schedule_when_specify)
        Me.pa_schedule_combi.Controls.Add(Me.rb_schedule_when_asap)
        Me.pa_schedule_combi.Controls.Add(Me.tb_schedule_name)
        Me.pa_schedule_combi.Controls.Add(Me.Label8)
        Me.pa_schedule_combi.Controls.Add(Me.bu_schedule_undo)
        Me.pa_schedule_combi.Controls.Add(Me.cb_schedule_schema)
        Me.pa_schedule_combi.Controls.Add(Me.bu_schedule_save)
        Me.pa_schedule_combi.Controls.Add(Me.cb_schedule_when)
        Me.pa_schedule_combi.Controls.Add(Me.Label10)
        Me.pa_schedule_combi.Controls.Add(Me.cb_schedule_period)
        Me.pa_schedule_combi.Controls.Add(Me.Label1)
        Me.pa_schedule_combi.Controls.Add(Me.Label2)
        Me.pa_schedule_combi.Controls.Add(Me.Label5)
        Me.pa_schedule_combi.Controls.Add(Me.cb_schedule_dept)
        Me.pa_schedule_combi.Location = New System.Drawing.Point(315, 130)
        Me.pa_schedule_combi.Name = "pa_schedule_combi"
        Me.pa_schedule_combi.Size = New System.Drawing.Size(590, 410)
        Me.pa_schedule_combi.TabIndex = 30
        '
        'pa_schedule_lastlog
        '
        Me.pa_schedule_lastlog.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pa_schedule_lastlog.Controls.Add(Me.la_schedule_lastlog)
        Me.pa_schedule_lastlog.Controls.Add(Me.la_schedule_lastlog_title)
        Me.pa_schedule_lastlog.Location = New System.Drawing.Point(3, 380)
        Me.pa_schedule_lastlog.Name = "pa_schedule_lastlog"
        Me.pa_schedule_lastlog.Size = New System.Drawing.Size(584, 27)
        Me.pa_schedule_lastlog.TabIndex = 98
        '
        'la_schedule_lastlog
        '
        Me.la_schedule_lastlog.AutoSize = True
        Me.la_schedule_lastlog.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_schedule_lastlog.ForeColor = System.Drawing.Color.DimGray
        Me.la_schedule_lastlog.Location = New System.Drawing.Point(131, 6)
        Me.la_schedule_lastlog.Name = "la_schedule_lastlog"
        Me.la_schedule_lastlog.Size = New System.Drawing.Size(11, 15)
        Me.la_schedule_lastlog.TabIndex = 96
        Me.la_schedule_lastlog.Text = "/"
        '
        'la_schedule_lastlog_title
        '
        Me.la_schedule_lastlog_title.AutoSize = True
        Me.la_schedule_lastlog_title.ForeColor = System.Drawing.Color.DimGray
        Me.la_schedule_lastlog_title.Location = New System.Drawing.Point(8, 6)
        Me.la_schedule_lastlog_title.Name = "la_schedule_lastlog_title"
        Me.la_schedule_lastlog_title.Size = New System.Drawing.Size(119, 16)
        Me.la_schedule_lastlog_title.TabIndex = 95
        Me.la_schedule_lastlog_title.Text = "Ultima esecuzione:"
        '
        'la_schedule_title
        '
        Me.la_schedule_title.AutoSize = True
        Me.la_schedule_title.Font = New System.Drawing.Font("Segoe UI Semibold", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_schedule_title.Location = New System.Drawing.Point(4, 4)
        Me.la_schedule_title.Name = "la_schedule_title"
        Me.la_schedule_title.Size = New System.Drawing.Size(130, 25)
        Me.la_schedule_title.TabIndex = 17
        Me.la_schedule_title.Text = "Title new/edit"
        '
        'chb_schedule_state
        '
        Me.chb_schedule_state.AutoSize = True
        Me.chb_schedule_state.Location = New System.Drawing.Point(522, 80)
        Me.chb_schedule_state.Name = "chb_schedule_state"
        Me.chb_schedule_state.Size = New System.Drawing.Size(59, 20)
        Me.chb_schedule_state.TabIndex = 2
        Me.chb_schedule_state.Text = "Attiva"
        Me.chb_schedule_state.UseVisualStyleBackColor = True
        '
        'flp_schedule_when
        '
        Me.flp_schedule_when.Controls.Add(Me.pa_schedule_when_date)
        Me.flp_schedule_when.Controls.Add(Me.pa_schedule_when_day_num)
        Me.flp_schedule_when.Controls.Add(Me.pa_schedule_when_dayofweek)
        Me.flp_schedule_when.Controls.Add(Me.pa_schedule_when_time)
        Me.flp_schedule_when.Location = New System.Drawing.Point(22, 308)
        Me.flp_schedule_when.Name = "flp_schedule_when"
        Me.flp_schedule_when.Size = New System.Drawing.Size(505, 63)
        Me.flp_schedule_when.TabIndex = 13
        '
        'pa_schedule_when_date
        '
        Me.pa_schedule_when_date.Controls.Add(Me.dtp_schedule_when_date)
        Me.pa_schedule_when_date.Controls.Add(Me.Label11)
        Me.pa_schedule_when_date.Location = New System.Drawing.Point(3, 3)
        Me.pa_schedule_when_date.Name = "pa_schedule_when_date"
        Me.pa_schedule_when_date.Size = New System.Drawing.Size(119, 57)
        Me.pa_schedule_when_date.TabIndex = 1
        '
        'dtp_schedule_when_date
        '
        Me.dtp_schedule_when_date.CustomFormat = ""
        Me.dtp_schedule_when_date.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtp_schedule_when_date.Location = New System.Drawing.Point(9, 25)
        Me.dtp_schedule_when_date.Name = "dtp_schedule_when_date"
        Me.dtp_schedule_when_date.Size = New System.Drawing.Size(102, 22)
        Me.dtp_schedule_when_date.TabIndex = 9
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 6)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(101, 16)
        Me.Label11.TabIndex = 8
        Me.Label11.Text = "Specificare data"
        '
        'pa_schedule_when_day_num
        '
        Me.pa_schedule_when_day_num.Controls.Add(Me.nud_schedule_when_day_num)
        Me.pa_schedule_when_day_num.Controls.Add(Me.Label12)
        Me.pa_schedule_when_day_num.Location = New System.Drawing.Point(128, 3)
        Me.pa_schedule_when_day_num.Name = "pa_schedule_when_day_num"
        Me.pa_schedule_when_day_num.Size = New System.Drawing.Size(76, 57)
        Me.pa_schedule_when_day_num.TabIndex = 2
        '
        'nud_schedule_when_day_num
        '
        Me.nud_schedule_when_day_num.Location = New System.Drawing.Point(9, 25)
        Me.nud_schedule_when_day_num.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.nud_schedule_when_day_num.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nud_schedule_when_day_num.Name = "nud_schedule_when_day_num"
        Me.nud_schedule_when_day_num.Size = New System.Drawing.Size(56, 22)
        Me.nud_schedule_when_day_num.TabIndex = 9
        Me.nud_schedule_when_day_num.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nud_schedule_when_day_num.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 6)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(46, 16)
        Me.Label12.TabIndex = 8
        Me.Label12.Text = "Giorno"
        '
        'pa_schedule_when_dayofweek
        '
        Me.pa_schedule_when_dayofweek.Controls.Add(Me.cb_schedule_when_dayofweek)
        Me.pa_schedule_when_dayofweek.Controls.Add(Me.Label13)
        Me.pa_schedule_when_dayofweek.Location = New System.Drawing.Point(210, 3)
        Me.pa_schedule_when_dayofweek.Name = "pa_schedule_when_dayofweek"
        Me.pa_schedule_when_dayofweek.Size = New System.Drawing.Size(142, 57)
        Me.pa_schedule_when_dayofweek.TabIndex = 3
        '
        'cb_schedule_when_dayofweek
        '
        Me.cb_schedule_when_dayofweek.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_schedule_when_dayofweek.FormattingEnabled = True
        Me.cb_schedule_when_dayofweek.Location = New System.Drawing.Point(9, 23)
        Me.cb_schedule_when_dayofweek.Name = "cb_schedule_when_dayofweek"
        Me.cb_schedule_when_dayofweek.Size = New System.Drawing.Size(121, 24)
        Me.cb_schedule_when_dayofweek.TabIndex = 9
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 6)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(46, 16)
        Me.Label13.TabIndex = 8
        Me.Label13.Text = "Giorno"
        '
        'pa_schedule_when_time
        '
        Me.pa_schedule_when_time.Controls.Add(Me.dtp_schedule_when_time)
        Me.pa_schedule_when_time.Controls.Add(Me.la_schedule_when_time)
        Me.pa_schedule_when_time.Location = New System.Drawing.Point(358, 3)
        Me.pa_schedule_when_time.Name = "pa_schedule_when_time"
        Me.pa_schedule_when_time.Size = New System.Drawing.Size(79, 57)
        Me.pa_schedule_when_time.TabIndex = 4
        '
        'dtp_schedule_when_time
        '
        Me.dtp_schedule_when_time.CustomFormat = "HH:mm"
        Me.dtp_schedule_when_time.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp_schedule_when_time.Location = New System.Drawing.Point(9, 25)
        Me.dtp_schedule_when_time.Name = "dtp_schedule_when_time"
        Me.dtp_schedule_when_time.ShowUpDown = True
        Me.dtp_schedule_when_time.Size = New System.Drawing.Size(61, 22)
        Me.dtp_schedule_when_time.TabIndex = 9
        '
        'la_schedule_when_time
        '
        Me.la_schedule_when_time.AutoSize = True
        Me.la_schedule_when_time.Location = New System.Drawing.Point(6, 6)
        Me.la_schedule_when_time.Name = "la_schedule_when_time"
        Me.la_schedule_when_time.Size = New System.Drawing.Size(68, 16)
        Me.la_schedule_when_time.TabIndex = 8
        Me.la_schedule_when_time.Text = "Orario/Min"
        '
        'rb_schedule_when_specify
        '
        Me.rb_schedule_when_specify.AutoSize = True
        Me.rb_schedule_when_specify.Location = New System.Drawing.Point(15, 282)
        Me.rb_schedule_when_specify.Name = "rb_schedule_when_specify"
        Me.rb_schedule_when_specify.Size = New System.Drawing.Size(162, 20)
        Me.rb_schedule_when_specify.TabIndex = 12
        Me.rb_schedule_when_specify.TabStop = True
        Me.rb_schedule_when_specify.Text = "Al momento specificato"
        Me.rb_schedule_when_specify.UseVisualStyleBackColor = True
        '
        'rb_schedule_when_asap
        '
        Me.rb_schedule_when_asap.AutoSize = True
        Me.rb_schedule_when_asap.Location = New System.Drawing.Point(15, 262)
        Me.rb_schedule_when_asap.Name = "rb_schedule_when_asap"
        Me.rb_schedule_when_asap.Size = New System.Drawing.Size(125, 20)
        Me.rb_schedule_when_asap.TabIndex = 11
        Me.rb_schedule_when_asap.TabStop = True
        Me.rb_schedule_when_asap.Text = "Appena possibile"
        Me.rb_schedule_when_asap.UseVisualStyleBackColor = True
        '
        'tb_schedule_name
        '
        Me.tb_schedule_name.Location = New System.Drawing.Point(12, 80)
        Me.tb_schedule_name.MaxLength = 100
        Me.tb_schedule_name.Name = "tb_schedule_name"
        Me.tb_schedule_name.Size = New System.Drawing.Size(467, 22)
        Me.tb_schedule_name.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(11, 161)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(128, 16)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Periodo da esportare"
        '
        'bu_schedule_undo
        '
        Me.bu_schedule_undo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bu_schedule_undo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_schedule_undo.Image = Global.galnoTo.My.Resources.Resources.reset_black_32x32
        Me.bu_schedule_undo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bu_schedule_undo.Location = New System.Drawing.Point(492, 4)
        Me.bu_schedule_undo.Name = "bu_schedule_undo"
        Me.bu_schedule_undo.Size = New System.Drawing.Size(95, 40)
        Me.bu_schedule_undo.TabIndex = 32
        Me.bu_schedule_undo.Text = "Annulla"
        Me.bu_schedule_undo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bu_schedule_undo.UseVisualStyleBackColor = True
        '
        'cb_schedule_schema
        '
        Me.cb_schedule_schema.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_schedule_schema.FormattingEnabled = True
        Me.cb_schedule_schema.Location = New System.Drawing.Point(14, 129)
        Me.cb_schedule_schema.Name = "cb_schedule_schema"
        Me.cb_schedule_schema.Size = New System.Drawing.Size(211, 24)
        Me.cb_schedule_schema.TabIndex = 3
        '
        'bu_schedule_save
        '
        Me.bu_schedule_save.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bu_schedule_save.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_schedule_save.Image = Global.galnoTo.My.Resources.Resources.save_black
        Me.bu_schedule_save.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bu_schedule_save.Location = New System.Drawing.Point(391, 4)
        Me.bu_schedule_save.Name = "bu_schedule_save"
        Me.bu_schedule_save.Size = New System.Drawing.Size(95, 40)
        Me.bu_schedule_save.TabIndex = 31
        Me.bu_schedule_save.Text = "Salva"
        Me.bu_schedule_save.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bu_schedule_save.UseVisualStyleBackColor = True
        '
        'cb_schedule_when
        '
        Me.cb_schedule_when.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_schedule_when.FormattingEnabled = True
        Me.cb_schedule_when.Items.AddRange(New Object() {"Tutti i mesi", "Tutte le settimane", "Tutti i giorni", "Tutte le ore", "Singola Esecuzione"})
        Me.cb_schedule_when.Location = New System.Drawing.Point(15, 232)
        Me.cb_schedule_when.Name = "cb_schedule_when"
        Me.cb_schedule_when.Size = New System.Drawing.Size(211, 24)
        Me.cb_schedule_when.TabIndex = 6
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 212)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(111, 16)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Quando esportare"
        '
        'cb_schedule_period
        '
        Me.cb_schedule_period.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_schedule_period.FormattingEnabled = True
        Me.cb_schedule_period.Location = New System.Drawing.Point(14, 180)
        Me.cb_schedule_period.Name = "cb_schedule_period"
        Me.cb_schedule_period.Size = New System.Drawing.Size(211, 24)
        Me.cb_schedule_period.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 61)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(141, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Nomina Schedulazione"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 110)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Schema"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(265, 110)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(175, 16)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Reparto (include sottoreparti)"
        '
        'cb_schedule_dept
        '
        Me.cb_schedule_dept.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_schedule_dept.FormattingEnabled = True
        Me.cb_schedule_dept.Location = New System.Drawing.Point(268, 129)
        Me.cb_schedule_dept.Name = "cb_schedule_dept"
        Me.cb_schedule_dept.Size = New System.Drawing.Size(211, 24)
        Me.cb_schedule_dept.TabIndex = 4
        '
        'lv_schedule
        '
        Me.lv_schedule.Dock = System.Windows.Forms.DockStyle.Left
        Me.lv_schedule.HideSelection = False
        Me.lv_schedule.Location = New System.Drawing.Point(3, 3)
        Me.lv_schedule.Name = "lv_schedule"
        Me.lv_schedule.Size = New System.Drawing.Size(277, 595)
        Me.lv_schedule.TabIndex = 1
        Me.lv_schedule.UseCompatibleStateImageBehavior = False
        '
        'tp_community
        '
        Me.tp_community.BackColor = System.Drawing.Color.White
        Me.tp_community.BackgroundImage = Global.galnoTo.My.Resources.Resources.bg_logo_white_gray
        Me.tp_community.Controls.Add(Me.Bu_SchemaLibrary)
        Me.tp_community.Location = New System.Drawing.Point(4, 34)
        Me.tp_community.Name = "tp_community"
        Me.tp_community.Padding = New System.Windows.Forms.Padding(3)
        Me.tp_community.Size = New System.Drawing.Size(928, 601)
        Me.tp_community.TabIndex = 2
        Me.tp_community.Text = "lanneVex Community"
        '
        'Bu_SchemaLibrary
        '
        Me.Bu_SchemaLibrary.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bu_SchemaLibrary.Image = Global.galnoTo.My.Resources.Resources.Library_icon_black
        Me.Bu_SchemaLibrary.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_SchemaLibrary.Location = New System.Drawing.Point(369, 247)
        Me.Bu_SchemaLibrary.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Bu_SchemaLibrary.Name = "Bu_SchemaLibrary"
        Me.Bu_SchemaLibrary.Size = New System.Drawing.Size(137, 42)
        Me.Bu_SchemaLibrary.TabIndex = 93
        Me.Bu_SchemaLibrary.Text = "Schemi" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Predefiniti"
        Me.Bu_SchemaLibrary.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Bu_SchemaLibrary.UseVisualStyleBackColor = True
        '
        'pa_container
        '
        Me.pa_container.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pa_container.BackColor = System.Drawing.Color.White
        Me.pa_container.Controls.Add(Me.Tc_Main)
        Me.pa_container.Controls.Add(Me.pSEPro_trial)
        Me.pa_container.Controls.Add(Me.pSEPro_off)
        Me.pa_container.Location = New System.Drawing.Point(6, 6)
        Me.pa_container.Name = "pa_container"
        Me.pa_container.Size = New System.Drawing.Size(936, 697)
        Me.pa_container.TabIndex = 47
        '
        'pSEPro_trial
        '
        Me.pSEPro_trial.Controls.Add(Me.Label20)
        Me.pSEPro_trial.Dock = System.Windows.Forms.DockStyle.Top
        Me.pSEPro_trial.Location = New System.Drawing.Point(0, 28)
        Me.pSEPro_trial.Name = "pSEPro_trial"
        Me.pSEPro_trial.Size = New System.Drawing.Size(936, 30)
        Me.pSEPro_trial.TabIndex = 50
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("DaxCondensed", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.DimGray
        Me.Label20.Location = New System.Drawing.Point(5, 7)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(434, 18)
        Me.Label20.TabIndex = 1
        Me.Label20.Text = "State utilizzando la versione di prova del modulo opzionale SmartExport Pro"
        '
        'pSEPro_off
        '
        Me.pSEPro_off.Controls.Add(Me.linkSEPro)
        Me.pSEPro_off.Controls.Add(Me.Label16)
        Me.pSEPro_off.Dock = System.Windows.Forms.DockStyle.Top
        Me.pSEPro_off.Location = New System.Drawing.Point(0, 0)
        Me.pSEPro_off.Name = "pSEPro_off"
        Me.pSEPro_off.Size = New System.Drawing.Size(936, 28)
        Me.pSEPro_off.TabIndex = 49
        '
        'linkSEPro
        '
        Me.linkSEPro.AutoSize = True
        Me.linkSEPro.Font = New System.Drawing.Font("DaxCondensed", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.linkSEPro.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.linkSEPro.LinkColor = System.Drawing.Color.SeaGreen
        Me.linkSEPro.Location = New System.Drawing.Point(523, 5)
        Me.linkSEPro.Name = "linkSEPro"
        Me.linkSEPro.Size = New System.Drawing.Size(92, 18)
        Me.linkSEPro.TabIndex = 1
        Me.linkSEPro.TabStop = True
        Me.linkSEPro.Text = "Ottienilo Ora"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("DaxCondensed", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.DimGray
        Me.Label16.Location = New System.Drawing.Point(5, 5)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(512, 18)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Alcune funzioni non sono operative poichè il modulo opzionale SmartExport Pro è i" & _
    "nattivo"
        '
        'FrmSmartExport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.CornflowerBlue
        Me.ClientSize = New System.Drawing.Size(948, 709)
        Me.Controls.Add(Me.pa_container)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(948, 709)
        Me.Name = "FrmSmartExport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pannello SmartExport"
        Me.Pa_FirstLoopSelection.ResumeLayout(False)
        Me.Pa_FirstLoopSelection.PerformLayout()
        Me.Pa_ObjectSelection.ResumeLayout(False)
        Me.Pa_TreeViewObjectMain.ResumeLayout(False)
        Me.Pa_TreeViewObjectSide.ResumeLayout(False)
        Me.Tc_Main.ResumeLayout(False)
        Me.Tp_Selection.ResumeLayout(False)
        Me.Tp_Selection.PerformLayout()
        Me.pa_selected_tp_info.ResumeLayout(False)
        Me.Flp_DateSlection.ResumeLayout(False)
        Me.Pa_DateSelectionMonth.ResumeLayout(False)
        Me.Pa_PeriodSelectionPeriod.ResumeLayout(False)
        Me.Pa_PeriodSelectionPeriod.PerformLayout()
        Me.Tp_Schema.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Tc_FileProperties.ResumeLayout(False)
        Me.Tp_FileDestination.ResumeLayout(False)
        Me.Tp_FileDestination.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Tp_FileProperties.ResumeLayout(False)
        Me.Tp_FileProperties.PerformLayout()
        Me.Pa_IfFileExists.ResumeLayout(False)
        Me.Pa_IfFileExists.PerformLayout()
        Me.tp_schedule.ResumeLayout(False)
        Me.tp_schedule.PerformLayout()
        Me.pa_schedule_combi.ResumeLayout(False)
        Me.pa_schedule_combi.PerformLayout()
        Me.pa_schedule_lastlog.ResumeLayout(False)
        Me.pa_schedule_lastlog.PerformLayout()
        Me.flp_schedule_when.ResumeLayout(False)
        Me.pa_schedule_when_date.ResumeLayout(False)
        Me.pa_schedule_when_date.PerformLayout()
        Me.pa_schedule_when_day_num.ResumeLayout(False)
        Me.pa_schedule_when_day_num.PerformLayout()
        CType(Me.nud_schedule_when_day_num, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pa_schedule_when_dayofweek.ResumeLayout(False)
        Me.pa_schedule_when_dayofweek.PerformLayout()
        Me.pa_schedule_when_time.ResumeLayout(False)
        Me.pa_schedule_when_time.PerformLayout()
        Me.tp_community.ResumeLayout(False)
        Me.pa_container.ResumeLayout(False)
        Me.pSEPro_trial.ResumeLayout(False)
        Me.pSEPro_trial.PerformLayout()
        Me.pSEPro_off.ResumeLayout(False)
        Me.pSEPro_off.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
