<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUdisk_AV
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
    'Non modificarla utilizzando l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.textLogs = New System.Windows.Forms.TextBox()
        Me.tabUtentiUL = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.UlApriFile = New System.Windows.Forms.Button()
        Me.pUpload = New System.Windows.Forms.Panel()
        Me.UpElimina = New System.Windows.Forms.Button()
        Me.lUpUtenti = New System.Windows.Forms.ListView()
        Me.colPin2 = New System.Windows.Forms.ColumnHeader()
        Me.colNome = New System.Windows.Forms.ColumnHeader()
        Me.colCard = New System.Windows.Forms.ColumnHeader()
        Me.colPwd = New System.Windows.Forms.ColumnHeader()
        Me.colGruppo = New System.Windows.Forms.ColumnHeader()
        Me.colPriv = New System.Windows.Forms.ColumnHeader()
        Me.UpSalva = New System.Windows.Forms.Button()
        Me.UpCarica = New System.Windows.Forms.Button()
        Me.tabRegistrazioni = New System.Windows.Forms.TabPage()
        Me.DGV_DownReg = New System.Windows.Forms.DataGridView()
        Me.ImportaReg = New System.Windows.Forms.Button()
        Me.SelezionaReg = New System.Windows.Forms.Button()
        Me.ApriReg = New System.Windows.Forms.Button()
        Me.tabUdisk = New System.Windows.Forms.TabControl()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.tabUtentiUL.SuspendLayout()
        Me.pUpload.SuspendLayout()
        Me.tabRegistrazioni.SuspendLayout()
        CType(Me.DGV_DownReg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabUdisk.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'textLogs
        '
        Me.textLogs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.textLogs.Location = New System.Drawing.Point(5, 409)
        Me.textLogs.Multiline = True
        Me.textLogs.Name = "textLogs"
        Me.textLogs.ReadOnly = True
        Me.textLogs.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.textLogs.Size = New System.Drawing.Size(496, 103)
        Me.textLogs.TabIndex = 3
        '
        'tabUtentiUL
        '
        Me.tabUtentiUL.Controls.Add(Me.Label1)
        Me.tabUtentiUL.Controls.Add(Me.UlApriFile)
        Me.tabUtentiUL.Controls.Add(Me.pUpload)
        Me.tabUtentiUL.Location = New System.Drawing.Point(4, 22)
        Me.tabUtentiUL.Name = "tabUtentiUL"
        Me.tabUtentiUL.Padding = New System.Windows.Forms.Padding(3)
        Me.tabUtentiUL.Size = New System.Drawing.Size(493, 368)
        Me.tabUtentiUL.TabIndex = 3
        Me.tabUtentiUL.Text = "UPLOAD UTENTI/FP"
        Me.tabUtentiUL.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(278, 16)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "Selezionare il file utenti sorgente del terminale:"
        '
        'UlApriFile
        '
        Me.UlApriFile.Image = My.Resources.Resources.open_3_16x16
        Me.UlApriFile.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UlApriFile.Location = New System.Drawing.Point(288, 5)
        Me.UlApriFile.Name = "UlApriFile"
        Me.UlApriFile.Size = New System.Drawing.Size(89, 26)
        Me.UlApriFile.TabIndex = 20
        Me.UlApriFile.Text = "Carica File"
        Me.UlApriFile.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.UlApriFile.UseVisualStyleBackColor = True
        '
        'pUpload
        '
        Me.pUpload.Controls.Add(Me.UpElimina)
        Me.pUpload.Controls.Add(Me.lUpUtenti)
        Me.pUpload.Controls.Add(Me.UpSalva)
        Me.pUpload.Controls.Add(Me.UpCarica)
        Me.pUpload.Enabled = False
        Me.pUpload.Location = New System.Drawing.Point(6, 46)
        Me.pUpload.Name = "pUpload"
        Me.pUpload.Size = New System.Drawing.Size(481, 316)
        Me.pUpload.TabIndex = 22
        '
        'UpElimina
        '
        Me.UpElimina.Enabled = False
        Me.UpElimina.Image = My.Resources.Resources.delete_user_24x24
        Me.UpElimina.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UpElimina.Location = New System.Drawing.Point(122, 275)
        Me.UpElimina.Name = "UpElimina"
        Me.UpElimina.Size = New System.Drawing.Size(113, 34)
        Me.UpElimina.TabIndex = 24
        Me.UpElimina.Text = "Elimina"
        Me.UpElimina.UseVisualStyleBackColor = True
        Me.UpElimina.Visible = False
        '
        'lUpUtenti
        '
        Me.lUpUtenti.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colPin2, Me.colNome, Me.colCard, Me.colPwd, Me.colGruppo, Me.colPriv})
        Me.lUpUtenti.FullRowSelect = True
        Me.lUpUtenti.HideSelection = False
        Me.lUpUtenti.Location = New System.Drawing.Point(0, 0)
        Me.lUpUtenti.Name = "lUpUtenti"
        Me.lUpUtenti.Size = New System.Drawing.Size(481, 268)
        Me.lUpUtenti.TabIndex = 21
        Me.lUpUtenti.UseCompatibleStateImageBehavior = False
        Me.lUpUtenti.View = System.Windows.Forms.View.Details
        '
        'colPin2
        '
        Me.colPin2.Text = "Id"
        Me.colPin2.Width = 50
        '
        'colNome
        '
        Me.colNome.Text = "Nome"
        Me.colNome.Width = 142
        '
        'colCard
        '
        Me.colCard.Text = "Card"
        Me.colCard.Width = 68
        '
        'colPwd
        '
        Me.colPwd.Text = "Password"
        Me.colPwd.Width = 77
        '
        'colGruppo
        '
        Me.colGruppo.Text = "Gruppo"
        Me.colGruppo.Width = 59
        '
        'colPriv
        '
        Me.colPriv.Text = "Privilegi"
        '
        'UpSalva
        '
        Me.UpSalva.Image = My.Resources.Resources.save_4_24x24
        Me.UpSalva.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UpSalva.Location = New System.Drawing.Point(365, 275)
        Me.UpSalva.Name = "UpSalva"
        Me.UpSalva.Size = New System.Drawing.Size(113, 34)
        Me.UpSalva.TabIndex = 25
        Me.UpSalva.Text = "Salva" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "File Utenti"
        Me.UpSalva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.UpSalva.UseVisualStyleBackColor = True
        '
        'UpCarica
        '
        Me.UpCarica.Image = My.Resources.Resources.add_user_2_24x24
        Me.UpCarica.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UpCarica.Location = New System.Drawing.Point(3, 275)
        Me.UpCarica.Name = "UpCarica"
        Me.UpCarica.Size = New System.Drawing.Size(113, 34)
        Me.UpCarica.TabIndex = 23
        Me.UpCarica.Text = "Aggiungi da PC"
        Me.UpCarica.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.UpCarica.UseVisualStyleBackColor = True
        '
        'tabRegistrazioni
        '
        Me.tabRegistrazioni.Controls.Add(Me.FlowLayoutPanel1)
        Me.tabRegistrazioni.Controls.Add(Me.DGV_DownReg)
        Me.tabRegistrazioni.Controls.Add(Me.ApriReg)
        Me.tabRegistrazioni.Location = New System.Drawing.Point(4, 22)
        Me.tabRegistrazioni.Name = "tabRegistrazioni"
        Me.tabRegistrazioni.Padding = New System.Windows.Forms.Padding(3)
        Me.tabRegistrazioni.Size = New System.Drawing.Size(493, 368)
        Me.tabRegistrazioni.TabIndex = 1
        Me.tabRegistrazioni.Text = "DOWNLOAD REGISTRAZIONI"
        Me.tabRegistrazioni.UseVisualStyleBackColor = True
        '
        'DGV_DownReg
        '
        Me.DGV_DownReg.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_DownReg.Location = New System.Drawing.Point(0, 0)
        Me.DGV_DownReg.Name = "DGV_DownReg"
        Me.DGV_DownReg.ReadOnly = True
        Me.DGV_DownReg.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_DownReg.Size = New System.Drawing.Size(493, 322)
        Me.DGV_DownReg.TabIndex = 29
        '
        'ImportaReg
        '
        Me.ImportaReg.Enabled = False
        Me.ImportaReg.Image = My.Resources.Resources.pc_download_24x24
        Me.ImportaReg.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ImportaReg.Location = New System.Drawing.Point(5, 3)
        Me.ImportaReg.Name = "ImportaReg"
        Me.ImportaReg.Size = New System.Drawing.Size(113, 34)
        Me.ImportaReg.TabIndex = 28
        Me.ImportaReg.Text = "Importa su PC"
        Me.ImportaReg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ImportaReg.UseVisualStyleBackColor = True
        '
        'SelezionaReg
        '
        Me.SelezionaReg.Enabled = False
        Me.SelezionaReg.Image = My.Resources.Resources.select_all_24x24
        Me.SelezionaReg.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SelezionaReg.Location = New System.Drawing.Point(124, 3)
        Me.SelezionaReg.Name = "SelezionaReg"
        Me.SelezionaReg.Size = New System.Drawing.Size(113, 34)
        Me.SelezionaReg.TabIndex = 27
        Me.SelezionaReg.Text = "Seleziona tutti"
        Me.SelezionaReg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SelezionaReg.UseVisualStyleBackColor = True
        '
        'ApriReg
        '
        Me.ApriReg.Image = My.Resources.Resources.open_file_icon_24x24
        Me.ApriReg.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ApriReg.Location = New System.Drawing.Point(6, 328)
        Me.ApriReg.Name = "ApriReg"
        Me.ApriReg.Size = New System.Drawing.Size(113, 34)
        Me.ApriReg.TabIndex = 26
        Me.ApriReg.Text = "Apri file    "
        Me.ApriReg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ApriReg.UseVisualStyleBackColor = True
        '
        'tabUdisk
        '
        Me.tabUdisk.Controls.Add(Me.tabRegistrazioni)
        Me.tabUdisk.Controls.Add(Me.tabUtentiUL)
        Me.tabUdisk.Location = New System.Drawing.Point(5, 7)
        Me.tabUdisk.Name = "tabUdisk"
        Me.tabUdisk.SelectedIndex = 0
        Me.tabUdisk.Size = New System.Drawing.Size(501, 394)
        Me.tabUdisk.TabIndex = 2
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.SelezionaReg)
        Me.FlowLayoutPanel1.Controls.Add(Me.ImportaReg)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(251, 325)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(240, 41)
        Me.FlowLayoutPanel1.TabIndex = 30
        '
        'frmUdisk_AV
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(512, 518)
        Me.Controls.Add(Me.textLogs)
        Me.Controls.Add(Me.tabUdisk)
        Me.Name = "frmUdisk_AV"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Carico/Scarico da memoria USB"
        Me.tabUtentiUL.ResumeLayout(False)
        Me.tabUtentiUL.PerformLayout()
        Me.pUpload.ResumeLayout(False)
        Me.tabRegistrazioni.ResumeLayout(False)
        CType(Me.DGV_DownReg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabUdisk.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents textLogs As System.Windows.Forms.TextBox
    Friend WithEvents tabUtentiUL As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents UlApriFile As System.Windows.Forms.Button
    Friend WithEvents pUpload As System.Windows.Forms.Panel
    Friend WithEvents UpElimina As System.Windows.Forms.Button
    Private WithEvents lUpUtenti As System.Windows.Forms.ListView
    Private WithEvents colPin2 As System.Windows.Forms.ColumnHeader
    Private WithEvents colNome As System.Windows.Forms.ColumnHeader
    Private WithEvents colCard As System.Windows.Forms.ColumnHeader
    Private WithEvents colPwd As System.Windows.Forms.ColumnHeader
    Private WithEvents colGruppo As System.Windows.Forms.ColumnHeader
    Private WithEvents colPriv As System.Windows.Forms.ColumnHeader
    Friend WithEvents UpSalva As System.Windows.Forms.Button
    Friend WithEvents UpCarica As System.Windows.Forms.Button
    Friend WithEvents tabRegistrazioni As System.Windows.Forms.TabPage
    Friend WithEvents DGV_DownReg As System.Windows.Forms.DataGridView
    Friend WithEvents ImportaReg As System.Windows.Forms.Button
    Friend WithEvents SelezionaReg As System.Windows.Forms.Button
    Private WithEvents ApriReg As System.Windows.Forms.Button
    Friend WithEvents tabUdisk As System.Windows.Forms.TabControl
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
End Class
