<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmProxy
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.pa_tutto = New System.Windows.Forms.Panel()
        Me.quit = New System.Windows.Forms.Button()
        Me.Bu_Save = New System.Windows.Forms.Button()
        Me.Bu_Test = New System.Windows.Forms.Button()
        Me.Pa_Settings = New System.Windows.Forms.Panel()
        Me.la_title_settings = New System.Windows.Forms.Label()
        Me.nud_port = New System.Windows.Forms.NumericUpDown()
        Me.cb_proxy_bypass_local = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.label3 = New System.Windows.Forms.Label()
        Me.tb_proxy_url = New System.Windows.Forms.TextBox()
        Me.pa_cred_manual = New System.Windows.Forms.Panel()
        Me.tb_proxy_psw = New System.Windows.Forms.TextBox()
        Me.tb_proxy_user = New System.Windows.Forms.TextBox()
        Me.label5 = New System.Windows.Forms.Label()
        Me.label4 = New System.Windows.Forms.Label()
        Me.rb_proxy_cred_manual = New System.Windows.Forms.RadioButton()
        Me.rb_proxy_cred_ad = New System.Windows.Forms.RadioButton()
        Me.rb_proxy_cred_off = New System.Windows.Forms.RadioButton()
        Me.la_title_cred = New System.Windows.Forms.Label()
        Me.la_title = New System.Windows.Forms.Label()
        Me.rb_proxy_on = New System.Windows.Forms.RadioButton()
        Me.rb_proxy_ie = New System.Windows.Forms.RadioButton()
        Me.rb_proxy_off = New System.Windows.Forms.RadioButton()
        Me.pa_tutto.SuspendLayout()
        Me.Pa_Settings.SuspendLayout()
        CType(Me.nud_port, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pa_cred_manual.SuspendLayout()
        Me.SuspendLayout()
        '
        'pa_tutto
        '
        Me.pa_tutto.BackColor = System.Drawing.Color.White
        Me.pa_tutto.Controls.Add(Me.quit)
        Me.pa_tutto.Controls.Add(Me.Bu_Save)
        Me.pa_tutto.Controls.Add(Me.Bu_Test)
        Me.pa_tutto.Controls.Add(Me.Pa_Settings)
        Me.pa_tutto.Controls.Add(Me.la_title)
        Me.pa_tutto.Controls.Add(Me.rb_proxy_on)
        Me.pa_tutto.Controls.Add(Me.rb_proxy_ie)
        Me.pa_tutto.Controls.Add(Me.rb_proxy_off)
        Me.pa_tutto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pa_tutto.Location = New System.Drawing.Point(3, 3)
        Me.pa_tutto.Name = "pa_tutto"
        Me.pa_tutto.Size = New System.Drawing.Size(391, 458)
        Me.pa_tutto.TabIndex = 0
        '
        'quit
        '
        Me.quit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.quit.AutoSize = True
        Me.quit.BackColor = System.Drawing.Color.Transparent
        Me.quit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.quit.FlatAppearance.BorderSize = 0
        Me.quit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.quit.Image = My.Resources.Resources.close
        Me.quit.Location = New System.Drawing.Point(355, 0)
        Me.quit.Name = "quit"
        Me.quit.Size = New System.Drawing.Size(36, 36)
        Me.quit.TabIndex = 101
        Me.quit.UseVisualStyleBackColor = False
        '
        'Bu_Save
        '
        Me.Bu_Save.Enabled = False
        Me.Bu_Save.Image = My.Resources.Resources.save_4_24x24
        Me.Bu_Save.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_Save.Location = New System.Drawing.Point(199, 410)
        Me.Bu_Save.Name = "Bu_Save"
        Me.Bu_Save.Size = New System.Drawing.Size(175, 35)
        Me.Bu_Save.TabIndex = 22
        Me.Bu_Save.Text = "  Applica e Chiudi"
        Me.Bu_Save.UseVisualStyleBackColor = True
        '
        'Bu_Test
        '
        Me.Bu_Test.AutoSize = True
        Me.Bu_Test.FlatAppearance.BorderSize = 0
        Me.Bu_Test.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Bu_Test.Image = My.Resources.Resources.verifica_connessione
        Me.Bu_Test.Location = New System.Drawing.Point(7, 410)
        Me.Bu_Test.Name = "Bu_Test"
        Me.Bu_Test.Size = New System.Drawing.Size(175, 37)
        Me.Bu_Test.TabIndex = 21
        Me.Bu_Test.UseVisualStyleBackColor = False
        '
        'Pa_Settings
        '
        Me.Pa_Settings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Pa_Settings.Controls.Add(Me.la_title_settings)
        Me.Pa_Settings.Controls.Add(Me.nud_port)
        Me.Pa_Settings.Controls.Add(Me.cb_proxy_bypass_local)
        Me.Pa_Settings.Controls.Add(Me.Label6)
        Me.Pa_Settings.Controls.Add(Me.label3)
        Me.Pa_Settings.Controls.Add(Me.tb_proxy_url)
        Me.Pa_Settings.Controls.Add(Me.pa_cred_manual)
        Me.Pa_Settings.Controls.Add(Me.rb_proxy_cred_manual)
        Me.Pa_Settings.Controls.Add(Me.rb_proxy_cred_ad)
        Me.Pa_Settings.Controls.Add(Me.rb_proxy_cred_off)
        Me.Pa_Settings.Controls.Add(Me.la_title_cred)
        Me.Pa_Settings.Enabled = False
        Me.Pa_Settings.Location = New System.Drawing.Point(0, 108)
        Me.Pa_Settings.Name = "Pa_Settings"
        Me.Pa_Settings.Size = New System.Drawing.Size(391, 291)
        Me.Pa_Settings.TabIndex = 4
        '
        'la_title_settings
        '
        Me.la_title_settings.AutoSize = True
        Me.la_title_settings.Font = New System.Drawing.Font("Dax-Regular", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_title_settings.Location = New System.Drawing.Point(3, 6)
        Me.la_title_settings.Name = "la_title_settings"
        Me.la_title_settings.Size = New System.Drawing.Size(136, 21)
        Me.la_title_settings.TabIndex = 21
        Me.la_title_settings.Text = "Parametri Proxy"
        '
        'nud_port
        '
        Me.nud_port.Location = New System.Drawing.Point(317, 52)
        Me.nud_port.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.nud_port.Name = "nud_port"
        Me.nud_port.Size = New System.Drawing.Size(71, 25)
        Me.nud_port.TabIndex = 2
        Me.nud_port.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nud_port.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        Me.nud_port.Value = New Decimal(New Integer() {3128, 0, 0, 0})
        '
        'cb_proxy_bypass_local
        '
        Me.cb_proxy_bypass_local.AutoSize = True
        Me.cb_proxy_bypass_local.Checked = True
        Me.cb_proxy_bypass_local.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_proxy_bypass_local.Location = New System.Drawing.Point(7, 83)
        Me.cb_proxy_bypass_local.Name = "cb_proxy_bypass_local"
        Me.cb_proxy_bypass_local.Size = New System.Drawing.Size(146, 21)
        Me.cb_proxy_bypass_local.TabIndex = 3
        Me.cb_proxy_bypass_local.Text = "BypassProxyOnLocal"
        Me.cb_proxy_bypass_local.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(314, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(74, 17)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Server port"
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(9, 32)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(64, 17)
        Me.label3.TabIndex = 18
        Me.label3.Text = "Server url"
        '
        'tb_proxy_url
        '
        Me.tb_proxy_url.Location = New System.Drawing.Point(7, 52)
        Me.tb_proxy_url.MaxLength = 255
        Me.tb_proxy_url.Name = "tb_proxy_url"
        Me.tb_proxy_url.Size = New System.Drawing.Size(303, 25)
        Me.tb_proxy_url.TabIndex = 1
        '
        'pa_cred_manual
        '
        Me.pa_cred_manual.Controls.Add(Me.tb_proxy_psw)
        Me.pa_cred_manual.Controls.Add(Me.tb_proxy_user)
        Me.pa_cred_manual.Controls.Add(Me.label5)
        Me.pa_cred_manual.Controls.Add(Me.label4)
        Me.pa_cred_manual.Enabled = False
        Me.pa_cred_manual.Location = New System.Drawing.Point(8, 207)
        Me.pa_cred_manual.Name = "pa_cred_manual"
        Me.pa_cred_manual.Size = New System.Drawing.Size(381, 78)
        Me.pa_cred_manual.TabIndex = 8
        '
        'tb_proxy_psw
        '
        Me.tb_proxy_psw.Location = New System.Drawing.Point(45, 41)
        Me.tb_proxy_psw.MaxLength = 128
        Me.tb_proxy_psw.Name = "tb_proxy_psw"
        Me.tb_proxy_psw.Size = New System.Drawing.Size(325, 25)
        Me.tb_proxy_psw.TabIndex = 3
        Me.tb_proxy_psw.UseSystemPasswordChar = True
        '
        'tb_proxy_user
        '
        Me.tb_proxy_user.Location = New System.Drawing.Point(45, 12)
        Me.tb_proxy_user.MaxLength = 128
        Me.tb_proxy_user.Name = "tb_proxy_user"
        Me.tb_proxy_user.Size = New System.Drawing.Size(325, 25)
        Me.tb_proxy_user.TabIndex = 2
        '
        'label5
        '
        Me.label5.AutoSize = True
        Me.label5.Location = New System.Drawing.Point(9, 44)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(30, 17)
        Me.label5.TabIndex = 1
        Me.label5.Text = "Psw"
        '
        'label4
        '
        Me.label4.AutoSize = True
        Me.label4.Location = New System.Drawing.Point(4, 15)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(35, 17)
        Me.label4.TabIndex = 0
        Me.label4.Text = "User"
        '
        'rb_proxy_cred_manual
        '
        Me.rb_proxy_cred_manual.AutoSize = True
        Me.rb_proxy_cred_manual.Location = New System.Drawing.Point(8, 180)
        Me.rb_proxy_cred_manual.Name = "rb_proxy_cred_manual"
        Me.rb_proxy_cred_manual.Size = New System.Drawing.Size(145, 21)
        Me.rb_proxy_cred_manual.TabIndex = 7
        Me.rb_proxy_cred_manual.Text = "Specifica Credenziali"
        Me.rb_proxy_cred_manual.UseVisualStyleBackColor = True
        '
        'rb_proxy_cred_ad
        '
        Me.rb_proxy_cred_ad.AutoSize = True
        Me.rb_proxy_cred_ad.Location = New System.Drawing.Point(8, 158)
        Me.rb_proxy_cred_ad.Name = "rb_proxy_cred_ad"
        Me.rb_proxy_cred_ad.Size = New System.Drawing.Size(303, 21)
        Me.rb_proxy_cred_ad.TabIndex = 6
        Me.rb_proxy_cred_ad.Text = "Usa Credenziali Predefinite dell'utente Windows"
        Me.rb_proxy_cred_ad.UseVisualStyleBackColor = True
        '
        'rb_proxy_cred_off
        '
        Me.rb_proxy_cred_off.AutoSize = True
        Me.rb_proxy_cred_off.Checked = True
        Me.rb_proxy_cred_off.Location = New System.Drawing.Point(8, 136)
        Me.rb_proxy_cred_off.Name = "rb_proxy_cred_off"
        Me.rb_proxy_cred_off.Size = New System.Drawing.Size(146, 21)
        Me.rb_proxy_cred_off.TabIndex = 5
        Me.rb_proxy_cred_off.TabStop = True
        Me.rb_proxy_cred_off.Text = "Nessuna credenziale"
        Me.rb_proxy_cred_off.UseVisualStyleBackColor = True
        '
        'la_title_cred
        '
        Me.la_title_cred.AutoSize = True
        Me.la_title_cred.Font = New System.Drawing.Font("Dax-Regular", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_title_cred.Location = New System.Drawing.Point(3, 112)
        Me.la_title_cred.Name = "la_title_cred"
        Me.la_title_cred.Size = New System.Drawing.Size(146, 21)
        Me.la_title_cred.TabIndex = 4
        Me.la_title_cred.Text = "Credenziali Proxy"
        '
        'la_title
        '
        Me.la_title.AutoSize = True
        Me.la_title.Font = New System.Drawing.Font("Dax-Regular", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_title.Location = New System.Drawing.Point(3, 8)
        Me.la_title.Name = "la_title"
        Me.la_title.Size = New System.Drawing.Size(54, 21)
        Me.la_title.TabIndex = 3
        Me.la_title.Text = "Proxy"
        '
        'rb_proxy_on
        '
        Me.rb_proxy_on.AutoSize = True
        Me.rb_proxy_on.Location = New System.Drawing.Point(8, 81)
        Me.rb_proxy_on.Name = "rb_proxy_on"
        Me.rb_proxy_on.Size = New System.Drawing.Size(210, 21)
        Me.rb_proxy_on.TabIndex = 2
        Me.rb_proxy_on.Text = "Attivo (configurazione manuale)"
        Me.rb_proxy_on.UseVisualStyleBackColor = True
        '
        'rb_proxy_ie
        '
        Me.rb_proxy_ie.AutoSize = True
        Me.rb_proxy_ie.Location = New System.Drawing.Point(8, 59)
        Me.rb_proxy_ie.Name = "rb_proxy_ie"
        Me.rb_proxy_ie.Size = New System.Drawing.Size(256, 21)
        Me.rb_proxy_ie.TabIndex = 1
        Me.rb_proxy_ie.Text = "Usa le impostazioni di Internet Explorer"
        Me.rb_proxy_ie.UseVisualStyleBackColor = True
        '
        'rb_proxy_off
        '
        Me.rb_proxy_off.AutoSize = True
        Me.rb_proxy_off.Checked = True
        Me.rb_proxy_off.Location = New System.Drawing.Point(8, 37)
        Me.rb_proxy_off.Name = "rb_proxy_off"
        Me.rb_proxy_off.Size = New System.Drawing.Size(44, 21)
        Me.rb_proxy_off.TabIndex = 0
        Me.rb_proxy_off.TabStop = True
        Me.rb_proxy_off.Text = "Off"
        Me.rb_proxy_off.UseVisualStyleBackColor = True
        '
        'frmProxy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(397, 464)
        Me.Controls.Add(Me.pa_tutto)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmProxy"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmProxy"
        Me.pa_tutto.ResumeLayout(False)
        Me.pa_tutto.PerformLayout()
        Me.Pa_Settings.ResumeLayout(False)
        Me.Pa_Settings.PerformLayout()
        CType(Me.nud_port, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pa_cred_manual.ResumeLayout(False)
        Me.pa_cred_manual.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pa_tutto As Panel
    Friend WithEvents quit As Button
    Friend WithEvents Pa_Settings As Panel
    Private WithEvents pa_cred_manual As Panel
    Private WithEvents tb_proxy_psw As TextBox
    Private WithEvents tb_proxy_user As TextBox
    Private WithEvents label5 As Label
    Private WithEvents label4 As Label
    Friend WithEvents rb_proxy_cred_manual As RadioButton
    Friend WithEvents rb_proxy_cred_ad As RadioButton
    Friend WithEvents rb_proxy_cred_off As RadioButton
    Friend WithEvents la_title_cred As Label
    Friend WithEvents la_title As Label
    Friend WithEvents rb_proxy_on As RadioButton
    Friend WithEvents rb_proxy_ie As RadioButton
    Friend WithEvents rb_proxy_off As RadioButton
    Friend WithEvents Bu_Save As Button
    Friend WithEvents Bu_Test As Button
    Friend WithEvents la_title_settings As Label
    Friend WithEvents nud_port As NumericUpDown
    Private WithEvents cb_proxy_bypass_local As CheckBox
    Private WithEvents Label6 As Label
    Private WithEvents label3 As Label
    Private WithEvents tb_proxy_url As TextBox
End Class
