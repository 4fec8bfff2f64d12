<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDevice_ZK_TZ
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
        Me.labGruppo = New System.Windows.Forms.Label()
        Me.nudGruppo = New System.Windows.Forms.NumericUpDown()
        Me.labTZ = New System.Windows.Forms.Label()
        Me.nudTZ1 = New System.Windows.Forms.NumericUpDown()
        Me.nudTZ2 = New System.Windows.Forms.NumericUpDown()
        Me.nudTZ3 = New System.Windows.Forms.NumericUpDown()
        Me.ckFestivi = New System.Windows.Forms.CheckBox()
        Me.labVerifica = New System.Windows.Forms.Label()
        Me.nudVerifica = New System.Windows.Forms.NumericUpDown()
        Me.bu_leggi = New System.Windows.Forms.Button()
        Me.bu_salva = New System.Windows.Forms.Button()
        Me.labUtenti = New System.Windows.Forms.Label()
        Me.lvUtenti = New System.Windows.Forms.ListView()
        Me.chNum = New System.Windows.Forms.ColumnHeader()
        Me.chNome = New System.Windows.Forms.ColumnHeader()
        Me.chGruppo = New System.Windows.Forms.ColumnHeader()
        Me.labAssegna = New System.Windows.Forms.Label()
        Me.nudUtenteGruppo = New System.Windows.Forms.NumericUpDown()
        Me.bu_assegna = New System.Windows.Forms.Button()
        Me.labStato = New System.Windows.Forms.Label()
        Me.bu_chiudi = New System.Windows.Forms.Button()
        CType(Me.nudGruppo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTZ1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTZ2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTZ3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudVerifica, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudUtenteGruppo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'labTitolo
        '
        Me.labTitolo.Location = New System.Drawing.Point(12, 9)
        Me.labTitolo.Size = New System.Drawing.Size(560, 24)
        Me.labTitolo.Text = "Fasce orarie"
        Me.labTitolo.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTitolo.ForeColor = System.Drawing.Color.SteelBlue
        Me.labTitolo.Name = "labTitolo"
        '
        'labGruppo
        '
        Me.labGruppo.Location = New System.Drawing.Point(12, 44)
        Me.labGruppo.Size = New System.Drawing.Size(120, 18)
        Me.labGruppo.Text = "Gruppo di accesso"
        Me.labGruppo.Name = "labGruppo"
        '
        'nudGruppo
        '
        Me.nudGruppo.Location = New System.Drawing.Point(140, 42)
        Me.nudGruppo.Size = New System.Drawing.Size(60, 20)
        Me.nudGruppo.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.nudGruppo.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudGruppo.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudGruppo.Name = "nudGruppo"
        '
        'labTZ
        '
        Me.labTZ.Location = New System.Drawing.Point(12, 72)
        Me.labTZ.Size = New System.Drawing.Size(120, 18)
        Me.labTZ.Text = "Fasce orarie (1-50)"
        Me.labTZ.Name = "labTZ"
        '
        'nudTZ1
        '
        Me.nudTZ1.Location = New System.Drawing.Point(140, 70)
        Me.nudTZ1.Size = New System.Drawing.Size(60, 20)
        Me.nudTZ1.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudTZ1.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudTZ1.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudTZ1.Name = "nudTZ1"
        '
        'nudTZ2
        '
        Me.nudTZ2.Location = New System.Drawing.Point(206, 70)
        Me.nudTZ2.Size = New System.Drawing.Size(60, 20)
        Me.nudTZ2.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudTZ2.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudTZ2.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudTZ2.Name = "nudTZ2"
        '
        'nudTZ3
        '
        Me.nudTZ3.Location = New System.Drawing.Point(272, 70)
        Me.nudTZ3.Size = New System.Drawing.Size(60, 20)
        Me.nudTZ3.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudTZ3.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudTZ3.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudTZ3.Name = "nudTZ3"
        '
        'ckFestivi
        '
        Me.ckFestivi.Location = New System.Drawing.Point(12, 98)
        Me.ckFestivi.Size = New System.Drawing.Size(260, 20)
        Me.ckFestivi.Text = "Valido anche nei giorni festivi"
        Me.ckFestivi.UseVisualStyleBackColor = True
        Me.ckFestivi.Name = "ckFestivi"
        '
        'labVerifica
        '
        Me.labVerifica.Location = New System.Drawing.Point(12, 126)
        Me.labVerifica.Size = New System.Drawing.Size(120, 18)
        Me.labVerifica.Text = "Modo di verifica"
        Me.labVerifica.Name = "labVerifica"
        '
        'nudVerifica
        '
        Me.nudVerifica.Location = New System.Drawing.Point(140, 124)
        Me.nudVerifica.Size = New System.Drawing.Size(60, 20)
        Me.nudVerifica.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.nudVerifica.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudVerifica.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudVerifica.Name = "nudVerifica"
        '
        'bu_leggi
        '
        Me.bu_leggi.Location = New System.Drawing.Point(350, 40)
        Me.bu_leggi.Size = New System.Drawing.Size(100, 28)
        Me.bu_leggi.Text = "Leggi"
        Me.bu_leggi.UseVisualStyleBackColor = True
        Me.bu_leggi.Name = "bu_leggi"
        '
        'bu_salva
        '
        Me.bu_salva.Location = New System.Drawing.Point(350, 74)
        Me.bu_salva.Size = New System.Drawing.Size(100, 28)
        Me.bu_salva.Text = "Salva gruppo"
        Me.bu_salva.UseVisualStyleBackColor = True
        Me.bu_salva.Name = "bu_salva"
        '
        'labUtenti
        '
        Me.labUtenti.Location = New System.Drawing.Point(12, 160)
        Me.labUtenti.Size = New System.Drawing.Size(300, 18)
        Me.labUtenti.Text = "Utenti del terminale"
        Me.labUtenti.Name = "labUtenti"
        '
        'lvUtenti
        '
        Me.lvUtenti.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chNum, Me.chNome, Me.chGruppo})
        Me.lvUtenti.FullRowSelect = True
        Me.lvUtenti.HideSelection = False
        Me.lvUtenti.Location = New System.Drawing.Point(12, 180)
        Me.lvUtenti.Size = New System.Drawing.Size(438, 220)
        Me.lvUtenti.UseCompatibleStateImageBehavior = False
        Me.lvUtenti.View = System.Windows.Forms.View.Details
        Me.lvUtenti.Name = "lvUtenti"
        '
        'chNum
        '
        Me.chNum.Text = "Numero"
        Me.chNum.Width = 70
        '
        'chNome
        '
        Me.chNome.Text = "Nome"
        Me.chNome.Width = 250
        '
        'chGruppo
        '
        Me.chGruppo.Text = "Gruppo"
        Me.chGruppo.Width = 70
        '
        'labAssegna
        '
        Me.labAssegna.Location = New System.Drawing.Point(12, 410)
        Me.labAssegna.Size = New System.Drawing.Size(200, 18)
        Me.labAssegna.Text = "Assegna agli utenti scelti il gruppo"
        Me.labAssegna.Name = "labAssegna"
        '
        'nudUtenteGruppo
        '
        Me.nudUtenteGruppo.Location = New System.Drawing.Point(220, 408)
        Me.nudUtenteGruppo.Size = New System.Drawing.Size(60, 20)
        Me.nudUtenteGruppo.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.nudUtenteGruppo.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudUtenteGruppo.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudUtenteGruppo.Name = "nudUtenteGruppo"
        '
        'bu_assegna
        '
        Me.bu_assegna.Location = New System.Drawing.Point(290, 404)
        Me.bu_assegna.Size = New System.Drawing.Size(100, 28)
        Me.bu_assegna.Text = "Assegna"
        Me.bu_assegna.UseVisualStyleBackColor = True
        Me.bu_assegna.Name = "bu_assegna"
        '
        'labStato
        '
        Me.labStato.Location = New System.Drawing.Point(12, 442)
        Me.labStato.Size = New System.Drawing.Size(340, 20)
        Me.labStato.Text = ""
        Me.labStato.Name = "labStato"
        '
        'bu_chiudi
        '
        Me.bu_chiudi.Location = New System.Drawing.Point(360, 438)
        Me.bu_chiudi.Size = New System.Drawing.Size(90, 28)
        Me.bu_chiudi.Text = "Chiudi"
        Me.bu_chiudi.UseVisualStyleBackColor = True
        Me.bu_chiudi.Name = "bu_chiudi"
        '
        'frmDevice_ZK_TZ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.bu_chiudi
        Me.ClientSize = New System.Drawing.Size(462, 474)
        Me.Controls.Add(Me.labTitolo)
        Me.Controls.Add(Me.labGruppo)
        Me.Controls.Add(Me.nudGruppo)
        Me.Controls.Add(Me.labTZ)
        Me.Controls.Add(Me.nudTZ1)
        Me.Controls.Add(Me.nudTZ2)
        Me.Controls.Add(Me.nudTZ3)
        Me.Controls.Add(Me.ckFestivi)
        Me.Controls.Add(Me.labVerifica)
        Me.Controls.Add(Me.nudVerifica)
        Me.Controls.Add(Me.bu_leggi)
        Me.Controls.Add(Me.bu_salva)
        Me.Controls.Add(Me.labUtenti)
        Me.Controls.Add(Me.lvUtenti)
        Me.Controls.Add(Me.labAssegna)
        Me.Controls.Add(Me.nudUtenteGruppo)
        Me.Controls.Add(Me.bu_assegna)
        Me.Controls.Add(Me.labStato)
        Me.Controls.Add(Me.bu_chiudi)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDevice_ZK_TZ"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Fasce orarie"
        CType(Me.nudUtenteGruppo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudVerifica, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTZ3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTZ2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTZ1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudGruppo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents labTitolo As Label
    Friend WithEvents labGruppo As Label
    Friend WithEvents nudGruppo As NumericUpDown
    Friend WithEvents labTZ As Label
    Friend WithEvents nudTZ1 As NumericUpDown
    Friend WithEvents nudTZ2 As NumericUpDown
    Friend WithEvents nudTZ3 As NumericUpDown
    Friend WithEvents ckFestivi As CheckBox
    Friend WithEvents labVerifica As Label
    Friend WithEvents nudVerifica As NumericUpDown
    Friend WithEvents bu_leggi As Button
    Friend WithEvents bu_salva As Button
    Friend WithEvents labUtenti As Label
    Friend WithEvents lvUtenti As ListView
    Friend WithEvents chNum As ColumnHeader
    Friend WithEvents chNome As ColumnHeader
    Friend WithEvents chGruppo As ColumnHeader
    Friend WithEvents labAssegna As Label
    Friend WithEvents nudUtenteGruppo As NumericUpDown
    Friend WithEvents bu_assegna As Button
    Friend WithEvents labStato As Label
    Friend WithEvents bu_chiudi As Button
End Class
