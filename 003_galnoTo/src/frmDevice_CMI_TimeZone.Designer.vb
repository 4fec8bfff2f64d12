<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmDevice_CMI_TimeZone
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

    'NOTA: la procedura che segue è necessaria per Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDevice_CMI_TimeZone))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Bu_Undo = New System.Windows.Forms.Button()
        Me.Bu_Save = New System.Windows.Forms.Button()
        Me.Dtp5_End = New System.Windows.Forms.DateTimePicker()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Dtp1_End = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Dtp4_Start = New System.Windows.Forms.DateTimePicker()
        Me.Dtp4_End = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Dtp5_Start = New System.Windows.Forms.DateTimePicker()
        Me.Dtp3_End = New System.Windows.Forms.DateTimePicker()
        Me.Dtp3_Start = New System.Windows.Forms.DateTimePicker()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Dtp1_Start = New System.Windows.Forms.DateTimePicker()
        Me.Dtp2_Start = New System.Windows.Forms.DateTimePicker()
        Me.Dtp2_End = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.pAnno = New System.Windows.Forms.Panel()
        Me.Bu_PreviousDay = New System.Windows.Forms.Button()
        Me.Bu_NextDay = New System.Windows.Forms.Button()
        Me.Lb_DayName = New System.Windows.Forms.Label()
        Me.Ts_Selection = New System.Windows.Forms.ToolStrip()
        Me.Tsb_1Scheduale = New System.Windows.Forms.ToolStripButton()
        Me.Tsb_2Scheduale = New System.Windows.Forms.ToolStripButton()
        Me.Tsb_3Scheduale = New System.Windows.Forms.ToolStripButton()
        Me.Tsb_4Scheduale = New System.Windows.Forms.ToolStripButton()
        Me.Tsb_5Scheduale = New System.Windows.Forms.ToolStripButton()
        Me.Tsb_6Scheduale = New System.Windows.Forms.ToolStripButton()
        Me.Tsb_7Scheduale = New System.Windows.Forms.ToolStripButton()
        Me.Tsb_8Scheduale = New System.Windows.Forms.ToolStripButton()
        Me.Tsb_9Scheduale = New System.Windows.Forms.ToolStripButton()
        Me.Tsb_10Scheduale = New System.Windows.Forms.ToolStripButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Chiudi = New System.Windows.Forms.Button()
        Me.Lb_Title = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        Me.pAnno.SuspendLayout()
        Me.Ts_Selection.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Bu_Undo)
        Me.Panel1.Controls.Add(Me.Bu_Save)
        Me.Panel1.Controls.Add(Me.Dtp5_End)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.Dtp1_End)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Dtp4_Start)
        Me.Panel1.Controls.Add(Me.Dtp4_End)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Dtp5_Start)
        Me.Panel1.Controls.Add(Me.Dtp3_End)
        Me.Panel1.Controls.Add(Me.Dtp3_Start)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Dtp1_Start)
        Me.Panel1.Controls.Add(Me.Dtp2_Start)
        Me.Panel1.Controls.Add(Me.Dtp2_End)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 135)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(414, 169)
        Me.Panel1.TabIndex = 3
        '
        'Bu_Undo
        '
        Me.Bu_Undo.Enabled = False
        Me.Bu_Undo.Image = My.Resources.Resources.reset_black_32x32
        Me.Bu_Undo.Location = New System.Drawing.Point(357, 112)
        Me.Bu_Undo.Name = "Bu_Undo"
        Me.Bu_Undo.Size = New System.Drawing.Size(44, 44)
        Me.Bu_Undo.TabIndex = 23
        Me.Bu_Undo.UseVisualStyleBackColor = True
        '
        'Bu_Save
        '
        Me.Bu_Save.Enabled = False
        Me.Bu_Save.Image = My.Resources.Resources.save_black
        Me.Bu_Save.Location = New System.Drawing.Point(357, 60)
        Me.Bu_Save.Name = "Bu_Save"
        Me.Bu_Save.Size = New System.Drawing.Size(44, 44)
        Me.Bu_Save.TabIndex = 22
        Me.Bu_Save.UseVisualStyleBackColor = True
        '
        'Dtp5_End
        '
        Me.Dtp5_End.CustomFormat = "HH:mm"
        Me.Dtp5_End.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dtp5_End.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dtp5_End.Location = New System.Drawing.Point(204, 137)
        Me.Dtp5_End.Name = "Dtp5_End"
        Me.Dtp5_End.ShowUpDown = True
        Me.Dtp5_End.Size = New System.Drawing.Size(60, 22)
        Me.Dtp5_End.TabIndex = 9
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(188, 141)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(12, 16)
        Me.Label12.TabIndex = 21
        Me.Label12.Text = "-"
        '
        'Dtp1_End
        '
        Me.Dtp1_End.CustomFormat = "HH:mm"
        Me.Dtp1_End.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dtp1_End.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dtp1_End.Location = New System.Drawing.Point(204, 29)
        Me.Dtp1_End.Name = "Dtp1_End"
        Me.Dtp1_End.ShowUpDown = True
        Me.Dtp1_End.Size = New System.Drawing.Size(60, 22)
        Me.Dtp1_End.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(130, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 15)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Inizio"
        '
        'Dtp4_Start
        '
        Me.Dtp4_Start.CustomFormat = "HH:mm"
        Me.Dtp4_Start.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dtp4_Start.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dtp4_Start.Location = New System.Drawing.Point(122, 110)
        Me.Dtp4_Start.Name = "Dtp4_Start"
        Me.Dtp4_Start.ShowUpDown = True
        Me.Dtp4_Start.Size = New System.Drawing.Size(60, 22)
        Me.Dtp4_Start.TabIndex = 6
        '
        'Dtp4_End
        '
        Me.Dtp4_End.CustomFormat = "HH:mm"
        Me.Dtp4_End.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dtp4_End.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dtp4_End.Location = New System.Drawing.Point(204, 110)
        Me.Dtp4_End.Name = "Dtp4_End"
        Me.Dtp4_End.ShowUpDown = True
        Me.Dtp4_End.Size = New System.Drawing.Size(60, 22)
        Me.Dtp4_End.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(52, 113)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 16)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Periodo 4:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(188, 114)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(12, 16)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "-"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(52, 140)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(67, 16)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Periodo 5:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(214, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 15)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Fine"
        '
        'Dtp5_Start
        '
        Me.Dtp5_Start.CustomFormat = "HH:mm"
        Me.Dtp5_Start.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dtp5_Start.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dtp5_Start.Location = New System.Drawing.Point(122, 137)
        Me.Dtp5_Start.Name = "Dtp5_Start"
        Me.Dtp5_Start.ShowUpDown = True
        Me.Dtp5_Start.Size = New System.Drawing.Size(60, 22)
        Me.Dtp5_Start.TabIndex = 8
        '
        'Dtp3_End
        '
        Me.Dtp3_End.CustomFormat = "HH:mm"
        Me.Dtp3_End.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dtp3_End.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dtp3_End.Location = New System.Drawing.Point(204, 83)
        Me.Dtp3_End.Name = "Dtp3_End"
        Me.Dtp3_End.ShowUpDown = True
        Me.Dtp3_End.Size = New System.Drawing.Size(60, 22)
        Me.Dtp3_End.TabIndex = 5
        '
        'Dtp3_Start
        '
        Me.Dtp3_Start.CustomFormat = "HH:mm"
        Me.Dtp3_Start.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dtp3_Start.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dtp3_Start.Location = New System.Drawing.Point(122, 83)
        Me.Dtp3_Start.Name = "Dtp3_Start"
        Me.Dtp3_Start.ShowUpDown = True
        Me.Dtp3_Start.Size = New System.Drawing.Size(60, 22)
        Me.Dtp3_Start.TabIndex = 4
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(188, 87)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(12, 16)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "-"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(52, 86)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(67, 16)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Periodo 3:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(52, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 16)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Periodo 1:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(188, 33)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(12, 16)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "-"
        '
        'Dtp1_Start
        '
        Me.Dtp1_Start.CustomFormat = "HH:mm"
        Me.Dtp1_Start.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dtp1_Start.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dtp1_Start.Location = New System.Drawing.Point(122, 29)
        Me.Dtp1_Start.Name = "Dtp1_Start"
        Me.Dtp1_Start.ShowUpDown = True
        Me.Dtp1_Start.Size = New System.Drawing.Size(60, 22)
        Me.Dtp1_Start.TabIndex = 0
        '
        'Dtp2_Start
        '
        Me.Dtp2_Start.CustomFormat = "HH:mm"
        Me.Dtp2_Start.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dtp2_Start.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dtp2_Start.Location = New System.Drawing.Point(122, 56)
        Me.Dtp2_Start.Name = "Dtp2_Start"
        Me.Dtp2_Start.ShowUpDown = True
        Me.Dtp2_Start.Size = New System.Drawing.Size(60, 22)
        Me.Dtp2_Start.TabIndex = 2
        '
        'Dtp2_End
        '
        Me.Dtp2_End.CustomFormat = "HH:mm"
        Me.Dtp2_End.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dtp2_End.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dtp2_End.Location = New System.Drawing.Point(204, 56)
        Me.Dtp2_End.Name = "Dtp2_End"
        Me.Dtp2_End.ShowUpDown = True
        Me.Dtp2_End.Size = New System.Drawing.Size(60, 22)
        Me.Dtp2_End.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(52, 59)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 16)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Periodo 2:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(188, 60)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(12, 16)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "-"
        '
        'pAnno
        '
        Me.pAnno.BackColor = System.Drawing.Color.AliceBlue
        Me.pAnno.Controls.Add(Me.Bu_PreviousDay)
        Me.pAnno.Controls.Add(Me.Bu_NextDay)
        Me.pAnno.Controls.Add(Me.Lb_DayName)
        Me.pAnno.Dock = System.Windows.Forms.DockStyle.Top
        Me.pAnno.Location = New System.Drawing.Point(0, 100)
        Me.pAnno.Margin = New System.Windows.Forms.Padding(0)
        Me.pAnno.Name = "pAnno"
        Me.pAnno.Size = New System.Drawing.Size(414, 35)
        Me.pAnno.TabIndex = 2
        '
        'Bu_PreviousDay
        '
        Me.Bu_PreviousDay.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Bu_PreviousDay.Image = My.Resources.Resources.arrow_black_left
        Me.Bu_PreviousDay.Location = New System.Drawing.Point(2, 2)
        Me.Bu_PreviousDay.Name = "Bu_PreviousDay"
        Me.Bu_PreviousDay.Size = New System.Drawing.Size(31, 31)
        Me.Bu_PreviousDay.TabIndex = 1
        Me.Bu_PreviousDay.UseVisualStyleBackColor = True
        '
        'Bu_NextDay
        '
        Me.Bu_NextDay.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Bu_NextDay.Image = My.Resources.Resources.arrow_black_right
        Me.Bu_NextDay.Location = New System.Drawing.Point(381, 2)
        Me.Bu_NextDay.Name = "Bu_NextDay"
        Me.Bu_NextDay.Size = New System.Drawing.Size(31, 31)
        Me.Bu_NextDay.TabIndex = 2
        Me.Bu_NextDay.UseVisualStyleBackColor = True
        '
        'Lb_DayName
        '
        Me.Lb_DayName.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lb_DayName.Font = New System.Drawing.Font("Arial Rounded MT Bold", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_DayName.Location = New System.Drawing.Point(33, 5)
        Me.Lb_DayName.Name = "Lb_DayName"
        Me.Lb_DayName.Size = New System.Drawing.Size(348, 25)
        Me.Lb_DayName.TabIndex = 2
        Me.Lb_DayName.Text = "GIORNO"
        Me.Lb_DayName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Ts_Selection
        '
        Me.Ts_Selection.AutoSize = False
        Me.Ts_Selection.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Ts_Selection.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Tsb_1Scheduale, Me.Tsb_2Scheduale, Me.Tsb_3Scheduale, Me.Tsb_4Scheduale, Me.Tsb_5Scheduale, Me.Tsb_6Scheduale, Me.Tsb_7Scheduale, Me.Tsb_8Scheduale, Me.Tsb_9Scheduale, Me.Tsb_10Scheduale})
        Me.Ts_Selection.Location = New System.Drawing.Point(0, 45)
        Me.Ts_Selection.Name = "Ts_Selection"
        Me.Ts_Selection.Size = New System.Drawing.Size(414, 55)
        Me.Ts_Selection.TabIndex = 1
        Me.Ts_Selection.Text = "ToolStrip1"
        '
        'Tsb_1Scheduale
        '
        Me.Tsb_1Scheduale.AutoSize = False
        Me.Tsb_1Scheduale.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tsb_1Scheduale.Image = CType(resources.GetObject("Tsb_1Scheduale.Image"), System.Drawing.Image)
        Me.Tsb_1Scheduale.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tsb_1Scheduale.Name = "Tsb_1Scheduale"
        Me.Tsb_1Scheduale.Size = New System.Drawing.Size(40, 52)
        Me.Tsb_1Scheduale.Text = "2"
        '
        'Tsb_2Scheduale
        '
        Me.Tsb_2Scheduale.AutoSize = False
        Me.Tsb_2Scheduale.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tsb_2Scheduale.Image = CType(resources.GetObject("Tsb_2Scheduale.Image"), System.Drawing.Image)
        Me.Tsb_2Scheduale.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tsb_2Scheduale.Name = "Tsb_2Scheduale"
        Me.Tsb_2Scheduale.Size = New System.Drawing.Size(40, 52)
        Me.Tsb_2Scheduale.Text = "3"
        '
        'Tsb_3Scheduale
        '
        Me.Tsb_3Scheduale.AutoSize = False
        Me.Tsb_3Scheduale.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tsb_3Scheduale.Image = CType(resources.GetObject("Tsb_3Scheduale.Image"), System.Drawing.Image)
        Me.Tsb_3Scheduale.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tsb_3Scheduale.Name = "Tsb_3Scheduale"
        Me.Tsb_3Scheduale.Size = New System.Drawing.Size(40, 52)
        Me.Tsb_3Scheduale.Text = "4"
        '
        'Tsb_4Scheduale
        '
        Me.Tsb_4Scheduale.AutoSize = False
        Me.Tsb_4Scheduale.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tsb_4Scheduale.Image = CType(resources.GetObject("Tsb_4Scheduale.Image"), System.Drawing.Image)
        Me.Tsb_4Scheduale.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tsb_4Scheduale.Name = "Tsb_4Scheduale"
        Me.Tsb_4Scheduale.Size = New System.Drawing.Size(40, 52)
        Me.Tsb_4Scheduale.Text = "5"
        '
        'Tsb_5Scheduale
        '
        Me.Tsb_5Scheduale.AutoSize = False
        Me.Tsb_5Scheduale.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tsb_5Scheduale.Image = CType(resources.GetObject("Tsb_5Scheduale.Image"), System.Drawing.Image)
        Me.Tsb_5Scheduale.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tsb_5Scheduale.Name = "Tsb_5Scheduale"
        Me.Tsb_5Scheduale.Size = New System.Drawing.Size(40, 52)
        Me.Tsb_5Scheduale.Text = "6"
        '
        'Tsb_6Scheduale
        '
        Me.Tsb_6Scheduale.AutoSize = False
        Me.Tsb_6Scheduale.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tsb_6Scheduale.Image = CType(resources.GetObject("Tsb_6Scheduale.Image"), System.Drawing.Image)
        Me.Tsb_6Scheduale.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tsb_6Scheduale.Name = "Tsb_6Scheduale"
        Me.Tsb_6Scheduale.Size = New System.Drawing.Size(40, 52)
        Me.Tsb_6Scheduale.Text = "7"
        '
        'Tsb_7Scheduale
        '
        Me.Tsb_7Scheduale.AutoSize = False
        Me.Tsb_7Scheduale.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tsb_7Scheduale.Image = CType(resources.GetObject("Tsb_7Scheduale.Image"), System.Drawing.Image)
        Me.Tsb_7Scheduale.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tsb_7Scheduale.Name = "Tsb_7Scheduale"
        Me.Tsb_7Scheduale.Size = New System.Drawing.Size(40, 52)
        Me.Tsb_7Scheduale.Text = "8"
        '
        'Tsb_8Scheduale
        '
        Me.Tsb_8Scheduale.AutoSize = False
        Me.Tsb_8Scheduale.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tsb_8Scheduale.Image = CType(resources.GetObject("Tsb_8Scheduale.Image"), System.Drawing.Image)
        Me.Tsb_8Scheduale.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tsb_8Scheduale.Name = "Tsb_8Scheduale"
        Me.Tsb_8Scheduale.Size = New System.Drawing.Size(40, 52)
        Me.Tsb_8Scheduale.Text = "9"
        Me.Tsb_8Scheduale.ToolTipText = "9"
        '
        'Tsb_9Scheduale
        '
        Me.Tsb_9Scheduale.AutoSize = False
        Me.Tsb_9Scheduale.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tsb_9Scheduale.Image = CType(resources.GetObject("Tsb_9Scheduale.Image"), System.Drawing.Image)
        Me.Tsb_9Scheduale.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tsb_9Scheduale.Name = "Tsb_9Scheduale"
        Me.Tsb_9Scheduale.Size = New System.Drawing.Size(40, 52)
        Me.Tsb_9Scheduale.Text = "10"
        Me.Tsb_9Scheduale.ToolTipText = "10"
        '
        'Tsb_10Scheduale
        '
        Me.Tsb_10Scheduale.AutoSize = False
        Me.Tsb_10Scheduale.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tsb_10Scheduale.Image = CType(resources.GetObject("Tsb_10Scheduale.Image"), System.Drawing.Image)
        Me.Tsb_10Scheduale.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tsb_10Scheduale.Name = "Tsb_10Scheduale"
        Me.Tsb_10Scheduale.Size = New System.Drawing.Size(40, 52)
        Me.Tsb_10Scheduale.Text = "11"
        Me.Tsb_10Scheduale.ToolTipText = "11"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Panel2.Controls.Add(Me.Chiudi)
        Me.Panel2.Controls.Add(Me.Lb_Title)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(414, 45)
        Me.Panel2.TabIndex = 24
        '
        'Chiudi
        '
        Me.Chiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Chiudi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Chiudi.FlatAppearance.BorderSize = 0
        Me.Chiudi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Chiudi.Image = My.Resources.Resources.undo_black_24x24
        Me.Chiudi.Location = New System.Drawing.Point(383, 1)
        Me.Chiudi.Name = "Chiudi"
        Me.Chiudi.Size = New System.Drawing.Size(28, 28)
        Me.Chiudi.TabIndex = 100
        Me.Chiudi.UseVisualStyleBackColor = True
        '
        'Lb_Title
        '
        Me.Lb_Title.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.Lb_Title.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lb_Title.Font = New System.Drawing.Font("Arial Rounded MT Bold", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_Title.Location = New System.Drawing.Point(0, 0)
        Me.Lb_Title.Name = "Lb_Title"
        Me.Lb_Title.Size = New System.Drawing.Size(414, 45)
        Me.Lb_Title.TabIndex = 0
        Me.Lb_Title.Text = "Gestione Timezone IRIS "
        Me.Lb_Title.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.Panel1)
        Me.Panel3.Controls.Add(Me.pAnno)
        Me.Panel3.Controls.Add(Me.Ts_Selection)
        Me.Panel3.Controls.Add(Me.Panel2)
        Me.Panel3.Location = New System.Drawing.Point(4, 4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(414, 304)
        Me.Panel3.TabIndex = 24
        '
        'frmDevice_CMI_TimeZone
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(422, 312)
        Me.Controls.Add(Me.Panel3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDevice_CMI_TimeZone"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Gestione TimeZone"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pAnno.ResumeLayout(False)
        Me.Ts_Selection.ResumeLayout(False)
        Me.Ts_Selection.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents pAnno As Panel
    Friend WithEvents Bu_PreviousDay As Button
    Friend WithEvents Bu_NextDay As Button
    Friend WithEvents Lb_DayName As Label
    Friend WithEvents Ts_Selection As ToolStrip
    Friend WithEvents Tsb_1Scheduale As ToolStripButton
    Friend WithEvents Tsb_2Scheduale As ToolStripButton
    Friend WithEvents Tsb_3Scheduale As ToolStripButton
    Friend WithEvents Tsb_4Scheduale As ToolStripButton
    Friend WithEvents Tsb_5Scheduale As ToolStripButton
    Friend WithEvents Tsb_6Scheduale As ToolStripButton
    Friend WithEvents Tsb_7Scheduale As ToolStripButton
    Friend WithEvents Tsb_8Scheduale As ToolStripButton
    Friend WithEvents Tsb_9Scheduale As ToolStripButton
    Friend WithEvents Tsb_10Scheduale As ToolStripButton
    Friend WithEvents Dtp5_End As DateTimePicker
    Friend WithEvents Label12 As Label
    Friend WithEvents Dtp1_End As DateTimePicker
    Friend WithEvents Label1 As Label
    Friend WithEvents Dtp4_Start As DateTimePicker
    Friend WithEvents Dtp4_End As DateTimePicker
    Friend WithEvents Label6 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Dtp5_Start As DateTimePicker
    Friend WithEvents Dtp3_End As DateTimePicker
    Friend WithEvents Dtp3_Start As DateTimePicker
    Friend WithEvents Label10 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Dtp1_Start As DateTimePicker
    Friend WithEvents Dtp2_Start As DateTimePicker
    Friend WithEvents Dtp2_End As DateTimePicker
    Friend WithEvents Label4 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Bu_Undo As Button
    Friend WithEvents Bu_Save As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Lb_Title As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Chiudi As Button
End Class
