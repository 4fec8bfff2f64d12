<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDevice_QVisio_QR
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
        Me.components = New System.ComponentModel.Container()
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Anna (anna@posta.example)")
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Luca (luca@posta.example)")
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Anna (anna@posta.example)")
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Luca (luca@posta.example)")
        Me.tc_qr = New System.Windows.Forms.TabControl()
        Me.tp_validita = New System.Windows.Forms.TabPage()
        Me.cb_titolo_qr = New System.Windows.Forms.ComboBox()
        Me.cb_title_remember = New System.Windows.Forms.CheckBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.NUD_accessi_n = New System.Windows.Forms.NumericUpDown()
        Me.rb_accessi_illimitati = New System.Windows.Forms.RadioButton()
        Me.rb_accessi_n = New System.Windows.Forms.RadioButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.dt_giorno_fine = New System.Windows.Forms.DateTimePicker()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.dt_ore_fine = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.dt_min_fine = New System.Windows.Forms.DateTimePicker()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.dt_min_inizio = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dt_ore_inizio = New System.Windows.Forms.DateTimePicker()
        Me.dt_giorno_inizio = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tp_devices = New System.Windows.Forms.TabPage()
        Me.bu_dev_desel = New System.Windows.Forms.Button()
        Me.bu_dev_sel = New System.Windows.Forms.Button()
        Me.lw_devices = New System.Windows.Forms.ListView()
        Me.tp_struttura = New System.Windows.Forms.TabPage()
        Me.bu_logo_custom = New System.Windows.Forms.Button()
        Me.pb_logo_custom = New System.Windows.Forms.PictureBox()
        Me.pb_logo_ia = New System.Windows.Forms.PictureBox()
        Me.rb_logo_custom = New System.Windows.Forms.RadioButton()
        Me.rb_logo_ia = New System.Windows.Forms.RadioButton()
        Me.tp_email = New System.Windows.Forms.TabPage()
        Me.ckb_nota_email = New System.Windows.Forms.CheckBox()
        Me.bu_dest_del = New System.Windows.Forms.Button()
        Me.bu_dest_edit = New System.Windows.Forms.Button()
        Me.bu_dest_add = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.rb_qrformat_pdf = New System.Windows.Forms.RadioButton()
        Me.rb_qrformat_jpg = New System.Windows.Forms.RadioButton()
        Me.tb_nota_destinatari = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lw_destinatari_outside = New System.Windows.Forms.ListView()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lw_destinatari = New System.Windows.Forms.ListView()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.tp_qnt = New System.Windows.Forms.TabPage()
        Me.pa_qnt_directprint = New System.Windows.Forms.Panel()
        Me.Bu_DirectPrint = New System.Windows.Forms.Button()
        Me.NUD_DirectPrint = New System.Windows.Forms.NumericUpDown()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.bu_send_email = New System.Windows.Forms.Button()
        Me.bu_print_qrcard = New System.Windows.Forms.Button()
        Me.Preview = New System.Windows.Forms.Button()
        Me.pb_preview = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.tipQR = New System.Windows.Forms.ToolTip(Me.components)
        Me.pPlus_trial = New System.Windows.Forms.Panel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.pPlus_off = New System.Windows.Forms.Panel()
        Me.linkPlus = New System.Windows.Forms.LinkLabel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.tc_qr.SuspendLayout()
        Me.tp_validita.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.NUD_accessi_n, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tp_devices.SuspendLayout()
        Me.tp_struttura.SuspendLayout()
        CType(Me.pb_logo_custom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_logo_ia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tp_email.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.tp_qnt.SuspendLayout()
        Me.pa_qnt_directprint.SuspendLayout()
        CType(Me.NUD_DirectPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_preview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pPlus_trial.SuspendLayout()
        Me.pPlus_off.SuspendLayout()
        Me.SuspendLayout()
        '
        'tc_qr
        '
        Me.tc_qr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tc_qr.Controls.Add(Me.tp_validita)
        Me.tc_qr.Controls.Add(Me.tp_devices)
        Me.tc_qr.Controls.Add(Me.tp_struttura)
        Me.tc_qr.Controls.Add(Me.tp_email)
        Me.tc_qr.Controls.Add(Me.tp_qnt)
        Me.tc_qr.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tc_qr.ItemSize = New System.Drawing.Size(115, 25)
        Me.tc_qr.Location = New System.Drawing.Point(6, 6)
        Me.tc_qr.Name = "tc_qr"
        Me.tc_qr.SelectedIndex = 0
        Me.tc_qr.Size = New System.Drawing.Size(600, 463)
        Me.tc_qr.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tc_qr.TabIndex = 1
        '
        'tp_validita
        '
        Me.tp_validita.Controls.Add(Me.cb_titolo_qr)
        Me.tp_validita.Controls.Add(Me.cb_title_remember)
        Me.tp_validita.Controls.Add(Me.Panel4)
        Me.tp_validita.Controls.Add(Me.Panel3)
        Me.tp_validita.Controls.Add(Me.Panel1)
        Me.tp_validita.Controls.Add(Me.Label2)
        Me.tp_validita.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tp_validita.Location = New System.Drawing.Point(4, 29)
        Me.tp_validita.Name = "tp_validita"
        Me.tp_validita.Padding = New System.Windows.Forms.Padding(3)
        Me.tp_validita.Size = New System.Drawing.Size(592, 430)
        Me.tp_validita.TabIndex = 0
        Me.tp_validita.Text = "Validità"
        Me.tp_validita.UseVisualStyleBackColor = True
        '
        'cb_titolo_qr
        '
        Me.cb_titolo_qr.FormattingEnabled = True
        Me.cb_titolo_qr.Location = New System.Drawing.Point(13, 318)
        Me.cb_titolo_qr.MaxLength = 50
        Me.cb_titolo_qr.Name = "cb_titolo_qr"
        Me.cb_titolo_qr.Size = New System.Drawing.Size(564, 26)
        Me.cb_titolo_qr.TabIndex = 21
        '
        'cb_title_remember
        '
        Me.cb_title_remember.AutoSize = True
        Me.cb_title_remember.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_title_remember.Location = New System.Drawing.Point(29, 348)
        Me.cb_title_remember.Name = "cb_title_remember"
        Me.cb_title_remember.Size = New System.Drawing.Size(303, 20)
        Me.cb_title_remember.TabIndex = 22
        Me.cb_title_remember.Text = "Riproponi questo titolo per la prossima QR-Card"
        Me.cb_title_remember.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.AliceBlue
        Me.Panel4.Controls.Add(Me.Label1)
        Me.Panel4.Controls.Add(Me.Panel2)
        Me.Panel4.Location = New System.Drawing.Point(13, 244)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(438, 37)
        Me.Panel4.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(14, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 18)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Accessi consentiti:"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.NUD_accessi_n)
        Me.Panel2.Controls.Add(Me.rb_accessi_illimitati)
        Me.Panel2.Controls.Add(Me.rb_accessi_n)
        Me.Panel2.Location = New System.Drawing.Point(252, 5)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(171, 28)
        Me.Panel2.TabIndex = 8
        '
        'NUD_accessi_n
        '
        Me.NUD_accessi_n.Enabled = False
        Me.NUD_accessi_n.Location = New System.Drawing.Point(23, 2)
        Me.NUD_accessi_n.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.NUD_accessi_n.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NUD_accessi_n.Name = "NUD_accessi_n"
        Me.NUD_accessi_n.Size = New System.Drawing.Size(46, 26)
        Me.NUD_accessi_n.TabIndex = 2
        Me.NUD_accessi_n.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUD_accessi_n.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'rb_accessi_illimitati
        '
        Me.rb_accessi_illimitati.AutoSize = True
        Me.rb_accessi_illimitati.Location = New System.Drawing.Point(90, 3)
        Me.rb_accessi_illimitati.Name = "rb_accessi_illimitati"
        Me.rb_accessi_illimitati.Size = New System.Drawing.Size(77, 22)
        Me.rb_accessi_illimitati.TabIndex = 3
        Me.rb_accessi_illimitati.TabStop = True
        Me.rb_accessi_illimitati.Text = "Illimitati"
        Me.rb_accessi_illimitati.UseVisualStyleBackColor = True
        '
        'rb_accessi_n
        '
        Me.rb_accessi_n.Location = New System.Drawing.Point(3, 3)
        Me.rb_accessi_n.Name = "rb_accessi_n"
        Me.rb_accessi_n.Size = New System.Drawing.Size(19, 22)
        Me.rb_accessi_n.TabIndex = 1
        Me.rb_accessi_n.TabStop = True
        Me.rb_accessi_n.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.AliceBlue
        Me.Panel3.Controls.Add(Me.Label15)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.dt_giorno_fine)
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Controls.Add(Me.dt_ore_fine)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.dt_min_fine)
        Me.Panel3.Location = New System.Drawing.Point(13, 130)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(438, 106)
        Me.Panel3.TabIndex = 12
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.DimGray
        Me.Label15.Location = New System.Drawing.Point(200, 10)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(223, 16)
        Me.Label15.TabIndex = 18
        Me.Label15.Text = "Validità massima: 170 giorni e 15 ore"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(31, 38)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 18)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Giorno"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(42, 19)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Fine"
        '
        'dt_giorno_fine
        '
        Me.dt_giorno_fine.Location = New System.Drawing.Point(101, 34)
        Me.dt_giorno_fine.Name = "dt_giorno_fine"
        Me.dt_giorno_fine.Size = New System.Drawing.Size(322, 26)
        Me.dt_giorno_fine.TabIndex = 11
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(182, 70)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(33, 18)
        Me.Label11.TabIndex = 17
        Me.Label11.Text = "Min"
        '
        'dt_ore_fine
        '
        Me.dt_ore_fine.CustomFormat = "HH"
        Me.dt_ore_fine.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dt_ore_fine.Location = New System.Drawing.Point(101, 67)
        Me.dt_ore_fine.Name = "dt_ore_fine"
        Me.dt_ore_fine.ShowUpDown = True
        Me.dt_ore_fine.Size = New System.Drawing.Size(45, 26)
        Me.dt_ore_fine.TabIndex = 12
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(52, 70)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(34, 18)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Ora"
        '
        'dt_min_fine
        '
        Me.dt_min_fine.CustomFormat = "mm"
        Me.dt_min_fine.Enabled = False
        Me.dt_min_fine.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dt_min_fine.Location = New System.Drawing.Point(229, 67)
        Me.dt_min_fine.Name = "dt_min_fine"
        Me.dt_min_fine.ShowUpDown = True
        Me.dt_min_fine.Size = New System.Drawing.Size(45, 26)
        Me.dt_min_fine.TabIndex = 14
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.AliceBlue
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.dt_min_inizio)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.dt_ore_inizio)
        Me.Panel1.Controls.Add(Me.dt_giorno_inizio)
        Me.Panel1.Location = New System.Drawing.Point(13, 16)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(438, 106)
        Me.Panel1.TabIndex = 11
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(182, 68)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(33, 18)
        Me.Label12.TabIndex = 20
        Me.Label12.Text = "Min"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(52, 68)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(34, 18)
        Me.Label13.TabIndex = 19
        Me.Label13.Text = "Ora"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(31, 36)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(55, 18)
        Me.Label14.TabIndex = 18
        Me.Label14.Text = "Giorno"
        '
        'dt_min_inizio
        '
        Me.dt_min_inizio.CustomFormat = "mm"
        Me.dt_min_inizio.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dt_min_inizio.Location = New System.Drawing.Point(231, 65)
        Me.dt_min_inizio.Name = "dt_min_inizio"
        Me.dt_min_inizio.ShowUpDown = True
        Me.dt_min_inizio.Size = New System.Drawing.Size(50, 26)
        Me.dt_min_inizio.TabIndex = 13
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(13, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(50, 19)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Inizio"
        '
        'dt_ore_inizio
        '
        Me.dt_ore_inizio.CustomFormat = "HH"
        Me.dt_ore_inizio.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dt_ore_inizio.Location = New System.Drawing.Point(102, 65)
        Me.dt_ore_inizio.Name = "dt_ore_inizio"
        Me.dt_ore_inizio.ShowUpDown = True
        Me.dt_ore_inizio.Size = New System.Drawing.Size(50, 26)
        Me.dt_ore_inizio.TabIndex = 6
        '
        'dt_giorno_inizio
        '
        Me.dt_giorno_inizio.Location = New System.Drawing.Point(102, 32)
        Me.dt_giorno_inizio.Name = "dt_giorno_inizio"
        Me.dt_giorno_inizio.Size = New System.Drawing.Size(321, 26)
        Me.dt_giorno_inizio.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(26, 296)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(198, 18)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Note / Titolo su QR-Card"
        '
        'tp_devices
        '
        Me.tp_devices.Controls.Add(Me.bu_dev_desel)
        Me.tp_devices.Controls.Add(Me.bu_dev_sel)
        Me.tp_devices.Controls.Add(Me.lw_devices)
        Me.tp_devices.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tp_devices.Location = New System.Drawing.Point(4, 29)
        Me.tp_devices.Name = "tp_devices"
        Me.tp_devices.Padding = New System.Windows.Forms.Padding(3)
        Me.tp_devices.Size = New System.Drawing.Size(592, 430)
        Me.tp_devices.TabIndex = 1
        Me.tp_devices.Text = "Dispositivi"
        Me.tp_devices.UseVisualStyleBackColor = True
        '
        'bu_dev_desel
        '
        Me.bu_dev_desel.Image = My.Resources.Resources.deselect_all
        Me.bu_dev_desel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bu_dev_desel.Location = New System.Drawing.Point(176, 357)
        Me.bu_dev_desel.Name = "bu_dev_desel"
        Me.bu_dev_desel.Size = New System.Drawing.Size(159, 60)
        Me.bu_dev_desel.TabIndex = 23
        Me.bu_dev_desel.Text = "Deseleziona" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Tutti"
        Me.bu_dev_desel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bu_dev_desel.UseVisualStyleBackColor = True
        '
        'bu_dev_sel
        '
        Me.bu_dev_sel.Image = My.Resources.Resources.select_all
        Me.bu_dev_sel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bu_dev_sel.Location = New System.Drawing.Point(6, 357)
        Me.bu_dev_sel.Name = "bu_dev_sel"
        Me.bu_dev_sel.Size = New System.Drawing.Size(159, 60)
        Me.bu_dev_sel.TabIndex = 22
        Me.bu_dev_sel.Text = "Seleziona" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Tutti"
        Me.bu_dev_sel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bu_dev_sel.UseVisualStyleBackColor = True
        '
        'lw_devices
        '
        Me.lw_devices.CheckBoxes = True
        Me.lw_devices.HideSelection = False
        ListViewItem1.StateImageIndex = 0
        ListViewItem2.StateImageIndex = 0
        Me.lw_devices.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2})
        Me.lw_devices.Location = New System.Drawing.Point(6, 6)
        Me.lw_devices.Name = "lw_devices"
        Me.lw_devices.Size = New System.Drawing.Size(509, 345)
        Me.lw_devices.TabIndex = 21
        Me.lw_devices.UseCompatibleStateImageBehavior = False
        '
        'tp_struttura
        '
        Me.tp_struttura.Controls.Add(Me.bu_logo_custom)
        Me.tp_struttura.Controls.Add(Me.pb_logo_custom)
        Me.tp_struttura.Controls.Add(Me.pb_logo_ia)
        Me.tp_struttura.Controls.Add(Me.rb_logo_custom)
        Me.tp_struttura.Controls.Add(Me.rb_logo_ia)
        Me.tp_struttura.Location = New System.Drawing.Point(4, 29)
        Me.tp_struttura.Name = "tp_struttura"
        Me.tp_struttura.Padding = New System.Windows.Forms.Padding(3)
        Me.tp_struttura.Size = New System.Drawing.Size(592, 430)
        Me.tp_struttura.TabIndex = 3
        Me.tp_struttura.Text = "Struttura"
        Me.tp_struttura.UseVisualStyleBackColor = True
        '
        'bu_logo_custom
        '
        Me.bu_logo_custom.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bu_logo_custom.FlatAppearance.BorderSize = 0
        Me.bu_logo_custom.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightCyan
        Me.bu_logo_custom.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Azure
        Me.bu_logo_custom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bu_logo_custom.Image = My.Resources.Resources.open_file_icon_24x24
        Me.bu_logo_custom.Location = New System.Drawing.Point(254, 204)
        Me.bu_logo_custom.Name = "bu_logo_custom"
        Me.bu_logo_custom.Size = New System.Drawing.Size(32, 32)
        Me.bu_logo_custom.TabIndex = 33
        Me.bu_logo_custom.UseVisualStyleBackColor = True
        '
        'pb_logo_custom
        '
        Me.pb_logo_custom.Cursor = System.Windows.Forms.Cursors.Default
        Me.pb_logo_custom.Location = New System.Drawing.Point(17, 241)
        Me.pb_logo_custom.Name = "pb_logo_custom"
        Me.pb_logo_custom.Size = New System.Drawing.Size(476, 128)
        Me.pb_logo_custom.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pb_logo_custom.TabIndex = 3
        Me.pb_logo_custom.TabStop = False
        '
        'pb_logo_ia
        '
        Me.pb_logo_ia.Image = My.Resources.Resources.logo_lannevex_eu
        Me.pb_logo_ia.Location = New System.Drawing.Point(17, 55)
        Me.pb_logo_ia.Name = "pb_logo_ia"
        Me.pb_logo_ia.Size = New System.Drawing.Size(476, 128)
        Me.pb_logo_ia.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pb_logo_ia.TabIndex = 2
        Me.pb_logo_ia.TabStop = False
        '
        'rb_logo_custom
        '
        Me.rb_logo_custom.AutoSize = True
        Me.rb_logo_custom.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rb_logo_custom.Location = New System.Drawing.Point(17, 213)
        Me.rb_logo_custom.Name = "rb_logo_custom"
        Me.rb_logo_custom.Size = New System.Drawing.Size(231, 22)
        Me.rb_logo_custom.TabIndex = 32
        Me.rb_logo_custom.TabStop = True
        Me.rb_logo_custom.Text = "Usa Logo Personalizzato :"
        Me.rb_logo_custom.UseVisualStyleBackColor = True
        '
        'rb_logo_ia
        '
        Me.rb_logo_ia.AutoSize = True
        Me.rb_logo_ia.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rb_logo_ia.Location = New System.Drawing.Point(17, 27)
        Me.rb_logo_ia.Name = "rb_logo_ia"
        Me.rb_logo_ia.Size = New System.Drawing.Size(178, 22)
        Me.rb_logo_ia.TabIndex = 31
        Me.rb_logo_ia.TabStop = True
        Me.rb_logo_ia.Text = "Usa Logo lanneVex :"
        Me.rb_logo_ia.UseVisualStyleBackColor = True
        '
        'tp_email
        '
        Me.tp_email.Controls.Add(Me.ckb_nota_email)
        Me.tp_email.Controls.Add(Me.bu_dest_del)
        Me.tp_email.Controls.Add(Me.bu_dest_edit)
        Me.tp_email.Controls.Add(Me.bu_dest_add)
        Me.tp_email.Controls.Add(Me.Label10)
        Me.tp_email.Controls.Add(Me.Panel6)
        Me.tp_email.Controls.Add(Me.tb_nota_destinatari)
        Me.tp_email.Controls.Add(Me.Label8)
        Me.tp_email.Controls.Add(Me.lw_destinatari_outside)
        Me.tp_email.Controls.Add(Me.Label3)
        Me.tp_email.Controls.Add(Me.lw_destinatari)
        Me.tp_email.Controls.Add(Me.Label9)
        Me.tp_email.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tp_email.Location = New System.Drawing.Point(4, 29)
        Me.tp_email.Name = "tp_email"
        Me.tp_email.Padding = New System.Windows.Forms.Padding(3)
        Me.tp_email.Size = New System.Drawing.Size(592, 430)
        Me.tp_email.TabIndex = 2
        Me.tp_email.Text = "Email"
        Me.tp_email.UseVisualStyleBackColor = True
        '
        'ckb_nota_email
        '
        Me.ckb_nota_email.AutoSize = True
        Me.ckb_nota_email.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckb_nota_email.Location = New System.Drawing.Point(33, 407)
        Me.ckb_nota_email.Name = "ckb_nota_email"
        Me.ckb_nota_email.Size = New System.Drawing.Size(271, 20)
        Me.ckb_nota_email.TabIndex = 48
        Me.ckb_nota_email.Text = "Riproponi la nota per la prossima QR-Card"
        Me.ckb_nota_email.UseVisualStyleBackColor = True
        '
        'bu_dest_del
        '
        Me.bu_dest_del.Image = My.Resources.Resources.remove_1_16x16
        Me.bu_dest_del.Location = New System.Drawing.Point(373, 277)
        Me.bu_dest_del.Name = "bu_dest_del"
        Me.bu_dest_del.Size = New System.Drawing.Size(32, 32)
        Me.bu_dest_del.TabIndex = 46
        Me.tipQR.SetToolTip(Me.bu_dest_del, "Rimuovi destinatario")
        Me.bu_dest_del.UseVisualStyleBackColor = True
        '
        'bu_dest_edit
        '
        Me.bu_dest_edit.Image = My.Resources.Resources.edit_8_16x16
        Me.bu_dest_edit.Location = New System.Drawing.Point(373, 242)
        Me.bu_dest_edit.Name = "bu_dest_edit"
        Me.bu_dest_edit.Size = New System.Drawing.Size(32, 32)
        Me.bu_dest_edit.TabIndex = 45
        Me.tipQR.SetToolTip(Me.bu_dest_edit, "Modifica destinatario")
        Me.bu_dest_edit.UseVisualStyleBackColor = True
        '
        'bu_dest_add
        '
        Me.bu_dest_add.Image = My.Resources.Resources.add_4_16x16
        Me.bu_dest_add.Location = New System.Drawing.Point(373, 207)
        Me.bu_dest_add.Name = "bu_dest_add"
        Me.bu_dest_add.Size = New System.Drawing.Size(32, 32)
        Me.bu_dest_add.TabIndex = 44
        Me.tipQR.SetToolTip(Me.bu_dest_add, "Aggiungi destinatario")
        Me.bu_dest_add.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label10.Location = New System.Drawing.Point(6, 14)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(145, 18)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "Destinatari"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.rb_qrformat_pdf)
        Me.Panel6.Controls.Add(Me.rb_qrformat_jpg)
        Me.Panel6.Location = New System.Drawing.Point(426, 207)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(144, 98)
        Me.Panel6.TabIndex = 42
        '
        'rb_qrformat_pdf
        '
        Me.rb_qrformat_pdf.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rb_qrformat_pdf.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_qrformat_pdf.Image = My.Resources.Resources.pdf_2_32x32
        Me.rb_qrformat_pdf.Location = New System.Drawing.Point(23, 6)
        Me.rb_qrformat_pdf.Name = "rb_qrformat_pdf"
        Me.rb_qrformat_pdf.Size = New System.Drawing.Size(99, 42)
        Me.rb_qrformat_pdf.TabIndex = 1
        Me.rb_qrformat_pdf.TabStop = True
        Me.rb_qrformat_pdf.Text = "PDF"
        Me.rb_qrformat_pdf.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.rb_qrformat_pdf.UseVisualStyleBackColor = True
        '
        'rb_qrformat_jpg
        '
        Me.rb_qrformat_jpg.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rb_qrformat_jpg.Enabled = False
        Me.rb_qrformat_jpg.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_qrformat_jpg.Image = My.Resources.Resources.image_15_32x32
        Me.rb_qrformat_jpg.Location = New System.Drawing.Point(23, 51)
        Me.rb_qrformat_jpg.Name = "rb_qrformat_jpg"
        Me.rb_qrformat_jpg.Size = New System.Drawing.Size(99, 39)
        Me.rb_qrformat_jpg.TabIndex = 2
        Me.rb_qrformat_jpg.TabStop = True
        Me.rb_qrformat_jpg.Text = "JPG"
        Me.rb_qrformat_jpg.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.rb_qrformat_jpg.UseVisualStyleBackColor = True
        '
        'tb_nota_destinatari
        '
        Me.tb_nota_destinatari.Location = New System.Drawing.Point(9, 339)
        Me.tb_nota_destinatari.MaxLength = 120
        Me.tb_nota_destinatari.Multiline = True
        Me.tb_nota_destinatari.Name = "tb_nota_destinatari"
        Me.tb_nota_destinatari.Size = New System.Drawing.Size(536, 66)
        Me.tb_nota_destinatari.TabIndex = 47
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(423, 188)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(147, 18)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Formato QR Card"
        '
        'lw_destinatari_outside
        '
        Me.lw_destinatari_outside.CheckBoxes = True
        Me.lw_destinatari_outside.HideSelection = False
        ListViewItem3.StateImageIndex = 0
        ListViewItem4.StateImageIndex = 0
        Me.lw_destinatari_outside.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem3, ListViewItem4})
        Me.lw_destinatari_outside.Location = New System.Drawing.Point(9, 209)
        Me.lw_destinatari_outside.Name = "lw_destinatari_outside"
        Me.lw_destinatari_outside.Size = New System.Drawing.Size(360, 99)
        Me.lw_destinatari_outside.TabIndex = 43
        Me.lw_destinatari_outside.UseCompatibleStateImageBehavior = False
        Me.lw_destinatari_outside.View = System.Windows.Forms.View.List
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3.Location = New System.Drawing.Point(6, 320)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(326, 18)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Aggiunti una nota per i destinatari"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lw_destinatari
        '
        Me.lw_destinatari.CheckBoxes = True
        Me.lw_destinatari.HideSelection = False
        ListViewItem5.StateImageIndex = 0
        ListViewItem6.StateImageIndex = 0
        Me.lw_destinatari.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem5, ListViewItem6})
        Me.lw_destinatari.Location = New System.Drawing.Point(9, 33)
        Me.lw_destinatari.Name = "lw_destinatari"
        Me.lw_destinatari.Size = New System.Drawing.Size(490, 142)
        Me.lw_destinatari.TabIndex = 41
        Me.lw_destinatari.UseCompatibleStateImageBehavior = False
        Me.lw_destinatari.View = System.Windows.Forms.View.List
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label9.Location = New System.Drawing.Point(6, 188)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(255, 18)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Destinatari non in elenco"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tp_qnt
        '
        Me.tp_qnt.Controls.Add(Me.pa_qnt_directprint)
        Me.tp_qnt.Controls.Add(Me.Label17)
        Me.tp_qnt.Controls.Add(Me.LinkLabel1)
        Me.tp_qnt.Location = New System.Drawing.Point(4, 29)
        Me.tp_qnt.Name = "tp_qnt"
        Me.tp_qnt.Padding = New System.Windows.Forms.Padding(3)
        Me.tp_qnt.Size = New System.Drawing.Size(592, 430)
        Me.tp_qnt.TabIndex = 4
        Me.tp_qnt.Text = "Quantità"
        Me.tp_qnt.UseVisualStyleBackColor = True
        '
        'pa_qnt_directprint
        '
        Me.pa_qnt_directprint.Controls.Add(Me.Bu_DirectPrint)
        Me.pa_qnt_directprint.Controls.Add(Me.NUD_DirectPrint)
        Me.pa_qnt_directprint.Controls.Add(Me.Label18)
        Me.pa_qnt_directprint.Location = New System.Drawing.Point(13, 52)
        Me.pa_qnt_directprint.Name = "pa_qnt_directprint"
        Me.pa_qnt_directprint.Size = New System.Drawing.Size(410, 62)
        Me.pa_qnt_directprint.TabIndex = 0
        '
        'Bu_DirectPrint
        '
        Me.Bu_DirectPrint.BackColor = System.Drawing.Color.AliceBlue
        Me.Bu_DirectPrint.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Bu_DirectPrint.FlatAppearance.BorderSize = 0
        Me.Bu_DirectPrint.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSkyBlue
        Me.Bu_DirectPrint.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightCyan
        Me.Bu_DirectPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Bu_DirectPrint.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bu_DirectPrint.Image = My.Resources.Resources.print_black_48
        Me.Bu_DirectPrint.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Bu_DirectPrint.Location = New System.Drawing.Point(224, 2)
        Me.Bu_DirectPrint.Name = "Bu_DirectPrint"
        Me.Bu_DirectPrint.Size = New System.Drawing.Size(177, 54)
        Me.Bu_DirectPrint.TabIndex = 53
        Me.Bu_DirectPrint.Text = "Stampa Diretta per Quantità"
        Me.Bu_DirectPrint.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Bu_DirectPrint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Bu_DirectPrint.UseVisualStyleBackColor = False
        '
        'NUD_DirectPrint
        '
        Me.NUD_DirectPrint.Location = New System.Drawing.Point(154, 17)
        Me.NUD_DirectPrint.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.NUD_DirectPrint.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NUD_DirectPrint.Name = "NUD_DirectPrint"
        Me.NUD_DirectPrint.Size = New System.Drawing.Size(48, 26)
        Me.NUD_DirectPrint.TabIndex = 4
        Me.NUD_DirectPrint.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUD_DirectPrint.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(3, 19)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(145, 18)
        Me.Label18.TabIndex = 3
        Me.Label18.Text = "Imposta Quantità"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("DaxCondensed", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.DimGray
        Me.Label17.Location = New System.Drawing.Point(16, 22)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(370, 18)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "Leggi la nostra guida per ottimizzare al meglio la stampa diretta"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("DaxCondensed", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.SeaGreen
        Me.LinkLabel1.Location = New System.Drawing.Point(401, 22)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(71, 18)
        Me.LinkLabel1.TabIndex = 2
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Leggi Ora"
        '
        'bu_send_email
        '
        Me.bu_send_email.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bu_send_email.BackColor = System.Drawing.Color.AliceBlue
        Me.bu_send_email.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bu_send_email.FlatAppearance.BorderSize = 0
        Me.bu_send_email.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSkyBlue
        Me.bu_send_email.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightCyan
        Me.bu_send_email.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bu_send_email.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_send_email.Image = My.Resources.Resources.mail_send_64
        Me.bu_send_email.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bu_send_email.Location = New System.Drawing.Point(473, 481)
        Me.bu_send_email.Name = "bu_send_email"
        Me.bu_send_email.Size = New System.Drawing.Size(126, 86)
        Me.bu_send_email.TabIndex = 53
        Me.bu_send_email.Text = "Invia QR Card per Email"
        Me.bu_send_email.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bu_send_email.UseVisualStyleBackColor = False
        '
        'bu_print_qrcard
        '
        Me.bu_print_qrcard.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bu_print_qrcard.BackColor = System.Drawing.Color.AliceBlue
        Me.bu_print_qrcard.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bu_print_qrcard.FlatAppearance.BorderSize = 0
        Me.bu_print_qrcard.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSkyBlue
        Me.bu_print_qrcard.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightCyan
        Me.bu_print_qrcard.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bu_print_qrcard.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_print_qrcard.Image = My.Resources.Resources.print_black_48
        Me.bu_print_qrcard.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bu_print_qrcard.Location = New System.Drawing.Point(335, 481)
        Me.bu_print_qrcard.Name = "bu_print_qrcard"
        Me.bu_print_qrcard.Size = New System.Drawing.Size(126, 86)
        Me.bu_print_qrcard.TabIndex = 52
        Me.bu_print_qrcard.Text = "Stampa QR Card"
        Me.bu_print_qrcard.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bu_print_qrcard.UseVisualStyleBackColor = False
        '
        'Preview
        '
        Me.Preview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Preview.BackColor = System.Drawing.Color.Honeydew
        Me.Preview.FlatAppearance.BorderSize = 0
        Me.Preview.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.Preview.FlatAppearance.MouseOverBackColor = System.Drawing.Color.PaleGreen
        Me.Preview.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Preview.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Preview.Image = My.Resources.Resources.QR_code_Lens_48
        Me.Preview.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Preview.Location = New System.Drawing.Point(102, 481)
        Me.Preview.Name = "Preview"
        Me.Preview.Size = New System.Drawing.Size(126, 86)
        Me.Preview.TabIndex = 51
        Me.Preview.Text = "Genera QR Card"
        Me.Preview.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Preview.UseVisualStyleBackColor = False
        Me.Preview.Visible = False
        '
        'pb_preview
        '
        Me.pb_preview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pb_preview.Image = My.Resources.Resources.QR_code_Lens_48
        Me.pb_preview.Location = New System.Drawing.Point(10, 481)
        Me.pb_preview.Name = "pb_preview"
        Me.pb_preview.Size = New System.Drawing.Size(86, 86)
        Me.pb_preview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pb_preview.TabIndex = 10
        Me.pb_preview.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox4.Image = My.Resources.Resources.QR_code_Hand_64
        Me.PictureBox4.Location = New System.Drawing.Point(531, 42)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 24
        Me.PictureBox4.TabStop = False
        '
        'pPlus_trial
        '
        Me.pPlus_trial.Controls.Add(Me.Label20)
        Me.pPlus_trial.Location = New System.Drawing.Point(234, 545)
        Me.pPlus_trial.Name = "pPlus_trial"
        Me.pPlus_trial.Size = New System.Drawing.Size(79, 30)
        Me.pPlus_trial.TabIndex = 6
        Me.pPlus_trial.Visible = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("DaxCondensed", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.DimGray
        Me.Label20.Location = New System.Drawing.Point(5, 7)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(390, 18)
        Me.Label20.TabIndex = 1
        Me.Label20.Text = "State utilizzando la versione di prova del modulo opzionale TimePro"
        '
        'pPlus_off
        '
        Me.pPlus_off.Controls.Add(Me.linkPlus)
        Me.pPlus_off.Controls.Add(Me.Label16)
        Me.pPlus_off.Location = New System.Drawing.Point(234, 517)
        Me.pPlus_off.Name = "pPlus_off"
        Me.pPlus_off.Size = New System.Drawing.Size(79, 28)
        Me.pPlus_off.TabIndex = 5
        Me.pPlus_off.Visible = False
        '
        'linkPlus
        '
        Me.linkPlus.AutoSize = True
        Me.linkPlus.Font = New System.Drawing.Font("DaxCondensed", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.linkPlus.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.linkPlus.LinkColor = System.Drawing.Color.SeaGreen
        Me.linkPlus.Location = New System.Drawing.Point(468, 5)
        Me.linkPlus.Name = "linkPlus"
        Me.linkPlus.Size = New System.Drawing.Size(92, 18)
        Me.linkPlus.TabIndex = 1
        Me.linkPlus.TabStop = True
        Me.linkPlus.Text = "Ottienilo Ora"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("DaxCondensed", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.DimGray
        Me.Label16.Location = New System.Drawing.Point(5, 5)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(447, 18)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Alcune funzioni non sono attive poichè il modulo opzionale TimePro è inattivo"
        '
        'frmDevice_QVisio_QR
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(614, 579)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.tc_qr)
        Me.Controls.Add(Me.bu_send_email)
        Me.Controls.Add(Me.pb_preview)
        Me.Controls.Add(Me.bu_print_qrcard)
        Me.Controls.Add(Me.Preview)
        Me.Controls.Add(Me.pPlus_trial)
        Me.Controls.Add(Me.pPlus_off)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDevice_QVisio_QR"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Generazione lanneVex QR Card"
        Me.tc_qr.ResumeLayout(False)
        Me.tp_validita.ResumeLayout(False)
        Me.tp_validita.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.NUD_accessi_n, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.tp_devices.ResumeLayout(False)
        Me.tp_struttura.ResumeLayout(False)
        Me.tp_struttura.PerformLayout()
        CType(Me.pb_logo_custom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_logo_ia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tp_email.ResumeLayout(False)
        Me.tp_email.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.tp_qnt.ResumeLayout(False)
        Me.tp_qnt.PerformLayout()
        Me.pa_qnt_directprint.ResumeLayout(False)
        Me.pa_qnt_directprint.PerformLayout()
        CType(Me.NUD_DirectPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_preview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pPlus_trial.ResumeLayout(False)
        Me.pPlus_trial.PerformLayout()
        Me.pPlus_off.ResumeLayout(False)
        Me.pPlus_off.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents rb_accessi_illimitati As System.Windows.Forms.RadioButton
    Friend WithEvents rb_accessi_n As System.Windows.Forms.RadioButton
    Friend WithEvents tb_nota_destinatari As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents dt_ore_inizio As System.Windows.Forms.DateTimePicker
    Friend WithEvents dt_giorno_inizio As System.Windows.Forms.DateTimePicker
    Friend WithEvents lw_devices As System.Windows.Forms.ListView
    Friend WithEvents bu_send_email As System.Windows.Forms.Button
    Friend WithEvents Preview As System.Windows.Forms.Button
    Friend WithEvents pb_preview As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents bu_print_qrcard As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents rb_qrformat_jpg As System.Windows.Forms.RadioButton
    Friend WithEvents rb_qrformat_pdf As System.Windows.Forms.RadioButton
    Friend WithEvents tc_qr As System.Windows.Forms.TabControl
    Friend WithEvents tp_validita As System.Windows.Forms.TabPage
    Friend WithEvents tp_devices As System.Windows.Forms.TabPage
    Friend WithEvents tp_email As System.Windows.Forms.TabPage
    Friend WithEvents bu_dest_del As System.Windows.Forms.Button
    Friend WithEvents bu_dest_edit As System.Windows.Forms.Button
    Friend WithEvents lw_destinatari_outside As System.Windows.Forms.ListView
    Friend WithEvents bu_dest_add As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lw_destinatari As System.Windows.Forms.ListView
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents dt_ore_fine As System.Windows.Forms.DateTimePicker
    Friend WithEvents dt_giorno_fine As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dt_min_fine As System.Windows.Forms.DateTimePicker
    Friend WithEvents dt_min_inizio As System.Windows.Forms.DateTimePicker
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents bu_dev_sel As System.Windows.Forms.Button
    Friend WithEvents bu_dev_desel As System.Windows.Forms.Button
    Friend WithEvents tipQR As System.Windows.Forms.ToolTip
    Friend WithEvents tp_struttura As System.Windows.Forms.TabPage
    Friend WithEvents pb_logo_custom As System.Windows.Forms.PictureBox
    Friend WithEvents pb_logo_ia As System.Windows.Forms.PictureBox
    Friend WithEvents rb_logo_custom As System.Windows.Forms.RadioButton
    Friend WithEvents rb_logo_ia As System.Windows.Forms.RadioButton
    Friend WithEvents bu_logo_custom As System.Windows.Forms.Button
    Friend WithEvents cb_title_remember As System.Windows.Forms.CheckBox
    Friend WithEvents pPlus_trial As System.Windows.Forms.Panel
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents pPlus_off As System.Windows.Forms.Panel
    Friend WithEvents linkPlus As System.Windows.Forms.LinkLabel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cb_titolo_qr As System.Windows.Forms.ComboBox
    Friend WithEvents ckb_nota_email As System.Windows.Forms.CheckBox
    Friend WithEvents tp_qnt As System.Windows.Forms.TabPage
    Friend WithEvents pa_qnt_directprint As System.Windows.Forms.Panel
    Friend WithEvents Bu_DirectPrint As System.Windows.Forms.Button
    Friend WithEvents NUD_DirectPrint As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents NUD_accessi_n As System.Windows.Forms.NumericUpDown

End Class
