<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDevice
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
    Me.pDevBase = New System.Windows.Forms.Panel()
    Me.TermCancRec = New System.Windows.Forms.Button()
    Me.TermScaricaRecTutte = New System.Windows.Forms.Button()
    Me.Disconnetti = New System.Windows.Forms.Button()
    Me.TermUtenti = New System.Windows.Forms.Button()
    Me.pInfo = New System.Windows.Forms.Panel()
    Me.info_refresh = New System.Windows.Forms.Button()
    Me.PictureBox1 = New System.Windows.Forms.PictureBox()
    Me.labRec = New System.Windows.Forms.Label()
    Me.labFp = New System.Windows.Forms.Label()
    Me.labUsers = New System.Windows.Forms.Label()
    Me.labSN = New System.Windows.Forms.Label()
    Me.labFw = New System.Windows.Forms.Label()
    Me.Label13 = New System.Windows.Forms.Label()
    Me.labMod = New System.Windows.Forms.Label()
    Me.Label10 = New System.Windows.Forms.Label()
    Me.Label9 = New System.Windows.Forms.Label()
    Me.Label8 = New System.Windows.Forms.Label()
    Me.Label7 = New System.Windows.Forms.Label()
    Me.Label6 = New System.Windows.Forms.Label()
    Me.pDevAdvanced = New System.Windows.Forms.Panel()
    Me.tabAdvanced = New System.Windows.Forms.TabControl()
    Me.tabZK = New System.Windows.Forms.TabPage()
    Me.ZK_Bell = New System.Windows.Forms.Button()
    Me.ZK_TZ = New System.Windows.Forms.Button()
    Me.ZK_BioDL = New System.Windows.Forms.Button()
    Me.tabAV = New System.Windows.Forms.TabPage()
    Me.AV_NetConfig = New System.Windows.Forms.Button()
    Me.AV_Reset = New System.Windows.Forms.Button()
    Me.AV_TZ = New System.Windows.Forms.Button()
    Me.AV_Bell = New System.Windows.Forms.Button()
    Me.AV_Settings = New System.Windows.Forms.Button()
    Me.AV_BioDL = New System.Windows.Forms.Button()
    Me.tabCV = New System.Windows.Forms.TabPage()
    Me.CV_pFunzione = New System.Windows.Forms.Panel()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.CV_ckAPB = New System.Windows.Forms.CheckBox()
    Me.CV_cSecondario = New System.Windows.Forms.ComboBox()
    Me.CV_APB_applica = New System.Windows.Forms.Button()
    Me.CV_SetRelè = New System.Windows.Forms.Button()
    Me.CV_SetTZ = New System.Windows.Forms.Button()
    Me.CV_SetAdmin = New System.Windows.Forms.Button()
    Me.tabCMI = New System.Windows.Forms.TabPage()
    Me.CMI_Dev_Init_Push = New System.Windows.Forms.Button()
    Me.CMI_Dev_Init_Interface = New System.Windows.Forms.Button()
    Me.CMI_Init = New System.Windows.Forms.Button()
    Me.CMI_Dev_Enroll = New System.Windows.Forms.Button()
    Me.CMI_TZ = New System.Windows.Forms.Button()
    Me.CMI_Settings = New System.Windows.Forms.Button()
    Me.CMI_BioDL = New System.Windows.Forms.Button()
    Me.pDevConnecting = New System.Windows.Forms.Panel()
    Me.pDevConnecting_Inside = New System.Windows.Forms.Panel()
    Me.Conn_Riprova = New System.Windows.Forms.Button()
    Me.labConnectDeviceName = New System.Windows.Forms.Label()
    Me.pLoading = New System.Windows.Forms.PictureBox()
    Me.labConnectDeviceStatus = New System.Windows.Forms.Label()
    Me.tabAVCom = New System.Windows.Forms.TabPage()
    Me.AVCom_Settings = New System.Windows.Forms.Button()
    Me.AVCom_BioDL = New System.Windows.Forms.Button()
    Me.pDevBase.SuspendLayout()
    Me.pInfo.SuspendLayout()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.pDevAdvanced.SuspendLayout()
    Me.tabAdvanced.SuspendLayout()
    Me.tabZK.SuspendLayout()
    Me.tabAV.SuspendLayout()
    Me.tabCV.SuspendLayout()
    Me.CV_pFunzione.SuspendLayout()
    Me.tabCMI.SuspendLayout()
    Me.pDevConnecting.SuspendLayout()
    Me.pDevConnecting_Inside.SuspendLayout()
    CType(Me.pLoading, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.tabAVCom.SuspendLayout()
    Me.SuspendLayout()
    '
    'pDevBase
    '
    Me.pDevBase.BackColor = System.Drawing.Color.Transparent
    Me.pDevBase.Controls.Add(Me.TermCancRec)
    Me.pDevBase.Controls.Add(Me.TermScaricaRecTutte)
    Me.pDevBase.Controls.Add(Me.Disconnetti)
    Me.pDevBase.Controls.Add(Me.TermUtenti)
    Me.pDevBase.Controls.Add(Me.pInfo)
    Me.pDevBase.Location = New System.Drawing.Point(8, 8)
    Me.pDevBase.Name = "pDevBase"
    Me.pDevBase.Size = New System.Drawing.Size(537, 185)
    Me.pDevBase.TabIndex = 11
    '
    'TermCancRec
    '
    Me.TermCancRec.BackColor = System.Drawing.Color.Ivory
    Me.TermCancRec.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.TermCancRec.Image = My.Resources.Resources.record_delete
    Me.TermCancRec.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.TermCancRec.Location = New System.Drawing.Point(364, 129)
    Me.TermCancRec.Name = "TermCancRec"
    Me.TermCancRec.Size = New System.Drawing.Size(160, 47)
    Me.TermCancRec.TabIndex = 13
    Me.TermCancRec.Text = "Cancella" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Regist" & _
    "razioni"
    Me.TermCancRec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.TermCancRec.UseVisualStyleBackColor = False
    '
    'TermScaricaRecTutte
    '
    Me.TermScaricaRecTutte.BackColor = System.Drawing.Color.Ivory
    Me.TermScaricaRecTutte.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.TermScaricaRecTutte.Image = My.Resources.Resources.record_download
    Me.TermScaricaRecTutte.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.TermScaricaRecTutte.Location = New System.Drawing.Point(178, 129)
    Me.TermScaricaRecTutte.Name = "TermScaricaRecTutte"
    Me.TermScaricaRecTutte.Size = New System.Drawing.Size(160, 47)
    Me.TermScaricaRecTutte.TabIndex = 12
    Me.TermScaricaRecTutte.Text = "Scarica Registrazioni"
    Me.TermScaricaRecTutte.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.TermScaricaRecTutte.UseVisualStyleBackColor = False
    '
    'Disconnetti
    '
    Me.Disconnetti.BackColor = System.Drawing.Color.Transparent
    Me.Disconnetti.Cursor = System.Windows.Forms.Cursors.Hand
    Me.Disconnetti.FlatAppearance.BorderSize = 0
    Me.Disconnetti.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.Disconnetti.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
    Me.Disconnetti.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.Disconnetti.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Disconnetti.Image = My.Resources.Resources.disconnetti
    Me.Disconnetti.Location = New System.Drawing.Point(370, 8)
    Me.Disconnetti.Name = "Disconnetti"
    Me.Disconnetti.Size = New System.Drawing.Size(154, 40)
    Me.Disconnetti.TabIndex = 21
    Me.Disconnetti.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.Disconnetti.UseVisualStyleBackColor = False
    '
    'TermUtenti
    '
    Me.TermUtenti.BackColor = System.Drawing.Color.Ivory
    Me.TermUtenti.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.TermUtenti.Image = My.Resources.Resources.aim_2_32x32
    Me.TermUtenti.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.TermUtenti.Location = New System.Drawing.Point(12, 129)
    Me.TermUtenti.Name = "TermUtenti"
    Me.TermUtenti.Size = New System.Drawing.Size(160, 47)
    Me.TermUtenti.TabIndex = 11
    Me.TermUtenti.Text = "Gestione" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Utenti"
    Me.TermUtenti.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.TermUtenti.UseVisualStyleBackColor = False
    '
    'pInfo
    '
    Me.pInfo.BackColor = System.Drawing.Color.Ivory
    Me.pInfo.Controls.Add(Me.info_refresh)
    Me.pInfo.Controls.Add(Me.PictureBox1)
    Me.pInfo.Controls.Add(Me.labRec)
    Me.pInfo.Controls.Add(Me.labFp)
    Me.pInfo.Controls.Add(Me.labUsers)
    Me.pInfo.Controls.Add(Me.labSN)
    Me.pInfo.Controls.Add(Me.labFw)
    Me.pInfo.Controls.Add(Me.Label13)
    Me.pInfo.Controls.Add(Me.labMod)
    Me.pInfo.Controls.Add(Me.Label10)
    Me.pInfo.Controls.Add(Me.Label9)
    Me.pInfo.Controls.Add(Me.Label8)
    Me.pInfo.Controls.Add(Me.Label7)
    Me.pInfo.Controls.Add(Me.Label6)
    Me.pInfo.Location = New System.Drawing.Point(12, 14)
    Me.pInfo.Name = "pInfo"
    Me.pInfo.Size = New System.Drawing.Size(320, 104)
    Me.pInfo.TabIndex = 0
    '
    'info_refresh
    '
    Me.info_refresh.AutoSize = True
    Me.info_refresh.Cursor = System.Windows.Forms.Cursors.Hand
    Me.info_refresh.FlatAppearance.BorderSize = 0
    Me.info_refresh.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
    Me.info_refresh.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
    Me.info_refresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.info_refresh.Image = My.Resources.Resources.refresh_tango_24x24
    Me.info_refresh.Location = New System.Drawing.Point(287, 2)
    Me.info_refresh.Name = "info_refresh"
    Me.info_refresh.Size = New System.Drawing.Size(30, 30)
    Me.info_refresh.TabIndex = 13
    Me.info_refresh.UseVisualStyleBackColor = True
    Me.info_refresh.Visible = False
    '
    'PictureBox1
    '
    Me.PictureBox1.Image = My.Resources.Resources.info_32x32
    Me.PictureBox1.Location = New System.Drawing.Point(6, 6)
    Me.PictureBox1.Name = "PictureBox1"
    Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
    Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
    Me.PictureBox1.TabIndex = 6
    Me.PictureBox1.TabStop = False
    '
    'labRec
    '
    Me.labRec.AutoSize = True
    Me.labRec.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.labRec.ForeColor = System.Drawing.Color.Navy
    Me.labRec.Location = New System.Drawing.Point(242, 77)
    Me.labRec.Name = "labRec"
    Me.labRec.Size = New System.Drawing.Size(13, 19)
    Me.labRec.TabIndex = 12
    Me.labRec.Text = "!"
    '
    'labFp
    '
    Me.labFp.AutoSize = True
    Me.labFp.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.labFp.ForeColor = System.Drawing.Color.Navy
    Me.labFp.Location = New System.Drawing.Point(256, 46)
    Me.labFp.Name = "labFp"
    Me.labFp.Size = New System.Drawing.Size(13, 19)
    Me.labFp.TabIndex = 11
    Me.labFp.Text = "!"
    Me.labFp.Visible = False
    '
    'labUsers
    '
    Me.labUsers.AutoSize = True
    Me.labUsers.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.labUsers.ForeColor = System.Drawing.Color.Navy
    Me.labUsers.Location = New System.Drawing.Point(71, 77)
    Me.labUsers.Name = "labUsers"
    Me.labUsers.Size = New System.Drawing.Size(13, 19)
    Me.labUsers.TabIndex = 10
    Me.labUsers.Text = "!"
    '
    'labSN
    '
    Me.labSN.AutoSize = True
    Me.labSN.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.labSN.ForeColor = System.Drawing.Color.Navy
    Me.labSN.Location = New System.Drawing.Point(148, 46)
    Me.labSN.Name = "labSN"
    Me.labSN.Size = New System.Drawing.Size(13, 19)
    Me.labSN.TabIndex = 9
    Me.labSN.Text = "!"
    '
    'labFw
    '
    Me.labFw.AutoSize = True
    Me.labFw.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.labFw.ForeColor = System.Drawing.Color.Navy
    Me.labFw.Location = New System.Drawing.Point(148, 26)
    Me.labFw.Name = "labFw"
    Me.labFw.Size = New System.Drawing.Size(13, 19)
    Me.labFw.TabIndex = 8
    Me.labFw.Text = "!"
    '
    'Label13
    '
    Me.Label13.AutoSize = True
    Me.Label13.Location = New System.Drawing.Point(89, 46)
    Me.Label13.Name = "Label13"
    Me.Label13.Size = New System.Drawing.Size(53, 18)
    Me.Label13.TabIndex = 7
    Me.Label13.Text = "Serial:"
    '
    'labMod
    '
    Me.labMod.AutoSize = True
    Me.labMod.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.labMod.ForeColor = System.Drawing.Color.Navy
    Me.labMod.Location = New System.Drawing.Point(148, 6)
    Me.labMod.Name = "labMod"
    Me.labMod.Size = New System.Drawing.Size(13, 19)
    Me.labMod.TabIndex = 6
    Me.labMod.Text = "!"
    '
    'Label10
    '
    Me.Label10.AutoSize = True
    Me.Label10.Location = New System.Drawing.Point(133, 77)
    Me.Label10.Name = "Label10"
    Me.Label10.Size = New System.Drawing.Size(103, 18)
    Me.Label10.TabIndex = 5
    Me.Label10.Text = "Registrazioni:"
    '
    'Label9
    '
    Me.Label9.AutoSize = True
    Me.Label9.Location = New System.Drawing.Point(183, 46)
    Me.Label9.Name = "Label9"
    Me.Label9.Size = New System.Drawing.Size(72, 18)
    Me.Label9.TabIndex = 4
    Me.Label9.Text = "Impronte:"
    Me.Label9.Visible = False
    '
    'Label8
    '
    Me.Label8.AutoSize = True
    Me.Label8.Location = New System.Drawing.Point(13, 77)
    Me.Label8.Name = "Label8"
    Me.Label8.Size = New System.Drawing.Size(52, 18)
    Me.Label8.TabIndex = 3
    Me.Label8.Text = "Utenti:"
    '
    'Label7
    '
    Me.Label7.AutoSize = True
    Me.Label7.Location = New System.Drawing.Point(64, 26)
    Me.Label7.Name = "Label7"
    Me.Label7.Size = New System.Drawing.Size(78, 18)
    Me.Label7.TabIndex = 2
    Me.Label7.Text = "Firmware:"
    '
    'Label6
    '
    Me.Label6.AutoSize = True
    Me.Label6.Location = New System.Drawing.Point(75, 6)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(67, 18)
    Me.Label6.TabIndex = 1
    Me.Label6.Text = "Modello:"
    '
    'pDevAdvanced
    '
    Me.pDevAdvanced.BackColor = System.Drawing.Color.Transparent
    Me.pDevAdvanced.Controls.Add(Me.tabAdvanced)
    Me.pDevAdvanced.Location = New System.Drawing.Point(8, 199)
    Me.pDevAdvanced.Name = "pDevAdvanced"
    Me.pDevAdvanced.Size = New System.Drawing.Size(537, 145)
    Me.pDevAdvanced.TabIndex = 21
    '
    'tabAdvanced
    '
    Me.tabAdvanced.Controls.Add(Me.tabZK)
    Me.tabAdvanced.Controls.Add(Me.tabAV)
    Me.tabAdvanced.Controls.Add(Me.tabCV)
    Me.tabAdvanced.Controls.Add(Me.tabCMI)
    Me.tabAdvanced.Controls.Add(Me.tabAVCom)
    Me.tabAdvanced.Location = New System.Drawing.Point(1, 3)
    Me.tabAdvanced.Name = "tabAdvanced"
    Me.tabAdvanced.SelectedIndex = 0
    Me.tabAdvanced.Size = New System.Drawing.Size(536, 142)
    Me.tabAdvanced.TabIndex = 1
    '
    'tabZK
    '
    Me.tabZK.Controls.Add(Me.ZK_Bell)
    Me.tabZK.Controls.Add(Me.ZK_TZ)
    Me.tabZK.Controls.Add(Me.ZK_BioDL)
    Me.tabZK.Location = New System.Drawing.Point(4, 27)
    Me.tabZK.Name = "tabZK"
    Me.tabZK.Padding = New System.Windows.Forms.Padding(3)
    Me.tabZK.Size = New System.Drawing.Size(528, 111)
    Me.tabZK.TabIndex = 0
    Me.tabZK.Text = "tabZK"
    Me.tabZK.UseVisualStyleBackColor = True
    '
    'ZK_Bell
    '
    Me.ZK_Bell.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ZK_Bell.Image = My.Resources.Resources.bell_black
    Me.ZK_Bell.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.ZK_Bell.Location = New System.Drawing.Point(348, 9)
    Me.ZK_Bell.Name = "ZK_Bell"
    Me.ZK_Bell.Size = New System.Drawing.Size(135, 45)
    Me.ZK_Bell.TabIndex = 15
    Me.ZK_Bell.Text = "Regola" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Sirena"
    Me.ZK_Bell.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.ZK_Bell.UseVisualStyleBackColor = True
    '
    'ZK_TZ
    '
    Me.ZK_TZ.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ZK_TZ.Image = My.Resources.Resources.timezone
    Me.ZK_TZ.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.ZK_TZ.Location = New System.Drawing.Point(197, 9)
    Me.ZK_TZ.Name = "ZK_TZ"
    Me.ZK_TZ.Size = New System.Drawing.Size(135, 45)
    Me.ZK_TZ.TabIndex = 13
    Me.ZK_TZ.Text = "Regola" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "TimeZone"
    Me.ZK_TZ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.ZK_TZ.UseVisualStyleBackColor = True
    '
    'ZK_BioDL
    '
    Me.ZK_BioDL.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ZK_BioDL.Image = My.Resources.Resources.bio_download
    Me.ZK_BioDL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.ZK_BioDL.Location = New System.Drawing.Point(46, 9)
    Me.ZK_BioDL.Name = "ZK_BioDL"
    Me.ZK_BioDL.Size = New System.Drawing.Size(135, 45)
    Me.ZK_BioDL.TabIndex = 12
    Me.ZK_BioDL.Text = "Scarica Dati" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Biometrici"
    Me.ZK_BioDL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.ZK_BioDL.UseVisualStyleBackColor = True
    '
    'tabAV
    '
    Me.tabAV.Controls.Add(Me.AV_NetConfig)
    Me.tabAV.Controls.Add(Me.AV_Reset)
    Me.tabAV.Controls.Add(Me.AV_TZ)
    Me.tabAV.Controls.Add(Me.AV_Bell)
    Me.tabAV.Controls.Add(Me.AV_Settings)
    Me.tabAV.Controls.Add(Me.AV_BioDL)
    Me.tabAV.Location = New System.Drawing.Point(4, 27)
    Me.tabAV.Name = "tabAV"
    Me.tabAV.Padding = New System.Windows.Forms.Padding(3)
    Me.tabAV.Size = New System.Drawing.Size(528, 111)
    Me.tabAV.TabIndex = 1
    Me.tabAV.Text = "tabAV"
    Me.tabAV.UseVisualStyleBackColor = True
    '
    'AV_NetConfig
    '
    Me.AV_NetConfig.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.AV_NetConfig.Image = My.Resources.Resources.network_black
    Me.AV_NetConfig.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.AV_NetConfig.Location = New System.Drawing.Point(348, 9)
    Me.AV_NetConfig.Name = "AV_NetConfig"
    Me.AV_NetConfig.Size = New System.Drawing.Size(135, 45)
    Me.AV_NetConfig.TabIndex = 15
    Me.AV_NetConfig.Text = "Parametri" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "di Rete"
    Me.AV_NetConfig.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.AV_NetConfig.UseVisualStyleBackColor = True
    '
    'AV_Reset
    '
    Me.AV_Reset.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.AV_Reset.Image = My.Resources.Resources.reset_black
    Me.AV_Reset.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.AV_Reset.Location = New System.Drawing.Point(348, 57)
    Me.AV_Reset.Name = "AV_Reset"
    Me.AV_Reset.Size = New System.Drawing.Size(135, 45)
    Me.AV_Reset.TabIndex = 16
    Me.AV_Reset.Text = "Reset" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Dispositivo"
    Me.AV_Reset.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.AV_Reset.UseVisualStyleBackColor = True
    '
    'AV_TZ
    '
    Me.AV_TZ.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.AV_TZ.Image = My.Resources.Resources.timezone
    Me.AV_TZ.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.AV_TZ.Location = New System.Drawing.Point(197, 9)
    Me.AV_TZ.Name = "AV_TZ"
    Me.AV_TZ.Size = New System.Drawing.Size(135, 45)
    Me.AV_TZ.TabIndex = 13
    Me.AV_TZ.Text = "Regola" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "TimeZone"
    Me.AV_TZ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.AV_TZ.UseVisualStyleBackColor = True
    '
    'AV_Bell
    '
    Me.AV_Bell.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.AV_Bell.Image = My.Resources.Resources.bell_black
    Me.AV_Bell.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.AV_Bell.Location = New System.Drawing.Point(197, 57)
    Me.AV_Bell.Name = "AV_Bell"
    Me.AV_Bell.Size = New System.Drawing.Size(135, 45)
    Me.AV_Bell.TabIndex = 14
    Me.AV_Bell.Text = "Regola" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Sirena"
    Me.AV_Bell.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.AV_Bell.UseVisualStyleBackColor = True
    '
    'AV_Settings
    '
    Me.AV_Settings.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.AV_Settings.Image = My.Resources.Resources.settings_black
    Me.AV_Settings.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.AV_Settings.Location = New System.Drawing.Point(46, 57)
    Me.AV_Settings.Name = "AV_Settings"
    Me.AV_Settings.Size = New System.Drawing.Size(135, 45)
    Me.AV_Settings.TabIndex = 12
    Me.AV_Settings.Text = "Impostazioni" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Dispositivo"
    Me.AV_Settings.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.AV_Settings.UseVisualStyleBackColor = True
    '
    'AV_BioDL
    '
    Me.AV_BioDL.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.AV_BioDL.Image = My.Resources.Resources.bio_download
    Me.AV_BioDL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.AV_BioDL.Location = New System.Drawing.Point(46, 9)
    Me.AV_BioDL.Name = "AV_BioDL"
    Me.AV_BioDL.Size = New System.Drawing.Size(135, 45)
    Me.AV_BioDL.TabIndex = 11
    Me.AV_BioDL.Text = "Scarica Dati" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Biometrici"
    Me.AV_BioDL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.AV_BioDL.UseVisualStyleBackColor = True
    '
    'tabCV
    '
    Me.tabCV.Controls.Add(Me.CV_pFunzione)
    Me.tabCV.Controls.Add(Me.CV_SetRelè)
    Me.tabCV.Controls.Add(Me.CV_SetTZ)
    Me.tabCV.Controls.Add(Me.CV_SetAdmin)
    Me.tabCV.Location = New System.Drawing.Point(4, 27)
    Me.tabCV.Name = "tabCV"
    Me.tabCV.Padding = New System.Windows.Forms.Padding(3)
    Me.tabCV.Size = New System.Drawing.Size(528, 111)
    Me.tabCV.TabIndex = 2
    Me.tabCV.Text = "tabCV"
    Me.tabCV.UseVisualStyleBackColor = True
    '
    'CV_pFunzione
    '
    Me.CV_pFunzione.BackColor = System.Drawing.Color.Ivory
    Me.CV_pFunzione.Controls.Add(Me.Label2)
    Me.CV_pFunzione.Controls.Add(Me.CV_ckAPB)
    Me.CV_pFunzione.Controls.Add(Me.CV_cSecondario)
    Me.CV_pFunzione.Controls.Add(Me.CV_APB_applica)
    Me.CV_pFunzione.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.CV_pFunzione.Location = New System.Drawing.Point(3, 7)
    Me.CV_pFunzione.Name = "CV_pFunzione"
    Me.CV_pFunzione.Size = New System.Drawing.Size(244, 100)
    Me.CV_pFunzione.TabIndex = 1
    '
    'Label2
    '
    Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label2.Location = New System.Drawing.Point(7, 5)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(229, 32)
    Me.Label2.TabIndex = 30
    Me.Label2.Text = "Direzione del Lettore Wiegand Secondario:"
    '
    'CV_ckAPB
    '
    Me.CV_ckAPB.AutoSize = True
    Me.CV_ckAPB.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.CV_ckAPB.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.CV_ckAPB.Location = New System.Drawing.Point(10, 73)
    Me.CV_ckAPB.Name = "CV_ckAPB"
    Me.CV_ckAPB.Size = New System.Drawing.Size(105, 19)
    Me.CV_ckAPB.TabIndex = 3
    Me.CV_ckAPB.Text = "Anti-Passback"
    Me.CV_ckAPB.UseVisualStyleBackColor = True
    '
    'CV_cSecondario
    '
    Me.CV_cSecondario.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.CV_cSecondario.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.CV_cSecondario.FormattingEnabled = True
    Me.CV_cSecondario.Location = New System.Drawing.Point(7, 38)
    Me.CV_cSecondario.Name = "CV_cSecondario"
    Me.CV_cSecondario.Size = New System.Drawing.Size(229, 23)
    Me.CV_cSecondario.TabIndex = 2
    '
    'CV_APB_applica
    '
    Me.CV_APB_applica.FlatAppearance.BorderSize = 0
    Me.CV_APB_applica.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.CV_APB_applica.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.CV_APB_applica.Image = My.Resources.Resources.accept_1_32x32
    Me.CV_APB_applica.Location = New System.Drawing.Point(204, 62)
    Me.CV_APB_applica.Name = "CV_APB_applica"
    Me.CV_APB_applica.Size = New System.Drawing.Size(36, 36)
    Me.CV_APB_applica.TabIndex = 11
    Me.CV_APB_applica.UseVisualStyleBackColor = True
    '
    'CV_SetRelè
    '
    Me.CV_SetRelè.Image = My.Resources.Resources.apriporta
    Me.CV_SetRelè.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.CV_SetRelè.Location = New System.Drawing.Point(253, 9)
    Me.CV_SetRelè.Name = "CV_SetRelè"
    Me.CV_SetRelè.Size = New System.Drawing.Size(130, 45)
    Me.CV_SetRelè.TabIndex = 11
    Me.CV_SetRelè.Text = "Configura" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Relè"
    Me.CV_SetRelè.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.CV_SetRelè.UseVisualStyleBackColor = True
    '
    'CV_SetTZ
    '
    Me.CV_SetTZ.Image = My.Resources.Resources.timezone
    Me.CV_SetTZ.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.CV_SetTZ.Location = New System.Drawing.Point(253, 58)
    Me.CV_SetTZ.Name = "CV_SetTZ"
    Me.CV_SetTZ.Size = New System.Drawing.Size(130, 45)
    Me.CV_SetTZ.TabIndex = 12
    Me.CV_SetTZ.Text = "Regola" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "TimeZone"
    Me.CV_SetTZ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.CV_SetTZ.UseVisualStyleBackColor = True
    '
    'CV_SetAdmin
    '
    Me.CV_SetAdmin.Image = My.Resources.Resources.admin_32x32
    Me.CV_SetAdmin.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.CV_SetAdmin.Location = New System.Drawing.Point(387, 9)
    Me.CV_SetAdmin.Name = "CV_SetAdmin"
    Me.CV_SetAdmin.Size = New System.Drawing.Size(130, 45)
    Me.CV_SetAdmin.TabIndex = 13
    Me.CV_SetAdmin.Text = "Registra" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Admin Card"
    Me.CV_SetAdmin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.CV_SetAdmin.UseVisualStyleBackColor = True
    '
    'tabCMI
    '
    Me.tabCMI.Controls.Add(Me.CMI_Dev_Init_Push)
    Me.tabCMI.Controls.Add(Me.CMI_Dev_Init_Interface)
    Me.tabCMI.Controls.Add(Me.CMI_Init)
    Me.tabCMI.Controls.Add(Me.CMI_Dev_Enroll)
    Me.tabCMI.Controls.Add(Me.CMI_TZ)
    Me.tabCMI.Controls.Add(Me.CMI_Settings)
    Me.tabCMI.Controls.Add(Me.CMI_BioDL)
    Me.tabCMI.Location = New System.Drawing.Point(4, 27)
    Me.tabCMI.Name = "tabCMI"
    Me.tabCMI.Size = New System.Drawing.Size(528, 111)
    Me.tabCMI.TabIndex = 3
    Me.tabCMI.Text = "tabCMI"
    Me.tabCMI.UseVisualStyleBackColor = True
    '
    'CMI_Dev_Init_Push
    '
    Me.CMI_Dev_Init_Push.Enabled = False
    Me.CMI_Dev_Init_Push.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.CMI_Dev_Init_Push.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.CMI_Dev_Init_Push.Location = New System.Drawing.Point(393, 67)
    Me.CMI_Dev_Init_Push.Name = "CMI_Dev_Init_Push"
    Me.CMI_Dev_Init_Push.Size = New System.Drawing.Size(105, 30)
    Me.CMI_Dev_Init_Push.TabIndex = 8
    Me.CMI_Dev_Init_Push.Text = "Init Push"
    Me.CMI_Dev_Init_Push.UseVisualStyleBackColor = True
    Me.CMI_Dev_Init_Push.Visible = False
    '
    'CMI_Dev_Init_Interface
    '
    Me.CMI_Dev_Init_Interface.Enabled = False
    Me.CMI_Dev_Init_Interface.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.CMI_Dev_Init_Interface.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.CMI_Dev_Init_Interface.Location = New System.Drawing.Point(282, 67)
    Me.CMI_Dev_Init_Interface.Name = "CMI_Dev_Init_Interface"
    Me.CMI_Dev_Init_Interface.Size = New System.Drawing.Size(105, 30)
    Me.CMI_Dev_Init_Interface.TabIndex = 7
    Me.CMI_Dev_Init_Interface.Text = "Init Interface"
    Me.CMI_Dev_Init_Interface.UseVisualStyleBackColor = True
    Me.CMI_Dev_Init_Interface.Visible = False
    '
    'CMI_Init
    '
    Me.CMI_Init.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.CMI_Init.Image = My.Resources.Resources.pc_upload
    Me.CMI_Init.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.CMI_Init.Location = New System.Drawing.Point(349, 9)
    Me.CMI_Init.Name = "CMI_Init"
    Me.CMI_Init.Size = New System.Drawing.Size(135, 45)
    Me.CMI_Init.TabIndex = 4
    Me.CMI_Init.Text = "Inizializza" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Interfaccia"
    Me.CMI_Init.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.CMI_Init.UseVisualStyleBackColor = True
    '
    'CMI_Dev_Enroll
    '
    Me.CMI_Dev_Enroll.Enabled = False
    Me.CMI_Dev_Enroll.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.CMI_Dev_Enroll.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.CMI_Dev_Enroll.Location = New System.Drawing.Point(197, 67)
    Me.CMI_Dev_Enroll.Name = "CMI_Dev_Enroll"
    Me.CMI_Dev_Enroll.Size = New System.Drawing.Size(79, 30)
    Me.CMI_Dev_Enroll.TabIndex = 6
    Me.CMI_Dev_Enroll.Text = "Enroll"
    Me.CMI_Dev_Enroll.UseVisualStyleBackColor = True
    Me.CMI_Dev_Enroll.Visible = False
    '
    'CMI_TZ
    '
    Me.CMI_TZ.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.CMI_TZ.Image = My.Resources.Resources.timezone
    Me.CMI_TZ.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.CMI_TZ.Location = New System.Drawing.Point(46, 60)
    Me.CMI_TZ.Name = "CMI_TZ"
    Me.CMI_TZ.Size = New System.Drawing.Size(135, 45)
    Me.CMI_TZ.TabIndex = 3
    Me.CMI_TZ.Text = "Regola" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "TimeZone"
    Me.CMI_TZ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.CMI_TZ.UseVisualStyleBackColor = True
    Me.CMI_TZ.Visible = False
    '
    'CMI_Settings
    '
    Me.CMI_Settings.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.CMI_Settings.Image = My.Resources.Resources.settings_black
    Me.CMI_Settings.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.CMI_Settings.Location = New System.Drawing.Point(197, 9)
    Me.CMI_Settings.Name = "CMI_Settings"
    Me.CMI_Settings.Size = New System.Drawing.Size(135, 45)
    Me.CMI_Settings.TabIndex = 2
    Me.CMI_Settings.Text = "Impostazioni" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Dispositivo"
    Me.CMI_Settings.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.CMI_Settings.UseVisualStyleBackColor = True
    '
    'CMI_BioDL
    '
    Me.CMI_BioDL.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.CMI_BioDL.Image = My.Resources.Resources.bio_download
    Me.CMI_BioDL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.CMI_BioDL.Location = New System.Drawing.Point(46, 9)
    Me.CMI_BioDL.Name = "CMI_BioDL"
    Me.CMI_BioDL.Size = New System.Drawing.Size(135, 45)
    Me.CMI_BioDL.TabIndex = 1
    Me.CMI_BioDL.Text = "Scarica Dati" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Biometrici"
    Me.CMI_BioDL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.CMI_BioDL.UseVisualStyleBackColor = True
    '
    'pDevConnecting
    '
    Me.pDevConnecting.BackColor = System.Drawing.Color.CornflowerBlue
    Me.pDevConnecting.Controls.Add(Me.pDevConnecting_Inside)
    Me.pDevConnecting.Location = New System.Drawing.Point(0, 0)
    Me.pDevConnecting.MinimumSize = New System.Drawing.Size(8, 8)
    Me.pDevConnecting.Name = "pDevConnecting"
    Me.pDevConnecting.Size = New System.Drawing.Size(85, 16)
    Me.pDevConnecting.TabIndex = 9
    '
    'pDevConnecting_Inside
    '
    Me.pDevConnecting_Inside.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.pDevConnecting_Inside.BackColor = System.Drawing.Color.WhiteSmoke
    Me.pDevConnecting_Inside.Controls.Add(Me.Conn_Riprova)
    Me.pDevConnecting_Inside.Controls.Add(Me.labConnectDeviceName)
    Me.pDevConnecting_Inside.Controls.Add(Me.pLoading)
    Me.pDevConnecting_Inside.Controls.Add(Me.labConnectDeviceStatus)
    Me.pDevConnecting_Inside.Location = New System.Drawing.Point(3, 3)
    Me.pDevConnecting_Inside.Name = "pDevConnecting_Inside"
    Me.pDevConnecting_Inside.Size = New System.Drawing.Size(79, 10)
    Me.pDevConnecting_Inside.TabIndex = 3
    '
    'Conn_Riprova
    '
    Me.Conn_Riprova.BackColor = System.Drawing.Color.White
    Me.Conn_Riprova.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.Conn_Riprova.ForeColor = System.Drawing.Color.CornflowerBlue
    Me.Conn_Riprova.Image = My.Resources.Resources.refresh_swap_64x64
    Me.Conn_Riprova.ImageAlign = System.Drawing.ContentAlignment.TopCenter
    Me.Conn_Riprova.Location = New System.Drawing.Point(8, 64)
    Me.Conn_Riprova.Name = "Conn_Riprova"
    Me.Conn_Riprova.Size = New System.Drawing.Size(27, 29)
    Me.Conn_Riprova.TabIndex = 3
    Me.Conn_Riprova.Text = "Riprova"
    Me.Conn_Riprova.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.Conn_Riprova.UseVisualStyleBackColor = False
    Me.Conn_Riprova.Visible = False
    '
    'labConnectDeviceName
    '
    Me.labConnectDeviceName.Font = New System.Drawing.Font("DaxCondensed", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.labConnectDeviceName.ForeColor = System.Drawing.Color.CornflowerBlue
    Me.labConnectDeviceName.Location = New System.Drawing.Point(20, 6)
    Me.labConnectDeviceName.Name = "labConnectDeviceName"
    Me.labConnectDeviceName.Size = New System.Drawing.Size(284, 28)
    Me.labConnectDeviceName.TabIndex = 2
    Me.labConnectDeviceName.Text = "Dispositivo lanneVex"
    Me.labConnectDeviceName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'pLoading
    '
    Me.pLoading.BackColor = System.Drawing.Color.Transparent
    Me.pLoading.Image = My.Resources.Resources.loading_animation_crop_96
    Me.pLoading.Location = New System.Drawing.Point(111, 66)
    Me.pLoading.Name = "pLoading"
    Me.pLoading.Size = New System.Drawing.Size(96, 96)
    Me.pLoading.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
    Me.pLoading.TabIndex = 0
    Me.pLoading.TabStop = False
    '
    'labConnectDeviceStatus
    '
    Me.labConnectDeviceStatus.Font = New System.Drawing.Font("DaxCondensed", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.labConnectDeviceStatus.ForeColor = System.Drawing.Color.CornflowerBlue
    Me.labConnectDeviceStatus.Location = New System.Drawing.Point(20, 35)
    Me.labConnectDeviceStatus.Name = "labConnectDeviceStatus"
    Me.labConnectDeviceStatus.Size = New System.Drawing.Size(284, 28)
    Me.labConnectDeviceStatus.TabIndex = 1
    Me.labConnectDeviceStatus.Text = "Connessione in corso ..."
    Me.labConnectDeviceStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'tabAVCom
    '
    Me.tabAVCom.Controls.Add(Me.AVCom_Settings)
    Me.tabAVCom.Controls.Add(Me.AVCom_BioDL)
    Me.tabAVCom.Location = New System.Drawing.Point(4, 27)
    Me.tabAVCom.Name = "tabAVCom"
    Me.tabAVCom.Padding = New System.Windows.Forms.Padding(3)
    Me.tabAVCom.Size = New System.Drawing.Size(528, 111)
    Me.tabAVCom.TabIndex = 4
    Me.tabAVCom.Text = "tabAVCom"
    Me.tabAVCom.UseVisualStyleBackColor = True
    '
    'AVCom_Settings
    '
    Me.AVCom_Settings.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.AVCom_Settings.Image = My.Resources.Resources.settings_black
    Me.AVCom_Settings.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.AVCom_Settings.Location = New System.Drawing.Point(46, 57)
    Me.AVCom_Settings.Name = "AVCom_Settings"
    Me.AVCom_Settings.Size = New System.Drawing.Size(135, 45)
    Me.AVCom_Settings.TabIndex = 14
    Me.AVCom_Settings.Text = "WebServer"
    Me.AVCom_Settings.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.AVCom_Settings.UseVisualStyleBackColor = True
    '
    'AVCom_BioDL
    '
    Me.AVCom_BioDL.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.AVCom_BioDL.Image = My.Resources.Resources.bio_download
    Me.AVCom_BioDL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.AVCom_BioDL.Location = New System.Drawing.Point(46, 9)
    Me.AVCom_BioDL.Name = "AVCom_BioDL"
    Me.AVCom_BioDL.Size = New System.Drawing.Size(135, 45)
    Me.AVCom_BioDL.TabIndex = 13
    Me.AVCom_BioDL.Text = "Scarica Dati" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Biometrici"
    Me.AVCom_BioDL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.AVCom_BioDL.UseVisualStyleBackColor = True
    '
    'frmDevice
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.White
    Me.BackgroundImage = My.Resources.Resources.bglinee
    Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.ClientSize = New System.Drawing.Size(554, 358)
    Me.Controls.Add(Me.pDevBase)
    Me.Controls.Add(Me.pDevConnecting)
    Me.Controls.Add(Me.pDevAdvanced)
    Me.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.Margin = New System.Windows.Forms.Padding(4)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmDevice"
    Me.ShowIcon = False
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Connessione a dispositivo lanneVex"
    Me.pDevBase.ResumeLayout(False)
    Me.pInfo.ResumeLayout(False)
    Me.pInfo.PerformLayout()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.pDevAdvanced.ResumeLayout(False)
    Me.tabAdvanced.ResumeLayout(False)
    Me.tabZK.ResumeLayout(False)
    Me.tabAV.ResumeLayout(False)
    Me.tabCV.ResumeLayout(False)
    Me.CV_pFunzione.ResumeLayout(False)
    Me.CV_pFunzione.PerformLayout()
    Me.tabCMI.ResumeLayout(False)
    Me.pDevConnecting.ResumeLayout(False)
    Me.pDevConnecting_Inside.ResumeLayout(False)
    Me.pDevConnecting_Inside.PerformLayout()
    CType(Me.pLoading, System.ComponentModel.ISupportInitialize).EndInit()
    Me.tabAVCom.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents pDevBase As Panel
  Friend WithEvents TermCancRec As Button
  Friend WithEvents TermScaricaRecTutte As Button
  Friend WithEvents Disconnetti As Button
  Friend WithEvents TermUtenti As Button
  Friend WithEvents pInfo As Panel
  Friend WithEvents PictureBox1 As PictureBox
  Friend WithEvents labRec As Label
  Friend WithEvents labFp As Label
  Friend WithEvents labUsers As Label
  Friend WithEvents labSN As Label
  Friend WithEvents labFw As Label
  Friend WithEvents Label13 As Label
  Friend WithEvents labMod As Label
  Friend WithEvents Label10 As Label
  Friend WithEvents Label9 As Label
  Friend WithEvents Label8 As Label
  Friend WithEvents Label7 As Label
  Friend WithEvents Label6 As Label
  Friend WithEvents pDevAdvanced As Panel
  Friend WithEvents pDevConnecting As Panel
  Friend WithEvents labConnectDeviceName As Label
  Friend WithEvents labConnectDeviceStatus As Label
  Friend WithEvents pLoading As PictureBox
  Friend WithEvents pDevConnecting_Inside As Panel
  Friend WithEvents Conn_Riprova As Button
  Friend WithEvents tabAdvanced As TabControl
  Friend WithEvents tabZK As TabPage
  Friend WithEvents tabAV As TabPage
  Friend WithEvents tabCV As TabPage
  Friend WithEvents CV_SetAdmin As Button
  Friend WithEvents CV_ckAPB As CheckBox
  Friend WithEvents CV_cSecondario As ComboBox
  Friend WithEvents CV_APB_applica As Button
  Friend WithEvents CV_SetRelè As Button
  Friend WithEvents CV_SetTZ As Button
  Friend WithEvents CV_pFunzione As Panel
  Friend WithEvents Label2 As Label
  Friend WithEvents AV_BioDL As Button
  Friend WithEvents AV_TZ As Button
  Friend WithEvents AV_Bell As Button
  Friend WithEvents AV_Settings As Button
  Friend WithEvents AV_NetConfig As Button
  Friend WithEvents AV_Reset As Button
  Friend WithEvents info_refresh As Button
  Friend WithEvents ZK_BioDL As Button
  Friend WithEvents tabCMI As TabPage
  Friend WithEvents CMI_BioDL As Button
  Friend WithEvents CMI_Settings As Button
  Friend WithEvents CMI_TZ As Button
  Friend WithEvents ZK_TZ As Button
  Friend WithEvents CMI_Dev_Enroll As Button
  Friend WithEvents CMI_Init As Button
  Friend WithEvents ZK_Bell As Button
  Friend WithEvents CMI_Dev_Init_Push As Button
  Friend WithEvents CMI_Dev_Init_Interface As Button
  Friend WithEvents tabAVCom As TabPage
  Friend WithEvents AVCom_Settings As Button
  Friend WithEvents AVCom_BioDL As Button
End Class
