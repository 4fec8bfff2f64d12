<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUsersList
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
        Me.Cerca = New System.Windows.Forms.Button()
        Me.textCerca = New System.Windows.Forms.TextBox()
        Me.lacCerca = New System.Windows.Forms.Label()
        Me.listUtentiDB = New System.Windows.Forms.ListView()
        Me.labDip = New System.Windows.Forms.Label()
        Me.comboDip = New System.Windows.Forms.ComboBox()
        Me.Seleziona = New System.Windows.Forms.Button()
        Me.Abbina = New System.Windows.Forms.Button()
        Me.Chiudi = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Cerca
        '
        Me.Cerca.BackColor = System.Drawing.Color.Transparent
        Me.Cerca.BackgroundImage = My.Resources.Resources.find_black
        Me.Cerca.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Cerca.Location = New System.Drawing.Point(626, 7)
        Me.Cerca.Name = "Cerca"
        Me.Cerca.Size = New System.Drawing.Size(32, 32)
        Me.Cerca.TabIndex = 19
        Me.Cerca.UseVisualStyleBackColor = False
        '
        'textCerca
        '
        Me.textCerca.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textCerca.Location = New System.Drawing.Point(342, 12)
        Me.textCerca.MaxLength = 50
        Me.textCerca.Name = "textCerca"
        Me.textCerca.Size = New System.Drawing.Size(259, 22)
        Me.textCerca.TabIndex = 12
        '
        'lacCerca
        '
        Me.lacCerca.AutoSize = True
        Me.lacCerca.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lacCerca.Location = New System.Drawing.Point(286, 15)
        Me.lacCerca.Name = "lacCerca"
        Me.lacCerca.Size = New System.Drawing.Size(50, 16)
        Me.lacCerca.TabIndex = 124
        Me.lacCerca.Text = "Cerca :"
        '
        'listUtentiDB
        '
        Me.listUtentiDB.FullRowSelect = True
        Me.listUtentiDB.GridLines = True
        Me.listUtentiDB.HideSelection = False
        Me.listUtentiDB.Location = New System.Drawing.Point(12, 44)
        Me.listUtentiDB.Name = "listUtentiDB"
        Me.listUtentiDB.Size = New System.Drawing.Size(646, 445)
        Me.listUtentiDB.TabIndex = 1
        Me.listUtentiDB.UseCompatibleStateImageBehavior = False
        Me.listUtentiDB.View = System.Windows.Forms.View.Details
        '
        'labDip
        '
        Me.labDip.AutoSize = True
        Me.labDip.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labDip.Location = New System.Drawing.Point(12, 15)
        Me.labDip.Name = "labDip"
        Me.labDip.Size = New System.Drawing.Size(61, 16)
        Me.labDip.TabIndex = 127
        Me.labDip.Text = "Reparto :"
        '
        'comboDip
        '
        Me.comboDip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboDip.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboDip.FormattingEnabled = True
        Me.comboDip.Location = New System.Drawing.Point(79, 12)
        Me.comboDip.Name = "comboDip"
        Me.comboDip.Size = New System.Drawing.Size(175, 24)
        Me.comboDip.TabIndex = 11
        '
        'Seleziona
        '
        Me.Seleziona.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Seleziona.Image = My.Resources.Resources.select_all_32x32
        Me.Seleziona.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Seleziona.Location = New System.Drawing.Point(12, 496)
        Me.Seleziona.Name = "Seleziona"
        Me.Seleziona.Size = New System.Drawing.Size(100, 59)
        Me.Seleziona.TabIndex = 2
        Me.Seleziona.Text = "Seleziona tutti"
        Me.Seleziona.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Seleziona.UseVisualStyleBackColor = True
        '
        'Abbina
        '
        Me.Abbina.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Abbina.Image = My.Resources.Resources.user_export_32x32
        Me.Abbina.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Abbina.Location = New System.Drawing.Point(118, 496)
        Me.Abbina.Name = "Abbina"
        Me.Abbina.Size = New System.Drawing.Size(100, 59)
        Me.Abbina.TabIndex = 3
        Me.Abbina.Text = "Aggiungi"
        Me.Abbina.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Abbina.UseVisualStyleBackColor = True
        '
        'Chiudi
        '
        Me.Chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Chiudi.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chiudi.Image = My.Resources.Resources.close
        Me.Chiudi.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Chiudi.Location = New System.Drawing.Point(602, 496)
        Me.Chiudi.Name = "Chiudi"
        Me.Chiudi.Size = New System.Drawing.Size(56, 59)
        Me.Chiudi.TabIndex = 101
        Me.Chiudi.Text = "Chiudi"
        Me.Chiudi.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Chiudi.UseVisualStyleBackColor = True
        '
        'frmUsersList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Chiudi
        Me.ClientSize = New System.Drawing.Size(670, 561)
        Me.Controls.Add(Me.Chiudi)
        Me.Controls.Add(Me.Abbina)
        Me.Controls.Add(Me.Seleziona)
        Me.Controls.Add(Me.comboDip)
        Me.Controls.Add(Me.labDip)
        Me.Controls.Add(Me.Cerca)
        Me.Controls.Add(Me.textCerca)
        Me.Controls.Add(Me.lacCerca)
        Me.Controls.Add(Me.listUtentiDB)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUsersList"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Abbina Utenti"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Cerca As Button
    Friend WithEvents textCerca As TextBox
    Friend WithEvents lacCerca As Label
    Friend WithEvents listUtentiDB As ListView
    Friend WithEvents labDip As Label
    Friend WithEvents comboDip As ComboBox
    Friend WithEvents Seleziona As Button
    Friend WithEvents Abbina As Button
    Friend WithEvents Chiudi As Button
End Class
