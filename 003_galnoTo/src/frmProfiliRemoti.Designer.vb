<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProfiliRemoti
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.li_profili = New System.Windows.Forms.ListView()
        Me.paTutto = New System.Windows.Forms.Panel()
        Me.bu_info = New System.Windows.Forms.Button()
        Me.la_max_profili = New System.Windows.Forms.Label()
        Me.bu_refresh = New System.Windows.Forms.Button()
        Me.quit = New System.Windows.Forms.Button()
        Me.la_titolo = New System.Windows.Forms.Label()
        Me.pa_profilo = New System.Windows.Forms.Panel()
        Me.Pa_allow = New System.Windows.Forms.Panel()
        Me.Cb_allow_history = New System.Windows.Forms.CheckBox()
        Me.Cb_allow_geoloc = New System.Windows.Forms.CheckBox()
        Me.Cb_allow_record = New System.Windows.Forms.CheckBox()
        Me.bu_password_unlock = New System.Windows.Forms.Button()
        Me.bu_profilo_cerca = New System.Windows.Forms.Button()
        Me.la_profilo_stato = New System.Windows.Forms.Label()
        Me.tb_password = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tb_username = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nu_utente = New System.Windows.Forms.NumericUpDown()
        Me.bu_profilo_save = New System.Windows.Forms.Button()
        Me.pa_pulsantoni = New System.Windows.Forms.Panel()
        Me.bu_profilo_new = New System.Windows.Forms.Button()
        Me.bu_profilo_del = New System.Windows.Forms.Button()
        Me.tipProfiliRemoti = New System.Windows.Forms.ToolTip(Me.components)
        Me.paTutto.SuspendLayout()
        Me.pa_profilo.SuspendLayout()
        Me.Pa_allow.SuspendLayout()
        CType(Me.nu_utente, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pa_pulsantoni.SuspendLayout()
        Me.SuspendLayout()
        '
        'li_profili
        '
        Me.li_profili.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.li_profili.HideSelection = False
        Me.li_profili.Location = New System.Drawing.Point(8, 37)
        Me.li_profili.MultiSelect = False
        Me.li_profili.Name = "li_profili"
        Me.li_profili.Size = New System.Drawing.Size(294, 419)
        Me.li_profili.TabIndex = 1
        Me.li_profili.UseCompatibleStateImageBehavior = False
        '
        'paTutto
        '
        Me.paTutto.BackColor = System.Drawing.Color.Transparent
        Me.paTutto.BackgroundImage = My.Resources.Resources.bg_logo_white_gray
        Me.paTutto.Controls.Add(Me.bu_info)
        Me.paTutto.Controls.Add(Me.la_max_profili)
        Me.paTutto.Controls.Add(Me.bu_refresh)
        Me.paTutto.Controls.Add(Me.quit)
        Me.paTutto.Controls.Add(Me.la_titolo)
        Me.paTutto.Controls.Add(Me.pa_profilo)
        Me.paTutto.Controls.Add(Me.pa_pulsantoni)
        Me.paTutto.Controls.Add(Me.li_profili)
        Me.paTutto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.paTutto.Location = New System.Drawing.Point(5, 5)
        Me.paTutto.Name = "paTutto"
        Me.paTutto.Size = New System.Drawing.Size(485, 463)
        Me.paTutto.TabIndex = 1
        '
        'bu_info
        '
        Me.bu_info.AutoSize = True
        Me.bu_info.BackColor = System.Drawing.Color.Transparent
        Me.bu_info.BackgroundImage = My.Resources.Resources.get_info_9_32
        Me.bu_info.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.bu_info.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bu_info.FlatAppearance.BorderSize = 0
        Me.bu_info.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bu_info.Location = New System.Drawing.Point(317, 10)
        Me.bu_info.Name = "bu_info"
        Me.bu_info.Size = New System.Drawing.Size(21, 21)
        Me.bu_info.TabIndex = 99
        Me.bu_info.UseVisualStyleBackColor = False
        '
        'la_max_profili
        '
        Me.la_max_profili.AutoSize = True
        Me.la_max_profili.Font = New System.Drawing.Font("Dax-Regular", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_max_profili.Location = New System.Drawing.Point(243, 10)
        Me.la_max_profili.Name = "la_max_profili"
        Me.la_max_profili.Size = New System.Drawing.Size(59, 21)
        Me.la_max_profili.TabIndex = 101
        Me.la_max_profili.Text = "(N/N)"
        '
        'bu_refresh
        '
        Me.bu_refresh.AutoSize = True
        Me.bu_refresh.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bu_refresh.FlatAppearance.BorderSize = 0
        Me.bu_refresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bu_refresh.Image = My.Resources.Resources.refresh_black_16x16
        Me.bu_refresh.Location = New System.Drawing.Point(8, 9)
        Me.bu_refresh.Name = "bu_refresh"
        Me.bu_refresh.Size = New System.Drawing.Size(24, 24)
        Me.bu_refresh.TabIndex = 99
        Me.tipProfiliRemoti.SetToolTip(Me.bu_refresh, "Ricarica tutto")
        Me.bu_refresh.UseVisualStyleBackColor = True
        '
        'quit
        '
        Me.quit.AutoSize = True
        Me.quit.BackColor = System.Drawing.Color.Transparent
        Me.quit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.quit.FlatAppearance.BorderSize = 0
        Me.quit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.quit.Image = My.Resources.Resources.close
        Me.quit.Location = New System.Drawing.Point(448, 1)
        Me.quit.Name = "quit"
        Me.quit.Size = New System.Drawing.Size(33, 33)
        Me.quit.TabIndex = 100
        Me.quit.UseVisualStyleBackColor = False
        '
        'la_titolo
        '
        Me.la_titolo.AutoSize = True
        Me.la_titolo.BackColor = System.Drawing.Color.Transparent
        Me.la_titolo.Font = New System.Drawing.Font("Dax-Regular", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_titolo.Location = New System.Drawing.Point(33, 10)
        Me.la_titolo.Name = "la_titolo"
        Me.la_titolo.Size = New System.Drawing.Size(212, 24)
        Me.la_titolo.TabIndex = 5
        Me.la_titolo.Text = "Gestione Profili Remoti"
        '
        'pa_profilo
        '
        Me.pa_profilo.BackColor = System.Drawing.Color.Ivory
        Me.pa_profilo.Controls.Add(Me.Pa_allow)
        Me.pa_profilo.Controls.Add(Me.bu_password_unlock)
        Me.pa_profilo.Controls.Add(Me.bu_profilo_cerca)
        Me.pa_profilo.Controls.Add(Me.la_profilo_stato)
        Me.pa_profilo.Controls.Add(Me.tb_password)
        Me.pa_profilo.Controls.Add(Me.Label3)
        Me.pa_profilo.Controls.Add(Me.tb_username)
        Me.pa_profilo.Controls.Add(Me.Label2)
        Me.pa_profilo.Controls.Add(Me.Label1)
        Me.pa_profilo.Controls.Add(Me.nu_utente)
        Me.pa_profilo.Controls.Add(Me.bu_profilo_save)
        Me.pa_profilo.Location = New System.Drawing.Point(308, 155)
        Me.pa_profilo.Name = "pa_profilo"
        Me.pa_profilo.Size = New System.Drawing.Size(169, 301)
        Me.pa_profilo.TabIndex = 21
        '
        'Pa_allow
        '
        Me.Pa_allow.Controls.Add(Me.Cb_allow_history)
        Me.Pa_allow.Controls.Add(Me.Cb_allow_geoloc)
        Me.Pa_allow.Controls.Add(Me.Cb_allow_record)
        Me.Pa_allow.Location = New System.Drawing.Point(3, 189)
        Me.Pa_allow.Name = "Pa_allow"
        Me.Pa_allow.Size = New System.Drawing.Size(164, 56)
        Me.Pa_allow.TabIndex = 7
        '
        'Cb_allow_history
        '
        Me.Cb_allow_history.AutoSize = True
        Me.Cb_allow_history.Location = New System.Drawing.Point(6, 36)
        Me.Cb_allow_history.Name = "Cb_allow_history"
        Me.Cb_allow_history.Size = New System.Drawing.Size(160, 20)
        Me.Cb_allow_history.TabIndex = 3
        Me.Cb_allow_history.Text = "Permetti consultazione"
        Me.Cb_allow_history.UseVisualStyleBackColor = True
        '
        'Cb_allow_geoloc
        '
        Me.Cb_allow_geoloc.AutoSize = True
        Me.Cb_allow_geoloc.Location = New System.Drawing.Point(6, 0)
        Me.Cb_allow_geoloc.Name = "Cb_allow_geoloc"
        Me.Cb_allow_geoloc.Size = New System.Drawing.Size(120, 20)
        Me.Cb_allow_geoloc.TabIndex = 1
        Me.Cb_allow_geoloc.Text = "Rileva posizione"
        Me.Cb_allow_geoloc.UseVisualStyleBackColor = True
        '
        'Cb_allow_record
        '
        Me.Cb_allow_record.AutoSize = True
        Me.Cb_allow_record.Location = New System.Drawing.Point(6, 18)
        Me.Cb_allow_record.Name = "Cb_allow_record"
        Me.Cb_allow_record.Size = New System.Drawing.Size(138, 20)
        Me.Cb_allow_record.TabIndex = 2
        Me.Cb_allow_record.Text = "Permetti marcatura"
        Me.Cb_allow_record.UseVisualStyleBackColor = True
        '
        'bu_password_unlock
        '
        Me.bu_password_unlock.Image = My.Resources.Resources.lock_unlocked_20x20
        Me.bu_password_unlock.Location = New System.Drawing.Point(134, 158)
        Me.bu_password_unlock.Name = "bu_password_unlock"
        Me.bu_password_unlock.Size = New System.Drawing.Size(26, 26)
        Me.bu_password_unlock.TabIndex = 5
        Me.tipProfiliRemoti.SetToolTip(Me.bu_password_unlock, "Sblocca Password")
        Me.bu_password_unlock.UseVisualStyleBackColor = True
        '
        'bu_profilo_cerca
        '
        Me.bu_profilo_cerca.Image = My.Resources.Resources.find_black
        Me.bu_profilo_cerca.Location = New System.Drawing.Point(118, 58)
        Me.bu_profilo_cerca.Name = "bu_profilo_cerca"
        Me.bu_profilo_cerca.Size = New System.Drawing.Size(40, 40)
        Me.bu_profilo_cerca.TabIndex = 2
        Me.tipProfiliRemoti.SetToolTip(Me.bu_profilo_cerca, "Cerca tra gli utenti")
        Me.bu_profilo_cerca.UseVisualStyleBackColor = True
        '
        'la_profilo_stato
        '
        Me.la_profilo_stato.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_profilo_stato.Location = New System.Drawing.Point(9, 4)
        Me.la_profilo_stato.Name = "la_profilo_stato"
        Me.la_profilo_stato.Size = New System.Drawing.Size(149, 48)
        Me.la_profilo_stato.TabIndex = 10
        Me.la_profilo_stato.Text = "<stato>"
        Me.la_profilo_stato.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tb_password
        '
        Me.tb_password.Location = New System.Drawing.Point(12, 160)
        Me.tb_password.MaxLength = 20
        Me.tb_password.Name = "tb_password"
        Me.tb_password.Size = New System.Drawing.Size(119, 22)
        Me.tb_password.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Dax-Regular", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(9, 143)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 15)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Password Login"
        '
        'tb_username
        '
        Me.tb_username.Location = New System.Drawing.Point(12, 117)
        Me.tb_username.MaxLength = 20
        Me.tb_username.Name = "tb_username"
        Me.tb_username.Size = New System.Drawing.Size(146, 22)
        Me.tb_username.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Dax-Regular", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 100)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 15)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Username Login"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Dax-Regular", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 57)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 15)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Numero Utente"
        '
        'nu_utente
        '
        Me.nu_utente.Location = New System.Drawing.Point(12, 74)
        Me.nu_utente.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.nu_utente.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nu_utente.Name = "nu_utente"
        Me.nu_utente.Size = New System.Drawing.Size(91, 22)
        Me.nu_utente.TabIndex = 1
        Me.nu_utente.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nu_utente.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'bu_profilo_save
        '
        Me.bu_profilo_save.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_profilo_save.Image = My.Resources.Resources.user_upload
        Me.bu_profilo_save.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bu_profilo_save.Location = New System.Drawing.Point(13, 250)
        Me.bu_profilo_save.Name = "bu_profilo_save"
        Me.bu_profilo_save.Size = New System.Drawing.Size(142, 45)
        Me.bu_profilo_save.TabIndex = 10
        Me.bu_profilo_save.Text = "Salva Profilo"
        Me.bu_profilo_save.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tipProfiliRemoti.SetToolTip(Me.bu_profilo_save, "Salva profilo")
        Me.bu_profilo_save.UseVisualStyleBackColor = True
        '
        'pa_pulsantoni
        '
        Me.pa_pulsantoni.Controls.Add(Me.bu_profilo_new)
        Me.pa_pulsantoni.Controls.Add(Me.bu_profilo_del)
        Me.pa_pulsantoni.Location = New System.Drawing.Point(308, 37)
        Me.pa_pulsantoni.Name = "pa_pulsantoni"
        Me.pa_pulsantoni.Size = New System.Drawing.Size(169, 113)
        Me.pa_pulsantoni.TabIndex = 11
        '
        'bu_profilo_new
        '
        Me.bu_profilo_new.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_profilo_new.Image = My.Resources.Resources.user_add_black
        Me.bu_profilo_new.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bu_profilo_new.Location = New System.Drawing.Point(7, 5)
        Me.bu_profilo_new.Name = "bu_profilo_new"
        Me.bu_profilo_new.Size = New System.Drawing.Size(156, 48)
        Me.bu_profilo_new.TabIndex = 1
        Me.bu_profilo_new.Text = "Nuovo Profilo"
        Me.bu_profilo_new.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.tipProfiliRemoti.SetToolTip(Me.bu_profilo_new, "Crea un nuovo profilo")
        Me.bu_profilo_new.UseVisualStyleBackColor = True
        '
        'bu_profilo_del
        '
        Me.bu_profilo_del.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_profilo_del.Image = My.Resources.Resources.del_black
        Me.bu_profilo_del.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bu_profilo_del.Location = New System.Drawing.Point(7, 59)
        Me.bu_profilo_del.Name = "bu_profilo_del"
        Me.bu_profilo_del.Size = New System.Drawing.Size(156, 48)
        Me.bu_profilo_del.TabIndex = 2
        Me.bu_profilo_del.Text = "Cancella Profilo"
        Me.bu_profilo_del.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.tipProfiliRemoti.SetToolTip(Me.bu_profilo_del, "Elimina il profilo")
        Me.bu_profilo_del.UseVisualStyleBackColor = True
        '
        'frmProfiliRemoti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.CornflowerBlue
        Me.ClientSize = New System.Drawing.Size(495, 473)
        Me.Controls.Add(Me.paTutto)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmProfiliRemoti"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Gestione Profili Remoti"
        Me.paTutto.ResumeLayout(False)
        Me.paTutto.PerformLayout()
        Me.pa_profilo.ResumeLayout(False)
        Me.pa_profilo.PerformLayout()
        Me.Pa_allow.ResumeLayout(False)
        Me.Pa_allow.PerformLayout()
        CType(Me.nu_utente, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pa_pulsantoni.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents li_profili As ListView
    Friend WithEvents paTutto As Panel
    Friend WithEvents bu_profilo_del As Button
    Friend WithEvents bu_profilo_new As Button
    Friend WithEvents quit As Button
    Friend WithEvents pa_pulsantoni As Panel
    Friend WithEvents pa_profilo As Panel
    Friend WithEvents la_titolo As Label
    Friend WithEvents bu_profilo_save As Button
    Friend WithEvents la_profilo_stato As Label
    Friend WithEvents tb_password As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents tb_username As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents nu_utente As NumericUpDown
    Friend WithEvents bu_profilo_cerca As Button
    Friend WithEvents bu_refresh As Button
    Friend WithEvents bu_password_unlock As Button
    Friend WithEvents tipProfiliRemoti As ToolTip
    Friend WithEvents la_max_profili As Label
    Friend WithEvents bu_info As Button
    Friend WithEvents Pa_allow As Panel
    Friend WithEvents Cb_allow_history As CheckBox
    Friend WithEvents Cb_allow_geoloc As CheckBox
    Friend WithEvents Cb_allow_record As CheckBox
End Class
