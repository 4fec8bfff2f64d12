<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDevice_ZK_Bell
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
    'Può essere modificata tramite Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.groupBox5 = New System.Windows.Forms.GroupBox()
        Me.pa_chiusura_rele = New System.Windows.Forms.Panel()
        Me.label13 = New System.Windows.Forms.Label()
        Me.label18 = New System.Windows.Forms.Label()
        Me.nud__ExtDelay = New System.Windows.Forms.NumericUpDown()
        Me.pa_tipologia_suoneria = New System.Windows.Forms.Panel()
        Me.label11 = New System.Windows.Forms.Label()
        Me.comb_bellType = New System.Windows.Forms.ComboBox()
        Me.label8 = New System.Windows.Forms.Label()
        Me.comb_waveIndex = New System.Windows.Forms.ComboBox()
        Me.bu_delete = New System.Windows.Forms.Button()
        Me.nud_InnerDelay = New System.Windows.Forms.NumericUpDown()
        Me.nud_bellID = New System.Windows.Forms.NumericUpDown()
        Me.btn_addEditBell = New System.Windows.Forms.Button()
        Me.dt_time = New System.Windows.Forms.DateTimePicker()
        Me.label17 = New System.Windows.Forms.Label()
        Me.cb_Sun = New System.Windows.Forms.CheckBox()
        Me.cb_Sat = New System.Windows.Forms.CheckBox()
        Me.label5 = New System.Windows.Forms.Label()
        Me.cb_Fri = New System.Windows.Forms.CheckBox()
        Me.cb_Thu = New System.Windows.Forms.CheckBox()
        Me.label6 = New System.Windows.Forms.Label()
        Me.cb_Wed = New System.Windows.Forms.CheckBox()
        Me.cb_status = New System.Windows.Forms.CheckBox()
        Me.cb_Tue = New System.Windows.Forms.CheckBox()
        Me.label7 = New System.Windows.Forms.Label()
        Me.cb_Mon = New System.Windows.Forms.CheckBox()
        Me.label14 = New System.Windows.Forms.Label()
        Me.la_cicalino = New System.Windows.Forms.Label()
        Me.gv_BellInfo = New System.Windows.Forms.DataGridView()
        Me.UserID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UserName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UserCard = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UserPasswd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UserPrivilege = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Chiudi = New System.Windows.Forms.Button()
        Me.pMain = New System.Windows.Forms.Panel()
        Me.btn_getAllBell = New System.Windows.Forms.Button()
        Me.lTitolo = New System.Windows.Forms.Label()
        Me.groupBox5.SuspendLayout()
        Me.pa_chiusura_rele.SuspendLayout()
        CType(Me.nud__ExtDelay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pa_tipologia_suoneria.SuspendLayout()
        CType(Me.nud_InnerDelay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nud_bellID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gv_BellInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'groupBox5
        '
        Me.groupBox5.Controls.Add(Me.pa_chiusura_rele)
        Me.groupBox5.Controls.Add(Me.pa_tipologia_suoneria)
        Me.groupBox5.Controls.Add(Me.bu_delete)
        Me.groupBox5.Controls.Add(Me.nud_InnerDelay)
        Me.groupBox5.Controls.Add(Me.nud_bellID)
        Me.groupBox5.Controls.Add(Me.btn_addEditBell)
        Me.groupBox5.Controls.Add(Me.dt_time)
        Me.groupBox5.Controls.Add(Me.label17)
        Me.groupBox5.Controls.Add(Me.cb_Sun)
        Me.groupBox5.Controls.Add(Me.cb_Sat)
        Me.groupBox5.Controls.Add(Me.label5)
        Me.groupBox5.Controls.Add(Me.cb_Fri)
        Me.groupBox5.Controls.Add(Me.cb_Thu)
        Me.groupBox5.Controls.Add(Me.label6)
        Me.groupBox5.Controls.Add(Me.cb_Wed)
        Me.groupBox5.Controls.Add(Me.cb_status)
        Me.groupBox5.Controls.Add(Me.cb_Tue)
        Me.groupBox5.Controls.Add(Me.label7)
        Me.groupBox5.Controls.Add(Me.cb_Mon)
        Me.groupBox5.Controls.Add(Me.label14)
        Me.groupBox5.Controls.Add(Me.la_cicalino)
        Me.groupBox5.Location = New System.Drawing.Point(7, 270)
        Me.groupBox5.Name = "groupBox5"
        Me.groupBox5.Size = New System.Drawing.Size(941, 177)
        Me.groupBox5.TabIndex = 2
        Me.groupBox5.TabStop = False
        '
        'pa_chiusura_rele
        '
        Me.pa_chiusura_rele.Controls.Add(Me.label13)
        Me.pa_chiusura_rele.Controls.Add(Me.label18)
        Me.pa_chiusura_rele.Controls.Add(Me.nud__ExtDelay)
        Me.pa_chiusura_rele.Location = New System.Drawing.Point(458, 130)
        Me.pa_chiusura_rele.Name = "pa_chiusura_rele"
        Me.pa_chiusura_rele.Size = New System.Drawing.Size(240, 30)
        Me.pa_chiusura_rele.TabIndex = 33
        '
        'label13
        '
        Me.label13.AutoSize = True
        Me.label13.Location = New System.Drawing.Point(3, 7)
        Me.label13.Name = "label13"
        Me.label13.Size = New System.Drawing.Size(101, 17)
        Me.label13.TabIndex = 92
        Me.label13.Text = "Chiusura Relè(s)"
        '
        'label18
        '
        Me.label18.AutoSize = True
        Me.label18.Location = New System.Drawing.Point(170, 7)
        Me.label18.Name = "label18"
        Me.label18.Size = New System.Drawing.Size(53, 17)
        Me.label18.TabIndex = 103
        Me.label18.Text = "(1~999)"
        '
        'nud__ExtDelay
        '
        Me.nud__ExtDelay.Location = New System.Drawing.Point(110, 5)
        Me.nud__ExtDelay.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nud__ExtDelay.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nud__ExtDelay.Name = "nud__ExtDelay"
        Me.nud__ExtDelay.Size = New System.Drawing.Size(54, 25)
        Me.nud__ExtDelay.TabIndex = 33
        Me.nud__ExtDelay.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nud__ExtDelay.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'pa_tipologia_suoneria
        '
        Me.pa_tipologia_suoneria.Controls.Add(Me.label11)
        Me.pa_tipologia_suoneria.Controls.Add(Me.comb_bellType)
        Me.pa_tipologia_suoneria.Controls.Add(Me.label8)
        Me.pa_tipologia_suoneria.Controls.Add(Me.comb_waveIndex)
        Me.pa_tipologia_suoneria.Location = New System.Drawing.Point(6, 92)
        Me.pa_tipologia_suoneria.Name = "pa_tipologia_suoneria"
        Me.pa_tipologia_suoneria.Size = New System.Drawing.Size(717, 30)
        Me.pa_tipologia_suoneria.TabIndex = 10
        '
        'label11
        '
        Me.label11.AutoSize = True
        Me.label11.Location = New System.Drawing.Point(12, 6)
        Me.label11.Name = "label11"
        Me.label11.Size = New System.Drawing.Size(63, 17)
        Me.label11.TabIndex = 87
        Me.label11.Text = "Tipologia"
        '
        'comb_bellType
        '
        Me.comb_bellType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comb_bellType.FormattingEnabled = True
        Me.comb_bellType.Items.AddRange(New Object() {"[0] Sirena Interna (cicalino)", "[1] Sirena Esterna (relè)", "[2] Sirena Interna + Esterna"})
        Me.comb_bellType.Location = New System.Drawing.Point(89, 3)
        Me.comb_bellType.Name = "comb_bellType"
        Me.comb_bellType.Size = New System.Drawing.Size(196, 25)
        Me.comb_bellType.TabIndex = 11
        '
        'label8
        '
        Me.label8.AutoSize = True
        Me.label8.Location = New System.Drawing.Point(303, 6)
        Me.label8.Name = "label8"
        Me.label8.Size = New System.Drawing.Size(159, 17)
        Me.label8.TabIndex = 85
        Me.label8.Text = "Suoneria (cicalino interno)"
        '
        'comb_waveIndex
        '
        Me.comb_waveIndex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comb_waveIndex.FormattingEnabled = True
        Me.comb_waveIndex.Items.AddRange(New Object() {"bell01.wav", "bell02.wav", "bell03.wav", "bell04.wav", "bell05.wav", "bell06.wav", "bell07.wav", "bell08.wav", "bell09.wav", "bell10.wav"})
        Me.comb_waveIndex.Location = New System.Drawing.Point(468, 3)
        Me.comb_waveIndex.Name = "comb_waveIndex"
        Me.comb_waveIndex.Size = New System.Drawing.Size(118, 25)
        Me.comb_waveIndex.TabIndex = 12
        '
        'bu_delete
        '
        Me.bu_delete.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_delete.Image = My.Resources.Resources.del_black
        Me.bu_delete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bu_delete.Location = New System.Drawing.Point(781, 70)
        Me.bu_delete.Name = "bu_delete"
        Me.bu_delete.Size = New System.Drawing.Size(147, 47)
        Me.bu_delete.TabIndex = 42
        Me.bu_delete.Text = "Elimina" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Pianificazione"
        Me.bu_delete.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bu_delete.UseVisualStyleBackColor = True
        Me.bu_delete.Visible = False
        '
        'nud_InnerDelay
        '
        Me.nud_InnerDelay.Location = New System.Drawing.Point(306, 134)
        Me.nud_InnerDelay.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nud_InnerDelay.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nud_InnerDelay.Name = "nud_InnerDelay"
        Me.nud_InnerDelay.Size = New System.Drawing.Size(54, 25)
        Me.nud_InnerDelay.TabIndex = 32
        Me.nud_InnerDelay.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nud_InnerDelay.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'nud_bellID
        '
        Me.nud_bellID.Location = New System.Drawing.Point(95, 18)
        Me.nud_bellID.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.nud_bellID.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nud_bellID.Name = "nud_bellID"
        Me.nud_bellID.Size = New System.Drawing.Size(64, 25)
        Me.nud_bellID.TabIndex = 1
        Me.nud_bellID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nud_bellID.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'btn_addEditBell
        '
        Me.btn_addEditBell.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_addEditBell.Image = My.Resources.Resources.save_black
        Me.btn_addEditBell.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_addEditBell.Location = New System.Drawing.Point(781, 17)
        Me.btn_addEditBell.Name = "btn_addEditBell"
        Me.btn_addEditBell.Size = New System.Drawing.Size(147, 47)
        Me.btn_addEditBell.TabIndex = 41
        Me.btn_addEditBell.Text = "Salva/Modifica" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Pianificazione"
        Me.btn_addEditBell.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_addEditBell.UseVisualStyleBackColor = True
        '
        'dt_time
        '
        Me.dt_time.CustomFormat = "HH:mm"
        Me.dt_time.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dt_time.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dt_time.Location = New System.Drawing.Point(70, 134)
        Me.dt_time.Name = "dt_time"
        Me.dt_time.ShowUpDown = True
        Me.dt_time.Size = New System.Drawing.Size(71, 25)
        Me.dt_time.TabIndex = 31
        '
        'label17
        '
        Me.label17.AutoSize = True
        Me.label17.Location = New System.Drawing.Point(366, 137)
        Me.label17.Name = "label17"
        Me.label17.Size = New System.Drawing.Size(53, 17)
        Me.label17.TabIndex = 102
        Me.label17.Text = "(1~999)"
        '
        'cb_Sun
        '
        Me.cb_Sun.AutoSize = True
        Me.cb_Sun.Location = New System.Drawing.Point(447, 58)
        Me.cb_Sun.Name = "cb_Sun"
        Me.cb_Sun.Size = New System.Drawing.Size(55, 21)
        Me.cb_Sun.TabIndex = 27
        Me.cb_Sun.Text = "Dom"
        Me.cb_Sun.UseVisualStyleBackColor = True
        '
        'cb_Sat
        '
        Me.cb_Sat.AutoSize = True
        Me.cb_Sat.Location = New System.Drawing.Point(392, 58)
        Me.cb_Sat.Name = "cb_Sat"
        Me.cb_Sat.Size = New System.Drawing.Size(49, 21)
        Me.cb_Sat.TabIndex = 26
        Me.cb_Sat.Text = "Sab"
        Me.cb_Sat.UseVisualStyleBackColor = True
        '
        'label5
        '
        Me.label5.AutoSize = True
        Me.label5.Location = New System.Drawing.Point(18, 20)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(60, 17)
        Me.label5.TabIndex = 79
        Me.label5.Text = "ID Sirena"
        '
        'cb_Fri
        '
        Me.cb_Fri.AutoSize = True
        Me.cb_Fri.Checked = True
        Me.cb_Fri.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_Fri.Location = New System.Drawing.Point(338, 58)
        Me.cb_Fri.Name = "cb_Fri"
        Me.cb_Fri.Size = New System.Drawing.Size(48, 21)
        Me.cb_Fri.TabIndex = 25
        Me.cb_Fri.Text = "Ven"
        Me.cb_Fri.UseVisualStyleBackColor = True
        '
        'cb_Thu
        '
        Me.cb_Thu.AutoSize = True
        Me.cb_Thu.Checked = True
        Me.cb_Thu.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_Thu.Location = New System.Drawing.Point(285, 58)
        Me.cb_Thu.Name = "cb_Thu"
        Me.cb_Thu.Size = New System.Drawing.Size(47, 21)
        Me.cb_Thu.TabIndex = 24
        Me.cb_Thu.Text = "Gio"
        Me.cb_Thu.UseVisualStyleBackColor = True
        '
        'label6
        '
        Me.label6.AutoSize = True
        Me.label6.Location = New System.Drawing.Point(188, 20)
        Me.label6.Name = "label6"
        Me.label6.Size = New System.Drawing.Size(41, 17)
        Me.label6.TabIndex = 81
        Me.label6.Text = "Stato:"
        '
        'cb_Wed
        '
        Me.cb_Wed.AutoSize = True
        Me.cb_Wed.Checked = True
        Me.cb_Wed.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_Wed.Location = New System.Drawing.Point(228, 58)
        Me.cb_Wed.Name = "cb_Wed"
        Me.cb_Wed.Size = New System.Drawing.Size(51, 21)
        Me.cb_Wed.TabIndex = 23
        Me.cb_Wed.Text = "Mer"
        Me.cb_Wed.UseVisualStyleBackColor = True
        '
        'cb_status
        '
        Me.cb_status.AutoSize = True
        Me.cb_status.Checked = True
        Me.cb_status.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_status.Location = New System.Drawing.Point(240, 20)
        Me.cb_status.Name = "cb_status"
        Me.cb_status.Size = New System.Drawing.Size(59, 21)
        Me.cb_status.TabIndex = 2
        Me.cb_status.Text = "Attiva"
        Me.cb_status.UseVisualStyleBackColor = True
        '
        'cb_Tue
        '
        Me.cb_Tue.AutoSize = True
        Me.cb_Tue.Checked = True
        Me.cb_Tue.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_Tue.Location = New System.Drawing.Point(171, 58)
        Me.cb_Tue.Name = "cb_Tue"
        Me.cb_Tue.Size = New System.Drawing.Size(51, 21)
        Me.cb_Tue.TabIndex = 22
        Me.cb_Tue.Text = "Mar"
        Me.cb_Tue.UseVisualStyleBackColor = True
        '
        'label7
        '
        Me.label7.AutoSize = True
        Me.label7.Location = New System.Drawing.Point(18, 137)
        Me.label7.Name = "label7"
        Me.label7.Size = New System.Drawing.Size(46, 17)
        Me.label7.TabIndex = 83
        Me.label7.Text = "Orario"
        '
        'cb_Mon
        '
        Me.cb_Mon.AutoSize = True
        Me.cb_Mon.Checked = True
        Me.cb_Mon.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_Mon.Location = New System.Drawing.Point(118, 58)
        Me.cb_Mon.Name = "cb_Mon"
        Me.cb_Mon.Size = New System.Drawing.Size(47, 21)
        Me.cb_Mon.TabIndex = 21
        Me.cb_Mon.Text = "Lun"
        Me.cb_Mon.UseVisualStyleBackColor = True
        '
        'label14
        '
        Me.label14.AutoSize = True
        Me.label14.Location = New System.Drawing.Point(18, 59)
        Me.label14.Name = "label14"
        Me.label14.Size = New System.Drawing.Size(72, 17)
        Me.label14.TabIndex = 94
        Me.label14.Text = "Ripetizione"
        '
        'la_cicalino
        '
        Me.la_cicalino.Location = New System.Drawing.Point(192, 137)
        Me.la_cicalino.Name = "la_cicalino"
        Me.la_cicalino.Size = New System.Drawing.Size(108, 17)
        Me.la_cicalino.TabIndex = 90
        Me.la_cicalino.Text = "Durata cicalino(s)"
        Me.la_cicalino.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'gv_BellInfo
        '
        Me.gv_BellInfo.AllowUserToAddRows = False
        Me.gv_BellInfo.AllowUserToOrderColumns = True
        Me.gv_BellInfo.AllowUserToResizeRows = False
        Me.gv_BellInfo.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.gv_BellInfo.BackgroundColor = System.Drawing.SystemColors.Window
        Me.gv_BellInfo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gv_BellInfo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.UserID, Me.UserName, Me.UserCard, Me.UserPasswd, Me.UserPrivilege, Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7, Me.Column8, Me.Column9})
        Me.gv_BellInfo.Location = New System.Drawing.Point(6, 36)
        Me.gv_BellInfo.MultiSelect = False
        Me.gv_BellInfo.Name = "gv_BellInfo"
        Me.gv_BellInfo.ReadOnly = True
        Me.gv_BellInfo.RowHeadersVisible = False
        Me.gv_BellInfo.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.gv_BellInfo.RowTemplate.Height = 23
        Me.gv_BellInfo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gv_BellInfo.Size = New System.Drawing.Size(941, 228)
        Me.gv_BellInfo.TabIndex = 1
        '
        'UserID
        '
        Me.UserID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.UserID.DataPropertyName = "User_PIN"
        Me.UserID.FillWeight = 50.0!
        Me.UserID.HeaderText = "ID"
        Me.UserID.Name = "UserID"
        Me.UserID.ReadOnly = True
        Me.UserID.Width = 45
        '
        'UserName
        '
        Me.UserName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.UserName.DataPropertyName = "User_Name"
        Me.UserName.FillWeight = 25.0!
        Me.UserName.HeaderText = "Attiva"
        Me.UserName.Name = "UserName"
        Me.UserName.ReadOnly = True
        Me.UserName.Width = 65
        '
        'UserCard
        '
        Me.UserCard.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.UserCard.DataPropertyName = "User_Card"
        Me.UserCard.HeaderText = "Orario"
        Me.UserCard.Name = "UserCard"
        Me.UserCard.ReadOnly = True
        Me.UserCard.Width = 71
        '
        'UserPasswd
        '
        Me.UserPasswd.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.UserPasswd.DataPropertyName = "User_Pwd"
        Me.UserPasswd.FillWeight = 25.0!
        Me.UserPasswd.HeaderText = "WaveIndex"
        Me.UserPasswd.Name = "UserPasswd"
        Me.UserPasswd.ReadOnly = True
        Me.UserPasswd.Width = 95
        '
        'UserPrivilege
        '
        Me.UserPrivilege.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.UserPrivilege.DataPropertyName = "User_Privilege"
        Me.UserPrivilege.FillWeight = 25.0!
        Me.UserPrivilege.HeaderText = "Tipologia"
        Me.UserPrivilege.Name = "UserPrivilege"
        Me.UserPrivilege.ReadOnly = True
        Me.UserPrivilege.Width = 88
        '
        'Column1
        '
        Me.Column1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Column1.FillWeight = 50.0!
        Me.Column1.HeaderText = "Cicalino(s)"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Width = 92
        '
        'Column2
        '
        Me.Column2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Column2.FillWeight = 50.0!
        Me.Column2.HeaderText = "Relè(s)"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 72
        '
        'Column3
        '
        Me.Column3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Column3.FillWeight = 50.0!
        Me.Column3.HeaderText = "Lun"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Width = 53
        '
        'Column4
        '
        Me.Column4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Column4.FillWeight = 50.0!
        Me.Column4.HeaderText = "Mar"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.Width = 57
        '
        'Column5
        '
        Me.Column5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Column5.FillWeight = 50.0!
        Me.Column5.HeaderText = "Mer"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.Width = 57
        '
        'Column6
        '
        Me.Column6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Column6.FillWeight = 50.0!
        Me.Column6.HeaderText = "Gio"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.Width = 53
        '
        'Column7
        '
        Me.Column7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Column7.FillWeight = 50.0!
        Me.Column7.HeaderText = "Ven"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        Me.Column7.Width = 54
        '
        'Column8
        '
        Me.Column8.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Column8.FillWeight = 50.0!
        Me.Column8.HeaderText = "Sab"
        Me.Column8.Name = "Column8"
        Me.Column8.ReadOnly = True
        Me.Column8.Width = 55
        '
        'Column9
        '
        Me.Column9.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Column9.FillWeight = 50.0!
        Me.Column9.HeaderText = "Dom"
        Me.Column9.Name = "Column9"
        Me.Column9.ReadOnly = True
        Me.Column9.Width = 61
        '
        'Chiudi
        '
        Me.Chiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Chiudi.AutoSize = True
        Me.Chiudi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Chiudi.FlatAppearance.BorderSize = 0
        Me.Chiudi.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Chiudi.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Chiudi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Chiudi.Image = My.Resources.Resources.close
        Me.Chiudi.Location = New System.Drawing.Point(918, 2)
        Me.Chiudi.Name = "Chiudi"
        Me.Chiudi.Size = New System.Drawing.Size(30, 30)
        Me.Chiudi.TabIndex = 100
        Me.Chiudi.UseVisualStyleBackColor = True
        '
        'pMain
        '
        Me.pMain.BackColor = System.Drawing.Color.White
        Me.pMain.Controls.Add(Me.btn_getAllBell)
        Me.pMain.Controls.Add(Me.lTitolo)
        Me.pMain.Controls.Add(Me.gv_BellInfo)
        Me.pMain.Controls.Add(Me.Chiudi)
        Me.pMain.Controls.Add(Me.groupBox5)
        Me.pMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pMain.Location = New System.Drawing.Point(3, 3)
        Me.pMain.Name = "pMain"
        Me.pMain.Size = New System.Drawing.Size(952, 455)
        Me.pMain.TabIndex = 109
        '
        'btn_getAllBell
        '
        Me.btn_getAllBell.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_getAllBell.AutoSize = True
        Me.btn_getAllBell.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_getAllBell.FlatAppearance.BorderSize = 0
        Me.btn_getAllBell.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btn_getAllBell.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btn_getAllBell.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_getAllBell.Image = My.Resources.Resources.refresh_black
        Me.btn_getAllBell.Location = New System.Drawing.Point(871, -1)
        Me.btn_getAllBell.Name = "btn_getAllBell"
        Me.btn_getAllBell.Size = New System.Drawing.Size(36, 36)
        Me.btn_getAllBell.TabIndex = 99
        Me.btn_getAllBell.UseVisualStyleBackColor = True
        '
        'lTitolo
        '
        Me.lTitolo.AutoSize = True
        Me.lTitolo.Font = New System.Drawing.Font("Segoe UI Semibold", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lTitolo.Location = New System.Drawing.Point(3, 3)
        Me.lTitolo.Name = "lTitolo"
        Me.lTitolo.Size = New System.Drawing.Size(161, 30)
        Me.lTitolo.TabIndex = 109
        Me.lTitolo.Tag = "Gestione Sirena"
        Me.lTitolo.Text = "Gestione Sirena"
        '
        'frmDevice_ZK_Bell
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(958, 461)
        Me.Controls.Add(Me.pMain)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDevice_ZK_Bell"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmDevice_ZK_Bell"
        Me.groupBox5.ResumeLayout(False)
        Me.groupBox5.PerformLayout()
        Me.pa_chiusura_rele.ResumeLayout(False)
        Me.pa_chiusura_rele.PerformLayout()
        CType(Me.nud__ExtDelay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pa_tipologia_suoneria.ResumeLayout(False)
        Me.pa_tipologia_suoneria.PerformLayout()
        CType(Me.nud_InnerDelay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nud_bellID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gv_BellInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pMain.ResumeLayout(False)
        Me.pMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents groupBox5 As GroupBox
    Private WithEvents dt_time As DateTimePicker
    Private WithEvents label18 As Label
    Private WithEvents label17 As Label
    Private WithEvents comb_waveIndex As ComboBox
    Private WithEvents cb_Sun As CheckBox
    Private WithEvents cb_Sat As CheckBox
    Private WithEvents label5 As Label
    Private WithEvents cb_Fri As CheckBox
    Private WithEvents cb_Thu As CheckBox
    Private WithEvents label6 As Label
    Private WithEvents cb_Wed As CheckBox
    Private WithEvents cb_status As CheckBox
    Private WithEvents cb_Tue As CheckBox
    Private WithEvents label7 As Label
    Private WithEvents cb_Mon As CheckBox
    Private WithEvents label14 As Label
    Private WithEvents label8 As Label
    Private WithEvents label11 As Label
    Private WithEvents label13 As Label
    Private WithEvents comb_bellType As ComboBox
    Private WithEvents la_cicalino As Label
    Private WithEvents gv_BellInfo As DataGridView
    Friend WithEvents Chiudi As Button
    Private WithEvents btn_addEditBell As Button
    Friend WithEvents pMain As Panel
    Friend WithEvents lTitolo As Label
    Friend WithEvents nud__ExtDelay As NumericUpDown
    Friend WithEvents nud_InnerDelay As NumericUpDown
    Friend WithEvents nud_bellID As NumericUpDown
    Friend WithEvents btn_getAllBell As Button
    Friend WithEvents UserID As DataGridViewTextBoxColumn
    Friend WithEvents UserName As DataGridViewTextBoxColumn
    Friend WithEvents UserCard As DataGridViewTextBoxColumn
    Friend WithEvents UserPasswd As DataGridViewTextBoxColumn
    Friend WithEvents UserPrivilege As DataGridViewTextBoxColumn
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
    Friend WithEvents Column3 As DataGridViewTextBoxColumn
    Friend WithEvents Column4 As DataGridViewTextBoxColumn
    Friend WithEvents Column5 As DataGridViewTextBoxColumn
    Friend WithEvents Column6 As DataGridViewTextBoxColumn
    Friend WithEvents Column7 As DataGridViewTextBoxColumn
    Friend WithEvents Column8 As DataGridViewTextBoxColumn
    Friend WithEvents Column9 As DataGridViewTextBoxColumn
    Private WithEvents bu_delete As Button
    Friend WithEvents pa_tipologia_suoneria As Panel
    Friend WithEvents pa_chiusura_rele As Panel
End Class
