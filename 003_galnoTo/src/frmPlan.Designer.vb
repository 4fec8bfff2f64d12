<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPlan
    Inherits tscore.DraggableForm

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
        Me.pPlanInfo = New System.Windows.Forms.Panel()
        Me.Bu_ModifiyTT = New System.Windows.Forms.Button()
        Me.Bu_NewTT = New System.Windows.Forms.Button()
        Me.CB_TimeTables = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.labPlanInfo_Priority = New System.Windows.Forms.Label()
        Me.pPriorita = New System.Windows.Forms.Panel()
        Me.cPriorita = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.labPlanInfo_Val = New System.Windows.Forms.Label()
        Me.pValidita = New System.Windows.Forms.Panel()
        Me.pAlterna = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.labNsi = New System.Windows.Forms.Label()
        Me.nSettSi = New System.Windows.Forms.NumericUpDown()
        Me.labNno = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.nSettNo = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.rSettAlterna = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rSettTutte = New System.Windows.Forms.RadioButton()
        Me.dDal = New System.Windows.Forms.DateTimePicker()
        Me.dAl = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DelPlan = New System.Windows.Forms.Button()
        Me.Bu_Close = New System.Windows.Forms.Button()
        Me.SavePlan = New System.Windows.Forms.Button()
        Me.labTitolo = New System.Windows.Forms.Label()
        Me.pTutto = New System.Windows.Forms.Panel()
        Me.TLP_Bottoni = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.PB_TimeTableColor = New System.Windows.Forms.PictureBox()
        Me.pPlanInfo.SuspendLayout()
        Me.pPriorita.SuspendLayout()
        Me.pValidita.SuspendLayout()
        Me.pAlterna.SuspendLayout()
        CType(Me.nSettSi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nSettNo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pTutto.SuspendLayout()
        Me.TLP_Bottoni.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        CType(Me.PB_TimeTableColor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pPlanInfo
        '
        Me.pPlanInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pPlanInfo.BackColor = System.Drawing.Color.White
        Me.pPlanInfo.Controls.Add(Me.Bu_ModifiyTT)
        Me.pPlanInfo.Controls.Add(Me.Bu_NewTT)
        Me.pPlanInfo.Controls.Add(Me.CB_TimeTables)
        Me.pPlanInfo.Controls.Add(Me.Label8)
        Me.pPlanInfo.Controls.Add(Me.labPlanInfo_Priority)
        Me.pPlanInfo.Controls.Add(Me.pPriorita)
        Me.pPlanInfo.Controls.Add(Me.labPlanInfo_Val)
        Me.pPlanInfo.Controls.Add(Me.pValidita)
        Me.pPlanInfo.Location = New System.Drawing.Point(8, 31)
        Me.pPlanInfo.Name = "pPlanInfo"
        Me.pPlanInfo.Size = New System.Drawing.Size(397, 433)
        Me.pPlanInfo.TabIndex = 0
        '
        'Bu_ModifiyTT
        '
        Me.Bu_ModifiyTT.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bu_ModifiyTT.Image = My.Resources.Resources.timetable
        Me.Bu_ModifiyTT.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_ModifiyTT.Location = New System.Drawing.Point(31, 298)
        Me.Bu_ModifiyTT.Name = "Bu_ModifiyTT"
        Me.Bu_ModifiyTT.Size = New System.Drawing.Size(164, 40)
        Me.Bu_ModifiyTT.TabIndex = 3
        Me.Bu_ModifiyTT.Text = "Gestisci"
        Me.Bu_ModifiyTT.UseVisualStyleBackColor = True
        '
        'Bu_NewTT
        '
        Me.Bu_NewTT.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bu_NewTT.Image = My.Resources.Resources.wizard_2_32
        Me.Bu_NewTT.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_NewTT.Location = New System.Drawing.Point(201, 298)
        Me.Bu_NewTT.Name = "Bu_NewTT"
        Me.Bu_NewTT.Size = New System.Drawing.Size(164, 40)
        Me.Bu_NewTT.TabIndex = 4
        Me.Bu_NewTT.Text = "Creazione Guidata" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Nuovo Orario"
        Me.Bu_NewTT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Bu_NewTT.UseVisualStyleBackColor = True
        '
        'CB_TimeTables
        '
        Me.CB_TimeTables.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_TimeTables.FormattingEnabled = True
        Me.CB_TimeTables.Location = New System.Drawing.Point(31, 264)
        Me.CB_TimeTables.Name = "CB_TimeTables"
        Me.CB_TimeTables.Size = New System.Drawing.Size(334, 24)
        Me.CB_TimeTables.TabIndex = 2
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Dax-Regular", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.DimGray
        Me.Label8.Location = New System.Drawing.Point(32, 240)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(247, 21)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Seleziona un'orario già pronto"
        '
        'labPlanInfo_Priority
        '
        Me.labPlanInfo_Priority.AutoSize = True
        Me.labPlanInfo_Priority.Font = New System.Drawing.Font("Dax-Regular", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPlanInfo_Priority.ForeColor = System.Drawing.Color.DimGray
        Me.labPlanInfo_Priority.Location = New System.Drawing.Point(32, 352)
        Me.labPlanInfo_Priority.Name = "labPlanInfo_Priority"
        Me.labPlanInfo_Priority.Size = New System.Drawing.Size(67, 21)
        Me.labPlanInfo_Priority.TabIndex = 5
        Me.labPlanInfo_Priority.Text = "Priorità"
        '
        'pPriorita
        '
        Me.pPriorita.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pPriorita.Controls.Add(Me.cPriorita)
        Me.pPriorita.Controls.Add(Me.Label11)
        Me.pPriorita.Location = New System.Drawing.Point(31, 375)
        Me.pPriorita.Name = "pPriorita"
        Me.pPriorita.Size = New System.Drawing.Size(334, 44)
        Me.pPriorita.TabIndex = 6
        '
        'cPriorita
        '
        Me.cPriorita.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cPriorita.FormattingEnabled = True
        Me.cPriorita.Items.AddRange(New Object() {"Normale", "Alta", "Massima"})
        Me.cPriorita.Location = New System.Drawing.Point(8, 9)
        Me.cPriorita.Name = "cPriorita"
        Me.cPriorita.Size = New System.Drawing.Size(119, 24)
        Me.cPriorita.TabIndex = 0
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(133, 5)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(192, 32)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "Priorità nel caso di" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "pianificazioni sovrapposte"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label11.UseMnemonic = False
        '
        'labPlanInfo_Val
        '
        Me.labPlanInfo_Val.AutoSize = True
        Me.labPlanInfo_Val.Font = New System.Drawing.Font("Dax-Regular", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPlanInfo_Val.ForeColor = System.Drawing.Color.DimGray
        Me.labPlanInfo_Val.Location = New System.Drawing.Point(32, 12)
        Me.labPlanInfo_Val.Name = "labPlanInfo_Val"
        Me.labPlanInfo_Val.Size = New System.Drawing.Size(69, 21)
        Me.labPlanInfo_Val.TabIndex = 108
        Me.labPlanInfo_Val.Text = "Validità"
        '
        'pValidita
        '
        Me.pValidita.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pValidita.Controls.Add(Me.pAlterna)
        Me.pValidita.Controls.Add(Me.rSettAlterna)
        Me.pValidita.Controls.Add(Me.Label1)
        Me.pValidita.Controls.Add(Me.rSettTutte)
        Me.pValidita.Controls.Add(Me.dDal)
        Me.pValidita.Controls.Add(Me.dAl)
        Me.pValidita.Controls.Add(Me.Label3)
        Me.pValidita.Location = New System.Drawing.Point(31, 36)
        Me.pValidita.Name = "pValidita"
        Me.pValidita.Size = New System.Drawing.Size(334, 194)
        Me.pValidita.TabIndex = 0
        '
        'pAlterna
        '
        Me.pAlterna.Controls.Add(Me.Label4)
        Me.pAlterna.Controls.Add(Me.labNsi)
        Me.pAlterna.Controls.Add(Me.nSettSi)
        Me.pAlterna.Controls.Add(Me.labNno)
        Me.pAlterna.Controls.Add(Me.Label5)
        Me.pAlterna.Controls.Add(Me.Label9)
        Me.pAlterna.Controls.Add(Me.nSettNo)
        Me.pAlterna.Controls.Add(Me.Label6)
        Me.pAlterna.Controls.Add(Me.Label7)
        Me.pAlterna.Enabled = False
        Me.pAlterna.Location = New System.Drawing.Point(15, 96)
        Me.pAlterna.Name = "pAlterna"
        Me.pAlterna.Size = New System.Drawing.Size(310, 91)
        Me.pAlterna.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(69, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(127, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Attiva per settimane:"
        '
        'labNsi
        '
        Me.labNsi.AutoSize = True
        Me.labNsi.Font = New System.Drawing.Font("Arial", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labNsi.ForeColor = System.Drawing.Color.DarkGreen
        Me.labNsi.Location = New System.Drawing.Point(74, 69)
        Me.labNsi.Name = "labNsi"
        Me.labNsi.Size = New System.Drawing.Size(15, 16)
        Me.labNsi.TabIndex = 5
        Me.labNsi.Text = "1"
        '
        'nSettSi
        '
        Me.nSettSi.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nSettSi.Location = New System.Drawing.Point(205, 6)
        Me.nSettSi.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        Me.nSettSi.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nSettSi.Name = "nSettSi"
        Me.nSettSi.Size = New System.Drawing.Size(37, 22)
        Me.nSettSi.TabIndex = 1
        Me.nSettSi.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nSettSi.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'labNno
        '
        Me.labNno.AutoSize = True
        Me.labNno.Font = New System.Drawing.Font("Arial", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labNno.ForeColor = System.Drawing.Color.Peru
        Me.labNno.Location = New System.Drawing.Point(180, 69)
        Me.labNno.Name = "labNno"
        Me.labNno.Size = New System.Drawing.Size(15, 16)
        Me.labNno.TabIndex = 7
        Me.labNno.Text = "1"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(69, 34)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(135, 16)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Inattiva per settimane:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(198, 69)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(22, 16)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "no"
        '
        'nSettNo
        '
        Me.nSettNo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nSettNo.Location = New System.Drawing.Point(205, 31)
        Me.nSettNo.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        Me.nSettNo.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nSettNo.Name = "nSettNo"
        Me.nSettNo.Size = New System.Drawing.Size(37, 22)
        Me.nSettNo.TabIndex = 3
        Me.nSettNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nSettNo.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(20, 53)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(260, 16)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "*la pianificazione sarà attiva alternatamente"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(89, 69)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(90, 16)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "settimana sì e"
        '
        'rSettAlterna
        '
        Me.rSettAlterna.AutoSize = True
        Me.rSettAlterna.Location = New System.Drawing.Point(181, 70)
        Me.rSettAlterna.Name = "rSettAlterna"
        Me.rSettAlterna.Size = New System.Drawing.Size(91, 20)
        Me.rSettAlterna.TabIndex = 3
        Me.rSettAlterna.Text = "Alternato* :"
        Me.rSettAlterna.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Inizio:"
        '
        'rSettTutte
        '
        Me.rSettTutte.AutoSize = True
        Me.rSettTutte.Checked = True
        Me.rSettTutte.Location = New System.Drawing.Point(60, 70)
        Me.rSettTutte.Name = "rSettTutte"
        Me.rSettTutte.Size = New System.Drawing.Size(107, 20)
        Me.rSettTutte.TabIndex = 2
        Me.rSettTutte.TabStop = True
        Me.rSettTutte.Text = "Sempre valido"
        Me.rSettTutte.UseVisualStyleBackColor = True
        '
        'dDal
        '
        Me.dDal.CustomFormat = "dddd d MMMM yyyy"
        Me.dDal.Enabled = False
        Me.dDal.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dDal.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dDal.Location = New System.Drawing.Point(47, 3)
        Me.dDal.Name = "dDal"
        Me.dDal.Size = New System.Drawing.Size(278, 22)
        Me.dDal.TabIndex = 0
        '
        'dAl
        '
        Me.dAl.CustomFormat = "dddd d MMMM yyyy"
        Me.dAl.Enabled = False
        Me.dAl.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dAl.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dAl.Location = New System.Drawing.Point(47, 40)
        Me.dAl.Name = "dAl"
        Me.dAl.Size = New System.Drawing.Size(278, 22)
        Me.dAl.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 16)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Fine:"
        '
        'DelPlan
        '
        Me.DelPlan.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.DelPlan.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DelPlan.Image = My.Resources.Resources.plan_del_black
        Me.DelPlan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.DelPlan.Location = New System.Drawing.Point(205, 3)
        Me.DelPlan.Name = "DelPlan"
        Me.DelPlan.Size = New System.Drawing.Size(184, 56)
        Me.DelPlan.TabIndex = 1
        Me.DelPlan.Text = "Elimina" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Pianificazione"
        Me.DelPlan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.DelPlan.UseVisualStyleBackColor = True
        Me.DelPlan.Visible = False
        '
        'Bu_Close
        '
        Me.Bu_Close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Bu_Close.AutoSize = True
        Me.Bu_Close.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Bu_Close.FlatAppearance.BorderSize = 0
        Me.Bu_Close.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.Bu_Close.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Bu_Close.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Bu_Close.Image = My.Resources.Resources.close
        Me.Bu_Close.Location = New System.Drawing.Point(381, 0)
        Me.Bu_Close.Name = "Bu_Close"
        Me.Bu_Close.Size = New System.Drawing.Size(31, 31)
        Me.Bu_Close.TabIndex = 2
        Me.Bu_Close.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Bu_Close.UseVisualStyleBackColor = True
        '
        'SavePlan
        '
        Me.SavePlan.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.SavePlan.Enabled = False
        Me.SavePlan.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SavePlan.Image = My.Resources.Resources.plan_save_black
        Me.SavePlan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SavePlan.Location = New System.Drawing.Point(7, 3)
        Me.SavePlan.Name = "SavePlan"
        Me.SavePlan.Size = New System.Drawing.Size(184, 56)
        Me.SavePlan.TabIndex = 0
        Me.SavePlan.Text = "Applica Pianificazione"
        Me.SavePlan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SavePlan.UseVisualStyleBackColor = True
        '
        'labTitolo
        '
        Me.labTitolo.Font = New System.Drawing.Font("DaxCondensed", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTitolo.ForeColor = System.Drawing.Color.DimGray
        Me.labTitolo.Location = New System.Drawing.Point(23, 2)
        Me.labTitolo.Margin = New System.Windows.Forms.Padding(3, 2, 0, 0)
        Me.labTitolo.Name = "labTitolo"
        Me.labTitolo.Size = New System.Drawing.Size(341, 21)
        Me.labTitolo.TabIndex = 3
        Me.labTitolo.Text = "Pianificazione"
        Me.labTitolo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pTutto
        '
        Me.pTutto.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pTutto.BackColor = System.Drawing.SystemColors.Control
        Me.pTutto.Controls.Add(Me.TLP_Bottoni)
        Me.pTutto.Controls.Add(Me.FlowLayoutPanel2)
        Me.pTutto.Controls.Add(Me.pPlanInfo)
        Me.pTutto.Controls.Add(Me.Bu_Close)
        Me.pTutto.Location = New System.Drawing.Point(4, 4)
        Me.pTutto.Name = "pTutto"
        Me.pTutto.Size = New System.Drawing.Size(412, 539)
        Me.pTutto.TabIndex = 0
        '
        'TLP_Bottoni
        '
        Me.TLP_Bottoni.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TLP_Bottoni.ColumnCount = 2
        Me.TLP_Bottoni.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLP_Bottoni.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLP_Bottoni.Controls.Add(Me.SavePlan, 0, 0)
        Me.TLP_Bottoni.Controls.Add(Me.DelPlan, 1, 0)
        Me.TLP_Bottoni.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.AddColumns
        Me.TLP_Bottoni.Location = New System.Drawing.Point(8, 470)
        Me.TLP_Bottoni.Name = "TLP_Bottoni"
        Me.TLP_Bottoni.RowCount = 1
        Me.TLP_Bottoni.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLP_Bottoni.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLP_Bottoni.Size = New System.Drawing.Size(396, 62)
        Me.TLP_Bottoni.TabIndex = 1
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Controls.Add(Me.PB_TimeTableColor)
        Me.FlowLayoutPanel2.Controls.Add(Me.labTitolo)
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(8, 3)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(374, 26)
        Me.FlowLayoutPanel2.TabIndex = 4
        '
        'PB_TimeTableColor
        '
        Me.PB_TimeTableColor.Location = New System.Drawing.Point(0, 3)
        Me.PB_TimeTableColor.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.PB_TimeTableColor.Name = "PB_TimeTableColor"
        Me.PB_TimeTableColor.Size = New System.Drawing.Size(20, 20)
        Me.PB_TimeTableColor.TabIndex = 4
        Me.PB_TimeTableColor.TabStop = False
        '
        'frmPlan
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(163, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(420, 547)
        Me.Controls.Add(Me.pTutto)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPlan"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Nuova Pianificazione"
        Me.pPlanInfo.ResumeLayout(False)
        Me.pPlanInfo.PerformLayout()
        Me.pPriorita.ResumeLayout(False)
        Me.pValidita.ResumeLayout(False)
        Me.pValidita.PerformLayout()
        Me.pAlterna.ResumeLayout(False)
        Me.pAlterna.PerformLayout()
        CType(Me.nSettSi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nSettNo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pTutto.ResumeLayout(False)
        Me.pTutto.PerformLayout()
        Me.TLP_Bottoni.ResumeLayout(False)
        Me.FlowLayoutPanel2.ResumeLayout(False)
        CType(Me.PB_TimeTableColor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pPlanInfo As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents labNsi As Label
    Friend WithEvents labNno As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents nSettNo As NumericUpDown
    Friend WithEvents Label5 As Label
    Friend WithEvents nSettSi As NumericUpDown
    Friend WithEvents Label4 As Label
    Friend WithEvents rSettAlterna As RadioButton
    Friend WithEvents rSettTutte As RadioButton
    Friend WithEvents dAl As DateTimePicker
    Friend WithEvents Label3 As Label
    Friend WithEvents dDal As DateTimePicker
    Friend WithEvents pAlterna As Panel
    Friend WithEvents labPlanInfo_Val As Label
    Friend WithEvents pValidita As Panel
    Friend WithEvents SavePlan As Button
    Friend WithEvents Bu_Close As Button
    Friend WithEvents labPlanInfo_Priority As Label
    Friend WithEvents pPriorita As Panel
    Friend WithEvents cPriorita As ComboBox
    Friend WithEvents Label11 As Label
    Friend WithEvents DelPlan As Button
    Friend WithEvents labTitolo As Label
    Friend WithEvents pTutto As Panel
    Friend WithEvents Bu_NewTT As Button
    Friend WithEvents CB_TimeTables As ComboBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Bu_ModifiyTT As Button
    Friend WithEvents FlowLayoutPanel2 As FlowLayoutPanel
    Friend WithEvents PB_TimeTableColor As PictureBox
    Friend WithEvents TLP_Bottoni As TableLayoutPanel
End Class
