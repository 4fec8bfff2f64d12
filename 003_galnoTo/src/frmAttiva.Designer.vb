<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAttiva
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
    'Non modificarla all'interno dell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pEmail = New System.Windows.Forms.Panel()
        Me.lab = New System.Windows.Forms.Label()
        Me.lAvvisiEmail = New System.Windows.Forms.Label()
        Me.sBack = New System.Windows.Forms.Button()
        Me.sForward = New System.Windows.Forms.Button()
        Me.txMailRipeti = New System.Windows.Forms.TextBox()
        Me.txMail = New System.Windows.Forms.TextBox()
        Me.labLoading = New System.Windows.Forms.Label()
        Me.pDati = New System.Windows.Forms.Panel()
        Me.linkRecovery = New System.Windows.Forms.LinkLabel()
        Me.debug_start = New System.Windows.Forms.Button()
        Me.pictAttiva_Benvenuto = New System.Windows.Forms.PictureBox()
        Me.lAvviso = New System.Windows.Forms.Label()
        Me.Attiva = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tKey3 = New System.Windows.Forms.TextBox()
        Me.tKey2 = New System.Windows.Forms.TextBox()
        Me.tKey1 = New System.Windows.Forms.TextBox()
        Me.bgCheckOnline = New System.ComponentModel.BackgroundWorker()
        Me.tipStart = New System.Windows.Forms.ToolTip(Me.components)
        Me.quit = New System.Windows.Forms.Button()
        Me.labAttOK = New System.Windows.Forms.Label()
        Me.pTrial = New System.Windows.Forms.Panel()
        Me.labTrial_2 = New System.Windows.Forms.Label()
        Me.trial_start = New System.Windows.Forms.Button()
        Me.labTrial_1 = New System.Windows.Forms.Label()
        Me.pa_BD1 = New System.Windows.Forms.Panel()
        Me.pa_BD2 = New System.Windows.Forms.Panel()
        Me.pa_BD3 = New System.Windows.Forms.Panel()
        Me.pEmail.SuspendLayout()
        Me.pDati.SuspendLayout()
        CType(Me.pictAttiva_Benvenuto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pTrial.SuspendLayout()
        Me.SuspendLayout()
        '
        'pEmail
        '
        Me.pEmail.BackColor = System.Drawing.Color.Transparent
        Me.pEmail.Controls.Add(Me.lab)
        Me.pEmail.Controls.Add(Me.lAvvisiEmail)
        Me.pEmail.Controls.Add(Me.sBack)
        Me.pEmail.Controls.Add(Me.sForward)
        Me.pEmail.Controls.Add(Me.txMailRipeti)
        Me.pEmail.Controls.Add(Me.txMail)
        Me.pEmail.Location = New System.Drawing.Point(214, 151)
        Me.pEmail.Name = "pEmail"
        Me.pEmail.Size = New System.Drawing.Size(155, 120)
        Me.pEmail.TabIndex = 2
        '
        'lab
        '
        Me.lab.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lab.BackColor = System.Drawing.Color.Transparent
        Me.lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab.ForeColor = System.Drawing.Color.DimGray
        Me.lab.Location = New System.Drawing.Point(0, 1)
        Me.lab.Name = "lab"
        Me.lab.Size = New System.Drawing.Size(155, 33)
        Me.lab.TabIndex = 93
        Me.lab.Text = "Importante!" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Registrare la stessa email per tutte le " & _
    "licenze dell'azienda"
        Me.lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lAvvisiEmail
        '
        Me.lAvvisiEmail.Font = New System.Drawing.Font("DaxCondensed", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lAvvisiEmail.ForeColor = System.Drawing.Color.DarkRed
        Me.lAvvisiEmail.Location = New System.Drawing.Point(0, 53)
        Me.lAvvisiEmail.Name = "lAvvisiEmail"
        Me.lAvvisiEmail.Size = New System.Drawing.Size(396, 19)
        Me.lAvvisiEmail.TabIndex = 92
        Me.lAvvisiEmail.Text = "*"
        Me.lAvvisiEmail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'sBack
        '
        Me.sBack.Cursor = System.Windows.Forms.Cursors.Hand
        Me.sBack.FlatAppearance.BorderSize = 0
        Me.sBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.sBack.Font = New System.Drawing.Font("Dax-Regular", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sBack.ForeColor = System.Drawing.Color.DimGray
        Me.sBack.Image = My.Resources.Resources.indietro
        Me.sBack.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.sBack.Location = New System.Drawing.Point(92, 163)
        Me.sBack.Name = "sBack"
        Me.sBack.Size = New System.Drawing.Size(76, 69)
        Me.sBack.TabIndex = 12
        Me.sBack.Text = "Indietro"
        Me.sBack.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tipStart.SetToolTip(Me.sBack, "Indietro")
        Me.sBack.UseVisualStyleBackColor = True
        '
        'sForward
        '
        Me.sForward.Cursor = System.Windows.Forms.Cursors.Hand
        Me.sForward.Enabled = False
        Me.sForward.FlatAppearance.BorderSize = 0
        Me.sForward.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.sForward.Font = New System.Drawing.Font("Dax-Regular", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sForward.ForeColor = System.Drawing.Color.DimGray
        Me.sForward.Image = My.Resources.Resources.avanti
        Me.sForward.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.sForward.Location = New System.Drawing.Point(222, 163)
        Me.sForward.Name = "sForward"
        Me.sForward.Size = New System.Drawing.Size(76, 69)
        Me.sForward.TabIndex = 11
        Me.sForward.Text = "Avanti"
        Me.sForward.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tipStart.SetToolTip(Me.sForward, "Registra")
        Me.sForward.UseVisualStyleBackColor = True
        '
        'txMailRipeti
        '
        Me.txMailRipeti.Font = New System.Drawing.Font("DaxCondensed", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txMailRipeti.Location = New System.Drawing.Point(30, 125)
        Me.txMailRipeti.MaxLength = 80
        Me.txMailRipeti.Name = "txMailRipeti"
        Me.txMailRipeti.Size = New System.Drawing.Size(336, 31)
        Me.txMailRipeti.TabIndex = 1
        '
        'txMail
        '
        Me.txMail.Font = New System.Drawing.Font("DaxCondensed", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txMail.Location = New System.Drawing.Point(30, 80)
        Me.txMail.MaxLength = 80
        Me.txMail.Name = "txMail"
        Me.txMail.Size = New System.Drawing.Size(336, 31)
        Me.txMail.TabIndex = 0
        '
        'labLoading
        '
        Me.labLoading.BackColor = System.Drawing.Color.Transparent
        Me.labLoading.Image = My.Resources.Resources.loading_spinner_80x80
        Me.labLoading.Location = New System.Drawing.Point(9, 9)
        Me.labLoading.Name = "labLoading"
        Me.labLoading.Size = New System.Drawing.Size(80, 80)
        Me.labLoading.TabIndex = 0
        Me.labLoading.Visible = False
        '
        'pDati
        '
        Me.pDati.BackColor = System.Drawing.Color.Transparent
        Me.pDati.Controls.Add(Me.linkRecovery)
        Me.pDati.Controls.Add(Me.debug_start)
        Me.pDati.Controls.Add(Me.pictAttiva_Benvenuto)
        Me.pDati.Controls.Add(Me.lAvviso)
        Me.pDati.Controls.Add(Me.Attiva)
        Me.pDati.Controls.Add(Me.Label5)
        Me.pDati.Controls.Add(Me.Label3)
        Me.pDati.Controls.Add(Me.tKey3)
        Me.pDati.Controls.Add(Me.tKey2)
        Me.pDati.Controls.Add(Me.tKey1)
        Me.pDati.Location = New System.Drawing.Point(12, 151)
        Me.pDati.Name = "pDati"
        Me.pDati.Size = New System.Drawing.Size(154, 138)
        Me.pDati.TabIndex = 1
        Me.pDati.Visible = False
        '
        'linkRecovery
        '
        Me.linkRecovery.AutoSize = True
        Me.linkRecovery.Font = New System.Drawing.Font("Dax-Regular", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.linkRecovery.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.linkRecovery.LinkColor = System.Drawing.Color.DimGray
        Me.linkRecovery.Location = New System.Drawing.Point(65, 123)
        Me.linkRecovery.Name = "linkRecovery"
        Me.linkRecovery.Size = New System.Drawing.Size(274, 16)
        Me.linkRecovery.TabIndex = 21
        Me.linkRecovery.TabStop = True
        Me.linkRecovery.Text = "Licenza smarrita? Clicca qui per il recupero"
        '
        'debug_start
        '
        Me.debug_start.Location = New System.Drawing.Point(6, 145)
        Me.debug_start.Name = "debug_start"
        Me.debug_start.Size = New System.Drawing.Size(97, 31)
        Me.debug_start.TabIndex = 101
        Me.debug_start.Text = "[Debug] Skip"
        Me.debug_start.UseVisualStyleBackColor = True
        Me.debug_start.Visible = False
        '
        'pictAttiva_Benvenuto
        '
        Me.pictAttiva_Benvenuto.Image = My.Resources.Resources.attiva_label_benvenuto
        Me.pictAttiva_Benvenuto.Location = New System.Drawing.Point(30, 3)
        Me.pictAttiva_Benvenuto.Name = "pictAttiva_Benvenuto"
        Me.pictAttiva_Benvenuto.Size = New System.Drawing.Size(336, 53)
        Me.pictAttiva_Benvenuto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pictAttiva_Benvenuto.TabIndex = 92
        Me.pictAttiva_Benvenuto.TabStop = False
        '
        'lAvviso
        '
        Me.lAvviso.Font = New System.Drawing.Font("DaxCondensed", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lAvviso.ForeColor = System.Drawing.Color.DarkRed
        Me.lAvviso.Location = New System.Drawing.Point(3, 60)
        Me.lAvviso.Name = "lAvviso"
        Me.lAvviso.Size = New System.Drawing.Size(390, 20)
        Me.lAvviso.TabIndex = 91
        Me.lAvviso.Text = "*"
        Me.lAvviso.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Attiva
        '
        Me.Attiva.AutoSize = True
        Me.Attiva.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Attiva.Enabled = False
        Me.Attiva.FlatAppearance.BorderSize = 0
        Me.Attiva.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Attiva.Font = New System.Drawing.Font("Dax-Regular", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Attiva.ForeColor = System.Drawing.Color.DimGray
        Me.Attiva.Image = My.Resources.Resources.avanti
        Me.Attiva.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Attiva.Location = New System.Drawing.Point(168, 144)
        Me.Attiva.Name = "Attiva"
        Me.Attiva.Size = New System.Drawing.Size(66, 69)
        Me.Attiva.TabIndex = 15
        Me.Attiva.Text = "Avanti"
        Me.Attiva.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tipStart.SetToolTip(Me.Attiva, "Prosegui")
        Me.Attiva.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(134, 94)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(11, 13)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "-"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(251, 94)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(11, 13)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "-"
        '
        'tKey3
        '
        Me.tKey3.Font = New System.Drawing.Font("DaxCondensed", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tKey3.Location = New System.Drawing.Point(266, 85)
        Me.tKey3.MaxLength = 4
        Me.tKey3.Name = "tKey3"
        Me.tKey3.Size = New System.Drawing.Size(100, 34)
        Me.tKey3.TabIndex = 14
        Me.tKey3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tKey2
        '
        Me.tKey2.Font = New System.Drawing.Font("DaxCondensed", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tKey2.Location = New System.Drawing.Point(148, 85)
        Me.tKey2.MaxLength = 4
        Me.tKey2.Name = "tKey2"
        Me.tKey2.Size = New System.Drawing.Size(100, 34)
        Me.tKey2.TabIndex = 13
        Me.tKey2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tKey1
        '
        Me.tKey1.Font = New System.Drawing.Font("DaxCondensed", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tKey1.Location = New System.Drawing.Point(30, 85)
        Me.tKey1.MaxLength = 4
        Me.tKey1.Name = "tKey1"
        Me.tKey1.Size = New System.Drawing.Size(100, 34)
        Me.tKey1.TabIndex = 12
        Me.tKey1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'bgCheckOnline
        '
        Me.bgCheckOnline.WorkerReportsProgress = True
        Me.bgCheckOnline.WorkerSupportsCancellation = True
        '
        'quit
        '
        Me.quit.AutoSize = True
        Me.quit.BackColor = System.Drawing.Color.Transparent
        Me.quit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.quit.FlatAppearance.BorderSize = 0
        Me.quit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.quit.Image = My.Resources.Resources.close
        Me.quit.Location = New System.Drawing.Point(378, 7)
        Me.quit.Name = "quit"
        Me.quit.Size = New System.Drawing.Size(36, 36)
        Me.quit.TabIndex = 99
        Me.tipStart.SetToolTip(Me.quit, "Chiudi")
        Me.quit.UseVisualStyleBackColor = False
        '
        'labAttOK
        '
        Me.labAttOK.BackColor = System.Drawing.Color.Transparent
        Me.labAttOK.Font = New System.Drawing.Font("DaxCondensed", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labAttOK.ForeColor = System.Drawing.Color.ForestGreen
        Me.labAttOK.Location = New System.Drawing.Point(21, 356)
        Me.labAttOK.Name = "labAttOK"
        Me.labAttOK.Size = New System.Drawing.Size(378, 24)
        Me.labAttOK.TabIndex = 100
        Me.labAttOK.Text = "ATTIVAZIONE  COMPLETATA !"
        Me.labAttOK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labAttOK.Visible = False
        '
        'pTrial
        '
        Me.pTrial.BackColor = System.Drawing.Color.Transparent
        Me.pTrial.Controls.Add(Me.labTrial_2)
        Me.pTrial.Controls.Add(Me.trial_start)
        Me.pTrial.Controls.Add(Me.labTrial_1)
        Me.pTrial.Location = New System.Drawing.Point(140, 9)
        Me.pTrial.Name = "pTrial"
        Me.pTrial.Size = New System.Drawing.Size(273, 125)
        Me.pTrial.TabIndex = 3
        Me.pTrial.Tag = "0"
        '
        'labTrial_2
        '
        Me.labTrial_2.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTrial_2.ForeColor = System.Drawing.Color.DimGray
        Me.labTrial_2.Location = New System.Drawing.Point(53, 13)
        Me.labTrial_2.Name = "labTrial_2"
        Me.labTrial_2.Size = New System.Drawing.Size(176, 21)
        Me.labTrial_2.TabIndex = 104
        Me.labTrial_2.Text = "<giorni N>"
        '
        'trial_start
        '
        Me.trial_start.FlatAppearance.BorderColor = System.Drawing.Color.DarkSeaGreen
        Me.trial_start.FlatAppearance.BorderSize = 2
        Me.trial_start.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.trial_start.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Honeydew
        Me.trial_start.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.trial_start.Image = My.Resources.Resources.play_32x32
        Me.trial_start.Location = New System.Drawing.Point(4, 4)
        Me.trial_start.Name = "trial_start"
        Me.trial_start.Size = New System.Drawing.Size(36, 33)
        Me.trial_start.TabIndex = 1
        Me.trial_start.UseVisualStyleBackColor = True
        '
        'labTrial_1
        '
        Me.labTrial_1.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTrial_1.ForeColor = System.Drawing.Color.DimGray
        Me.labTrial_1.Location = New System.Drawing.Point(3, 42)
        Me.labTrial_1.Name = "labTrial_1"
        Me.labTrial_1.Size = New System.Drawing.Size(266, 78)
        Me.labTrial_1.TabIndex = 103
        Me.labTrial_1.Text = "<desc>"
        '
        'pa_BD1
        '
        Me.pa_BD1.BackColor = System.Drawing.Color.Transparent
        Me.pa_BD1.Location = New System.Drawing.Point(31, 116)
        Me.pa_BD1.Name = "pa_BD1"
        Me.pa_BD1.Size = New System.Drawing.Size(17, 24)
        Me.pa_BD1.TabIndex = 101
        Me.pa_BD1.Tag = "0"
        '
        'pa_BD2
        '
        Me.pa_BD2.BackColor = System.Drawing.Color.Transparent
        Me.pa_BD2.Location = New System.Drawing.Point(61, 106)
        Me.pa_BD2.Name = "pa_BD2"
        Me.pa_BD2.Size = New System.Drawing.Size(17, 24)
        Me.pa_BD2.TabIndex = 102
        Me.pa_BD2.Tag = "0"
        '
        'pa_BD3
        '
        Me.pa_BD3.BackColor = System.Drawing.Color.Transparent
        Me.pa_BD3.Location = New System.Drawing.Point(99, 76)
        Me.pa_BD3.Name = "pa_BD3"
        Me.pa_BD3.Size = New System.Drawing.Size(41, 39)
        Me.pa_BD3.TabIndex = 103
        Me.pa_BD3.Tag = "0"
        '
        'frmAttiva
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.Resources.sfondo
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ClientSize = New System.Drawing.Size(420, 400)
        Me.Controls.Add(Me.pa_BD3)
        Me.Controls.Add(Me.pa_BD2)
        Me.Controls.Add(Me.pa_BD1)
        Me.Controls.Add(Me.quit)
        Me.Controls.Add(Me.pEmail)
        Me.Controls.Add(Me.labLoading)
        Me.Controls.Add(Me.pDati)
        Me.Controls.Add(Me.labAttOK)
        Me.Controls.Add(Me.pTrial)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAttiva"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Attivazione di Time Studio"
        Me.pEmail.ResumeLayout(False)
        Me.pEmail.PerformLayout()
        Me.pDati.ResumeLayout(False)
        Me.pDati.PerformLayout()
        CType(Me.pictAttiva_Benvenuto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pTrial.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pDati As System.Windows.Forms.Panel
    Friend WithEvents Attiva As System.Windows.Forms.Button
    Friend WithEvents labLoading As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tKey3 As System.Windows.Forms.TextBox
    Friend WithEvents tKey2 As System.Windows.Forms.TextBox
    Friend WithEvents tKey1 As System.Windows.Forms.TextBox
    Friend WithEvents bgCheckOnline As System.ComponentModel.BackgroundWorker
    Friend WithEvents lAvviso As System.Windows.Forms.Label
    Friend WithEvents pEmail As System.Windows.Forms.Panel
    Friend WithEvents sBack As System.Windows.Forms.Button
    Friend WithEvents sForward As System.Windows.Forms.Button
    Friend WithEvents txMailRipeti As System.Windows.Forms.TextBox
    Friend WithEvents txMail As System.Windows.Forms.TextBox
    Friend WithEvents lAvvisiEmail As System.Windows.Forms.Label
    Friend WithEvents tipStart As System.Windows.Forms.ToolTip
    Friend WithEvents pictAttiva_Benvenuto As System.Windows.Forms.PictureBox
    Friend WithEvents quit As System.Windows.Forms.Button
    Friend WithEvents labAttOK As System.Windows.Forms.Label
    Friend WithEvents debug_start As Button
    Friend WithEvents lab As Label
    Friend WithEvents linkRecovery As LinkLabel
    Friend WithEvents pTrial As Panel
    Friend WithEvents labTrial_2 As Label
    Friend WithEvents trial_start As System.Windows.Forms.Button
    Friend WithEvents labTrial_1 As Label
    Friend WithEvents pa_BD1 As Panel
    Friend WithEvents pa_BD2 As Panel
    Friend WithEvents pa_BD3 As Panel
End Class
