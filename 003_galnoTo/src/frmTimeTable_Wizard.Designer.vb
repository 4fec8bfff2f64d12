<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTimeTable_Wizard
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTimeTable_Wizard))
        Dim ListViewItem15 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Lunedì")
        Dim ListViewItem133 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Martedì")
        Dim ListViewItem134 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Mercoledì")
        Dim ListViewItem135 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Giovedì")
        Dim ListViewItem136 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Venerdì")
        Dim ListViewItem137 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Sabato")
        Dim ListViewItem138 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Domenica")
        Me.tc_wizard = New System.Windows.Forms.TabControl()
        Me.tp_start = New System.Windows.Forms.TabPage()
        Me.bu_start_next = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.rb_start_free = New System.Windows.Forms.RadioButton()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.rb_start_wizard = New System.Windows.Forms.RadioButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tp_timetype = New System.Windows.Forms.TabPage()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.rb_timetype_flex_weekly = New System.Windows.Forms.RadioButton()
        Me.pb_timetype_flex_weekly = New System.Windows.Forms.PictureBox()
        Me.nud_timetype_flex_part = New System.Windows.Forms.NumericUpDown()
        Me.rb_timetype_flex_part = New System.Windows.Forms.RadioButton()
        Me.pb_timetype_flex_part = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.rb_timetype_flex_daily = New System.Windows.Forms.RadioButton()
        Me.pb_timetype_flex_daily = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.rb_timetype_fixed = New System.Windows.Forms.RadioButton()
        Me.pb_timetype_fixed = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.bu_timetype_prev = New System.Windows.Forms.Button()
        Me.bu_timetype_next = New System.Windows.Forms.Button()
        Me.tp_pause = New System.Windows.Forms.TabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.rb_pause_no = New System.Windows.Forms.RadioButton()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.rb_pause_yes = New System.Windows.Forms.RadioButton()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.bu_pause_prev = New System.Windows.Forms.Button()
        Me.bu_pause_next = New System.Windows.Forms.Button()
        Me.tp_pause_opt = New System.Windows.Forms.TabPage()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.chb_pause_flex = New System.Windows.Forms.CheckBox()
        Me.chb_pause_must_record = New System.Windows.Forms.CheckBox()
        Me.pb_pause_flex = New System.Windows.Forms.PictureBox()
        Me.la_pause_flex = New System.Windows.Forms.Label()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.bu_pause_opt_prev = New System.Windows.Forms.Button()
        Me.bu_pause_opt_next = New System.Windows.Forms.Button()
        Me.tp_week = New System.Windows.Forms.TabPage()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.lw_week_days = New System.Windows.Forms.ListView()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TUD_week = New ToolKit.Controls.TimeUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.bu_week_back = New System.Windows.Forms.Button()
        Me.bu_week_next = New System.Windows.Forms.Button()
        Me.tp_precision = New System.Windows.Forms.TabPage()
        Me.Pa_precision_fliprange = New System.Windows.Forms.Panel()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.NUD_fliprange = New System.Windows.Forms.NumericUpDown()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.RB_Precision_Off = New System.Windows.Forms.RadioButton()
        Me.bu_precision_prev = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.bu_precision_next = New System.Windows.Forms.Button()
        Me.RB_Precision_Max = New System.Windows.Forms.RadioButton()
        Me.RB_Precision_Half = New System.Windows.Forms.RadioButton()
        Me.Pa_precision_partial = New System.Windows.Forms.Panel()
        Me.chb_Precision_fill = New System.Windows.Forms.CheckBox()
        Me.chb_Precision_flip = New System.Windows.Forms.CheckBox()
        Me.tp_name = New System.Windows.Forms.TabPage()
        Me.bu_name_prev = New System.Windows.Forms.Button()
        Me.bu_name_next = New System.Windows.Forms.Button()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.labNome = New System.Windows.Forms.Label()
        Me.tb_name_short = New System.Windows.Forms.TextBox()
        Me.tb_name_long = New System.Windows.Forms.TextBox()
        Me.TSB_Valore_Giorno = New galnoTo.TimeSpanBox()
        Me.tc_wizard.SuspendLayout()
        Me.tp_start.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tp_timetype.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.pb_timetype_flex_weekly, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nud_timetype_flex_part, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_timetype_flex_part, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_timetype_flex_daily, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_timetype_fixed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tp_pause.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tp_pause_opt.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.pb_pause_flex, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tp_week.SuspendLayout()
        Me.Panel7.SuspendLayout()
        CType(Me.TUD_week, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tp_precision.SuspendLayout()
        Me.Pa_precision_fliprange.SuspendLayout()
        CType(Me.NUD_fliprange, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pa_precision_partial.SuspendLayout()
        Me.tp_name.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tc_wizard
        '
        Me.tc_wizard.Controls.Add(Me.tp_start)
        Me.tc_wizard.Controls.Add(Me.tp_timetype)
        Me.tc_wizard.Controls.Add(Me.tp_pause)
        Me.tc_wizard.Controls.Add(Me.tp_pause_opt)
        Me.tc_wizard.Controls.Add(Me.tp_week)
        Me.tc_wizard.Controls.Add(Me.tp_precision)
        Me.tc_wizard.Controls.Add(Me.tp_name)
        Me.tc_wizard.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tc_wizard.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tc_wizard.ItemSize = New System.Drawing.Size(50, 23)
        Me.tc_wizard.Location = New System.Drawing.Point(0, 0)
        Me.tc_wizard.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tc_wizard.Name = "tc_wizard"
        Me.tc_wizard.SelectedIndex = 0
        Me.tc_wizard.Size = New System.Drawing.Size(441, 338)
        Me.tc_wizard.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tc_wizard.TabIndex = 0
        '
        'tp_start
        '
        Me.tp_start.Controls.Add(Me.bu_start_next)
        Me.tp_start.Controls.Add(Me.Panel2)
        Me.tp_start.Controls.Add(Me.Panel1)
        Me.tp_start.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tp_start.Location = New System.Drawing.Point(4, 27)
        Me.tp_start.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tp_start.Name = "tp_start"
        Me.tp_start.Padding = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tp_start.Size = New System.Drawing.Size(433, 307)
        Me.tp_start.TabIndex = 0
        Me.tp_start.Text = "start"
        Me.tp_start.UseVisualStyleBackColor = True
        '
        'bu_start_next
        '
        Me.bu_start_next.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bu_start_next.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bu_start_next.FlatAppearance.BorderSize = 0
        Me.bu_start_next.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bu_start_next.Font = New System.Drawing.Font("Dax-Regular", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_start_next.ForeColor = System.Drawing.Color.DimGray
        Me.bu_start_next.Image = My.Resources.Resources.avanti
        Me.bu_start_next.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bu_start_next.Location = New System.Drawing.Point(332, 229)
        Me.bu_start_next.Name = "bu_start_next"
        Me.bu_start_next.Size = New System.Drawing.Size(76, 69)
        Me.bu_start_next.TabIndex = 99
        Me.bu_start_next.Text = "Avanti"
        Me.bu_start_next.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bu_start_next.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel2.Controls.Add(Me.rb_start_free)
        Me.Panel2.Controls.Add(Me.PictureBox2)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Location = New System.Drawing.Point(23, 127)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(385, 84)
        Me.Panel2.TabIndex = 2
        '
        'rb_start_free
        '
        Me.rb_start_free.AutoSize = True
        Me.rb_start_free.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_start_free.Location = New System.Drawing.Point(80, 12)
        Me.rb_start_free.Name = "rb_start_free"
        Me.rb_start_free.Size = New System.Drawing.Size(125, 21)
        Me.rb_start_free.TabIndex = 0
        Me.rb_start_free.TabStop = True
        Me.rb_start_free.Text = "Creazione Libera"
        Me.rb_start_free.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.graphics_pen_1_64
        Me.PictureBox2.Location = New System.Drawing.Point(10, 12)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 4
        Me.PictureBox2.TabStop = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(80, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(297, 40)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Vai all'interfaccia di creazione di un nuovo orario e costruiscilo in autonomia"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Ivory
        Me.Panel1.Controls.Add(Me.rb_start_wizard)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(23, 23)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(385, 84)
        Me.Panel1.TabIndex = 1
        '
        'rb_start_wizard
        '
        Me.rb_start_wizard.AutoSize = True
        Me.rb_start_wizard.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_start_wizard.Location = New System.Drawing.Point(80, 12)
        Me.rb_start_wizard.Name = "rb_start_wizard"
        Me.rb_start_wizard.Size = New System.Drawing.Size(139, 21)
        Me.rb_start_wizard.TabIndex = 0
        Me.rb_start_wizard.TabStop = True
        Me.rb_start_wizard.Text = "Creazione Assistita"
        Me.rb_start_wizard.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.wizard_2_64
        Me.PictureBox1.Location = New System.Drawing.Point(10, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(80, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(297, 40)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Procedi alla creazione guidata di un nuovo orario"
        '
        'tp_timetype
        '
        Me.tp_timetype.Controls.Add(Me.Panel4)
        Me.tp_timetype.Controls.Add(Me.bu_timetype_prev)
        Me.tp_timetype.Controls.Add(Me.bu_timetype_next)
        Me.tp_timetype.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tp_timetype.Location = New System.Drawing.Point(4, 27)
        Me.tp_timetype.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tp_timetype.Name = "tp_timetype"
        Me.tp_timetype.Padding = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tp_timetype.Size = New System.Drawing.Size(433, 307)
        Me.tp_timetype.TabIndex = 1
        Me.tp_timetype.Text = "flex"
        Me.tp_timetype.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Ivory
        Me.Panel4.Controls.Add(Me.Label10)
        Me.Panel4.Controls.Add(Me.Label17)
        Me.Panel4.Controls.Add(Me.Label15)
        Me.Panel4.Controls.Add(Me.Label14)
        Me.Panel4.Controls.Add(Me.rb_timetype_flex_weekly)
        Me.Panel4.Controls.Add(Me.pb_timetype_flex_weekly)
        Me.Panel4.Controls.Add(Me.nud_timetype_flex_part)
        Me.Panel4.Controls.Add(Me.rb_timetype_flex_part)
        Me.Panel4.Controls.Add(Me.pb_timetype_flex_part)
        Me.Panel4.Controls.Add(Me.Label5)
        Me.Panel4.Controls.Add(Me.rb_timetype_flex_daily)
        Me.Panel4.Controls.Add(Me.pb_timetype_flex_daily)
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.rb_timetype_fixed)
        Me.Panel4.Controls.Add(Me.pb_timetype_fixed)
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Location = New System.Drawing.Point(9, 11)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(416, 197)
        Me.Panel4.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(216, 72)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(123, 17)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = "Minuti di flessibilità:"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.Label17.Location = New System.Drawing.Point(5, 97)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(406, 2)
        Me.Label17.TabIndex = 13
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.Label15.Location = New System.Drawing.Point(207, 5)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(2, 187)
        Me.Label15.TabIndex = 12
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(259, 123)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(147, 68)
        Me.Label14.TabIndex = 11
        Me.Label14.Text = "Raggiungimento delle ore settimanali" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Nessun vincolo di giorno e orario"
        '
        'rb_timetype_flex_weekly
        '
        Me.rb_timetype_flex_weekly.AutoSize = True
        Me.rb_timetype_flex_weekly.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rb_timetype_flex_weekly.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_timetype_flex_weekly.Location = New System.Drawing.Point(214, 102)
        Me.rb_timetype_flex_weekly.Name = "rb_timetype_flex_weekly"
        Me.rb_timetype_flex_weekly.Size = New System.Drawing.Size(161, 21)
        Me.rb_timetype_flex_weekly.TabIndex = 5
        Me.rb_timetype_flex_weekly.TabStop = True
        Me.rb_timetype_flex_weekly.Text = "Monteore Settimanale"
        Me.rb_timetype_flex_weekly.UseVisualStyleBackColor = True
        '
        'pb_timetype_flex_weekly
        '
        Me.pb_timetype_flex_weekly.BackgroundImage = My.Resources.Resources.system_calendar_48_violet
        Me.pb_timetype_flex_weekly.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pb_timetype_flex_weekly.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pb_timetype_flex_weekly.Location = New System.Drawing.Point(214, 129)
        Me.pb_timetype_flex_weekly.Name = "pb_timetype_flex_weekly"
        Me.pb_timetype_flex_weekly.Size = New System.Drawing.Size(36, 36)
        Me.pb_timetype_flex_weekly.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pb_timetype_flex_weekly.TabIndex = 9
        Me.pb_timetype_flex_weekly.TabStop = False
        '
        'nud_timetype_flex_part
        '
        Me.nud_timetype_flex_part.Location = New System.Drawing.Point(349, 68)
        Me.nud_timetype_flex_part.Maximum = New Decimal(New Integer() {120, 0, 0, 0})
        Me.nud_timetype_flex_part.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nud_timetype_flex_part.Name = "nud_timetype_flex_part"
        Me.nud_timetype_flex_part.Size = New System.Drawing.Size(61, 25)
        Me.nud_timetype_flex_part.TabIndex = 3
        Me.nud_timetype_flex_part.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nud_timetype_flex_part.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'rb_timetype_flex_part
        '
        Me.rb_timetype_flex_part.AutoSize = True
        Me.rb_timetype_flex_part.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rb_timetype_flex_part.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_timetype_flex_part.Location = New System.Drawing.Point(214, 3)
        Me.rb_timetype_flex_part.Name = "rb_timetype_flex_part"
        Me.rb_timetype_flex_part.Size = New System.Drawing.Size(189, 21)
        Me.rb_timetype_flex_part.TabIndex = 2
        Me.rb_timetype_flex_part.TabStop = True
        Me.rb_timetype_flex_part.Text = "Orario Fisso con Flessibilità"
        Me.rb_timetype_flex_part.UseVisualStyleBackColor = True
        '
        'pb_timetype_flex_part
        '
        Me.pb_timetype_flex_part.BackgroundImage = CType(resources.GetObject("pb_timetype_flex_part.BackgroundImage"), System.Drawing.Image)
        Me.pb_timetype_flex_part.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pb_timetype_flex_part.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pb_timetype_flex_part.Location = New System.Drawing.Point(214, 29)
        Me.pb_timetype_flex_part.Name = "pb_timetype_flex_part"
        Me.pb_timetype_flex_part.Size = New System.Drawing.Size(36, 36)
        Me.pb_timetype_flex_part.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pb_timetype_flex_part.TabIndex = 8
        Me.pb_timetype_flex_part.TabStop = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(262, 26)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(148, 40)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Orario fisso con una flessibilità impostabile"
        '
        'rb_timetype_flex_daily
        '
        Me.rb_timetype_flex_daily.AutoSize = True
        Me.rb_timetype_flex_daily.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rb_timetype_flex_daily.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_timetype_flex_daily.Location = New System.Drawing.Point(5, 102)
        Me.rb_timetype_flex_daily.Name = "rb_timetype_flex_daily"
        Me.rb_timetype_flex_daily.Size = New System.Drawing.Size(156, 21)
        Me.rb_timetype_flex_daily.TabIndex = 4
        Me.rb_timetype_flex_daily.TabStop = True
        Me.rb_timetype_flex_daily.Text = "Monteore Giornaliero"
        Me.rb_timetype_flex_daily.UseVisualStyleBackColor = True
        '
        'pb_timetype_flex_daily
        '
        Me.pb_timetype_flex_daily.BackgroundImage = CType(resources.GetObject("pb_timetype_flex_daily.BackgroundImage"), System.Drawing.Image)
        Me.pb_timetype_flex_daily.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pb_timetype_flex_daily.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pb_timetype_flex_daily.Location = New System.Drawing.Point(5, 129)
        Me.pb_timetype_flex_daily.Name = "pb_timetype_flex_daily"
        Me.pb_timetype_flex_daily.Size = New System.Drawing.Size(36, 36)
        Me.pb_timetype_flex_daily.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pb_timetype_flex_daily.TabIndex = 5
        Me.pb_timetype_flex_daily.TabStop = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(50, 123)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(146, 68)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Raggiungimento delle ore del giorno" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Nessun orario di inizio e fine lavoro"
        '
        'rb_timetype_fixed
        '
        Me.rb_timetype_fixed.AutoSize = True
        Me.rb_timetype_fixed.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rb_timetype_fixed.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_timetype_fixed.Location = New System.Drawing.Point(5, 3)
        Me.rb_timetype_fixed.Name = "rb_timetype_fixed"
        Me.rb_timetype_fixed.Size = New System.Drawing.Size(98, 21)
        Me.rb_timetype_fixed.TabIndex = 1
        Me.rb_timetype_fixed.TabStop = True
        Me.rb_timetype_fixed.Text = "Orario Fisso"
        Me.rb_timetype_fixed.UseVisualStyleBackColor = True
        '
        'pb_timetype_fixed
        '
        Me.pb_timetype_fixed.BackgroundImage = CType(resources.GetObject("pb_timetype_fixed.BackgroundImage"), System.Drawing.Image)
        Me.pb_timetype_fixed.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pb_timetype_fixed.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pb_timetype_fixed.Location = New System.Drawing.Point(5, 29)
        Me.pb_timetype_fixed.Name = "pb_timetype_fixed"
        Me.pb_timetype_fixed.Size = New System.Drawing.Size(36, 36)
        Me.pb_timetype_fixed.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pb_timetype_fixed.TabIndex = 4
        Me.pb_timetype_fixed.TabStop = False
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(50, 26)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(137, 51)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Orario fisso con ingresso ed uscita definiti"
        '
        'bu_timetype_prev
        '
        Me.bu_timetype_prev.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bu_timetype_prev.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bu_timetype_prev.FlatAppearance.BorderSize = 0
        Me.bu_timetype_prev.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bu_timetype_prev.Font = New System.Drawing.Font("Dax-Regular", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_timetype_prev.ForeColor = System.Drawing.Color.DimGray
        Me.bu_timetype_prev.Image = My.Resources.Resources.indietro
        Me.bu_timetype_prev.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bu_timetype_prev.Location = New System.Drawing.Point(23, 229)
        Me.bu_timetype_prev.Name = "bu_timetype_prev"
        Me.bu_timetype_prev.Size = New System.Drawing.Size(76, 69)
        Me.bu_timetype_prev.TabIndex = 98
        Me.bu_timetype_prev.Text = "Indietro"
        Me.bu_timetype_prev.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bu_timetype_prev.UseVisualStyleBackColor = True
        '
        'bu_timetype_next
        '
        Me.bu_timetype_next.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bu_timetype_next.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bu_timetype_next.FlatAppearance.BorderSize = 0
        Me.bu_timetype_next.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bu_timetype_next.Font = New System.Drawing.Font("Dax-Regular", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_timetype_next.ForeColor = System.Drawing.Color.DimGray
        Me.bu_timetype_next.Image = My.Resources.Resources.avanti
        Me.bu_timetype_next.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bu_timetype_next.Location = New System.Drawing.Point(332, 229)
        Me.bu_timetype_next.Name = "bu_timetype_next"
        Me.bu_timetype_next.Size = New System.Drawing.Size(76, 69)
        Me.bu_timetype_next.TabIndex = 99
        Me.bu_timetype_next.Text = "Avanti"
        Me.bu_timetype_next.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bu_timetype_next.UseVisualStyleBackColor = True
        '
        'tp_pause
        '
        Me.tp_pause.Controls.Add(Me.Panel3)
        Me.tp_pause.Controls.Add(Me.bu_pause_prev)
        Me.tp_pause.Controls.Add(Me.bu_pause_next)
        Me.tp_pause.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tp_pause.Location = New System.Drawing.Point(4, 27)
        Me.tp_pause.Name = "tp_pause"
        Me.tp_pause.Padding = New System.Windows.Forms.Padding(3)
        Me.tp_pause.Size = New System.Drawing.Size(433, 307)
        Me.tp_pause.TabIndex = 2
        Me.tp_pause.Text = "type"
        Me.tp_pause.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Honeydew
        Me.Panel3.Controls.Add(Me.rb_pause_no)
        Me.Panel3.Controls.Add(Me.PictureBox6)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.rb_pause_yes)
        Me.Panel3.Controls.Add(Me.PictureBox8)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Location = New System.Drawing.Point(23, 18)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(385, 174)
        Me.Panel3.TabIndex = 1
        '
        'rb_pause_no
        '
        Me.rb_pause_no.AutoSize = True
        Me.rb_pause_no.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_pause_no.Location = New System.Drawing.Point(80, 98)
        Me.rb_pause_no.Name = "rb_pause_no"
        Me.rb_pause_no.Size = New System.Drawing.Size(136, 21)
        Me.rb_pause_no.TabIndex = 2
        Me.rb_pause_no.TabStop = True
        Me.rb_pause_no.Text = "Orario Continuato"
        Me.rb_pause_no.UseVisualStyleBackColor = True
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = My.Resources.Resources.clock_64
        Me.PictureBox6.Location = New System.Drawing.Point(10, 98)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox6.TabIndex = 8
        Me.PictureBox6.TabStop = False
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(80, 122)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(297, 36)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "La giornata lavorativa non prevede interruzioni di servizio"
        '
        'rb_pause_yes
        '
        Me.rb_pause_yes.AutoSize = True
        Me.rb_pause_yes.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_pause_yes.Location = New System.Drawing.Point(80, 12)
        Me.rb_pause_yes.Name = "rb_pause_yes"
        Me.rb_pause_yes.Size = New System.Drawing.Size(122, 21)
        Me.rb_pause_yes.TabIndex = 1
        Me.rb_pause_yes.TabStop = True
        Me.rb_pause_yes.Text = "Orario Spezzato"
        Me.rb_pause_yes.UseVisualStyleBackColor = True
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = My.Resources.Resources.clock_chess_timer_double_64
        Me.PictureBox8.Location = New System.Drawing.Point(10, 12)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox8.TabIndex = 4
        Me.PictureBox8.TabStop = False
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(80, 36)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(297, 36)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "La giornata lavorativa prevede almeno una pausa da servizio"
        '
        'bu_pause_prev
        '
        Me.bu_pause_prev.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bu_pause_prev.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bu_pause_prev.FlatAppearance.BorderSize = 0
        Me.bu_pause_prev.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bu_pause_prev.Font = New System.Drawing.Font("Dax-Regular", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_pause_prev.ForeColor = System.Drawing.Color.DimGray
        Me.bu_pause_prev.Image = My.Resources.Resources.indietro
        Me.bu_pause_prev.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bu_pause_prev.Location = New System.Drawing.Point(23, 229)
        Me.bu_pause_prev.Name = "bu_pause_prev"
        Me.bu_pause_prev.Size = New System.Drawing.Size(76, 69)
        Me.bu_pause_prev.TabIndex = 98
        Me.bu_pause_prev.Text = "Indietro"
        Me.bu_pause_prev.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bu_pause_prev.UseVisualStyleBackColor = True
        '
        'bu_pause_next
        '
        Me.bu_pause_next.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bu_pause_next.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bu_pause_next.FlatAppearance.BorderSize = 0
        Me.bu_pause_next.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bu_pause_next.Font = New System.Drawing.Font("Dax-Regular", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_pause_next.ForeColor = System.Drawing.Color.DimGray
        Me.bu_pause_next.Image = My.Resources.Resources.avanti
        Me.bu_pause_next.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bu_pause_next.Location = New System.Drawing.Point(332, 229)
        Me.bu_pause_next.Name = "bu_pause_next"
        Me.bu_pause_next.Size = New System.Drawing.Size(76, 69)
        Me.bu_pause_next.TabIndex = 99
        Me.bu_pause_next.Text = "Avanti"
        Me.bu_pause_next.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bu_pause_next.UseVisualStyleBackColor = True
        '
        'tp_pause_opt
        '
        Me.tp_pause_opt.Controls.Add(Me.Panel5)
        Me.tp_pause_opt.Controls.Add(Me.bu_pause_opt_prev)
        Me.tp_pause_opt.Controls.Add(Me.bu_pause_opt_next)
        Me.tp_pause_opt.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tp_pause_opt.Location = New System.Drawing.Point(4, 27)
        Me.tp_pause_opt.Name = "tp_pause_opt"
        Me.tp_pause_opt.Padding = New System.Windows.Forms.Padding(3)
        Me.tp_pause_opt.Size = New System.Drawing.Size(433, 307)
        Me.tp_pause_opt.TabIndex = 3
        Me.tp_pause_opt.Text = "pause"
        Me.tp_pause_opt.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Snow
        Me.Panel5.Controls.Add(Me.chb_pause_flex)
        Me.Panel5.Controls.Add(Me.chb_pause_must_record)
        Me.Panel5.Controls.Add(Me.pb_pause_flex)
        Me.Panel5.Controls.Add(Me.la_pause_flex)
        Me.Panel5.Controls.Add(Me.PictureBox9)
        Me.Panel5.Controls.Add(Me.Label9)
        Me.Panel5.Location = New System.Drawing.Point(23, 18)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(385, 174)
        Me.Panel5.TabIndex = 1
        '
        'chb_pause_flex
        '
        Me.chb_pause_flex.AutoSize = True
        Me.chb_pause_flex.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold)
        Me.chb_pause_flex.Location = New System.Drawing.Point(80, 12)
        Me.chb_pause_flex.Name = "chb_pause_flex"
        Me.chb_pause_flex.Size = New System.Drawing.Size(120, 21)
        Me.chb_pause_flex.TabIndex = 1
        Me.chb_pause_flex.Text = "Pausa Flessibile"
        Me.chb_pause_flex.UseVisualStyleBackColor = True
        '
        'chb_pause_must_record
        '
        Me.chb_pause_must_record.AutoSize = True
        Me.chb_pause_must_record.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold)
        Me.chb_pause_must_record.Location = New System.Drawing.Point(80, 98)
        Me.chb_pause_must_record.Name = "chb_pause_must_record"
        Me.chb_pause_must_record.Size = New System.Drawing.Size(135, 21)
        Me.chb_pause_must_record.TabIndex = 2
        Me.chb_pause_must_record.Text = "Pausa da Marcare"
        Me.chb_pause_must_record.UseVisualStyleBackColor = True
        '
        'pb_pause_flex
        '
        Me.pb_pause_flex.Image = My.Resources.Resources.time_flat_64
        Me.pb_pause_flex.Location = New System.Drawing.Point(10, 12)
        Me.pb_pause_flex.Name = "pb_pause_flex"
        Me.pb_pause_flex.Size = New System.Drawing.Size(64, 64)
        Me.pb_pause_flex.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pb_pause_flex.TabIndex = 8
        Me.pb_pause_flex.TabStop = False
        '
        'la_pause_flex
        '
        Me.la_pause_flex.Location = New System.Drawing.Point(80, 36)
        Me.la_pause_flex.Name = "la_pause_flex"
        Me.la_pause_flex.Size = New System.Drawing.Size(297, 36)
        Me.la_pause_flex.TabIndex = 7
        Me.la_pause_flex.Text = "La pausa non è subordinata ad un orario rigido di inizio e fine"
        '
        'PictureBox9
        '
        Me.PictureBox9.Image = My.Resources.Resources.card_rfid_concept_64
        Me.PictureBox9.Location = New System.Drawing.Point(10, 98)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox9.TabIndex = 4
        Me.PictureBox9.TabStop = False
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(80, 122)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(297, 36)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Sono richieste le marcature di uscita e rientro dal servizio"
        '
        'bu_pause_opt_prev
        '
        Me.bu_pause_opt_prev.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bu_pause_opt_prev.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bu_pause_opt_prev.FlatAppearance.BorderSize = 0
        Me.bu_pause_opt_prev.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bu_pause_opt_prev.Font = New System.Drawing.Font("Dax-Regular", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_pause_opt_prev.ForeColor = System.Drawing.Color.DimGray
        Me.bu_pause_opt_prev.Image = My.Resources.Resources.indietro
        Me.bu_pause_opt_prev.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bu_pause_opt_prev.Location = New System.Drawing.Point(23, 229)
        Me.bu_pause_opt_prev.Name = "bu_pause_opt_prev"
        Me.bu_pause_opt_prev.Size = New System.Drawing.Size(76, 69)
        Me.bu_pause_opt_prev.TabIndex = 98
        Me.bu_pause_opt_prev.Text = "Indietro"
        Me.bu_pause_opt_prev.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bu_pause_opt_prev.UseVisualStyleBackColor = True
        '
        'bu_pause_opt_next
        '
        Me.bu_pause_opt_next.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bu_pause_opt_next.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bu_pause_opt_next.FlatAppearance.BorderSize = 0
        Me.bu_pause_opt_next.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bu_pause_opt_next.Font = New System.Drawing.Font("Dax-Regular", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_pause_opt_next.ForeColor = System.Drawing.Color.DimGray
        Me.bu_pause_opt_next.Image = My.Resources.Resources.avanti
        Me.bu_pause_opt_next.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bu_pause_opt_next.Location = New System.Drawing.Point(332, 229)
        Me.bu_pause_opt_next.Name = "bu_pause_opt_next"
        Me.bu_pause_opt_next.Size = New System.Drawing.Size(76, 69)
        Me.bu_pause_opt_next.TabIndex = 99
        Me.bu_pause_opt_next.Text = "Avanti"
        Me.bu_pause_opt_next.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bu_pause_opt_next.UseVisualStyleBackColor = True
        '
        'tp_week
        '
        Me.tp_week.Controls.Add(Me.Panel7)
        Me.tp_week.Controls.Add(Me.bu_week_back)
        Me.tp_week.Controls.Add(Me.bu_week_next)
        Me.tp_week.Location = New System.Drawing.Point(4, 27)
        Me.tp_week.Name = "tp_week"
        Me.tp_week.Padding = New System.Windows.Forms.Padding(3)
        Me.tp_week.Size = New System.Drawing.Size(433, 307)
        Me.tp_week.TabIndex = 6
        Me.tp_week.Text = "week"
        Me.tp_week.UseVisualStyleBackColor = True
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel7.Controls.Add(Me.lw_week_days)
        Me.Panel7.Controls.Add(Me.Label21)
        Me.Panel7.Controls.Add(Me.TSB_Valore_Giorno)
        Me.Panel7.Controls.Add(Me.Label20)
        Me.Panel7.Controls.Add(Me.Label19)
        Me.Panel7.Controls.Add(Me.Label18)
        Me.Panel7.Controls.Add(Me.TUD_week)
        Me.Panel7.Controls.Add(Me.Label12)
        Me.Panel7.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel7.Location = New System.Drawing.Point(23, 18)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(385, 174)
        Me.Panel7.TabIndex = 1
        '
        'lw_week_days
        '
        Me.lw_week_days.CheckBoxes = True
        ListViewItem15.Checked = True
        ListViewItem15.StateImageIndex = 1
        ListViewItem15.Tag = "1"
        ListViewItem133.Checked = True
        ListViewItem133.StateImageIndex = 1
        ListViewItem133.Tag = "2"
        ListViewItem134.Checked = True
        ListViewItem134.StateImageIndex = 1
        ListViewItem134.Tag = "3"
        ListViewItem135.Checked = True
        ListViewItem135.StateImageIndex = 1
        ListViewItem135.Tag = "4"
        ListViewItem136.Checked = True
        ListViewItem136.StateImageIndex = 1
        ListViewItem136.Tag = "5"
        ListViewItem137.Checked = True
        ListViewItem137.StateImageIndex = 1
        ListViewItem137.Tag = "6"
        ListViewItem138.Checked = True
        ListViewItem138.StateImageIndex = 1
        ListViewItem138.Tag = "0"
        Me.lw_week_days.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem15, ListViewItem133, ListViewItem134, ListViewItem135, ListViewItem136, ListViewItem137, ListViewItem138})
        Me.lw_week_days.Location = New System.Drawing.Point(275, 7)
        Me.lw_week_days.Name = "lw_week_days"
        Me.lw_week_days.Size = New System.Drawing.Size(99, 156)
        Me.lw_week_days.TabIndex = 3
        Me.lw_week_days.UseCompatibleStateImageBehavior = False
        Me.lw_week_days.View = System.Windows.Forms.View.List
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(226, 10)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(159, 40)
        Me.Label21.TabIndex = 24
        Me.Label21.Text = "Giorni di lavoro possibili:"
        Me.Label21.Visible = False
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(6, 36)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(211, 37)
        Me.Label20.TabIndex = 21
        Me.Label20.Text = "Totale ore ordinarie della settimana"
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(6, 100)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(211, 57)
        Me.Label19.TabIndex = 20
        Me.Label19.Text = "Valore in ore del giorno, utilizzato nelle giornate con assenza giustificata (feri" &
    "e, malattia, etc..)"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(6, 78)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(93, 17)
        Me.Label18.TabIndex = 19
        Me.Label18.Text = "Valore Giorno:"
        '
        'TUD_week
        '
        Me.TUD_week.BlockToIncrement = False
        Me.TUD_week.Digits = 5
        Me.TUD_week.Increment = 15
        Me.TUD_week.Location = New System.Drawing.Point(156, 11)
        Me.TUD_week.Maximum = 10079
        Me.TUD_week.Minimum = 0
        Me.TUD_week.Name = "TUD_week"
        Me.TUD_week.Size = New System.Drawing.Size(61, 25)
        Me.TUD_week.TabIndex = 1
        Me.TUD_week.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TUD_week.TimeDisplayMode = ToolKit.Controls.TimeUpDownMode.Minutes
        Me.TUD_week.Value = 0
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(6, 14)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(121, 17)
        Me.Label12.TabIndex = 18
        Me.Label12.Text = "Ore alla settimana:"
        '
        'bu_week_back
        '
        Me.bu_week_back.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bu_week_back.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bu_week_back.FlatAppearance.BorderSize = 0
        Me.bu_week_back.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bu_week_back.Font = New System.Drawing.Font("Dax-Regular", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_week_back.ForeColor = System.Drawing.Color.DimGray
        Me.bu_week_back.Image = My.Resources.Resources.indietro
        Me.bu_week_back.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bu_week_back.Location = New System.Drawing.Point(23, 229)
        Me.bu_week_back.Name = "bu_week_back"
        Me.bu_week_back.Size = New System.Drawing.Size(76, 69)
        Me.bu_week_back.TabIndex = 100
        Me.bu_week_back.Text = "Indietro"
        Me.bu_week_back.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bu_week_back.UseVisualStyleBackColor = True
        '
        'bu_week_next
        '
        Me.bu_week_next.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bu_week_next.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bu_week_next.FlatAppearance.BorderSize = 0
        Me.bu_week_next.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bu_week_next.Font = New System.Drawing.Font("Dax-Regular", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_week_next.ForeColor = System.Drawing.Color.DimGray
        Me.bu_week_next.Image = My.Resources.Resources.avanti
        Me.bu_week_next.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bu_week_next.Location = New System.Drawing.Point(332, 229)
        Me.bu_week_next.Name = "bu_week_next"
        Me.bu_week_next.Size = New System.Drawing.Size(76, 69)
        Me.bu_week_next.TabIndex = 101
        Me.bu_week_next.Text = "Avanti"
        Me.bu_week_next.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bu_week_next.UseVisualStyleBackColor = True
        '
        'tp_precision
        '
        Me.tp_precision.Controls.Add(Me.Pa_precision_fliprange)
        Me.tp_precision.Controls.Add(Me.Label16)
        Me.tp_precision.Controls.Add(Me.RB_Precision_Off)
        Me.tp_precision.Controls.Add(Me.bu_precision_prev)
        Me.tp_precision.Controls.Add(Me.Label13)
        Me.tp_precision.Controls.Add(Me.bu_precision_next)
        Me.tp_precision.Controls.Add(Me.RB_Precision_Max)
        Me.tp_precision.Controls.Add(Me.RB_Precision_Half)
        Me.tp_precision.Controls.Add(Me.Pa_precision_partial)
        Me.tp_precision.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tp_precision.Location = New System.Drawing.Point(4, 27)
        Me.tp_precision.Name = "tp_precision"
        Me.tp_precision.Padding = New System.Windows.Forms.Padding(3)
        Me.tp_precision.Size = New System.Drawing.Size(433, 307)
        Me.tp_precision.TabIndex = 4
        Me.tp_precision.Text = "prec"
        Me.tp_precision.UseVisualStyleBackColor = True
        '
        'Pa_precision_fliprange
        '
        Me.Pa_precision_fliprange.Controls.Add(Me.Label25)
        Me.Pa_precision_fliprange.Controls.Add(Me.NUD_fliprange)
        Me.Pa_precision_fliprange.Location = New System.Drawing.Point(23, 187)
        Me.Pa_precision_fliprange.Name = "Pa_precision_fliprange"
        Me.Pa_precision_fliprange.Size = New System.Drawing.Size(385, 37)
        Me.Pa_precision_fliprange.TabIndex = 106
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(3, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(249, 36)
        Me.Label25.TabIndex = 10
        Me.Label25.Text = "Distanza massima per Correzione errori di Entrata/Uscita (minuti)"
        '
        'NUD_fliprange
        '
        Me.NUD_fliprange.Location = New System.Drawing.Point(261, 6)
        Me.NUD_fliprange.Maximum = New Decimal(New Integer() {480, 0, 0, 0})
        Me.NUD_fliprange.Name = "NUD_fliprange"
        Me.NUD_fliprange.Size = New System.Drawing.Size(60, 25)
        Me.NUD_fliprange.TabIndex = 9
        Me.NUD_fliprange.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(40, 145)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(386, 39)
        Me.Label16.TabIndex = 105
        Me.Label16.Text = "Le marcature verranno generate automaticamente, come da orario." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "E' possibile marc" &
    "are manualmente per variazioni di orario."
        '
        'RB_Precision_Off
        '
        Me.RB_Precision_Off.AutoSize = True
        Me.RB_Precision_Off.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB_Precision_Off.Location = New System.Drawing.Point(23, 123)
        Me.RB_Precision_Off.Name = "RB_Precision_Off"
        Me.RB_Precision_Off.Size = New System.Drawing.Size(157, 21)
        Me.RB_Precision_Off.TabIndex = 4
        Me.RB_Precision_Off.Text = "Marcatura Facoltativa"
        Me.RB_Precision_Off.UseVisualStyleBackColor = True
        '
        'bu_precision_prev
        '
        Me.bu_precision_prev.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bu_precision_prev.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bu_precision_prev.FlatAppearance.BorderSize = 0
        Me.bu_precision_prev.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bu_precision_prev.Font = New System.Drawing.Font("Dax-Regular", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_precision_prev.ForeColor = System.Drawing.Color.DimGray
        Me.bu_precision_prev.Image = My.Resources.Resources.indietro
        Me.bu_precision_prev.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bu_precision_prev.Location = New System.Drawing.Point(23, 229)
        Me.bu_precision_prev.Name = "bu_precision_prev"
        Me.bu_precision_prev.Size = New System.Drawing.Size(76, 69)
        Me.bu_precision_prev.TabIndex = 98
        Me.bu_precision_prev.Text = "Indietro"
        Me.bu_precision_prev.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bu_precision_prev.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(40, 29)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(385, 20)
        Me.Label13.TabIndex = 103
        Me.Label13.Text = "Nessuna correzione sugli errori di marcatura"
        '
        'bu_precision_next
        '
        Me.bu_precision_next.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bu_precision_next.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bu_precision_next.FlatAppearance.BorderSize = 0
        Me.bu_precision_next.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bu_precision_next.Font = New System.Drawing.Font("Dax-Regular", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_precision_next.ForeColor = System.Drawing.Color.DimGray
        Me.bu_precision_next.Image = My.Resources.Resources.avanti
        Me.bu_precision_next.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bu_precision_next.Location = New System.Drawing.Point(332, 229)
        Me.bu_precision_next.Name = "bu_precision_next"
        Me.bu_precision_next.Size = New System.Drawing.Size(76, 69)
        Me.bu_precision_next.TabIndex = 99
        Me.bu_precision_next.Text = "Avanti"
        Me.bu_precision_next.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bu_precision_next.UseVisualStyleBackColor = True
        '
        'RB_Precision_Max
        '
        Me.RB_Precision_Max.AutoSize = True
        Me.RB_Precision_Max.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB_Precision_Max.Location = New System.Drawing.Point(23, 7)
        Me.RB_Precision_Max.Name = "RB_Precision_Max"
        Me.RB_Precision_Max.Size = New System.Drawing.Size(144, 21)
        Me.RB_Precision_Max.TabIndex = 1
        Me.RB_Precision_Max.Text = "Massima Precisione"
        Me.RB_Precision_Max.UseVisualStyleBackColor = True
        '
        'RB_Precision_Half
        '
        Me.RB_Precision_Half.AutoSize = True
        Me.RB_Precision_Half.Checked = True
        Me.RB_Precision_Half.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB_Precision_Half.Location = New System.Drawing.Point(23, 52)
        Me.RB_Precision_Half.Name = "RB_Precision_Half"
        Me.RB_Precision_Half.Size = New System.Drawing.Size(150, 21)
        Me.RB_Precision_Half.TabIndex = 2
        Me.RB_Precision_Half.TabStop = True
        Me.RB_Precision_Half.Text = "Precisione Moderata"
        Me.RB_Precision_Half.UseVisualStyleBackColor = True
        '
        'Pa_precision_partial
        '
        Me.Pa_precision_partial.Controls.Add(Me.chb_Precision_fill)
        Me.Pa_precision_partial.Controls.Add(Me.chb_Precision_flip)
        Me.Pa_precision_partial.Location = New System.Drawing.Point(43, 71)
        Me.Pa_precision_partial.Name = "Pa_precision_partial"
        Me.Pa_precision_partial.Size = New System.Drawing.Size(350, 47)
        Me.Pa_precision_partial.TabIndex = 3
        '
        'chb_Precision_fill
        '
        Me.chb_Precision_fill.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chb_Precision_fill.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic)
        Me.chb_Precision_fill.Location = New System.Drawing.Point(0, 2)
        Me.chb_Precision_fill.Name = "chb_Precision_fill"
        Me.chb_Precision_fill.Size = New System.Drawing.Size(348, 25)
        Me.chb_Precision_fill.TabIndex = 1
        Me.chb_Precision_fill.Text = "Chiusura automatica segmenti di lavoro"
        Me.chb_Precision_fill.UseVisualStyleBackColor = True
        '
        'chb_Precision_flip
        '
        Me.chb_Precision_flip.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chb_Precision_flip.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic)
        Me.chb_Precision_flip.Location = New System.Drawing.Point(0, 25)
        Me.chb_Precision_flip.Name = "chb_Precision_flip"
        Me.chb_Precision_flip.Size = New System.Drawing.Size(348, 20)
        Me.chb_Precision_flip.TabIndex = 2
        Me.chb_Precision_flip.Text = "Correzione errori di direzione Entrata/Uscita"
        Me.chb_Precision_flip.UseVisualStyleBackColor = True
        '
        'tp_name
        '
        Me.tp_name.Controls.Add(Me.bu_name_prev)
        Me.tp_name.Controls.Add(Me.bu_name_next)
        Me.tp_name.Controls.Add(Me.Panel6)
        Me.tp_name.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tp_name.Location = New System.Drawing.Point(4, 27)
        Me.tp_name.Name = "tp_name"
        Me.tp_name.Padding = New System.Windows.Forms.Padding(3)
        Me.tp_name.Size = New System.Drawing.Size(433, 307)
        Me.tp_name.TabIndex = 5
        Me.tp_name.Text = "tp_name"
        Me.tp_name.UseVisualStyleBackColor = True
        '
        'bu_name_prev
        '
        Me.bu_name_prev.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bu_name_prev.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bu_name_prev.FlatAppearance.BorderSize = 0
        Me.bu_name_prev.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bu_name_prev.Font = New System.Drawing.Font("Dax-Regular", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_name_prev.ForeColor = System.Drawing.Color.DimGray
        Me.bu_name_prev.Image = My.Resources.Resources.indietro
        Me.bu_name_prev.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bu_name_prev.Location = New System.Drawing.Point(23, 229)
        Me.bu_name_prev.Name = "bu_name_prev"
        Me.bu_name_prev.Size = New System.Drawing.Size(76, 69)
        Me.bu_name_prev.TabIndex = 99
        Me.bu_name_prev.Text = "Indietro"
        Me.bu_name_prev.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bu_name_prev.UseVisualStyleBackColor = True
        '
        'bu_name_next
        '
        Me.bu_name_next.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bu_name_next.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bu_name_next.FlatAppearance.BorderSize = 0
        Me.bu_name_next.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bu_name_next.Font = New System.Drawing.Font("Dax-Regular", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_name_next.ForeColor = System.Drawing.Color.DimGray
        Me.bu_name_next.Image = My.Resources.Resources.avanti
        Me.bu_name_next.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bu_name_next.Location = New System.Drawing.Point(332, 229)
        Me.bu_name_next.Name = "bu_name_next"
        Me.bu_name_next.Size = New System.Drawing.Size(76, 69)
        Me.bu_name_next.TabIndex = 100
        Me.bu_name_next.Text = "Avanti"
        Me.bu_name_next.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bu_name_next.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel6.Controls.Add(Me.Label7)
        Me.Panel6.Controls.Add(Me.PictureBox7)
        Me.Panel6.Controls.Add(Me.labNome)
        Me.Panel6.Controls.Add(Me.tb_name_short)
        Me.Panel6.Controls.Add(Me.tb_name_long)
        Me.Panel6.Location = New System.Drawing.Point(23, 18)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(385, 84)
        Me.Panel6.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(332, 22)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(36, 17)
        Me.Label7.TabIndex = 89
        Me.Label7.Text = "Sigla"
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = My.Resources.Resources.pen_and_paper_64
        Me.PictureBox7.InitialImage = Nothing
        Me.PictureBox7.Location = New System.Drawing.Point(11, 12)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox7.TabIndex = 9
        Me.PictureBox7.TabStop = False
        '
        'labNome
        '
        Me.labNome.AutoSize = True
        Me.labNome.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labNome.Location = New System.Drawing.Point(84, 22)
        Me.labNome.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.labNome.Name = "labNome"
        Me.labNome.Size = New System.Drawing.Size(87, 17)
        Me.labNome.TabIndex = 88
        Me.labNome.Text = "Nome Orario"
        '
        'tb_name_short
        '
        Me.tb_name_short.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_name_short.Location = New System.Drawing.Point(327, 43)
        Me.tb_name_short.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.tb_name_short.MaxLength = 4
        Me.tb_name_short.Name = "tb_name_short"
        Me.tb_name_short.Size = New System.Drawing.Size(54, 25)
        Me.tb_name_short.TabIndex = 2
        Me.tb_name_short.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tb_name_long
        '
        Me.tb_name_long.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_name_long.Location = New System.Drawing.Point(86, 43)
        Me.tb_name_long.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.tb_name_long.MaxLength = 50
        Me.tb_name_long.Name = "tb_name_long"
        Me.tb_name_long.Size = New System.Drawing.Size(237, 25)
        Me.tb_name_long.TabIndex = 1
        '
        'TSB_Valore_Giorno
        '
        Me.TSB_Valore_Giorno.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TSB_Valore_Giorno.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSB_Valore_Giorno.Location = New System.Drawing.Point(156, 78)
        Me.TSB_Valore_Giorno.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TSB_Valore_Giorno.MaxHours = 16
        Me.TSB_Valore_Giorno.MaxTime = System.TimeSpan.Parse("16:00:00")
        Me.TSB_Valore_Giorno.Name = "TSB_Valore_Giorno"
        Me.TSB_Valore_Giorno.Size = New System.Drawing.Size(52, 22)
        Me.TSB_Valore_Giorno.TabIndex = 2
        Me.TSB_Valore_Giorno.Tag = "1"
        Me.TSB_Valore_Giorno.Value = System.TimeSpan.Parse("00:00:00")
        '
        'frmTimeTable_Wizard
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(441, 338)
        Me.Controls.Add(Me.tc_wizard)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.MinimizeBox = False
        Me.Name = "frmTimeTable_Wizard"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Creazione Guidata Nuovo Orario"
        Me.tc_wizard.ResumeLayout(false)
        Me.tp_start.ResumeLayout(false)
        Me.Panel2.ResumeLayout(false)
        Me.Panel2.PerformLayout
        CType(Me.PictureBox2,System.ComponentModel.ISupportInitialize).EndInit
        Me.Panel1.ResumeLayout(false)
        Me.Panel1.PerformLayout
        CType(Me.PictureBox1,System.ComponentModel.ISupportInitialize).EndInit
        Me.tp_timetype.ResumeLayout(false)
        Me.Panel4.ResumeLayout(false)
        Me.Panel4.PerformLayout
        CType(Me.pb_timetype_flex_weekly,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.nud_timetype_flex_part,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.pb_timetype_flex_part,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.pb_timetype_flex_daily,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.pb_timetype_fixed,System.ComponentModel.ISupportInitialize).EndInit
        Me.tp_pause.ResumeLayout(false)
        Me.Panel3.ResumeLayout(false)
        Me.Panel3.PerformLayout
        CType(Me.PictureBox6,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.PictureBox8,System.ComponentModel.ISupportInitialize).EndInit
        Me.tp_pause_opt.ResumeLayout(false)
        Me.Panel5.ResumeLayout(false)
        Me.Panel5.PerformLayout
        CType(Me.pb_pause_flex,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.PictureBox9,System.ComponentModel.ISupportInitialize).EndInit
        Me.tp_week.ResumeLayout(false)
        Me.Panel7.ResumeLayout(false)
        Me.Panel7.PerformLayout
        CType(Me.TUD_week,System.ComponentModel.ISupportInitialize).EndInit
        Me.tp_precision.ResumeLayout(false)
        Me.tp_precision.PerformLayout
        Me.Pa_precision_fliprange.ResumeLayout(false)
        CType(Me.NUD_fliprange,System.ComponentModel.ISupportInitialize).EndInit
        Me.Pa_precision_partial.ResumeLayout(false)
        Me.tp_name.ResumeLayout(false)
        Me.Panel6.ResumeLayout(false)
        Me.Panel6.PerformLayout
        CType(Me.PictureBox7,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents tc_wizard As System.Windows.Forms.TabControl
    Friend WithEvents tp_start As System.Windows.Forms.TabPage
    Friend WithEvents tp_timetype As System.Windows.Forms.TabPage
    Friend WithEvents rb_start_wizard As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents rb_start_free As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents bu_start_next As System.Windows.Forms.Button
    Friend WithEvents bu_timetype_prev As System.Windows.Forms.Button
    Friend WithEvents bu_timetype_next As System.Windows.Forms.Button
    Friend WithEvents tp_pause As System.Windows.Forms.TabPage
    Friend WithEvents bu_pause_prev As System.Windows.Forms.Button
    Friend WithEvents bu_pause_next As System.Windows.Forms.Button
    Friend WithEvents rb_timetype_flex_daily As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents rb_timetype_fixed As System.Windows.Forms.RadioButton
    Friend WithEvents pb_timetype_fixed As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pb_timetype_flex_daily As System.Windows.Forms.PictureBox
    Friend WithEvents rb_timetype_flex_part As System.Windows.Forms.RadioButton
    Friend WithEvents pb_timetype_flex_part As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents nud_timetype_flex_part As System.Windows.Forms.NumericUpDown
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents rb_pause_no As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents rb_pause_yes As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents tp_pause_opt As System.Windows.Forms.TabPage
    Friend WithEvents tp_precision As System.Windows.Forms.TabPage
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents chb_pause_flex As System.Windows.Forms.CheckBox
    Friend WithEvents chb_pause_must_record As System.Windows.Forms.CheckBox
    Friend WithEvents pb_pause_flex As System.Windows.Forms.PictureBox
    Friend WithEvents la_pause_flex As System.Windows.Forms.Label
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents bu_pause_opt_prev As System.Windows.Forms.Button
    Friend WithEvents bu_pause_opt_next As System.Windows.Forms.Button
    Friend WithEvents bu_precision_prev As System.Windows.Forms.Button
    Friend WithEvents bu_precision_next As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents RB_Precision_Off As System.Windows.Forms.RadioButton
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents RB_Precision_Max As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Precision_Half As System.Windows.Forms.RadioButton
    Friend WithEvents Pa_precision_partial As System.Windows.Forms.Panel
    Friend WithEvents chb_Precision_fill As System.Windows.Forms.CheckBox
    Friend WithEvents chb_Precision_flip As System.Windows.Forms.CheckBox
    Friend WithEvents tp_name As System.Windows.Forms.TabPage
    Friend WithEvents bu_name_prev As System.Windows.Forms.Button
    Friend WithEvents bu_name_next As System.Windows.Forms.Button
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents labNome As System.Windows.Forms.Label
    Friend WithEvents tb_name_short As System.Windows.Forms.TextBox
    Friend WithEvents tb_name_long As System.Windows.Forms.TextBox
    Friend WithEvents Pa_precision_fliprange As System.Windows.Forms.Panel
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents NUD_fliprange As System.Windows.Forms.NumericUpDown
    Friend WithEvents pb_timetype_flex_weekly As System.Windows.Forms.PictureBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents rb_timetype_flex_weekly As System.Windows.Forms.RadioButton
    Friend WithEvents tp_week As System.Windows.Forms.TabPage
    Friend WithEvents bu_week_back As System.Windows.Forms.Button
    Friend WithEvents bu_week_next As System.Windows.Forms.Button
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TUD_week As ToolKit.Controls.TimeUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents lw_week_days As System.Windows.Forms.ListView
    Friend WithEvents TSB_Valore_Giorno As galnoTo.TimeSpanBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
End Class
