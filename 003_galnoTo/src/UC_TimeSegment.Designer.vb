Partial Class UC_TimeSegment
    Inherits System.Windows.Forms.UserControl

    'Windows Form Designer richiede questa routine.
    'Può essere modificata in Windows Form Designer. Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TC_TimeSegment = New System.Windows.Forms.TabControl()
        Me.TP_Times = New System.Windows.Forms.TabPage()
        Me.La_Titolo_Pausa = New System.Windows.Forms.Label()
        Me.CB_PauseFlex = New System.Windows.Forms.CheckBox()
        Me.La_Titolo_Servizio = New System.Windows.Forms.Label()
        Me.Pa_La_Giorni = New System.Windows.Forms.Panel()
        Me.labLun = New System.Windows.Forms.Label()
        Me.labSab = New System.Windows.Forms.Label()
        Me.labMar = New System.Windows.Forms.Label()
        Me.labVen = New System.Windows.Forms.Label()
        Me.labMer = New System.Windows.Forms.Label()
        Me.labDom = New System.Windows.Forms.Label()
        Me.labGio = New System.Windows.Forms.Label()
        Me.flp_times = New System.Windows.Forms.FlowLayoutPanel()
        Me.Pa_Servizio_Durata = New System.Windows.Forms.Panel()
        Me.La_Servizio_Durata = New System.Windows.Forms.Label()
        Me.Pa_Servizio_Inizio = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pSeparatore = New System.Windows.Forms.Panel()
        Me.Pa_Servizio_MaxDurata = New System.Windows.Forms.Panel()
        Me.La_Servizio_MaxDurata = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Pa_Pausa_Durata = New System.Windows.Forms.Panel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Pa_Pausa_Inizio = New System.Windows.Forms.Panel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Pa_Pausa_Minimo = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Pa_Fine = New System.Windows.Forms.Panel()
        Me.lFineDom = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lFineLun = New System.Windows.Forms.Label()
        Me.lFineSab = New System.Windows.Forms.Label()
        Me.lFineMar = New System.Windows.Forms.Label()
        Me.lFineMer = New System.Windows.Forms.Label()
        Me.lFineVen = New System.Windows.Forms.Label()
        Me.lFineGio = New System.Windows.Forms.Label()
        Me.Pa_Azioni = New System.Windows.Forms.Panel()
        Me.Bu_Dom_Azione = New System.Windows.Forms.Button()
        Me.Bu_Sab_Azione = New System.Windows.Forms.Button()
        Me.Bu_Ven_Azione = New System.Windows.Forms.Button()
        Me.Bu_Gio_Azione = New System.Windows.Forms.Button()
        Me.Bu_Mer_Azione = New System.Windows.Forms.Button()
        Me.Bu_Mar_Azione = New System.Windows.Forms.Button()
        Me.Bu_Lun_Azione = New System.Windows.Forms.Button()
        Me.La_Titolo_Blocco = New System.Windows.Forms.Label()
        Me.TP_Allineamento = New System.Windows.Forms.TabPage()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.NUD_Out_Pre = New System.Windows.Forms.NumericUpDown()
        Me.TB_Out_Pre = New System.Windows.Forms.TrackBar()
        Me.NUD_Out_Post = New System.Windows.Forms.NumericUpDown()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.La_Allineamento_Out_Hint = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TB_Out_Post = New System.Windows.Forms.TrackBar()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.NUD_In_Pre = New System.Windows.Forms.NumericUpDown()
        Me.NUD_In_Post = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.La_Allineamento_In_Hint = New System.Windows.Forms.Label()
        Me.TB_In_Post = New System.Windows.Forms.TrackBar()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TB_In_Pre = New System.Windows.Forms.TrackBar()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TP_Precisione = New System.Windows.Forms.TabPage()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.RB_Precision_Off = New System.Windows.Forms.RadioButton()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.RB_Precision_Max = New System.Windows.Forms.RadioButton()
        Me.RB_Precision_Half = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Pa_precision_partial = New System.Windows.Forms.Panel()
        Me.CB_Precision_fill = New System.Windows.Forms.CheckBox()
        Me.CB_Precision_flip = New System.Windows.Forms.CheckBox()
        Me.TP_Rules_Pause = New System.Windows.Forms.TabPage()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Pa_Pause_Avanzate = New System.Windows.Forms.Panel()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.CB_Pause_PunchRequired = New System.Windows.Forms.CheckBox()
        Me.Pa_Pause_autopause = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.RB_Pausa_ScalaPrimaDa_notte = New System.Windows.Forms.RadioButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.RB_Pausa_ScalaPrimaDa_auto = New System.Windows.Forms.RadioButton()
        Me.RB_Pausa_ScalaPrimaDa_giorno = New System.Windows.Forms.RadioButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.RB_Pausa_usa_str = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.RB_Pausa_usa_servizio = New System.Windows.Forms.RadioButton()
        Me.RB_Pausa_usa_ord = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TP_Rules_Week = New System.Windows.Forms.TabPage()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TUD_Week = New ToolKit.Controls.TimeUpDown()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.CB_Type = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Tb_SegmentName = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Bu_Delete = New System.Windows.Forms.Button()
        Me.Lb_ValidationMessage = New System.Windows.Forms.Label()
        Me.TT_Azioni = New System.Windows.Forms.ToolTip(Me.components)
        Me.TSB_Dom_Durata = New galnoTo.TimeSpanBox()
        Me.TSB_Sab_Durata = New galnoTo.TimeSpanBox()
        Me.TSB_Ven_Durata = New galnoTo.TimeSpanBox()
        Me.TSB_Gio_Durata = New galnoTo.TimeSpanBox()
        Me.TSB_Mer_Durata = New galnoTo.TimeSpanBox()
        Me.TSB_Mar_Durata = New galnoTo.TimeSpanBox()
        Me.TSB_Lun_Durata = New galnoTo.TimeSpanBox()
        Me.TSB_Dom_Inizio = New galnoTo.TimeSpanBox()
        Me.TSB_Sab_Inizio = New galnoTo.TimeSpanBox()
        Me.TSB_Ven_Inizio = New galnoTo.TimeSpanBox()
        Me.TSB_Gio_Inizio = New galnoTo.TimeSpanBox()
        Me.TSB_Mer_Inizio = New galnoTo.TimeSpanBox()
        Me.TSB_Mar_Inizio = New galnoTo.TimeSpanBox()
        Me.TSB_Lun_Inizio = New galnoTo.TimeSpanBox()
        Me.TSB_Dom_MaxDurata = New galnoTo.TimeSpanBox()
        Me.TSB_Sab_MaxDurata = New galnoTo.TimeSpanBox()
        Me.TSB_Ven_MaxDurata = New galnoTo.TimeSpanBox()
        Me.TSB_Gio_MaxDurata = New galnoTo.TimeSpanBox()
        Me.TSB_Mer_MaxDurata = New galnoTo.TimeSpanBox()
        Me.TSB_Mar_MaxDurata = New galnoTo.TimeSpanBox()
        Me.TSB_Lun_MaxDurata = New galnoTo.TimeSpanBox()
        Me.TSB_Dom_Pausa_Durata = New galnoTo.TimeSpanBox()
        Me.TSB_Sab_Pausa_Durata = New galnoTo.TimeSpanBox()
        Me.TSB_Ven_Pausa_Durata = New galnoTo.TimeSpanBox()
        Me.TSB_Gio_Pausa_Durata = New galnoTo.TimeSpanBox()
        Me.TSB_Mer_Pausa_Durata = New galnoTo.TimeSpanBox()
        Me.TSB_Mar_Pausa_Durata = New galnoTo.TimeSpanBox()
        Me.TSB_Lun_Pausa_Durata = New galnoTo.TimeSpanBox()
        Me.TSB_Dom_Pausa_Inizio = New galnoTo.TimeSpanBox()
        Me.TSB_Sab_Pausa_Inizio = New galnoTo.TimeSpanBox()
        Me.TSB_Ven_Pausa_Inizio = New galnoTo.TimeSpanBox()
        Me.TSB_Gio_Pausa_Inizio = New galnoTo.TimeSpanBox()
        Me.TSB_Mer_Pausa_Inizio = New galnoTo.TimeSpanBox()
        Me.TSB_Mar_Pausa_Inizio = New galnoTo.TimeSpanBox()
        Me.TSB_Lun_Pausa_Inizio = New galnoTo.TimeSpanBox()
        Me.TSB_Dom_Minimo = New galnoTo.TimeSpanBox()
        Me.TSB_Sab_Minimo = New galnoTo.TimeSpanBox()
        Me.TSB_Ven_Minimo = New galnoTo.TimeSpanBox()
        Me.TSB_Gio_Minimo = New galnoTo.TimeSpanBox()
        Me.TSB_Mer_Minimo = New galnoTo.TimeSpanBox()
        Me.TSB_Mar_Minimo = New galnoTo.TimeSpanBox()
        Me.TSB_Lun_Minimo = New galnoTo.TimeSpanBox()
        Me.NUD_fliprange = New System.Windows.Forms.NumericUpDown()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Pa_precision_fliprange = New System.Windows.Forms.Panel()
        Me.TC_TimeSegment.SuspendLayout()
        Me.TP_Times.SuspendLayout()
        Me.Pa_La_Giorni.SuspendLayout()
        Me.flp_times.SuspendLayout()
        Me.Pa_Servizio_Durata.SuspendLayout()
        Me.Pa_Servizio_Inizio.SuspendLayout()
        Me.Pa_Servizio_MaxDurata.SuspendLayout()
        Me.Pa_Pausa_Durata.SuspendLayout()
        Me.Pa_Pausa_Inizio.SuspendLayout()
        Me.Pa_Pausa_Minimo.SuspendLayout()
        Me.Pa_Fine.SuspendLayout()
        Me.Pa_Azioni.SuspendLayout()
        Me.TP_Allineamento.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.NUD_Out_Pre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TB_Out_Pre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_Out_Post, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TB_Out_Post, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.NUD_In_Pre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_In_Post, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TB_In_Post, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TB_In_Pre, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TP_Precisione.SuspendLayout()
        Me.Pa_precision_partial.SuspendLayout()
        Me.TP_Rules_Pause.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.Pa_Pause_Avanzate.SuspendLayout()
        Me.Pa_Pause_autopause.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TP_Rules_Week.SuspendLayout()
        CType(Me.TUD_Week, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_fliprange, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pa_precision_fliprange.SuspendLayout()
        Me.SuspendLayout()
        '
        'TC_TimeSegment
        '
        Me.TC_TimeSegment.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TC_TimeSegment.Controls.Add(Me.TP_Times)
        Me.TC_TimeSegment.Controls.Add(Me.TP_Allineamento)
        Me.TC_TimeSegment.Controls.Add(Me.TP_Precisione)
        Me.TC_TimeSegment.Controls.Add(Me.TP_Rules_Pause)
        Me.TC_TimeSegment.Controls.Add(Me.TP_Rules_Week)
        Me.TC_TimeSegment.Location = New System.Drawing.Point(3, 136)
        Me.TC_TimeSegment.Name = "TC_TimeSegment"
        Me.TC_TimeSegment.SelectedIndex = 0
        Me.TC_TimeSegment.Size = New System.Drawing.Size(332, 333)
        Me.TC_TimeSegment.TabIndex = 2
        '
        'TP_Times
        '
        Me.TP_Times.Controls.Add(Me.La_Titolo_Pausa)
        Me.TP_Times.Controls.Add(Me.CB_PauseFlex)
        Me.TP_Times.Controls.Add(Me.La_Titolo_Servizio)
        Me.TP_Times.Controls.Add(Me.Pa_La_Giorni)
        Me.TP_Times.Controls.Add(Me.flp_times)
        Me.TP_Times.Controls.Add(Me.La_Titolo_Blocco)
        Me.TP_Times.Location = New System.Drawing.Point(4, 26)
        Me.TP_Times.Name = "TP_Times"
        Me.TP_Times.Padding = New System.Windows.Forms.Padding(3)
        Me.TP_Times.Size = New System.Drawing.Size(324, 303)
        Me.TP_Times.TabIndex = 0
        Me.TP_Times.Text = "Orario"
        Me.TP_Times.UseVisualStyleBackColor = True
        '
        'La_Titolo_Pausa
        '
        Me.La_Titolo_Pausa.BackColor = System.Drawing.Color.LavenderBlush
        Me.La_Titolo_Pausa.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.La_Titolo_Pausa.Location = New System.Drawing.Point(246, 28)
        Me.La_Titolo_Pausa.Margin = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.La_Titolo_Pausa.Name = "La_Titolo_Pausa"
        Me.La_Titolo_Pausa.Size = New System.Drawing.Size(129, 20)
        Me.La_Titolo_Pausa.TabIndex = 120
        Me.La_Titolo_Pausa.Text = "Pausa"
        Me.La_Titolo_Pausa.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CB_PauseFlex
        '
        Me.CB_PauseFlex.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CB_PauseFlex.AutoSize = True
        Me.CB_PauseFlex.BackColor = System.Drawing.Color.Transparent
        Me.CB_PauseFlex.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CB_PauseFlex.Location = New System.Drawing.Point(203, 3)
        Me.CB_PauseFlex.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.CB_PauseFlex.Name = "CB_PauseFlex"
        Me.CB_PauseFlex.Size = New System.Drawing.Size(117, 21)
        Me.CB_PauseFlex.TabIndex = 123
        Me.CB_PauseFlex.Text = "Pausa Flessibile"
        Me.CB_PauseFlex.UseVisualStyleBackColor = False
        Me.CB_PauseFlex.Visible = False
        '
        'La_Titolo_Servizio
        '
        Me.La_Titolo_Servizio.BackColor = System.Drawing.Color.AliceBlue
        Me.La_Titolo_Servizio.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.La_Titolo_Servizio.Location = New System.Drawing.Point(112, 28)
        Me.La_Titolo_Servizio.Name = "La_Titolo_Servizio"
        Me.La_Titolo_Servizio.Size = New System.Drawing.Size(128, 20)
        Me.La_Titolo_Servizio.TabIndex = 119
        Me.La_Titolo_Servizio.Text = "Servizio"
        Me.La_Titolo_Servizio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Pa_La_Giorni
        '
        Me.Pa_La_Giorni.Controls.Add(Me.labLun)
        Me.Pa_La_Giorni.Controls.Add(Me.labSab)
        Me.Pa_La_Giorni.Controls.Add(Me.labMar)
        Me.Pa_La_Giorni.Controls.Add(Me.labVen)
        Me.Pa_La_Giorni.Controls.Add(Me.labMer)
        Me.Pa_La_Giorni.Controls.Add(Me.labDom)
        Me.Pa_La_Giorni.Controls.Add(Me.labGio)
        Me.Pa_La_Giorni.Location = New System.Drawing.Point(16, 52)
        Me.Pa_La_Giorni.Name = "Pa_La_Giorni"
        Me.Pa_La_Giorni.Size = New System.Drawing.Size(87, 245)
        Me.Pa_La_Giorni.TabIndex = 118
        '
        'labLun
        '
        Me.labLun.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labLun.Location = New System.Drawing.Point(2, 25)
        Me.labLun.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.labLun.Name = "labLun"
        Me.labLun.Size = New System.Drawing.Size(82, 18)
        Me.labLun.TabIndex = 111
        Me.labLun.Tag = "1"
        Me.labLun.Text = "Lunedì"
        Me.labLun.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labSab
        '
        Me.labSab.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labSab.Location = New System.Drawing.Point(2, 184)
        Me.labSab.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.labSab.Name = "labSab"
        Me.labSab.Size = New System.Drawing.Size(82, 18)
        Me.labSab.TabIndex = 116
        Me.labSab.Tag = "6"
        Me.labSab.Text = "Sabato"
        Me.labSab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labMar
        '
        Me.labMar.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labMar.Location = New System.Drawing.Point(2, 57)
        Me.labMar.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.labMar.Name = "labMar"
        Me.labMar.Size = New System.Drawing.Size(82, 18)
        Me.labMar.TabIndex = 112
        Me.labMar.Tag = "2"
        Me.labMar.Text = "Martedì"
        Me.labMar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labVen
        '
        Me.labVen.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labVen.Location = New System.Drawing.Point(2, 152)
        Me.labVen.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.labVen.Name = "labVen"
        Me.labVen.Size = New System.Drawing.Size(82, 18)
        Me.labVen.TabIndex = 115
        Me.labVen.Tag = "5"
        Me.labVen.Text = "Venerdì"
        Me.labVen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labMer
        '
        Me.labMer.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labMer.Location = New System.Drawing.Point(2, 89)
        Me.labMer.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.labMer.Name = "labMer"
        Me.labMer.Size = New System.Drawing.Size(82, 18)
        Me.labMer.TabIndex = 113
        Me.labMer.Tag = "3"
        Me.labMer.Text = "Mercoledì"
        Me.labMer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labDom
        '
        Me.labDom.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labDom.Location = New System.Drawing.Point(2, 215)
        Me.labDom.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.labDom.Name = "labDom"
        Me.labDom.Size = New System.Drawing.Size(82, 18)
        Me.labDom.TabIndex = 117
        Me.labDom.Tag = "0"
        Me.labDom.Text = "Domenica"
        Me.labDom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labGio
        '
        Me.labGio.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labGio.Location = New System.Drawing.Point(2, 121)
        Me.labGio.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.labGio.Name = "labGio"
        Me.labGio.Size = New System.Drawing.Size(82, 18)
        Me.labGio.TabIndex = 114
        Me.labGio.Tag = "4"
        Me.labGio.Text = "Giovedì"
        Me.labGio.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'flp_times
        '
        Me.flp_times.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flp_times.AutoScroll = True
        Me.flp_times.Controls.Add(Me.Pa_Servizio_Durata)
        Me.flp_times.Controls.Add(Me.Pa_Servizio_Inizio)
        Me.flp_times.Controls.Add(Me.Pa_Servizio_MaxDurata)
        Me.flp_times.Controls.Add(Me.Pa_Pausa_Durata)
        Me.flp_times.Controls.Add(Me.Pa_Pausa_Inizio)
        Me.flp_times.Controls.Add(Me.Pa_Pausa_Minimo)
        Me.flp_times.Controls.Add(Me.Pa_Fine)
        Me.flp_times.Controls.Add(Me.Pa_Azioni)
        Me.flp_times.Location = New System.Drawing.Point(109, 49)
        Me.flp_times.Name = "flp_times"
        Me.flp_times.Size = New System.Drawing.Size(209, 253)
        Me.flp_times.TabIndex = 11
        '
        'Pa_Servizio_Durata
        '
        Me.Pa_Servizio_Durata.Controls.Add(Me.TSB_Dom_Durata)
        Me.Pa_Servizio_Durata.Controls.Add(Me.TSB_Sab_Durata)
        Me.Pa_Servizio_Durata.Controls.Add(Me.TSB_Ven_Durata)
        Me.Pa_Servizio_Durata.Controls.Add(Me.TSB_Gio_Durata)
        Me.Pa_Servizio_Durata.Controls.Add(Me.TSB_Mer_Durata)
        Me.Pa_Servizio_Durata.Controls.Add(Me.TSB_Mar_Durata)
        Me.Pa_Servizio_Durata.Controls.Add(Me.TSB_Lun_Durata)
        Me.Pa_Servizio_Durata.Controls.Add(Me.La_Servizio_Durata)
        Me.Pa_Servizio_Durata.Location = New System.Drawing.Point(3, 3)
        Me.Pa_Servizio_Durata.Name = "Pa_Servizio_Durata"
        Me.Pa_Servizio_Durata.Size = New System.Drawing.Size(56, 245)
        Me.Pa_Servizio_Durata.TabIndex = 1
        '
        'La_Servizio_Durata
        '
        Me.La_Servizio_Durata.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.La_Servizio_Durata.BackColor = System.Drawing.Color.AliceBlue
        Me.La_Servizio_Durata.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.La_Servizio_Durata.Location = New System.Drawing.Point(1, 3)
        Me.La_Servizio_Durata.Name = "La_Servizio_Durata"
        Me.La_Servizio_Durata.Size = New System.Drawing.Size(57, 19)
        Me.La_Servizio_Durata.TabIndex = 150
        Me.La_Servizio_Durata.Text = "Durata"
        Me.La_Servizio_Durata.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Pa_Servizio_Inizio
        '
        Me.Pa_Servizio_Inizio.Controls.Add(Me.TSB_Dom_Inizio)
        Me.Pa_Servizio_Inizio.Controls.Add(Me.TSB_Sab_Inizio)
        Me.Pa_Servizio_Inizio.Controls.Add(Me.TSB_Ven_Inizio)
        Me.Pa_Servizio_Inizio.Controls.Add(Me.TSB_Gio_Inizio)
        Me.Pa_Servizio_Inizio.Controls.Add(Me.TSB_Mer_Inizio)
        Me.Pa_Servizio_Inizio.Controls.Add(Me.TSB_Mar_Inizio)
        Me.Pa_Servizio_Inizio.Controls.Add(Me.Label2)
        Me.Pa_Servizio_Inizio.Controls.Add(Me.pSeparatore)
        Me.Pa_Servizio_Inizio.Controls.Add(Me.TSB_Lun_Inizio)
        Me.Pa_Servizio_Inizio.Location = New System.Drawing.Point(65, 3)
        Me.Pa_Servizio_Inizio.Name = "Pa_Servizio_Inizio"
        Me.Pa_Servizio_Inizio.Size = New System.Drawing.Size(66, 245)
        Me.Pa_Servizio_Inizio.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.Color.AliceBlue
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 19)
        Me.Label2.TabIndex = 151
        Me.Label2.Text = "Inizio"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pSeparatore
        '
        Me.pSeparatore.BackColor = System.Drawing.Color.SteelBlue
        Me.pSeparatore.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pSeparatore.Location = New System.Drawing.Point(2, 4)
        Me.pSeparatore.Name = "pSeparatore"
        Me.pSeparatore.Size = New System.Drawing.Size(2, 234)
        Me.pSeparatore.TabIndex = 0
        '
        'Pa_Servizio_MaxDurata
        '
        Me.Pa_Servizio_MaxDurata.Controls.Add(Me.TSB_Dom_MaxDurata)
        Me.Pa_Servizio_MaxDurata.Controls.Add(Me.TSB_Sab_MaxDurata)
        Me.Pa_Servizio_MaxDurata.Controls.Add(Me.TSB_Ven_MaxDurata)
        Me.Pa_Servizio_MaxDurata.Controls.Add(Me.TSB_Gio_MaxDurata)
        Me.Pa_Servizio_MaxDurata.Controls.Add(Me.TSB_Mer_MaxDurata)
        Me.Pa_Servizio_MaxDurata.Controls.Add(Me.TSB_Mar_MaxDurata)
        Me.Pa_Servizio_MaxDurata.Controls.Add(Me.La_Servizio_MaxDurata)
        Me.Pa_Servizio_MaxDurata.Controls.Add(Me.Panel8)
        Me.Pa_Servizio_MaxDurata.Controls.Add(Me.TSB_Lun_MaxDurata)
        Me.Pa_Servizio_MaxDurata.Location = New System.Drawing.Point(3, 254)
        Me.Pa_Servizio_MaxDurata.Name = "Pa_Servizio_MaxDurata"
        Me.Pa_Servizio_MaxDurata.Size = New System.Drawing.Size(66, 245)
        Me.Pa_Servizio_MaxDurata.TabIndex = 3
        '
        'La_Servizio_MaxDurata
        '
        Me.La_Servizio_MaxDurata.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.La_Servizio_MaxDurata.BackColor = System.Drawing.Color.AliceBlue
        Me.La_Servizio_MaxDurata.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.La_Servizio_MaxDurata.Location = New System.Drawing.Point(10, 3)
        Me.La_Servizio_MaxDurata.Name = "La_Servizio_MaxDurata"
        Me.La_Servizio_MaxDurata.Size = New System.Drawing.Size(57, 19)
        Me.La_Servizio_MaxDurata.TabIndex = 151
        Me.La_Servizio_MaxDurata.Text = "!Max"
        Me.La_Servizio_MaxDurata.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.SteelBlue
        Me.Panel8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel8.Location = New System.Drawing.Point(2, 4)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(2, 234)
        Me.Panel8.TabIndex = 0
        '
        'Pa_Pausa_Durata
        '
        Me.Pa_Pausa_Durata.Controls.Add(Me.TSB_Dom_Pausa_Durata)
        Me.Pa_Pausa_Durata.Controls.Add(Me.TSB_Sab_Pausa_Durata)
        Me.Pa_Pausa_Durata.Controls.Add(Me.TSB_Ven_Pausa_Durata)
        Me.Pa_Pausa_Durata.Controls.Add(Me.TSB_Gio_Pausa_Durata)
        Me.Pa_Pausa_Durata.Controls.Add(Me.TSB_Mer_Pausa_Durata)
        Me.Pa_Pausa_Durata.Controls.Add(Me.TSB_Mar_Pausa_Durata)
        Me.Pa_Pausa_Durata.Controls.Add(Me.TSB_Lun_Pausa_Durata)
        Me.Pa_Pausa_Durata.Controls.Add(Me.Label21)
        Me.Pa_Pausa_Durata.Location = New System.Drawing.Point(75, 254)
        Me.Pa_Pausa_Durata.Name = "Pa_Pausa_Durata"
        Me.Pa_Pausa_Durata.Size = New System.Drawing.Size(56, 245)
        Me.Pa_Pausa_Durata.TabIndex = 4
        '
        'Label21
        '
        Me.Label21.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label21.BackColor = System.Drawing.Color.LavenderBlush
        Me.Label21.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(1, 3)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(57, 19)
        Me.Label21.TabIndex = 150
        Me.Label21.Text = "Durata"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Pa_Pausa_Inizio
        '
        Me.Pa_Pausa_Inizio.Controls.Add(Me.TSB_Dom_Pausa_Inizio)
        Me.Pa_Pausa_Inizio.Controls.Add(Me.TSB_Sab_Pausa_Inizio)
        Me.Pa_Pausa_Inizio.Controls.Add(Me.TSB_Ven_Pausa_Inizio)
        Me.Pa_Pausa_Inizio.Controls.Add(Me.TSB_Gio_Pausa_Inizio)
        Me.Pa_Pausa_Inizio.Controls.Add(Me.TSB_Mer_Pausa_Inizio)
        Me.Pa_Pausa_Inizio.Controls.Add(Me.TSB_Mar_Pausa_Inizio)
        Me.Pa_Pausa_Inizio.Controls.Add(Me.Label22)
        Me.Pa_Pausa_Inizio.Controls.Add(Me.Panel7)
        Me.Pa_Pausa_Inizio.Controls.Add(Me.TSB_Lun_Pausa_Inizio)
        Me.Pa_Pausa_Inizio.Location = New System.Drawing.Point(3, 505)
        Me.Pa_Pausa_Inizio.Name = "Pa_Pausa_Inizio"
        Me.Pa_Pausa_Inizio.Size = New System.Drawing.Size(66, 245)
        Me.Pa_Pausa_Inizio.TabIndex = 5
        '
        'Label22
        '
        Me.Label22.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label22.BackColor = System.Drawing.Color.LavenderBlush
        Me.Label22.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(10, 3)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(57, 19)
        Me.Label22.TabIndex = 151
        Me.Label22.Text = "Inizio"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.SteelBlue
        Me.Panel7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel7.Location = New System.Drawing.Point(2, 4)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(2, 234)
        Me.Panel7.TabIndex = 0
        '
        'Pa_Pausa_Minimo
        '
        Me.Pa_Pausa_Minimo.Controls.Add(Me.TSB_Dom_Minimo)
        Me.Pa_Pausa_Minimo.Controls.Add(Me.TSB_Sab_Minimo)
        Me.Pa_Pausa_Minimo.Controls.Add(Me.TSB_Ven_Minimo)
        Me.Pa_Pausa_Minimo.Controls.Add(Me.TSB_Gio_Minimo)
        Me.Pa_Pausa_Minimo.Controls.Add(Me.TSB_Mer_Minimo)
        Me.Pa_Pausa_Minimo.Controls.Add(Me.TSB_Mar_Minimo)
        Me.Pa_Pausa_Minimo.Controls.Add(Me.Label14)
        Me.Pa_Pausa_Minimo.Controls.Add(Me.Panel6)
        Me.Pa_Pausa_Minimo.Controls.Add(Me.TSB_Lun_Minimo)
        Me.Pa_Pausa_Minimo.Location = New System.Drawing.Point(75, 505)
        Me.Pa_Pausa_Minimo.Name = "Pa_Pausa_Minimo"
        Me.Pa_Pausa_Minimo.Size = New System.Drawing.Size(103, 245)
        Me.Pa_Pausa_Minimo.TabIndex = 6
        '
        'Label14
        '
        Me.Label14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.BackColor = System.Drawing.Color.LavenderBlush
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(10, 3)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(90, 19)
        Me.Label14.TabIndex = 151
        Me.Label14.Text = "Serv. minimo"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.SteelBlue
        Me.Panel6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel6.Location = New System.Drawing.Point(2, 4)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(2, 234)
        Me.Panel6.TabIndex = 0
        '
        'Pa_Fine
        '
        Me.Pa_Fine.Controls.Add(Me.lFineDom)
        Me.Pa_Fine.Controls.Add(Me.Label1)
        Me.Pa_Fine.Controls.Add(Me.lFineLun)
        Me.Pa_Fine.Controls.Add(Me.lFineSab)
        Me.Pa_Fine.Controls.Add(Me.lFineMar)
        Me.Pa_Fine.Controls.Add(Me.lFineMer)
        Me.Pa_Fine.Controls.Add(Me.lFineVen)
        Me.Pa_Fine.Controls.Add(Me.lFineGio)
        Me.Pa_Fine.Location = New System.Drawing.Point(3, 756)
        Me.Pa_Fine.Name = "Pa_Fine"
        Me.Pa_Fine.Size = New System.Drawing.Size(64, 245)
        Me.Pa_Fine.TabIndex = 10
        '
        'lFineDom
        '
        Me.lFineDom.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lFineDom.Location = New System.Drawing.Point(1, 214)
        Me.lFineDom.Name = "lFineDom"
        Me.lFineDom.Size = New System.Drawing.Size(62, 22)
        Me.lFineDom.TabIndex = 6
        Me.lFineDom.Tag = "0"
        Me.lFineDom.Text = "/"
        Me.lFineDom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(1, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 19)
        Me.Label1.TabIndex = 151
        Me.Label1.Text = "Fine"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lFineLun
        '
        Me.lFineLun.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lFineLun.Location = New System.Drawing.Point(1, 25)
        Me.lFineLun.Name = "lFineLun"
        Me.lFineLun.Size = New System.Drawing.Size(62, 22)
        Me.lFineLun.TabIndex = 0
        Me.lFineLun.Tag = "1"
        Me.lFineLun.Text = "/"
        Me.lFineLun.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lFineSab
        '
        Me.lFineSab.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lFineSab.Location = New System.Drawing.Point(1, 183)
        Me.lFineSab.Name = "lFineSab"
        Me.lFineSab.Size = New System.Drawing.Size(62, 22)
        Me.lFineSab.TabIndex = 5
        Me.lFineSab.Tag = "6"
        Me.lFineSab.Text = "/"
        Me.lFineSab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lFineMar
        '
        Me.lFineMar.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lFineMar.Location = New System.Drawing.Point(1, 56)
        Me.lFineMar.Name = "lFineMar"
        Me.lFineMar.Size = New System.Drawing.Size(62, 22)
        Me.lFineMar.TabIndex = 1
        Me.lFineMar.Tag = "2"
        Me.lFineMar.Text = "/"
        Me.lFineMar.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lFineMer
        '
        Me.lFineMer.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lFineMer.Location = New System.Drawing.Point(1, 88)
        Me.lFineMer.Name = "lFineMer"
        Me.lFineMer.Size = New System.Drawing.Size(62, 22)
        Me.lFineMer.TabIndex = 2
        Me.lFineMer.Tag = "3"
        Me.lFineMer.Text = "/"
        Me.lFineMer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lFineVen
        '
        Me.lFineVen.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lFineVen.Location = New System.Drawing.Point(1, 151)
        Me.lFineVen.Name = "lFineVen"
        Me.lFineVen.Size = New System.Drawing.Size(62, 22)
        Me.lFineVen.TabIndex = 4
        Me.lFineVen.Tag = "5"
        Me.lFineVen.Text = "/"
        Me.lFineVen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lFineGio
        '
        Me.lFineGio.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lFineGio.Location = New System.Drawing.Point(1, 120)
        Me.lFineGio.Name = "lFineGio"
        Me.lFineGio.Size = New System.Drawing.Size(62, 22)
        Me.lFineGio.TabIndex = 3
        Me.lFineGio.Tag = "4"
        Me.lFineGio.Text = "/"
        Me.lFineGio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Pa_Azioni
        '
        Me.Pa_Azioni.Controls.Add(Me.Bu_Dom_Azione)
        Me.Pa_Azioni.Controls.Add(Me.Bu_Sab_Azione)
        Me.Pa_Azioni.Controls.Add(Me.Bu_Ven_Azione)
        Me.Pa_Azioni.Controls.Add(Me.Bu_Gio_Azione)
        Me.Pa_Azioni.Controls.Add(Me.Bu_Mer_Azione)
        Me.Pa_Azioni.Controls.Add(Me.Bu_Mar_Azione)
        Me.Pa_Azioni.Controls.Add(Me.Bu_Lun_Azione)
        Me.Pa_Azioni.Location = New System.Drawing.Point(73, 756)
        Me.Pa_Azioni.Name = "Pa_Azioni"
        Me.Pa_Azioni.Size = New System.Drawing.Size(31, 245)
        Me.Pa_Azioni.TabIndex = 11
        '
        'Bu_Dom_Azione
        '
        Me.Bu_Dom_Azione.BackgroundImage = My.Resources.Resources.copy_black
        Me.Bu_Dom_Azione.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Bu_Dom_Azione.FlatAppearance.BorderSize = 0
        Me.Bu_Dom_Azione.FlatAppearance.MouseDownBackColor = System.Drawing.Color.MediumSlateBlue
        Me.Bu_Dom_Azione.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.Bu_Dom_Azione.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Bu_Dom_Azione.Location = New System.Drawing.Point(3, 215)
        Me.Bu_Dom_Azione.Name = "Bu_Dom_Azione"
        Me.Bu_Dom_Azione.Size = New System.Drawing.Size(24, 24)
        Me.Bu_Dom_Azione.TabIndex = 7
        Me.Bu_Dom_Azione.TabStop = False
        Me.Bu_Dom_Azione.Tag = "0"
        Me.TT_Azioni.SetToolTip(Me.Bu_Dom_Azione, "Copia")
        Me.Bu_Dom_Azione.UseVisualStyleBackColor = True
        '
        'Bu_Sab_Azione
        '
        Me.Bu_Sab_Azione.BackgroundImage = My.Resources.Resources.copy_black
        Me.Bu_Sab_Azione.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Bu_Sab_Azione.FlatAppearance.BorderSize = 0
        Me.Bu_Sab_Azione.FlatAppearance.MouseDownBackColor = System.Drawing.Color.MediumSlateBlue
        Me.Bu_Sab_Azione.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.Bu_Sab_Azione.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Bu_Sab_Azione.Location = New System.Drawing.Point(3, 183)
        Me.Bu_Sab_Azione.Name = "Bu_Sab_Azione"
        Me.Bu_Sab_Azione.Size = New System.Drawing.Size(24, 24)
        Me.Bu_Sab_Azione.TabIndex = 6
        Me.Bu_Sab_Azione.TabStop = False
        Me.Bu_Sab_Azione.Tag = "6"
        Me.TT_Azioni.SetToolTip(Me.Bu_Sab_Azione, "Copia")
        Me.Bu_Sab_Azione.UseVisualStyleBackColor = True
        '
        'Bu_Ven_Azione
        '
        Me.Bu_Ven_Azione.BackgroundImage = My.Resources.Resources.copy_black
        Me.Bu_Ven_Azione.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Bu_Ven_Azione.FlatAppearance.BorderSize = 0
        Me.Bu_Ven_Azione.FlatAppearance.MouseDownBackColor = System.Drawing.Color.MediumSlateBlue
        Me.Bu_Ven_Azione.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.Bu_Ven_Azione.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Bu_Ven_Azione.Location = New System.Drawing.Point(3, 151)
        Me.Bu_Ven_Azione.Name = "Bu_Ven_Azione"
        Me.Bu_Ven_Azione.Size = New System.Drawing.Size(24, 24)
        Me.Bu_Ven_Azione.TabIndex = 5
        Me.Bu_Ven_Azione.TabStop = False
        Me.Bu_Ven_Azione.Tag = "5"
        Me.TT_Azioni.SetToolTip(Me.Bu_Ven_Azione, "Copia")
        Me.Bu_Ven_Azione.UseVisualStyleBackColor = True
        '
        'Bu_Gio_Azione
        '
        Me.Bu_Gio_Azione.BackgroundImage = My.Resources.Resources.copy_black
        Me.Bu_Gio_Azione.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Bu_Gio_Azione.FlatAppearance.BorderSize = 0
        Me.Bu_Gio_Azione.FlatAppearance.MouseDownBackColor = System.Drawing.Color.MediumSlateBlue
        Me.Bu_Gio_Azione.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.Bu_Gio_Azione.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Bu_Gio_Azione.Location = New System.Drawing.Point(3, 119)
        Me.Bu_Gio_Azione.Name = "Bu_Gio_Azione"
        Me.Bu_Gio_Azione.Size = New System.Drawing.Size(24, 24)
        Me.Bu_Gio_Azione.TabIndex = 4
        Me.Bu_Gio_Azione.TabStop = False
        Me.Bu_Gio_Azione.Tag = "4"
        Me.TT_Azioni.SetToolTip(Me.Bu_Gio_Azione, "Copia")
        Me.Bu_Gio_Azione.UseVisualStyleBackColor = True
        '
        'Bu_Mer_Azione
        '
        Me.Bu_Mer_Azione.BackgroundImage = My.Resources.Resources.copy_black
        Me.Bu_Mer_Azione.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Bu_Mer_Azione.FlatAppearance.BorderSize = 0
        Me.Bu_Mer_Azione.FlatAppearance.MouseDownBackColor = System.Drawing.Color.MediumSlateBlue
        Me.Bu_Mer_Azione.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.Bu_Mer_Azione.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Bu_Mer_Azione.Location = New System.Drawing.Point(3, 87)
        Me.Bu_Mer_Azione.Name = "Bu_Mer_Azione"
        Me.Bu_Mer_Azione.Size = New System.Drawing.Size(24, 24)
        Me.Bu_Mer_Azione.TabIndex = 3
        Me.Bu_Mer_Azione.TabStop = False
        Me.Bu_Mer_Azione.Tag = "3"
        Me.TT_Azioni.SetToolTip(Me.Bu_Mer_Azione, "Copia")
        Me.Bu_Mer_Azione.UseVisualStyleBackColor = True
        '
        'Bu_Mar_Azione
        '
        Me.Bu_Mar_Azione.BackgroundImage = My.Resources.Resources.copy_black
        Me.Bu_Mar_Azione.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Bu_Mar_Azione.FlatAppearance.BorderSize = 0
        Me.Bu_Mar_Azione.FlatAppearance.MouseDownBackColor = System.Drawing.Color.MediumSlateBlue
        Me.Bu_Mar_Azione.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.Bu_Mar_Azione.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Bu_Mar_Azione.Location = New System.Drawing.Point(3, 55)
        Me.Bu_Mar_Azione.Name = "Bu_Mar_Azione"
        Me.Bu_Mar_Azione.Size = New System.Drawing.Size(24, 24)
        Me.Bu_Mar_Azione.TabIndex = 2
        Me.Bu_Mar_Azione.TabStop = False
        Me.Bu_Mar_Azione.Tag = "2"
        Me.TT_Azioni.SetToolTip(Me.Bu_Mar_Azione, "Copia")
        Me.Bu_Mar_Azione.UseVisualStyleBackColor = True
        '
        'Bu_Lun_Azione
        '
        Me.Bu_Lun_Azione.BackgroundImage = My.Resources.Resources.copy_black
        Me.Bu_Lun_Azione.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Bu_Lun_Azione.FlatAppearance.BorderSize = 0
        Me.Bu_Lun_Azione.FlatAppearance.MouseDownBackColor = System.Drawing.Color.MediumSlateBlue
        Me.Bu_Lun_Azione.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.Bu_Lun_Azione.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Bu_Lun_Azione.Location = New System.Drawing.Point(3, 24)
        Me.Bu_Lun_Azione.Name = "Bu_Lun_Azione"
        Me.Bu_Lun_Azione.Size = New System.Drawing.Size(24, 24)
        Me.Bu_Lun_Azione.TabIndex = 1
        Me.Bu_Lun_Azione.TabStop = False
        Me.Bu_Lun_Azione.Tag = "1"
        Me.TT_Azioni.SetToolTip(Me.Bu_Lun_Azione, "Copia")
        Me.Bu_Lun_Azione.UseVisualStyleBackColor = True
        '
        'La_Titolo_Blocco
        '
        Me.La_Titolo_Blocco.AutoSize = True
        Me.La_Titolo_Blocco.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.La_Titolo_Blocco.Location = New System.Drawing.Point(10, 7)
        Me.La_Titolo_Blocco.Name = "La_Titolo_Blocco"
        Me.La_Titolo_Blocco.Size = New System.Drawing.Size(133, 17)
        Me.La_Titolo_Blocco.TabIndex = 110
        Me.La_Titolo_Blocco.Text = "Segmento Orario"
        '
        'TP_Allineamento
        '
        Me.TP_Allineamento.Controls.Add(Me.Panel5)
        Me.TP_Allineamento.Controls.Add(Me.Panel4)
        Me.TP_Allineamento.Location = New System.Drawing.Point(4, 26)
        Me.TP_Allineamento.Name = "TP_Allineamento"
        Me.TP_Allineamento.Padding = New System.Windows.Forms.Padding(3)
        Me.TP_Allineamento.Size = New System.Drawing.Size(324, 303)
        Me.TP_Allineamento.TabIndex = 3
        Me.TP_Allineamento.Text = "Allineamento"
        Me.TP_Allineamento.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.Panel5.Controls.Add(Me.NUD_Out_Pre)
        Me.Panel5.Controls.Add(Me.TB_Out_Pre)
        Me.Panel5.Controls.Add(Me.NUD_Out_Post)
        Me.Panel5.Controls.Add(Me.Label18)
        Me.Panel5.Controls.Add(Me.La_Allineamento_Out_Hint)
        Me.Panel5.Controls.Add(Me.Label17)
        Me.Panel5.Controls.Add(Me.TB_Out_Post)
        Me.Panel5.Controls.Add(Me.Label15)
        Me.Panel5.Controls.Add(Me.Label12)
        Me.Panel5.Location = New System.Drawing.Point(6, 143)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(312, 129)
        Me.Panel5.TabIndex = 1
        '
        'NUD_Out_Pre
        '
        Me.NUD_Out_Pre.Location = New System.Drawing.Point(9, 44)
        Me.NUD_Out_Pre.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.NUD_Out_Pre.Name = "NUD_Out_Pre"
        Me.NUD_Out_Pre.Size = New System.Drawing.Size(45, 25)
        Me.NUD_Out_Pre.TabIndex = 0
        Me.NUD_Out_Pre.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUD_Out_Pre.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'TB_Out_Pre
        '
        Me.TB_Out_Pre.AutoSize = False
        Me.TB_Out_Pre.Location = New System.Drawing.Point(53, 54)
        Me.TB_Out_Pre.Maximum = 60
        Me.TB_Out_Pre.Name = "TB_Out_Pre"
        Me.TB_Out_Pre.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.TB_Out_Pre.Size = New System.Drawing.Size(83, 25)
        Me.TB_Out_Pre.TabIndex = 1
        Me.TB_Out_Pre.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'NUD_Out_Post
        '
        Me.NUD_Out_Post.Location = New System.Drawing.Point(259, 44)
        Me.NUD_Out_Post.Maximum = New Decimal(New Integer() {120, 0, 0, 0})
        Me.NUD_Out_Post.Name = "NUD_Out_Post"
        Me.NUD_Out_Post.Size = New System.Drawing.Size(45, 25)
        Me.NUD_Out_Post.TabIndex = 3
        Me.NUD_Out_Post.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUD_Out_Post.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(192, 35)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(49, 17)
        Me.Label18.TabIndex = 6
        Me.Label18.Text = "Ritardo"
        '
        'La_Allineamento_Out_Hint
        '
        Me.La_Allineamento_Out_Hint.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.La_Allineamento_Out_Hint.Location = New System.Drawing.Point(3, 82)
        Me.La_Allineamento_Out_Hint.Name = "La_Allineamento_Out_Hint"
        Me.La_Allineamento_Out_Hint.Size = New System.Drawing.Size(305, 42)
        Me.La_Allineamento_Out_Hint.TabIndex = 46
        Me.La_Allineamento_Out_Hint.Text = "L'uscita anticipata di X min o ritardata di Y min" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "verrà allineato all'ora" & _
    "rio impostato nel segmento."
        Me.La_Allineamento_Out_Hint.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(68, 35)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(53, 17)
        Me.Label17.TabIndex = 5
        Me.Label17.Text = "Anticipo"
        '
        'TB_Out_Post
        '
        Me.TB_Out_Post.AutoSize = False
        Me.TB_Out_Post.Location = New System.Drawing.Point(175, 54)
        Me.TB_Out_Post.Maximum = 120
        Me.TB_Out_Post.Name = "TB_Out_Post"
        Me.TB_Out_Post.Size = New System.Drawing.Size(83, 25)
        Me.TB_Out_Post.TabIndex = 2
        Me.TB_Out_Post.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(6, 8)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(284, 15)
        Me.Label15.TabIndex = 6
        Me.Label15.Text = "USCITA - Allineamento automatico (minuti)"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Image = My.Resources.Resources.arrow_out
        Me.Label12.Location = New System.Drawing.Point(140, 43)
        Me.Label12.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(33, 24)
        Me.Label12.TabIndex = 45
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel4.Controls.Add(Me.NUD_In_Pre)
        Me.Panel4.Controls.Add(Me.NUD_In_Post)
        Me.Panel4.Controls.Add(Me.Label10)
        Me.Panel4.Controls.Add(Me.Label11)
        Me.Panel4.Controls.Add(Me.La_Allineamento_In_Hint)
        Me.Panel4.Controls.Add(Me.TB_In_Post)
        Me.Panel4.Controls.Add(Me.Label8)
        Me.Panel4.Controls.Add(Me.TB_In_Pre)
        Me.Panel4.Controls.Add(Me.Label9)
        Me.Panel4.Location = New System.Drawing.Point(6, 7)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(312, 129)
        Me.Panel4.TabIndex = 0
        '
        'NUD_In_Pre
        '
        Me.NUD_In_Pre.Location = New System.Drawing.Point(9, 44)
        Me.NUD_In_Pre.Maximum = New Decimal(New Integer() {120, 0, 0, 0})
        Me.NUD_In_Pre.Name = "NUD_In_Pre"
        Me.NUD_In_Pre.Size = New System.Drawing.Size(45, 25)
        Me.NUD_In_Pre.TabIndex = 0
        Me.NUD_In_Pre.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUD_In_Pre.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'NUD_In_Post
        '
        Me.NUD_In_Post.Location = New System.Drawing.Point(259, 44)
        Me.NUD_In_Post.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.NUD_In_Post.Name = "NUD_In_Post"
        Me.NUD_In_Post.Size = New System.Drawing.Size(45, 25)
        Me.NUD_In_Post.TabIndex = 3
        Me.NUD_In_Post.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUD_In_Post.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(193, 35)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(49, 17)
        Me.Label10.TabIndex = 50
        Me.Label10.Text = "Ritardo"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(68, 35)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 17)
        Me.Label11.TabIndex = 49
        Me.Label11.Text = "Anticipo"
        '
        'La_Allineamento_In_Hint
        '
        Me.La_Allineamento_In_Hint.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.La_Allineamento_In_Hint.Location = New System.Drawing.Point(3, 82)
        Me.La_Allineamento_In_Hint.Name = "La_Allineamento_In_Hint"
        Me.La_Allineamento_In_Hint.Size = New System.Drawing.Size(305, 42)
        Me.La_Allineamento_In_Hint.TabIndex = 46
        Me.La_Allineamento_In_Hint.Text = "L'ingresso anticipato di X min o ritardato di Y min verrà allineato all'orario im" & _
    "postato nel segmento."
        Me.La_Allineamento_In_Hint.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TB_In_Post
        '
        Me.TB_In_Post.AutoSize = False
        Me.TB_In_Post.Location = New System.Drawing.Point(175, 54)
        Me.TB_In_Post.Maximum = 60
        Me.TB_In_Post.Name = "TB_In_Post"
        Me.TB_In_Post.Size = New System.Drawing.Size(83, 25)
        Me.TB_In_Post.TabIndex = 2
        Me.TB_In_Post.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(6, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(304, 15)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "INGRESSO - Allineamento automatico (minuti)"
        '
        'TB_In_Pre
        '
        Me.TB_In_Pre.AutoSize = False
        Me.TB_In_Pre.Location = New System.Drawing.Point(53, 54)
        Me.TB_In_Pre.Maximum = 120
        Me.TB_In_Pre.Name = "TB_In_Pre"
        Me.TB_In_Pre.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.TB_In_Pre.Size = New System.Drawing.Size(83, 25)
        Me.TB_In_Pre.TabIndex = 1
        Me.TB_In_Pre.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Image = My.Resources.Resources.arrow_in
        Me.Label9.Location = New System.Drawing.Point(140, 43)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(33, 24)
        Me.Label9.TabIndex = 45
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TP_Precisione
        '
        Me.TP_Precisione.Controls.Add(Me.Pa_precision_fliprange)
        Me.TP_Precisione.Controls.Add(Me.Label16)
        Me.TP_Precisione.Controls.Add(Me.RB_Precision_Off)
        Me.TP_Precisione.Controls.Add(Me.Label13)
        Me.TP_Precisione.Controls.Add(Me.RB_Precision_Max)
        Me.TP_Precisione.Controls.Add(Me.RB_Precision_Half)
        Me.TP_Precisione.Controls.Add(Me.Label4)
        Me.TP_Precisione.Controls.Add(Me.Pa_precision_partial)
        Me.TP_Precisione.Location = New System.Drawing.Point(4, 26)
        Me.TP_Precisione.Name = "TP_Precisione"
        Me.TP_Precisione.Padding = New System.Windows.Forms.Padding(3)
        Me.TP_Precisione.Size = New System.Drawing.Size(324, 303)
        Me.TP_Precisione.TabIndex = 1
        Me.TP_Precisione.Text = "Precisione"
        Me.TP_Precisione.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(30, 183)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(289, 76)
        Me.Label16.TabIndex = 8
        Me.Label16.Text = "Le marcature verranno generate automaticamente, come da orario." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "E' possibile marcare manualmente per variaz" & _
    "ioni di orario"
        '
        'RB_Precision_Off
        '
        Me.RB_Precision_Off.AutoSize = True
        Me.RB_Precision_Off.Location = New System.Drawing.Point(13, 159)
        Me.RB_Precision_Off.Name = "RB_Precision_Off"
        Me.RB_Precision_Off.Size = New System.Drawing.Size(151, 21)
        Me.RB_Precision_Off.TabIndex = 3
        Me.RB_Precision_Off.Text = "Marcatura Facoltativa"
        Me.RB_Precision_Off.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(30, 63)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(288, 20)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "Nessuna correzione sugli errori di marcatura"
        '
        'RB_Precision_Max
        '
        Me.RB_Precision_Max.AutoSize = True
        Me.RB_Precision_Max.Checked = True
        Me.RB_Precision_Max.Location = New System.Drawing.Point(13, 39)
        Me.RB_Precision_Max.Name = "RB_Precision_Max"
        Me.RB_Precision_Max.Size = New System.Drawing.Size(141, 21)
        Me.RB_Precision_Max.TabIndex = 1
        Me.RB_Precision_Max.TabStop = True
        Me.RB_Precision_Max.Text = "Massima Precisione"
        Me.RB_Precision_Max.UseVisualStyleBackColor = True
        '
        'RB_Precision_Half
        '
        Me.RB_Precision_Half.AutoSize = True
        Me.RB_Precision_Half.Location = New System.Drawing.Point(13, 86)
        Me.RB_Precision_Half.Name = "RB_Precision_Half"
        Me.RB_Precision_Half.Size = New System.Drawing.Size(147, 21)
        Me.RB_Precision_Half.TabIndex = 2
        Me.RB_Precision_Half.Text = "Precisione Moderata"
        Me.RB_Precision_Half.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(10, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(181, 17)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Correzioni Automatiche"
        '
        'Pa_precision_partial
        '
        Me.Pa_precision_partial.Controls.Add(Me.CB_Precision_fill)
        Me.Pa_precision_partial.Controls.Add(Me.CB_Precision_flip)
        Me.Pa_precision_partial.Location = New System.Drawing.Point(33, 107)
        Me.Pa_precision_partial.Name = "Pa_precision_partial"
        Me.Pa_precision_partial.Size = New System.Drawing.Size(285, 49)
        Me.Pa_precision_partial.TabIndex = 3
        '
        'CB_Precision_fill
        '
        Me.CB_Precision_fill.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic)
        Me.CB_Precision_fill.Location = New System.Drawing.Point(0, 1)
        Me.CB_Precision_fill.Name = "CB_Precision_fill"
        Me.CB_Precision_fill.Size = New System.Drawing.Size(285, 24)
        Me.CB_Precision_fill.TabIndex = 1
        Me.CB_Precision_fill.Text = "Chiusura automatica segmenti di lavoro"
        Me.CB_Precision_fill.UseVisualStyleBackColor = True
        '
        'CB_Precision_flip
        '
        Me.CB_Precision_flip.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic)
        Me.CB_Precision_flip.Location = New System.Drawing.Point(0, 26)
        Me.CB_Precision_flip.Name = "CB_Precision_flip"
        Me.CB_Precision_flip.Size = New System.Drawing.Size(285, 20)
        Me.CB_Precision_flip.TabIndex = 2
        Me.CB_Precision_flip.Text = "Correzione errori di direzione Entrata/Uscita"
        Me.CB_Precision_flip.UseVisualStyleBackColor = True
        '
        'TP_Rules_Pause
        '
        Me.TP_Rules_Pause.Controls.Add(Me.FlowLayoutPanel1)
        Me.TP_Rules_Pause.Location = New System.Drawing.Point(4, 26)
        Me.TP_Rules_Pause.Name = "TP_Rules_Pause"
        Me.TP_Rules_Pause.Padding = New System.Windows.Forms.Padding(3)
        Me.TP_Rules_Pause.Size = New System.Drawing.Size(325, 303)
        Me.TP_Rules_Pause.TabIndex = 2
        Me.TP_Rules_Pause.Text = "Regole Pausa"
        Me.TP_Rules_Pause.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.Pa_Pause_Avanzate)
        Me.FlowLayoutPanel1.Controls.Add(Me.Pa_Pause_autopause)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(6, 6)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(300, 291)
        Me.FlowLayoutPanel1.TabIndex = 8
        '
        'Pa_Pause_Avanzate
        '
        Me.Pa_Pause_Avanzate.Controls.Add(Me.Label23)
        Me.Pa_Pause_Avanzate.Controls.Add(Me.CB_Pause_PunchRequired)
        Me.Pa_Pause_Avanzate.Location = New System.Drawing.Point(3, 3)
        Me.Pa_Pause_Avanzate.Name = "Pa_Pause_Avanzate"
        Me.Pa_Pause_Avanzate.Size = New System.Drawing.Size(294, 56)
        Me.Pa_Pause_Avanzate.TabIndex = 6
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(6, 2)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(132, 21)
        Me.Label23.TabIndex = 6
        Me.Label23.Text = "Regole Avanzate"
        '
        'CB_Pause_PunchRequired
        '
        Me.CB_Pause_PunchRequired.AutoSize = True
        Me.CB_Pause_PunchRequired.BackColor = System.Drawing.Color.Transparent
        Me.CB_Pause_PunchRequired.Location = New System.Drawing.Point(11, 29)
        Me.CB_Pause_PunchRequired.Name = "CB_Pause_PunchRequired"
        Me.CB_Pause_PunchRequired.Size = New System.Drawing.Size(132, 21)
        Me.CB_Pause_PunchRequired.TabIndex = 5
        Me.CB_Pause_PunchRequired.Text = "Pausa da marcare"
        Me.CB_Pause_PunchRequired.UseVisualStyleBackColor = False
        '
        'Pa_Pause_autopause
        '
        Me.Pa_Pause_autopause.Controls.Add(Me.Panel1)
        Me.Pa_Pause_autopause.Controls.Add(Me.Panel3)
        Me.Pa_Pause_autopause.Controls.Add(Me.Label5)
        Me.Pa_Pause_autopause.Location = New System.Drawing.Point(3, 65)
        Me.Pa_Pause_autopause.Name = "Pa_Pause_autopause"
        Me.Pa_Pause_autopause.Size = New System.Drawing.Size(294, 226)
        Me.Pa_Pause_autopause.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.RB_Pausa_ScalaPrimaDa_notte)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.RB_Pausa_ScalaPrimaDa_auto)
        Me.Panel1.Controls.Add(Me.RB_Pausa_ScalaPrimaDa_giorno)
        Me.Panel1.Location = New System.Drawing.Point(3, 121)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(288, 94)
        Me.Panel1.TabIndex = 5
        Me.Panel1.Visible = False
        '
        'RB_Pausa_ScalaPrimaDa_notte
        '
        Me.RB_Pausa_ScalaPrimaDa_notte.AutoSize = True
        Me.RB_Pausa_ScalaPrimaDa_notte.BackColor = System.Drawing.Color.Transparent
        Me.RB_Pausa_ScalaPrimaDa_notte.Location = New System.Drawing.Point(7, 68)
        Me.RB_Pausa_ScalaPrimaDa_notte.Name = "RB_Pausa_ScalaPrimaDa_notte"
        Me.RB_Pausa_ScalaPrimaDa_notte.Size = New System.Drawing.Size(160, 21)
        Me.RB_Pausa_ScalaPrimaDa_notte.TabIndex = 4
        Me.RB_Pausa_ScalaPrimaDa_notte.TabStop = True
        Me.RB_Pausa_ScalaPrimaDa_notte.Text = "Scala prima dalla notte"
        Me.RB_Pausa_ScalaPrimaDa_notte.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(5, 6)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(200, 17)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Priorità di assegnazione pausa ..."
        '
        'RB_Pausa_ScalaPrimaDa_auto
        '
        Me.RB_Pausa_ScalaPrimaDa_auto.AutoSize = True
        Me.RB_Pausa_ScalaPrimaDa_auto.BackColor = System.Drawing.Color.Transparent
        Me.RB_Pausa_ScalaPrimaDa_auto.Location = New System.Drawing.Point(7, 26)
        Me.RB_Pausa_ScalaPrimaDa_auto.Name = "RB_Pausa_ScalaPrimaDa_auto"
        Me.RB_Pausa_ScalaPrimaDa_auto.Size = New System.Drawing.Size(91, 21)
        Me.RB_Pausa_ScalaPrimaDa_auto.TabIndex = 2
        Me.RB_Pausa_ScalaPrimaDa_auto.TabStop = True
        Me.RB_Pausa_ScalaPrimaDa_auto.Text = "Automatica"
        Me.RB_Pausa_ScalaPrimaDa_auto.UseVisualStyleBackColor = False
        '
        'RB_Pausa_ScalaPrimaDa_giorno
        '
        Me.RB_Pausa_ScalaPrimaDa_giorno.AutoSize = True
        Me.RB_Pausa_ScalaPrimaDa_giorno.BackColor = System.Drawing.Color.Transparent
        Me.RB_Pausa_ScalaPrimaDa_giorno.Location = New System.Drawing.Point(7, 47)
        Me.RB_Pausa_ScalaPrimaDa_giorno.Name = "RB_Pausa_ScalaPrimaDa_giorno"
        Me.RB_Pausa_ScalaPrimaDa_giorno.Size = New System.Drawing.Size(159, 21)
        Me.RB_Pausa_ScalaPrimaDa_giorno.TabIndex = 3
        Me.RB_Pausa_ScalaPrimaDa_giorno.TabStop = True
        Me.RB_Pausa_ScalaPrimaDa_giorno.Text = "Scala prima dal giorno"
        Me.RB_Pausa_ScalaPrimaDa_giorno.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.Controls.Add(Me.RB_Pausa_usa_str)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.RB_Pausa_usa_servizio)
        Me.Panel3.Controls.Add(Me.RB_Pausa_usa_ord)
        Me.Panel3.Location = New System.Drawing.Point(3, 26)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(288, 94)
        Me.Panel3.TabIndex = 4
        '
        'RB_Pausa_usa_str
        '
        Me.RB_Pausa_usa_str.AutoSize = True
        Me.RB_Pausa_usa_str.BackColor = System.Drawing.Color.Transparent
        Me.RB_Pausa_usa_str.Location = New System.Drawing.Point(7, 68)
        Me.RB_Pausa_usa_str.Name = "RB_Pausa_usa_str"
        Me.RB_Pausa_usa_str.Size = New System.Drawing.Size(209, 21)
        Me.RB_Pausa_usa_str.TabIndex = 4
        Me.RB_Pausa_usa_str.TabStop = True
        Me.RB_Pausa_usa_str.Text = "Considera solo lo straordinario"
        Me.RB_Pausa_usa_str.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(5, 6)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(264, 17)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Per il raggiungimento del servizio minimo ..."
        '
        'RB_Pausa_usa_servizio
        '
        Me.RB_Pausa_usa_servizio.AutoSize = True
        Me.RB_Pausa_usa_servizio.BackColor = System.Drawing.Color.Transparent
        Me.RB_Pausa_usa_servizio.Location = New System.Drawing.Point(7, 26)
        Me.RB_Pausa_usa_servizio.Name = "RB_Pausa_usa_servizio"
        Me.RB_Pausa_usa_servizio.Size = New System.Drawing.Size(174, 21)
        Me.RB_Pausa_usa_servizio.TabIndex = 2
        Me.RB_Pausa_usa_servizio.TabStop = True
        Me.RB_Pausa_usa_servizio.Text = "Considera tutto il servizio"
        Me.RB_Pausa_usa_servizio.UseVisualStyleBackColor = False
        '
        'RB_Pausa_usa_ord
        '
        Me.RB_Pausa_usa_ord.AutoSize = True
        Me.RB_Pausa_usa_ord.BackColor = System.Drawing.Color.Transparent
        Me.RB_Pausa_usa_ord.Location = New System.Drawing.Point(7, 47)
        Me.RB_Pausa_usa_ord.Name = "RB_Pausa_usa_ord"
        Me.RB_Pausa_usa_ord.Size = New System.Drawing.Size(178, 21)
        Me.RB_Pausa_usa_ord.TabIndex = 3
        Me.RB_Pausa_usa_ord.TabStop = True
        Me.RB_Pausa_usa_ord.Text = "Considera solo l'ordinario"
        Me.RB_Pausa_usa_ord.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(6, 2)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(232, 21)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Generazione automatica pausa"
        '
        'TP_Rules_Week
        '
        Me.TP_Rules_Week.Controls.Add(Me.Label24)
        Me.TP_Rules_Week.Controls.Add(Me.TUD_Week)
        Me.TP_Rules_Week.Controls.Add(Me.Label20)
        Me.TP_Rules_Week.Location = New System.Drawing.Point(4, 26)
        Me.TP_Rules_Week.Name = "TP_Rules_Week"
        Me.TP_Rules_Week.Padding = New System.Windows.Forms.Padding(3)
        Me.TP_Rules_Week.Size = New System.Drawing.Size(325, 303)
        Me.TP_Rules_Week.TabIndex = 4
        Me.TP_Rules_Week.Text = "Settimana"
        Me.TP_Rules_Week.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Location = New System.Drawing.Point(11, 51)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(156, 17)
        Me.Label24.TabIndex = 153
        Me.Label24.Text = "Servizio Settimanale (ore)"
        '
        'TUD_Week
        '
        Me.TUD_Week.BlockToIncrement = False
        Me.TUD_Week.Digits = 5
        Me.TUD_Week.Increment = 15
        Me.TUD_Week.Location = New System.Drawing.Point(14, 71)
        Me.TUD_Week.Maximum = 10079
        Me.TUD_Week.Minimum = 0
        Me.TUD_Week.Name = "TUD_Week"
        Me.TUD_Week.Size = New System.Drawing.Size(70, 25)
        Me.TUD_Week.TabIndex = 152
        Me.TUD_Week.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TUD_Week.TimeDisplayMode = ToolKit.Controls.TimeUpDownMode.HHmm
        Me.TUD_Week.Value = 0
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(10, 13)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(157, 21)
        Me.Label20.TabIndex = 6
        Me.Label20.Text = "Parametri Settimana"
        '
        'CB_Type
        '
        Me.CB_Type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_Type.FormattingEnabled = True
        Me.CB_Type.Location = New System.Drawing.Point(14, 30)
        Me.CB_Type.Name = "CB_Type"
        Me.CB_Type.Size = New System.Drawing.Size(226, 25)
        Me.CB_Type.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 17)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Tipo di Segmento"
        '
        'Tb_SegmentName
        '
        Me.Tb_SegmentName.Location = New System.Drawing.Point(58, 65)
        Me.Tb_SegmentName.Name = "Tb_SegmentName"
        Me.Tb_SegmentName.Size = New System.Drawing.Size(182, 25)
        Me.Tb_SegmentName.TabIndex = 1
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(11, 68)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(44, 17)
        Me.Label19.TabIndex = 121
        Me.Label19.Text = "Nome"
        '
        'Bu_Delete
        '
        Me.Bu_Delete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Bu_Delete.Image = My.Resources.Resources.segment_del_40
        Me.Bu_Delete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_Delete.Location = New System.Drawing.Point(280, 10)
        Me.Bu_Delete.Name = "Bu_Delete"
        Me.Bu_Delete.Size = New System.Drawing.Size(48, 44)
        Me.Bu_Delete.TabIndex = 122
        Me.Bu_Delete.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Bu_Delete.UseVisualStyleBackColor = True
        '
        'Lb_ValidationMessage
        '
        Me.Lb_ValidationMessage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lb_ValidationMessage.ForeColor = System.Drawing.Color.DarkRed
        Me.Lb_ValidationMessage.Location = New System.Drawing.Point(7, 93)
        Me.Lb_ValidationMessage.Name = "Lb_ValidationMessage"
        Me.Lb_ValidationMessage.Size = New System.Drawing.Size(321, 40)
        Me.Lb_ValidationMessage.TabIndex = 123
        Me.Lb_ValidationMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TSB_Dom_Durata
        '
        Me.TSB_Dom_Durata.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Dom_Durata.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Dom_Durata.Location = New System.Drawing.Point(3, 216)
        Me.TSB_Dom_Durata.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Dom_Durata.MaxHours = 16
        Me.TSB_Dom_Durata.MaxTime = System.TimeSpan.Parse("16:00:00")
        Me.TSB_Dom_Durata.Name = "TSB_Dom_Durata"
        Me.TSB_Dom_Durata.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Dom_Durata.TabIndex = 6
        Me.TSB_Dom_Durata.Tag = "0"
        Me.TSB_Dom_Durata.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Sab_Durata
        '
        Me.TSB_Sab_Durata.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Sab_Durata.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Sab_Durata.Location = New System.Drawing.Point(3, 184)
        Me.TSB_Sab_Durata.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Sab_Durata.MaxHours = 16
        Me.TSB_Sab_Durata.MaxTime = System.TimeSpan.Parse("16:00:00")
        Me.TSB_Sab_Durata.Name = "TSB_Sab_Durata"
        Me.TSB_Sab_Durata.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Sab_Durata.TabIndex = 5
        Me.TSB_Sab_Durata.Tag = "6"
        Me.TSB_Sab_Durata.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Ven_Durata
        '
        Me.TSB_Ven_Durata.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Ven_Durata.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Ven_Durata.Location = New System.Drawing.Point(3, 152)
        Me.TSB_Ven_Durata.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Ven_Durata.MaxHours = 16
        Me.TSB_Ven_Durata.MaxTime = System.TimeSpan.Parse("16:00:00")
        Me.TSB_Ven_Durata.Name = "TSB_Ven_Durata"
        Me.TSB_Ven_Durata.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Ven_Durata.TabIndex = 4
        Me.TSB_Ven_Durata.Tag = "5"
        Me.TSB_Ven_Durata.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Gio_Durata
        '
        Me.TSB_Gio_Durata.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Gio_Durata.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Gio_Durata.Location = New System.Drawing.Point(3, 120)
        Me.TSB_Gio_Durata.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Gio_Durata.MaxHours = 16
        Me.TSB_Gio_Durata.MaxTime = System.TimeSpan.Parse("16:00:00")
        Me.TSB_Gio_Durata.Name = "TSB_Gio_Durata"
        Me.TSB_Gio_Durata.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Gio_Durata.TabIndex = 3
        Me.TSB_Gio_Durata.Tag = "4"
        Me.TSB_Gio_Durata.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Mer_Durata
        '
        Me.TSB_Mer_Durata.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Mer_Durata.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Mer_Durata.Location = New System.Drawing.Point(3, 88)
        Me.TSB_Mer_Durata.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Mer_Durata.MaxHours = 16
        Me.TSB_Mer_Durata.MaxTime = System.TimeSpan.Parse("16:00:00")
        Me.TSB_Mer_Durata.Name = "TSB_Mer_Durata"
        Me.TSB_Mer_Durata.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Mer_Durata.TabIndex = 2
        Me.TSB_Mer_Durata.Tag = "3"
        Me.TSB_Mer_Durata.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Mar_Durata
        '
        Me.TSB_Mar_Durata.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Mar_Durata.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Mar_Durata.Location = New System.Drawing.Point(3, 56)
        Me.TSB_Mar_Durata.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Mar_Durata.MaxHours = 16
        Me.TSB_Mar_Durata.MaxTime = System.TimeSpan.Parse("16:00:00")
        Me.TSB_Mar_Durata.Name = "TSB_Mar_Durata"
        Me.TSB_Mar_Durata.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Mar_Durata.TabIndex = 1
        Me.TSB_Mar_Durata.Tag = "2"
        Me.TSB_Mar_Durata.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Lun_Durata
        '
        Me.TSB_Lun_Durata.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Lun_Durata.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Lun_Durata.Location = New System.Drawing.Point(3, 25)
        Me.TSB_Lun_Durata.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Lun_Durata.MaxHours = 16
        Me.TSB_Lun_Durata.MaxTime = System.TimeSpan.Parse("16:00:00")
        Me.TSB_Lun_Durata.Name = "TSB_Lun_Durata"
        Me.TSB_Lun_Durata.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Lun_Durata.TabIndex = 0
        Me.TSB_Lun_Durata.Tag = "1"
        Me.TSB_Lun_Durata.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Dom_Inizio
        '
        Me.TSB_Dom_Inizio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Dom_Inizio.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Dom_Inizio.Location = New System.Drawing.Point(12, 216)
        Me.TSB_Dom_Inizio.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Dom_Inizio.MaxHours = 23
        Me.TSB_Dom_Inizio.MaxTime = System.TimeSpan.Parse("23:59:00")
        Me.TSB_Dom_Inizio.Name = "TSB_Dom_Inizio"
        Me.TSB_Dom_Inizio.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Dom_Inizio.TabIndex = 6
        Me.TSB_Dom_Inizio.Tag = "0"
        Me.TSB_Dom_Inizio.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Sab_Inizio
        '
        Me.TSB_Sab_Inizio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Sab_Inizio.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Sab_Inizio.Location = New System.Drawing.Point(12, 184)
        Me.TSB_Sab_Inizio.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Sab_Inizio.MaxHours = 23
        Me.TSB_Sab_Inizio.MaxTime = System.TimeSpan.Parse("23:59:00")
        Me.TSB_Sab_Inizio.Name = "TSB_Sab_Inizio"
        Me.TSB_Sab_Inizio.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Sab_Inizio.TabIndex = 5
        Me.TSB_Sab_Inizio.Tag = "6"
        Me.TSB_Sab_Inizio.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Ven_Inizio
        '
        Me.TSB_Ven_Inizio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Ven_Inizio.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Ven_Inizio.Location = New System.Drawing.Point(12, 152)
        Me.TSB_Ven_Inizio.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Ven_Inizio.MaxHours = 23
        Me.TSB_Ven_Inizio.MaxTime = System.TimeSpan.Parse("23:59:00")
        Me.TSB_Ven_Inizio.Name = "TSB_Ven_Inizio"
        Me.TSB_Ven_Inizio.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Ven_Inizio.TabIndex = 4
        Me.TSB_Ven_Inizio.Tag = "5"
        Me.TSB_Ven_Inizio.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Gio_Inizio
        '
        Me.TSB_Gio_Inizio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Gio_Inizio.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Gio_Inizio.Location = New System.Drawing.Point(12, 120)
        Me.TSB_Gio_Inizio.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Gio_Inizio.MaxHours = 23
        Me.TSB_Gio_Inizio.MaxTime = System.TimeSpan.Parse("23:59:00")
        Me.TSB_Gio_Inizio.Name = "TSB_Gio_Inizio"
        Me.TSB_Gio_Inizio.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Gio_Inizio.TabIndex = 3
        Me.TSB_Gio_Inizio.Tag = "4"
        Me.TSB_Gio_Inizio.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Mer_Inizio
        '
        Me.TSB_Mer_Inizio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Mer_Inizio.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Mer_Inizio.Location = New System.Drawing.Point(12, 88)
        Me.TSB_Mer_Inizio.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Mer_Inizio.MaxHours = 23
        Me.TSB_Mer_Inizio.MaxTime = System.TimeSpan.Parse("23:59:00")
        Me.TSB_Mer_Inizio.Name = "TSB_Mer_Inizio"
        Me.TSB_Mer_Inizio.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Mer_Inizio.TabIndex = 2
        Me.TSB_Mer_Inizio.Tag = "3"
        Me.TSB_Mer_Inizio.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Mar_Inizio
        '
        Me.TSB_Mar_Inizio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Mar_Inizio.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Mar_Inizio.Location = New System.Drawing.Point(12, 56)
        Me.TSB_Mar_Inizio.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Mar_Inizio.MaxHours = 23
        Me.TSB_Mar_Inizio.MaxTime = System.TimeSpan.Parse("23:59:00")
        Me.TSB_Mar_Inizio.Name = "TSB_Mar_Inizio"
        Me.TSB_Mar_Inizio.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Mar_Inizio.TabIndex = 1
        Me.TSB_Mar_Inizio.Tag = "2"
        Me.TSB_Mar_Inizio.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Lun_Inizio
        '
        Me.TSB_Lun_Inizio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Lun_Inizio.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Lun_Inizio.Location = New System.Drawing.Point(12, 25)
        Me.TSB_Lun_Inizio.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Lun_Inizio.MaxHours = 23
        Me.TSB_Lun_Inizio.MaxTime = System.TimeSpan.Parse("23:59:00")
        Me.TSB_Lun_Inizio.Name = "TSB_Lun_Inizio"
        Me.TSB_Lun_Inizio.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Lun_Inizio.TabIndex = 0
        Me.TSB_Lun_Inizio.Tag = "1"
        Me.TSB_Lun_Inizio.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Dom_MaxDurata
        '
        Me.TSB_Dom_MaxDurata.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Dom_MaxDurata.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Dom_MaxDurata.Location = New System.Drawing.Point(12, 216)
        Me.TSB_Dom_MaxDurata.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Dom_MaxDurata.MaxHours = 23
        Me.TSB_Dom_MaxDurata.MaxTime = System.TimeSpan.Parse("23:59:00")
        Me.TSB_Dom_MaxDurata.Name = "TSB_Dom_MaxDurata"
        Me.TSB_Dom_MaxDurata.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Dom_MaxDurata.TabIndex = 6
        Me.TSB_Dom_MaxDurata.Tag = "0"
        Me.TSB_Dom_MaxDurata.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Sab_MaxDurata
        '
        Me.TSB_Sab_MaxDurata.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Sab_MaxDurata.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Sab_MaxDurata.Location = New System.Drawing.Point(12, 184)
        Me.TSB_Sab_MaxDurata.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Sab_MaxDurata.MaxHours = 23
        Me.TSB_Sab_MaxDurata.MaxTime = System.TimeSpan.Parse("23:59:00")
        Me.TSB_Sab_MaxDurata.Name = "TSB_Sab_MaxDurata"
        Me.TSB_Sab_MaxDurata.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Sab_MaxDurata.TabIndex = 5
        Me.TSB_Sab_MaxDurata.Tag = "6"
        Me.TSB_Sab_MaxDurata.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Ven_MaxDurata
        '
        Me.TSB_Ven_MaxDurata.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Ven_MaxDurata.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Ven_MaxDurata.Location = New System.Drawing.Point(12, 152)
        Me.TSB_Ven_MaxDurata.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Ven_MaxDurata.MaxHours = 23
        Me.TSB_Ven_MaxDurata.MaxTime = System.TimeSpan.Parse("23:59:00")
        Me.TSB_Ven_MaxDurata.Name = "TSB_Ven_MaxDurata"
        Me.TSB_Ven_MaxDurata.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Ven_MaxDurata.TabIndex = 4
        Me.TSB_Ven_MaxDurata.Tag = "5"
        Me.TSB_Ven_MaxDurata.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Gio_MaxDurata
        '
        Me.TSB_Gio_MaxDurata.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Gio_MaxDurata.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Gio_MaxDurata.Location = New System.Drawing.Point(12, 120)
        Me.TSB_Gio_MaxDurata.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Gio_MaxDurata.MaxHours = 23
        Me.TSB_Gio_MaxDurata.MaxTime = System.TimeSpan.Parse("23:59:00")
        Me.TSB_Gio_MaxDurata.Name = "TSB_Gio_MaxDurata"
        Me.TSB_Gio_MaxDurata.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Gio_MaxDurata.TabIndex = 3
        Me.TSB_Gio_MaxDurata.Tag = "4"
        Me.TSB_Gio_MaxDurata.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Mer_MaxDurata
        '
        Me.TSB_Mer_MaxDurata.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Mer_MaxDurata.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Mer_MaxDurata.Location = New System.Drawing.Point(12, 88)
        Me.TSB_Mer_MaxDurata.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Mer_MaxDurata.MaxHours = 23
        Me.TSB_Mer_MaxDurata.MaxTime = System.TimeSpan.Parse("23:59:00")
        Me.TSB_Mer_MaxDurata.Name = "TSB_Mer_MaxDurata"
        Me.TSB_Mer_MaxDurata.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Mer_MaxDurata.TabIndex = 2
        Me.TSB_Mer_MaxDurata.Tag = "3"
        Me.TSB_Mer_MaxDurata.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Mar_MaxDurata
        '
        Me.TSB_Mar_MaxDurata.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Mar_MaxDurata.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Mar_MaxDurata.Location = New System.Drawing.Point(12, 56)
        Me.TSB_Mar_MaxDurata.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Mar_MaxDurata.MaxHours = 23
        Me.TSB_Mar_MaxDurata.MaxTime = System.TimeSpan.Parse("23:59:00")
        Me.TSB_Mar_MaxDurata.Name = "TSB_Mar_MaxDurata"
        Me.TSB_Mar_MaxDurata.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Mar_MaxDurata.TabIndex = 1
        Me.TSB_Mar_MaxDurata.Tag = "2"
        Me.TSB_Mar_MaxDurata.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Lun_MaxDurata
        '
        Me.TSB_Lun_MaxDurata.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Lun_MaxDurata.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Lun_MaxDurata.Location = New System.Drawing.Point(12, 25)
        Me.TSB_Lun_MaxDurata.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Lun_MaxDurata.MaxHours = 23
        Me.TSB_Lun_MaxDurata.MaxTime = System.TimeSpan.Parse("23:59:00")
        Me.TSB_Lun_MaxDurata.Name = "TSB_Lun_MaxDurata"
        Me.TSB_Lun_MaxDurata.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Lun_MaxDurata.TabIndex = 0
        Me.TSB_Lun_MaxDurata.Tag = "1"
        Me.TSB_Lun_MaxDurata.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Dom_Pausa_Durata
        '
        Me.TSB_Dom_Pausa_Durata.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Dom_Pausa_Durata.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Dom_Pausa_Durata.Location = New System.Drawing.Point(3, 216)
        Me.TSB_Dom_Pausa_Durata.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Dom_Pausa_Durata.MaxHours = 16
        Me.TSB_Dom_Pausa_Durata.MaxTime = System.TimeSpan.Parse("16:00:00")
        Me.TSB_Dom_Pausa_Durata.Name = "TSB_Dom_Pausa_Durata"
        Me.TSB_Dom_Pausa_Durata.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Dom_Pausa_Durata.TabIndex = 6
        Me.TSB_Dom_Pausa_Durata.Tag = "0"
        Me.TSB_Dom_Pausa_Durata.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Sab_Pausa_Durata
        '
        Me.TSB_Sab_Pausa_Durata.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Sab_Pausa_Durata.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Sab_Pausa_Durata.Location = New System.Drawing.Point(3, 184)
        Me.TSB_Sab_Pausa_Durata.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Sab_Pausa_Durata.MaxHours = 16
        Me.TSB_Sab_Pausa_Durata.MaxTime = System.TimeSpan.Parse("16:00:00")
        Me.TSB_Sab_Pausa_Durata.Name = "TSB_Sab_Pausa_Durata"
        Me.TSB_Sab_Pausa_Durata.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Sab_Pausa_Durata.TabIndex = 5
        Me.TSB_Sab_Pausa_Durata.Tag = "6"
        Me.TSB_Sab_Pausa_Durata.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Ven_Pausa_Durata
        '
        Me.TSB_Ven_Pausa_Durata.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Ven_Pausa_Durata.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Ven_Pausa_Durata.Location = New System.Drawing.Point(3, 152)
        Me.TSB_Ven_Pausa_Durata.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Ven_Pausa_Durata.MaxHours = 16
        Me.TSB_Ven_Pausa_Durata.MaxTime = System.TimeSpan.Parse("16:00:00")
        Me.TSB_Ven_Pausa_Durata.Name = "TSB_Ven_Pausa_Durata"
        Me.TSB_Ven_Pausa_Durata.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Ven_Pausa_Durata.TabIndex = 4
        Me.TSB_Ven_Pausa_Durata.Tag = "5"
        Me.TSB_Ven_Pausa_Durata.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Gio_Pausa_Durata
        '
        Me.TSB_Gio_Pausa_Durata.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Gio_Pausa_Durata.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Gio_Pausa_Durata.Location = New System.Drawing.Point(3, 120)
        Me.TSB_Gio_Pausa_Durata.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Gio_Pausa_Durata.MaxHours = 16
        Me.TSB_Gio_Pausa_Durata.MaxTime = System.TimeSpan.Parse("16:00:00")
        Me.TSB_Gio_Pausa_Durata.Name = "TSB_Gio_Pausa_Durata"
        Me.TSB_Gio_Pausa_Durata.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Gio_Pausa_Durata.TabIndex = 3
        Me.TSB_Gio_Pausa_Durata.Tag = "4"
        Me.TSB_Gio_Pausa_Durata.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Mer_Pausa_Durata
        '
        Me.TSB_Mer_Pausa_Durata.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Mer_Pausa_Durata.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Mer_Pausa_Durata.Location = New System.Drawing.Point(3, 88)
        Me.TSB_Mer_Pausa_Durata.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Mer_Pausa_Durata.MaxHours = 16
        Me.TSB_Mer_Pausa_Durata.MaxTime = System.TimeSpan.Parse("16:00:00")
        Me.TSB_Mer_Pausa_Durata.Name = "TSB_Mer_Pausa_Durata"
        Me.TSB_Mer_Pausa_Durata.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Mer_Pausa_Durata.TabIndex = 2
        Me.TSB_Mer_Pausa_Durata.Tag = "3"
        Me.TSB_Mer_Pausa_Durata.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Mar_Pausa_Durata
        '
        Me.TSB_Mar_Pausa_Durata.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Mar_Pausa_Durata.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Mar_Pausa_Durata.Location = New System.Drawing.Point(3, 56)
        Me.TSB_Mar_Pausa_Durata.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Mar_Pausa_Durata.MaxHours = 16
        Me.TSB_Mar_Pausa_Durata.MaxTime = System.TimeSpan.Parse("16:00:00")
        Me.TSB_Mar_Pausa_Durata.Name = "TSB_Mar_Pausa_Durata"
        Me.TSB_Mar_Pausa_Durata.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Mar_Pausa_Durata.TabIndex = 1
        Me.TSB_Mar_Pausa_Durata.Tag = "2"
        Me.TSB_Mar_Pausa_Durata.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Lun_Pausa_Durata
        '
        Me.TSB_Lun_Pausa_Durata.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Lun_Pausa_Durata.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Lun_Pausa_Durata.Location = New System.Drawing.Point(3, 25)
        Me.TSB_Lun_Pausa_Durata.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Lun_Pausa_Durata.MaxHours = 16
        Me.TSB_Lun_Pausa_Durata.MaxTime = System.TimeSpan.Parse("16:00:00")
        Me.TSB_Lun_Pausa_Durata.Name = "TSB_Lun_Pausa_Durata"
        Me.TSB_Lun_Pausa_Durata.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Lun_Pausa_Durata.TabIndex = 0
        Me.TSB_Lun_Pausa_Durata.Tag = "1"
        Me.TSB_Lun_Pausa_Durata.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Dom_Pausa_Inizio
        '
        Me.TSB_Dom_Pausa_Inizio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Dom_Pausa_Inizio.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Dom_Pausa_Inizio.Location = New System.Drawing.Point(12, 216)
        Me.TSB_Dom_Pausa_Inizio.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Dom_Pausa_Inizio.MaxHours = 23
        Me.TSB_Dom_Pausa_Inizio.MaxTime = System.TimeSpan.Parse("23:59:00")
        Me.TSB_Dom_Pausa_Inizio.Name = "TSB_Dom_Pausa_Inizio"
        Me.TSB_Dom_Pausa_Inizio.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Dom_Pausa_Inizio.TabIndex = 6
        Me.TSB_Dom_Pausa_Inizio.Tag = "0"
        Me.TSB_Dom_Pausa_Inizio.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Sab_Pausa_Inizio
        '
        Me.TSB_Sab_Pausa_Inizio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Sab_Pausa_Inizio.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Sab_Pausa_Inizio.Location = New System.Drawing.Point(12, 184)
        Me.TSB_Sab_Pausa_Inizio.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Sab_Pausa_Inizio.MaxHours = 23
        Me.TSB_Sab_Pausa_Inizio.MaxTime = System.TimeSpan.Parse("23:59:00")
        Me.TSB_Sab_Pausa_Inizio.Name = "TSB_Sab_Pausa_Inizio"
        Me.TSB_Sab_Pausa_Inizio.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Sab_Pausa_Inizio.TabIndex = 5
        Me.TSB_Sab_Pausa_Inizio.Tag = "6"
        Me.TSB_Sab_Pausa_Inizio.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Ven_Pausa_Inizio
        '
        Me.TSB_Ven_Pausa_Inizio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Ven_Pausa_Inizio.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Ven_Pausa_Inizio.Location = New System.Drawing.Point(12, 152)
        Me.TSB_Ven_Pausa_Inizio.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Ven_Pausa_Inizio.MaxHours = 23
        Me.TSB_Ven_Pausa_Inizio.MaxTime = System.TimeSpan.Parse("23:59:00")
        Me.TSB_Ven_Pausa_Inizio.Name = "TSB_Ven_Pausa_Inizio"
        Me.TSB_Ven_Pausa_Inizio.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Ven_Pausa_Inizio.TabIndex = 4
        Me.TSB_Ven_Pausa_Inizio.Tag = "5"
        Me.TSB_Ven_Pausa_Inizio.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Gio_Pausa_Inizio
        '
        Me.TSB_Gio_Pausa_Inizio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Gio_Pausa_Inizio.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Gio_Pausa_Inizio.Location = New System.Drawing.Point(12, 120)
        Me.TSB_Gio_Pausa_Inizio.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Gio_Pausa_Inizio.MaxHours = 23
        Me.TSB_Gio_Pausa_Inizio.MaxTime = System.TimeSpan.Parse("23:59:00")
        Me.TSB_Gio_Pausa_Inizio.Name = "TSB_Gio_Pausa_Inizio"
        Me.TSB_Gio_Pausa_Inizio.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Gio_Pausa_Inizio.TabIndex = 3
        Me.TSB_Gio_Pausa_Inizio.Tag = "4"
        Me.TSB_Gio_Pausa_Inizio.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Mer_Pausa_Inizio
        '
        Me.TSB_Mer_Pausa_Inizio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Mer_Pausa_Inizio.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Mer_Pausa_Inizio.Location = New System.Drawing.Point(12, 88)
        Me.TSB_Mer_Pausa_Inizio.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Mer_Pausa_Inizio.MaxHours = 23
        Me.TSB_Mer_Pausa_Inizio.MaxTime = System.TimeSpan.Parse("23:59:00")
        Me.TSB_Mer_Pausa_Inizio.Name = "TSB_Mer_Pausa_Inizio"
        Me.TSB_Mer_Pausa_Inizio.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Mer_Pausa_Inizio.TabIndex = 2
        Me.TSB_Mer_Pausa_Inizio.Tag = "3"
        Me.TSB_Mer_Pausa_Inizio.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Mar_Pausa_Inizio
        '
        Me.TSB_Mar_Pausa_Inizio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Mar_Pausa_Inizio.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Mar_Pausa_Inizio.Location = New System.Drawing.Point(12, 56)
        Me.TSB_Mar_Pausa_Inizio.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Mar_Pausa_Inizio.MaxHours = 23
        Me.TSB_Mar_Pausa_Inizio.MaxTime = System.TimeSpan.Parse("23:59:00")
        Me.TSB_Mar_Pausa_Inizio.Name = "TSB_Mar_Pausa_Inizio"
        Me.TSB_Mar_Pausa_Inizio.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Mar_Pausa_Inizio.TabIndex = 1
        Me.TSB_Mar_Pausa_Inizio.Tag = "2"
        Me.TSB_Mar_Pausa_Inizio.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Lun_Pausa_Inizio
        '
        Me.TSB_Lun_Pausa_Inizio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Lun_Pausa_Inizio.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Lun_Pausa_Inizio.Location = New System.Drawing.Point(12, 25)
        Me.TSB_Lun_Pausa_Inizio.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Lun_Pausa_Inizio.MaxHours = 23
        Me.TSB_Lun_Pausa_Inizio.MaxTime = System.TimeSpan.Parse("23:59:00")
        Me.TSB_Lun_Pausa_Inizio.Name = "TSB_Lun_Pausa_Inizio"
        Me.TSB_Lun_Pausa_Inizio.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Lun_Pausa_Inizio.TabIndex = 0
        Me.TSB_Lun_Pausa_Inizio.Tag = "1"
        Me.TSB_Lun_Pausa_Inizio.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Dom_Minimo
        '
        Me.TSB_Dom_Minimo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Dom_Minimo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Dom_Minimo.Location = New System.Drawing.Point(12, 216)
        Me.TSB_Dom_Minimo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Dom_Minimo.MaxHours = 23
        Me.TSB_Dom_Minimo.MaxTime = System.TimeSpan.Parse("23:59:00")
        Me.TSB_Dom_Minimo.Name = "TSB_Dom_Minimo"
        Me.TSB_Dom_Minimo.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Dom_Minimo.TabIndex = 6
        Me.TSB_Dom_Minimo.Tag = "0"
        Me.TSB_Dom_Minimo.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Sab_Minimo
        '
        Me.TSB_Sab_Minimo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Sab_Minimo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Sab_Minimo.Location = New System.Drawing.Point(12, 184)
        Me.TSB_Sab_Minimo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Sab_Minimo.MaxHours = 23
        Me.TSB_Sab_Minimo.MaxTime = System.TimeSpan.Parse("23:59:00")
        Me.TSB_Sab_Minimo.Name = "TSB_Sab_Minimo"
        Me.TSB_Sab_Minimo.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Sab_Minimo.TabIndex = 5
        Me.TSB_Sab_Minimo.Tag = "6"
        Me.TSB_Sab_Minimo.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Ven_Minimo
        '
        Me.TSB_Ven_Minimo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Ven_Minimo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Ven_Minimo.Location = New System.Drawing.Point(12, 152)
        Me.TSB_Ven_Minimo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Ven_Minimo.MaxHours = 23
        Me.TSB_Ven_Minimo.MaxTime = System.TimeSpan.Parse("23:59:00")
        Me.TSB_Ven_Minimo.Name = "TSB_Ven_Minimo"
        Me.TSB_Ven_Minimo.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Ven_Minimo.TabIndex = 4
        Me.TSB_Ven_Minimo.Tag = "5"
        Me.TSB_Ven_Minimo.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Gio_Minimo
        '
        Me.TSB_Gio_Minimo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Gio_Minimo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Gio_Minimo.Location = New System.Drawing.Point(12, 120)
        Me.TSB_Gio_Minimo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Gio_Minimo.MaxHours = 23
        Me.TSB_Gio_Minimo.MaxTime = System.TimeSpan.Parse("23:59:00")
        Me.TSB_Gio_Minimo.Name = "TSB_Gio_Minimo"
        Me.TSB_Gio_Minimo.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Gio_Minimo.TabIndex = 3
        Me.TSB_Gio_Minimo.Tag = "4"
        Me.TSB_Gio_Minimo.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Mer_Minimo
        '
        Me.TSB_Mer_Minimo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Mer_Minimo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Mer_Minimo.Location = New System.Drawing.Point(12, 88)
        Me.TSB_Mer_Minimo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Mer_Minimo.MaxHours = 23
        Me.TSB_Mer_Minimo.MaxTime = System.TimeSpan.Parse("23:59:00")
        Me.TSB_Mer_Minimo.Name = "TSB_Mer_Minimo"
        Me.TSB_Mer_Minimo.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Mer_Minimo.TabIndex = 2
        Me.TSB_Mer_Minimo.Tag = "3"
        Me.TSB_Mer_Minimo.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Mar_Minimo
        '
        Me.TSB_Mar_Minimo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Mar_Minimo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Mar_Minimo.Location = New System.Drawing.Point(12, 56)
        Me.TSB_Mar_Minimo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Mar_Minimo.MaxHours = 23
        Me.TSB_Mar_Minimo.MaxTime = System.TimeSpan.Parse("23:59:00")
        Me.TSB_Mar_Minimo.Name = "TSB_Mar_Minimo"
        Me.TSB_Mar_Minimo.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Mar_Minimo.TabIndex = 1
        Me.TSB_Mar_Minimo.Tag = "2"
        Me.TSB_Mar_Minimo.Value = System.TimeSpan.Parse("00:00:00")
        '
        'TSB_Lun_Minimo
        '
        Me.TSB_Lun_Minimo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Lun_Minimo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Lun_Minimo.Location = New System.Drawing.Point(12, 25)
        Me.TSB_Lun_Minimo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Lun_Minimo.MaxHours = 23
        Me.TSB_Lun_Minimo.MaxTime = System.TimeSpan.Parse("23:59:00")
        Me.TSB_Lun_Minimo.Name = "TSB_Lun_Minimo"
        Me.TSB_Lun_Minimo.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Lun_Minimo.TabIndex = 0
        Me.TSB_Lun_Minimo.Tag = "1"
        Me.TSB_Lun_Minimo.Value = System.TimeSpan.Parse("00:00:00")
        '
        'NUD_fliprange
        '
        Me.NUD_fliprange.Location = New System.Drawing.Point(234, 7)
        Me.NUD_fliprange.Maximum = New Decimal(New Integer() {480, 0, 0, 0})
        Me.NUD_fliprange.Name = "NUD_fliprange"
        Me.NUD_fliprange.Size = New System.Drawing.Size(60, 25)
        Me.NUD_fliprange.TabIndex = 9
        Me.NUD_fliprange.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(3, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(218, 36)
        Me.Label25.TabIndex = 10
        Me.Label25.Text = "Distanza massima per Correzione errori di Entrata/Uscita (minuti)"
        '
        'Pa_precision_fliprange
        '
        Me.Pa_precision_fliprange.Controls.Add(Me.Label25)
        Me.Pa_precision_fliprange.Controls.Add(Me.NUD_fliprange)
        Me.Pa_precision_fliprange.Location = New System.Drawing.Point(13, 259)
        Me.Pa_precision_fliprange.Name = "Pa_precision_fliprange"
        Me.Pa_precision_fliprange.Size = New System.Drawing.Size(304, 38)
        Me.Pa_precision_fliprange.TabIndex = 11
        '
        'UC_TimeSegment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Lb_ValidationMessage)
        Me.Controls.Add(Me.Bu_Delete)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Tb_SegmentName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CB_Type)
        Me.Controls.Add(Me.TC_TimeSegment)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "UC_TimeSegment"
        Me.Size = New System.Drawing.Size(338, 473)
        Me.TC_TimeSegment.ResumeLayout(False)
        Me.TP_Times.ResumeLayout(False)
        Me.TP_Times.PerformLayout()
        Me.Pa_La_Giorni.ResumeLayout(False)
        Me.flp_times.ResumeLayout(False)
        Me.Pa_Servizio_Durata.ResumeLayout(False)
        Me.Pa_Servizio_Inizio.ResumeLayout(False)
        Me.Pa_Servizio_MaxDurata.ResumeLayout(False)
        Me.Pa_Pausa_Durata.ResumeLayout(False)
        Me.Pa_Pausa_Inizio.ResumeLayout(False)
        Me.Pa_Pausa_Minimo.ResumeLayout(False)
        Me.Pa_Fine.ResumeLayout(False)
        Me.Pa_Azioni.ResumeLayout(False)
        Me.TP_Allineamento.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.NUD_Out_Pre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TB_Out_Pre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_Out_Post, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TB_Out_Post, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.NUD_In_Pre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_In_Post, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TB_In_Post, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TB_In_Pre, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TP_Precisione.ResumeLayout(False)
        Me.TP_Precisione.PerformLayout()
        Me.Pa_precision_partial.ResumeLayout(False)
        Me.TP_Rules_Pause.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.Pa_Pause_Avanzate.ResumeLayout(False)
        Me.Pa_Pause_Avanzate.PerformLayout()
        Me.Pa_Pause_autopause.ResumeLayout(False)
        Me.Pa_Pause_autopause.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TP_Rules_Week.ResumeLayout(False)
        Me.TP_Rules_Week.PerformLayout()
        CType(Me.TUD_Week, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_fliprange, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pa_precision_fliprange.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
