<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgProfiloCreato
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
        Me.la_titolino = New System.Windows.Forms.Label()
        Me.la_titolone = New System.Windows.Forms.Label()
        Me.pb_browser = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ll_portale = New System.Windows.Forms.LinkLabel()
        Me.quit = New System.Windows.Forms.Button()
        Me.pa_dati = New System.Windows.Forms.Panel()
        Me.bu_send_email = New System.Windows.Forms.Button()
        Me.la_password = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.la_profilo_user = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.la_codice_azienda = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pa_link = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pa_servizio_inattivo = New System.Windows.Forms.Panel()
        Me.ll_acquista = New System.Windows.Forms.LinkLabel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.la_profilo_number = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        CType(Me.pb_browser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pa_dati.SuspendLayout()
        Me.pa_link.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pa_servizio_inattivo.SuspendLayout()
        Me.SuspendLayout()
        '
        'la_titolino
        '
        Me.la_titolino.BackColor = System.Drawing.Color.Transparent
        Me.la_titolino.Font = New System.Drawing.Font("Dax-Regular", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_titolino.Location = New System.Drawing.Point(22, 50)
        Me.la_titolino.Name = "la_titolino"
        Me.la_titolino.Size = New System.Drawing.Size(437, 37)
        Me.la_titolino.TabIndex = 0
        Me.la_titolino.Text = "< titolino >"
        Me.la_titolino.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'la_titolone
        '
        Me.la_titolone.BackColor = System.Drawing.Color.Transparent
        Me.la_titolone.Font = New System.Drawing.Font("Dax-Regular", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_titolone.ForeColor = System.Drawing.Color.ForestGreen
        Me.la_titolone.Location = New System.Drawing.Point(102, 12)
        Me.la_titolone.Name = "la_titolone"
        Me.la_titolone.Size = New System.Drawing.Size(281, 35)
        Me.la_titolone.TabIndex = 1
        Me.la_titolone.Text = "< titolone >"
        Me.la_titolone.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pb_browser
        '
        Me.pb_browser.BackColor = System.Drawing.Color.Transparent
        Me.pb_browser.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pb_browser.Image = My.Resources.Resources.browsers_all_small
        Me.pb_browser.Location = New System.Drawing.Point(51, 143)
        Me.pb_browser.Name = "pb_browser"
        Me.pb_browser.Size = New System.Drawing.Size(380, 71)
        Me.pb_browser.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pb_browser.TabIndex = 2
        Me.pb_browser.TabStop = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DimGray
        Me.Label3.Location = New System.Drawing.Point(23, 113)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(437, 27)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Puoi utilizzare un qualsiasi browser per accedere al servizio"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DimGray
        Me.Label4.Location = New System.Drawing.Point(76, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(332, 18)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Per accedere, visita il portale lanneVex all'indirizzo:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'll_portale
        '
        Me.ll_portale.AutoSize = True
        Me.ll_portale.BackColor = System.Drawing.Color.Transparent
        Me.ll_portale.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ll_portale.Font = New System.Drawing.Font("Dax-Regular", 15.75!)
        Me.ll_portale.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.ll_portale.LinkColor = System.Drawing.Color.Blue
        Me.ll_portale.Location = New System.Drawing.Point(167, 33)
        Me.ll_portale.Name = "ll_portale"
        Me.ll_portale.Size = New System.Drawing.Size(122, 24)
        Me.ll_portale.TabIndex = 5
        Me.ll_portale.TabStop = True
        Me.ll_portale.Text = "cloudservices.example"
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
        Me.quit.Location = New System.Drawing.Point(449, 0)
        Me.quit.Name = "quit"
        Me.quit.Size = New System.Drawing.Size(33, 33)
        Me.quit.TabIndex = 101
        Me.quit.UseVisualStyleBackColor = False
        '
        'pa_dati
        '
        Me.pa_dati.BackColor = System.Drawing.Color.Transparent
        Me.pa_dati.Controls.Add(Me.la_profilo_number)
        Me.pa_dati.Controls.Add(Me.Label9)
        Me.pa_dati.Controls.Add(Me.bu_send_email)
        Me.pa_dati.Controls.Add(Me.la_password)
        Me.pa_dati.Controls.Add(Me.Label7)
        Me.pa_dati.Controls.Add(Me.la_profilo_user)
        Me.pa_dati.Controls.Add(Me.Label5)
        Me.pa_dati.Controls.Add(Me.la_codice_azienda)
        Me.pa_dati.Controls.Add(Me.Label2)
        Me.pa_dati.Controls.Add(Me.Label1)
        Me.pa_dati.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pa_dati.Location = New System.Drawing.Point(0, 242)
        Me.pa_dati.Name = "pa_dati"
        Me.pa_dati.Size = New System.Drawing.Size(485, 115)
        Me.pa_dati.TabIndex = 13
        '
        'bu_send_email
        '
        Me.bu_send_email.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bu_send_email.FlatAppearance.BorderSize = 0
        Me.bu_send_email.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bu_send_email.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.bu_send_email.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bu_send_email.Font = New System.Drawing.Font("Dax-Regular", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_send_email.Image = My.Resources.Resources.mail_send_64
        Me.bu_send_email.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bu_send_email.Location = New System.Drawing.Point(322, 41)
        Me.bu_send_email.Name = "bu_send_email"
        Me.bu_send_email.Size = New System.Drawing.Size(154, 68)
        Me.bu_send_email.TabIndex = 15
        Me.bu_send_email.Text = "Invia i dati per email"
        Me.bu_send_email.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bu_send_email.UseVisualStyleBackColor = True
        '
        'la_password
        '
        Me.la_password.AutoSize = True
        Me.la_password.BackColor = System.Drawing.Color.Transparent
        Me.la_password.Font = New System.Drawing.Font("DaxCondensed", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_password.ForeColor = System.Drawing.Color.DimGray
        Me.la_password.Location = New System.Drawing.Point(151, 92)
        Me.la_password.Name = "la_password"
        Me.la_password.Size = New System.Drawing.Size(87, 18)
        Me.la_password.TabIndex = 11
        Me.la_password.Text = "<password>"
        Me.la_password.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("DaxCondensed", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.DimGray
        Me.Label7.Location = New System.Drawing.Point(31, 92)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(71, 18)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Password :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'la_profilo_user
        '
        Me.la_profilo_user.AutoSize = True
        Me.la_profilo_user.BackColor = System.Drawing.Color.Transparent
        Me.la_profilo_user.Font = New System.Drawing.Font("DaxCondensed", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_profilo_user.ForeColor = System.Drawing.Color.DimGray
        Me.la_profilo_user.Location = New System.Drawing.Point(151, 72)
        Me.la_profilo_user.Name = "la_profilo_user"
        Me.la_profilo_user.Size = New System.Drawing.Size(102, 18)
        Me.la_profilo_user.TabIndex = 9
        Me.la_profilo_user.Text = "<profilo_user>"
        Me.la_profilo_user.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("DaxCondensed", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DimGray
        Me.Label5.Location = New System.Drawing.Point(22, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(252, 21)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Riepilogo dei tuoi dati di accesso :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'la_codice_azienda
        '
        Me.la_codice_azienda.AutoSize = True
        Me.la_codice_azienda.BackColor = System.Drawing.Color.Transparent
        Me.la_codice_azienda.Font = New System.Drawing.Font("DaxCondensed", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_codice_azienda.ForeColor = System.Drawing.Color.DimGray
        Me.la_codice_azienda.Location = New System.Drawing.Point(151, 32)
        Me.la_codice_azienda.Name = "la_codice_azienda"
        Me.la_codice_azienda.Size = New System.Drawing.Size(66, 18)
        Me.la_codice_azienda.TabIndex = 7
        Me.la_codice_azienda.Text = "<codice>"
        Me.la_codice_azienda.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("DaxCondensed", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DimGray
        Me.Label2.Location = New System.Drawing.Point(31, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 18)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Username :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("DaxCondensed", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DimGray
        Me.Label1.Location = New System.Drawing.Point(31, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 18)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Codice Azienda :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pa_link
        '
        Me.pa_link.BackColor = System.Drawing.Color.Transparent
        Me.pa_link.Controls.Add(Me.Label4)
        Me.pa_link.Controls.Add(Me.ll_portale)
        Me.pa_link.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pa_link.Location = New System.Drawing.Point(0, 176)
        Me.pa_link.Name = "pa_link"
        Me.pa_link.Size = New System.Drawing.Size(485, 66)
        Me.pa_link.TabIndex = 12
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BackgroundImage = My.Resources.Resources.bg_logo_white_gray
        Me.Panel1.Controls.Add(Me.pa_link)
        Me.Panel1.Controls.Add(Me.pa_dati)
        Me.Panel1.Controls.Add(Me.pa_servizio_inattivo)
        Me.Panel1.Controls.Add(Me.quit)
        Me.Panel1.Controls.Add(Me.la_titolino)
        Me.Panel1.Controls.Add(Me.la_titolone)
        Me.Panel1.Controls.Add(Me.pb_browser)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(5, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(485, 406)
        Me.Panel1.TabIndex = 102
        '
        'pa_servizio_inattivo
        '
        Me.pa_servizio_inattivo.BackColor = System.Drawing.Color.Transparent
        Me.pa_servizio_inattivo.Controls.Add(Me.ll_acquista)
        Me.pa_servizio_inattivo.Controls.Add(Me.Label6)
        Me.pa_servizio_inattivo.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pa_servizio_inattivo.Location = New System.Drawing.Point(0, 357)
        Me.pa_servizio_inattivo.Name = "pa_servizio_inattivo"
        Me.pa_servizio_inattivo.Size = New System.Drawing.Size(485, 49)
        Me.pa_servizio_inattivo.TabIndex = 14
        '
        'll_acquista
        '
        Me.ll_acquista.Font = New System.Drawing.Font("DaxCondensed", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ll_acquista.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.ll_acquista.LinkColor = System.Drawing.Color.DimGray
        Me.ll_acquista.Location = New System.Drawing.Point(352, 20)
        Me.ll_acquista.Name = "ll_acquista"
        Me.ll_acquista.Size = New System.Drawing.Size(108, 23)
        Me.ll_acquista.TabIndex = 2
        Me.ll_acquista.TabStop = True
        Me.ll_acquista.Text = "Ottienilo Ora"
        Me.ll_acquista.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("DaxCondensed", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.DarkRed
        Me.Label6.Location = New System.Drawing.Point(24, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(307, 18)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Il modulo opzionale SmartAccess Cloud è inattivo"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'la_profilo_number
        '
        Me.la_profilo_number.AutoSize = True
        Me.la_profilo_number.BackColor = System.Drawing.Color.Transparent
        Me.la_profilo_number.Font = New System.Drawing.Font("DaxCondensed", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_profilo_number.ForeColor = System.Drawing.Color.DimGray
        Me.la_profilo_number.Location = New System.Drawing.Point(151, 52)
        Me.la_profilo_number.Name = "la_profilo_number"
        Me.la_profilo_number.Size = New System.Drawing.Size(102, 18)
        Me.la_profilo_number.TabIndex = 17
        Me.la_profilo_number.Text = "<profilo_num>"
        Me.la_profilo_number.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("DaxCondensed", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.DimGray
        Me.Label9.Location = New System.Drawing.Point(31, 52)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(86, 18)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "Num. Profilo :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dlgProfiloCreato
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.CornflowerBlue
        Me.ClientSize = New System.Drawing.Size(495, 416)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "dlgProfiloCreato"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SmartAccess Cloud"
        CType(Me.pb_browser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pa_dati.ResumeLayout(False)
        Me.pa_dati.PerformLayout()
        Me.pa_link.ResumeLayout(False)
        Me.pa_link.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pa_servizio_inattivo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents la_titolino As Label
    Friend WithEvents la_titolone As Label
    Friend WithEvents pb_browser As PictureBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents ll_portale As LinkLabel
    Friend WithEvents quit As Button
    Friend WithEvents pa_dati As Panel
    Friend WithEvents la_codice_azienda As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents bu_send_email As Button
    Friend WithEvents la_password As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents la_profilo_user As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents pa_link As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents pa_servizio_inattivo As Panel
    Friend WithEvents ll_acquista As LinkLabel
    Friend WithEvents Label6 As Label
    Friend WithEvents la_profilo_number As Label
    Friend WithEvents Label9 As Label
End Class
