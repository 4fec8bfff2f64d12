Partial Class frmDevice_CV_TZ
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.numericTZ = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lun1out = New System.Windows.Forms.DateTimePicker()
        Me.lun1in = New System.Windows.Forms.DateTimePicker()
        Me.lab1_1 = New System.Windows.Forms.Label()
        Me.labTZ = New System.Windows.Forms.Label()
        Me.Salva = New System.Windows.Forms.Button()
        Me.tabTZ = New System.Windows.Forms.TabControl()
        Me.lun = New System.Windows.Forms.TabPage()
        Me.lun5in = New System.Windows.Forms.DateTimePicker()
        Me.lab1_5 = New System.Windows.Forms.Label()
        Me.lun5out = New System.Windows.Forms.DateTimePicker()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lun4in = New System.Windows.Forms.DateTimePicker()
        Me.lab1_4 = New System.Windows.Forms.Label()
        Me.lun4out = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lun3in = New System.Windows.Forms.DateTimePicker()
        Me.lab1_3 = New System.Windows.Forms.Label()
        Me.lun3out = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lun2in = New System.Windows.Forms.DateTimePicker()
        Me.lab1_2 = New System.Windows.Forms.Label()
        Me.lun2out = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.mar = New System.Windows.Forms.TabPage()
        Me.mar5in = New System.Windows.Forms.DateTimePicker()
        Me.lab2_5 = New System.Windows.Forms.Label()
        Me.mar5out = New System.Windows.Forms.DateTimePicker()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.mar4in = New System.Windows.Forms.DateTimePicker()
        Me.lab2_4 = New System.Windows.Forms.Label()
        Me.mar4out = New System.Windows.Forms.DateTimePicker()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.mar3in = New System.Windows.Forms.DateTimePicker()
        Me.lab2_3 = New System.Windows.Forms.Label()
        Me.mar3out = New System.Windows.Forms.DateTimePicker()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.mar2in = New System.Windows.Forms.DateTimePicker()
        Me.lab2_2 = New System.Windows.Forms.Label()
        Me.mar2out = New System.Windows.Forms.DateTimePicker()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.mar1in = New System.Windows.Forms.DateTimePicker()
        Me.lab2_1 = New System.Windows.Forms.Label()
        Me.mar1out = New System.Windows.Forms.DateTimePicker()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.mer = New System.Windows.Forms.TabPage()
        Me.mer5in = New System.Windows.Forms.DateTimePicker()
        Me.lab3_5 = New System.Windows.Forms.Label()
        Me.mer5out = New System.Windows.Forms.DateTimePicker()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.mer4in = New System.Windows.Forms.DateTimePicker()
        Me.lab3_4 = New System.Windows.Forms.Label()
        Me.mer4out = New System.Windows.Forms.DateTimePicker()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.mer3in = New System.Windows.Forms.DateTimePicker()
        Me.lab3_3 = New System.Windows.Forms.Label()
        Me.mer3out = New System.Windows.Forms.DateTimePicker()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.mer2in = New System.Windows.Forms.DateTimePicker()
        Me.lab3_2 = New System.Windows.Forms.Label()
        Me.mer2out = New System.Windows.Forms.DateTimePicker()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.mer1in = New System.Windows.Forms.DateTimePicker()
        Me.lab3_1 = New System.Windows.Forms.Label()
        Me.mer1out = New System.Windows.Forms.DateTimePicker()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.gio = New System.Windows.Forms.TabPage()
        Me.gio5in = New System.Windows.Forms.DateTimePicker()
        Me.lab4_5 = New System.Windows.Forms.Label()
        Me.gio5out = New System.Windows.Forms.DateTimePicker()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.gio4in = New System.Windows.Forms.DateTimePicker()
        Me.lab4_4 = New System.Windows.Forms.Label()
        Me.gio4out = New System.Windows.Forms.DateTimePicker()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.gio3in = New System.Windows.Forms.DateTimePicker()
        Me.lab4_3 = New System.Windows.Forms.Label()
        Me.gio3out = New System.Windows.Forms.DateTimePicker()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.gio2in = New System.Windows.Forms.DateTimePicker()
        Me.lab4_2 = New System.Windows.Forms.Label()
        Me.gio2out = New System.Windows.Forms.DateTimePicker()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.gio1in = New System.Windows.Forms.DateTimePicker()
        Me.lab4_1 = New System.Windows.Forms.Label()
        Me.gio1out = New System.Windows.Forms.DateTimePicker()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.ven = New System.Windows.Forms.TabPage()
        Me.ven5in = New System.Windows.Forms.DateTimePicker()
        Me.lab5_5 = New System.Windows.Forms.Label()
        Me.ven5out = New System.Windows.Forms.DateTimePicker()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.ven4in = New System.Windows.Forms.DateTimePicker()
        Me.lab5_4 = New System.Windows.Forms.Label()
        Me.ven4out = New System.Windows.Forms.DateTimePicker()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.ven3in = New System.Windows.Forms.DateTimePicker()
        Me.lab5_3 = New System.Windows.Forms.Label()
        Me.ven3out = New System.Windows.Forms.DateTimePicker()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.ven2in = New System.Windows.Forms.DateTimePicker()
        Me.lab5_2 = New System.Windows.Forms.Label()
        Me.ven2out = New System.Windows.Forms.DateTimePicker()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.ven1in = New System.Windows.Forms.DateTimePicker()
        Me.lab5_1 = New System.Windows.Forms.Label()
        Me.ven1out = New System.Windows.Forms.DateTimePicker()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.sab = New System.Windows.Forms.TabPage()
        Me.sab5in = New System.Windows.Forms.DateTimePicker()
        Me.lab6_5 = New System.Windows.Forms.Label()
        Me.sab5out = New System.Windows.Forms.DateTimePicker()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.sab4in = New System.Windows.Forms.DateTimePicker()
        Me.lab6_4 = New System.Windows.Forms.Label()
        Me.sab4out = New System.Windows.Forms.DateTimePicker()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.sab3in = New System.Windows.Forms.DateTimePicker()
        Me.lab6_3 = New System.Windows.Forms.Label()
        Me.sab3out = New System.Windows.Forms.DateTimePicker()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.sab2in = New System.Windows.Forms.DateTimePicker()
        Me.lab6_2 = New System.Windows.Forms.Label()
        Me.sab2out = New System.Windows.Forms.DateTimePicker()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.sab1in = New System.Windows.Forms.DateTimePicker()
        Me.lab6_1 = New System.Windows.Forms.Label()
        Me.sab1out = New System.Windows.Forms.DateTimePicker()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.dom = New System.Windows.Forms.TabPage()
        Me.dom5in = New System.Windows.Forms.DateTimePicker()
        Me.lab7_5 = New System.Windows.Forms.Label()
        Me.dom5out = New System.Windows.Forms.DateTimePicker()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.dom4in = New System.Windows.Forms.DateTimePicker()
        Me.lab7_4 = New System.Windows.Forms.Label()
        Me.dom4out = New System.Windows.Forms.DateTimePicker()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.dom3in = New System.Windows.Forms.DateTimePicker()
        Me.lab7_3 = New System.Windows.Forms.Label()
        Me.dom3out = New System.Windows.Forms.DateTimePicker()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.dom2in = New System.Windows.Forms.DateTimePicker()
        Me.lab7_2 = New System.Windows.Forms.Label()
        Me.dom2out = New System.Windows.Forms.DateTimePicker()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.dom1in = New System.Windows.Forms.DateTimePicker()
        Me.lab7_1 = New System.Windows.Forms.Label()
        Me.dom1out = New System.Windows.Forms.DateTimePicker()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.groupDebug = New System.Windows.Forms.GroupBox()
        Me.OkEsci = New System.Windows.Forms.Button()
        Me.setDebug = New System.Windows.Forms.Button()
        CType(Me.numericTZ, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabTZ.SuspendLayout()
        Me.lun.SuspendLayout()
        Me.mar.SuspendLayout()
        Me.mer.SuspendLayout()
        Me.gio.SuspendLayout()
        Me.ven.SuspendLayout()
        Me.sab.SuspendLayout()
        Me.dom.SuspendLayout()
        Me.groupDebug.SuspendLayout()
        Me.SuspendLayout()
        '
        'numericTZ
        '
        Me.numericTZ.Location = New System.Drawing.Point(83, 7)
        Me.numericTZ.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.numericTZ.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.numericTZ.Name = "numericTZ"
        Me.numericTZ.Size = New System.Drawing.Size(36, 20)
        Me.numericTZ.TabIndex = 0
        Me.numericTZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numericTZ.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(179, 9)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(10, 13)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "-"
        '
        'lun1out
        '
        Me.lun1out.CustomFormat = "HH:mm"
        Me.lun1out.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.lun1out.Location = New System.Drawing.Point(196, 6)
        Me.lun1out.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.lun1out.Name = "lun1out"
        Me.lun1out.ShowUpDown = True
        Me.lun1out.Size = New System.Drawing.Size(56, 20)
        Me.lun1out.TabIndex = 12
        Me.lun1out.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'lun1in
        '
        Me.lun1in.CustomFormat = "HH:mm"
        Me.lun1in.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.lun1in.Location = New System.Drawing.Point(117, 6)
        Me.lun1in.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.lun1in.Name = "lun1in"
        Me.lun1in.ShowUpDown = True
        Me.lun1in.Size = New System.Drawing.Size(56, 20)
        Me.lun1in.TabIndex = 11
        Me.lun1in.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'lab1_1
        '
        Me.lab1_1.AutoSize = True
        Me.lab1_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab1_1.Location = New System.Drawing.Point(22, 9)
        Me.lab1_1.Name = "lab1_1"
        Me.lab1_1.Size = New System.Drawing.Size(64, 13)
        Me.lab1_1.TabIndex = 3
        Me.lab1_1.Text = "Segmento 1"
        '
        'labTZ
        '
        Me.labTZ.AutoSize = True
        Me.labTZ.Location = New System.Drawing.Point(1, 9)
        Me.labTZ.Name = "labTZ"
        Me.labTZ.Size = New System.Drawing.Size(76, 13)
        Me.labTZ.TabIndex = 2
        Me.labTZ.Text = "Seleziona TZ :"
        '
        'Salva
        '
        Me.Salva.Enabled = False
        Me.Salva.Image = My.Resources.Resources.save_black_16x16
        Me.Salva.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Salva.Location = New System.Drawing.Point(125, 6)
        Me.Salva.Name = "Salva"
        Me.Salva.Size = New System.Drawing.Size(67, 24)
        Me.Salva.TabIndex = 6
        Me.Salva.Text = "Salva!"
        Me.Salva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Salva.UseVisualStyleBackColor = True
        '
        'tabTZ
        '
        Me.tabTZ.Controls.Add(Me.lun)
        Me.tabTZ.Controls.Add(Me.mar)
        Me.tabTZ.Controls.Add(Me.mer)
        Me.tabTZ.Controls.Add(Me.gio)
        Me.tabTZ.Controls.Add(Me.ven)
        Me.tabTZ.Controls.Add(Me.sab)
        Me.tabTZ.Controls.Add(Me.dom)
        Me.tabTZ.Location = New System.Drawing.Point(4, 36)
        Me.tabTZ.Name = "tabTZ"
        Me.tabTZ.SelectedIndex = 0
        Me.tabTZ.Size = New System.Drawing.Size(297, 163)
        Me.tabTZ.TabIndex = 7
        '
        'lun
        '
        Me.lun.Controls.Add(Me.lun5in)
        Me.lun.Controls.Add(Me.lab1_5)
        Me.lun.Controls.Add(Me.lun5out)
        Me.lun.Controls.Add(Me.Label10)
        Me.lun.Controls.Add(Me.lun4in)
        Me.lun.Controls.Add(Me.lab1_4)
        Me.lun.Controls.Add(Me.lun4out)
        Me.lun.Controls.Add(Me.Label7)
        Me.lun.Controls.Add(Me.lun3in)
        Me.lun.Controls.Add(Me.lab1_3)
        Me.lun.Controls.Add(Me.lun3out)
        Me.lun.Controls.Add(Me.Label5)
        Me.lun.Controls.Add(Me.lun2in)
        Me.lun.Controls.Add(Me.lab1_2)
        Me.lun.Controls.Add(Me.lun2out)
        Me.lun.Controls.Add(Me.Label3)
        Me.lun.Controls.Add(Me.lun1in)
        Me.lun.Controls.Add(Me.lab1_1)
        Me.lun.Controls.Add(Me.lun1out)
        Me.lun.Controls.Add(Me.Label8)
        Me.lun.Location = New System.Drawing.Point(4, 22)
        Me.lun.Name = "lun"
        Me.lun.Padding = New System.Windows.Forms.Padding(3)
        Me.lun.Size = New System.Drawing.Size(289, 137)
        Me.lun.TabIndex = 0
        Me.lun.Text = "Lun"
        Me.lun.UseVisualStyleBackColor = True
        '
        'lun5in
        '
        Me.lun5in.CustomFormat = "HH:mm"
        Me.lun5in.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.lun5in.Location = New System.Drawing.Point(117, 110)
        Me.lun5in.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.lun5in.Name = "lun5in"
        Me.lun5in.ShowUpDown = True
        Me.lun5in.Size = New System.Drawing.Size(56, 20)
        Me.lun5in.TabIndex = 19
        Me.lun5in.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'lab1_5
        '
        Me.lab1_5.AutoSize = True
        Me.lab1_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab1_5.Location = New System.Drawing.Point(22, 113)
        Me.lab1_5.Name = "lab1_5"
        Me.lab1_5.Size = New System.Drawing.Size(64, 13)
        Me.lab1_5.TabIndex = 24
        Me.lab1_5.Text = "Segmento 5"
        '
        'lun5out
        '
        Me.lun5out.CustomFormat = "HH:mm"
        Me.lun5out.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.lun5out.Location = New System.Drawing.Point(196, 110)
        Me.lun5out.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.lun5out.Name = "lun5out"
        Me.lun5out.ShowUpDown = True
        Me.lun5out.Size = New System.Drawing.Size(56, 20)
        Me.lun5out.TabIndex = 20
        Me.lun5out.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(179, 113)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(10, 13)
        Me.Label10.TabIndex = 23
        Me.Label10.Text = "-"
        '
        'lun4in
        '
        Me.lun4in.CustomFormat = "HH:mm"
        Me.lun4in.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.lun4in.Location = New System.Drawing.Point(117, 84)
        Me.lun4in.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.lun4in.Name = "lun4in"
        Me.lun4in.ShowUpDown = True
        Me.lun4in.Size = New System.Drawing.Size(56, 20)
        Me.lun4in.TabIndex = 17
        Me.lun4in.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'lab1_4
        '
        Me.lab1_4.AutoSize = True
        Me.lab1_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab1_4.Location = New System.Drawing.Point(22, 87)
        Me.lab1_4.Name = "lab1_4"
        Me.lab1_4.Size = New System.Drawing.Size(64, 13)
        Me.lab1_4.TabIndex = 20
        Me.lab1_4.Text = "Segmento 4"
        '
        'lun4out
        '
        Me.lun4out.CustomFormat = "HH:mm"
        Me.lun4out.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.lun4out.Location = New System.Drawing.Point(196, 84)
        Me.lun4out.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.lun4out.Name = "lun4out"
        Me.lun4out.ShowUpDown = True
        Me.lun4out.Size = New System.Drawing.Size(56, 20)
        Me.lun4out.TabIndex = 18
        Me.lun4out.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(179, 87)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(10, 13)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "-"
        '
        'lun3in
        '
        Me.lun3in.CustomFormat = "HH:mm"
        Me.lun3in.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.lun3in.Location = New System.Drawing.Point(117, 58)
        Me.lun3in.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.lun3in.Name = "lun3in"
        Me.lun3in.ShowUpDown = True
        Me.lun3in.Size = New System.Drawing.Size(56, 20)
        Me.lun3in.TabIndex = 15
        Me.lun3in.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'lab1_3
        '
        Me.lab1_3.AutoSize = True
        Me.lab1_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab1_3.Location = New System.Drawing.Point(22, 61)
        Me.lab1_3.Name = "lab1_3"
        Me.lab1_3.Size = New System.Drawing.Size(64, 13)
        Me.lab1_3.TabIndex = 16
        Me.lab1_3.Text = "Segmento 3"
        '
        'lun3out
        '
        Me.lun3out.CustomFormat = "HH:mm"
        Me.lun3out.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.lun3out.Location = New System.Drawing.Point(196, 58)
        Me.lun3out.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.lun3out.Name = "lun3out"
        Me.lun3out.ShowUpDown = True
        Me.lun3out.Size = New System.Drawing.Size(56, 20)
        Me.lun3out.TabIndex = 16
        Me.lun3out.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(179, 61)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(10, 13)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "-"
        '
        'lun2in
        '
        Me.lun2in.CustomFormat = "HH:mm"
        Me.lun2in.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.lun2in.Location = New System.Drawing.Point(117, 32)
        Me.lun2in.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.lun2in.Name = "lun2in"
        Me.lun2in.ShowUpDown = True
        Me.lun2in.Size = New System.Drawing.Size(56, 20)
        Me.lun2in.TabIndex = 13
        Me.lun2in.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'lab1_2
        '
        Me.lab1_2.AutoSize = True
        Me.lab1_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab1_2.Location = New System.Drawing.Point(22, 35)
        Me.lab1_2.Name = "lab1_2"
        Me.lab1_2.Size = New System.Drawing.Size(64, 13)
        Me.lab1_2.TabIndex = 12
        Me.lab1_2.Text = "Segmento 2"
        '
        'lun2out
        '
        Me.lun2out.CustomFormat = "HH:mm"
        Me.lun2out.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.lun2out.Location = New System.Drawing.Point(196, 32)
        Me.lun2out.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.lun2out.Name = "lun2out"
        Me.lun2out.ShowUpDown = True
        Me.lun2out.Size = New System.Drawing.Size(56, 20)
        Me.lun2out.TabIndex = 14
        Me.lun2out.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(179, 35)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(10, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "-"
        '
        'mar
        '
        Me.mar.Controls.Add(Me.mar5in)
        Me.mar.Controls.Add(Me.lab2_5)
        Me.mar.Controls.Add(Me.mar5out)
        Me.mar.Controls.Add(Me.Label12)
        Me.mar.Controls.Add(Me.mar4in)
        Me.mar.Controls.Add(Me.lab2_4)
        Me.mar.Controls.Add(Me.mar4out)
        Me.mar.Controls.Add(Me.Label14)
        Me.mar.Controls.Add(Me.mar3in)
        Me.mar.Controls.Add(Me.lab2_3)
        Me.mar.Controls.Add(Me.mar3out)
        Me.mar.Controls.Add(Me.Label16)
        Me.mar.Controls.Add(Me.mar2in)
        Me.mar.Controls.Add(Me.lab2_2)
        Me.mar.Controls.Add(Me.mar2out)
        Me.mar.Controls.Add(Me.Label18)
        Me.mar.Controls.Add(Me.mar1in)
        Me.mar.Controls.Add(Me.lab2_1)
        Me.mar.Controls.Add(Me.mar1out)
        Me.mar.Controls.Add(Me.Label20)
        Me.mar.Location = New System.Drawing.Point(4, 22)
        Me.mar.Name = "mar"
        Me.mar.Padding = New System.Windows.Forms.Padding(3)
        Me.mar.Size = New System.Drawing.Size(289, 137)
        Me.mar.TabIndex = 1
        Me.mar.Text = "Mar"
        Me.mar.UseVisualStyleBackColor = True
        '
        'mar5in
        '
        Me.mar5in.CustomFormat = "HH:mm"
        Me.mar5in.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.mar5in.Location = New System.Drawing.Point(117, 110)
        Me.mar5in.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.mar5in.Name = "mar5in"
        Me.mar5in.ShowUpDown = True
        Me.mar5in.Size = New System.Drawing.Size(56, 20)
        Me.mar5in.TabIndex = 39
        Me.mar5in.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'lab2_5
        '
        Me.lab2_5.AutoSize = True
        Me.lab2_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab2_5.Location = New System.Drawing.Point(22, 113)
        Me.lab2_5.Name = "lab2_5"
        Me.lab2_5.Size = New System.Drawing.Size(64, 13)
        Me.lab2_5.TabIndex = 44
        Me.lab2_5.Text = "Segmento 5"
        '
        'mar5out
        '
        Me.mar5out.CustomFormat = "HH:mm"
        Me.mar5out.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.mar5out.Location = New System.Drawing.Point(196, 110)
        Me.mar5out.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.mar5out.Name = "mar5out"
        Me.mar5out.ShowUpDown = True
        Me.mar5out.Size = New System.Drawing.Size(56, 20)
        Me.mar5out.TabIndex = 41
        Me.mar5out.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(179, 113)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(10, 13)
        Me.Label12.TabIndex = 43
        Me.Label12.Text = "-"
        '
        'mar4in
        '
        Me.mar4in.CustomFormat = "HH:mm"
        Me.mar4in.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.mar4in.Location = New System.Drawing.Point(117, 84)
        Me.mar4in.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.mar4in.Name = "mar4in"
        Me.mar4in.ShowUpDown = True
        Me.mar4in.Size = New System.Drawing.Size(56, 20)
        Me.mar4in.TabIndex = 37
        Me.mar4in.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'lab2_4
        '
        Me.lab2_4.AutoSize = True
        Me.lab2_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab2_4.Location = New System.Drawing.Point(22, 87)
        Me.lab2_4.Name = "lab2_4"
        Me.lab2_4.Size = New System.Drawing.Size(64, 13)
        Me.lab2_4.TabIndex = 42
        Me.lab2_4.Text = "Segmento 4"
        '
        'mar4out
        '
        Me.mar4out.CustomFormat = "HH:mm"
        Me.mar4out.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.mar4out.Location = New System.Drawing.Point(196, 84)
        Me.mar4out.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.mar4out.Name = "mar4out"
        Me.mar4out.ShowUpDown = True
        Me.mar4out.Size = New System.Drawing.Size(56, 20)
        Me.mar4out.TabIndex = 38
        Me.mar4out.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(179, 87)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(10, 13)
        Me.Label14.TabIndex = 40
        Me.Label14.Text = "-"
        '
        'mar3in
        '
        Me.mar3in.CustomFormat = "HH:mm"
        Me.mar3in.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.mar3in.Location = New System.Drawing.Point(117, 58)
        Me.mar3in.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.mar3in.Name = "mar3in"
        Me.mar3in.ShowUpDown = True
        Me.mar3in.Size = New System.Drawing.Size(56, 20)
        Me.mar3in.TabIndex = 34
        Me.mar3in.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'lab2_3
        '
        Me.lab2_3.AutoSize = True
        Me.lab2_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab2_3.Location = New System.Drawing.Point(22, 61)
        Me.lab2_3.Name = "lab2_3"
        Me.lab2_3.Size = New System.Drawing.Size(64, 13)
        Me.lab2_3.TabIndex = 36
        Me.lab2_3.Text = "Segmento 3"
        '
        'mar3out
        '
        Me.mar3out.CustomFormat = "HH:mm"
        Me.mar3out.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.mar3out.Location = New System.Drawing.Point(196, 58)
        Me.mar3out.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.mar3out.Name = "mar3out"
        Me.mar3out.ShowUpDown = True
        Me.mar3out.Size = New System.Drawing.Size(56, 20)
        Me.mar3out.TabIndex = 35
        Me.mar3out.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(179, 61)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(10, 13)
        Me.Label16.TabIndex = 33
        Me.Label16.Text = "-"
        '
        'mar2in
        '
        Me.mar2in.CustomFormat = "HH:mm"
        Me.mar2in.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.mar2in.Location = New System.Drawing.Point(117, 32)
        Me.mar2in.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.mar2in.Name = "mar2in"
        Me.mar2in.ShowUpDown = True
        Me.mar2in.Size = New System.Drawing.Size(56, 20)
        Me.mar2in.TabIndex = 31
        Me.mar2in.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'lab2_2
        '
        Me.lab2_2.AutoSize = True
        Me.lab2_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab2_2.Location = New System.Drawing.Point(22, 35)
        Me.lab2_2.Name = "lab2_2"
        Me.lab2_2.Size = New System.Drawing.Size(64, 13)
        Me.lab2_2.TabIndex = 29
        Me.lab2_2.Text = "Segmento 2"
        '
        'mar2out
        '
        Me.mar2out.CustomFormat = "HH:mm"
        Me.mar2out.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.mar2out.Location = New System.Drawing.Point(196, 32)
        Me.mar2out.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.mar2out.Name = "mar2out"
        Me.mar2out.ShowUpDown = True
        Me.mar2out.Size = New System.Drawing.Size(56, 20)
        Me.mar2out.TabIndex = 32
        Me.mar2out.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(179, 35)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(10, 13)
        Me.Label18.TabIndex = 27
        Me.Label18.Text = "-"
        '
        'mar1in
        '
        Me.mar1in.CustomFormat = "HH:mm"
        Me.mar1in.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.mar1in.Location = New System.Drawing.Point(117, 6)
        Me.mar1in.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.mar1in.Name = "mar1in"
        Me.mar1in.ShowUpDown = True
        Me.mar1in.Size = New System.Drawing.Size(56, 20)
        Me.mar1in.TabIndex = 28
        Me.mar1in.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'lab2_1
        '
        Me.lab2_1.AutoSize = True
        Me.lab2_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab2_1.Location = New System.Drawing.Point(22, 9)
        Me.lab2_1.Name = "lab2_1"
        Me.lab2_1.Size = New System.Drawing.Size(64, 13)
        Me.lab2_1.TabIndex = 25
        Me.lab2_1.Text = "Segmento 1"
        '
        'mar1out
        '
        Me.mar1out.CustomFormat = "HH:mm"
        Me.mar1out.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.mar1out.Location = New System.Drawing.Point(196, 6)
        Me.mar1out.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.mar1out.Name = "mar1out"
        Me.mar1out.ShowUpDown = True
        Me.mar1out.Size = New System.Drawing.Size(56, 20)
        Me.mar1out.TabIndex = 30
        Me.mar1out.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(179, 9)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(10, 13)
        Me.Label20.TabIndex = 26
        Me.Label20.Text = "-"
        '
        'mer
        '
        Me.mer.Controls.Add(Me.mer5in)
        Me.mer.Controls.Add(Me.lab3_5)
        Me.mer.Controls.Add(Me.mer5out)
        Me.mer.Controls.Add(Me.Label22)
        Me.mer.Controls.Add(Me.mer4in)
        Me.mer.Controls.Add(Me.lab3_4)
        Me.mer.Controls.Add(Me.mer4out)
        Me.mer.Controls.Add(Me.Label24)
        Me.mer.Controls.Add(Me.mer3in)
        Me.mer.Controls.Add(Me.lab3_3)
        Me.mer.Controls.Add(Me.mer3out)
        Me.mer.Controls.Add(Me.Label26)
        Me.mer.Controls.Add(Me.mer2in)
        Me.mer.Controls.Add(Me.lab3_2)
        Me.mer.Controls.Add(Me.mer2out)
        Me.mer.Controls.Add(Me.Label28)
        Me.mer.Controls.Add(Me.mer1in)
        Me.mer.Controls.Add(Me.lab3_1)
        Me.mer.Controls.Add(Me.mer1out)
        Me.mer.Controls.Add(Me.Label30)
        Me.mer.Location = New System.Drawing.Point(4, 22)
        Me.mer.Name = "mer"
        Me.mer.Size = New System.Drawing.Size(289, 137)
        Me.mer.TabIndex = 2
        Me.mer.Text = "Mer"
        Me.mer.UseVisualStyleBackColor = True
        '
        'mer5in
        '
        Me.mer5in.CustomFormat = "HH:mm"
        Me.mer5in.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.mer5in.Location = New System.Drawing.Point(117, 110)
        Me.mer5in.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.mer5in.Name = "mer5in"
        Me.mer5in.ShowUpDown = True
        Me.mer5in.Size = New System.Drawing.Size(56, 20)
        Me.mer5in.TabIndex = 39
        Me.mer5in.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'lab3_5
        '
        Me.lab3_5.AutoSize = True
        Me.lab3_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab3_5.Location = New System.Drawing.Point(22, 113)
        Me.lab3_5.Name = "lab3_5"
        Me.lab3_5.Size = New System.Drawing.Size(64, 13)
        Me.lab3_5.TabIndex = 44
        Me.lab3_5.Text = "Segmento 5"
        '
        'mer5out
        '
        Me.mer5out.CustomFormat = "HH:mm"
        Me.mer5out.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.mer5out.Location = New System.Drawing.Point(196, 110)
        Me.mer5out.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.mer5out.Name = "mer5out"
        Me.mer5out.ShowUpDown = True
        Me.mer5out.Size = New System.Drawing.Size(56, 20)
        Me.mer5out.TabIndex = 41
        Me.mer5out.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(179, 113)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(10, 13)
        Me.Label22.TabIndex = 43
        Me.Label22.Text = "-"
        '
        'mer4in
        '
        Me.mer4in.CustomFormat = "HH:mm"
        Me.mer4in.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.mer4in.Location = New System.Drawing.Point(117, 84)
        Me.mer4in.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.mer4in.Name = "mer4in"
        Me.mer4in.ShowUpDown = True
        Me.mer4in.Size = New System.Drawing.Size(56, 20)
        Me.mer4in.TabIndex = 37
        Me.mer4in.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'lab3_4
        '
        Me.lab3_4.AutoSize = True
        Me.lab3_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab3_4.Location = New System.Drawing.Point(22, 87)
        Me.lab3_4.Name = "lab3_4"
        Me.lab3_4.Size = New System.Drawing.Size(64, 13)
        Me.lab3_4.TabIndex = 42
        Me.lab3_4.Text = "Segmento 4"
        '
        'mer4out
        '
        Me.mer4out.CustomFormat = "HH:mm"
        Me.mer4out.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.mer4out.Location = New System.Drawing.Point(196, 84)
        Me.mer4out.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.mer4out.Name = "mer4out"
        Me.mer4out.ShowUpDown = True
        Me.mer4out.Size = New System.Drawing.Size(56, 20)
        Me.mer4out.TabIndex = 38
        Me.mer4out.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(179, 87)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(10, 13)
        Me.Label24.TabIndex = 40
        Me.Label24.Text = "-"
        '
        'mer3in
        '
        Me.mer3in.CustomFormat = "HH:mm"
        Me.mer3in.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.mer3in.Location = New System.Drawing.Point(117, 58)
        Me.mer3in.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.mer3in.Name = "mer3in"
        Me.mer3in.ShowUpDown = True
        Me.mer3in.Size = New System.Drawing.Size(56, 20)
        Me.mer3in.TabIndex = 34
        Me.mer3in.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'lab3_3
        '
        Me.lab3_3.AutoSize = True
        Me.lab3_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab3_3.Location = New System.Drawing.Point(22, 61)
        Me.lab3_3.Name = "lab3_3"
        Me.lab3_3.Size = New System.Drawing.Size(64, 13)
        Me.lab3_3.TabIndex = 36
        Me.lab3_3.Text = "Segmento 3"
        '
        'mer3out
        '
        Me.mer3out.CustomFormat = "HH:mm"
        Me.mer3out.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.mer3out.Location = New System.Drawing.Point(196, 58)
        Me.mer3out.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.mer3out.Name = "mer3out"
        Me.mer3out.ShowUpDown = True
        Me.mer3out.Size = New System.Drawing.Size(56, 20)
        Me.mer3out.TabIndex = 35
        Me.mer3out.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(179, 61)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(10, 13)
        Me.Label26.TabIndex = 33
        Me.Label26.Text = "-"
        '
        'mer2in
        '
        Me.mer2in.CustomFormat = "HH:mm"
        Me.mer2in.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.mer2in.Location = New System.Drawing.Point(117, 32)
        Me.mer2in.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.mer2in.Name = "mer2in"
        Me.mer2in.ShowUpDown = True
        Me.mer2in.Size = New System.Drawing.Size(56, 20)
        Me.mer2in.TabIndex = 31
        Me.mer2in.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'lab3_2
        '
        Me.lab3_2.AutoSize = True
        Me.lab3_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab3_2.Location = New System.Drawing.Point(22, 35)
        Me.lab3_2.Name = "lab3_2"
        Me.lab3_2.Size = New System.Drawing.Size(64, 13)
        Me.lab3_2.TabIndex = 29
        Me.lab3_2.Text = "Segmento 2"
        '
        'mer2out
        '
        Me.mer2out.CustomFormat = "HH:mm"
        Me.mer2out.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.mer2out.Location = New System.Drawing.Point(196, 32)
        Me.mer2out.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.mer2out.Name = "mer2out"
        Me.mer2out.ShowUpDown = True
        Me.mer2out.Size = New System.Drawing.Size(56, 20)
        Me.mer2out.TabIndex = 32
        Me.mer2out.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(179, 35)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(10, 13)
        Me.Label28.TabIndex = 27
        Me.Label28.Text = "-"
        '
        'mer1in
        '
        Me.mer1in.CustomFormat = "HH:mm"
        Me.mer1in.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.mer1in.Location = New System.Drawing.Point(117, 6)
        Me.mer1in.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.mer1in.Name = "mer1in"
        Me.mer1in.ShowUpDown = True
        Me.mer1in.Size = New System.Drawing.Size(56, 20)
        Me.mer1in.TabIndex = 28
        Me.mer1in.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'lab3_1
        '
        Me.lab3_1.AutoSize = True
        Me.lab3_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab3_1.Location = New System.Drawing.Point(22, 9)
        Me.lab3_1.Name = "lab3_1"
        Me.lab3_1.Size = New System.Drawing.Size(64, 13)
        Me.lab3_1.TabIndex = 25
        Me.lab3_1.Text = "Segmento 1"
        '
        'mer1out
        '
        Me.mer1out.CustomFormat = "HH:mm"
        Me.mer1out.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.mer1out.Location = New System.Drawing.Point(196, 6)
        Me.mer1out.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.mer1out.Name = "mer1out"
        Me.mer1out.ShowUpDown = True
        Me.mer1out.Size = New System.Drawing.Size(56, 20)
        Me.mer1out.TabIndex = 30
        Me.mer1out.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(179, 9)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(10, 13)
        Me.Label30.TabIndex = 26
        Me.Label30.Text = "-"
        '
        'gio
        '
        Me.gio.Controls.Add(Me.gio5in)
        Me.gio.Controls.Add(Me.lab4_5)
        Me.gio.Controls.Add(Me.gio5out)
        Me.gio.Controls.Add(Me.Label32)
        Me.gio.Controls.Add(Me.gio4in)
        Me.gio.Controls.Add(Me.lab4_4)
        Me.gio.Controls.Add(Me.gio4out)
        Me.gio.Controls.Add(Me.Label34)
        Me.gio.Controls.Add(Me.gio3in)
        Me.gio.Controls.Add(Me.lab4_3)
        Me.gio.Controls.Add(Me.gio3out)
        Me.gio.Controls.Add(Me.Label36)
        Me.gio.Controls.Add(Me.gio2in)
        Me.gio.Controls.Add(Me.lab4_2)
        Me.gio.Controls.Add(Me.gio2out)
        Me.gio.Controls.Add(Me.Label38)
        Me.gio.Controls.Add(Me.gio1in)
        Me.gio.Controls.Add(Me.lab4_1)
        Me.gio.Controls.Add(Me.gio1out)
        Me.gio.Controls.Add(Me.Label40)
        Me.gio.Location = New System.Drawing.Point(4, 22)
        Me.gio.Name = "gio"
        Me.gio.Size = New System.Drawing.Size(289, 137)
        Me.gio.TabIndex = 3
        Me.gio.Text = "Gio"
        Me.gio.UseVisualStyleBackColor = True
        '
        'gio5in
        '
        Me.gio5in.CustomFormat = "HH:mm"
        Me.gio5in.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.gio5in.Location = New System.Drawing.Point(117, 110)
        Me.gio5in.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.gio5in.Name = "gio5in"
        Me.gio5in.ShowUpDown = True
        Me.gio5in.Size = New System.Drawing.Size(56, 20)
        Me.gio5in.TabIndex = 39
        Me.gio5in.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'lab4_5
        '
        Me.lab4_5.AutoSize = True
        Me.lab4_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab4_5.Location = New System.Drawing.Point(22, 113)
        Me.lab4_5.Name = "lab4_5"
        Me.lab4_5.Size = New System.Drawing.Size(64, 13)
        Me.lab4_5.TabIndex = 44
        Me.lab4_5.Text = "Segmento 5"
        '
        'gio5out
        '
        Me.gio5out.CustomFormat = "HH:mm"
        Me.gio5out.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.gio5out.Location = New System.Drawing.Point(196, 110)
        Me.gio5out.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.gio5out.Name = "gio5out"
        Me.gio5out.ShowUpDown = True
        Me.gio5out.Size = New System.Drawing.Size(56, 20)
        Me.gio5out.TabIndex = 41
        Me.gio5out.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(179, 113)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(10, 13)
        Me.Label32.TabIndex = 43
        Me.Label32.Text = "-"
        '
        'gio4in
        '
        Me.gio4in.CustomFormat = "HH:mm"
        Me.gio4in.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.gio4in.Location = New System.Drawing.Point(117, 84)
        Me.gio4in.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.gio4in.Name = "gio4in"
        Me.gio4in.ShowUpDown = True
        Me.gio4in.Size = New System.Drawing.Size(56, 20)
        Me.gio4in.TabIndex = 37
        Me.gio4in.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'lab4_4
        '
        Me.lab4_4.AutoSize = True
        Me.lab4_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab4_4.Location = New System.Drawing.Point(22, 87)
        Me.lab4_4.Name = "lab4_4"
        Me.lab4_4.Size = New System.Drawing.Size(64, 13)
        Me.lab4_4.TabIndex = 42
        Me.lab4_4.Text = "Segmento 4"
        '
        'gio4out
        '
        Me.gio4out.CustomFormat = "HH:mm"
        Me.gio4out.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.gio4out.Location = New System.Drawing.Point(196, 84)
        Me.gio4out.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.gio4out.Name = "gio4out"
        Me.gio4out.ShowUpDown = True
        Me.gio4out.Size = New System.Drawing.Size(56, 20)
        Me.gio4out.TabIndex = 38
        Me.gio4out.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(179, 87)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(10, 13)
        Me.Label34.TabIndex = 40
        Me.Label34.Text = "-"
        '
        'gio3in
        '
        Me.gio3in.CustomFormat = "HH:mm"
        Me.gio3in.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.gio3in.Location = New System.Drawing.Point(117, 58)
        Me.gio3in.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.gio3in.Name = "gio3in"
        Me.gio3in.ShowUpDown = True
        Me.gio3in.Size = New System.Drawing.Size(56, 20)
        Me.gio3in.TabIndex = 34
        Me.gio3in.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'lab4_3
        '
        Me.lab4_3.AutoSize = True
        Me.lab4_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab4_3.Location = New System.Drawing.Point(22, 61)
        Me.lab4_3.Name = "lab4_3"
        Me.lab4_3.Size = New System.Drawing.Size(64, 13)
        Me.lab4_3.TabIndex = 36
        Me.lab4_3.Text = "Segmento 3"
        '
        'gio3out
        '
        Me.gio3out.CustomFormat = "HH:mm"
        Me.gio3out.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.gio3out.Location = New System.Drawing.Point(196, 58)
        Me.gio3out.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.gio3out.Name = "gio3out"
        Me.gio3out.ShowUpDown = True
        Me.gio3out.Size = New System.Drawing.Size(56, 20)
        Me.gio3out.TabIndex = 35
        Me.gio3out.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(179, 61)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(10, 13)
        Me.Label36.TabIndex = 33
        Me.Label36.Text = "-"
        '
        'gio2in
        '
        Me.gio2in.CustomFormat = "HH:mm"
        Me.gio2in.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.gio2in.Location = New System.Drawing.Point(117, 32)
        Me.gio2in.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.gio2in.Name = "gio2in"
        Me.gio2in.ShowUpDown = True
        Me.gio2in.Size = New System.Drawing.Size(56, 20)
        Me.gio2in.TabIndex = 31
        Me.gio2in.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'lab4_2
        '
        Me.lab4_2.AutoSize = True
        Me.lab4_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab4_2.Location = New System.Drawing.Point(22, 35)
        Me.lab4_2.Name = "lab4_2"
        Me.lab4_2.Size = New System.Drawing.Size(64, 13)
        Me.lab4_2.TabIndex = 29
        Me.lab4_2.Text = "Segmento 2"
        '
        'gio2out
        '
        Me.gio2out.CustomFormat = "HH:mm"
        Me.gio2out.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.gio2out.Location = New System.Drawing.Point(196, 32)
        Me.gio2out.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.gio2out.Name = "gio2out"
        Me.gio2out.ShowUpDown = True
        Me.gio2out.Size = New System.Drawing.Size(56, 20)
        Me.gio2out.TabIndex = 32
        Me.gio2out.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(179, 35)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(10, 13)
        Me.Label38.TabIndex = 27
        Me.Label38.Text = "-"
        '
        'gio1in
        '
        Me.gio1in.CustomFormat = "HH:mm"
        Me.gio1in.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.gio1in.Location = New System.Drawing.Point(117, 6)
        Me.gio1in.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.gio1in.Name = "gio1in"
        Me.gio1in.ShowUpDown = True
        Me.gio1in.Size = New System.Drawing.Size(56, 20)
        Me.gio1in.TabIndex = 28
        Me.gio1in.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'lab4_1
        '
        Me.lab4_1.AutoSize = True
        Me.lab4_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab4_1.Location = New System.Drawing.Point(22, 9)
        Me.lab4_1.Name = "lab4_1"
        Me.lab4_1.Size = New System.Drawing.Size(64, 13)
        Me.lab4_1.TabIndex = 25
        Me.lab4_1.Text = "Segmento 1"
        '
        'gio1out
        '
        Me.gio1out.CustomFormat = "HH:mm"
        Me.gio1out.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.gio1out.Location = New System.Drawing.Point(196, 6)
        Me.gio1out.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.gio1out.Name = "gio1out"
        Me.gio1out.ShowUpDown = True
        Me.gio1out.Size = New System.Drawing.Size(56, 20)
        Me.gio1out.TabIndex = 30
        Me.gio1out.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(179, 9)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(10, 13)
        Me.Label40.TabIndex = 26
        Me.Label40.Text = "-"
        '
        'ven
        '
        Me.ven.Controls.Add(Me.ven5in)
        Me.ven.Controls.Add(Me.lab5_5)
        Me.ven.Controls.Add(Me.ven5out)
        Me.ven.Controls.Add(Me.Label42)
        Me.ven.Controls.Add(Me.ven4in)
        Me.ven.Controls.Add(Me.lab5_4)
        Me.ven.Controls.Add(Me.ven4out)
        Me.ven.Controls.Add(Me.Label44)
        Me.ven.Controls.Add(Me.ven3in)
        Me.ven.Controls.Add(Me.lab5_3)
        Me.ven.Controls.Add(Me.ven3out)
        Me.ven.Controls.Add(Me.Label46)
        Me.ven.Controls.Add(Me.ven2in)
        Me.ven.Controls.Add(Me.lab5_2)
        Me.ven.Controls.Add(Me.ven2out)
        Me.ven.Controls.Add(Me.Label48)
        Me.ven.Controls.Add(Me.ven1in)
        Me.ven.Controls.Add(Me.lab5_1)
        Me.ven.Controls.Add(Me.ven1out)
        Me.ven.Controls.Add(Me.Label50)
        Me.ven.Location = New System.Drawing.Point(4, 22)
        Me.ven.Name = "ven"
        Me.ven.Size = New System.Drawing.Size(289, 137)
        Me.ven.TabIndex = 4
        Me.ven.Text = "Ven"
        Me.ven.UseVisualStyleBackColor = True
        '
        'ven5in
        '
        Me.ven5in.CustomFormat = "HH:mm"
        Me.ven5in.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ven5in.Location = New System.Drawing.Point(117, 110)
        Me.ven5in.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.ven5in.Name = "ven5in"
        Me.ven5in.ShowUpDown = True
        Me.ven5in.Size = New System.Drawing.Size(56, 20)
        Me.ven5in.TabIndex = 39
        Me.ven5in.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'lab5_5
        '
        Me.lab5_5.AutoSize = True
        Me.lab5_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab5_5.Location = New System.Drawing.Point(22, 113)
        Me.lab5_5.Name = "lab5_5"
        Me.lab5_5.Size = New System.Drawing.Size(64, 13)
        Me.lab5_5.TabIndex = 44
        Me.lab5_5.Text = "Segmento 5"
        '
        'ven5out
        '
        Me.ven5out.CustomFormat = "HH:mm"
        Me.ven5out.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ven5out.Location = New System.Drawing.Point(196, 110)
        Me.ven5out.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.ven5out.Name = "ven5out"
        Me.ven5out.ShowUpDown = True
        Me.ven5out.Size = New System.Drawing.Size(56, 20)
        Me.ven5out.TabIndex = 41
        Me.ven5out.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(179, 113)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(10, 13)
        Me.Label42.TabIndex = 43
        Me.Label42.Text = "-"
        '
        'ven4in
        '
        Me.ven4in.CustomFormat = "HH:mm"
        Me.ven4in.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ven4in.Location = New System.Drawing.Point(117, 84)
        Me.ven4in.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.ven4in.Name = "ven4in"
        Me.ven4in.ShowUpDown = True
        Me.ven4in.Size = New System.Drawing.Size(56, 20)
        Me.ven4in.TabIndex = 37
        Me.ven4in.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'lab5_4
        '
        Me.lab5_4.AutoSize = True
        Me.lab5_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab5_4.Location = New System.Drawing.Point(22, 87)
        Me.lab5_4.Name = "lab5_4"
        Me.lab5_4.Size = New System.Drawing.Size(64, 13)
        Me.lab5_4.TabIndex = 42
        Me.lab5_4.Text = "Segmento 4"
        '
        'ven4out
        '
        Me.ven4out.CustomFormat = "HH:mm"
        Me.ven4out.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ven4out.Location = New System.Drawing.Point(196, 84)
        Me.ven4out.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.ven4out.Name = "ven4out"
        Me.ven4out.ShowUpDown = True
        Me.ven4out.Size = New System.Drawing.Size(56, 20)
        Me.ven4out.TabIndex = 38
        Me.ven4out.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(179, 87)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(10, 13)
        Me.Label44.TabIndex = 40
        Me.Label44.Text = "-"
        '
        'ven3in
        '
        Me.ven3in.CustomFormat = "HH:mm"
        Me.ven3in.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ven3in.Location = New System.Drawing.Point(117, 58)
        Me.ven3in.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.ven3in.Name = "ven3in"
        Me.ven3in.ShowUpDown = True
        Me.ven3in.Size = New System.Drawing.Size(56, 20)
        Me.ven3in.TabIndex = 34
        Me.ven3in.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'lab5_3
        '
        Me.lab5_3.AutoSize = True
        Me.lab5_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab5_3.Location = New System.Drawing.Point(22, 61)
        Me.lab5_3.Name = "lab5_3"
        Me.lab5_3.Size = New System.Drawing.Size(64, 13)
        Me.lab5_3.TabIndex = 36
        Me.lab5_3.Text = "Segmento 3"
        '
        'ven3out
        '
        Me.ven3out.CustomFormat = "HH:mm"
        Me.ven3out.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ven3out.Location = New System.Drawing.Point(196, 58)
        Me.ven3out.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.ven3out.Name = "ven3out"
        Me.ven3out.ShowUpDown = True
        Me.ven3out.Size = New System.Drawing.Size(56, 20)
        Me.ven3out.TabIndex = 35
        Me.ven3out.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(179, 61)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(10, 13)
        Me.Label46.TabIndex = 33
        Me.Label46.Text = "-"
        '
        'ven2in
        '
        Me.ven2in.CustomFormat = "HH:mm"
        Me.ven2in.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ven2in.Location = New System.Drawing.Point(117, 32)
        Me.ven2in.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.ven2in.Name = "ven2in"
        Me.ven2in.ShowUpDown = True
        Me.ven2in.Size = New System.Drawing.Size(56, 20)
        Me.ven2in.TabIndex = 31
        Me.ven2in.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'lab5_2
        '
        Me.lab5_2.AutoSize = True
        Me.lab5_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab5_2.Location = New System.Drawing.Point(22, 35)
        Me.lab5_2.Name = "lab5_2"
        Me.lab5_2.Size = New System.Drawing.Size(64, 13)
        Me.lab5_2.TabIndex = 29
        Me.lab5_2.Text = "Segmento 2"
        '
        'ven2out
        '
        Me.ven2out.CustomFormat = "HH:mm"
        Me.ven2out.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ven2out.Location = New System.Drawing.Point(196, 32)
        Me.ven2out.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.ven2out.Name = "ven2out"
        Me.ven2out.ShowUpDown = True
        Me.ven2out.Size = New System.Drawing.Size(56, 20)
        Me.ven2out.TabIndex = 32
        Me.ven2out.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(179, 35)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(10, 13)
        Me.Label48.TabIndex = 27
        Me.Label48.Text = "-"
        '
        'ven1in
        '
        Me.ven1in.CustomFormat = "HH:mm"
        Me.ven1in.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ven1in.Location = New System.Drawing.Point(117, 6)
        Me.ven1in.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.ven1in.Name = "ven1in"
        Me.ven1in.ShowUpDown = True
        Me.ven1in.Size = New System.Drawing.Size(56, 20)
        Me.ven1in.TabIndex = 28
        Me.ven1in.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'lab5_1
        '
        Me.lab5_1.AutoSize = True
        Me.lab5_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab5_1.Location = New System.Drawing.Point(22, 9)
        Me.lab5_1.Name = "lab5_1"
        Me.lab5_1.Size = New System.Drawing.Size(64, 13)
        Me.lab5_1.TabIndex = 25
        Me.lab5_1.Text = "Segmento 1"
        '
        'ven1out
        '
        Me.ven1out.CustomFormat = "HH:mm"
        Me.ven1out.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ven1out.Location = New System.Drawing.Point(196, 6)
        Me.ven1out.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.ven1out.Name = "ven1out"
        Me.ven1out.ShowUpDown = True
        Me.ven1out.Size = New System.Drawing.Size(56, 20)
        Me.ven1out.TabIndex = 30
        Me.ven1out.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(179, 9)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(10, 13)
        Me.Label50.TabIndex = 26
        Me.Label50.Text = "-"
        '
        'sab
        '
        Me.sab.Controls.Add(Me.sab5in)
        Me.sab.Controls.Add(Me.lab6_5)
        Me.sab.Controls.Add(Me.sab5out)
        Me.sab.Controls.Add(Me.Label52)
        Me.sab.Controls.Add(Me.sab4in)
        Me.sab.Controls.Add(Me.lab6_4)
        Me.sab.Controls.Add(Me.sab4out)
        Me.sab.Controls.Add(Me.Label54)
        Me.sab.Controls.Add(Me.sab3in)
        Me.sab.Controls.Add(Me.lab6_3)
        Me.sab.Controls.Add(Me.sab3out)
        Me.sab.Controls.Add(Me.Label56)
        Me.sab.Controls.Add(Me.sab2in)
        Me.sab.Controls.Add(Me.lab6_2)
        Me.sab.Controls.Add(Me.sab2out)
        Me.sab.Controls.Add(Me.Label58)
        Me.sab.Controls.Add(Me.sab1in)
        Me.sab.Controls.Add(Me.lab6_1)
        Me.sab.Controls.Add(Me.sab1out)
        Me.sab.Controls.Add(Me.Label60)
        Me.sab.Location = New System.Drawing.Point(4, 22)
        Me.sab.Name = "sab"
        Me.sab.Size = New System.Drawing.Size(289, 137)
        Me.sab.TabIndex = 5
        Me.sab.Text = "Sab"
        Me.sab.UseVisualStyleBackColor = True
        '
        'sab5in
        '
        Me.sab5in.CustomFormat = "HH:mm"
        Me.sab5in.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.sab5in.Location = New System.Drawing.Point(117, 110)
        Me.sab5in.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.sab5in.Name = "sab5in"
        Me.sab5in.ShowUpDown = True
        Me.sab5in.Size = New System.Drawing.Size(56, 20)
        Me.sab5in.TabIndex = 59
        Me.sab5in.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'lab6_5
        '
        Me.lab6_5.AutoSize = True
        Me.lab6_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab6_5.Location = New System.Drawing.Point(22, 113)
        Me.lab6_5.Name = "lab6_5"
        Me.lab6_5.Size = New System.Drawing.Size(64, 13)
        Me.lab6_5.TabIndex = 64
        Me.lab6_5.Text = "Segmento 5"
        '
        'sab5out
        '
        Me.sab5out.CustomFormat = "HH:mm"
        Me.sab5out.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.sab5out.Location = New System.Drawing.Point(196, 110)
        Me.sab5out.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.sab5out.Name = "sab5out"
        Me.sab5out.ShowUpDown = True
        Me.sab5out.Size = New System.Drawing.Size(56, 20)
        Me.sab5out.TabIndex = 61
        Me.sab5out.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(179, 113)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(10, 13)
        Me.Label52.TabIndex = 63
        Me.Label52.Text = "-"
        '
        'sab4in
        '
        Me.sab4in.CustomFormat = "HH:mm"
        Me.sab4in.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.sab4in.Location = New System.Drawing.Point(117, 84)
        Me.sab4in.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.sab4in.Name = "sab4in"
        Me.sab4in.ShowUpDown = True
        Me.sab4in.Size = New System.Drawing.Size(56, 20)
        Me.sab4in.TabIndex = 57
        Me.sab4in.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'lab6_4
        '
        Me.lab6_4.AutoSize = True
        Me.lab6_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab6_4.Location = New System.Drawing.Point(22, 87)
        Me.lab6_4.Name = "lab6_4"
        Me.lab6_4.Size = New System.Drawing.Size(64, 13)
        Me.lab6_4.TabIndex = 62
        Me.lab6_4.Text = "Segmento 4"
        '
        'sab4out
        '
        Me.sab4out.CustomFormat = "HH:mm"
        Me.sab4out.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.sab4out.Location = New System.Drawing.Point(196, 84)
        Me.sab4out.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.sab4out.Name = "sab4out"
        Me.sab4out.ShowUpDown = True
        Me.sab4out.Size = New System.Drawing.Size(56, 20)
        Me.sab4out.TabIndex = 58
        Me.sab4out.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(179, 87)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(10, 13)
        Me.Label54.TabIndex = 60
        Me.Label54.Text = "-"
        '
        'sab3in
        '
        Me.sab3in.CustomFormat = "HH:mm"
        Me.sab3in.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.sab3in.Location = New System.Drawing.Point(117, 58)
        Me.sab3in.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.sab3in.Name = "sab3in"
        Me.sab3in.ShowUpDown = True
        Me.sab3in.Size = New System.Drawing.Size(56, 20)
        Me.sab3in.TabIndex = 54
        Me.sab3in.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'lab6_3
        '
        Me.lab6_3.AutoSize = True
        Me.lab6_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab6_3.Location = New System.Drawing.Point(22, 61)
        Me.lab6_3.Name = "lab6_3"
        Me.lab6_3.Size = New System.Drawing.Size(64, 13)
        Me.lab6_3.TabIndex = 56
        Me.lab6_3.Text = "Segmento 3"
        '
        'sab3out
        '
        Me.sab3out.CustomFormat = "HH:mm"
        Me.sab3out.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.sab3out.Location = New System.Drawing.Point(196, 58)
        Me.sab3out.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.sab3out.Name = "sab3out"
        Me.sab3out.ShowUpDown = True
        Me.sab3out.Size = New System.Drawing.Size(56, 20)
        Me.sab3out.TabIndex = 55
        Me.sab3out.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(179, 61)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(10, 13)
        Me.Label56.TabIndex = 53
        Me.Label56.Text = "-"
        '
        'sab2in
        '
        Me.sab2in.CustomFormat = "HH:mm"
        Me.sab2in.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.sab2in.Location = New System.Drawing.Point(117, 32)
        Me.sab2in.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.sab2in.Name = "sab2in"
        Me.sab2in.ShowUpDown = True
        Me.sab2in.Size = New System.Drawing.Size(56, 20)
        Me.sab2in.TabIndex = 51
        Me.sab2in.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'lab6_2
        '
        Me.lab6_2.AutoSize = True
        Me.lab6_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab6_2.Location = New System.Drawing.Point(22, 35)
        Me.lab6_2.Name = "lab6_2"
        Me.lab6_2.Size = New System.Drawing.Size(64, 13)
        Me.lab6_2.TabIndex = 49
        Me.lab6_2.Text = "Segmento 2"
        '
        'sab2out
        '
        Me.sab2out.CustomFormat = "HH:mm"
        Me.sab2out.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.sab2out.Location = New System.Drawing.Point(196, 32)
        Me.sab2out.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.sab2out.Name = "sab2out"
        Me.sab2out.ShowUpDown = True
        Me.sab2out.Size = New System.Drawing.Size(56, 20)
        Me.sab2out.TabIndex = 52
        Me.sab2out.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(179, 35)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(10, 13)
        Me.Label58.TabIndex = 47
        Me.Label58.Text = "-"
        '
        'sab1in
        '
        Me.sab1in.CustomFormat = "HH:mm"
        Me.sab1in.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.sab1in.Location = New System.Drawing.Point(117, 6)
        Me.sab1in.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.sab1in.Name = "sab1in"
        Me.sab1in.ShowUpDown = True
        Me.sab1in.Size = New System.Drawing.Size(56, 20)
        Me.sab1in.TabIndex = 48
        Me.sab1in.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'lab6_1
        '
        Me.lab6_1.AutoSize = True
        Me.lab6_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab6_1.Location = New System.Drawing.Point(22, 9)
        Me.lab6_1.Name = "lab6_1"
        Me.lab6_1.Size = New System.Drawing.Size(64, 13)
        Me.lab6_1.TabIndex = 45
        Me.lab6_1.Text = "Segmento 1"
        '
        'sab1out
        '
        Me.sab1out.CustomFormat = "HH:mm"
        Me.sab1out.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.sab1out.Location = New System.Drawing.Point(196, 6)
        Me.sab1out.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.sab1out.Name = "sab1out"
        Me.sab1out.ShowUpDown = True
        Me.sab1out.Size = New System.Drawing.Size(56, 20)
        Me.sab1out.TabIndex = 50
        Me.sab1out.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(179, 9)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(10, 13)
        Me.Label60.TabIndex = 46
        Me.Label60.Text = "-"
        '
        'dom
        '
        Me.dom.Controls.Add(Me.dom5in)
        Me.dom.Controls.Add(Me.lab7_5)
        Me.dom.Controls.Add(Me.dom5out)
        Me.dom.Controls.Add(Me.Label62)
        Me.dom.Controls.Add(Me.dom4in)
        Me.dom.Controls.Add(Me.lab7_4)
        Me.dom.Controls.Add(Me.dom4out)
        Me.dom.Controls.Add(Me.Label64)
        Me.dom.Controls.Add(Me.dom3in)
        Me.dom.Controls.Add(Me.lab7_3)
        Me.dom.Controls.Add(Me.dom3out)
        Me.dom.Controls.Add(Me.Label66)
        Me.dom.Controls.Add(Me.dom2in)
        Me.dom.Controls.Add(Me.lab7_2)
        Me.dom.Controls.Add(Me.dom2out)
        Me.dom.Controls.Add(Me.Label68)
        Me.dom.Controls.Add(Me.dom1in)
        Me.dom.Controls.Add(Me.lab7_1)
        Me.dom.Controls.Add(Me.dom1out)
        Me.dom.Controls.Add(Me.Label70)
        Me.dom.Location = New System.Drawing.Point(4, 22)
        Me.dom.Name = "dom"
        Me.dom.Size = New System.Drawing.Size(289, 137)
        Me.dom.TabIndex = 6
        Me.dom.Text = "Dom"
        Me.dom.UseVisualStyleBackColor = True
        '
        'dom5in
        '
        Me.dom5in.CustomFormat = "HH:mm"
        Me.dom5in.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dom5in.Location = New System.Drawing.Point(117, 110)
        Me.dom5in.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.dom5in.Name = "dom5in"
        Me.dom5in.ShowUpDown = True
        Me.dom5in.Size = New System.Drawing.Size(56, 20)
        Me.dom5in.TabIndex = 59
        Me.dom5in.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'lab7_5
        '
        Me.lab7_5.AutoSize = True
        Me.lab7_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab7_5.Location = New System.Drawing.Point(22, 113)
        Me.lab7_5.Name = "lab7_5"
        Me.lab7_5.Size = New System.Drawing.Size(64, 13)
        Me.lab7_5.TabIndex = 64
        Me.lab7_5.Text = "Segmento 5"
        '
        'dom5out
        '
        Me.dom5out.CustomFormat = "HH:mm"
        Me.dom5out.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dom5out.Location = New System.Drawing.Point(196, 110)
        Me.dom5out.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.dom5out.Name = "dom5out"
        Me.dom5out.ShowUpDown = True
        Me.dom5out.Size = New System.Drawing.Size(56, 20)
        Me.dom5out.TabIndex = 61
        Me.dom5out.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(179, 113)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(10, 13)
        Me.Label62.TabIndex = 63
        Me.Label62.Text = "-"
        '
        'dom4in
        '
        Me.dom4in.CustomFormat = "HH:mm"
        Me.dom4in.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dom4in.Location = New System.Drawing.Point(117, 84)
        Me.dom4in.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.dom4in.Name = "dom4in"
        Me.dom4in.ShowUpDown = True
        Me.dom4in.Size = New System.Drawing.Size(56, 20)
        Me.dom4in.TabIndex = 57
        Me.dom4in.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'lab7_4
        '
        Me.lab7_4.AutoSize = True
        Me.lab7_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab7_4.Location = New System.Drawing.Point(22, 87)
        Me.lab7_4.Name = "lab7_4"
        Me.lab7_4.Size = New System.Drawing.Size(64, 13)
        Me.lab7_4.TabIndex = 62
        Me.lab7_4.Text = "Segmento 4"
        '
        'dom4out
        '
        Me.dom4out.CustomFormat = "HH:mm"
        Me.dom4out.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dom4out.Location = New System.Drawing.Point(196, 84)
        Me.dom4out.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.dom4out.Name = "dom4out"
        Me.dom4out.ShowUpDown = True
        Me.dom4out.Size = New System.Drawing.Size(56, 20)
        Me.dom4out.TabIndex = 58
        Me.dom4out.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(179, 87)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(10, 13)
        Me.Label64.TabIndex = 60
        Me.Label64.Text = "-"
        '
        'dom3in
        '
        Me.dom3in.CustomFormat = "HH:mm"
        Me.dom3in.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dom3in.Location = New System.Drawing.Point(117, 58)
        Me.dom3in.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.dom3in.Name = "dom3in"
        Me.dom3in.ShowUpDown = True
        Me.dom3in.Size = New System.Drawing.Size(56, 20)
        Me.dom3in.TabIndex = 54
        Me.dom3in.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'lab7_3
        '
        Me.lab7_3.AutoSize = True
        Me.lab7_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab7_3.Location = New System.Drawing.Point(22, 61)
        Me.lab7_3.Name = "lab7_3"
        Me.lab7_3.Size = New System.Drawing.Size(64, 13)
        Me.lab7_3.TabIndex = 56
        Me.lab7_3.Text = "Segmento 3"
        '
        'dom3out
        '
        Me.dom3out.CustomFormat = "HH:mm"
        Me.dom3out.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dom3out.Location = New System.Drawing.Point(196, 58)
        Me.dom3out.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.dom3out.Name = "dom3out"
        Me.dom3out.ShowUpDown = True
        Me.dom3out.Size = New System.Drawing.Size(56, 20)
        Me.dom3out.TabIndex = 55
        Me.dom3out.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(179, 61)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(10, 13)
        Me.Label66.TabIndex = 53
        Me.Label66.Text = "-"
        '
        'dom2in
        '
        Me.dom2in.CustomFormat = "HH:mm"
        Me.dom2in.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dom2in.Location = New System.Drawing.Point(117, 32)
        Me.dom2in.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.dom2in.Name = "dom2in"
        Me.dom2in.ShowUpDown = True
        Me.dom2in.Size = New System.Drawing.Size(56, 20)
        Me.dom2in.TabIndex = 51
        Me.dom2in.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'lab7_2
        '
        Me.lab7_2.AutoSize = True
        Me.lab7_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab7_2.Location = New System.Drawing.Point(22, 35)
        Me.lab7_2.Name = "lab7_2"
        Me.lab7_2.Size = New System.Drawing.Size(64, 13)
        Me.lab7_2.TabIndex = 49
        Me.lab7_2.Text = "Segmento 2"
        '
        'dom2out
        '
        Me.dom2out.CustomFormat = "HH:mm"
        Me.dom2out.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dom2out.Location = New System.Drawing.Point(196, 32)
        Me.dom2out.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.dom2out.Name = "dom2out"
        Me.dom2out.ShowUpDown = True
        Me.dom2out.Size = New System.Drawing.Size(56, 20)
        Me.dom2out.TabIndex = 52
        Me.dom2out.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(179, 35)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(10, 13)
        Me.Label68.TabIndex = 47
        Me.Label68.Text = "-"
        '
        'dom1in
        '
        Me.dom1in.CustomFormat = "HH:mm"
        Me.dom1in.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dom1in.Location = New System.Drawing.Point(117, 6)
        Me.dom1in.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.dom1in.Name = "dom1in"
        Me.dom1in.ShowUpDown = True
        Me.dom1in.Size = New System.Drawing.Size(56, 20)
        Me.dom1in.TabIndex = 48
        Me.dom1in.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'lab7_1
        '
        Me.lab7_1.AutoSize = True
        Me.lab7_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab7_1.Location = New System.Drawing.Point(22, 9)
        Me.lab7_1.Name = "lab7_1"
        Me.lab7_1.Size = New System.Drawing.Size(64, 13)
        Me.lab7_1.TabIndex = 45
        Me.lab7_1.Text = "Segmento 1"
        '
        'dom1out
        '
        Me.dom1out.CustomFormat = "HH:mm"
        Me.dom1out.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dom1out.Location = New System.Drawing.Point(196, 6)
        Me.dom1out.Margin = New System.Windows.Forms.Padding(4, 3, 3, 3)
        Me.dom1out.Name = "dom1out"
        Me.dom1out.ShowUpDown = True
        Me.dom1out.Size = New System.Drawing.Size(56, 20)
        Me.dom1out.TabIndex = 50
        Me.dom1out.Value = New Date(2011, 6, 7, 0, 14, 0, 0)
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(179, 9)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(10, 13)
        Me.Label70.TabIndex = 46
        Me.Label70.Text = "-"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(6, 19)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox1.Size = New System.Drawing.Size(330, 210)
        Me.TextBox1.TabIndex = 8
        '
        'groupDebug
        '
        Me.groupDebug.Controls.Add(Me.TextBox1)
        Me.groupDebug.Location = New System.Drawing.Point(319, 7)
        Me.groupDebug.Name = "groupDebug"
        Me.groupDebug.Size = New System.Drawing.Size(342, 235)
        Me.groupDebug.TabIndex = 9
        Me.groupDebug.TabStop = False
        Me.groupDebug.Text = "Area DEBUG"
        Me.groupDebug.Visible = False
        '
        'OkEsci
        '
        Me.OkEsci.Image = My.Resources.Resources.accept_1_32x32
        Me.OkEsci.Location = New System.Drawing.Point(115, 202)
        Me.OkEsci.Name = "OkEsci"
        Me.OkEsci.Size = New System.Drawing.Size(73, 42)
        Me.OkEsci.TabIndex = 10
        Me.OkEsci.UseVisualStyleBackColor = True
        '
        'setDebug
        '
        Me.setDebug.Location = New System.Drawing.Point(241, 6)
        Me.setDebug.Name = "setDebug"
        Me.setDebug.Size = New System.Drawing.Size(60, 23)
        Me.setDebug.TabIndex = 11
        Me.setDebug.Text = "[Debug]"
        Me.setDebug.UseVisualStyleBackColor = True
        Me.setDebug.Visible = False
        '
        'frmDevice_CV_TZ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(304, 247)
        Me.Controls.Add(Me.setDebug)
        Me.Controls.Add(Me.OkEsci)
        Me.Controls.Add(Me.groupDebug)
        Me.Controls.Add(Me.tabTZ)
        Me.Controls.Add(Me.Salva)
        Me.Controls.Add(Me.labTZ)
        Me.Controls.Add(Me.numericTZ)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDevice_CV_TZ"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gestione TimeZone"
        CType(Me.numericTZ, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabTZ.ResumeLayout(False)
        Me.lun.ResumeLayout(False)
        Me.lun.PerformLayout()
        Me.mar.ResumeLayout(False)
        Me.mar.PerformLayout()
        Me.mer.ResumeLayout(False)
        Me.mer.PerformLayout()
        Me.gio.ResumeLayout(False)
        Me.gio.PerformLayout()
        Me.ven.ResumeLayout(False)
        Me.ven.PerformLayout()
        Me.sab.ResumeLayout(False)
        Me.sab.PerformLayout()
        Me.dom.ResumeLayout(False)
        Me.dom.PerformLayout()
        Me.groupDebug.ResumeLayout(False)
        Me.groupDebug.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
