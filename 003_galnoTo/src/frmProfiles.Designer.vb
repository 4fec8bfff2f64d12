<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProfiles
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
    'Non modificarla nell'editor del codice
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pict_bg_Profili = New System.Windows.Forms.PictureBox()
        Me.paProfile = New System.Windows.Forms.Panel()
        Me.pb_privilegi = New System.Windows.Forms.PictureBox()
        Me.la_titolo_profilo = New System.Windows.Forms.Label()
        Me.bu_setPwd = New System.Windows.Forms.Button()
        Me.lPwdAvviso = New System.Windows.Forms.Label()
        Me.bu_salva = New System.Windows.Forms.Button()
        Me.bu_annulla = New System.Windows.Forms.Button()
        Me.la_profilo_protetto = New System.Windows.Forms.Label()
        Me.la_profilo_aperto = New System.Windows.Forms.Label()
        Me.pa_profilo_dati = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cb_profilo_dept = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tb_profilo_nome = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbPrivilegi = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tb_profilo_email = New System.Windows.Forms.TextBox()
        Me.pb_profilo_password = New System.Windows.Forms.PictureBox()
        Me.pb_profilo_aperto = New System.Windows.Forms.PictureBox()
        Me.rb_profilo_password = New System.Windows.Forms.RadioButton()
        Me.rb_profilo_aperto = New System.Windows.Forms.RadioButton()
        Me.bu_profili_elimina = New System.Windows.Forms.Button()
        Me.bu_profili_nuovo = New System.Windows.Forms.Button()
        Me.lwProfiles = New System.Windows.Forms.ListView()
        Me.labModAccesso = New System.Windows.Forms.Label()
        Me.bu_profili_remoti = New System.Windows.Forms.Button()
        Me.tipProfiles = New System.Windows.Forms.ToolTip(Me.components)
        Me.pa_lw_profiles = New System.Windows.Forms.Panel()
        Me.pa_tutto = New System.Windows.Forms.Panel()
        Me.pPlus_off = New System.Windows.Forms.Panel()
        Me.linkPlus = New System.Windows.Forms.LinkLabel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.la_avviso_trial_plus = New System.Windows.Forms.Label()
        Me.pPlus_ontrial = New System.Windows.Forms.Panel()
        CType(Me.pict_bg_Profili, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.paProfile.SuspendLayout()
        CType(Me.pb_privilegi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pa_profilo_dati.SuspendLayout()
        CType(Me.pb_profilo_password, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_profilo_aperto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pa_lw_profiles.SuspendLayout()
        Me.pa_tutto.SuspendLayout()
        Me.pPlus_off.SuspendLayout()
        Me.pPlus_ontrial.SuspendLayout()
        Me.SuspendLayout()
        '
        'pict_bg_Profili
        '
        Me.pict_bg_Profili.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pict_bg_Profili.BackColor = System.Drawing.Color.Transparent
        Me.pict_bg_Profili.Image = My.Resources.Resources.security_96
        Me.pict_bg_Profili.Location = New System.Drawing.Point(815, 10)
        Me.pict_bg_Profili.Name = "pict_bg_Profili"
        Me.pict_bg_Profili.Size = New System.Drawing.Size(96, 96)
        Me.pict_bg_Profili.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pict_bg_Profili.TabIndex = 5
        Me.pict_bg_Profili.TabStop = False
        '
        'paProfile
        '
        Me.paProfile.AutoScroll = True
        Me.paProfile.BackColor = System.Drawing.Color.Transparent
        Me.paProfile.BackgroundImage = My.Resources.Resources.bg_azure_trasp30
        Me.paProfile.Controls.Add(Me.pb_privilegi)
        Me.paProfile.Controls.Add(Me.la_titolo_profilo)
        Me.paProfile.Controls.Add(Me.bu_setPwd)
        Me.paProfile.Controls.Add(Me.lPwdAvviso)
        Me.paProfile.Controls.Add(Me.bu_salva)
        Me.paProfile.Controls.Add(Me.bu_annulla)
        Me.paProfile.Controls.Add(Me.la_profilo_protetto)
        Me.paProfile.Controls.Add(Me.la_profilo_aperto)
        Me.paProfile.Controls.Add(Me.pa_profilo_dati)
        Me.paProfile.Controls.Add(Me.pb_profilo_password)
        Me.paProfile.Controls.Add(Me.pb_profilo_aperto)
        Me.paProfile.Controls.Add(Me.rb_profilo_password)
        Me.paProfile.Controls.Add(Me.rb_profilo_aperto)
        Me.paProfile.Enabled = False
        Me.paProfile.Location = New System.Drawing.Point(370, 121)
        Me.paProfile.Name = "paProfile"
        Me.paProfile.Size = New System.Drawing.Size(434, 377)
        Me.paProfile.TabIndex = 3
        Me.paProfile.Visible = False
        '
        'pb_privilegi
        '
        Me.pb_privilegi.Location = New System.Drawing.Point(336, 77)
        Me.pb_privilegi.Name = "pb_privilegi"
        Me.pb_privilegi.Size = New System.Drawing.Size(24, 24)
        Me.pb_privilegi.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pb_privilegi.TabIndex = 118
        Me.pb_privilegi.TabStop = False
        '
        'la_titolo_profilo
        '
        Me.la_titolo_profilo.AutoSize = True
        Me.la_titolo_profilo.BackColor = System.Drawing.Color.Transparent
        Me.la_titolo_profilo.Font = New System.Drawing.Font("DaxCondensed", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_titolo_profilo.Location = New System.Drawing.Point(2, 8)
        Me.la_titolo_profilo.Name = "la_titolo_profilo"
        Me.la_titolo_profilo.Size = New System.Drawing.Size(126, 24)
        Me.la_titolo_profilo.TabIndex = 117
        Me.la_titolo_profilo.Text = "[Titolo_Profilo]"
        '
        'bu_setPwd
        '
        Me.bu_setPwd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bu_setPwd.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_setPwd.Image = My.Resources.Resources.password_3_32x32
        Me.bu_setPwd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bu_setPwd.Location = New System.Drawing.Point(225, 301)
        Me.bu_setPwd.Name = "bu_setPwd"
        Me.bu_setPwd.Size = New System.Drawing.Size(188, 42)
        Me.bu_setPwd.TabIndex = 4
        Me.bu_setPwd.Text = "Imposta Password..."
        Me.bu_setPwd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bu_setPwd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bu_setPwd.UseVisualStyleBackColor = True
        '
        'lPwdAvviso
        '
        Me.lPwdAvviso.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lPwdAvviso.BackColor = System.Drawing.Color.Transparent
        Me.lPwdAvviso.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lPwdAvviso.ForeColor = System.Drawing.Color.Indigo
        Me.lPwdAvviso.Location = New System.Drawing.Point(16, 350)
        Me.lPwdAvviso.Name = "lPwdAvviso"
        Me.lPwdAvviso.Size = New System.Drawing.Size(406, 22)
        Me.lPwdAvviso.TabIndex = 112
        Me.lPwdAvviso.Text = "<avviso>"
        Me.lPwdAvviso.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'bu_salva
        '
        Me.bu_salva.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bu_salva.Image = My.Resources.Resources.save_black
        Me.bu_salva.Location = New System.Drawing.Point(341, 3)
        Me.bu_salva.Name = "bu_salva"
        Me.bu_salva.Size = New System.Drawing.Size(42, 42)
        Me.bu_salva.TabIndex = 11
        Me.tipProfiles.SetToolTip(Me.bu_salva, "Salva profilo")
        Me.bu_salva.UseVisualStyleBackColor = True
        '
        'bu_annulla
        '
        Me.bu_annulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bu_annulla.Image = My.Resources.Resources.reset_black_32x32
        Me.bu_annulla.Location = New System.Drawing.Point(389, 3)
        Me.bu_annulla.Name = "bu_annulla"
        Me.bu_annulla.Size = New System.Drawing.Size(42, 42)
        Me.bu_annulla.TabIndex = 12
        Me.tipProfiles.SetToolTip(Me.bu_annulla, "Ricarica profilo")
        Me.bu_annulla.UseVisualStyleBackColor = True
        '
        'la_profilo_protetto
        '
        Me.la_profilo_protetto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.la_profilo_protetto.AutoSize = True
        Me.la_profilo_protetto.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_profilo_protetto.Location = New System.Drawing.Point(144, 278)
        Me.la_profilo_protetto.Name = "la_profilo_protetto"
        Me.la_profilo_protetto.Size = New System.Drawing.Size(106, 18)
        Me.la_profilo_protetto.TabIndex = 14
        Me.la_profilo_protetto.Text = "Profilo protetto"
        '
        'la_profilo_aperto
        '
        Me.la_profilo_aperto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.la_profilo_aperto.AutoSize = True
        Me.la_profilo_aperto.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_profilo_aperto.Location = New System.Drawing.Point(17, 278)
        Me.la_profilo_aperto.Name = "la_profilo_aperto"
        Me.la_profilo_aperto.Size = New System.Drawing.Size(96, 18)
        Me.la_profilo_aperto.TabIndex = 9
        Me.la_profilo_aperto.Text = "Profilo aperto"
        '
        'pa_profilo_dati
        '
        Me.pa_profilo_dati.BackColor = System.Drawing.Color.Transparent
        Me.pa_profilo_dati.Controls.Add(Me.Label4)
        Me.pa_profilo_dati.Controls.Add(Me.cb_profilo_dept)
        Me.pa_profilo_dati.Controls.Add(Me.Label2)
        Me.pa_profilo_dati.Controls.Add(Me.tb_profilo_nome)
        Me.pa_profilo_dati.Controls.Add(Me.Label1)
        Me.pa_profilo_dati.Controls.Add(Me.cbPrivilegi)
        Me.pa_profilo_dati.Controls.Add(Me.Label3)
        Me.pa_profilo_dati.Controls.Add(Me.tb_profilo_email)
        Me.pa_profilo_dati.Location = New System.Drawing.Point(1, 46)
        Me.pa_profilo_dati.Name = "pa_profilo_dati"
        Me.pa_profilo_dati.Size = New System.Drawing.Size(330, 224)
        Me.pa_profilo_dati.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(7, 174)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(160, 18)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Autorizzazione Reparto"
        '
        'cb_profilo_dept
        '
        Me.cb_profilo_dept.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_profilo_dept.FormattingEnabled = True
        Me.cb_profilo_dept.Location = New System.Drawing.Point(10, 193)
        Me.cb_profilo_dept.Name = "cb_profilo_dept"
        Me.cb_profilo_dept.Size = New System.Drawing.Size(317, 24)
        Me.cb_profilo_dept.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 18)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Privilegi"
        '
        'tb_profilo_nome
        '
        Me.tb_profilo_nome.Location = New System.Drawing.Point(10, 88)
        Me.tb_profilo_nome.MaxLength = 125
        Me.tb_profilo_nome.Name = "tb_profilo_nome"
        Me.tb_profilo_nome.Size = New System.Drawing.Size(317, 22)
        Me.tb_profilo_nome.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 68)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 18)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Nome Profilo"
        '
        'cbPrivilegi
        '
        Me.cbPrivilegi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPrivilegi.FormattingEnabled = True
        Me.cbPrivilegi.Location = New System.Drawing.Point(10, 31)
        Me.cbPrivilegi.Name = "cbPrivilegi"
        Me.cbPrivilegi.Size = New System.Drawing.Size(317, 24)
        Me.cbPrivilegi.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(7, 121)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 18)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Indirizzo Email"
        '
        'tb_profilo_email
        '
        Me.tb_profilo_email.Location = New System.Drawing.Point(10, 140)
        Me.tb_profilo_email.MaxLength = 125
        Me.tb_profilo_email.Name = "tb_profilo_email"
        Me.tb_profilo_email.Size = New System.Drawing.Size(317, 22)
        Me.tb_profilo_email.TabIndex = 3
        '
        'pb_profilo_password
        '
        Me.pb_profilo_password.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pb_profilo_password.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pb_profilo_password.Image = My.Resources.Resources.lock_closed_48
        Me.pb_profilo_password.Location = New System.Drawing.Point(167, 299)
        Me.pb_profilo_password.Name = "pb_profilo_password"
        Me.pb_profilo_password.Size = New System.Drawing.Size(48, 48)
        Me.pb_profilo_password.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pb_profilo_password.TabIndex = 12
        Me.pb_profilo_password.TabStop = False
        Me.tipProfiles.SetToolTip(Me.pb_profilo_password, "Profilo protetto con password")
        '
        'pb_profilo_aperto
        '
        Me.pb_profilo_aperto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pb_profilo_aperto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pb_profilo_aperto.Image = My.Resources.Resources.lock_open_48
        Me.pb_profilo_aperto.Location = New System.Drawing.Point(40, 299)
        Me.pb_profilo_aperto.Name = "pb_profilo_aperto"
        Me.pb_profilo_aperto.Size = New System.Drawing.Size(48, 48)
        Me.pb_profilo_aperto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pb_profilo_aperto.TabIndex = 11
        Me.pb_profilo_aperto.TabStop = False
        Me.tipProfiles.SetToolTip(Me.pb_profilo_aperto, "Profilo aperto")
        '
        'rb_profilo_password
        '
        Me.rb_profilo_password.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rb_profilo_password.AutoSize = True
        Me.rb_profilo_password.Location = New System.Drawing.Point(147, 315)
        Me.rb_profilo_password.Name = "rb_profilo_password"
        Me.rb_profilo_password.Size = New System.Drawing.Size(14, 13)
        Me.rb_profilo_password.TabIndex = 3
        Me.rb_profilo_password.TabStop = True
        Me.rb_profilo_password.UseVisualStyleBackColor = True
        '
        'rb_profilo_aperto
        '
        Me.rb_profilo_aperto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rb_profilo_aperto.AutoSize = True
        Me.rb_profilo_aperto.Location = New System.Drawing.Point(20, 315)
        Me.rb_profilo_aperto.Name = "rb_profilo_aperto"
        Me.rb_profilo_aperto.Size = New System.Drawing.Size(14, 13)
        Me.rb_profilo_aperto.TabIndex = 2
        Me.rb_profilo_aperto.TabStop = True
        Me.rb_profilo_aperto.UseVisualStyleBackColor = True
        '
        'bu_profili_elimina
        '
        Me.bu_profili_elimina.Image = My.Resources.Resources.del_black
        Me.bu_profili_elimina.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bu_profili_elimina.Location = New System.Drawing.Point(113, 5)
        Me.bu_profili_elimina.Name = "bu_profili_elimina"
        Me.bu_profili_elimina.Size = New System.Drawing.Size(102, 63)
        Me.bu_profili_elimina.TabIndex = 2
        Me.bu_profili_elimina.Text = "Rimuovi profilo"
        Me.bu_profili_elimina.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bu_profili_elimina.UseVisualStyleBackColor = True
        '
        'bu_profili_nuovo
        '
        Me.bu_profili_nuovo.Image = My.Resources.Resources.user_add_black
        Me.bu_profili_nuovo.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bu_profili_nuovo.Location = New System.Drawing.Point(5, 5)
        Me.bu_profili_nuovo.Name = "bu_profili_nuovo"
        Me.bu_profili_nuovo.Size = New System.Drawing.Size(102, 63)
        Me.bu_profili_nuovo.TabIndex = 1
        Me.bu_profili_nuovo.Text = "Nuovo profilo"
        Me.bu_profili_nuovo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bu_profili_nuovo.UseVisualStyleBackColor = True
        '
        'lwProfiles
        '
        Me.lwProfiles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lwProfiles.HideSelection = False
        Me.lwProfiles.Location = New System.Drawing.Point(5, 74)
        Me.lwProfiles.Name = "lwProfiles"
        Me.lwProfiles.Size = New System.Drawing.Size(343, 371)
        Me.lwProfiles.TabIndex = 3
        Me.lwProfiles.UseCompatibleStateImageBehavior = False
        '
        'labModAccesso
        '
        Me.labModAccesso.AutoSize = True
        Me.labModAccesso.BackColor = System.Drawing.Color.Transparent
        Me.labModAccesso.Font = New System.Drawing.Font("Dax-Regular", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labModAccesso.Location = New System.Drawing.Point(15, 14)
        Me.labModAccesso.Name = "labModAccesso"
        Me.labModAccesso.Size = New System.Drawing.Size(155, 24)
        Me.labModAccesso.TabIndex = 0
        Me.labModAccesso.Text = "Profili di accesso"
        '
        'bu_profili_remoti
        '
        Me.bu_profili_remoti.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bu_profili_remoti.BackColor = System.Drawing.Color.Transparent
        Me.bu_profili_remoti.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bu_profili_remoti.FlatAppearance.BorderSize = 0
        Me.bu_profili_remoti.FlatAppearance.MouseDownBackColor = System.Drawing.Color.GhostWhite
        Me.bu_profili_remoti.FlatAppearance.MouseOverBackColor = System.Drawing.Color.AliceBlue
        Me.bu_profili_remoti.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bu_profili_remoti.Font = New System.Drawing.Font("Dax-Regular", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_profili_remoti.Image = My.Resources.Resources.cloud_users_64
        Me.bu_profili_remoti.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bu_profili_remoti.Location = New System.Drawing.Point(810, 130)
        Me.bu_profili_remoti.Name = "bu_profili_remoti"
        Me.bu_profili_remoti.Size = New System.Drawing.Size(106, 114)
        Me.bu_profili_remoti.TabIndex = 11
        Me.bu_profili_remoti.Text = "Profili Remoti" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SmartAccess"
        Me.bu_profili_remoti.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bu_profili_remoti.UseVisualStyleBackColor = False
        '
        'pa_lw_profiles
        '
        Me.pa_lw_profiles.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pa_lw_profiles.BackColor = System.Drawing.Color.Transparent
        Me.pa_lw_profiles.Controls.Add(Me.lwProfiles)
        Me.pa_lw_profiles.Controls.Add(Me.bu_profili_elimina)
        Me.pa_lw_profiles.Controls.Add(Me.bu_profili_nuovo)
        Me.pa_lw_profiles.Location = New System.Drawing.Point(10, 47)
        Me.pa_lw_profiles.Name = "pa_lw_profiles"
        Me.pa_lw_profiles.Size = New System.Drawing.Size(353, 451)
        Me.pa_lw_profiles.TabIndex = 12
        '
        'pa_tutto
        '
        Me.pa_tutto.AutoScroll = True
        Me.pa_tutto.BackgroundImage = My.Resources.Resources.bg_logo_white_gray
        Me.pa_tutto.Controls.Add(Me.pa_lw_profiles)
        Me.pa_tutto.Controls.Add(Me.paProfile)
        Me.pa_tutto.Controls.Add(Me.labModAccesso)
        Me.pa_tutto.Controls.Add(Me.bu_profili_remoti)
        Me.pa_tutto.Controls.Add(Me.pict_bg_Profili)
        Me.pa_tutto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pa_tutto.Location = New System.Drawing.Point(0, 58)
        Me.pa_tutto.Name = "pa_tutto"
        Me.pa_tutto.Size = New System.Drawing.Size(920, 501)
        Me.pa_tutto.TabIndex = 13
        '
        'pPlus_off
        '
        Me.pPlus_off.BackColor = System.Drawing.Color.GhostWhite
        Me.pPlus_off.Controls.Add(Me.linkPlus)
        Me.pPlus_off.Controls.Add(Me.Label16)
        Me.pPlus_off.Dock = System.Windows.Forms.DockStyle.Top
        Me.pPlus_off.Location = New System.Drawing.Point(0, 30)
        Me.pPlus_off.Margin = New System.Windows.Forms.Padding(0)
        Me.pPlus_off.Name = "pPlus_off"
        Me.pPlus_off.Size = New System.Drawing.Size(920, 28)
        Me.pPlus_off.TabIndex = 14
        '
        'linkPlus
        '
        Me.linkPlus.AutoSize = True
        Me.linkPlus.Font = New System.Drawing.Font("DaxCondensed", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.linkPlus.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.linkPlus.LinkColor = System.Drawing.Color.SeaGreen
        Me.linkPlus.Location = New System.Drawing.Point(527, 5)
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
        Me.Label16.Size = New System.Drawing.Size(494, 18)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "L'utilizzo dei Profili di accesso è limitato poichè il modulo opzionale TimePro è" & _
    " inattivo"
        '
        'la_avviso_trial_plus
        '
        Me.la_avviso_trial_plus.AutoSize = True
        Me.la_avviso_trial_plus.Font = New System.Drawing.Font("DaxCondensed", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_avviso_trial_plus.ForeColor = System.Drawing.Color.DimGray
        Me.la_avviso_trial_plus.Location = New System.Drawing.Point(5, 7)
        Me.la_avviso_trial_plus.Name = "la_avviso_trial_plus"
        Me.la_avviso_trial_plus.Size = New System.Drawing.Size(390, 18)
        Me.la_avviso_trial_plus.TabIndex = 1
        Me.la_avviso_trial_plus.Text = "State utilizzando la versione di prova del modulo opzionale TimePro"
        '
        'pPlus_ontrial
        '
        Me.pPlus_ontrial.BackColor = System.Drawing.Color.GhostWhite
        Me.pPlus_ontrial.Controls.Add(Me.la_avviso_trial_plus)
        Me.pPlus_ontrial.Dock = System.Windows.Forms.DockStyle.Top
        Me.pPlus_ontrial.Location = New System.Drawing.Point(0, 0)
        Me.pPlus_ontrial.Margin = New System.Windows.Forms.Padding(0)
        Me.pPlus_ontrial.Name = "pPlus_ontrial"
        Me.pPlus_ontrial.Size = New System.Drawing.Size(920, 30)
        Me.pPlus_ontrial.TabIndex = 15
        '
        'frmProfiles
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(920, 559)
        Me.Controls.Add(Me.pa_tutto)
        Me.Controls.Add(Me.pPlus_off)
        Me.Controls.Add(Me.pPlus_ontrial)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmProfiles"
        Me.Text = "frmProfiles"
        CType(Me.pict_bg_Profili, System.ComponentModel.ISupportInitialize).EndInit()
        Me.paProfile.ResumeLayout(False)
        Me.paProfile.PerformLayout()
        CType(Me.pb_privilegi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pa_profilo_dati.ResumeLayout(False)
        Me.pa_profilo_dati.PerformLayout()
        CType(Me.pb_profilo_password, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_profilo_aperto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pa_lw_profiles.ResumeLayout(False)
        Me.pa_tutto.ResumeLayout(False)
        Me.pa_tutto.PerformLayout()
        Me.pPlus_off.ResumeLayout(False)
        Me.pPlus_off.PerformLayout()
        Me.pPlus_ontrial.ResumeLayout(False)
        Me.pPlus_ontrial.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pict_bg_Profili As System.Windows.Forms.PictureBox
    Friend WithEvents paProfile As System.Windows.Forms.Panel
    Friend WithEvents bu_profili_elimina As System.Windows.Forms.Button
    Friend WithEvents bu_profili_nuovo As System.Windows.Forms.Button
    Friend WithEvents lwProfiles As System.Windows.Forms.ListView
    Friend WithEvents labModAccesso As System.Windows.Forms.Label
    Friend WithEvents lPwdAvviso As System.Windows.Forms.Label
    Friend WithEvents bu_setPwd As System.Windows.Forms.Button
    Friend WithEvents bu_profili_remoti As System.Windows.Forms.Button
    Friend WithEvents cbPrivilegi As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tb_profilo_nome As System.Windows.Forms.TextBox
    Friend WithEvents tb_profilo_email As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents rb_profilo_password As System.Windows.Forms.RadioButton
    Friend WithEvents rb_profilo_aperto As System.Windows.Forms.RadioButton
    Friend WithEvents pb_profilo_aperto As System.Windows.Forms.PictureBox
    Friend WithEvents pb_profilo_password As System.Windows.Forms.PictureBox
    Friend WithEvents tipProfiles As System.Windows.Forms.ToolTip
    Friend WithEvents pa_profilo_dati As System.Windows.Forms.Panel
    Friend WithEvents la_profilo_protetto As System.Windows.Forms.Label
    Friend WithEvents la_profilo_aperto As System.Windows.Forms.Label
    Friend WithEvents bu_annulla As System.Windows.Forms.Button
    Friend WithEvents bu_salva As System.Windows.Forms.Button
    Friend WithEvents la_titolo_profilo As System.Windows.Forms.Label
    Friend WithEvents pa_lw_profiles As Panel
    Friend WithEvents pb_privilegi As PictureBox
    Friend WithEvents pa_tutto As Panel
    Friend WithEvents pPlus_off As Panel
    Friend WithEvents linkPlus As LinkLabel
    Friend WithEvents Label16 As Label
    Friend WithEvents la_avviso_trial_plus As Label
    Friend WithEvents pPlus_ontrial As Panel
    Friend WithEvents cb_profilo_dept As ComboBox
    Friend WithEvents Label4 As Label
End Class
