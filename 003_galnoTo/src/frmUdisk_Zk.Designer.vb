<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmUdisk_Zk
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
        Me.tabUdisk = New System.Windows.Forms.TabControl()
        Me.tabRegistrazioni = New System.Windows.Forms.TabPage()
        Me.ImportaReg = New System.Windows.Forms.Button()
        Me.SelezionaReg = New System.Windows.Forms.Button()
        Me.ApriReg = New System.Windows.Forms.Button()
        Me.listReg_usb = New System.Windows.Forms.ListView()
        Me.columnHeader22 = New System.Windows.Forms.ColumnHeader()
        Me.columnHeader23 = New System.Windows.Forms.ColumnHeader()
        Me.columnHeader24 = New System.Windows.Forms.ColumnHeader()
        Me.columnHeader31 = New System.Windows.Forms.ColumnHeader()
        Me.columnHeader33 = New System.Windows.Forms.ColumnHeader()
        Me.tabUtentiDL = New System.Windows.Forms.TabPage()
        Me.ImportaUtenti = New System.Windows.Forms.Button()
        Me.SelezionaUtenti = New System.Windows.Forms.Button()
        Me.ApriUtenti = New System.Windows.Forms.Button()
        Me.listUtenti_usb = New System.Windows.Forms.ListView()
        Me.columnHeader9 = New System.Windows.Forms.ColumnHeader()
        Me.columnHeader10 = New System.Windows.Forms.ColumnHeader()
        Me.columnHeader11 = New System.Windows.Forms.ColumnHeader()
        Me.columnHeader12 = New System.Windows.Forms.ColumnHeader()
        Me.columnHeader13 = New System.Windows.Forms.ColumnHeader()
        Me.columnHeader14 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.tabUtentiUL = New System.Windows.Forms.TabPage()
        Me.Label2 = New System.Windows.Forms.Label()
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
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.textLogs = New System.Windows.Forms.TextBox()
        Me.tabUdisk.SuspendLayout()
        Me.tabRegistrazioni.SuspendLayout()
        Me.tabUtentiDL.SuspendLayout()
        Me.tabUtentiUL.SuspendLayout()
        Me.pUpload.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabUdisk
        '
        Me.tabUdisk.Controls.Add(Me.tabRegistrazioni)
        Me.tabUdisk.Controls.Add(Me.tabUtentiDL)
        Me.tabUdisk.Controls.Add(Me.tabUtentiUL)
        Me.tabUdisk.Location = New System.Drawing.Point(12, 11)
        Me.tabUdisk.Name = "tabUdisk"
        Me.tabUdisk.SelectedIndex = 0
        Me.tabUdisk.Size = New System.Drawing.Size(501, 394)
        Me.tabUdisk.TabIndex = 0
        '
        'tabRegistrazioni
        '
        Me.tabRegistrazioni.Controls.Add(Me.ImportaReg)
        Me.tabRegistrazioni.Controls.Add(Me.SelezionaReg)
        Me.tabRegistrazioni.Controls.Add(Me.ApriReg)
        Me.tabRegistrazioni.Controls.Add(Me.listReg_usb)
        Me.tabRegistrazioni.Location = New System.Drawing.Point(4, 22)
        Me.tabRegistrazioni.Name = "tabRegistrazioni"
        Me.tabRegistrazioni.Padding = New System.Windows.Forms.Padding(3)
        Me.tabRegistrazioni.Size = New System.Drawing.Size(493, 368)
        Me.tabRegistrazioni.TabIndex = 1
        Me.tabRegistrazioni.Text = "DOWNLOAD REGISTRAZIONI"
        Me.tabRegistrazioni.UseVisualStyleBackColor = True
        '
        'ImportaReg
        '
        Me.ImportaReg.Enabled = False
        Me.ImportaReg.Image = My.Resources.Resources.pc_download_24x24
        Me.ImportaReg.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ImportaReg.Location = New System.Drawing.Point(255, 328)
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
        Me.SelezionaReg.Location = New System.Drawing.Point(374, 328)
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
        'listReg_usb
        '
        Me.listReg_usb.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.columnHeader22, Me.columnHeader23, Me.columnHeader24, Me.columnHeader31, Me.columnHeader33})
        Me.listReg_usb.FullRowSelect = True
        Me.listReg_usb.HideSelection = False
        Me.listReg_usb.Location = New System.Drawing.Point(6, 6)
        Me.listReg_usb.Name = "listReg_usb"
        Me.listReg_usb.Size = New System.Drawing.Size(481, 318)
        Me.listReg_usb.TabIndex = 25
        Me.listReg_usb.UseCompatibleStateImageBehavior = False
        Me.listReg_usb.View = System.Windows.Forms.View.Details
        '
        'columnHeader22
        '
        Me.columnHeader22.Text = "Utente"
        Me.columnHeader22.Width = 55
        '
        'columnHeader23
        '
        Me.columnHeader23.Text = "Data e ora"
        Me.columnHeader23.Width = 130
        '
        'columnHeader24
        '
        Me.columnHeader24.Text = "Azione"
        Me.columnHeader24.Width = 70
        '
        'columnHeader31
        '
        Me.columnHeader31.Text = "Terminale"
        Me.columnHeader31.Width = 70
        '
        'columnHeader33
        '
        Me.columnHeader33.Text = "Giustificativo"
        Me.columnHeader33.Width = 75
        '
        'tabUtentiDL
        '
        Me.tabUtentiDL.Controls.Add(Me.ImportaUtenti)
        Me.tabUtentiDL.Controls.Add(Me.SelezionaUtenti)
        Me.tabUtentiDL.Controls.Add(Me.ApriUtenti)
        Me.tabUtentiDL.Controls.Add(Me.listUtenti_usb)
        Me.tabUtentiDL.Location = New System.Drawing.Point(4, 22)
        Me.tabUtentiDL.Name = "tabUtentiDL"
        Me.tabUtentiDL.Padding = New System.Windows.Forms.Padding(3)
        Me.tabUtentiDL.Size = New System.Drawing.Size(493, 368)
        Me.tabUtentiDL.TabIndex = 2
        Me.tabUtentiDL.Text = "DOWNLOAD UTENTI"
        Me.tabUtentiDL.UseVisualStyleBackColor = True
        '
        'ImportaUtenti
        '
        Me.ImportaUtenti.Enabled = False
        Me.ImportaUtenti.Image = My.Resources.Resources.pc_download_24x24
        Me.ImportaUtenti.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ImportaUtenti.Location = New System.Drawing.Point(255, 328)
        Me.ImportaUtenti.Name = "ImportaUtenti"
        Me.ImportaUtenti.Size = New System.Drawing.Size(113, 34)
        Me.ImportaUtenti.TabIndex = 19
        Me.ImportaUtenti.Text = "Importa su PC"
        Me.ImportaUtenti.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ImportaUtenti.UseVisualStyleBackColor = True
        '
        'SelezionaUtenti
        '
        Me.SelezionaUtenti.Enabled = False
        Me.SelezionaUtenti.Image = My.Resources.Resources.select_all_24x24
        Me.SelezionaUtenti.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SelezionaUtenti.Location = New System.Drawing.Point(374, 328)
        Me.SelezionaUtenti.Name = "SelezionaUtenti"
        Me.SelezionaUtenti.Size = New System.Drawing.Size(113, 34)
        Me.SelezionaUtenti.TabIndex = 18
        Me.SelezionaUtenti.Text = "Seleziona tutti"
        Me.SelezionaUtenti.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SelezionaUtenti.UseVisualStyleBackColor = True
        '
        'ApriUtenti
        '
        Me.ApriUtenti.Image = My.Resources.Resources.open_file_icon_24x24
        Me.ApriUtenti.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ApriUtenti.Location = New System.Drawing.Point(6, 328)
        Me.ApriUtenti.Name = "ApriUtenti"
        Me.ApriUtenti.Size = New System.Drawing.Size(113, 34)
        Me.ApriUtenti.TabIndex = 17
        Me.ApriUtenti.Text = "Apri file    "
        Me.ApriUtenti.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ApriUtenti.UseVisualStyleBackColor = True
        '
        'listUtenti_usb
        '
        Me.listUtenti_usb.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.columnHeader9, Me.columnHeader10, Me.columnHeader11, Me.columnHeader12, Me.columnHeader13, Me.columnHeader14, Me.ColumnHeader1})
        Me.listUtenti_usb.FullRowSelect = True
        Me.listUtenti_usb.HideSelection = False
        Me.listUtenti_usb.Location = New System.Drawing.Point(6, 6)
        Me.listUtenti_usb.Name = "listUtenti_usb"
        Me.listUtenti_usb.Size = New System.Drawing.Size(481, 318)
        Me.listUtenti_usb.TabIndex = 16
        Me.listUtenti_usb.UseCompatibleStateImageBehavior = False
        Me.listUtenti_usb.View = System.Windows.Forms.View.Details
        '
        'columnHeader9
        '
        Me.columnHeader9.Text = "Id"
        Me.columnHeader9.Width = 50
        '
        'columnHeader10
        '
        Me.columnHeader10.Text = "Nome"
        Me.columnHeader10.Width = 99
        '
        'columnHeader11
        '
        Me.columnHeader11.Text = "Card"
        Me.columnHeader11.Width = 55
        '
        'columnHeader12
        '
        Me.columnHeader12.Text = "Privilegi"
        '
        'columnHeader13
        '
        Me.columnHeader13.Text = "Password"
        Me.columnHeader13.Width = 77
        '
        'columnHeader14
        '
        Me.columnHeader14.Text = "Gruppo"
        Me.columnHeader14.Width = 59
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Volto"
        Me.ColumnHeader1.Width = 56
        '
        'tabUtentiUL
        '
        Me.tabUtentiUL.Controls.Add(Me.Label2)
        Me.tabUtentiUL.Controls.Add(Me.Label1)
        Me.tabUtentiUL.Controls.Add(Me.UlApriFile)
        Me.tabUtentiUL.Controls.Add(Me.pUpload)
        Me.tabUtentiUL.Location = New System.Drawing.Point(4, 22)
        Me.tabUtentiUL.Name = "tabUtentiUL"
        Me.tabUtentiUL.Padding = New System.Windows.Forms.Padding(3)
        Me.tabUtentiUL.Size = New System.Drawing.Size(493, 368)
        Me.tabUtentiUL.TabIndex = 3
        Me.tabUtentiUL.Text = "UPLOAD UTENTI"
        Me.tabUtentiUL.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(26, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(229, 16)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "(generalmente ""user.dat"" su chiavetta)"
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
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'textLogs
        '
        Me.textLogs.Location = New System.Drawing.Point(12, 413)
        Me.textLogs.Multiline = True
        Me.textLogs.Name = "textLogs"
        Me.textLogs.ReadOnly = True
        Me.textLogs.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.textLogs.Size = New System.Drawing.Size(496, 73)
        Me.textLogs.TabIndex = 1
        '
        'frmUdisk_Zk
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(525, 494)
        Me.Controls.Add(Me.textLogs)
        Me.Controls.Add(Me.tabUdisk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUdisk_Zk"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Carico/Scarico da memoria USB"
        Me.tabUdisk.ResumeLayout(False)
        Me.tabRegistrazioni.ResumeLayout(False)
        Me.tabUtentiDL.ResumeLayout(False)
        Me.tabUtentiUL.ResumeLayout(False)
        Me.tabUtentiUL.PerformLayout()
        Me.pUpload.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tabUdisk As TabControl
    Friend WithEvents tabRegistrazioni As TabPage
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents textLogs As TextBox
    Private WithEvents listReg_usb As System.Windows.Forms.ListView
    Private WithEvents columnHeader22 As ColumnHeader
    Private WithEvents columnHeader23 As ColumnHeader
    Private WithEvents columnHeader24 As ColumnHeader
    Private WithEvents columnHeader31 As ColumnHeader
    Private WithEvents columnHeader33 As ColumnHeader
    Friend WithEvents ImportaReg As Button
    Friend WithEvents SelezionaReg As Button
    Private WithEvents ApriReg As Button
    Friend WithEvents tabUtentiDL As TabPage
    Friend WithEvents UpCarica As Button
    Friend WithEvents ImportaUtenti As Button
    Friend WithEvents SelezionaUtenti As Button
    Private WithEvents ApriUtenti As Button
    Private WithEvents listUtenti_usb As ListView
    Private WithEvents columnHeader9 As ColumnHeader
    Private WithEvents columnHeader10 As ColumnHeader
    Private WithEvents columnHeader11 As ColumnHeader
    Private WithEvents columnHeader12 As ColumnHeader
    Private WithEvents columnHeader13 As ColumnHeader
    Private WithEvents columnHeader14 As ColumnHeader
    Friend WithEvents ColumnHeader1 As ColumnHeader
    Friend WithEvents tabUtentiUL As TabPage
    Friend WithEvents UlApriFile As Button
    Friend WithEvents pUpload As Panel
    Friend WithEvents UpSalva As Button
    Private WithEvents lUpUtenti As ListView
    Private WithEvents colPin2 As ColumnHeader
    Private WithEvents colNome As ColumnHeader
    Private WithEvents colCard As ColumnHeader
    Private WithEvents colPriv As ColumnHeader
    Private WithEvents colPwd As ColumnHeader
    Private WithEvents colGruppo As ColumnHeader
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents UpElimina As Button
End Class
