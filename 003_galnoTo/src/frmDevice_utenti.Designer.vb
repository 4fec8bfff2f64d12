<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDevice_utenti
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.labTitolo = New System.Windows.Forms.Label()
        Me.labTerminale = New System.Windows.Forms.Label()
        Me.lvTerminale = New System.Windows.Forms.ListView()
        Me.chT_Num = New System.Windows.Forms.ColumnHeader()
        Me.chT_Nome = New System.Windows.Forms.ColumnHeader()
        Me.chT_Admin = New System.Windows.Forms.ColumnHeader()
        Me.chT_DB = New System.Windows.Forms.ColumnHeader()
        Me.labDatabase = New System.Windows.Forms.Label()
        Me.lvDatabase = New System.Windows.Forms.ListView()
        Me.chD_Num = New System.Windows.Forms.ColumnHeader()
        Me.chD_Nome = New System.Windows.Forms.ColumnHeader()
        Me.chD_Term = New System.Windows.Forms.ColumnHeader()
        Me.pComandi = New System.Windows.Forms.Panel()
        Me.bu_aggiorna = New System.Windows.Forms.Button()
        Me.bu_invia = New System.Windows.Forms.Button()
        Me.bu_scarica = New System.Windows.Forms.Button()
        Me.bu_elimina = New System.Windows.Forms.Button()
        Me.labStato = New System.Windows.Forms.Label()
        Me.bu_chiudi = New System.Windows.Forms.Button()
        Me.pComandi.SuspendLayout()
        Me.SuspendLayout()
        '
        'labTitolo
        '
        Me.labTitolo.Location = New System.Drawing.Point(12, 9)
        Me.labTitolo.Size = New System.Drawing.Size(660, 24)
        Me.labTitolo.Text = "Utenti del terminale"
        Me.labTitolo.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTitolo.ForeColor = System.Drawing.Color.SteelBlue
        Me.labTitolo.Name = "labTitolo"
        '
        'labTerminale
        '
        Me.labTerminale.Location = New System.Drawing.Point(12, 40)
        Me.labTerminale.Size = New System.Drawing.Size(360, 18)
        Me.labTerminale.Text = "Utenti nel terminale"
        Me.labTerminale.Name = "labTerminale"
        '
        'lvTerminale
        '
        Me.lvTerminale.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chT_Num, Me.chT_Nome, Me.chT_Admin, Me.chT_DB})
        Me.lvTerminale.FullRowSelect = True
        Me.lvTerminale.HideSelection = False
        Me.lvTerminale.Location = New System.Drawing.Point(12, 60)
        Me.lvTerminale.Size = New System.Drawing.Size(360, 330)
        Me.lvTerminale.UseCompatibleStateImageBehavior = False
        Me.lvTerminale.View = System.Windows.Forms.View.Details
        Me.lvTerminale.Name = "lvTerminale"
        '
        'chT_Num
        '
        Me.chT_Num.Text = "Numero"
        Me.chT_Num.Width = 60
        '
        'chT_Nome
        '
        Me.chT_Nome.Text = "Nome"
        Me.chT_Nome.Width = 170
        '
        'chT_Admin
        '
        Me.chT_Admin.Text = "Admin"
        Me.chT_Admin.Width = 50
        '
        'chT_DB
        '
        Me.chT_DB.Text = "In database"
        Me.chT_DB.Width = 70
        '
        'labDatabase
        '
        Me.labDatabase.Location = New System.Drawing.Point(520, 40)
        Me.labDatabase.Size = New System.Drawing.Size(360, 18)
        Me.labDatabase.Text = "Utenti nel database"
        Me.labDatabase.Name = "labDatabase"
        '
        'lvDatabase
        '
        Me.lvDatabase.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chD_Num, Me.chD_Nome, Me.chD_Term})
        Me.lvDatabase.FullRowSelect = True
        Me.lvDatabase.HideSelection = False
        Me.lvDatabase.Location = New System.Drawing.Point(520, 60)
        Me.lvDatabase.Size = New System.Drawing.Size(360, 330)
        Me.lvDatabase.UseCompatibleStateImageBehavior = False
        Me.lvDatabase.View = System.Windows.Forms.View.Details
        Me.lvDatabase.Name = "lvDatabase"
        '
        'chD_Num
        '
        Me.chD_Num.Text = "Numero"
        Me.chD_Num.Width = 60
        '
        'chD_Nome
        '
        Me.chD_Nome.Text = "Nome"
        Me.chD_Nome.Width = 210
        '
        'chD_Term
        '
        Me.chD_Term.Text = "Nel terminale"
        Me.chD_Term.Width = 80
        '
        'pComandi
        '
        Me.pComandi.Controls.Add(Me.bu_aggiorna)
        Me.pComandi.Controls.Add(Me.bu_invia)
        Me.pComandi.Controls.Add(Me.bu_scarica)
        Me.pComandi.Controls.Add(Me.bu_elimina)
        Me.pComandi.Location = New System.Drawing.Point(378, 60)
        Me.pComandi.Size = New System.Drawing.Size(136, 330)
        Me.pComandi.Name = "pComandi"
        '
        'bu_aggiorna
        '
        Me.bu_aggiorna.Location = New System.Drawing.Point(3, 0)
        Me.bu_aggiorna.Size = New System.Drawing.Size(130, 28)
        Me.bu_aggiorna.Text = "Aggiorna"
        Me.bu_aggiorna.UseVisualStyleBackColor = True
        Me.bu_aggiorna.Name = "bu_aggiorna"
        '
        'bu_invia
        '
        Me.bu_invia.Location = New System.Drawing.Point(3, 60)
        Me.bu_invia.Size = New System.Drawing.Size(130, 28)
        Me.bu_invia.Text = "<< Invia al terminale"
        Me.bu_invia.UseVisualStyleBackColor = True
        Me.bu_invia.Name = "bu_invia"
        '
        'bu_scarica
        '
        Me.bu_scarica.Location = New System.Drawing.Point(3, 100)
        Me.bu_scarica.Size = New System.Drawing.Size(130, 28)
        Me.bu_scarica.Text = "Scarica nel database >>"
        Me.bu_scarica.UseVisualStyleBackColor = True
        Me.bu_scarica.Name = "bu_scarica"
        '
        'bu_elimina
        '
        Me.bu_elimina.Location = New System.Drawing.Point(3, 160)
        Me.bu_elimina.Size = New System.Drawing.Size(130, 28)
        Me.bu_elimina.Text = "Elimina dal terminale"
        Me.bu_elimina.UseVisualStyleBackColor = True
        Me.bu_elimina.Name = "bu_elimina"
        '
        'labStato
        '
        Me.labStato.Location = New System.Drawing.Point(12, 400)
        Me.labStato.Size = New System.Drawing.Size(700, 20)
        Me.labStato.Text = ""
        Me.labStato.Name = "labStato"
        '
        'bu_chiudi
        '
        Me.bu_chiudi.Location = New System.Drawing.Point(792, 396)
        Me.bu_chiudi.Size = New System.Drawing.Size(90, 28)
        Me.bu_chiudi.Text = "Chiudi"
        Me.bu_chiudi.UseVisualStyleBackColor = True
        Me.bu_chiudi.Name = "bu_chiudi"
        '
        'frmDevice_utenti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.bu_chiudi
        Me.ClientSize = New System.Drawing.Size(894, 434)
        Me.Controls.Add(Me.labTitolo)
        Me.Controls.Add(Me.labTerminale)
        Me.Controls.Add(Me.lvTerminale)
        Me.Controls.Add(Me.labDatabase)
        Me.Controls.Add(Me.lvDatabase)
        Me.Controls.Add(Me.pComandi)
        Me.Controls.Add(Me.labStato)
        Me.Controls.Add(Me.bu_chiudi)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDevice_utenti"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Utenti del terminale"
        Me.pComandi.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents labTitolo As Label
    Friend WithEvents labTerminale As Label
    Friend WithEvents lvTerminale As ListView
    Friend WithEvents chT_Num As ColumnHeader
    Friend WithEvents chT_Nome As ColumnHeader
    Friend WithEvents chT_Admin As ColumnHeader
    Friend WithEvents chT_DB As ColumnHeader
    Friend WithEvents labDatabase As Label
    Friend WithEvents lvDatabase As ListView
    Friend WithEvents chD_Num As ColumnHeader
    Friend WithEvents chD_Nome As ColumnHeader
    Friend WithEvents chD_Term As ColumnHeader
    Friend WithEvents pComandi As Panel
    Friend WithEvents bu_aggiorna As Button
    Friend WithEvents bu_invia As Button
    Friend WithEvents bu_scarica As Button
    Friend WithEvents bu_elimina As Button
    Friend WithEvents labStato As Label
    Friend WithEvents bu_chiudi As Button
End Class
