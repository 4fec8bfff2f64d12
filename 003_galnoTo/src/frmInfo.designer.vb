<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfo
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Bu_Debug_Merge = New System.Windows.Forms.Button()
        Me.la_codice_azienda = New System.Windows.Forms.Label()
        Me.la_info_licenza = New System.Windows.Forms.Label()
        Me.link_lannevex_eu = New System.Windows.Forms.LinkLabel()
        Me.la_copyright = New System.Windows.Forms.Label()
        Me.la_info_ver = New System.Windows.Forms.Label()
        Me.dbg_balza = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.info_biometric = New System.Windows.Forms.LinkLabel()
        Me.info_manual = New System.Windows.Forms.LinkLabel()
        Me.info_account = New System.Windows.Forms.LinkLabel()
        Me.info_help = New System.Windows.Forms.LinkLabel()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.Bu_Debug_Merge)
        Me.Panel1.Controls.Add(Me.la_codice_azienda)
        Me.Panel1.Controls.Add(Me.la_info_licenza)
        Me.Panel1.Controls.Add(Me.link_lannevex_eu)
        Me.Panel1.Controls.Add(Me.la_copyright)
        Me.Panel1.Controls.Add(Me.la_info_ver)
        Me.Panel1.Controls.Add(Me.dbg_balza)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.LinkLabel1)
        Me.Panel1.Location = New System.Drawing.Point(6, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(624, 179)
        Me.Panel1.TabIndex = 0
        '
        'Bu_Debug_Merge
        '
        Me.Bu_Debug_Merge.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Bu_Debug_Merge.Location = New System.Drawing.Point(430, 68)
        Me.Bu_Debug_Merge.Name = "Bu_Debug_Merge"
        Me.Bu_Debug_Merge.Size = New System.Drawing.Size(187, 41)
        Me.Bu_Debug_Merge.TabIndex = 7
        Me.Bu_Debug_Merge.Text = "[Debug] Push usernumbers 0-900 to > 1000"
        Me.Bu_Debug_Merge.UseVisualStyleBackColor = True
        Me.Bu_Debug_Merge.Visible = False
        '
        'la_codice_azienda
        '
        Me.la_codice_azienda.AutoSize = True
        Me.la_codice_azienda.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_codice_azienda.ForeColor = System.Drawing.Color.DimGray
        Me.la_codice_azienda.Location = New System.Drawing.Point(5, 141)
        Me.la_codice_azienda.Name = "la_codice_azienda"
        Me.la_codice_azienda.Size = New System.Drawing.Size(122, 18)
        Me.la_codice_azienda.TabIndex = 6
        Me.la_codice_azienda.Text = "<codice azienda>"
        '
        'la_info_licenza
        '
        Me.la_info_licenza.AutoSize = True
        Me.la_info_licenza.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_info_licenza.ForeColor = System.Drawing.Color.DimGray
        Me.la_info_licenza.Location = New System.Drawing.Point(5, 110)
        Me.la_info_licenza.Name = "la_info_licenza"
        Me.la_info_licenza.Size = New System.Drawing.Size(71, 18)
        Me.la_info_licenza.TabIndex = 5
        Me.la_info_licenza.Text = "<licenza>"
        '
        'link_lannevex_eu
        '
        Me.link_lannevex_eu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.link_lannevex_eu.AutoSize = True
        Me.link_lannevex_eu.Font = New System.Drawing.Font("Arial Rounded MT Bold", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.link_lannevex_eu.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.link_lannevex_eu.LinkColor = System.Drawing.Color.DimGray
        Me.link_lannevex_eu.Location = New System.Drawing.Point(463, 6)
        Me.link_lannevex_eu.Name = "link_lannevex_eu"
        Me.link_lannevex_eu.Size = New System.Drawing.Size(158, 22)
        Me.link_lannevex_eu.TabIndex = 4
        Me.link_lannevex_eu.TabStop = True
        Me.link_lannevex_eu.Text = "www.vendor.example"
        '
        'la_copyright
        '
        Me.la_copyright.AutoSize = True
        Me.la_copyright.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_copyright.Location = New System.Drawing.Point(5, 76)
        Me.la_copyright.Name = "la_copyright"
        Me.la_copyright.Size = New System.Drawing.Size(382, 18)
        Me.la_copyright.TabIndex = 3
        Me.la_copyright.Text = "Copyright © 2017-20nn vendor.example - Tutti i diritti riservati"
        '
        'la_info_ver
        '
        Me.la_info_ver.AutoSize = True
        Me.la_info_ver.Font = New System.Drawing.Font("Dax-Regular", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_info_ver.Location = New System.Drawing.Point(4, 42)
        Me.la_info_ver.Name = "la_info_ver"
        Me.la_info_ver.Size = New System.Drawing.Size(104, 24)
        Me.la_info_ver.TabIndex = 2
        Me.la_info_ver.Text = "versione N"
        '
        'dbg_balza
        '
        Me.dbg_balza.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dbg_balza.Location = New System.Drawing.Point(430, 36)
        Me.dbg_balza.Name = "dbg_balza"
        Me.dbg_balza.Size = New System.Drawing.Size(187, 26)
        Me.dbg_balza.TabIndex = 2
        Me.dbg_balza.Text = "[Debug] Genera nLicenze"
        Me.dbg_balza.UseVisualStyleBackColor = True
        Me.dbg_balza.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Dax-Regular", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(146, 30)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Time Studio"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Image = My.Resources.Resources.lanneVex2012_small
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.Location = New System.Drawing.Point(226, 36)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(0, 16)
        Me.LinkLabel1.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = My.Resources.Resources.bg_logo_trasp
        Me.PictureBox1.Location = New System.Drawing.Point(422, 271)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(211, 204)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'info_biometric
        '
        Me.info_biometric.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.info_biometric.BackColor = System.Drawing.Color.Transparent
        Me.info_biometric.Font = New System.Drawing.Font("Dax-Regular", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.info_biometric.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.info_biometric.Location = New System.Drawing.Point(10, 264)
        Me.info_biometric.Name = "info_biometric"
        Me.info_biometric.Size = New System.Drawing.Size(613, 31)
        Me.info_biometric.TabIndex = 12
        Me.info_biometric.TabStop = True
        Me.info_biometric.Text = "Leggi l'informativa riguardante l'acquisizione biometrica"
        '
        'info_manual
        '
        Me.info_manual.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.info_manual.BackColor = System.Drawing.Color.Transparent
        Me.info_manual.Font = New System.Drawing.Font("Dax-Regular", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.info_manual.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.info_manual.Location = New System.Drawing.Point(10, 306)
        Me.info_manual.Name = "info_manual"
        Me.info_manual.Size = New System.Drawing.Size(613, 24)
        Me.info_manual.TabIndex = 13
        Me.info_manual.TabStop = True
        Me.info_manual.Text = "Consulta il Manuale d'uso ON-LINE"
        '
        'info_account
        '
        Me.info_account.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.info_account.BackColor = System.Drawing.Color.Transparent
        Me.info_account.Font = New System.Drawing.Font("Dax-Regular", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.info_account.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.info_account.Location = New System.Drawing.Point(10, 222)
        Me.info_account.Name = "info_account"
        Me.info_account.Size = New System.Drawing.Size(613, 24)
        Me.info_account.TabIndex = 11
        Me.info_account.TabStop = True
        Me.info_account.Text = "Accedi alla pagina del tuo account"
        '
        'info_help
        '
        Me.info_help.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.info_help.BackColor = System.Drawing.Color.Transparent
        Me.info_help.Font = New System.Drawing.Font("Dax-Regular", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.info_help.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.info_help.Location = New System.Drawing.Point(10, 348)
        Me.info_help.Name = "info_help"
        Me.info_help.Size = New System.Drawing.Size(613, 24)
        Me.info_help.TabIndex = 14
        Me.info_help.TabStop = True
        Me.info_help.Text = "Vai alla pagina di Assistenza Tecnica"
        '
        'frmInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.Resources.bg_logo_white_gray
        Me.ClientSize = New System.Drawing.Size(636, 478)
        Me.Controls.Add(Me.info_help)
        Me.Controls.Add(Me.info_biometric)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.info_manual)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.info_account)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmInfo"
        Me.Padding = New System.Windows.Forms.Padding(6)
        Me.Text = "Informazioni"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents la_info_ver As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dbg_balza As System.Windows.Forms.Button
    Friend WithEvents info_biometric As System.Windows.Forms.LinkLabel
    Friend WithEvents info_manual As System.Windows.Forms.LinkLabel
    Friend WithEvents la_copyright As Label
    Friend WithEvents link_lannevex_eu As LinkLabel
    Friend WithEvents la_info_licenza As Label
    Friend WithEvents la_codice_azienda As Label
    Friend WithEvents info_account As LinkLabel
    Friend WithEvents info_help As LinkLabel
    Friend WithEvents Bu_Debug_Merge As Button
End Class
