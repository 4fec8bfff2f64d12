<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDevice_AV_settings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDevice_AV_settings))
        Me.gFP = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cSetPrecision = New System.Windows.Forms.ComboBox()
        Me.rUpdateFP_OFF = New System.Windows.Forms.RadioButton()
        Me.SetComparePrecision = New System.Windows.Forms.Button()
        Me.rUpdateFP_ON = New System.Windows.Forms.RadioButton()
        Me.SetAutoUpdate = New System.Windows.Forms.Button()
        Me.gFunzRele = New System.Windows.Forms.GroupBox()
        Me.rRele_Bell = New System.Windows.Forms.RadioButton()
        Me.rRele_Door = New System.Windows.Forms.RadioButton()
        Me.SetRingAllow = New System.Windows.Forms.Button()
        Me.txAdminPWD = New System.Windows.Forms.TextBox()
        Me.SetDoor = New System.Windows.Forms.Button()
        Me.SetDeviceAdminPassword = New System.Windows.Forms.Button()
        Me.Chiudi = New System.Windows.Forms.Button()
        Me.pSettings = New System.Windows.Forms.Panel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GetDoorState = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.DoorAlarmDelay = New System.Windows.Forms.Button()
        Me.nAlarmDelay = New System.Windows.Forms.NumericUpDown()
        Me.gWorkCode = New System.Windows.Forms.GroupBox()
        Me.rWorkcode_OFF = New System.Windows.Forms.RadioButton()
        Me.rWorkcode_ON = New System.Windows.Forms.RadioButton()
        Me.SetWorkCode = New System.Windows.Forms.Button()
        Me.lTitolo = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.SetSpeakerVolume = New System.Windows.Forms.Button()
        Me.nVolume = New System.Windows.Forms.NumericUpDown()
        Me.gTfraReg = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SetRepeatKQ = New System.Windows.Forms.Button()
        Me.nDelay = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SetSleepTime = New System.Windows.Forms.Button()
        Me.nStandBy = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.pWG_Fixed = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.nFixedWG = New System.Windows.Forms.NumericUpDown()
        Me.SetFixWGHead = New System.Windows.Forms.Button()
        Me.SetWG = New System.Windows.Forms.Button()
        Me.cSetWG = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nRele = New System.Windows.Forms.NumericUpDown()
        Me.gFP.SuspendLayout()
        Me.gFunzRele.SuspendLayout()
        Me.pSettings.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.nAlarmDelay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gWorkCode.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.nVolume, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gTfraReg.SuspendLayout()
        CType(Me.nDelay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        CType(Me.nStandBy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.pWG_Fixed.SuspendLayout()
        CType(Me.nFixedWG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nRele, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gFP
        '
        Me.gFP.Controls.Add(Me.Label12)
        Me.gFP.Controls.Add(Me.Label11)
        Me.gFP.Controls.Add(Me.cSetPrecision)
        Me.gFP.Controls.Add(Me.rUpdateFP_OFF)
        Me.gFP.Controls.Add(Me.SetComparePrecision)
        Me.gFP.Controls.Add(Me.rUpdateFP_ON)
        Me.gFP.Controls.Add(Me.SetAutoUpdate)
        Me.gFP.Location = New System.Drawing.Point(12, 194)
        Me.gFP.Name = "gFP"
        Me.gFP.Size = New System.Drawing.Size(242, 94)
        Me.gFP.TabIndex = 3
        Me.gFP.TabStop = False
        Me.gFP.Text = "Impronta digitale"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 52)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(167, 16)
        Me.Label12.TabIndex = 169
        Me.Label12.Text = "Aggiornamento automatico:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(5, 27)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(73, 16)
        Me.Label11.TabIndex = 168
        Me.Label11.Text = "Precisione:"
        '
        'cSetPrecision
        '
        Me.cSetPrecision.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cSetPrecision.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cSetPrecision.FormattingEnabled = True
        Me.cSetPrecision.Location = New System.Drawing.Point(78, 21)
        Me.cSetPrecision.Name = "cSetPrecision"
        Me.cSetPrecision.Size = New System.Drawing.Size(109, 23)
        Me.cSetPrecision.TabIndex = 1
        '
        'rUpdateFP_OFF
        '
        Me.rUpdateFP_OFF.AutoSize = True
        Me.rUpdateFP_OFF.Location = New System.Drawing.Point(85, 69)
        Me.rUpdateFP_OFF.Name = "rUpdateFP_OFF"
        Me.rUpdateFP_OFF.Size = New System.Drawing.Size(52, 20)
        Me.rUpdateFP_OFF.TabIndex = 11
        Me.rUpdateFP_OFF.Text = "OFF"
        Me.rUpdateFP_OFF.UseVisualStyleBackColor = True
        '
        'SetComparePrecision
        '
        Me.SetComparePrecision.Enabled = False
        Me.SetComparePrecision.Image = CType(resources.GetObject("SetComparePrecision.Image"), System.Drawing.Image)
        Me.SetComparePrecision.Location = New System.Drawing.Point(203, 21)
        Me.SetComparePrecision.Name = "SetComparePrecision"
        Me.SetComparePrecision.Size = New System.Drawing.Size(25, 25)
        Me.SetComparePrecision.TabIndex = 10
        Me.SetComparePrecision.UseVisualStyleBackColor = True
        '
        'rUpdateFP_ON
        '
        Me.rUpdateFP_ON.AutoSize = True
        Me.rUpdateFP_ON.Checked = True
        Me.rUpdateFP_ON.Location = New System.Drawing.Point(143, 70)
        Me.rUpdateFP_ON.Name = "rUpdateFP_ON"
        Me.rUpdateFP_ON.Size = New System.Drawing.Size(45, 20)
        Me.rUpdateFP_ON.TabIndex = 12
        Me.rUpdateFP_ON.TabStop = True
        Me.rUpdateFP_ON.Text = "ON"
        Me.rUpdateFP_ON.UseVisualStyleBackColor = True
        '
        'SetAutoUpdate
        '
        Me.SetAutoUpdate.Enabled = False
        Me.SetAutoUpdate.Image = CType(resources.GetObject("SetAutoUpdate.Image"), System.Drawing.Image)
        Me.SetAutoUpdate.Location = New System.Drawing.Point(203, 58)
        Me.SetAutoUpdate.Name = "SetAutoUpdate"
        Me.SetAutoUpdate.Size = New System.Drawing.Size(25, 25)
        Me.SetAutoUpdate.TabIndex = 20
        Me.SetAutoUpdate.UseVisualStyleBackColor = True
        '
        'gFunzRele
        '
        Me.gFunzRele.Controls.Add(Me.rRele_Bell)
        Me.gFunzRele.Controls.Add(Me.rRele_Door)
        Me.gFunzRele.Controls.Add(Me.SetRingAllow)
        Me.gFunzRele.Location = New System.Drawing.Point(316, 225)
        Me.gFunzRele.Name = "gFunzRele"
        Me.gFunzRele.Size = New System.Drawing.Size(242, 52)
        Me.gFunzRele.TabIndex = 14
        Me.gFunzRele.TabStop = False
        Me.gFunzRele.Text = "Funzione del relè"
        '
        'rRele_Bell
        '
        Me.rRele_Bell.AutoSize = True
        Me.rRele_Bell.Location = New System.Drawing.Point(108, 25)
        Me.rRele_Bell.Name = "rRele_Bell"
        Me.rRele_Bell.Size = New System.Drawing.Size(63, 20)
        Me.rRele_Bell.TabIndex = 2
        Me.rRele_Bell.Text = "Sirena"
        Me.rRele_Bell.UseVisualStyleBackColor = True
        '
        'rRele_Door
        '
        Me.rRele_Door.AutoSize = True
        Me.rRele_Door.Checked = True
        Me.rRele_Door.Location = New System.Drawing.Point(20, 25)
        Me.rRele_Door.Name = "rRele_Door"
        Me.rRele_Door.Size = New System.Drawing.Size(78, 20)
        Me.rRele_Door.TabIndex = 1
        Me.rRele_Door.TabStop = True
        Me.rRele_Door.Text = "Apriporta"
        Me.rRele_Door.UseVisualStyleBackColor = True
        '
        'SetRingAllow
        '
        Me.SetRingAllow.Enabled = False
        Me.SetRingAllow.Image = CType(resources.GetObject("SetRingAllow.Image"), System.Drawing.Image)
        Me.SetRingAllow.Location = New System.Drawing.Point(207, 22)
        Me.SetRingAllow.Name = "SetRingAllow"
        Me.SetRingAllow.Size = New System.Drawing.Size(25, 25)
        Me.SetRingAllow.TabIndex = 10
        Me.SetRingAllow.UseVisualStyleBackColor = True
        '
        'txAdminPWD
        '
        Me.txAdminPWD.Location = New System.Drawing.Point(16, 19)
        Me.txAdminPWD.MaxLength = 8
        Me.txAdminPWD.Name = "txAdminPWD"
        Me.txAdminPWD.Size = New System.Drawing.Size(101, 22)
        Me.txAdminPWD.TabIndex = 1
        '
        'SetDoor
        '
        Me.SetDoor.Enabled = False
        Me.SetDoor.Image = CType(resources.GetObject("SetDoor.Image"), System.Drawing.Image)
        Me.SetDoor.Location = New System.Drawing.Point(207, 20)
        Me.SetDoor.Name = "SetDoor"
        Me.SetDoor.Size = New System.Drawing.Size(25, 25)
        Me.SetDoor.TabIndex = 10
        Me.SetDoor.UseVisualStyleBackColor = True
        '
        'SetDeviceAdminPassword
        '
        Me.SetDeviceAdminPassword.Enabled = False
        Me.SetDeviceAdminPassword.Image = CType(resources.GetObject("SetDeviceAdminPassword.Image"), System.Drawing.Image)
        Me.SetDeviceAdminPassword.Location = New System.Drawing.Point(203, 18)
        Me.SetDeviceAdminPassword.Name = "SetDeviceAdminPassword"
        Me.SetDeviceAdminPassword.Size = New System.Drawing.Size(25, 25)
        Me.SetDeviceAdminPassword.TabIndex = 10
        Me.SetDeviceAdminPassword.UseVisualStyleBackColor = True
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
        Me.Chiudi.Image = CType(resources.GetObject("Chiudi.Image"), System.Drawing.Image)
        Me.Chiudi.Location = New System.Drawing.Point(538, 3)
        Me.Chiudi.Name = "Chiudi"
        Me.Chiudi.Size = New System.Drawing.Size(30, 30)
        Me.Chiudi.TabIndex = 99
        Me.Chiudi.UseVisualStyleBackColor = True
        '
        'pSettings
        '
        Me.pSettings.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pSettings.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pSettings.Controls.Add(Me.GroupBox3)
        Me.pSettings.Controls.Add(Me.gWorkCode)
        Me.pSettings.Controls.Add(Me.lTitolo)
        Me.pSettings.Controls.Add(Me.GroupBox8)
        Me.pSettings.Controls.Add(Me.gTfraReg)
        Me.pSettings.Controls.Add(Me.GroupBox6)
        Me.pSettings.Controls.Add(Me.GroupBox5)
        Me.pSettings.Controls.Add(Me.GroupBox2)
        Me.pSettings.Controls.Add(Me.GroupBox1)
        Me.pSettings.Controls.Add(Me.Chiudi)
        Me.pSettings.Controls.Add(Me.gFP)
        Me.pSettings.Controls.Add(Me.gFunzRele)
        Me.pSettings.Enabled = False
        Me.pSettings.Location = New System.Drawing.Point(5, 5)
        Me.pSettings.Name = "pSettings"
        Me.pSettings.Size = New System.Drawing.Size(572, 410)
        Me.pSettings.TabIndex = 1
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.GetDoorState)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.DoorAlarmDelay)
        Me.GroupBox3.Controls.Add(Me.nAlarmDelay)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 348)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(546, 54)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Sensore Porta Aperta ( contatto DOOR )"
        '
        'GetDoorState
        '
        Me.GetDoorState.Location = New System.Drawing.Point(12, 20)
        Me.GetDoorState.Name = "GetDoorState"
        Me.GetDoorState.Size = New System.Drawing.Size(150, 24)
        Me.GetDoorState.TabIndex = 1
        Me.GetDoorState.Text = "Verifica Stato Sensore"
        Me.GetDoorState.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(441, 16)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(64, 30)
        Me.Label13.TabIndex = 173
        Me.Label13.Text = "1~254" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "( 0 = OFF )"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(171, 21)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(205, 22)
        Me.Label14.TabIndex = 170
        Me.Label14.Text = "Ritardo cicalino allarme: (secondi)"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DoorAlarmDelay
        '
        Me.DoorAlarmDelay.Image = CType(resources.GetObject("DoorAlarmDelay.Image"), System.Drawing.Image)
        Me.DoorAlarmDelay.Location = New System.Drawing.Point(510, 21)
        Me.DoorAlarmDelay.Name = "DoorAlarmDelay"
        Me.DoorAlarmDelay.Size = New System.Drawing.Size(25, 25)
        Me.DoorAlarmDelay.TabIndex = 3
        Me.DoorAlarmDelay.UseVisualStyleBackColor = True
        '
        'nAlarmDelay
        '
        Me.nAlarmDelay.Location = New System.Drawing.Point(378, 21)
        Me.nAlarmDelay.Maximum = New Decimal(New Integer() {254, 0, 0, 0})
        Me.nAlarmDelay.Name = "nAlarmDelay"
        Me.nAlarmDelay.Size = New System.Drawing.Size(56, 22)
        Me.nAlarmDelay.TabIndex = 2
        Me.nAlarmDelay.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gWorkCode
        '
        Me.gWorkCode.Controls.Add(Me.rWorkcode_OFF)
        Me.gWorkCode.Controls.Add(Me.rWorkcode_ON)
        Me.gWorkCode.Controls.Add(Me.SetWorkCode)
        Me.gWorkCode.Location = New System.Drawing.Point(12, 297)
        Me.gWorkCode.Name = "gWorkCode"
        Me.gWorkCode.Size = New System.Drawing.Size(242, 42)
        Me.gWorkCode.TabIndex = 4
        Me.gWorkCode.TabStop = False
        Me.gWorkCode.Text = "Abilita Codici Lavoro"
        '
        'rWorkcode_OFF
        '
        Me.rWorkcode_OFF.AutoSize = True
        Me.rWorkcode_OFF.Location = New System.Drawing.Point(68, 17)
        Me.rWorkcode_OFF.Name = "rWorkcode_OFF"
        Me.rWorkcode_OFF.Size = New System.Drawing.Size(52, 20)
        Me.rWorkcode_OFF.TabIndex = 1
        Me.rWorkcode_OFF.Text = "OFF"
        Me.rWorkcode_OFF.UseVisualStyleBackColor = True
        '
        'rWorkcode_ON
        '
        Me.rWorkcode_ON.AutoSize = True
        Me.rWorkcode_ON.Checked = True
        Me.rWorkcode_ON.Location = New System.Drawing.Point(126, 17)
        Me.rWorkcode_ON.Name = "rWorkcode_ON"
        Me.rWorkcode_ON.Size = New System.Drawing.Size(45, 20)
        Me.rWorkcode_ON.TabIndex = 2
        Me.rWorkcode_ON.TabStop = True
        Me.rWorkcode_ON.Text = "ON"
        Me.rWorkcode_ON.UseVisualStyleBackColor = True
        '
        'SetWorkCode
        '
        Me.SetWorkCode.Enabled = False
        Me.SetWorkCode.Image = CType(resources.GetObject("SetWorkCode.Image"), System.Drawing.Image)
        Me.SetWorkCode.Location = New System.Drawing.Point(203, 12)
        Me.SetWorkCode.Name = "SetWorkCode"
        Me.SetWorkCode.Size = New System.Drawing.Size(25, 25)
        Me.SetWorkCode.TabIndex = 10
        Me.SetWorkCode.UseVisualStyleBackColor = True
        '
        'lTitolo
        '
        Me.lTitolo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lTitolo.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lTitolo.Location = New System.Drawing.Point(2, 1)
        Me.lTitolo.Name = "lTitolo"
        Me.lTitolo.Size = New System.Drawing.Size(530, 36)
        Me.lTitolo.TabIndex = 175
        Me.lTitolo.Text = "Impostazioni Dispositivo"
        Me.lTitolo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label9)
        Me.GroupBox8.Controls.Add(Me.Label10)
        Me.GroupBox8.Controls.Add(Me.SetSpeakerVolume)
        Me.GroupBox8.Controls.Add(Me.nVolume)
        Me.GroupBox8.Location = New System.Drawing.Point(316, 101)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(242, 54)
        Me.GroupBox8.TabIndex = 12
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Altoparlante"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(137, 25)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(28, 15)
        Me.Label9.TabIndex = 173
        Me.Label9.Text = "0~5"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(14, 23)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(55, 16)
        Me.Label10.TabIndex = 170
        Me.Label10.Text = "Volume:"
        '
        'SetSpeakerVolume
        '
        Me.SetSpeakerVolume.Enabled = False
        Me.SetSpeakerVolume.Image = CType(resources.GetObject("SetSpeakerVolume.Image"), System.Drawing.Image)
        Me.SetSpeakerVolume.Location = New System.Drawing.Point(207, 19)
        Me.SetSpeakerVolume.Name = "SetSpeakerVolume"
        Me.SetSpeakerVolume.Size = New System.Drawing.Size(25, 25)
        Me.SetSpeakerVolume.TabIndex = 10
        Me.SetSpeakerVolume.UseVisualStyleBackColor = True
        '
        'nVolume
        '
        Me.nVolume.Location = New System.Drawing.Point(75, 21)
        Me.nVolume.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nVolume.Name = "nVolume"
        Me.nVolume.Size = New System.Drawing.Size(56, 22)
        Me.nVolume.TabIndex = 1
        Me.nVolume.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nVolume.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'gTfraReg
        '
        Me.gTfraReg.Controls.Add(Me.Label6)
        Me.gTfraReg.Controls.Add(Me.Label3)
        Me.gTfraReg.Controls.Add(Me.SetRepeatKQ)
        Me.gTfraReg.Controls.Add(Me.nDelay)
        Me.gTfraReg.Location = New System.Drawing.Point(316, 164)
        Me.gTfraReg.Name = "gTfraReg"
        Me.gTfraReg.Size = New System.Drawing.Size(242, 52)
        Me.gTfraReg.TabIndex = 13
        Me.gTfraReg.TabStop = False
        Me.gTfraReg.Text = "Tempo tra le marcature"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(137, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 30)
        Me.Label6.TabIndex = 173
        Me.Label6.Text = "1~254" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "( 0 = OFF )" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(27, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 16)
        Me.Label3.TabIndex = 170
        Me.Label3.Text = "Minuti:"
        '
        'SetRepeatKQ
        '
        Me.SetRepeatKQ.Enabled = False
        Me.SetRepeatKQ.Image = CType(resources.GetObject("SetRepeatKQ.Image"), System.Drawing.Image)
        Me.SetRepeatKQ.Location = New System.Drawing.Point(207, 19)
        Me.SetRepeatKQ.Name = "SetRepeatKQ"
        Me.SetRepeatKQ.Size = New System.Drawing.Size(25, 25)
        Me.SetRepeatKQ.TabIndex = 10
        Me.SetRepeatKQ.UseVisualStyleBackColor = True
        '
        'nDelay
        '
        Me.nDelay.Location = New System.Drawing.Point(75, 21)
        Me.nDelay.Maximum = New Decimal(New Integer() {254, 0, 0, 0})
        Me.nDelay.Name = "nDelay"
        Me.nDelay.Size = New System.Drawing.Size(56, 22)
        Me.nDelay.TabIndex = 1
        Me.nDelay.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nDelay.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label5)
        Me.GroupBox6.Controls.Add(Me.Label2)
        Me.GroupBox6.Controls.Add(Me.SetSleepTime)
        Me.GroupBox6.Controls.Add(Me.nStandBy)
        Me.GroupBox6.Location = New System.Drawing.Point(316, 40)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(242, 54)
        Me.GroupBox6.TabIndex = 11
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Ritardo Stand-By"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(137, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 15)
        Me.Label5.TabIndex = 173
        Me.Label5.Text = "( 0 = OFF )"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(27, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 16)
        Me.Label2.TabIndex = 170
        Me.Label2.Text = "Minuti:"
        '
        'SetSleepTime
        '
        Me.SetSleepTime.Enabled = False
        Me.SetSleepTime.Image = CType(resources.GetObject("SetSleepTime.Image"), System.Drawing.Image)
        Me.SetSleepTime.Location = New System.Drawing.Point(207, 21)
        Me.SetSleepTime.Name = "SetSleepTime"
        Me.SetSleepTime.Size = New System.Drawing.Size(25, 25)
        Me.SetSleepTime.TabIndex = 10
        Me.SetSleepTime.UseVisualStyleBackColor = True
        '
        'nStandBy
        '
        Me.nStandBy.Location = New System.Drawing.Point(75, 21)
        Me.nStandBy.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.nStandBy.Name = "nStandBy"
        Me.nStandBy.Size = New System.Drawing.Size(56, 22)
        Me.nStandBy.TabIndex = 1
        Me.nStandBy.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nStandBy.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.pWG_Fixed)
        Me.GroupBox5.Controls.Add(Me.SetWG)
        Me.GroupBox5.Controls.Add(Me.cSetWG)
        Me.GroupBox5.Location = New System.Drawing.Point(12, 98)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(242, 87)
        Me.GroupBox5.TabIndex = 2
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Comunicazione Wiegand"
        '
        'pWG_Fixed
        '
        Me.pWG_Fixed.Controls.Add(Me.Label7)
        Me.pWG_Fixed.Controls.Add(Me.Label8)
        Me.pWG_Fixed.Controls.Add(Me.nFixedWG)
        Me.pWG_Fixed.Controls.Add(Me.SetFixWGHead)
        Me.pWG_Fixed.Location = New System.Drawing.Point(6, 50)
        Me.pWG_Fixed.Name = "pWG_Fixed"
        Me.pWG_Fixed.Size = New System.Drawing.Size(225, 34)
        Me.pWG_Fixed.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(135, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 15)
        Me.Label7.TabIndex = 175
        Me.Label7.Text = "( 0~254 )"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 9)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(69, 16)
        Me.Label8.TabIndex = 174
        Me.Label8.Text = "AreaCode:"
        '
        'nFixedWG
        '
        Me.nFixedWG.Location = New System.Drawing.Point(78, 7)
        Me.nFixedWG.Maximum = New Decimal(New Integer() {254, 0, 0, 0})
        Me.nFixedWG.Name = "nFixedWG"
        Me.nFixedWG.Size = New System.Drawing.Size(56, 22)
        Me.nFixedWG.TabIndex = 12
        Me.nFixedWG.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nFixedWG.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'SetFixWGHead
        '
        Me.SetFixWGHead.Enabled = False
        Me.SetFixWGHead.Image = CType(resources.GetObject("SetFixWGHead.Image"), System.Drawing.Image)
        Me.SetFixWGHead.Location = New System.Drawing.Point(197, 5)
        Me.SetFixWGHead.Name = "SetFixWGHead"
        Me.SetFixWGHead.Size = New System.Drawing.Size(25, 25)
        Me.SetFixWGHead.TabIndex = 20
        Me.SetFixWGHead.UseVisualStyleBackColor = True
        '
        'SetWG
        '
        Me.SetWG.Enabled = False
        Me.SetWG.Image = CType(resources.GetObject("SetWG.Image"), System.Drawing.Image)
        Me.SetWG.Location = New System.Drawing.Point(203, 21)
        Me.SetWG.Name = "SetWG"
        Me.SetWG.Size = New System.Drawing.Size(25, 25)
        Me.SetWG.TabIndex = 10
        Me.SetWG.UseVisualStyleBackColor = True
        '
        'cSetWG
        '
        Me.cSetWG.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cSetWG.FormattingEnabled = True
        Me.cSetWG.Location = New System.Drawing.Point(16, 21)
        Me.cSetWG.Name = "cSetWG"
        Me.cSetWG.Size = New System.Drawing.Size(171, 24)
        Me.cSetWG.TabIndex = 1
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.SetDeviceAdminPassword)
        Me.GroupBox2.Controls.Add(Me.txAdminPWD)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 40)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(242, 49)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Admin Password"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.SetDoor)
        Me.GroupBox1.Controls.Add(Me.nRele)
        Me.GroupBox1.Location = New System.Drawing.Point(316, 286)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(242, 54)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Durata chiusura relè"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(137, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 30)
        Me.Label4.TabIndex = 172
        Me.Label4.Text = "1~15" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "( 0 = OFF )"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 16)
        Me.Label1.TabIndex = 167
        Me.Label1.Text = "Secondi:"
        '
        'nRele
        '
        Me.nRele.Location = New System.Drawing.Point(75, 22)
        Me.nRele.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.nRele.Name = "nRele"
        Me.nRele.Size = New System.Drawing.Size(56, 22)
        Me.nRele.TabIndex = 1
        Me.nRele.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nRele.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'frmDevice_AV_settings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(582, 420)
        Me.Controls.Add(Me.pSettings)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDevice_AV_settings"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Impostazioni Dispositivo"
        Me.gFP.ResumeLayout(False)
        Me.gFP.PerformLayout()
        Me.gFunzRele.ResumeLayout(False)
        Me.gFunzRele.PerformLayout()
        Me.pSettings.ResumeLayout(False)
        Me.pSettings.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.nAlarmDelay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gWorkCode.ResumeLayout(False)
        Me.gWorkCode.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.nVolume, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gTfraReg.ResumeLayout(False)
        Me.gTfraReg.PerformLayout()
        CType(Me.nDelay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.nStandBy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.pWG_Fixed.ResumeLayout(False)
        Me.pWG_Fixed.PerformLayout()
        CType(Me.nFixedWG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nRele, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents gFP As GroupBox
    Private WithEvents rUpdateFP_OFF As RadioButton
    Private WithEvents rUpdateFP_ON As RadioButton
    Private WithEvents SetAutoUpdate As Button
    Private WithEvents gFunzRele As GroupBox
    Private WithEvents rRele_Bell As RadioButton
    Private WithEvents rRele_Door As RadioButton
    Private WithEvents SetRingAllow As Button
    Private WithEvents txAdminPWD As TextBox
    Private WithEvents SetDoor As Button
    Private WithEvents SetDeviceAdminPassword As Button
    Friend WithEvents Chiudi As Button
    Friend WithEvents pSettings As Panel
    Friend WithEvents nRele As NumericUpDown
    Friend WithEvents gTfraReg As GroupBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label3 As Label
    Private WithEvents SetRepeatKQ As Button
    Friend WithEvents nDelay As NumericUpDown
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label2 As Label
    Private WithEvents SetSleepTime As Button
    Friend WithEvents nStandBy As NumericUpDown
    Friend WithEvents GroupBox5 As GroupBox
    Private WithEvents SetWG As Button
    Friend WithEvents cSetWG As ComboBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents cSetPrecision As ComboBox
    Private WithEvents SetComparePrecision As Button
    Friend WithEvents GroupBox8 As GroupBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Private WithEvents SetSpeakerVolume As Button
    Friend WithEvents nVolume As NumericUpDown
    Friend WithEvents pWG_Fixed As Panel
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents nFixedWG As NumericUpDown
    Private WithEvents SetFixWGHead As Button
    Friend WithEvents lTitolo As Label
    Friend WithEvents gWorkCode As GroupBox
    Private WithEvents rWorkcode_OFF As RadioButton
    Private WithEvents rWorkcode_ON As RadioButton
    Private WithEvents SetWorkCode As Button
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Private WithEvents DoorAlarmDelay As Button
    Friend WithEvents nAlarmDelay As NumericUpDown
    Friend WithEvents GetDoorState As Button
End Class
