Partial Class frmDevice_CMI_Settings
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDevice_CMI_Settings))
        Me.Gb_Network = New System.Windows.Forms.GroupBox()
        Me.Chb_DHCP = New System.Windows.Forms.CheckBox()
        Me.Lb_DHCP = New System.Windows.Forms.Label()
        Me.Bu_Network_Revert = New System.Windows.Forms.Button()
        Me.Bu_Network_Save = New System.Windows.Forms.Button()
        Me.Lb_Gateway = New System.Windows.Forms.Label()
        Me.Lb_Subnet = New System.Windows.Forms.Label()
        Me.Lb_IPAdress = New System.Windows.Forms.Label()
        Me.Tb_Gateway = New System.Windows.Forms.TextBox()
        Me.Tb_Subnet = New System.Windows.Forms.TextBox()
        Me.Tb_IPAddress = New System.Windows.Forms.TextBox()
        Me.Gb_Server = New System.Windows.Forms.GroupBox()
        Me.NUD_SyncTime = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Bu_Server_Revert = New System.Windows.Forms.Button()
        Me.Lb_SyncTime = New System.Windows.Forms.Label()
        Me.Bu_Server_Save = New System.Windows.Forms.Button()
        Me.Lb_ServerAcceptableUri = New System.Windows.Forms.Label()
        Me.Tb_ServerAcceptableUri = New System.Windows.Forms.TextBox()
        Me.Lb_ServerSyncUri = New System.Windows.Forms.Label()
        Me.Tb_ServerSyncUri = New System.Windows.Forms.TextBox()
        Me.Lb_ServerCommuteUri = New System.Windows.Forms.Label()
        Me.Tb_ServerCommuteUri = New System.Windows.Forms.TextBox()
        Me.Chb_ServerEnable = New System.Windows.Forms.CheckBox()
        Me.Lb_ServerPort = New System.Windows.Forms.Label()
        Me.Lb_ServerIP = New System.Windows.Forms.Label()
        Me.Tb_ServerPort = New System.Windows.Forms.TextBox()
        Me.Tb_ServerIP = New System.Windows.Forms.TextBox()
        Me.Gb_Relay = New System.Windows.Forms.GroupBox()
        Me.Bu_Relay_Revert = New System.Windows.Forms.Button()
        Me.Bu_Relay_Save = New System.Windows.Forms.Button()
        Me.Lb_TamperUse = New System.Windows.Forms.Label()
        Me.Chb_TamperUse = New System.Windows.Forms.CheckBox()
        Me.Cb_AlarmSensorType = New System.Windows.Forms.ComboBox()
        Me.Lb_AlarmSensorType = New System.Windows.Forms.Label()
        Me.Cb_AlarmSensor = New System.Windows.Forms.ComboBox()
        Me.Lb_AlarmSensor = New System.Windows.Forms.Label()
        Me.Lb_HeldOpenPeriodDesc = New System.Windows.Forms.Label()
        Me.Nud_HeldOpenPeriod = New System.Windows.Forms.NumericUpDown()
        Me.Lb_HeldOpenPeriod = New System.Windows.Forms.Label()
        Me.Cb_DoorSensorType = New System.Windows.Forms.ComboBox()
        Me.Lb_DoorSensorType = New System.Windows.Forms.Label()
        Me.Cb_DoorSensor = New System.Windows.Forms.ComboBox()
        Me.Lb_DoorSensor = New System.Windows.Forms.Label()
        Me.Cb_RTEType = New System.Windows.Forms.ComboBox()
        Me.Lb_RTEType = New System.Windows.Forms.Label()
        Me.Lb_RTE = New System.Windows.Forms.Label()
        Me.Cb_RTE = New System.Windows.Forms.ComboBox()
        Me.Lb_DurationDesc = New System.Windows.Forms.Label()
        Me.Nud_Duration = New System.Windows.Forms.NumericUpDown()
        Me.Lb_Duration = New System.Windows.Forms.Label()
        Me.Lb_DrivenBy = New System.Windows.Forms.Label()
        Me.Cb_DrivenBy = New System.Windows.Forms.ComboBox()
        Me.Lb_RelayID = New System.Windows.Forms.Label()
        Me.Tb_RelayID = New System.Windows.Forms.TextBox()
        Me.Lb_Relay = New System.Windows.Forms.Label()
        Me.Cb_Relay = New System.Windows.Forms.ComboBox()
        Me.Gb_ConfigOptions = New System.Windows.Forms.GroupBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Chb_MotionDetectUse = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Lb_MotionDetectionWaitDesc = New System.Windows.Forms.Label()
        Me.Nud_MotionDetectionWait = New System.Windows.Forms.NumericUpDown()
        Me.Lb_MotionDetectionWait = New System.Windows.Forms.Label()
        Me.Lb_EnrollNoticeDesc = New System.Windows.Forms.Label()
        Me.Nud_EnrollNotice = New System.Windows.Forms.NumericUpDown()
        Me.Lb_EnrollNotice = New System.Windows.Forms.Label()
        Me.Lb_UPI = New System.Windows.Forms.Label()
        Me.Cb_UserPosInterface = New System.Windows.Forms.ComboBox()
        Me.Gb_BIO = New System.Windows.Forms.GroupBox()
        Me.Bu_Bio_Revert = New System.Windows.Forms.Button()
        Me.Bu_Bio_Save = New System.Windows.Forms.Button()
        Me.Lb_ColorCorrect = New System.Windows.Forms.Label()
        Me.Chb_ColorCorrect = New System.Windows.Forms.CheckBox()
        Me.Lb_FakeFace = New System.Windows.Forms.Label()
        Me.Chb_FakeFace = New System.Windows.Forms.CheckBox()
        Me.Lb_EnrollAllowEye = New System.Windows.Forms.Label()
        Me.Chb_EnrollAllowEye = New System.Windows.Forms.CheckBox()
        Me.Lb_RecogAllowEye = New System.Windows.Forms.Label()
        Me.Chb_RecogAllowEye = New System.Windows.Forms.CheckBox()
        Me.Lb_FastRecog = New System.Windows.Forms.Label()
        Me.Chb_FastRecog = New System.Windows.Forms.CheckBox()
        Me.Lb_MinDistanceDesc = New System.Windows.Forms.Label()
        Me.Nud_MinDistance = New System.Windows.Forms.NumericUpDown()
        Me.Lb_MinDistance = New System.Windows.Forms.Label()
        Me.Lb_FAR = New System.Windows.Forms.Label()
        Me.Cb_FAR = New System.Windows.Forms.ComboBox()
        Me.Lb_IrisArea = New System.Windows.Forms.Label()
        Me.Cb_IrisArea = New System.Windows.Forms.ComboBox()
        Me.Lb_BioSecLevel = New System.Windows.Forms.Label()
        Me.Cb_BioSecLevel = New System.Windows.Forms.ComboBox()
        Me.Gb_Sound = New System.Windows.Forms.GroupBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Lb_MicrophoneVolumeDesc = New System.Windows.Forms.Label()
        Me.Nud_MicrophoneVolume = New System.Windows.Forms.NumericUpDown()
        Me.Lb_MicrophoneVolume = New System.Windows.Forms.Label()
        Me.Lb_SpeakerVoulmeDesc = New System.Windows.Forms.Label()
        Me.Nud_SpeakerVoulme = New System.Windows.Forms.NumericUpDown()
        Me.Lb_SpeakerVoulme = New System.Windows.Forms.Label()
        Me.Gb_Interphone = New System.Windows.Forms.GroupBox()
        Me.Tb_InterPhoneIP = New System.Windows.Forms.TextBox()
        Me.Bu_Interphone_Save = New System.Windows.Forms.Button()
        Me.Bu_Interphone_Revert = New System.Windows.Forms.Button()
        Me.Lb_InterPhoneUse = New System.Windows.Forms.Label()
        Me.Chb_InterPhoneUse = New System.Windows.Forms.CheckBox()
        Me.Lb_InterPhoneIP = New System.Windows.Forms.Label()
        Me.Gb_Camera = New System.Windows.Forms.GroupBox()
        Me.Cb_PowerLine = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Bu_Camera_Revert = New System.Windows.Forms.Button()
        Me.Bu_Camera_Save = New System.Windows.Forms.Button()
        Me.Gb_Display = New System.Windows.Forms.GroupBox()
        Me.Cb_F1 = New System.Windows.Forms.ComboBox()
        Me.Cb_DateDisplay = New System.Windows.Forms.ComboBox()
        Me.Lb_F5C = New System.Windows.Forms.Label()
        Me.Lb_DateDisplay = New System.Windows.Forms.Label()
        Me.Tb_F4 = New System.Windows.Forms.TextBox()
        Me.Cb_BackLight = New System.Windows.Forms.ComboBox()
        Me.Lb_F2 = New System.Windows.Forms.Label()
        Me.Lb_BackLight = New System.Windows.Forms.Label()
        Me.Lb_F1C = New System.Windows.Forms.Label()
        Me.Cb_PopUpTime = New System.Windows.Forms.ComboBox()
        Me.Cb_F5 = New System.Windows.Forms.ComboBox()
        Me.Lb_PopUpTime = New System.Windows.Forms.Label()
        Me.Lb_F4 = New System.Windows.Forms.Label()
        Me.Cb_WaitTime = New System.Windows.Forms.ComboBox()
        Me.Cb_F4 = New System.Windows.Forms.ComboBox()
        Me.Lb_WaitTime = New System.Windows.Forms.Label()
        Me.Lb_F3 = New System.Windows.Forms.Label()
        Me.Lb_TimeDisplayPos = New System.Windows.Forms.Label()
        Me.Tb_F2 = New System.Windows.Forms.TextBox()
        Me.Cb_TimeDisplayPos = New System.Windows.Forms.ComboBox()
        Me.Tb_F5 = New System.Windows.Forms.TextBox()
        Me.Chb_UseScreenSaver = New System.Windows.Forms.CheckBox()
        Me.Tb_F1 = New System.Windows.Forms.TextBox()
        Me.Lb_UseScreenSaver = New System.Windows.Forms.Label()
        Me.Tb_F3 = New System.Windows.Forms.TextBox()
        Me.Lb_MenuTimeout = New System.Windows.Forms.Label()
        Me.Lb_F3C = New System.Windows.Forms.Label()
        Me.Cb_MenuTimeout = New System.Windows.Forms.ComboBox()
        Me.Lb_F2C = New System.Windows.Forms.Label()
        Me.Chb_CentralTimer = New System.Windows.Forms.CheckBox()
        Me.Lb_F4C = New System.Windows.Forms.Label()
        Me.Lb_CentralTimer = New System.Windows.Forms.Label()
        Me.Lb_F5 = New System.Windows.Forms.Label()
        Me.Lb_VoiceInstruction = New System.Windows.Forms.Label()
        Me.Cb_F2 = New System.Windows.Forms.ComboBox()
        Me.Cb_VoiceInstruction = New System.Windows.Forms.ComboBox()
        Me.Cb_F3 = New System.Windows.Forms.ComboBox()
        Me.Bu_Display_Revert = New System.Windows.Forms.Button()
        Me.Lb_F1 = New System.Windows.Forms.Label()
        Me.Bu_Display_Save = New System.Windows.Forms.Button()
        Me.Gb_Auth = New System.Windows.Forms.GroupBox()
        Me.Cb_TAValue = New System.Windows.Forms.ComboBox()
        Me.Lb_Value = New System.Windows.Forms.Label()
        Me.Cb_TAMode = New System.Windows.Forms.ComboBox()
        Me.Lb_TAMode = New System.Windows.Forms.Label()
        Me.Lb_OrderInManuelMode = New System.Windows.Forms.Label()
        Me.Cb_OrderInManuelMode = New System.Windows.Forms.ComboBox()
        Me.Chb_UsaTA = New System.Windows.Forms.CheckBox()
        Me.Lb_UseTA = New System.Windows.Forms.Label()
        Me.Lb_CombinationMode = New System.Windows.Forms.Label()
        Me.Cb_CombinationMode = New System.Windows.Forms.ComboBox()
        Me.Lb_StartMode = New System.Windows.Forms.Label()
        Me.Cb_StartMode = New System.Windows.Forms.ComboBox()
        Me.Bu_Auth_Revert = New System.Windows.Forms.Button()
        Me.Bu_Auth_Save = New System.Windows.Forms.Button()
        Me.Lb_FaceImageLog = New System.Windows.Forms.Label()
        Me.Gb_Group = New System.Windows.Forms.GroupBox()
        Me.Cb_WiegandOutputType = New System.Windows.Forms.ComboBox()
        Me.Lb_WiegandOutputType = New System.Windows.Forms.Label()
        Me.Chb_ContRecog = New System.Windows.Forms.CheckBox()
        Me.Lb_ContRecog = New System.Windows.Forms.Label()
        Me.Chb_FaceImageLog = New System.Windows.Forms.CheckBox()
        Me.Cb_MatchTimeout = New System.Windows.Forms.ComboBox()
        Me.Lb_MatchTimeout = New System.Windows.Forms.Label()
        Me.Chb_DualAuth = New System.Windows.Forms.CheckBox()
        Me.Lb_DualAuth = New System.Windows.Forms.Label()
        Me.Chb_IndividualAuth = New System.Windows.Forms.CheckBox()
        Me.Lb_IndividualAuth = New System.Windows.Forms.Label()
        Me.Bu_Mode_Revert = New System.Windows.Forms.Button()
        Me.Bu_Mode_Save = New System.Windows.Forms.Button()
        Me.TC_Main = New System.Windows.Forms.TabControl()
        Me.Tp_Device = New System.Windows.Forms.TabPage()
        Me.Gb_PushCrypt = New System.Windows.Forms.GroupBox()
        Me.Bu_PushCrypt_Save = New System.Windows.Forms.Button()
        Me.Tp_Auth = New System.Windows.Forms.TabPage()
        Me.Tp_Relay = New System.Windows.Forms.TabPage()
        Me.Tp_Display = New System.Windows.Forms.TabPage()
        Me.Gb_Network.SuspendLayout
        Me.Gb_Server.SuspendLayout
        CType(Me.NUD_SyncTime,System.ComponentModel.ISupportInitialize).BeginInit
        Me.Gb_Relay.SuspendLayout
        CType(Me.Nud_HeldOpenPeriod,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Nud_Duration,System.ComponentModel.ISupportInitialize).BeginInit
        Me.Gb_ConfigOptions.SuspendLayout
        CType(Me.Nud_MotionDetectionWait,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Nud_EnrollNotice,System.ComponentModel.ISupportInitialize).BeginInit
        Me.Gb_BIO.SuspendLayout
        CType(Me.Nud_MinDistance,System.ComponentModel.ISupportInitialize).BeginInit
        Me.Gb_Sound.SuspendLayout
        CType(Me.Nud_MicrophoneVolume,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Nud_SpeakerVoulme,System.ComponentModel.ISupportInitialize).BeginInit
        Me.Gb_Interphone.SuspendLayout
        Me.Gb_Camera.SuspendLayout
        Me.Gb_Display.SuspendLayout
        Me.Gb_Auth.SuspendLayout
        Me.Gb_Group.SuspendLayout
        Me.TC_Main.SuspendLayout
        Me.Tp_Device.SuspendLayout
        Me.Gb_PushCrypt.SuspendLayout
        Me.Tp_Auth.SuspendLayout
        Me.Tp_Relay.SuspendLayout
        Me.Tp_Display.SuspendLayout
        Me.SuspendLayout
        '
        'Gb_Network
        '
        Me.Gb_Network.Controls.Add(Me.Chb_DHCP)
        Me.Gb_Network.Controls.Add(Me.Lb_DHCP)
        Me.Gb_Network.Controls.Add(Me.Bu_Network_Revert)
        Me.Gb_Network.Controls.Add(Me.Bu_Network_Save)
        Me.Gb_Network.Controls.Add(Me.Lb_Gateway)
        Me.Gb_Network.Controls.Add(Me.Lb_Subnet)
        Me.Gb_Network.Controls.Add(Me.Lb_IPAdress)
        Me.Gb_Network.Controls.Add(Me.Tb_Gateway)
        Me.Gb_Network.Controls.Add(Me.Tb_Subnet)
        Me.Gb_Network.Controls.Add(Me.Tb_IPAddress)
        Me.Gb_Network.Location = New System.Drawing.Point(314, 6)
        Me.Gb_Network.Name = "Gb_Network"
        Me.Gb_Network.Size = New System.Drawing.Size(359, 176)
        Me.Gb_Network.TabIndex = 4
        Me.Gb_Network.TabStop = false
        Me.Gb_Network.Text = "Parametri di rete"
        '
        'Chb_DHCP
        '
        Me.Chb_DHCP.AutoSize = true
        Me.Chb_DHCP.Location = New System.Drawing.Point(93, 26)
        Me.Chb_DHCP.Name = "Chb_DHCP"
        Me.Chb_DHCP.Size = New System.Drawing.Size(15, 14)
        Me.Chb_DHCP.TabIndex = 0
        Me.Chb_DHCP.UseVisualStyleBackColor = true
        '
        'Lb_DHCP
        '
        Me.Lb_DHCP.AutoSize = true
        Me.Lb_DHCP.Location = New System.Drawing.Point(39, 25)
        Me.Lb_DHCP.Name = "Lb_DHCP"
        Me.Lb_DHCP.Size = New System.Drawing.Size(48, 16)
        Me.Lb_DHCP.TabIndex = 8
        Me.Lb_DHCP.Text = "DHCP:"
        '
        'Bu_Network_Revert
        '
        Me.Bu_Network_Revert.Image = My.Resources.Resources.undo_black_16x16
        Me.Bu_Network_Revert.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_Network_Revert.Location = New System.Drawing.Point(126, 137)
        Me.Bu_Network_Revert.Name = "Bu_Network_Revert"
        Me.Bu_Network_Revert.Size = New System.Drawing.Size(115, 28)
        Me.Bu_Network_Revert.TabIndex = 5
        Me.Bu_Network_Revert.Text = "Ripristina"
        Me.Bu_Network_Revert.UseVisualStyleBackColor = true
        '
        'Bu_Network_Save
        '
        Me.Bu_Network_Save.Image = CType(resources.GetObject("Bu_Network_Save.Image"),System.Drawing.Image)
        Me.Bu_Network_Save.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_Network_Save.Location = New System.Drawing.Point(8, 137)
        Me.Bu_Network_Save.Name = "Bu_Network_Save"
        Me.Bu_Network_Save.Size = New System.Drawing.Size(115, 28)
        Me.Bu_Network_Save.TabIndex = 4
        Me.Bu_Network_Save.Text = "Salva"
        Me.Bu_Network_Save.UseVisualStyleBackColor = true
        '
        'Lb_Gateway
        '
        Me.Lb_Gateway.AutoSize = true
        Me.Lb_Gateway.Location = New System.Drawing.Point(24, 104)
        Me.Lb_Gateway.Name = "Lb_Gateway"
        Me.Lb_Gateway.Size = New System.Drawing.Size(63, 16)
        Me.Lb_Gateway.TabIndex = 5
        Me.Lb_Gateway.Text = "Gateway:"
        '
        'Lb_Subnet
        '
        Me.Lb_Subnet.AutoSize = true
        Me.Lb_Subnet.Location = New System.Drawing.Point(34, 78)
        Me.Lb_Subnet.Name = "Lb_Subnet"
        Me.Lb_Subnet.Size = New System.Drawing.Size(53, 16)
        Me.Lb_Subnet.TabIndex = 4
        Me.Lb_Subnet.Text = "Subnet:"
        '
        'Lb_IPAdress
        '
        Me.Lb_IPAdress.AutoSize = true
        Me.Lb_IPAdress.Location = New System.Drawing.Point(11, 52)
        Me.Lb_IPAdress.Name = "Lb_IPAdress"
        Me.Lb_IPAdress.Size = New System.Drawing.Size(76, 16)
        Me.Lb_IPAdress.TabIndex = 3
        Me.Lb_IPAdress.Text = "Indirizzo IP:"
        '
        'Tb_Gateway
        '
        Me.Tb_Gateway.Location = New System.Drawing.Point(93, 101)
        Me.Tb_Gateway.Name = "Tb_Gateway"
        Me.Tb_Gateway.Size = New System.Drawing.Size(153, 22)
        Me.Tb_Gateway.TabIndex = 3
        Me.Tb_Gateway.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Tb_Subnet
        '
        Me.Tb_Subnet.Location = New System.Drawing.Point(93, 75)
        Me.Tb_Subnet.Name = "Tb_Subnet"
        Me.Tb_Subnet.Size = New System.Drawing.Size(153, 22)
        Me.Tb_Subnet.TabIndex = 2
        Me.Tb_Subnet.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Tb_IPAddress
        '
        Me.Tb_IPAddress.Location = New System.Drawing.Point(93, 49)
        Me.Tb_IPAddress.Name = "Tb_IPAddress"
        Me.Tb_IPAddress.Size = New System.Drawing.Size(153, 22)
        Me.Tb_IPAddress.TabIndex = 1
        Me.Tb_IPAddress.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Gb_Server
        '
        Me.Gb_Server.Controls.Add(Me.NUD_SyncTime)
        Me.Gb_Server.Controls.Add(Me.Label2)
        Me.Gb_Server.Controls.Add(Me.Bu_Server_Revert)
        Me.Gb_Server.Controls.Add(Me.Lb_SyncTime)
        Me.Gb_Server.Controls.Add(Me.Bu_Server_Save)
        Me.Gb_Server.Controls.Add(Me.Lb_ServerAcceptableUri)
        Me.Gb_Server.Controls.Add(Me.Tb_ServerAcceptableUri)
        Me.Gb_Server.Controls.Add(Me.Lb_ServerSyncUri)
        Me.Gb_Server.Controls.Add(Me.Tb_ServerSyncUri)
        Me.Gb_Server.Controls.Add(Me.Lb_ServerCommuteUri)
        Me.Gb_Server.Controls.Add(Me.Tb_ServerCommuteUri)
        Me.Gb_Server.Controls.Add(Me.Chb_ServerEnable)
        Me.Gb_Server.Controls.Add(Me.Lb_ServerPort)
        Me.Gb_Server.Controls.Add(Me.Lb_ServerIP)
        Me.Gb_Server.Controls.Add(Me.Tb_ServerPort)
        Me.Gb_Server.Controls.Add(Me.Tb_ServerIP)
        Me.Gb_Server.Location = New System.Drawing.Point(314, 188)
        Me.Gb_Server.Name = "Gb_Server"
        Me.Gb_Server.Size = New System.Drawing.Size(359, 248)
        Me.Gb_Server.TabIndex = 5
        Me.Gb_Server.TabStop = false
        Me.Gb_Server.Text = "Impostazioni Server"
        '
        'NUD_SyncTime
        '
        Me.NUD_SyncTime.Location = New System.Drawing.Point(218, 184)
        Me.NUD_SyncTime.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.NUD_SyncTime.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.NUD_SyncTime.Name = "NUD_SyncTime"
        Me.NUD_SyncTime.Size = New System.Drawing.Size(74, 22)
        Me.NUD_SyncTime.TabIndex = 6
        Me.NUD_SyncTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUD_SyncTime.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 16)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Abilita:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Bu_Server_Revert
        '
        Me.Bu_Server_Revert.Image = My.Resources.Resources.undo_black_16x16
        Me.Bu_Server_Revert.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_Server_Revert.Location = New System.Drawing.Point(126, 214)
        Me.Bu_Server_Revert.Name = "Bu_Server_Revert"
        Me.Bu_Server_Revert.Size = New System.Drawing.Size(115, 28)
        Me.Bu_Server_Revert.TabIndex = 12
        Me.Bu_Server_Revert.Text = "Ripristina"
        Me.Bu_Server_Revert.UseVisualStyleBackColor = true
        '
        'Lb_SyncTime
        '
        Me.Lb_SyncTime.Location = New System.Drawing.Point(6, 186)
        Me.Lb_SyncTime.Name = "Lb_SyncTime"
        Me.Lb_SyncTime.Size = New System.Drawing.Size(206, 16)
        Me.Lb_SyncTime.TabIndex = 27
        Me.Lb_SyncTime.Text = "Tempo di sincronizzazione (sec):"
        Me.Lb_SyncTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Lb_SyncTime.Visible = false
        '
        'Bu_Server_Save
        '
        Me.Bu_Server_Save.Image = My.Resources.Resources.save_black_16x16
        Me.Bu_Server_Save.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_Server_Save.Location = New System.Drawing.Point(8, 214)
        Me.Bu_Server_Save.Name = "Bu_Server_Save"
        Me.Bu_Server_Save.Size = New System.Drawing.Size(115, 28)
        Me.Bu_Server_Save.TabIndex = 11
        Me.Bu_Server_Save.Text = "Salva"
        Me.Bu_Server_Save.UseVisualStyleBackColor = true
        '
        'Lb_ServerAcceptableUri
        '
        Me.Lb_ServerAcceptableUri.Location = New System.Drawing.Point(6, 158)
        Me.Lb_ServerAcceptableUri.Name = "Lb_ServerAcceptableUri"
        Me.Lb_ServerAcceptableUri.Size = New System.Drawing.Size(77, 16)
        Me.Lb_ServerAcceptableUri.TabIndex = 20
        Me.Lb_ServerAcceptableUri.Text = "Acceptable:"
        Me.Lb_ServerAcceptableUri.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Tb_ServerAcceptableUri
        '
        Me.Tb_ServerAcceptableUri.Location = New System.Drawing.Point(86, 155)
        Me.Tb_ServerAcceptableUri.Name = "Tb_ServerAcceptableUri"
        Me.Tb_ServerAcceptableUri.Size = New System.Drawing.Size(265, 22)
        Me.Tb_ServerAcceptableUri.TabIndex = 5
        Me.Tb_ServerAcceptableUri.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Lb_ServerSyncUri
        '
        Me.Lb_ServerSyncUri.Location = New System.Drawing.Point(6, 130)
        Me.Lb_ServerSyncUri.Name = "Lb_ServerSyncUri"
        Me.Lb_ServerSyncUri.Size = New System.Drawing.Size(77, 16)
        Me.Lb_ServerSyncUri.TabIndex = 18
        Me.Lb_ServerSyncUri.Text = "Sync:"
        Me.Lb_ServerSyncUri.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Tb_ServerSyncUri
        '
        Me.Tb_ServerSyncUri.Location = New System.Drawing.Point(86, 127)
        Me.Tb_ServerSyncUri.Name = "Tb_ServerSyncUri"
        Me.Tb_ServerSyncUri.Size = New System.Drawing.Size(265, 22)
        Me.Tb_ServerSyncUri.TabIndex = 4
        Me.Tb_ServerSyncUri.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Lb_ServerCommuteUri
        '
        Me.Lb_ServerCommuteUri.Location = New System.Drawing.Point(6, 102)
        Me.Lb_ServerCommuteUri.Name = "Lb_ServerCommuteUri"
        Me.Lb_ServerCommuteUri.Size = New System.Drawing.Size(77, 16)
        Me.Lb_ServerCommuteUri.TabIndex = 16
        Me.Lb_ServerCommuteUri.Text = "Commute:"
        Me.Lb_ServerCommuteUri.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Tb_ServerCommuteUri
        '
        Me.Tb_ServerCommuteUri.Location = New System.Drawing.Point(86, 99)
        Me.Tb_ServerCommuteUri.Name = "Tb_ServerCommuteUri"
        Me.Tb_ServerCommuteUri.Size = New System.Drawing.Size(265, 22)
        Me.Tb_ServerCommuteUri.TabIndex = 3
        Me.Tb_ServerCommuteUri.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Chb_ServerEnable
        '
        Me.Chb_ServerEnable.AutoSize = true
        Me.Chb_ServerEnable.Location = New System.Drawing.Point(86, 23)
        Me.Chb_ServerEnable.Name = "Chb_ServerEnable"
        Me.Chb_ServerEnable.Size = New System.Drawing.Size(15, 14)
        Me.Chb_ServerEnable.TabIndex = 0
        Me.Chb_ServerEnable.UseVisualStyleBackColor = true
        '
        'Lb_ServerPort
        '
        Me.Lb_ServerPort.Location = New System.Drawing.Point(6, 74)
        Me.Lb_ServerPort.Name = "Lb_ServerPort"
        Me.Lb_ServerPort.Size = New System.Drawing.Size(77, 16)
        Me.Lb_ServerPort.TabIndex = 13
        Me.Lb_ServerPort.Text = "Porta:"
        Me.Lb_ServerPort.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lb_ServerIP
        '
        Me.Lb_ServerIP.Location = New System.Drawing.Point(6, 48)
        Me.Lb_ServerIP.Name = "Lb_ServerIP"
        Me.Lb_ServerIP.Size = New System.Drawing.Size(77, 16)
        Me.Lb_ServerIP.TabIndex = 12
        Me.Lb_ServerIP.Text = "Indirizzo IP:"
        Me.Lb_ServerIP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Tb_ServerPort
        '
        Me.Tb_ServerPort.Location = New System.Drawing.Point(86, 71)
        Me.Tb_ServerPort.Name = "Tb_ServerPort"
        Me.Tb_ServerPort.Size = New System.Drawing.Size(153, 22)
        Me.Tb_ServerPort.TabIndex = 2
        Me.Tb_ServerPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Tb_ServerIP
        '
        Me.Tb_ServerIP.Location = New System.Drawing.Point(86, 45)
        Me.Tb_ServerIP.Name = "Tb_ServerIP"
        Me.Tb_ServerIP.Size = New System.Drawing.Size(153, 22)
        Me.Tb_ServerIP.TabIndex = 1
        Me.Tb_ServerIP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Gb_Relay
        '
        Me.Gb_Relay.Controls.Add(Me.Bu_Relay_Revert)
        Me.Gb_Relay.Controls.Add(Me.Bu_Relay_Save)
        Me.Gb_Relay.Controls.Add(Me.Lb_TamperUse)
        Me.Gb_Relay.Controls.Add(Me.Chb_TamperUse)
        Me.Gb_Relay.Controls.Add(Me.Cb_AlarmSensorType)
        Me.Gb_Relay.Controls.Add(Me.Lb_AlarmSensorType)
        Me.Gb_Relay.Controls.Add(Me.Cb_AlarmSensor)
        Me.Gb_Relay.Controls.Add(Me.Lb_AlarmSensor)
        Me.Gb_Relay.Controls.Add(Me.Lb_HeldOpenPeriodDesc)
        Me.Gb_Relay.Controls.Add(Me.Nud_HeldOpenPeriod)
        Me.Gb_Relay.Controls.Add(Me.Lb_HeldOpenPeriod)
        Me.Gb_Relay.Controls.Add(Me.Cb_DoorSensorType)
        Me.Gb_Relay.Controls.Add(Me.Lb_DoorSensorType)
        Me.Gb_Relay.Controls.Add(Me.Cb_DoorSensor)
        Me.Gb_Relay.Controls.Add(Me.Lb_DoorSensor)
        Me.Gb_Relay.Controls.Add(Me.Cb_RTEType)
        Me.Gb_Relay.Controls.Add(Me.Lb_RTEType)
        Me.Gb_Relay.Controls.Add(Me.Lb_RTE)
        Me.Gb_Relay.Controls.Add(Me.Cb_RTE)
        Me.Gb_Relay.Controls.Add(Me.Lb_DurationDesc)
        Me.Gb_Relay.Controls.Add(Me.Nud_Duration)
        Me.Gb_Relay.Controls.Add(Me.Lb_Duration)
        Me.Gb_Relay.Controls.Add(Me.Lb_DrivenBy)
        Me.Gb_Relay.Controls.Add(Me.Cb_DrivenBy)
        Me.Gb_Relay.Controls.Add(Me.Lb_RelayID)
        Me.Gb_Relay.Controls.Add(Me.Tb_RelayID)
        Me.Gb_Relay.Controls.Add(Me.Lb_Relay)
        Me.Gb_Relay.Controls.Add(Me.Cb_Relay)
        Me.Gb_Relay.Enabled = false
        Me.Gb_Relay.Location = New System.Drawing.Point(8, 14)
        Me.Gb_Relay.Name = "Gb_Relay"
        Me.Gb_Relay.Size = New System.Drawing.Size(425, 382)
        Me.Gb_Relay.TabIndex = 1
        Me.Gb_Relay.TabStop = false
        Me.Gb_Relay.Text = "Parametri contatto Relè"
        '
        'Bu_Relay_Revert
        '
        Me.Bu_Relay_Revert.Image = My.Resources.Resources.undo_black_16x16
        Me.Bu_Relay_Revert.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_Relay_Revert.Location = New System.Drawing.Point(130, 348)
        Me.Bu_Relay_Revert.Name = "Bu_Relay_Revert"
        Me.Bu_Relay_Revert.Size = New System.Drawing.Size(115, 28)
        Me.Bu_Relay_Revert.TabIndex = 29
        Me.Bu_Relay_Revert.Text = "Ripristina"
        Me.Bu_Relay_Revert.UseVisualStyleBackColor = true
        '
        'Bu_Relay_Save
        '
        Me.Bu_Relay_Save.Image = My.Resources.Resources.save_black_16x16
        Me.Bu_Relay_Save.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_Relay_Save.Location = New System.Drawing.Point(9, 348)
        Me.Bu_Relay_Save.Name = "Bu_Relay_Save"
        Me.Bu_Relay_Save.Size = New System.Drawing.Size(115, 28)
        Me.Bu_Relay_Save.TabIndex = 28
        Me.Bu_Relay_Save.Text = "Salva"
        Me.Bu_Relay_Save.UseVisualStyleBackColor = true
        '
        'Lb_TamperUse
        '
        Me.Lb_TamperUse.AutoSize = true
        Me.Lb_TamperUse.Location = New System.Drawing.Point(59, 316)
        Me.Lb_TamperUse.Name = "Lb_TamperUse"
        Me.Lb_TamperUse.Size = New System.Drawing.Size(79, 16)
        Me.Lb_TamperUse.TabIndex = 27
        Me.Lb_TamperUse.Text = "Tamper use:"
        '
        'Chb_TamperUse
        '
        Me.Chb_TamperUse.AutoSize = true
        Me.Chb_TamperUse.Location = New System.Drawing.Point(167, 318)
        Me.Chb_TamperUse.Name = "Chb_TamperUse"
        Me.Chb_TamperUse.Size = New System.Drawing.Size(15, 14)
        Me.Chb_TamperUse.TabIndex = 26
        Me.Chb_TamperUse.UseVisualStyleBackColor = true
        '
        'Cb_AlarmSensorType
        '
        Me.Cb_AlarmSensorType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_AlarmSensorType.FormattingEnabled = true
        Me.Cb_AlarmSensorType.Location = New System.Drawing.Point(167, 287)
        Me.Cb_AlarmSensorType.Name = "Cb_AlarmSensorType"
        Me.Cb_AlarmSensorType.Size = New System.Drawing.Size(130, 24)
        Me.Cb_AlarmSensorType.TabIndex = 25
        '
        'Lb_AlarmSensorType
        '
        Me.Lb_AlarmSensorType.AutoSize = true
        Me.Lb_AlarmSensorType.Location = New System.Drawing.Point(29, 290)
        Me.Lb_AlarmSensorType.Name = "Lb_AlarmSensorType"
        Me.Lb_AlarmSensorType.Size = New System.Drawing.Size(122, 16)
        Me.Lb_AlarmSensorType.TabIndex = 24
        Me.Lb_AlarmSensorType.Text = "Alarm Sensor Type:"
        '
        'Cb_AlarmSensor
        '
        Me.Cb_AlarmSensor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_AlarmSensor.FormattingEnabled = true
        Me.Cb_AlarmSensor.Location = New System.Drawing.Point(167, 260)
        Me.Cb_AlarmSensor.Name = "Cb_AlarmSensor"
        Me.Cb_AlarmSensor.Size = New System.Drawing.Size(130, 24)
        Me.Cb_AlarmSensor.TabIndex = 23
        '
        'Lb_AlarmSensor
        '
        Me.Lb_AlarmSensor.AutoSize = true
        Me.Lb_AlarmSensor.Location = New System.Drawing.Point(53, 263)
        Me.Lb_AlarmSensor.Name = "Lb_AlarmSensor"
        Me.Lb_AlarmSensor.Size = New System.Drawing.Size(91, 16)
        Me.Lb_AlarmSensor.TabIndex = 22
        Me.Lb_AlarmSensor.Text = "Alarm Sensor:"
        '
        'Lb_HeldOpenPeriodDesc
        '
        Me.Lb_HeldOpenPeriodDesc.AutoSize = true
        Me.Lb_HeldOpenPeriodDesc.Location = New System.Drawing.Point(225, 236)
        Me.Lb_HeldOpenPeriodDesc.Name = "Lb_HeldOpenPeriodDesc"
        Me.Lb_HeldOpenPeriodDesc.Size = New System.Drawing.Size(48, 16)
        Me.Lb_HeldOpenPeriodDesc.TabIndex = 21
        Me.Lb_HeldOpenPeriodDesc.Text = "(0-600)"
        '
        'Nud_HeldOpenPeriod
        '
        Me.Nud_HeldOpenPeriod.Location = New System.Drawing.Point(167, 234)
        Me.Nud_HeldOpenPeriod.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.Nud_HeldOpenPeriod.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.Nud_HeldOpenPeriod.Name = "Nud_HeldOpenPeriod"
        Me.Nud_HeldOpenPeriod.Size = New System.Drawing.Size(52, 22)
        Me.Nud_HeldOpenPeriod.TabIndex = 20
        '
        'Lb_HeldOpenPeriod
        '
        Me.Lb_HeldOpenPeriod.AutoSize = true
        Me.Lb_HeldOpenPeriod.Location = New System.Drawing.Point(6, 236)
        Me.Lb_HeldOpenPeriod.Name = "Lb_HeldOpenPeriod"
        Me.Lb_HeldOpenPeriod.Size = New System.Drawing.Size(145, 16)
        Me.Lb_HeldOpenPeriod.TabIndex = 19
        Me.Lb_HeldOpenPeriod.Text = "Held Open Period(Sec):"
        '
        'Cb_DoorSensorType
        '
        Me.Cb_DoorSensorType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_DoorSensorType.FormattingEnabled = true
        Me.Cb_DoorSensorType.Location = New System.Drawing.Point(167, 207)
        Me.Cb_DoorSensorType.Name = "Cb_DoorSensorType"
        Me.Cb_DoorSensorType.Size = New System.Drawing.Size(130, 24)
        Me.Cb_DoorSensorType.TabIndex = 18
        '
        'Lb_DoorSensorType
        '
        Me.Lb_DoorSensorType.AutoSize = true
        Me.Lb_DoorSensorType.Location = New System.Drawing.Point(29, 210)
        Me.Lb_DoorSensorType.Name = "Lb_DoorSensorType"
        Me.Lb_DoorSensorType.Size = New System.Drawing.Size(115, 16)
        Me.Lb_DoorSensorType.TabIndex = 17
        Me.Lb_DoorSensorType.Text = "Door Sensor Type:"
        '
        'Cb_DoorSensor
        '
        Me.Cb_DoorSensor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_DoorSensor.FormattingEnabled = true
        Me.Cb_DoorSensor.Location = New System.Drawing.Point(167, 180)
        Me.Cb_DoorSensor.Name = "Cb_DoorSensor"
        Me.Cb_DoorSensor.Size = New System.Drawing.Size(130, 24)
        Me.Cb_DoorSensor.TabIndex = 16
        '
        'Lb_DoorSensor
        '
        Me.Lb_DoorSensor.AutoSize = true
        Me.Lb_DoorSensor.Location = New System.Drawing.Point(56, 183)
        Me.Lb_DoorSensor.Name = "Lb_DoorSensor"
        Me.Lb_DoorSensor.Size = New System.Drawing.Size(84, 16)
        Me.Lb_DoorSensor.TabIndex = 15
        Me.Lb_DoorSensor.Text = "Door Sensor:"
        '
        'Cb_RTEType
        '
        Me.Cb_RTEType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_RTEType.FormattingEnabled = true
        Me.Cb_RTEType.Location = New System.Drawing.Point(167, 153)
        Me.Cb_RTEType.Name = "Cb_RTEType"
        Me.Cb_RTEType.Size = New System.Drawing.Size(130, 24)
        Me.Cb_RTEType.TabIndex = 14
        '
        'Lb_RTEType
        '
        Me.Lb_RTEType.AutoSize = true
        Me.Lb_RTEType.Location = New System.Drawing.Point(66, 156)
        Me.Lb_RTEType.Name = "Lb_RTEType"
        Me.Lb_RTEType.Size = New System.Drawing.Size(68, 16)
        Me.Lb_RTEType.TabIndex = 13
        Me.Lb_RTEType.Text = "RTE Type:"
        '
        'Lb_RTE
        '
        Me.Lb_RTE.AutoSize = true
        Me.Lb_RTE.Location = New System.Drawing.Point(8, 128)
        Me.Lb_RTE.Name = "Lb_RTE"
        Me.Lb_RTE.Size = New System.Drawing.Size(141, 16)
        Me.Lb_RTE.TabIndex = 12
        Me.Lb_RTE.Text = "Request To Exit (RTE):"
        '
        'Cb_RTE
        '
        Me.Cb_RTE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_RTE.FormattingEnabled = true
        Me.Cb_RTE.Location = New System.Drawing.Point(167, 126)
        Me.Cb_RTE.Name = "Cb_RTE"
        Me.Cb_RTE.Size = New System.Drawing.Size(130, 24)
        Me.Cb_RTE.TabIndex = 11
        '
        'Lb_DurationDesc
        '
        Me.Lb_DurationDesc.AutoSize = true
        Me.Lb_DurationDesc.Location = New System.Drawing.Point(214, 104)
        Me.Lb_DurationDesc.Name = "Lb_DurationDesc"
        Me.Lb_DurationDesc.Size = New System.Drawing.Size(41, 16)
        Me.Lb_DurationDesc.TabIndex = 10
        Me.Lb_DurationDesc.Text = "(0-10)"
        '
        'Nud_Duration
        '
        Me.Nud_Duration.Location = New System.Drawing.Point(167, 100)
        Me.Nud_Duration.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.Nud_Duration.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.Nud_Duration.Name = "Nud_Duration"
        Me.Nud_Duration.Size = New System.Drawing.Size(41, 22)
        Me.Nud_Duration.TabIndex = 9
        '
        'Lb_Duration
        '
        Me.Lb_Duration.AutoSize = true
        Me.Lb_Duration.Location = New System.Drawing.Point(75, 104)
        Me.Lb_Duration.Name = "Lb_Duration"
        Me.Lb_Duration.Size = New System.Drawing.Size(60, 16)
        Me.Lb_Duration.TabIndex = 8
        Me.Lb_Duration.Text = "Duration:"
        '
        'Lb_DrivenBy
        '
        Me.Lb_DrivenBy.AutoSize = true
        Me.Lb_DrivenBy.Location = New System.Drawing.Point(69, 77)
        Me.Lb_DrivenBy.Name = "Lb_DrivenBy"
        Me.Lb_DrivenBy.Size = New System.Drawing.Size(67, 16)
        Me.Lb_DrivenBy.TabIndex = 7
        Me.Lb_DrivenBy.Text = "Driven By:"
        '
        'Cb_DrivenBy
        '
        Me.Cb_DrivenBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_DrivenBy.FormattingEnabled = true
        Me.Cb_DrivenBy.Location = New System.Drawing.Point(167, 73)
        Me.Cb_DrivenBy.Name = "Cb_DrivenBy"
        Me.Cb_DrivenBy.Size = New System.Drawing.Size(130, 24)
        Me.Cb_DrivenBy.TabIndex = 6
        '
        'Lb_RelayID
        '
        Me.Lb_RelayID.AutoSize = true
        Me.Lb_RelayID.Location = New System.Drawing.Point(74, 51)
        Me.Lb_RelayID.Name = "Lb_RelayID"
        Me.Lb_RelayID.Size = New System.Drawing.Size(61, 16)
        Me.Lb_RelayID.TabIndex = 5
        Me.Lb_RelayID.Text = "ID Relay:"
        '
        'Tb_RelayID
        '
        Me.Tb_RelayID.Location = New System.Drawing.Point(167, 48)
        Me.Tb_RelayID.Name = "Tb_RelayID"
        Me.Tb_RelayID.Size = New System.Drawing.Size(130, 22)
        Me.Tb_RelayID.TabIndex = 4
        Me.Tb_RelayID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Lb_Relay
        '
        Me.Lb_Relay.AutoSize = true
        Me.Lb_Relay.Location = New System.Drawing.Point(88, 24)
        Me.Lb_Relay.Name = "Lb_Relay"
        Me.Lb_Relay.Size = New System.Drawing.Size(45, 16)
        Me.Lb_Relay.TabIndex = 3
        Me.Lb_Relay.Text = "Relay:"
        '
        'Cb_Relay
        '
        Me.Cb_Relay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_Relay.FormattingEnabled = true
        Me.Cb_Relay.Location = New System.Drawing.Point(167, 21)
        Me.Cb_Relay.Name = "Cb_Relay"
        Me.Cb_Relay.Size = New System.Drawing.Size(130, 24)
        Me.Cb_Relay.TabIndex = 2
        '
        'Gb_ConfigOptions
        '
        Me.Gb_ConfigOptions.Controls.Add(Me.Button2)
        Me.Gb_ConfigOptions.Controls.Add(Me.Button1)
        Me.Gb_ConfigOptions.Controls.Add(Me.Chb_MotionDetectUse)
        Me.Gb_ConfigOptions.Controls.Add(Me.Label1)
        Me.Gb_ConfigOptions.Controls.Add(Me.Lb_MotionDetectionWaitDesc)
        Me.Gb_ConfigOptions.Controls.Add(Me.Nud_MotionDetectionWait)
        Me.Gb_ConfigOptions.Controls.Add(Me.Lb_MotionDetectionWait)
        Me.Gb_ConfigOptions.Controls.Add(Me.Lb_EnrollNoticeDesc)
        Me.Gb_ConfigOptions.Controls.Add(Me.Nud_EnrollNotice)
        Me.Gb_ConfigOptions.Controls.Add(Me.Lb_EnrollNotice)
        Me.Gb_ConfigOptions.Controls.Add(Me.Lb_UPI)
        Me.Gb_ConfigOptions.Controls.Add(Me.Cb_UserPosInterface)
        Me.Gb_ConfigOptions.Location = New System.Drawing.Point(8, 299)
        Me.Gb_ConfigOptions.Name = "Gb_ConfigOptions"
        Me.Gb_ConfigOptions.Size = New System.Drawing.Size(584, 179)
        Me.Gb_ConfigOptions.TabIndex = 2
        Me.Gb_ConfigOptions.TabStop = false
        Me.Gb_ConfigOptions.Text = "Configurazione"
        '
        'Button2
        '
        Me.Button2.Image = My.Resources.Resources.undo_black_16x16
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.Location = New System.Drawing.Point(130, 147)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(115, 28)
        Me.Button2.TabIndex = 13
        Me.Button2.Text = "Ripristina"
        Me.Button2.UseVisualStyleBackColor = true
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"),System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(9, 147)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(115, 28)
        Me.Button1.TabIndex = 12
        Me.Button1.Text = "Salva"
        Me.Button1.UseVisualStyleBackColor = true
        '
        'Chb_MotionDetectUse
        '
        Me.Chb_MotionDetectUse.AutoSize = true
        Me.Chb_MotionDetectUse.Location = New System.Drawing.Point(190, 88)
        Me.Chb_MotionDetectUse.Name = "Chb_MotionDetectUse"
        Me.Chb_MotionDetectUse.Size = New System.Drawing.Size(15, 14)
        Me.Chb_MotionDetectUse.TabIndex = 9
        Me.Chb_MotionDetectUse.UseVisualStyleBackColor = true
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Location = New System.Drawing.Point(41, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(135, 16)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Motion Detection use:"
        '
        'Lb_MotionDetectionWaitDesc
        '
        Me.Lb_MotionDetectionWaitDesc.AutoSize = true
        Me.Lb_MotionDetectionWaitDesc.Location = New System.Drawing.Point(238, 112)
        Me.Lb_MotionDetectionWaitDesc.Name = "Lb_MotionDetectionWaitDesc"
        Me.Lb_MotionDetectionWaitDesc.Size = New System.Drawing.Size(41, 16)
        Me.Lb_MotionDetectionWaitDesc.TabIndex = 7
        Me.Lb_MotionDetectionWaitDesc.Text = "(0-10)"
        '
        'Nud_MotionDetectionWait
        '
        Me.Nud_MotionDetectionWait.Location = New System.Drawing.Point(190, 110)
        Me.Nud_MotionDetectionWait.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.Nud_MotionDetectionWait.Name = "Nud_MotionDetectionWait"
        Me.Nud_MotionDetectionWait.Size = New System.Drawing.Size(41, 22)
        Me.Nud_MotionDetectionWait.TabIndex = 6
        '
        'Lb_MotionDetectionWait
        '
        Me.Lb_MotionDetectionWait.AutoSize = true
        Me.Lb_MotionDetectionWait.Location = New System.Drawing.Point(10, 114)
        Me.Lb_MotionDetectionWait.Name = "Lb_MotionDetectionWait"
        Me.Lb_MotionDetectionWait.Size = New System.Drawing.Size(166, 16)
        Me.Lb_MotionDetectionWait.TabIndex = 5
        Me.Lb_MotionDetectionWait.Text = "Motion Detection wait time:"
        '
        'Lb_EnrollNoticeDesc
        '
        Me.Lb_EnrollNoticeDesc.AutoSize = true
        Me.Lb_EnrollNoticeDesc.Location = New System.Drawing.Point(238, 60)
        Me.Lb_EnrollNoticeDesc.Name = "Lb_EnrollNoticeDesc"
        Me.Lb_EnrollNoticeDesc.Size = New System.Drawing.Size(34, 16)
        Me.Lb_EnrollNoticeDesc.TabIndex = 4
        Me.Lb_EnrollNoticeDesc.Text = "(0-5)"
        '
        'Nud_EnrollNotice
        '
        Me.Nud_EnrollNotice.Location = New System.Drawing.Point(190, 58)
        Me.Nud_EnrollNotice.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.Nud_EnrollNotice.Name = "Nud_EnrollNotice"
        Me.Nud_EnrollNotice.Size = New System.Drawing.Size(42, 22)
        Me.Nud_EnrollNotice.TabIndex = 3
        '
        'Lb_EnrollNotice
        '
        Me.Lb_EnrollNotice.AutoSize = true
        Me.Lb_EnrollNotice.Location = New System.Drawing.Point(40, 62)
        Me.Lb_EnrollNotice.Name = "Lb_EnrollNotice"
        Me.Lb_EnrollNotice.Size = New System.Drawing.Size(136, 16)
        Me.Lb_EnrollNotice.TabIndex = 2
        Me.Lb_EnrollNotice.Text = "Enroll Notice Timeout:"
        '
        'Lb_UPI
        '
        Me.Lb_UPI.AutoSize = true
        Me.Lb_UPI.Location = New System.Drawing.Point(33, 32)
        Me.Lb_UPI.Name = "Lb_UPI"
        Me.Lb_UPI.Size = New System.Drawing.Size(143, 16)
        Me.Lb_UPI.TabIndex = 1
        Me.Lb_UPI.Text = "User Position Interface:"
        '
        'Cb_UserPosInterface
        '
        Me.Cb_UserPosInterface.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_UserPosInterface.FormattingEnabled = true
        Me.Cb_UserPosInterface.Location = New System.Drawing.Point(190, 29)
        Me.Cb_UserPosInterface.Name = "Cb_UserPosInterface"
        Me.Cb_UserPosInterface.Size = New System.Drawing.Size(145, 24)
        Me.Cb_UserPosInterface.TabIndex = 0
        '
        'Gb_BIO
        '
        Me.Gb_BIO.Controls.Add(Me.Bu_Bio_Revert)
        Me.Gb_BIO.Controls.Add(Me.Bu_Bio_Save)
        Me.Gb_BIO.Controls.Add(Me.Lb_ColorCorrect)
        Me.Gb_BIO.Controls.Add(Me.Chb_ColorCorrect)
        Me.Gb_BIO.Controls.Add(Me.Lb_FakeFace)
        Me.Gb_BIO.Controls.Add(Me.Chb_FakeFace)
        Me.Gb_BIO.Controls.Add(Me.Lb_EnrollAllowEye)
        Me.Gb_BIO.Controls.Add(Me.Chb_EnrollAllowEye)
        Me.Gb_BIO.Controls.Add(Me.Lb_RecogAllowEye)
        Me.Gb_BIO.Controls.Add(Me.Chb_RecogAllowEye)
        Me.Gb_BIO.Controls.Add(Me.Lb_FastRecog)
        Me.Gb_BIO.Controls.Add(Me.Chb_FastRecog)
        Me.Gb_BIO.Controls.Add(Me.Lb_MinDistanceDesc)
        Me.Gb_BIO.Controls.Add(Me.Nud_MinDistance)
        Me.Gb_BIO.Controls.Add(Me.Lb_MinDistance)
        Me.Gb_BIO.Controls.Add(Me.Lb_FAR)
        Me.Gb_BIO.Controls.Add(Me.Cb_FAR)
        Me.Gb_BIO.Controls.Add(Me.Lb_IrisArea)
        Me.Gb_BIO.Controls.Add(Me.Cb_IrisArea)
        Me.Gb_BIO.Controls.Add(Me.Lb_BioSecLevel)
        Me.Gb_BIO.Controls.Add(Me.Cb_BioSecLevel)
        Me.Gb_BIO.Location = New System.Drawing.Point(340, 6)
        Me.Gb_BIO.Name = "Gb_BIO"
        Me.Gb_BIO.Size = New System.Drawing.Size(326, 319)
        Me.Gb_BIO.TabIndex = 2
        Me.Gb_BIO.TabStop = false
        Me.Gb_BIO.Text = "Biometria"
        '
        'Bu_Bio_Revert
        '
        Me.Bu_Bio_Revert.Image = My.Resources.Resources.undo_black_16x16
        Me.Bu_Bio_Revert.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_Bio_Revert.Location = New System.Drawing.Point(127, 285)
        Me.Bu_Bio_Revert.Name = "Bu_Bio_Revert"
        Me.Bu_Bio_Revert.Size = New System.Drawing.Size(115, 28)
        Me.Bu_Bio_Revert.TabIndex = 23
        Me.Bu_Bio_Revert.Text = "Ripristina"
        Me.Bu_Bio_Revert.UseVisualStyleBackColor = true
        '
        'Bu_Bio_Save
        '
        Me.Bu_Bio_Save.Image = CType(resources.GetObject("Bu_Bio_Save.Image"),System.Drawing.Image)
        Me.Bu_Bio_Save.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_Bio_Save.Location = New System.Drawing.Point(6, 285)
        Me.Bu_Bio_Save.Name = "Bu_Bio_Save"
        Me.Bu_Bio_Save.Size = New System.Drawing.Size(115, 28)
        Me.Bu_Bio_Save.TabIndex = 22
        Me.Bu_Bio_Save.Text = "Salva"
        Me.Bu_Bio_Save.UseVisualStyleBackColor = true
        '
        'Lb_ColorCorrect
        '
        Me.Lb_ColorCorrect.AutoSize = true
        Me.Lb_ColorCorrect.Location = New System.Drawing.Point(26, 226)
        Me.Lb_ColorCorrect.Name = "Lb_ColorCorrect"
        Me.Lb_ColorCorrect.Size = New System.Drawing.Size(138, 16)
        Me.Lb_ColorCorrect.TabIndex = 21
        Me.Lb_ColorCorrect.Text = "Face Color Correction:"
        '
        'Chb_ColorCorrect
        '
        Me.Chb_ColorCorrect.AutoSize = true
        Me.Chb_ColorCorrect.Location = New System.Drawing.Point(173, 229)
        Me.Chb_ColorCorrect.Name = "Chb_ColorCorrect"
        Me.Chb_ColorCorrect.Size = New System.Drawing.Size(15, 14)
        Me.Chb_ColorCorrect.TabIndex = 20
        Me.Chb_ColorCorrect.UseVisualStyleBackColor = true
        '
        'Lb_FakeFace
        '
        Me.Lb_FakeFace.AutoSize = true
        Me.Lb_FakeFace.Location = New System.Drawing.Point(90, 203)
        Me.Lb_FakeFace.Name = "Lb_FakeFace"
        Me.Lb_FakeFace.Size = New System.Drawing.Size(74, 16)
        Me.Lb_FakeFace.TabIndex = 19
        Me.Lb_FakeFace.Text = "Fake Face:"
        '
        'Chb_FakeFace
        '
        Me.Chb_FakeFace.AutoSize = true
        Me.Chb_FakeFace.Location = New System.Drawing.Point(173, 206)
        Me.Chb_FakeFace.Name = "Chb_FakeFace"
        Me.Chb_FakeFace.Size = New System.Drawing.Size(15, 14)
        Me.Chb_FakeFace.TabIndex = 18
        Me.Chb_FakeFace.UseVisualStyleBackColor = true
        '
        'Lb_EnrollAllowEye
        '
        Me.Lb_EnrollAllowEye.AutoSize = true
        Me.Lb_EnrollAllowEye.Location = New System.Drawing.Point(18, 180)
        Me.Lb_EnrollAllowEye.Name = "Lb_EnrollAllowEye"
        Me.Lb_EnrollAllowEye.Size = New System.Drawing.Size(146, 16)
        Me.Lb_EnrollAllowEye.TabIndex = 17
        Me.Lb_EnrollAllowEye.Text = "Enroll: Allow Either eye:"
        '
        'Chb_EnrollAllowEye
        '
        Me.Chb_EnrollAllowEye.AutoSize = true
        Me.Chb_EnrollAllowEye.Location = New System.Drawing.Point(173, 183)
        Me.Chb_EnrollAllowEye.Name = "Chb_EnrollAllowEye"
        Me.Chb_EnrollAllowEye.Size = New System.Drawing.Size(15, 14)
        Me.Chb_EnrollAllowEye.TabIndex = 16
        Me.Chb_EnrollAllowEye.UseVisualStyleBackColor = true
        '
        'Lb_RecogAllowEye
        '
        Me.Lb_RecogAllowEye.AutoSize = true
        Me.Lb_RecogAllowEye.Location = New System.Drawing.Point(14, 156)
        Me.Lb_RecogAllowEye.Name = "Lb_RecogAllowEye"
        Me.Lb_RecogAllowEye.Size = New System.Drawing.Size(150, 16)
        Me.Lb_RecogAllowEye.TabIndex = 15
        Me.Lb_RecogAllowEye.Text = "Recog. Allow Either eye:"
        '
        'Chb_RecogAllowEye
        '
        Me.Chb_RecogAllowEye.AutoSize = true
        Me.Chb_RecogAllowEye.Location = New System.Drawing.Point(173, 159)
        Me.Chb_RecogAllowEye.Name = "Chb_RecogAllowEye"
        Me.Chb_RecogAllowEye.Size = New System.Drawing.Size(15, 14)
        Me.Chb_RecogAllowEye.TabIndex = 14
        Me.Chb_RecogAllowEye.UseVisualStyleBackColor = true
        '
        'Lb_FastRecog
        '
        Me.Lb_FastRecog.AutoSize = true
        Me.Lb_FastRecog.Location = New System.Drawing.Point(45, 134)
        Me.Lb_FastRecog.Name = "Lb_FastRecog"
        Me.Lb_FastRecog.Size = New System.Drawing.Size(119, 16)
        Me.Lb_FastRecog.TabIndex = 13
        Me.Lb_FastRecog.Text = "Fast Recog. Mode:"
        '
        'Chb_FastRecog
        '
        Me.Chb_FastRecog.AutoSize = true
        Me.Chb_FastRecog.Location = New System.Drawing.Point(173, 136)
        Me.Chb_FastRecog.Name = "Chb_FastRecog"
        Me.Chb_FastRecog.Size = New System.Drawing.Size(15, 14)
        Me.Chb_FastRecog.TabIndex = 12
        Me.Chb_FastRecog.UseVisualStyleBackColor = true
        '
        'Lb_MinDistanceDesc
        '
        Me.Lb_MinDistanceDesc.AutoSize = true
        Me.Lb_MinDistanceDesc.Location = New System.Drawing.Point(217, 107)
        Me.Lb_MinDistanceDesc.Name = "Lb_MinDistanceDesc"
        Me.Lb_MinDistanceDesc.Size = New System.Drawing.Size(66, 16)
        Me.Lb_MinDistanceDesc.TabIndex = 10
        Me.Lb_MinDistanceDesc.Text = "(30-35cm)"
        '
        'Nud_MinDistance
        '
        Me.Nud_MinDistance.Location = New System.Drawing.Point(170, 105)
        Me.Nud_MinDistance.Maximum = New Decimal(New Integer() {35, 0, 0, 0})
        Me.Nud_MinDistance.Minimum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.Nud_MinDistance.Name = "Nud_MinDistance"
        Me.Nud_MinDistance.Size = New System.Drawing.Size(41, 22)
        Me.Nud_MinDistance.TabIndex = 9
        Me.Nud_MinDistance.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Nud_MinDistance.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'Lb_MinDistance
        '
        Me.Lb_MinDistance.AutoSize = true
        Me.Lb_MinDistance.Location = New System.Drawing.Point(44, 107)
        Me.Lb_MinDistance.Name = "Lb_MinDistance"
        Me.Lb_MinDistance.Size = New System.Drawing.Size(120, 16)
        Me.Lb_MinDistance.TabIndex = 8
        Me.Lb_MinDistance.Text = "Minimum Distance:"
        '
        'Lb_FAR
        '
        Me.Lb_FAR.AutoSize = true
        Me.Lb_FAR.Location = New System.Drawing.Point(127, 80)
        Me.Lb_FAR.Name = "Lb_FAR"
        Me.Lb_FAR.Size = New System.Drawing.Size(37, 16)
        Me.Lb_FAR.TabIndex = 7
        Me.Lb_FAR.Text = "FAR:"
        '
        'Cb_FAR
        '
        Me.Cb_FAR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_FAR.FormattingEnabled = true
        Me.Cb_FAR.Location = New System.Drawing.Point(170, 75)
        Me.Cb_FAR.Name = "Cb_FAR"
        Me.Cb_FAR.Size = New System.Drawing.Size(145, 24)
        Me.Cb_FAR.TabIndex = 6
        '
        'Lb_IrisArea
        '
        Me.Lb_IrisArea.AutoSize = true
        Me.Lb_IrisArea.Location = New System.Drawing.Point(62, 51)
        Me.Lb_IrisArea.Name = "Lb_IrisArea"
        Me.Lb_IrisArea.Size = New System.Drawing.Size(102, 16)
        Me.Lb_IrisArea.TabIndex = 5
        Me.Lb_IrisArea.Text = "Usable Iris area:"
        '
        'Cb_IrisArea
        '
        Me.Cb_IrisArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_IrisArea.FormattingEnabled = true
        Me.Cb_IrisArea.Location = New System.Drawing.Point(170, 48)
        Me.Cb_IrisArea.Name = "Cb_IrisArea"
        Me.Cb_IrisArea.Size = New System.Drawing.Size(145, 24)
        Me.Cb_IrisArea.TabIndex = 4
        '
        'Lb_BioSecLevel
        '
        Me.Lb_BioSecLevel.AutoSize = true
        Me.Lb_BioSecLevel.Location = New System.Drawing.Point(71, 22)
        Me.Lb_BioSecLevel.Name = "Lb_BioSecLevel"
        Me.Lb_BioSecLevel.Size = New System.Drawing.Size(93, 16)
        Me.Lb_BioSecLevel.TabIndex = 3
        Me.Lb_BioSecLevel.Text = "Security Level:"
        '
        'Cb_BioSecLevel
        '
        Me.Cb_BioSecLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_BioSecLevel.FormattingEnabled = true
        Me.Cb_BioSecLevel.Location = New System.Drawing.Point(170, 21)
        Me.Cb_BioSecLevel.Name = "Cb_BioSecLevel"
        Me.Cb_BioSecLevel.Size = New System.Drawing.Size(145, 24)
        Me.Cb_BioSecLevel.TabIndex = 2
        '
        'Gb_Sound
        '
        Me.Gb_Sound.Controls.Add(Me.Button5)
        Me.Gb_Sound.Controls.Add(Me.Button6)
        Me.Gb_Sound.Controls.Add(Me.Lb_MicrophoneVolumeDesc)
        Me.Gb_Sound.Controls.Add(Me.Nud_MicrophoneVolume)
        Me.Gb_Sound.Controls.Add(Me.Lb_MicrophoneVolume)
        Me.Gb_Sound.Controls.Add(Me.Lb_SpeakerVoulmeDesc)
        Me.Gb_Sound.Controls.Add(Me.Nud_SpeakerVoulme)
        Me.Gb_Sound.Controls.Add(Me.Lb_SpeakerVoulme)
        Me.Gb_Sound.Location = New System.Drawing.Point(8, 97)
        Me.Gb_Sound.Name = "Gb_Sound"
        Me.Gb_Sound.Size = New System.Drawing.Size(300, 113)
        Me.Gb_Sound.TabIndex = 1
        Me.Gb_Sound.TabStop = false
        Me.Gb_Sound.Text = "Audio"
        '
        'Button5
        '
        Me.Button5.Image = My.Resources.Resources.undo_black_16x16
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button5.Location = New System.Drawing.Point(127, 81)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(115, 28)
        Me.Button5.TabIndex = 5
        Me.Button5.Text = "Ripristina"
        Me.Button5.UseVisualStyleBackColor = true
        '
        'Button6
        '
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"),System.Drawing.Image)
        Me.Button6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button6.Location = New System.Drawing.Point(6, 81)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(115, 28)
        Me.Button6.TabIndex = 4
        Me.Button6.Text = "Salva"
        Me.Button6.UseVisualStyleBackColor = true
        '
        'Lb_MicrophoneVolumeDesc
        '
        Me.Lb_MicrophoneVolumeDesc.AutoSize = true
        Me.Lb_MicrophoneVolumeDesc.Location = New System.Drawing.Point(198, 58)
        Me.Lb_MicrophoneVolumeDesc.Name = "Lb_MicrophoneVolumeDesc"
        Me.Lb_MicrophoneVolumeDesc.Size = New System.Drawing.Size(41, 16)
        Me.Lb_MicrophoneVolumeDesc.TabIndex = 3
        Me.Lb_MicrophoneVolumeDesc.Text = "(0-10)"
        '
        'Nud_MicrophoneVolume
        '
        Me.Nud_MicrophoneVolume.Location = New System.Drawing.Point(151, 54)
        Me.Nud_MicrophoneVolume.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.Nud_MicrophoneVolume.Name = "Nud_MicrophoneVolume"
        Me.Nud_MicrophoneVolume.Size = New System.Drawing.Size(41, 22)
        Me.Nud_MicrophoneVolume.TabIndex = 2
        '
        'Lb_MicrophoneVolume
        '
        Me.Lb_MicrophoneVolume.AutoSize = true
        Me.Lb_MicrophoneVolume.Location = New System.Drawing.Point(30, 56)
        Me.Lb_MicrophoneVolume.Name = "Lb_MicrophoneVolume"
        Me.Lb_MicrophoneVolume.Size = New System.Drawing.Size(115, 16)
        Me.Lb_MicrophoneVolume.TabIndex = 11
        Me.Lb_MicrophoneVolume.Text = "Volume Microfono:"
        '
        'Lb_SpeakerVoulmeDesc
        '
        Me.Lb_SpeakerVoulmeDesc.AutoSize = true
        Me.Lb_SpeakerVoulmeDesc.Location = New System.Drawing.Point(198, 29)
        Me.Lb_SpeakerVoulmeDesc.Name = "Lb_SpeakerVoulmeDesc"
        Me.Lb_SpeakerVoulmeDesc.Size = New System.Drawing.Size(41, 16)
        Me.Lb_SpeakerVoulmeDesc.TabIndex = 1
        Me.Lb_SpeakerVoulmeDesc.Text = "(0-10)"
        '
        'Nud_SpeakerVoulme
        '
        Me.Nud_SpeakerVoulme.Location = New System.Drawing.Point(151, 25)
        Me.Nud_SpeakerVoulme.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.Nud_SpeakerVoulme.Name = "Nud_SpeakerVoulme"
        Me.Nud_SpeakerVoulme.Size = New System.Drawing.Size(41, 22)
        Me.Nud_SpeakerVoulme.TabIndex = 0
        '
        'Lb_SpeakerVoulme
        '
        Me.Lb_SpeakerVoulme.AutoSize = true
        Me.Lb_SpeakerVoulme.Location = New System.Drawing.Point(55, 27)
        Me.Lb_SpeakerVoulme.Name = "Lb_SpeakerVoulme"
        Me.Lb_SpeakerVoulme.Size = New System.Drawing.Size(90, 16)
        Me.Lb_SpeakerVoulme.TabIndex = 8
        Me.Lb_SpeakerVoulme.Text = "Volume audio:"
        '
        'Gb_Interphone
        '
        Me.Gb_Interphone.Controls.Add(Me.Tb_InterPhoneIP)
        Me.Gb_Interphone.Controls.Add(Me.Bu_Interphone_Save)
        Me.Gb_Interphone.Controls.Add(Me.Bu_Interphone_Revert)
        Me.Gb_Interphone.Controls.Add(Me.Lb_InterPhoneUse)
        Me.Gb_Interphone.Controls.Add(Me.Chb_InterPhoneUse)
        Me.Gb_Interphone.Controls.Add(Me.Lb_InterPhoneIP)
        Me.Gb_Interphone.Enabled = false
        Me.Gb_Interphone.Location = New System.Drawing.Point(8, 427)
        Me.Gb_Interphone.Name = "Gb_Interphone"
        Me.Gb_Interphone.Size = New System.Drawing.Size(300, 106)
        Me.Gb_Interphone.TabIndex = 3
        Me.Gb_Interphone.TabStop = false
        Me.Gb_Interphone.Text = "Interfono"
        '
        'Tb_InterPhoneIP
        '
        Me.Tb_InterPhoneIP.Location = New System.Drawing.Point(125, 41)
        Me.Tb_InterPhoneIP.Name = "Tb_InterPhoneIP"
        Me.Tb_InterPhoneIP.Size = New System.Drawing.Size(153, 22)
        Me.Tb_InterPhoneIP.TabIndex = 1
        Me.Tb_InterPhoneIP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Bu_Interphone_Save
        '
        Me.Bu_Interphone_Save.Image = CType(resources.GetObject("Bu_Interphone_Save.Image"),System.Drawing.Image)
        Me.Bu_Interphone_Save.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_Interphone_Save.Location = New System.Drawing.Point(9, 69)
        Me.Bu_Interphone_Save.Name = "Bu_Interphone_Save"
        Me.Bu_Interphone_Save.Size = New System.Drawing.Size(115, 28)
        Me.Bu_Interphone_Save.TabIndex = 2
        Me.Bu_Interphone_Save.Text = "Salva"
        Me.Bu_Interphone_Save.UseVisualStyleBackColor = true
        '
        'Bu_Interphone_Revert
        '
        Me.Bu_Interphone_Revert.Image = My.Resources.Resources.undo_black_16x16
        Me.Bu_Interphone_Revert.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_Interphone_Revert.Location = New System.Drawing.Point(131, 69)
        Me.Bu_Interphone_Revert.Name = "Bu_Interphone_Revert"
        Me.Bu_Interphone_Revert.Size = New System.Drawing.Size(115, 28)
        Me.Bu_Interphone_Revert.TabIndex = 3
        Me.Bu_Interphone_Revert.Text = "Ripristina"
        Me.Bu_Interphone_Revert.UseVisualStyleBackColor = true
        '
        'Lb_InterPhoneUse
        '
        Me.Lb_InterPhoneUse.AutoSize = true
        Me.Lb_InterPhoneUse.Location = New System.Drawing.Point(5, 19)
        Me.Lb_InterPhoneUse.Name = "Lb_InterPhoneUse"
        Me.Lb_InterPhoneUse.Size = New System.Drawing.Size(116, 16)
        Me.Lb_InterPhoneUse.TabIndex = 29
        Me.Lb_InterPhoneUse.Text = "Uttalizza Interfono:"
        '
        'Chb_InterPhoneUse
        '
        Me.Chb_InterPhoneUse.AutoSize = true
        Me.Chb_InterPhoneUse.Location = New System.Drawing.Point(125, 21)
        Me.Chb_InterPhoneUse.Name = "Chb_InterPhoneUse"
        Me.Chb_InterPhoneUse.Size = New System.Drawing.Size(15, 14)
        Me.Chb_InterPhoneUse.TabIndex = 0
        Me.Chb_InterPhoneUse.UseVisualStyleBackColor = true
        '
        'Lb_InterPhoneIP
        '
        Me.Lb_InterPhoneIP.AutoSize = true
        Me.Lb_InterPhoneIP.Location = New System.Drawing.Point(45, 44)
        Me.Lb_InterPhoneIP.Name = "Lb_InterPhoneIP"
        Me.Lb_InterPhoneIP.Size = New System.Drawing.Size(76, 16)
        Me.Lb_InterPhoneIP.TabIndex = 11
        Me.Lb_InterPhoneIP.Text = "Indirizzo IP:"
        '
        'Gb_Camera
        '
        Me.Gb_Camera.Controls.Add(Me.Cb_PowerLine)
        Me.Gb_Camera.Controls.Add(Me.Label8)
        Me.Gb_Camera.Controls.Add(Me.Bu_Camera_Revert)
        Me.Gb_Camera.Controls.Add(Me.Bu_Camera_Save)
        Me.Gb_Camera.Enabled = false
        Me.Gb_Camera.Location = New System.Drawing.Point(8, 6)
        Me.Gb_Camera.Name = "Gb_Camera"
        Me.Gb_Camera.Size = New System.Drawing.Size(300, 85)
        Me.Gb_Camera.TabIndex = 0
        Me.Gb_Camera.TabStop = false
        Me.Gb_Camera.Text = "Camera"
        '
        'Cb_PowerLine
        '
        Me.Cb_PowerLine.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_PowerLine.FormattingEnabled = true
        Me.Cb_PowerLine.Location = New System.Drawing.Point(157, 19)
        Me.Cb_PowerLine.Name = "Cb_PowerLine"
        Me.Cb_PowerLine.Size = New System.Drawing.Size(122, 24)
        Me.Cb_PowerLine.TabIndex = 0
        '
        'Label8
        '
        Me.Label8.AutoSize = true
        Me.Label8.Location = New System.Drawing.Point(10, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(141, 16)
        Me.Label8.TabIndex = 29
        Me.Label8.Text = "Power Line Frequency:"
        '
        'Bu_Camera_Revert
        '
        Me.Bu_Camera_Revert.Image = My.Resources.Resources.undo_black_16x16
        Me.Bu_Camera_Revert.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_Camera_Revert.Location = New System.Drawing.Point(129, 51)
        Me.Bu_Camera_Revert.Name = "Bu_Camera_Revert"
        Me.Bu_Camera_Revert.Size = New System.Drawing.Size(115, 28)
        Me.Bu_Camera_Revert.TabIndex = 2
        Me.Bu_Camera_Revert.Text = "Ripristina"
        Me.Bu_Camera_Revert.UseVisualStyleBackColor = true
        '
        'Bu_Camera_Save
        '
        Me.Bu_Camera_Save.Image = CType(resources.GetObject("Bu_Camera_Save.Image"),System.Drawing.Image)
        Me.Bu_Camera_Save.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_Camera_Save.Location = New System.Drawing.Point(6, 51)
        Me.Bu_Camera_Save.Name = "Bu_Camera_Save"
        Me.Bu_Camera_Save.Size = New System.Drawing.Size(115, 28)
        Me.Bu_Camera_Save.TabIndex = 1
        Me.Bu_Camera_Save.Text = "Salva"
        Me.Bu_Camera_Save.UseVisualStyleBackColor = true
        '
        'Gb_Display
        '
        Me.Gb_Display.Controls.Add(Me.Cb_F1)
        Me.Gb_Display.Controls.Add(Me.Cb_DateDisplay)
        Me.Gb_Display.Controls.Add(Me.Lb_F5C)
        Me.Gb_Display.Controls.Add(Me.Lb_DateDisplay)
        Me.Gb_Display.Controls.Add(Me.Tb_F4)
        Me.Gb_Display.Controls.Add(Me.Cb_BackLight)
        Me.Gb_Display.Controls.Add(Me.Lb_F2)
        Me.Gb_Display.Controls.Add(Me.Lb_BackLight)
        Me.Gb_Display.Controls.Add(Me.Lb_F1C)
        Me.Gb_Display.Controls.Add(Me.Cb_PopUpTime)
        Me.Gb_Display.Controls.Add(Me.Cb_F5)
        Me.Gb_Display.Controls.Add(Me.Lb_PopUpTime)
        Me.Gb_Display.Controls.Add(Me.Lb_F4)
        Me.Gb_Display.Controls.Add(Me.Cb_WaitTime)
        Me.Gb_Display.Controls.Add(Me.Cb_F4)
        Me.Gb_Display.Controls.Add(Me.Lb_WaitTime)
        Me.Gb_Display.Controls.Add(Me.Lb_F3)
        Me.Gb_Display.Controls.Add(Me.Lb_TimeDisplayPos)
        Me.Gb_Display.Controls.Add(Me.Tb_F2)
        Me.Gb_Display.Controls.Add(Me.Cb_TimeDisplayPos)
        Me.Gb_Display.Controls.Add(Me.Tb_F5)
        Me.Gb_Display.Controls.Add(Me.Chb_UseScreenSaver)
        Me.Gb_Display.Controls.Add(Me.Tb_F1)
        Me.Gb_Display.Controls.Add(Me.Lb_UseScreenSaver)
        Me.Gb_Display.Controls.Add(Me.Tb_F3)
        Me.Gb_Display.Controls.Add(Me.Lb_MenuTimeout)
        Me.Gb_Display.Controls.Add(Me.Lb_F3C)
        Me.Gb_Display.Controls.Add(Me.Cb_MenuTimeout)
        Me.Gb_Display.Controls.Add(Me.Lb_F2C)
        Me.Gb_Display.Controls.Add(Me.Chb_CentralTimer)
        Me.Gb_Display.Controls.Add(Me.Lb_F4C)
        Me.Gb_Display.Controls.Add(Me.Lb_CentralTimer)
        Me.Gb_Display.Controls.Add(Me.Lb_F5)
        Me.Gb_Display.Controls.Add(Me.Lb_VoiceInstruction)
        Me.Gb_Display.Controls.Add(Me.Cb_F2)
        Me.Gb_Display.Controls.Add(Me.Cb_VoiceInstruction)
        Me.Gb_Display.Controls.Add(Me.Cb_F3)
        Me.Gb_Display.Controls.Add(Me.Bu_Display_Revert)
        Me.Gb_Display.Controls.Add(Me.Lb_F1)
        Me.Gb_Display.Controls.Add(Me.Bu_Display_Save)
        Me.Gb_Display.Location = New System.Drawing.Point(8, 6)
        Me.Gb_Display.Name = "Gb_Display"
        Me.Gb_Display.Size = New System.Drawing.Size(584, 288)
        Me.Gb_Display.TabIndex = 1
        Me.Gb_Display.TabStop = false
        Me.Gb_Display.Text = "Display"
        '
        'Cb_F1
        '
        Me.Cb_F1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_F1.FormattingEnabled = true
        Me.Cb_F1.Location = New System.Drawing.Point(414, 12)
        Me.Cb_F1.Name = "Cb_F1"
        Me.Cb_F1.Size = New System.Drawing.Size(147, 24)
        Me.Cb_F1.TabIndex = 27
        '
        'Cb_DateDisplay
        '
        Me.Cb_DateDisplay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_DateDisplay.FormattingEnabled = true
        Me.Cb_DateDisplay.Location = New System.Drawing.Point(151, 223)
        Me.Cb_DateDisplay.Name = "Cb_DateDisplay"
        Me.Cb_DateDisplay.Size = New System.Drawing.Size(116, 24)
        Me.Cb_DateDisplay.TabIndex = 29
        '
        'Lb_F5C
        '
        Me.Lb_F5C.AutoSize = true
        Me.Lb_F5C.Location = New System.Drawing.Point(327, 258)
        Me.Lb_F5C.Name = "Lb_F5C"
        Me.Lb_F5C.Size = New System.Drawing.Size(76, 16)
        Me.Lb_F5C.TabIndex = 41
        Me.Lb_F5C.Text = "F5 Custom:"
        '
        'Lb_DateDisplay
        '
        Me.Lb_DateDisplay.AutoSize = true
        Me.Lb_DateDisplay.Location = New System.Drawing.Point(46, 226)
        Me.Lb_DateDisplay.Name = "Lb_DateDisplay"
        Me.Lb_DateDisplay.Size = New System.Drawing.Size(86, 16)
        Me.Lb_DateDisplay.TabIndex = 28
        Me.Lb_DateDisplay.Text = "Date Display:"
        '
        'Tb_F4
        '
        Me.Tb_F4.Location = New System.Drawing.Point(414, 201)
        Me.Tb_F4.Name = "Tb_F4"
        Me.Tb_F4.Size = New System.Drawing.Size(147, 22)
        Me.Tb_F4.TabIndex = 36
        Me.Tb_F4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Cb_BackLight
        '
        Me.Cb_BackLight.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_BackLight.FormattingEnabled = true
        Me.Cb_BackLight.Location = New System.Drawing.Point(151, 198)
        Me.Cb_BackLight.Name = "Cb_BackLight"
        Me.Cb_BackLight.Size = New System.Drawing.Size(116, 24)
        Me.Cb_BackLight.TabIndex = 27
        '
        'Lb_F2
        '
        Me.Lb_F2.AutoSize = true
        Me.Lb_F2.Location = New System.Drawing.Point(327, 70)
        Me.Lb_F2.Name = "Lb_F2"
        Me.Lb_F2.Size = New System.Drawing.Size(81, 16)
        Me.Lb_F2.TabIndex = 30
        Me.Lb_F2.Text = "F2 Function:"
        '
        'Lb_BackLight
        '
        Me.Lb_BackLight.AutoSize = true
        Me.Lb_BackLight.Location = New System.Drawing.Point(22, 201)
        Me.Lb_BackLight.Name = "Lb_BackLight"
        Me.Lb_BackLight.Size = New System.Drawing.Size(117, 16)
        Me.Lb_BackLight.TabIndex = 26
        Me.Lb_BackLight.Text = "Back light timeout:"
        '
        'Lb_F1C
        '
        Me.Lb_F1C.AutoSize = true
        Me.Lb_F1C.Location = New System.Drawing.Point(327, 42)
        Me.Lb_F1C.Name = "Lb_F1C"
        Me.Lb_F1C.Size = New System.Drawing.Size(76, 16)
        Me.Lb_F1C.TabIndex = 11
        Me.Lb_F1C.Text = "F1 Custom:"
        '
        'Cb_PopUpTime
        '
        Me.Cb_PopUpTime.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_PopUpTime.FormattingEnabled = true
        Me.Cb_PopUpTime.Location = New System.Drawing.Point(151, 171)
        Me.Cb_PopUpTime.Name = "Cb_PopUpTime"
        Me.Cb_PopUpTime.Size = New System.Drawing.Size(116, 24)
        Me.Cb_PopUpTime.TabIndex = 25
        '
        'Cb_F5
        '
        Me.Cb_F5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_F5.FormattingEnabled = true
        Me.Cb_F5.Location = New System.Drawing.Point(414, 228)
        Me.Cb_F5.Name = "Cb_F5"
        Me.Cb_F5.Size = New System.Drawing.Size(147, 24)
        Me.Cb_F5.TabIndex = 43
        '
        'Lb_PopUpTime
        '
        Me.Lb_PopUpTime.AutoSize = true
        Me.Lb_PopUpTime.Location = New System.Drawing.Point(46, 175)
        Me.Lb_PopUpTime.Name = "Lb_PopUpTime"
        Me.Lb_PopUpTime.Size = New System.Drawing.Size(85, 16)
        Me.Lb_PopUpTime.TabIndex = 24
        Me.Lb_PopUpTime.Text = "Pop up Time:"
        '
        'Lb_F4
        '
        Me.Lb_F4.AutoSize = true
        Me.Lb_F4.Location = New System.Drawing.Point(327, 178)
        Me.Lb_F4.Name = "Lb_F4"
        Me.Lb_F4.Size = New System.Drawing.Size(81, 16)
        Me.Lb_F4.TabIndex = 38
        Me.Lb_F4.Text = "F4 Function:"
        '
        'Cb_WaitTime
        '
        Me.Cb_WaitTime.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_WaitTime.FormattingEnabled = true
        Me.Cb_WaitTime.Location = New System.Drawing.Point(151, 146)
        Me.Cb_WaitTime.Name = "Cb_WaitTime"
        Me.Cb_WaitTime.Size = New System.Drawing.Size(116, 24)
        Me.Cb_WaitTime.TabIndex = 23
        '
        'Cb_F4
        '
        Me.Cb_F4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_F4.FormattingEnabled = true
        Me.Cb_F4.Location = New System.Drawing.Point(414, 174)
        Me.Cb_F4.Name = "Cb_F4"
        Me.Cb_F4.Size = New System.Drawing.Size(147, 24)
        Me.Cb_F4.TabIndex = 39
        '
        'Lb_WaitTime
        '
        Me.Lb_WaitTime.AutoSize = true
        Me.Lb_WaitTime.Location = New System.Drawing.Point(59, 148)
        Me.Lb_WaitTime.Name = "Lb_WaitTime"
        Me.Lb_WaitTime.Size = New System.Drawing.Size(68, 16)
        Me.Lb_WaitTime.TabIndex = 22
        Me.Lb_WaitTime.Text = "Wait time:"
        '
        'Lb_F3
        '
        Me.Lb_F3.AutoSize = true
        Me.Lb_F3.Location = New System.Drawing.Point(327, 123)
        Me.Lb_F3.Name = "Lb_F3"
        Me.Lb_F3.Size = New System.Drawing.Size(81, 16)
        Me.Lb_F3.TabIndex = 34
        Me.Lb_F3.Text = "F3 Function:"
        '
        'Lb_TimeDisplayPos
        '
        Me.Lb_TimeDisplayPos.AutoSize = true
        Me.Lb_TimeDisplayPos.Location = New System.Drawing.Point(6, 122)
        Me.Lb_TimeDisplayPos.Name = "Lb_TimeDisplayPos"
        Me.Lb_TimeDisplayPos.Size = New System.Drawing.Size(138, 16)
        Me.Lb_TimeDisplayPos.TabIndex = 17
        Me.Lb_TimeDisplayPos.Text = "Time Display Position:"
        '
        'Tb_F2
        '
        Me.Tb_F2.Location = New System.Drawing.Point(414, 93)
        Me.Tb_F2.Name = "Tb_F2"
        Me.Tb_F2.Size = New System.Drawing.Size(147, 22)
        Me.Tb_F2.TabIndex = 28
        Me.Tb_F2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Cb_TimeDisplayPos
        '
        Me.Cb_TimeDisplayPos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_TimeDisplayPos.FormattingEnabled = true
        Me.Cb_TimeDisplayPos.Location = New System.Drawing.Point(151, 119)
        Me.Cb_TimeDisplayPos.Name = "Cb_TimeDisplayPos"
        Me.Cb_TimeDisplayPos.Size = New System.Drawing.Size(116, 24)
        Me.Cb_TimeDisplayPos.TabIndex = 16
        '
        'Tb_F5
        '
        Me.Tb_F5.Location = New System.Drawing.Point(414, 255)
        Me.Tb_F5.Name = "Tb_F5"
        Me.Tb_F5.Size = New System.Drawing.Size(147, 22)
        Me.Tb_F5.TabIndex = 40
        Me.Tb_F5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Chb_UseScreenSaver
        '
        Me.Chb_UseScreenSaver.AutoSize = true
        Me.Chb_UseScreenSaver.Location = New System.Drawing.Point(151, 100)
        Me.Chb_UseScreenSaver.Name = "Chb_UseScreenSaver"
        Me.Chb_UseScreenSaver.Size = New System.Drawing.Size(15, 14)
        Me.Chb_UseScreenSaver.TabIndex = 15
        Me.Chb_UseScreenSaver.UseVisualStyleBackColor = true
        '
        'Tb_F1
        '
        Me.Tb_F1.Location = New System.Drawing.Point(414, 39)
        Me.Tb_F1.Name = "Tb_F1"
        Me.Tb_F1.Size = New System.Drawing.Size(147, 22)
        Me.Tb_F1.TabIndex = 10
        Me.Tb_F1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Lb_UseScreenSaver
        '
        Me.Lb_UseScreenSaver.AutoSize = true
        Me.Lb_UseScreenSaver.Location = New System.Drawing.Point(21, 99)
        Me.Lb_UseScreenSaver.Name = "Lb_UseScreenSaver"
        Me.Lb_UseScreenSaver.Size = New System.Drawing.Size(110, 16)
        Me.Lb_UseScreenSaver.TabIndex = 14
        Me.Lb_UseScreenSaver.Text = "Use Screensaver:"
        '
        'Tb_F3
        '
        Me.Tb_F3.Location = New System.Drawing.Point(414, 147)
        Me.Tb_F3.Name = "Tb_F3"
        Me.Tb_F3.Size = New System.Drawing.Size(147, 22)
        Me.Tb_F3.TabIndex = 32
        Me.Tb_F3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Lb_MenuTimeout
        '
        Me.Lb_MenuTimeout.AutoSize = true
        Me.Lb_MenuTimeout.Location = New System.Drawing.Point(38, 73)
        Me.Lb_MenuTimeout.Name = "Lb_MenuTimeout"
        Me.Lb_MenuTimeout.Size = New System.Drawing.Size(94, 16)
        Me.Lb_MenuTimeout.TabIndex = 13
        Me.Lb_MenuTimeout.Text = "Menu Timeout:"
        '
        'Lb_F3C
        '
        Me.Lb_F3C.AutoSize = true
        Me.Lb_F3C.Location = New System.Drawing.Point(327, 148)
        Me.Lb_F3C.Name = "Lb_F3C"
        Me.Lb_F3C.Size = New System.Drawing.Size(76, 16)
        Me.Lb_F3C.TabIndex = 33
        Me.Lb_F3C.Text = "F3 Custom:"
        '
        'Cb_MenuTimeout
        '
        Me.Cb_MenuTimeout.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_MenuTimeout.FormattingEnabled = true
        Me.Cb_MenuTimeout.Location = New System.Drawing.Point(151, 70)
        Me.Cb_MenuTimeout.Name = "Cb_MenuTimeout"
        Me.Cb_MenuTimeout.Size = New System.Drawing.Size(116, 24)
        Me.Cb_MenuTimeout.TabIndex = 12
        '
        'Lb_F2C
        '
        Me.Lb_F2C.AutoSize = true
        Me.Lb_F2C.Location = New System.Drawing.Point(327, 95)
        Me.Lb_F2C.Name = "Lb_F2C"
        Me.Lb_F2C.Size = New System.Drawing.Size(76, 16)
        Me.Lb_F2C.TabIndex = 29
        Me.Lb_F2C.Text = "F2 Custom:"
        '
        'Chb_CentralTimer
        '
        Me.Chb_CentralTimer.AutoSize = true
        Me.Chb_CentralTimer.Location = New System.Drawing.Point(151, 50)
        Me.Chb_CentralTimer.Name = "Chb_CentralTimer"
        Me.Chb_CentralTimer.Size = New System.Drawing.Size(15, 14)
        Me.Chb_CentralTimer.TabIndex = 11
        Me.Chb_CentralTimer.UseVisualStyleBackColor = true
        '
        'Lb_F4C
        '
        Me.Lb_F4C.AutoSize = true
        Me.Lb_F4C.Location = New System.Drawing.Point(327, 203)
        Me.Lb_F4C.Name = "Lb_F4C"
        Me.Lb_F4C.Size = New System.Drawing.Size(76, 16)
        Me.Lb_F4C.TabIndex = 37
        Me.Lb_F4C.Text = "F4 Custom:"
        '
        'Lb_CentralTimer
        '
        Me.Lb_CentralTimer.AutoSize = true
        Me.Lb_CentralTimer.Location = New System.Drawing.Point(42, 47)
        Me.Lb_CentralTimer.Name = "Lb_CentralTimer"
        Me.Lb_CentralTimer.Size = New System.Drawing.Size(89, 16)
        Me.Lb_CentralTimer.TabIndex = 10
        Me.Lb_CentralTimer.Text = "Central Timer:"
        '
        'Lb_F5
        '
        Me.Lb_F5.AutoSize = true
        Me.Lb_F5.Location = New System.Drawing.Point(327, 231)
        Me.Lb_F5.Name = "Lb_F5"
        Me.Lb_F5.Size = New System.Drawing.Size(81, 16)
        Me.Lb_F5.TabIndex = 42
        Me.Lb_F5.Text = "F5 Function:"
        '
        'Lb_VoiceInstruction
        '
        Me.Lb_VoiceInstruction.AutoSize = true
        Me.Lb_VoiceInstruction.Location = New System.Drawing.Point(27, 24)
        Me.Lb_VoiceInstruction.Name = "Lb_VoiceInstruction"
        Me.Lb_VoiceInstruction.Size = New System.Drawing.Size(108, 16)
        Me.Lb_VoiceInstruction.TabIndex = 9
        Me.Lb_VoiceInstruction.Text = "Voice Instruction:"
        '
        'Cb_F2
        '
        Me.Cb_F2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_F2.FormattingEnabled = true
        Me.Cb_F2.Location = New System.Drawing.Point(414, 66)
        Me.Cb_F2.Name = "Cb_F2"
        Me.Cb_F2.Size = New System.Drawing.Size(147, 24)
        Me.Cb_F2.TabIndex = 31
        '
        'Cb_VoiceInstruction
        '
        Me.Cb_VoiceInstruction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_VoiceInstruction.FormattingEnabled = true
        Me.Cb_VoiceInstruction.Location = New System.Drawing.Point(151, 19)
        Me.Cb_VoiceInstruction.Name = "Cb_VoiceInstruction"
        Me.Cb_VoiceInstruction.Size = New System.Drawing.Size(116, 24)
        Me.Cb_VoiceInstruction.TabIndex = 8
        '
        'Cb_F3
        '
        Me.Cb_F3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_F3.FormattingEnabled = true
        Me.Cb_F3.Location = New System.Drawing.Point(414, 120)
        Me.Cb_F3.Name = "Cb_F3"
        Me.Cb_F3.Size = New System.Drawing.Size(147, 24)
        Me.Cb_F3.TabIndex = 35
        '
        'Bu_Display_Revert
        '
        Me.Bu_Display_Revert.Image = My.Resources.Resources.undo_black_16x16
        Me.Bu_Display_Revert.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_Display_Revert.Location = New System.Drawing.Point(130, 256)
        Me.Bu_Display_Revert.Name = "Bu_Display_Revert"
        Me.Bu_Display_Revert.Size = New System.Drawing.Size(115, 28)
        Me.Bu_Display_Revert.TabIndex = 7
        Me.Bu_Display_Revert.Text = "Ripristina"
        Me.Bu_Display_Revert.UseVisualStyleBackColor = true
        '
        'Lb_F1
        '
        Me.Lb_F1.AutoSize = true
        Me.Lb_F1.Location = New System.Drawing.Point(327, 15)
        Me.Lb_F1.Name = "Lb_F1"
        Me.Lb_F1.Size = New System.Drawing.Size(81, 16)
        Me.Lb_F1.TabIndex = 26
        Me.Lb_F1.Text = "F1 Function:"
        '
        'Bu_Display_Save
        '
        Me.Bu_Display_Save.Image = CType(resources.GetObject("Bu_Display_Save.Image"),System.Drawing.Image)
        Me.Bu_Display_Save.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_Display_Save.Location = New System.Drawing.Point(9, 256)
        Me.Bu_Display_Save.Name = "Bu_Display_Save"
        Me.Bu_Display_Save.Size = New System.Drawing.Size(115, 28)
        Me.Bu_Display_Save.TabIndex = 6
        Me.Bu_Display_Save.Text = "Salva"
        Me.Bu_Display_Save.UseVisualStyleBackColor = true
        '
        'Gb_Auth
        '
        Me.Gb_Auth.Controls.Add(Me.Cb_TAValue)
        Me.Gb_Auth.Controls.Add(Me.Lb_Value)
        Me.Gb_Auth.Controls.Add(Me.Cb_TAMode)
        Me.Gb_Auth.Controls.Add(Me.Lb_TAMode)
        Me.Gb_Auth.Controls.Add(Me.Lb_OrderInManuelMode)
        Me.Gb_Auth.Controls.Add(Me.Cb_OrderInManuelMode)
        Me.Gb_Auth.Controls.Add(Me.Chb_UsaTA)
        Me.Gb_Auth.Controls.Add(Me.Lb_UseTA)
        Me.Gb_Auth.Controls.Add(Me.Lb_CombinationMode)
        Me.Gb_Auth.Controls.Add(Me.Cb_CombinationMode)
        Me.Gb_Auth.Controls.Add(Me.Lb_StartMode)
        Me.Gb_Auth.Controls.Add(Me.Cb_StartMode)
        Me.Gb_Auth.Controls.Add(Me.Bu_Auth_Revert)
        Me.Gb_Auth.Controls.Add(Me.Bu_Auth_Save)
        Me.Gb_Auth.Location = New System.Drawing.Point(8, 6)
        Me.Gb_Auth.Name = "Gb_Auth"
        Me.Gb_Auth.Size = New System.Drawing.Size(326, 239)
        Me.Gb_Auth.TabIndex = 1
        Me.Gb_Auth.TabStop = false
        Me.Gb_Auth.Text = "Authentication"
        '
        'Cb_TAValue
        '
        Me.Cb_TAValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_TAValue.FormattingEnabled = true
        Me.Cb_TAValue.Location = New System.Drawing.Point(170, 158)
        Me.Cb_TAValue.Name = "Cb_TAValue"
        Me.Cb_TAValue.Size = New System.Drawing.Size(145, 24)
        Me.Cb_TAValue.TabIndex = 25
        '
        'Lb_Value
        '
        Me.Lb_Value.AutoSize = true
        Me.Lb_Value.Location = New System.Drawing.Point(95, 161)
        Me.Lb_Value.Name = "Lb_Value"
        Me.Lb_Value.Size = New System.Drawing.Size(62, 16)
        Me.Lb_Value.TabIndex = 24
        Me.Lb_Value.Text = "TA Value:"
        '
        'Cb_TAMode
        '
        Me.Cb_TAMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_TAMode.FormattingEnabled = true
        Me.Cb_TAMode.Location = New System.Drawing.Point(170, 131)
        Me.Cb_TAMode.Name = "Cb_TAMode"
        Me.Cb_TAMode.Size = New System.Drawing.Size(145, 24)
        Me.Cb_TAMode.TabIndex = 23
        '
        'Lb_TAMode
        '
        Me.Lb_TAMode.AutoSize = true
        Me.Lb_TAMode.Location = New System.Drawing.Point(95, 134)
        Me.Lb_TAMode.Name = "Lb_TAMode"
        Me.Lb_TAMode.Size = New System.Drawing.Size(62, 16)
        Me.Lb_TAMode.TabIndex = 22
        Me.Lb_TAMode.Text = "TA Mode:"
        '
        'Lb_OrderInManuelMode
        '
        Me.Lb_OrderInManuelMode.AutoSize = true
        Me.Lb_OrderInManuelMode.Location = New System.Drawing.Point(17, 107)
        Me.Lb_OrderInManuelMode.Name = "Lb_OrderInManuelMode"
        Me.Lb_OrderInManuelMode.Size = New System.Drawing.Size(140, 16)
        Me.Lb_OrderInManuelMode.TabIndex = 17
        Me.Lb_OrderInManuelMode.Text = "Order In Manuel Mode:"
        '
        'Cb_OrderInManuelMode
        '
        Me.Cb_OrderInManuelMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_OrderInManuelMode.FormattingEnabled = true
        Me.Cb_OrderInManuelMode.Location = New System.Drawing.Point(170, 104)
        Me.Cb_OrderInManuelMode.Name = "Cb_OrderInManuelMode"
        Me.Cb_OrderInManuelMode.Size = New System.Drawing.Size(145, 24)
        Me.Cb_OrderInManuelMode.TabIndex = 16
        '
        'Chb_UsaTA
        '
        Me.Chb_UsaTA.AutoSize = true
        Me.Chb_UsaTA.Location = New System.Drawing.Point(170, 82)
        Me.Chb_UsaTA.Name = "Chb_UsaTA"
        Me.Chb_UsaTA.Size = New System.Drawing.Size(15, 14)
        Me.Chb_UsaTA.TabIndex = 15
        Me.Chb_UsaTA.UseVisualStyleBackColor = true
        '
        'Lb_UseTA
        '
        Me.Lb_UseTA.AutoSize = true
        Me.Lb_UseTA.Location = New System.Drawing.Point(103, 80)
        Me.Lb_UseTA.Name = "Lb_UseTA"
        Me.Lb_UseTA.Size = New System.Drawing.Size(54, 16)
        Me.Lb_UseTA.TabIndex = 14
        Me.Lb_UseTA.Text = "Use TA:"
        '
        'Lb_CombinationMode
        '
        Me.Lb_CombinationMode.AutoSize = true
        Me.Lb_CombinationMode.Location = New System.Drawing.Point(37, 53)
        Me.Lb_CombinationMode.Name = "Lb_CombinationMode"
        Me.Lb_CombinationMode.Size = New System.Drawing.Size(120, 16)
        Me.Lb_CombinationMode.TabIndex = 13
        Me.Lb_CombinationMode.Text = "Combination Mode:"
        '
        'Cb_CombinationMode
        '
        Me.Cb_CombinationMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_CombinationMode.FormattingEnabled = true
        Me.Cb_CombinationMode.Location = New System.Drawing.Point(170, 50)
        Me.Cb_CombinationMode.Name = "Cb_CombinationMode"
        Me.Cb_CombinationMode.Size = New System.Drawing.Size(145, 24)
        Me.Cb_CombinationMode.TabIndex = 12
        '
        'Lb_StartMode
        '
        Me.Lb_StartMode.AutoSize = true
        Me.Lb_StartMode.Location = New System.Drawing.Point(81, 25)
        Me.Lb_StartMode.Name = "Lb_StartMode"
        Me.Lb_StartMode.Size = New System.Drawing.Size(76, 16)
        Me.Lb_StartMode.TabIndex = 9
        Me.Lb_StartMode.Text = "Start Mode:"
        '
        'Cb_StartMode
        '
        Me.Cb_StartMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_StartMode.FormattingEnabled = true
        Me.Cb_StartMode.Location = New System.Drawing.Point(170, 22)
        Me.Cb_StartMode.Name = "Cb_StartMode"
        Me.Cb_StartMode.Size = New System.Drawing.Size(145, 24)
        Me.Cb_StartMode.TabIndex = 8
        '
        'Bu_Auth_Revert
        '
        Me.Bu_Auth_Revert.Image = My.Resources.Resources.undo_black_16x16
        Me.Bu_Auth_Revert.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_Auth_Revert.Location = New System.Drawing.Point(127, 206)
        Me.Bu_Auth_Revert.Name = "Bu_Auth_Revert"
        Me.Bu_Auth_Revert.Size = New System.Drawing.Size(115, 28)
        Me.Bu_Auth_Revert.TabIndex = 7
        Me.Bu_Auth_Revert.Text = "Ripristina"
        Me.Bu_Auth_Revert.UseVisualStyleBackColor = true
        '
        'Bu_Auth_Save
        '
        Me.Bu_Auth_Save.Image = CType(resources.GetObject("Bu_Auth_Save.Image"),System.Drawing.Image)
        Me.Bu_Auth_Save.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_Auth_Save.Location = New System.Drawing.Point(6, 206)
        Me.Bu_Auth_Save.Name = "Bu_Auth_Save"
        Me.Bu_Auth_Save.Size = New System.Drawing.Size(115, 28)
        Me.Bu_Auth_Save.TabIndex = 6
        Me.Bu_Auth_Save.Text = "Salva"
        Me.Bu_Auth_Save.UseVisualStyleBackColor = true
        '
        'Lb_FaceImageLog
        '
        Me.Lb_FaceImageLog.AutoSize = true
        Me.Lb_FaceImageLog.Location = New System.Drawing.Point(37, 61)
        Me.Lb_FaceImageLog.Name = "Lb_FaceImageLog"
        Me.Lb_FaceImageLog.Size = New System.Drawing.Size(101, 16)
        Me.Lb_FaceImageLog.TabIndex = 13
        Me.Lb_FaceImageLog.Text = "Face Image log:"
        '
        'Gb_Group
        '
        Me.Gb_Group.Controls.Add(Me.Cb_WiegandOutputType)
        Me.Gb_Group.Controls.Add(Me.Lb_WiegandOutputType)
        Me.Gb_Group.Controls.Add(Me.Chb_ContRecog)
        Me.Gb_Group.Controls.Add(Me.Lb_ContRecog)
        Me.Gb_Group.Controls.Add(Me.Chb_FaceImageLog)
        Me.Gb_Group.Controls.Add(Me.Cb_MatchTimeout)
        Me.Gb_Group.Controls.Add(Me.Lb_MatchTimeout)
        Me.Gb_Group.Controls.Add(Me.Chb_DualAuth)
        Me.Gb_Group.Controls.Add(Me.Lb_DualAuth)
        Me.Gb_Group.Controls.Add(Me.Chb_IndividualAuth)
        Me.Gb_Group.Controls.Add(Me.Lb_FaceImageLog)
        Me.Gb_Group.Controls.Add(Me.Lb_IndividualAuth)
        Me.Gb_Group.Controls.Add(Me.Bu_Mode_Revert)
        Me.Gb_Group.Controls.Add(Me.Bu_Mode_Save)
        Me.Gb_Group.Location = New System.Drawing.Point(8, 216)
        Me.Gb_Group.Name = "Gb_Group"
        Me.Gb_Group.Size = New System.Drawing.Size(300, 205)
        Me.Gb_Group.TabIndex = 2
        Me.Gb_Group.TabStop = false
        Me.Gb_Group.Text = "Funzionamento"
        '
        'Cb_WiegandOutputType
        '
        Me.Cb_WiegandOutputType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_WiegandOutputType.FormattingEnabled = true
        Me.Cb_WiegandOutputType.Location = New System.Drawing.Point(145, 134)
        Me.Cb_WiegandOutputType.Name = "Cb_WiegandOutputType"
        Me.Cb_WiegandOutputType.Size = New System.Drawing.Size(136, 24)
        Me.Cb_WiegandOutputType.TabIndex = 5
        '
        'Lb_WiegandOutputType
        '
        Me.Lb_WiegandOutputType.AutoSize = true
        Me.Lb_WiegandOutputType.Location = New System.Drawing.Point(1, 137)
        Me.Lb_WiegandOutputType.Name = "Lb_WiegandOutputType"
        Me.Lb_WiegandOutputType.Size = New System.Drawing.Size(137, 16)
        Me.Lb_WiegandOutputType.TabIndex = 38
        Me.Lb_WiegandOutputType.Text = "Wiegand Output Type:"
        '
        'Chb_ContRecog
        '
        Me.Chb_ContRecog.AutoSize = true
        Me.Chb_ContRecog.Location = New System.Drawing.Point(145, 82)
        Me.Chb_ContRecog.Name = "Chb_ContRecog"
        Me.Chb_ContRecog.Size = New System.Drawing.Size(15, 14)
        Me.Chb_ContRecog.TabIndex = 3
        Me.Chb_ContRecog.UseVisualStyleBackColor = true
        '
        'Lb_ContRecog
        '
        Me.Lb_ContRecog.AutoSize = true
        Me.Lb_ContRecog.Location = New System.Drawing.Point(20, 79)
        Me.Lb_ContRecog.Name = "Lb_ContRecog"
        Me.Lb_ContRecog.Size = New System.Drawing.Size(118, 16)
        Me.Lb_ContRecog.TabIndex = 36
        Me.Lb_ContRecog.Text = "Continuous Recog:"
        '
        'Chb_FaceImageLog
        '
        Me.Chb_FaceImageLog.AutoSize = true
        Me.Chb_FaceImageLog.Location = New System.Drawing.Point(145, 61)
        Me.Chb_FaceImageLog.Name = "Chb_FaceImageLog"
        Me.Chb_FaceImageLog.Size = New System.Drawing.Size(15, 14)
        Me.Chb_FaceImageLog.TabIndex = 2
        Me.Chb_FaceImageLog.UseVisualStyleBackColor = true
        '
        'Cb_MatchTimeout
        '
        Me.Cb_MatchTimeout.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_MatchTimeout.FormattingEnabled = true
        Me.Cb_MatchTimeout.Location = New System.Drawing.Point(145, 107)
        Me.Cb_MatchTimeout.Name = "Cb_MatchTimeout"
        Me.Cb_MatchTimeout.Size = New System.Drawing.Size(136, 24)
        Me.Cb_MatchTimeout.TabIndex = 4
        '
        'Lb_MatchTimeout
        '
        Me.Lb_MatchTimeout.AutoSize = true
        Me.Lb_MatchTimeout.Location = New System.Drawing.Point(40, 110)
        Me.Lb_MatchTimeout.Name = "Lb_MatchTimeout"
        Me.Lb_MatchTimeout.Size = New System.Drawing.Size(98, 16)
        Me.Lb_MatchTimeout.TabIndex = 33
        Me.Lb_MatchTimeout.Text = "Match Timeout:"
        '
        'Chb_DualAuth
        '
        Me.Chb_DualAuth.AutoSize = true
        Me.Chb_DualAuth.Location = New System.Drawing.Point(145, 42)
        Me.Chb_DualAuth.Name = "Chb_DualAuth"
        Me.Chb_DualAuth.Size = New System.Drawing.Size(15, 14)
        Me.Chb_DualAuth.TabIndex = 1
        Me.Chb_DualAuth.UseVisualStyleBackColor = true
        '
        'Lb_DualAuth
        '
        Me.Lb_DualAuth.AutoSize = true
        Me.Lb_DualAuth.Location = New System.Drawing.Point(70, 41)
        Me.Lb_DualAuth.Name = "Lb_DualAuth"
        Me.Lb_DualAuth.Size = New System.Drawing.Size(68, 16)
        Me.Lb_DualAuth.TabIndex = 31
        Me.Lb_DualAuth.Text = "Dual Auth:"
        '
        'Chb_IndividualAuth
        '
        Me.Chb_IndividualAuth.AutoSize = true
        Me.Chb_IndividualAuth.Location = New System.Drawing.Point(145, 23)
        Me.Chb_IndividualAuth.Name = "Chb_IndividualAuth"
        Me.Chb_IndividualAuth.Size = New System.Drawing.Size(15, 14)
        Me.Chb_IndividualAuth.TabIndex = 0
        Me.Chb_IndividualAuth.UseVisualStyleBackColor = true
        '
        'Lb_IndividualAuth
        '
        Me.Lb_IndividualAuth.AutoSize = true
        Me.Lb_IndividualAuth.Location = New System.Drawing.Point(44, 22)
        Me.Lb_IndividualAuth.Name = "Lb_IndividualAuth"
        Me.Lb_IndividualAuth.Size = New System.Drawing.Size(94, 16)
        Me.Lb_IndividualAuth.TabIndex = 29
        Me.Lb_IndividualAuth.Text = "Individual Auth:"
        '
        'Bu_Mode_Revert
        '
        Me.Bu_Mode_Revert.Image = My.Resources.Resources.undo_black_16x16
        Me.Bu_Mode_Revert.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_Mode_Revert.Location = New System.Drawing.Point(127, 173)
        Me.Bu_Mode_Revert.Name = "Bu_Mode_Revert"
        Me.Bu_Mode_Revert.Size = New System.Drawing.Size(115, 28)
        Me.Bu_Mode_Revert.TabIndex = 7
        Me.Bu_Mode_Revert.Text = "Ripristina"
        Me.Bu_Mode_Revert.UseVisualStyleBackColor = true
        '
        'Bu_Mode_Save
        '
        Me.Bu_Mode_Save.Image = CType(resources.GetObject("Bu_Mode_Save.Image"),System.Drawing.Image)
        Me.Bu_Mode_Save.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_Mode_Save.Location = New System.Drawing.Point(6, 173)
        Me.Bu_Mode_Save.Name = "Bu_Mode_Save"
        Me.Bu_Mode_Save.Size = New System.Drawing.Size(115, 28)
        Me.Bu_Mode_Save.TabIndex = 6
        Me.Bu_Mode_Save.Text = "Salva"
        Me.Bu_Mode_Save.UseVisualStyleBackColor = true
        '
        'TC_Main
        '
        Me.TC_Main.Controls.Add(Me.Tp_Device)
        Me.TC_Main.Controls.Add(Me.Tp_Auth)
        Me.TC_Main.Controls.Add(Me.Tp_Relay)
        Me.TC_Main.Controls.Add(Me.Tp_Display)
        Me.TC_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TC_Main.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.TC_Main.Location = New System.Drawing.Point(0, 0)
        Me.TC_Main.Name = "TC_Main"
        Me.TC_Main.SelectedIndex = 0
        Me.TC_Main.Size = New System.Drawing.Size(689, 568)
        Me.TC_Main.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TC_Main.TabIndex = 15
        '
        'Tp_Device
        '
        Me.Tp_Device.Controls.Add(Me.Gb_PushCrypt)
        Me.Tp_Device.Controls.Add(Me.Gb_Server)
        Me.Tp_Device.Controls.Add(Me.Gb_Network)
        Me.Tp_Device.Controls.Add(Me.Gb_Group)
        Me.Tp_Device.Controls.Add(Me.Gb_Interphone)
        Me.Tp_Device.Controls.Add(Me.Gb_Sound)
        Me.Tp_Device.Controls.Add(Me.Gb_Camera)
        Me.Tp_Device.Location = New System.Drawing.Point(4, 25)
        Me.Tp_Device.Name = "Tp_Device"
        Me.Tp_Device.Padding = New System.Windows.Forms.Padding(3)
        Me.Tp_Device.Size = New System.Drawing.Size(681, 539)
        Me.Tp_Device.TabIndex = 0
        Me.Tp_Device.Text = "Dispositivo"
        Me.Tp_Device.UseVisualStyleBackColor = true
        '
        'Gb_PushCrypt
        '
        Me.Gb_PushCrypt.Controls.Add(Me.Bu_PushCrypt_Save)
        Me.Gb_PushCrypt.Location = New System.Drawing.Point(314, 442)
        Me.Gb_PushCrypt.Name = "Gb_PushCrypt"
        Me.Gb_PushCrypt.Size = New System.Drawing.Size(359, 91)
        Me.Gb_PushCrypt.TabIndex = 6
        Me.Gb_PushCrypt.TabStop = false
        Me.Gb_PushCrypt.Text = "Chiave di crittografia (Server):"
        '
        'Bu_PushCrypt_Save
        '
        Me.Bu_PushCrypt_Save.Image = My.Resources.Resources.lock_black_32
        Me.Bu_PushCrypt_Save.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_PushCrypt_Save.Location = New System.Drawing.Point(14, 30)
        Me.Bu_PushCrypt_Save.Name = "Bu_PushCrypt_Save"
        Me.Bu_PushCrypt_Save.Size = New System.Drawing.Size(184, 44)
        Me.Bu_PushCrypt_Save.TabIndex = 11
        Me.Bu_PushCrypt_Save.Text = "Genera nuova chiave"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"di crittografia"
        Me.Bu_PushCrypt_Save.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Bu_PushCrypt_Save.UseVisualStyleBackColor = true
        '
        'Tp_Auth
        '
        Me.Tp_Auth.Controls.Add(Me.Gb_BIO)
        Me.Tp_Auth.Controls.Add(Me.Gb_Auth)
        Me.Tp_Auth.Location = New System.Drawing.Point(4, 25)
        Me.Tp_Auth.Name = "Tp_Auth"
        Me.Tp_Auth.Padding = New System.Windows.Forms.Padding(3)
        Me.Tp_Auth.Size = New System.Drawing.Size(681, 539)
        Me.Tp_Auth.TabIndex = 1
        Me.Tp_Auth.Text = "Autenticazione"
        Me.Tp_Auth.UseVisualStyleBackColor = true
        '
        'Tp_Relay
        '
        Me.Tp_Relay.Controls.Add(Me.Gb_Relay)
        Me.Tp_Relay.Location = New System.Drawing.Point(4, 25)
        Me.Tp_Relay.Name = "Tp_Relay"
        Me.Tp_Relay.Size = New System.Drawing.Size(681, 539)
        Me.Tp_Relay.TabIndex = 2
        Me.Tp_Relay.Text = "Relè"
        Me.Tp_Relay.UseVisualStyleBackColor = true
        '
        'Tp_Display
        '
        Me.Tp_Display.Controls.Add(Me.Gb_ConfigOptions)
        Me.Tp_Display.Controls.Add(Me.Gb_Display)
        Me.Tp_Display.Location = New System.Drawing.Point(4, 25)
        Me.Tp_Display.Name = "Tp_Display"
        Me.Tp_Display.Size = New System.Drawing.Size(681, 539)
        Me.Tp_Display.TabIndex = 3
        Me.Tp_Display.Text = "Display"
        Me.Tp_Display.UseVisualStyleBackColor = true
        '
        'frmDevice_CMI_Settings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(689, 568)
        Me.Controls.Add(Me.TC_Main)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmDevice_CMI_Settings"
        Me.ShowIcon = false
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "iRIS - Impostazioni Avanzate"
        Me.Gb_Network.ResumeLayout(false)
        Me.Gb_Network.PerformLayout
        Me.Gb_Server.ResumeLayout(false)
        Me.Gb_Server.PerformLayout
        CType(Me.NUD_SyncTime,System.ComponentModel.ISupportInitialize).EndInit
        Me.Gb_Relay.ResumeLayout(false)
        Me.Gb_Relay.PerformLayout
        CType(Me.Nud_HeldOpenPeriod,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Nud_Duration,System.ComponentModel.ISupportInitialize).EndInit
        Me.Gb_ConfigOptions.ResumeLayout(false)
        Me.Gb_ConfigOptions.PerformLayout
        CType(Me.Nud_MotionDetectionWait,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Nud_EnrollNotice,System.ComponentModel.ISupportInitialize).EndInit
        Me.Gb_BIO.ResumeLayout(false)
        Me.Gb_BIO.PerformLayout
        CType(Me.Nud_MinDistance,System.ComponentModel.ISupportInitialize).EndInit
        Me.Gb_Sound.ResumeLayout(false)
        Me.Gb_Sound.PerformLayout
        CType(Me.Nud_MicrophoneVolume,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Nud_SpeakerVoulme,System.ComponentModel.ISupportInitialize).EndInit
        Me.Gb_Interphone.ResumeLayout(false)
        Me.Gb_Interphone.PerformLayout
        Me.Gb_Camera.ResumeLayout(false)
        Me.Gb_Camera.PerformLayout
        Me.Gb_Display.ResumeLayout(false)
        Me.Gb_Display.PerformLayout
        Me.Gb_Auth.ResumeLayout(false)
        Me.Gb_Auth.PerformLayout
        Me.Gb_Group.ResumeLayout(false)
        Me.Gb_Group.PerformLayout
        Me.TC_Main.ResumeLayout(false)
        Me.Tp_Device.ResumeLayout(false)
        Me.Gb_PushCrypt.ResumeLayout(false)
        Me.Tp_Auth.ResumeLayout(false)
        Me.Tp_Relay.ResumeLayout(false)
        Me.Tp_Display.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub

End Class
