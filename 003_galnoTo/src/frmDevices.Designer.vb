Partial Class frmDevices
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mai nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDevices))
        Me.Cms_devices = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Tsm_Connect = New System.Windows.Forms.ToolStripMenuItem()
        Me.Tsm_OpenDoor = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScaricaDaTutti = New System.Windows.Forms.Button()
        Me.SyncUtenti = New System.Windows.Forms.Button()
        Me.tipDevices = New System.Windows.Forms.ToolTip(Me.components)
        Me.Bu_Refresh = New System.Windows.Forms.Button()
        Me.Bu_CreateSubAreas = New System.Windows.Forms.Button()
        Me.FLP_Terminali_Bottoni = New System.Windows.Forms.FlowLayoutPanel()
        Me.deviceNuovo = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Lb_SmartSyncStatus = New System.Windows.Forms.Label()
        Me.Chb_SmartSyncActive = New System.Windows.Forms.CheckBox()
        Me.dbg_smartsync_start_forced = New System.Windows.Forms.Button()
        Me.sc_terminali = New System.Windows.Forms.SplitContainer()
        Me.tv_aree = New System.Windows.Forms.TreeView()
        Me.tc_terminali = New System.Windows.Forms.TabControl()
        Me.tp_device = New System.Windows.Forms.TabPage()
        Me.Bu_DeleteDevice = New System.Windows.Forms.Button()
        Me.pDevice_selected = New System.Windows.Forms.Panel()
        Me.CB_Device_Area = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.la_serial = New System.Windows.Forms.Label()
        Me.deviceConnetti = New System.Windows.Forms.Button()
        Me.tb_serial = New System.Windows.Forms.TextBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.pDevice_connLAN = New System.Windows.Forms.Panel()
        Me.rb_port_manual = New System.Windows.Forms.RadioButton()
        Me.rb_port_default = New System.Windows.Forms.RadioButton()
        Me.nud_port_manual = New System.Windows.Forms.NumericUpDown()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.txDevIndirizzo = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.labDevice_port = New System.Windows.Forms.Label()
        Me.pDevice_connCOM = New System.Windows.Forms.Panel()
        Me.labDevBaudrate = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.cDevPortacom = New System.Windows.Forms.ComboBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Cb_Direction = New System.Windows.Forms.ComboBox()
        Me.lb_Direction = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.cDevice_metodo = New System.Windows.Forms.ComboBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.cDevice_modello = New System.Windows.Forms.ComboBox()
        Me.pPwdHelp = New System.Windows.Forms.PictureBox()
        Me.ckDeviceEnabled = New System.Windows.Forms.CheckBox()
        Me.nDevPassword = New System.Windows.Forms.NumericUpDown()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.txDevNome = New System.Windows.Forms.TextBox()
        Me.nDevNumTerm = New System.Windows.Forms.NumericUpDown()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.device_salva = New System.Windows.Forms.Button()
        Me.device_annulla = New System.Windows.Forms.Button()
        Me.tp_area = New System.Windows.Forms.TabPage()
        Me.FLP_Area_Selected = New System.Windows.Forms.FlowLayoutPanel()
        Me.LA_Area_Name = New System.Windows.Forms.Label()
        Me.TB_Area_Name = New System.Windows.Forms.TextBox()
        Me.LA_Area_Parent = New System.Windows.Forms.Label()
        Me.CB_Area_Parent = New System.Windows.Forms.ComboBox()
        Me.Bu_Area_Save = New System.Windows.Forms.Button()
        Me.Bu_Area_Undo = New System.Windows.Forms.Button()
        Me.Bu_DeleteArea = New System.Windows.Forms.Button()
        Me.tp_association = New System.Windows.Forms.TabPage()
        Me.pa_assoc_sel_options = New System.Windows.Forms.Panel()
        Me.rb_assoc_include = New System.Windows.Forms.RadioButton()
        Me.rb_assoc_exclude = New System.Windows.Forms.RadioButton()
        Me.rb_assoc_auto = New System.Windows.Forms.RadioButton()
        Me.flp_assoc_sel = New System.Windows.Forms.FlowLayoutPanel()
        Me.pb_assoc_sel_icon = New System.Windows.Forms.PictureBox()
        Me.la_assoc_sel_name = New System.Windows.Forms.Label()
        Me.la_assoc_sel_state = New System.Windows.Forms.Label()
        Me.Bu_Assoc_Save = New System.Windows.Forms.Button()
        Me.Bu_Assoc_Undo = New System.Windows.Forms.Button()
        Me.Tv_AreaUserDepartments = New galnoTo.InheritanceTreeView()
        Me.pictBG_LogoiA = New System.Windows.Forms.PictureBox()
        Me.Cms_devices.SuspendLayout()
        Me.FLP_Terminali_Bottoni.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.sc_terminali, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.sc_terminali.Panel1.SuspendLayout()
        Me.sc_terminali.Panel2.SuspendLayout()
        Me.sc_terminali.SuspendLayout()
        Me.tc_terminali.SuspendLayout()
        Me.tp_device.SuspendLayout()
        Me.pDevice_selected.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.pDevice_connLAN.SuspendLayout()
        CType(Me.nud_port_manual, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pDevice_connCOM.SuspendLayout()
        CType(Me.pPwdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nDevPassword, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nDevNumTerm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tp_area.SuspendLayout()
        Me.FLP_Area_Selected.SuspendLayout()
        Me.tp_association.SuspendLayout()
        Me.pa_assoc_sel_options.SuspendLayout()
        Me.flp_assoc_sel.SuspendLayout()
        CType(Me.pb_assoc_sel_icon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictBG_LogoiA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Cms_devices
        '
        Me.Cms_devices.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Tsm_Connect, Me.Tsm_OpenDoor})
        Me.Cms_devices.Name = "Cms_devices"
        Me.Cms_devices.Size = New System.Drawing.Size(171, 48)
        '
        'Tsm_Connect
        '
        Me.Tsm_Connect.Name = "Tsm_Connect"
        Me.Tsm_Connect.Size = New System.Drawing.Size(170, 22)
        Me.Tsm_Connect.Text = "Connetti"
        '
        'Tsm_OpenDoor
        '
        Me.Tsm_OpenDoor.Name = "Tsm_OpenDoor"
        Me.Tsm_OpenDoor.Size = New System.Drawing.Size(170, 22)
        Me.Tsm_OpenDoor.Text = "Aziona dispositivo"
        '
        'ScaricaDaTutti
        '
        Me.ScaricaDaTutti.BackColor = System.Drawing.Color.Transparent
        Me.ScaricaDaTutti.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ScaricaDaTutti.Image = My.Resources.Resources.record_download
        Me.ScaricaDaTutti.Location = New System.Drawing.Point(56, 3)
        Me.ScaricaDaTutti.Name = "ScaricaDaTutti"
        Me.ScaricaDaTutti.Size = New System.Drawing.Size(47, 47)
        Me.ScaricaDaTutti.TabIndex = 2
        Me.ScaricaDaTutti.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tipDevices.SetToolTip(Me.ScaricaDaTutti, "Scarica Registrazioni")
        Me.ScaricaDaTutti.UseVisualStyleBackColor = False
        '
        'SyncUtenti
        '
        Me.SyncUtenti.BackColor = System.Drawing.Color.Transparent
        Me.SyncUtenti.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.SyncUtenti.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SyncUtenti.Image = My.Resources.Resources.user_export
        Me.SyncUtenti.Location = New System.Drawing.Point(109, 3)
        Me.SyncUtenti.Name = "SyncUtenti"
        Me.SyncUtenti.Size = New System.Drawing.Size(47, 47)
        Me.SyncUtenti.TabIndex = 3
        Me.tipDevices.SetToolTip(Me.SyncUtenti, "Carico Intelligente Utenti")
        Me.SyncUtenti.UseVisualStyleBackColor = False
        '
        'Bu_Refresh
        '
        Me.Bu_Refresh.BackColor = System.Drawing.Color.Transparent
        Me.Bu_Refresh.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Bu_Refresh.Image = My.Resources.Resources.refresh_black_big
        Me.Bu_Refresh.Location = New System.Drawing.Point(3, 3)
        Me.Bu_Refresh.Name = "Bu_Refresh"
        Me.Bu_Refresh.Size = New System.Drawing.Size(47, 47)
        Me.Bu_Refresh.TabIndex = 1
        Me.Bu_Refresh.UseVisualStyleBackColor = False
        '
        'Bu_CreateSubAreas
        '
        Me.Bu_CreateSubAreas.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bu_CreateSubAreas.Image = My.Resources.Resources.nuova_area_40
        Me.Bu_CreateSubAreas.Location = New System.Drawing.Point(298, 3)
        Me.Bu_CreateSubAreas.Name = "Bu_CreateSubAreas"
        Me.Bu_CreateSubAreas.Size = New System.Drawing.Size(130, 47)
        Me.Bu_CreateSubAreas.TabIndex = 5
        Me.Bu_CreateSubAreas.Text = "Nuova Area"
        Me.Bu_CreateSubAreas.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Bu_CreateSubAreas.UseVisualStyleBackColor = True
        '
        'FLP_Terminali_Bottoni
        '
        Me.FLP_Terminali_Bottoni.AutoSize = True
        Me.FLP_Terminali_Bottoni.Controls.Add(Me.Bu_Refresh)
        Me.FLP_Terminali_Bottoni.Controls.Add(Me.ScaricaDaTutti)
        Me.FLP_Terminali_Bottoni.Controls.Add(Me.SyncUtenti)
        Me.FLP_Terminali_Bottoni.Controls.Add(Me.deviceNuovo)
        Me.FLP_Terminali_Bottoni.Controls.Add(Me.Bu_CreateSubAreas)
        Me.FLP_Terminali_Bottoni.Controls.Add(Me.Panel1)
        Me.FLP_Terminali_Bottoni.Controls.Add(Me.dbg_smartsync_start_forced)
        Me.FLP_Terminali_Bottoni.Dock = System.Windows.Forms.DockStyle.Top
        Me.FLP_Terminali_Bottoni.FlowDirection = System.Windows.Forms.FlowDirection.LeftToRight
        Me.FLP_Terminali_Bottoni.Location = New System.Drawing.Point(0, 0)
        Me.FLP_Terminali_Bottoni.Name = "FLP_Terminali_Bottoni"
        Me.FLP_Terminali_Bottoni.Size = New System.Drawing.Size(922, 53)
        Me.FLP_Terminali_Bottoni.TabIndex = 1
        '
        'deviceNuovo
        '
        Me.deviceNuovo.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.deviceNuovo.Image = My.Resources.Resources.nuovo_dispositivo_40
        Me.deviceNuovo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.deviceNuovo.Location = New System.Drawing.Point(162, 3)
        Me.deviceNuovo.Name = "deviceNuovo"
        Me.deviceNuovo.Size = New System.Drawing.Size(130, 47)
        Me.deviceNuovo.TabIndex = 4
        Me.deviceNuovo.Text = "Nuovo     Dispositivo"
        Me.deviceNuovo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.deviceNuovo.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Lb_SmartSyncStatus)
        Me.Panel1.Controls.Add(Me.Chb_SmartSyncActive)
        Me.Panel1.Location = New System.Drawing.Point(434, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(242, 47)
        Me.Panel1.TabIndex = 6
        '
        'Lb_SmartSyncStatus
        '
        Me.Lb_SmartSyncStatus.AutoSize = True
        Me.Lb_SmartSyncStatus.Font = New System.Drawing.Font("DaxCondensed", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_SmartSyncStatus.Location = New System.Drawing.Point(4, 13)
        Me.Lb_SmartSyncStatus.Name = "Lb_SmartSyncStatus"
        Me.Lb_SmartSyncStatus.Size = New System.Drawing.Size(86, 21)
        Me.Lb_SmartSyncStatus.TabIndex = 11
        Me.Lb_SmartSyncStatus.Text = "SmartSync "
        '
        'Chb_SmartSyncActive
        '
        Me.Chb_SmartSyncActive.Location = New System.Drawing.Point(91, 4)
        Me.Chb_SmartSyncActive.Name = "Chb_SmartSyncActive"
        Me.Chb_SmartSyncActive.Size = New System.Drawing.Size(148, 40)
        Me.Chb_SmartSyncActive.TabIndex = 1
        Me.Chb_SmartSyncActive.Text = "-"
        Me.Chb_SmartSyncActive.UseVisualStyleBackColor = True
        Me.Chb_SmartSyncActive.Visible = False
        '
        'dbg_smartsync_start_forced
        '
        Me.dbg_smartsync_start_forced.Location = New System.Drawing.Point(682, 3)
        Me.dbg_smartsync_start_forced.Name = "dbg_smartsync_start_forced"
        Me.dbg_smartsync_start_forced.Size = New System.Drawing.Size(119, 42)
        Me.dbg_smartsync_start_forced.TabIndex = 13
        Me.dbg_smartsync_start_forced.Text = "[DBG] Start SmartSync"
        Me.dbg_smartsync_start_forced.UseVisualStyleBackColor = True
        Me.dbg_smartsync_start_forced.Visible = False
        '
        'sc_terminali
        '
        Me.sc_terminali.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sc_terminali.Location = New System.Drawing.Point(0, 53)
        Me.sc_terminali.Name = "sc_terminali"
        '
        'sc_terminali.Panel1
        '
        Me.sc_terminali.Panel1.AutoScroll = True
        Me.sc_terminali.Panel1.Controls.Add(Me.tv_aree)
        '
        'sc_terminali.Panel2
        '
        Me.sc_terminali.Panel2.AutoScroll = True
        Me.sc_terminali.Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.sc_terminali.Panel2.Controls.Add(Me.tc_terminali)
        Me.sc_terminali.Panel2.Controls.Add(Me.pictBG_LogoiA)
        Me.sc_terminali.Size = New System.Drawing.Size(922, 477)
        Me.sc_terminali.SplitterDistance = 306
        Me.sc_terminali.TabIndex = 0
        '
        'tv_aree
        '
        Me.tv_aree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tv_aree.Location = New System.Drawing.Point(0, 0)
        Me.tv_aree.Name = "tv_aree"
        Me.tv_aree.Size = New System.Drawing.Size(306, 477)
        Me.tv_aree.TabIndex = 2
        '
        'tc_terminali
        '
        Me.tc_terminali.Controls.Add(Me.tp_device)
        Me.tc_terminali.Controls.Add(Me.tp_area)
        Me.tc_terminali.Controls.Add(Me.tp_association)
        Me.tc_terminali.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tc_terminali.Location = New System.Drawing.Point(0, 0)
        Me.tc_terminali.Name = "tc_terminali"
        Me.tc_terminali.SelectedIndex = 0
        Me.tc_terminali.Size = New System.Drawing.Size(612, 477)
        Me.tc_terminali.TabIndex = 3
        Me.tc_terminali.Visible = False
        '
        'tp_device
        '
        Me.tp_device.BackColor = System.Drawing.Color.White
        Me.tp_device.BackgroundImage = My.Resources.Resources.bglinee
        Me.tp_device.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tp_device.Controls.Add(Me.Bu_DeleteDevice)
        Me.tp_device.Controls.Add(Me.pDevice_selected)
        Me.tp_device.Controls.Add(Me.device_salva)
        Me.tp_device.Controls.Add(Me.device_annulla)
        Me.tp_device.Location = New System.Drawing.Point(4, 25)
        Me.tp_device.Name = "tp_device"
        Me.tp_device.Padding = New System.Windows.Forms.Padding(3)
        Me.tp_device.Size = New System.Drawing.Size(604, 448)
        Me.tp_device.TabIndex = 0
        Me.tp_device.Text = "Device"
        '
        'Bu_DeleteDevice
        '
        Me.Bu_DeleteDevice.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Bu_DeleteDevice.Image = My.Resources.Resources.del_black
        Me.Bu_DeleteDevice.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Bu_DeleteDevice.Location = New System.Drawing.Point(519, 6)
        Me.Bu_DeleteDevice.Name = "Bu_DeleteDevice"
        Me.Bu_DeleteDevice.Size = New System.Drawing.Size(79, 68)
        Me.Bu_DeleteDevice.TabIndex = 3
        Me.Bu_DeleteDevice.Text = "Elimina"
        Me.Bu_DeleteDevice.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Bu_DeleteDevice.UseVisualStyleBackColor = True
        '
        'pDevice_selected
        '
        Me.pDevice_selected.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pDevice_selected.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pDevice_selected.Controls.Add(Me.CB_Device_Area)
        Me.pDevice_selected.Controls.Add(Me.Label1)
        Me.pDevice_selected.Controls.Add(Me.la_serial)
        Me.pDevice_selected.Controls.Add(Me.deviceConnetti)
        Me.pDevice_selected.Controls.Add(Me.tb_serial)
        Me.pDevice_selected.Controls.Add(Me.FlowLayoutPanel1)
        Me.pDevice_selected.Controls.Add(Me.Cb_Direction)
        Me.pDevice_selected.Controls.Add(Me.lb_Direction)
        Me.pDevice_selected.Controls.Add(Me.Label62)
        Me.pDevice_selected.Controls.Add(Me.cDevice_metodo)
        Me.pDevice_selected.Controls.Add(Me.Label61)
        Me.pDevice_selected.Controls.Add(Me.cDevice_modello)
        Me.pDevice_selected.Controls.Add(Me.pPwdHelp)
        Me.pDevice_selected.Controls.Add(Me.ckDeviceEnabled)
        Me.pDevice_selected.Controls.Add(Me.nDevPassword)
        Me.pDevice_selected.Controls.Add(Me.Label54)
        Me.pDevice_selected.Controls.Add(Me.txDevNome)
        Me.pDevice_selected.Controls.Add(Me.nDevNumTerm)
        Me.pDevice_selected.Controls.Add(Me.Label57)
        Me.pDevice_selected.Controls.Add(Me.Label59)
        Me.pDevice_selected.Location = New System.Drawing.Point(7, 80)
        Me.pDevice_selected.Name = "pDevice_selected"
        Me.pDevice_selected.Size = New System.Drawing.Size(590, 359)
        Me.pDevice_selected.TabIndex = 11
        Me.pDevice_selected.Tag = "0"
        '
        'CB_Device_Area
        '
        Me.CB_Device_Area.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_Device_Area.FormattingEnabled = True
        Me.CB_Device_Area.Location = New System.Drawing.Point(350, 79)
        Me.CB_Device_Area.Name = "CB_Device_Area"
        Me.CB_Device_Area.Size = New System.Drawing.Size(220, 24)
        Me.CB_Device_Area.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(350, 62)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 16)
        Me.Label1.TabIndex = 100
        Me.Label1.Text = "Area"
        '
        'la_serial
        '
        Me.la_serial.AutoSize = True
        Me.la_serial.Location = New System.Drawing.Point(181, 244)
        Me.la_serial.Name = "la_serial"
        Me.la_serial.Size = New System.Drawing.Size(94, 16)
        Me.la_serial.TabIndex = 46
        Me.la_serial.Text = "Serial Number:"
        '
        'deviceConnetti
        '
        Me.deviceConnetti.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.deviceConnetti.Cursor = System.Windows.Forms.Cursors.Hand
        Me.deviceConnetti.FlatAppearance.BorderSize = 0
        Me.deviceConnetti.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.deviceConnetti.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.deviceConnetti.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.deviceConnetti.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.deviceConnetti.Image = My.Resources.Resources.connetti
        Me.deviceConnetti.Location = New System.Drawing.Point(442, 313)
        Me.deviceConnetti.Name = "deviceConnetti"
        Me.deviceConnetti.Size = New System.Drawing.Size(138, 37)
        Me.deviceConnetti.TabIndex = 99
        Me.deviceConnetti.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.deviceConnetti.UseVisualStyleBackColor = True
        '
        'tb_serial
        '
        Me.tb_serial.Location = New System.Drawing.Point(183, 261)
        Me.tb_serial.MaxLength = 50
        Me.tb_serial.Name = "tb_serial"
        Me.tb_serial.Size = New System.Drawing.Size(229, 22)
        Me.tb_serial.TabIndex = 32
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoScroll = True
        Me.FlowLayoutPanel1.Controls.Add(Me.pDevice_connLAN)
        Me.FlowLayoutPanel1.Controls.Add(Me.pDevice_connCOM)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(14, 117)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(566, 108)
        Me.FlowLayoutPanel1.TabIndex = 21
        '
        'pDevice_connLAN
        '
        Me.pDevice_connLAN.Controls.Add(Me.rb_port_manual)
        Me.pDevice_connLAN.Controls.Add(Me.rb_port_default)
        Me.pDevice_connLAN.Controls.Add(Me.nud_port_manual)
        Me.pDevice_connLAN.Controls.Add(Me.Label58)
        Me.pDevice_connLAN.Controls.Add(Me.txDevIndirizzo)
        Me.pDevice_connLAN.Controls.Add(Me.Label56)
        Me.pDevice_connLAN.Controls.Add(Me.labDevice_port)
        Me.pDevice_connLAN.Location = New System.Drawing.Point(3, 3)
        Me.pDevice_connLAN.Name = "pDevice_connLAN"
        Me.pDevice_connLAN.Size = New System.Drawing.Size(553, 62)
        Me.pDevice_connLAN.TabIndex = 1
        Me.pDevice_connLAN.Visible = False
        '
        'rb_port_manual
        '
        Me.rb_port_manual.AutoSize = True
        Me.rb_port_manual.Location = New System.Drawing.Point(255, 35)
        Me.rb_port_manual.Name = "rb_port_manual"
        Me.rb_port_manual.Size = New System.Drawing.Size(79, 20)
        Me.rb_port_manual.TabIndex = 24
        Me.rb_port_manual.TabStop = True
        Me.rb_port_manual.Text = "Manuale:"
        Me.rb_port_manual.UseVisualStyleBackColor = True
        '
        'rb_port_default
        '
        Me.rb_port_default.AutoSize = True
        Me.rb_port_default.Location = New System.Drawing.Point(161, 35)
        Me.rb_port_default.Name = "rb_port_default"
        Me.rb_port_default.Size = New System.Drawing.Size(87, 20)
        Me.rb_port_default.TabIndex = 23
        Me.rb_port_default.TabStop = True
        Me.rb_port_default.Text = "Predefinita"
        Me.rb_port_default.UseVisualStyleBackColor = True
        '
        'nud_port_manual
        '
        Me.nud_port_manual.Location = New System.Drawing.Point(340, 34)
        Me.nud_port_manual.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.nud_port_manual.Name = "nud_port_manual"
        Me.nud_port_manual.Size = New System.Drawing.Size(67, 22)
        Me.nud_port_manual.TabIndex = 22
        Me.nud_port_manual.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(3, 7)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(100, 16)
        Me.Label58.TabIndex = 10
        Me.Label58.Text = "Indirizzo di rete:"
        '
        'txDevIndirizzo
        '
        Me.txDevIndirizzo.Location = New System.Drawing.Point(110, 5)
        Me.txDevIndirizzo.MaxLength = 80
        Me.txDevIndirizzo.Name = "txDevIndirizzo"
        Me.txDevIndirizzo.Size = New System.Drawing.Size(283, 22)
        Me.txDevIndirizzo.TabIndex = 21
        Me.txDevIndirizzo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(3, 36)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(148, 16)
        Me.Label56.TabIndex = 15
        Me.Label56.Text = "Porta di comunicazione:"
        '
        'labDevice_port
        '
        Me.labDevice_port.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labDevice_port.Location = New System.Drawing.Point(421, 35)
        Me.labDevice_port.Name = "labDevice_port"
        Me.labDevice_port.Size = New System.Drawing.Size(128, 19)
        Me.labDevice_port.TabIndex = 16
        Me.labDevice_port.Text = "[N] [TCP/UDP]"
        Me.labDevice_port.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pDevice_connCOM
        '
        Me.pDevice_connCOM.Controls.Add(Me.labDevBaudrate)
        Me.pDevice_connCOM.Controls.Add(Me.Label63)
        Me.pDevice_connCOM.Controls.Add(Me.cDevPortacom)
        Me.pDevice_connCOM.Controls.Add(Me.Label60)
        Me.pDevice_connCOM.Location = New System.Drawing.Point(3, 71)
        Me.pDevice_connCOM.Name = "pDevice_connCOM"
        Me.pDevice_connCOM.Size = New System.Drawing.Size(553, 32)
        Me.pDevice_connCOM.TabIndex = 2
        Me.pDevice_connCOM.Visible = False
        '
        'labDevBaudrate
        '
        Me.labDevBaudrate.AutoSize = True
        Me.labDevBaudrate.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labDevBaudrate.Location = New System.Drawing.Point(339, 6)
        Me.labDevBaudrate.Name = "labDevBaudrate"
        Me.labDevBaudrate.Size = New System.Drawing.Size(45, 19)
        Me.labDevBaudrate.TabIndex = 22
        Me.labDevBaudrate.Tag = "9600"
        Me.labDevBaudrate.Text = "9600"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(269, 7)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(64, 16)
        Me.Label63.TabIndex = 22
        Me.Label63.Text = "Baudrate:"
        '
        'cDevPortacom
        '
        Me.cDevPortacom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cDevPortacom.FormattingEnabled = True
        Me.cDevPortacom.ItemHeight = 16
        Me.cDevPortacom.Location = New System.Drawing.Point(110, 3)
        Me.cDevPortacom.Name = "cDevPortacom"
        Me.cDevPortacom.Size = New System.Drawing.Size(119, 24)
        Me.cDevPortacom.TabIndex = 22
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(3, 7)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(73, 16)
        Me.Label60.TabIndex = 10
        Me.Label60.Text = "Porta COM"
        '
        'Cb_Direction
        '
        Me.Cb_Direction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_Direction.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Cb_Direction.FormattingEnabled = True
        Me.Cb_Direction.Location = New System.Drawing.Point(14, 313)
        Me.Cb_Direction.Name = "Cb_Direction"
        Me.Cb_Direction.Size = New System.Drawing.Size(220, 24)
        Me.Cb_Direction.TabIndex = 41
        '
        'lb_Direction
        '
        Me.lb_Direction.AutoSize = True
        Me.lb_Direction.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_Direction.Location = New System.Drawing.Point(13, 297)
        Me.lb_Direction.Name = "lb_Direction"
        Me.lb_Direction.Size = New System.Drawing.Size(111, 15)
        Me.lb_Direction.TabIndex = 44
        Me.lb_Direction.Text = "Forzatura direzione"
        Me.lb_Direction.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(181, 62)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(142, 16)
        Me.Label62.TabIndex = 42
        Me.Label62.Text = "Metodo di connessione"
        '
        'cDevice_metodo
        '
        Me.cDevice_metodo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cDevice_metodo.FormattingEnabled = True
        Me.cDevice_metodo.Location = New System.Drawing.Point(182, 79)
        Me.cDevice_metodo.Name = "cDevice_metodo"
        Me.cDevice_metodo.Size = New System.Drawing.Size(141, 24)
        Me.cDevice_metodo.TabIndex = 12
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(13, 62)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(117, 16)
        Me.Label61.TabIndex = 40
        Me.Label61.Text = "Modello dispositivo"
        '
        'cDevice_modello
        '
        Me.cDevice_modello.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cDevice_modello.FormattingEnabled = True
        Me.cDevice_modello.Location = New System.Drawing.Point(14, 79)
        Me.cDevice_modello.Name = "cDevice_modello"
        Me.cDevice_modello.Size = New System.Drawing.Size(141, 24)
        Me.cDevice_modello.TabIndex = 11
        '
        'pPwdHelp
        '
        Me.pPwdHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.pPwdHelp.Image = CType(resources.GetObject("pPwdHelp.Image"), System.Drawing.Image)
        Me.pPwdHelp.Location = New System.Drawing.Point(114, 259)
        Me.pPwdHelp.Name = "pPwdHelp"
        Me.pPwdHelp.Size = New System.Drawing.Size(24, 24)
        Me.pPwdHelp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pPwdHelp.TabIndex = 20
        Me.pPwdHelp.TabStop = False
        '
        'ckDeviceEnabled
        '
        Me.ckDeviceEnabled.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ckDeviceEnabled.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckDeviceEnabled.Checked = True
        Me.ckDeviceEnabled.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckDeviceEnabled.Location = New System.Drawing.Point(462, 8)
        Me.ckDeviceEnabled.Name = "ckDeviceEnabled"
        Me.ckDeviceEnabled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ckDeviceEnabled.Size = New System.Drawing.Size(108, 23)
        Me.ckDeviceEnabled.TabIndex = 51
        Me.ckDeviceEnabled.Text = "Abilitato"
        Me.ckDeviceEnabled.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckDeviceEnabled.UseVisualStyleBackColor = True
        '
        'nDevPassword
        '
        Me.nDevPassword.Location = New System.Drawing.Point(16, 260)
        Me.nDevPassword.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.nDevPassword.Name = "nDevPassword"
        Me.nDevPassword.Size = New System.Drawing.Size(92, 22)
        Me.nDevPassword.TabIndex = 31
        Me.nDevPassword.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(13, 244)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(81, 16)
        Me.Label54.TabIndex = 17
        Me.Label54.Text = "Chiave Com."
        '
        'txDevNome
        '
        Me.txDevNome.Location = New System.Drawing.Point(14, 27)
        Me.txDevNome.MaxLength = 80
        Me.txDevNome.Name = "txDevNome"
        Me.txDevNome.Size = New System.Drawing.Size(229, 22)
        Me.txDevNome.TabIndex = 1
        '
        'nDevNumTerm
        '
        Me.nDevNumTerm.Location = New System.Drawing.Point(271, 26)
        Me.nDevNumTerm.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nDevNumTerm.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nDevNumTerm.Name = "nDevNumTerm"
        Me.nDevNumTerm.Size = New System.Drawing.Size(75, 22)
        Me.nDevNumTerm.TabIndex = 2
        Me.nDevNumTerm.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nDevNumTerm.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(268, 9)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(90, 16)
        Me.Label57.TabIndex = 11
        Me.Label57.Text = "ID Dispositivo:"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(12, 11)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(46, 16)
        Me.Label59.TabIndex = 9
        Me.Label59.Text = "Nome:"
        '
        'device_salva
        '
        Me.device_salva.BackColor = System.Drawing.Color.LightGray
        Me.device_salva.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.device_salva.Image = My.Resources.Resources.save_black
        Me.device_salva.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.device_salva.Location = New System.Drawing.Point(6, 6)
        Me.device_salva.Name = "device_salva"
        Me.device_salva.Size = New System.Drawing.Size(79, 68)
        Me.device_salva.TabIndex = 1
        Me.device_salva.Text = "Salva"
        Me.device_salva.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.device_salva.UseVisualStyleBackColor = True
        '
        'device_annulla
        '
        Me.device_annulla.BackColor = System.Drawing.Color.LightGray
        Me.device_annulla.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.device_annulla.Image = My.Resources.Resources.reset_black_32x32
        Me.device_annulla.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.device_annulla.Location = New System.Drawing.Point(91, 6)
        Me.device_annulla.Name = "device_annulla"
        Me.device_annulla.Size = New System.Drawing.Size(79, 68)
        Me.device_annulla.TabIndex = 2
        Me.device_annulla.Text = "Annulla"
        Me.device_annulla.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.device_annulla.UseVisualStyleBackColor = True
        '
        'tp_area
        '
        Me.tp_area.BackColor = System.Drawing.Color.White
        Me.tp_area.BackgroundImage = My.Resources.Resources.bglinee
        Me.tp_area.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tp_area.Controls.Add(Me.FLP_Area_Selected)
        Me.tp_area.Controls.Add(Me.Bu_Area_Save)
        Me.tp_area.Controls.Add(Me.Bu_Area_Undo)
        Me.tp_area.Controls.Add(Me.Bu_DeleteArea)
        Me.tp_area.Location = New System.Drawing.Point(4, 22)
        Me.tp_area.Name = "tp_area"
        Me.tp_area.Padding = New System.Windows.Forms.Padding(3)
        Me.tp_area.Size = New System.Drawing.Size(604, 451)
        Me.tp_area.TabIndex = 1
        Me.tp_area.Text = "Area"
        '
        'FLP_Area_Selected
        '
        Me.FLP_Area_Selected.BackColor = System.Drawing.Color.Ivory
        Me.FLP_Area_Selected.Controls.Add(Me.LA_Area_Name)
        Me.FLP_Area_Selected.Controls.Add(Me.TB_Area_Name)
        Me.FLP_Area_Selected.Controls.Add(Me.LA_Area_Parent)
        Me.FLP_Area_Selected.Controls.Add(Me.CB_Area_Parent)
        Me.FLP_Area_Selected.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FLP_Area_Selected.Location = New System.Drawing.Point(6, 80)
        Me.FLP_Area_Selected.Name = "FLP_Area_Selected"
        Me.FLP_Area_Selected.Size = New System.Drawing.Size(590, 68)
        Me.FLP_Area_Selected.TabIndex = 1
        '
        'LA_Area_Name
        '
        Me.LA_Area_Name.Location = New System.Drawing.Point(3, 0)
        Me.LA_Area_Name.Name = "LA_Area_Name"
        Me.LA_Area_Name.Size = New System.Drawing.Size(111, 28)
        Me.LA_Area_Name.TabIndex = 0
        Me.LA_Area_Name.Text = "Nome Area"
        Me.LA_Area_Name.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TB_Area_Name
        '
        Me.TB_Area_Name.Location = New System.Drawing.Point(120, 3)
        Me.TB_Area_Name.MaxLength = 150
        Me.TB_Area_Name.Name = "TB_Area_Name"
        Me.TB_Area_Name.Size = New System.Drawing.Size(420, 25)
        Me.TB_Area_Name.TabIndex = 1
        '
        'LA_Area_Parent
        '
        Me.LA_Area_Parent.Location = New System.Drawing.Point(3, 31)
        Me.LA_Area_Parent.Name = "LA_Area_Parent"
        Me.LA_Area_Parent.Size = New System.Drawing.Size(111, 28)
        Me.LA_Area_Parent.TabIndex = 2
        Me.LA_Area_Parent.Text = "Contenitore"
        Me.LA_Area_Parent.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CB_Area_Parent
        '
        Me.CB_Area_Parent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_Area_Parent.FormattingEnabled = True
        Me.CB_Area_Parent.Location = New System.Drawing.Point(120, 34)
        Me.CB_Area_Parent.Name = "CB_Area_Parent"
        Me.CB_Area_Parent.Size = New System.Drawing.Size(420, 25)
        Me.CB_Area_Parent.TabIndex = 3
        '
        'Bu_Area_Save
        '
        Me.Bu_Area_Save.BackColor = System.Drawing.Color.LightGray
        Me.Bu_Area_Save.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bu_Area_Save.Image = My.Resources.Resources.save_black
        Me.Bu_Area_Save.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Bu_Area_Save.Location = New System.Drawing.Point(6, 6)
        Me.Bu_Area_Save.Name = "Bu_Area_Save"
        Me.Bu_Area_Save.Size = New System.Drawing.Size(79, 68)
        Me.Bu_Area_Save.TabIndex = 91
        Me.Bu_Area_Save.Text = "Salva"
        Me.Bu_Area_Save.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Bu_Area_Save.UseVisualStyleBackColor = True
        '
        'Bu_Area_Undo
        '
        Me.Bu_Area_Undo.BackColor = System.Drawing.Color.LightGray
        Me.Bu_Area_Undo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bu_Area_Undo.Image = My.Resources.Resources.reset_black_32x32
        Me.Bu_Area_Undo.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Bu_Area_Undo.Location = New System.Drawing.Point(91, 6)
        Me.Bu_Area_Undo.Name = "Bu_Area_Undo"
        Me.Bu_Area_Undo.Size = New System.Drawing.Size(79, 68)
        Me.Bu_Area_Undo.TabIndex = 92
        Me.Bu_Area_Undo.Text = "Annulla"
        Me.Bu_Area_Undo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Bu_Area_Undo.UseVisualStyleBackColor = True
        '
        'Bu_DeleteArea
        '
        Me.Bu_DeleteArea.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Bu_DeleteArea.Image = My.Resources.Resources.del_black
        Me.Bu_DeleteArea.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Bu_DeleteArea.Location = New System.Drawing.Point(519, 6)
        Me.Bu_DeleteArea.Name = "Bu_DeleteArea"
        Me.Bu_DeleteArea.Size = New System.Drawing.Size(79, 68)
        Me.Bu_DeleteArea.TabIndex = 93
        Me.Bu_DeleteArea.Text = "Elimina"
        Me.Bu_DeleteArea.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Bu_DeleteArea.UseVisualStyleBackColor = True
        '
        'tp_association
        '
        Me.tp_association.Controls.Add(Me.pa_assoc_sel_options)
        Me.tp_association.Controls.Add(Me.flp_assoc_sel)
        Me.tp_association.Controls.Add(Me.Bu_Assoc_Save)
        Me.tp_association.Controls.Add(Me.Bu_Assoc_Undo)
        Me.tp_association.Controls.Add(Me.Tv_AreaUserDepartments)
        Me.tp_association.Location = New System.Drawing.Point(4, 25)
        Me.tp_association.Name = "tp_association"
        Me.tp_association.Padding = New System.Windows.Forms.Padding(3)
        Me.tp_association.Size = New System.Drawing.Size(604, 448)
        Me.tp_association.TabIndex = 2
        Me.tp_association.Text = "Associations"
        Me.tp_association.UseVisualStyleBackColor = True
        '
        'pa_assoc_sel_options
        '
        Me.pa_assoc_sel_options.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pa_assoc_sel_options.BackColor = System.Drawing.Color.Ivory
        Me.pa_assoc_sel_options.Controls.Add(Me.rb_assoc_include)
        Me.pa_assoc_sel_options.Controls.Add(Me.rb_assoc_exclude)
        Me.pa_assoc_sel_options.Controls.Add(Me.rb_assoc_auto)
        Me.pa_assoc_sel_options.Location = New System.Drawing.Point(6, 311)
        Me.pa_assoc_sel_options.Name = "pa_assoc_sel_options"
        Me.pa_assoc_sel_options.Size = New System.Drawing.Size(79, 88)
        Me.pa_assoc_sel_options.TabIndex = 4
        '
        'rb_assoc_include
        '
        Me.rb_assoc_include.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rb_assoc_include.Location = New System.Drawing.Point(3, 9)
        Me.rb_assoc_include.Name = "rb_assoc_include"
        Me.rb_assoc_include.Size = New System.Drawing.Size(71, 20)
        Me.rb_assoc_include.TabIndex = 9
        Me.rb_assoc_include.TabStop = True
        Me.rb_assoc_include.Text = "Includi"
        Me.rb_assoc_include.UseVisualStyleBackColor = True
        '
        'rb_assoc_exclude
        '
        Me.rb_assoc_exclude.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rb_assoc_exclude.Location = New System.Drawing.Point(3, 35)
        Me.rb_assoc_exclude.Name = "rb_assoc_exclude"
        Me.rb_assoc_exclude.Size = New System.Drawing.Size(71, 20)
        Me.rb_assoc_exclude.TabIndex = 10
        Me.rb_assoc_exclude.TabStop = True
        Me.rb_assoc_exclude.Text = "Escludi"
        Me.rb_assoc_exclude.UseVisualStyleBackColor = True
        '
        'rb_assoc_auto
        '
        Me.rb_assoc_auto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rb_assoc_auto.Location = New System.Drawing.Point(3, 61)
        Me.rb_assoc_auto.Name = "rb_assoc_auto"
        Me.rb_assoc_auto.Size = New System.Drawing.Size(71, 20)
        Me.rb_assoc_auto.TabIndex = 8
        Me.rb_assoc_auto.TabStop = True
        Me.rb_assoc_auto.Text = "Eredita"
        Me.rb_assoc_auto.UseVisualStyleBackColor = True
        '
        'flp_assoc_sel
        '
        Me.flp_assoc_sel.BackColor = System.Drawing.Color.GhostWhite
        Me.flp_assoc_sel.Controls.Add(Me.pb_assoc_sel_icon)
        Me.flp_assoc_sel.Controls.Add(Me.la_assoc_sel_name)
        Me.flp_assoc_sel.Controls.Add(Me.la_assoc_sel_state)
        Me.flp_assoc_sel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.flp_assoc_sel.Location = New System.Drawing.Point(3, 420)
        Me.flp_assoc_sel.Name = "flp_assoc_sel"
        Me.flp_assoc_sel.Size = New System.Drawing.Size(598, 25)
        Me.flp_assoc_sel.TabIndex = 5
        '
        'pb_assoc_sel_icon
        '
        Me.pb_assoc_sel_icon.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pb_assoc_sel_icon.Location = New System.Drawing.Point(3, 3)
        Me.pb_assoc_sel_icon.Name = "pb_assoc_sel_icon"
        Me.pb_assoc_sel_icon.Size = New System.Drawing.Size(20, 20)
        Me.pb_assoc_sel_icon.TabIndex = 11
        Me.pb_assoc_sel_icon.TabStop = False
        '
        'la_assoc_sel_name
        '
        Me.la_assoc_sel_name.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_assoc_sel_name.ForeColor = System.Drawing.Color.Navy
        Me.la_assoc_sel_name.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.la_assoc_sel_name.Location = New System.Drawing.Point(29, 3)
        Me.la_assoc_sel_name.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.la_assoc_sel_name.Name = "la_assoc_sel_name"
        Me.la_assoc_sel_name.Size = New System.Drawing.Size(163, 20)
        Me.la_assoc_sel_name.TabIndex = 7
        Me.la_assoc_sel_name.Text = "<name>"
        Me.la_assoc_sel_name.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'la_assoc_sel_state
        '
        Me.la_assoc_sel_state.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_assoc_sel_state.ForeColor = System.Drawing.Color.Navy
        Me.la_assoc_sel_state.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.la_assoc_sel_state.Location = New System.Drawing.Point(198, 3)
        Me.la_assoc_sel_state.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.la_assoc_sel_state.Name = "la_assoc_sel_state"
        Me.la_assoc_sel_state.Size = New System.Drawing.Size(395, 20)
        Me.la_assoc_sel_state.TabIndex = 12
        Me.la_assoc_sel_state.Text = "<state>"
        Me.la_assoc_sel_state.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Bu_Assoc_Save
        '
        Me.Bu_Assoc_Save.BackColor = System.Drawing.Color.LightGray
        Me.Bu_Assoc_Save.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bu_Assoc_Save.Image = My.Resources.Resources.save_black
        Me.Bu_Assoc_Save.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Bu_Assoc_Save.Location = New System.Drawing.Point(6, 6)
        Me.Bu_Assoc_Save.Name = "Bu_Assoc_Save"
        Me.Bu_Assoc_Save.Size = New System.Drawing.Size(79, 68)
        Me.Bu_Assoc_Save.TabIndex = 1
        Me.Bu_Assoc_Save.Text = "Salva"
        Me.Bu_Assoc_Save.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Bu_Assoc_Save.UseVisualStyleBackColor = True
        '
        'Bu_Assoc_Undo
        '
        Me.Bu_Assoc_Undo.BackColor = System.Drawing.Color.LightGray
        Me.Bu_Assoc_Undo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bu_Assoc_Undo.Image = My.Resources.Resources.reset_black_32x32
        Me.Bu_Assoc_Undo.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Bu_Assoc_Undo.Location = New System.Drawing.Point(6, 80)
        Me.Bu_Assoc_Undo.Name = "Bu_Assoc_Undo"
        Me.Bu_Assoc_Undo.Size = New System.Drawing.Size(79, 68)
        Me.Bu_Assoc_Undo.TabIndex = 2
        Me.Bu_Assoc_Undo.Text = "Annulla"
        Me.Bu_Assoc_Undo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Bu_Assoc_Undo.UseVisualStyleBackColor = True
        '
        'Tv_AreaUserDepartments
        '
        Me.Tv_AreaUserDepartments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Tv_AreaUserDepartments.Cursor = System.Windows.Forms.Cursors.Default
        Me.Tv_AreaUserDepartments.DisableClick = False
        Me.Tv_AreaUserDepartments.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawAll
        Me.Tv_AreaUserDepartments.HideSelection = False
        Me.Tv_AreaUserDepartments.IsReadOnly = False
        Me.Tv_AreaUserDepartments.Location = New System.Drawing.Point(91, 6)
        Me.Tv_AreaUserDepartments.Name = "Tv_AreaUserDepartments"
        Me.Tv_AreaUserDepartments.Size = New System.Drawing.Size(507, 393)
        Me.Tv_AreaUserDepartments.TabIndex = 3
        '
        'pictBG_LogoiA
        '
        Me.pictBG_LogoiA.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pictBG_LogoiA.BackColor = System.Drawing.Color.White
        Me.pictBG_LogoiA.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pictBG_LogoiA.Image = My.Resources.Resources.bg_logo_trasp
        Me.pictBG_LogoiA.Location = New System.Drawing.Point(398, 270)
        Me.pictBG_LogoiA.Name = "pictBG_LogoiA"
        Me.pictBG_LogoiA.Size = New System.Drawing.Size(211, 204)
        Me.pictBG_LogoiA.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pictBG_LogoiA.TabIndex = 4
        Me.pictBG_LogoiA.TabStop = False
        '
        'frmDevices
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(922, 530)
        Me.Controls.Add(Me.sc_terminali)
        Me.Controls.Add(Me.FLP_Terminali_Bottoni)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmDevices"
        Me.Text = "Dispositivi"
        Me.Cms_devices.ResumeLayout(False)
        Me.FLP_Terminali_Bottoni.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.sc_terminali.Panel1.ResumeLayout(False)
        Me.sc_terminali.Panel2.ResumeLayout(False)
        Me.sc_terminali.Panel2.PerformLayout()
        CType(Me.sc_terminali, System.ComponentModel.ISupportInitialize).EndInit()
        Me.sc_terminali.ResumeLayout(False)
        Me.tc_terminali.ResumeLayout(False)
        Me.tp_device.ResumeLayout(False)
        Me.pDevice_selected.ResumeLayout(False)
        Me.pDevice_selected.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.pDevice_connLAN.ResumeLayout(False)
        Me.pDevice_connLAN.PerformLayout()
        CType(Me.nud_port_manual, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pDevice_connCOM.ResumeLayout(False)
        Me.pDevice_connCOM.PerformLayout()
        CType(Me.pPwdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nDevPassword, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nDevNumTerm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tp_area.ResumeLayout(False)
        Me.FLP_Area_Selected.ResumeLayout(False)
        Me.FLP_Area_Selected.PerformLayout()
        Me.tp_association.ResumeLayout(False)
        Me.pa_assoc_sel_options.ResumeLayout(False)
        Me.flp_assoc_sel.ResumeLayout(False)
        CType(Me.pb_assoc_sel_icon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictBG_LogoiA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
