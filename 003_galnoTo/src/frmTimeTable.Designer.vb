<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmTimeTable
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    'Non modificarla tramite l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Pa_DataInput = New System.Windows.Forms.Panel()
        Me.ChB_HideTimeTable = New System.Windows.Forms.CheckBox()
        Me.Lb_FlexPartialTime = New System.Windows.Forms.Label()
        Me.Nud_FlexPartialTime = New System.Windows.Forms.NumericUpDown()
        Me.BU_NewSegment = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Cb_FlexType = New System.Windows.Forms.ComboBox()
        Me.pStr_limita = New System.Windows.Forms.Panel()
        Me.lStr_sett = New System.Windows.Forms.Label()
        Me.lStr_giorno = New System.Windows.Forms.Label()
        Me.nStr_sett = New System.Windows.Forms.NumericUpDown()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.nStr_giorno = New System.Windows.Forms.NumericUpDown()
        Me.ckStr_giorno = New System.Windows.Forms.CheckBox()
        Me.ckStr_sett = New System.Windows.Forms.CheckBox()
        Me.Pa_OverView = New System.Windows.Forms.Panel()
        Me.Pa_OverView_Main = New System.Windows.Forms.Panel()
        Me.LV_OverView = New System.Windows.Forms.ListView()
        Me.ch_ov_day = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ch_ov_service = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ch_ov_pause = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ch_ov_eod = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FLP_Segmenti = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Tb_TimeTableShortname = New System.Windows.Forms.TextBox()
        Me.Bu_SaveTimeTable = New System.Windows.Forms.Button()
        Me.labNome = New System.Windows.Forms.Label()
        Me.Tb_TimeTableName = New System.Windows.Forms.TextBox()
        Me.Bu_RevertTimeTable = New System.Windows.Forms.Button()
        Me.Bu_DeleteTimeTable = New System.Windows.Forms.Button()
        Me.labOrario_titolo = New System.Windows.Forms.Label()
        Me.Pa_Selection = New System.Windows.Forms.Panel()
        Me.ChB_showHidden = New System.Windows.Forms.CheckBox()
        Me.bu_tt_help = New System.Windows.Forms.Button()
        Me.Bu_NewTimeTable = New System.Windows.Forms.Button()
        Me.Cb_SelectedTimetable = New System.Windows.Forms.ComboBox()
        Me.Pa_DataInput.SuspendLayout()
        CType(Me.Nud_FlexPartialTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pStr_limita.SuspendLayout()
        CType(Me.nStr_sett, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nStr_giorno, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pa_OverView.SuspendLayout()
        Me.Pa_OverView_Main.SuspendLayout()
        Me.Pa_Selection.SuspendLayout()
        Me.SuspendLayout()
        '
        'Pa_DataInput
        '
        Me.Pa_DataInput.BackColor = System.Drawing.Color.GhostWhite
        Me.Pa_DataInput.Controls.Add(Me.ChB_HideTimeTable)
        Me.Pa_DataInput.Controls.Add(Me.Lb_FlexPartialTime)
        Me.Pa_DataInput.Controls.Add(Me.Nud_FlexPartialTime)
        Me.Pa_DataInput.Controls.Add(Me.BU_NewSegment)
        Me.Pa_DataInput.Controls.Add(Me.Label3)
        Me.Pa_DataInput.Controls.Add(Me.Cb_FlexType)
        Me.Pa_DataInput.Controls.Add(Me.pStr_limita)
        Me.Pa_DataInput.Controls.Add(Me.Pa_OverView)
        Me.Pa_DataInput.Controls.Add(Me.FLP_Segmenti)
        Me.Pa_DataInput.Controls.Add(Me.Label2)
        Me.Pa_DataInput.Controls.Add(Me.Tb_TimeTableShortname)
        Me.Pa_DataInput.Controls.Add(Me.Bu_SaveTimeTable)
        Me.Pa_DataInput.Controls.Add(Me.labNome)
        Me.Pa_DataInput.Controls.Add(Me.Tb_TimeTableName)
        Me.Pa_DataInput.Controls.Add(Me.Bu_RevertTimeTable)
        Me.Pa_DataInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Pa_DataInput.Location = New System.Drawing.Point(0, 72)
        Me.Pa_DataInput.Name = "Pa_DataInput"
        Me.Pa_DataInput.Size = New System.Drawing.Size(1070, 589)
        Me.Pa_DataInput.TabIndex = 10
        '
        'ChB_HideTimeTable
        '
        Me.ChB_HideTimeTable.AutoSize = True
        Me.ChB_HideTimeTable.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChB_HideTimeTable.Location = New System.Drawing.Point(539, 43)
        Me.ChB_HideTimeTable.Name = "ChB_HideTimeTable"
        Me.ChB_HideTimeTable.Size = New System.Drawing.Size(84, 21)
        Me.ChB_HideTimeTable.TabIndex = 4
        Me.ChB_HideTimeTable.Text = "Archiviato"
        Me.ChB_HideTimeTable.UseVisualStyleBackColor = True
        '
        'Lb_FlexPartialTime
        '
        Me.Lb_FlexPartialTime.Location = New System.Drawing.Point(348, 43)
        Me.Lb_FlexPartialTime.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Lb_FlexPartialTime.Name = "Lb_FlexPartialTime"
        Me.Lb_FlexPartialTime.Size = New System.Drawing.Size(60, 17)
        Me.Lb_FlexPartialTime.TabIndex = 93
        Me.Lb_FlexPartialTime.Text = "Minuti"
        Me.Lb_FlexPartialTime.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Nud_FlexPartialTime
        '
        Me.Nud_FlexPartialTime.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.Nud_FlexPartialTime.Location = New System.Drawing.Point(415, 40)
        Me.Nud_FlexPartialTime.Maximum = New Decimal(New Integer() {1080, 0, 0, 0})
        Me.Nud_FlexPartialTime.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Nud_FlexPartialTime.Name = "Nud_FlexPartialTime"
        Me.Nud_FlexPartialTime.Size = New System.Drawing.Size(60, 25)
        Me.Nud_FlexPartialTime.TabIndex = 3
        Me.Nud_FlexPartialTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Nud_FlexPartialTime.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'BU_NewSegment
        '
        Me.BU_NewSegment.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BU_NewSegment.BackColor = System.Drawing.Color.Honeydew
        Me.BU_NewSegment.FlatAppearance.BorderColor = System.Drawing.Color.SeaGreen
        Me.BU_NewSegment.FlatAppearance.MouseDownBackColor = System.Drawing.Color.MediumSeaGreen
        Me.BU_NewSegment.FlatAppearance.MouseOverBackColor = System.Drawing.Color.PaleGreen
        Me.BU_NewSegment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BU_NewSegment.Image = My.Resources.Resources.segment_add_40
        Me.BU_NewSegment.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BU_NewSegment.Location = New System.Drawing.Point(776, 76)
        Me.BU_NewSegment.Name = "BU_NewSegment"
        Me.BU_NewSegment.Size = New System.Drawing.Size(286, 47)
        Me.BU_NewSegment.TabIndex = 10
        Me.BU_NewSegment.Text = "Aggiungi Segmento"
        Me.BU_NewSegment.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(26, 44)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 17)
        Me.Label3.TabIndex = 90
        Me.Label3.Text = "Flessibilità"
        '
        'Cb_FlexType
        '
        Me.Cb_FlexType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_FlexType.FormattingEnabled = True
        Me.Cb_FlexType.Location = New System.Drawing.Point(98, 40)
        Me.Cb_FlexType.Name = "Cb_FlexType"
        Me.Cb_FlexType.Size = New System.Drawing.Size(240, 25)
        Me.Cb_FlexType.TabIndex = 2
        '
        'pStr_limita
        '
        Me.pStr_limita.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pStr_limita.BackColor = System.Drawing.Color.Ivory
        Me.pStr_limita.Controls.Add(Me.lStr_sett)
        Me.pStr_limita.Controls.Add(Me.lStr_giorno)
        Me.pStr_limita.Controls.Add(Me.nStr_sett)
        Me.pStr_limita.Controls.Add(Me.Label15)
        Me.pStr_limita.Controls.Add(Me.nStr_giorno)
        Me.pStr_limita.Controls.Add(Me.ckStr_giorno)
        Me.pStr_limita.Controls.Add(Me.ckStr_sett)
        Me.pStr_limita.Location = New System.Drawing.Point(776, 483)
        Me.pStr_limita.Name = "pStr_limita"
        Me.pStr_limita.Size = New System.Drawing.Size(286, 96)
        Me.pStr_limita.TabIndex = 21
        '
        'lStr_sett
        '
        Me.lStr_sett.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lStr_sett.Location = New System.Drawing.Point(192, 65)
        Me.lStr_sett.Name = "lStr_sett"
        Me.lStr_sett.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lStr_sett.Size = New System.Drawing.Size(75, 20)
        Me.lStr_sett.TabIndex = 6
        Me.lStr_sett.Text = "ore ...."
        Me.lStr_sett.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lStr_sett.Visible = False
        '
        'lStr_giorno
        '
        Me.lStr_giorno.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lStr_giorno.Location = New System.Drawing.Point(192, 34)
        Me.lStr_giorno.Name = "lStr_giorno"
        Me.lStr_giorno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lStr_giorno.Size = New System.Drawing.Size(75, 20)
        Me.lStr_giorno.TabIndex = 5
        Me.lStr_giorno.Text = "ore ...."
        Me.lStr_giorno.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lStr_giorno.Visible = False
        '
        'nStr_sett
        '
        Me.nStr_sett.Enabled = False
        Me.nStr_sett.Increment = New Decimal(New Integer() {15, 0, 0, 0})
        Me.nStr_sett.Location = New System.Drawing.Point(110, 63)
        Me.nStr_sett.Maximum = New Decimal(New Integer() {9600, 0, 0, 0})
        Me.nStr_sett.Name = "nStr_sett"
        Me.nStr_sett.ReadOnly = True
        Me.nStr_sett.Size = New System.Drawing.Size(79, 25)
        Me.nStr_sett.TabIndex = 4
        Me.nStr_sett.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nStr_sett.Value = New Decimal(New Integer() {600, 0, 0, 0})
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(7, 4)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(259, 16)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Imposta massimale straordinari (minuti)"
        '
        'nStr_giorno
        '
        Me.nStr_giorno.Enabled = False
        Me.nStr_giorno.Increment = New Decimal(New Integer() {15, 0, 0, 0})
        Me.nStr_giorno.Location = New System.Drawing.Point(110, 32)
        Me.nStr_giorno.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.nStr_giorno.Name = "nStr_giorno"
        Me.nStr_giorno.ReadOnly = True
        Me.nStr_giorno.Size = New System.Drawing.Size(79, 25)
        Me.nStr_giorno.TabIndex = 2
        Me.nStr_giorno.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nStr_giorno.Value = New Decimal(New Integer() {120, 0, 0, 0})
        '
        'ckStr_giorno
        '
        Me.ckStr_giorno.AutoSize = True
        Me.ckStr_giorno.Location = New System.Drawing.Point(10, 33)
        Me.ckStr_giorno.Name = "ckStr_giorno"
        Me.ckStr_giorno.Size = New System.Drawing.Size(99, 21)
        Me.ckStr_giorno.TabIndex = 1
        Me.ckStr_giorno.Text = "Giornaliero :"
        Me.ckStr_giorno.UseVisualStyleBackColor = True
        '
        'ckStr_sett
        '
        Me.ckStr_sett.AutoSize = True
        Me.ckStr_sett.Location = New System.Drawing.Point(10, 64)
        Me.ckStr_sett.Name = "ckStr_sett"
        Me.ckStr_sett.Size = New System.Drawing.Size(101, 21)
        Me.ckStr_sett.TabIndex = 3
        Me.ckStr_sett.Text = "Settimanale :"
        Me.ckStr_sett.UseVisualStyleBackColor = True
        '
        'Pa_OverView
        '
        Me.Pa_OverView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Pa_OverView.Controls.Add(Me.Pa_OverView_Main)
        Me.Pa_OverView.Controls.Add(Me.Label1)
        Me.Pa_OverView.Location = New System.Drawing.Point(776, 134)
        Me.Pa_OverView.Name = "Pa_OverView"
        Me.Pa_OverView.Size = New System.Drawing.Size(286, 342)
        Me.Pa_OverView.TabIndex = 12
        '
        'Pa_OverView_Main
        '
        Me.Pa_OverView_Main.Controls.Add(Me.LV_OverView)
        Me.Pa_OverView_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Pa_OverView_Main.Location = New System.Drawing.Point(0, 19)
        Me.Pa_OverView_Main.Name = "Pa_OverView_Main"
        Me.Pa_OverView_Main.Size = New System.Drawing.Size(286, 323)
        Me.Pa_OverView_Main.TabIndex = 1
        '
        'LV_OverView
        '
        Me.LV_OverView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ch_ov_day, Me.ch_ov_service, Me.ch_ov_pause, Me.ch_ov_eod})
        Me.LV_OverView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LV_OverView.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LV_OverView.FullRowSelect = True
        Me.LV_OverView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.LV_OverView.HideSelection = False
        Me.LV_OverView.Location = New System.Drawing.Point(0, 0)
        Me.LV_OverView.Name = "LV_OverView"
        Me.LV_OverView.Size = New System.Drawing.Size(286, 323)
        Me.LV_OverView.TabIndex = 0
        Me.LV_OverView.UseCompatibleStateImageBehavior = False
        Me.LV_OverView.View = System.Windows.Forms.View.Details
        '
        'ch_ov_day
        '
        Me.ch_ov_day.Text = "Giorno"
        Me.ch_ov_day.Width = 75
        '
        'ch_ov_service
        '
        Me.ch_ov_service.Text = "Servizio"
        Me.ch_ov_service.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ch_ov_service.Width = 62
        '
        'ch_ov_pause
        '
        Me.ch_ov_pause.Text = "Pause"
        Me.ch_ov_pause.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ch_ov_pause.Width = 50
        '
        'ch_ov_eod
        '
        Me.ch_ov_eod.Text = "Fine Giornata"
        Me.ch_ov_eod.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ch_ov_eod.Width = 95
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Ivory
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(286, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Riepilogo"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FLP_Segmenti
        '
        Me.FLP_Segmenti.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FLP_Segmenti.AutoScroll = True
        Me.FLP_Segmenti.BackColor = System.Drawing.Color.White
        Me.FLP_Segmenti.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FLP_Segmenti.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FLP_Segmenti.Location = New System.Drawing.Point(8, 75)
        Me.FLP_Segmenti.Name = "FLP_Segmenti"
        Me.FLP_Segmenti.Size = New System.Drawing.Size(762, 504)
        Me.FLP_Segmenti.TabIndex = 11
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(535, 14)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 17)
        Me.Label2.TabIndex = 85
        Me.Label2.Text = "Sigla"
        '
        'Tb_TimeTableShortname
        '
        Me.Tb_TimeTableShortname.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tb_TimeTableShortname.Location = New System.Drawing.Point(575, 11)
        Me.Tb_TimeTableShortname.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Tb_TimeTableShortname.MaxLength = 4
        Me.Tb_TimeTableShortname.Name = "Tb_TimeTableShortname"
        Me.Tb_TimeTableShortname.Size = New System.Drawing.Size(48, 25)
        Me.Tb_TimeTableShortname.TabIndex = 1
        Me.Tb_TimeTableShortname.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Bu_SaveTimeTable
        '
        Me.Bu_SaveTimeTable.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Bu_SaveTimeTable.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bu_SaveTimeTable.Image = My.Resources.Resources.timetable_ok_40
        Me.Bu_SaveTimeTable.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_SaveTimeTable.Location = New System.Drawing.Point(766, 7)
        Me.Bu_SaveTimeTable.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Bu_SaveTimeTable.Name = "Bu_SaveTimeTable"
        Me.Bu_SaveTimeTable.Size = New System.Drawing.Size(144, 54)
        Me.Bu_SaveTimeTable.TabIndex = 8
        Me.Bu_SaveTimeTable.Text = "Salva Orario"
        Me.Bu_SaveTimeTable.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Bu_SaveTimeTable.UseVisualStyleBackColor = True
        '
        'labNome
        '
        Me.labNome.AutoSize = True
        Me.labNome.Location = New System.Drawing.Point(8, 14)
        Me.labNome.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.labNome.Name = "labNome"
        Me.labNome.Size = New System.Drawing.Size(86, 17)
        Me.labNome.TabIndex = 40
        Me.labNome.Text = "Nome Orario"
        '
        'Tb_TimeTableName
        '
        Me.Tb_TimeTableName.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tb_TimeTableName.Location = New System.Drawing.Point(98, 11)
        Me.Tb_TimeTableName.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Tb_TimeTableName.MaxLength = 50
        Me.Tb_TimeTableName.Name = "Tb_TimeTableName"
        Me.Tb_TimeTableName.Size = New System.Drawing.Size(377, 25)
        Me.Tb_TimeTableName.TabIndex = 0
        '
        'Bu_RevertTimeTable
        '
        Me.Bu_RevertTimeTable.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Bu_RevertTimeTable.Image = My.Resources.Resources.reset_black_32x32
        Me.Bu_RevertTimeTable.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_RevertTimeTable.Location = New System.Drawing.Point(915, 7)
        Me.Bu_RevertTimeTable.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Bu_RevertTimeTable.Name = "Bu_RevertTimeTable"
        Me.Bu_RevertTimeTable.Size = New System.Drawing.Size(147, 54)
        Me.Bu_RevertTimeTable.TabIndex = 9
        Me.Bu_RevertTimeTable.Text = "Annulla"
        Me.Bu_RevertTimeTable.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Bu_RevertTimeTable.UseVisualStyleBackColor = True
        '
        'Bu_DeleteTimeTable
        '
        Me.Bu_DeleteTimeTable.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Bu_DeleteTimeTable.Image = My.Resources.Resources.timetable_del_40
        Me.Bu_DeleteTimeTable.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_DeleteTimeTable.Location = New System.Drawing.Point(915, 9)
        Me.Bu_DeleteTimeTable.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Bu_DeleteTimeTable.Name = "Bu_DeleteTimeTable"
        Me.Bu_DeleteTimeTable.Size = New System.Drawing.Size(147, 54)
        Me.Bu_DeleteTimeTable.TabIndex = 6
        Me.Bu_DeleteTimeTable.Text = "Elimina Orario"
        Me.Bu_DeleteTimeTable.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Bu_DeleteTimeTable.UseVisualStyleBackColor = True
        '
        'labOrario_titolo
        '
        Me.labOrario_titolo.AutoSize = True
        Me.labOrario_titolo.BackColor = System.Drawing.Color.Transparent
        Me.labOrario_titolo.Font = New System.Drawing.Font("Dax-Regular", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labOrario_titolo.ForeColor = System.Drawing.Color.DimGray
        Me.labOrario_titolo.Location = New System.Drawing.Point(4, 7)
        Me.labOrario_titolo.Name = "labOrario_titolo"
        Me.labOrario_titolo.Size = New System.Drawing.Size(172, 21)
        Me.labOrario_titolo.TabIndex = 1
        Me.labOrario_titolo.Text = "Selezione dell'orario"
        '
        'Pa_Selection
        '
        Me.Pa_Selection.BackgroundImage = My.Resources.Resources.bg_logo_white_gray
        Me.Pa_Selection.Controls.Add(Me.ChB_showHidden)
        Me.Pa_Selection.Controls.Add(Me.bu_tt_help)
        Me.Pa_Selection.Controls.Add(Me.Bu_NewTimeTable)
        Me.Pa_Selection.Controls.Add(Me.Cb_SelectedTimetable)
        Me.Pa_Selection.Controls.Add(Me.labOrario_titolo)
        Me.Pa_Selection.Controls.Add(Me.Bu_DeleteTimeTable)
        Me.Pa_Selection.Dock = System.Windows.Forms.DockStyle.Top
        Me.Pa_Selection.Location = New System.Drawing.Point(0, 0)
        Me.Pa_Selection.Name = "Pa_Selection"
        Me.Pa_Selection.Size = New System.Drawing.Size(1070, 72)
        Me.Pa_Selection.TabIndex = 0
        '
        'ChB_showHidden
        '
        Me.ChB_showHidden.BackColor = System.Drawing.Color.Transparent
        Me.ChB_showHidden.Location = New System.Drawing.Point(314, 31)
        Me.ChB_showHidden.Name = "ChB_showHidden"
        Me.ChB_showHidden.Size = New System.Drawing.Size(133, 25)
        Me.ChB_showHidden.TabIndex = 1
        Me.ChB_showHidden.Text = "Includi Archiviati"
        Me.ChB_showHidden.UseVisualStyleBackColor = False
        '
        'bu_tt_help
        '
        Me.bu_tt_help.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bu_tt_help.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_tt_help.Image = My.Resources.Resources.info_32x32
        Me.bu_tt_help.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bu_tt_help.Location = New System.Drawing.Point(523, 9)
        Me.bu_tt_help.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.bu_tt_help.Name = "bu_tt_help"
        Me.bu_tt_help.Size = New System.Drawing.Size(221, 54)
        Me.bu_tt_help.TabIndex = 2
        Me.bu_tt_help.Text = "Sei in difficoltà?" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Consulta il nostro manuale!"
        Me.bu_tt_help.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bu_tt_help.UseVisualStyleBackColor = True
        '
        'Bu_NewTimeTable
        '
        Me.Bu_NewTimeTable.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Bu_NewTimeTable.Image = My.Resources.Resources.timetable_add_40
        Me.Bu_NewTimeTable.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_NewTimeTable.Location = New System.Drawing.Point(766, 9)
        Me.Bu_NewTimeTable.Name = "Bu_NewTimeTable"
        Me.Bu_NewTimeTable.Size = New System.Drawing.Size(144, 54)
        Me.Bu_NewTimeTable.TabIndex = 5
        Me.Bu_NewTimeTable.Text = "Nuovo Orario"
        Me.Bu_NewTimeTable.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Bu_NewTimeTable.UseVisualStyleBackColor = True
        '
        'Cb_SelectedTimetable
        '
        Me.Cb_SelectedTimetable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_SelectedTimetable.FormattingEnabled = True
        Me.Cb_SelectedTimetable.Location = New System.Drawing.Point(8, 31)
        Me.Cb_SelectedTimetable.Name = "Cb_SelectedTimetable"
        Me.Cb_SelectedTimetable.Size = New System.Drawing.Size(297, 25)
        Me.Cb_SelectedTimetable.TabIndex = 0
        '
        'frmTimeTable
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1070, 661)
        Me.Controls.Add(Me.Pa_DataInput)
        Me.Controls.Add(Me.Pa_Selection)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmTimeTable"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " "
        Me.Pa_DataInput.ResumeLayout(False)
        Me.Pa_DataInput.PerformLayout()
        CType(Me.Nud_FlexPartialTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pStr_limita.ResumeLayout(False)
        Me.pStr_limita.PerformLayout()
        CType(Me.nStr_sett, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nStr_giorno, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pa_OverView.ResumeLayout(False)
        Me.Pa_OverView_Main.ResumeLayout(False)
        Me.Pa_Selection.ResumeLayout(False)
        Me.Pa_Selection.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Pa_DataInput As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents Tb_TimeTableShortname As TextBox
    Friend WithEvents labNome As Label
    Friend WithEvents Bu_DeleteTimeTable As Button
    Friend WithEvents labOrario_titolo As Label
    Friend WithEvents Tb_TimeTableName As TextBox
    Friend WithEvents Bu_RevertTimeTable As Button
    Friend WithEvents Bu_SaveTimeTable As Button
    Friend WithEvents Pa_Selection As Panel
    Friend WithEvents Cb_SelectedTimetable As ComboBox
    Friend WithEvents FLP_Segmenti As FlowLayoutPanel
    Friend WithEvents BU_NewSegment As Button
    Friend WithEvents Bu_NewTimeTable As Button
    Friend WithEvents Pa_OverView As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents pStr_limita As Panel
    Friend WithEvents lStr_sett As Label
    Friend WithEvents lStr_giorno As Label
    Friend WithEvents nStr_sett As NumericUpDown
    Friend WithEvents Label15 As Label
    Friend WithEvents ckStr_giorno As CheckBox
    Friend WithEvents ckStr_sett As CheckBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Cb_FlexType As ComboBox
    Friend WithEvents Lb_FlexPartialTime As Label
    Friend WithEvents Nud_FlexPartialTime As NumericUpDown
    Friend WithEvents Pa_OverView_Main As Panel
    Friend WithEvents nStr_giorno As NumericUpDown
    Friend WithEvents LV_OverView As ListView
    Friend WithEvents ch_ov_day As ColumnHeader
    Friend WithEvents ch_ov_service As ColumnHeader
    Friend WithEvents ch_ov_pause As ColumnHeader
    Friend WithEvents ch_ov_eod As ColumnHeader
    Friend WithEvents bu_tt_help As Button
    Friend WithEvents ChB_HideTimeTable As CheckBox
    Friend WithEvents ChB_showHidden As CheckBox
End Class
