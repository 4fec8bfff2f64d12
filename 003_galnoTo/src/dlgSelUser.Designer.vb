<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgSelUser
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form.  
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lwUtenti = New System.Windows.Forms.ListView()
        Me.tbFind = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.bu_ok = New System.Windows.Forms.Button()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lwUtenti
        '
        Me.lwUtenti.FullRowSelect = True
        Me.lwUtenti.HideSelection = False
        Me.lwUtenti.Location = New System.Drawing.Point(4, 34)
        Me.lwUtenti.MultiSelect = False
        Me.lwUtenti.Name = "lwUtenti"
        Me.lwUtenti.Size = New System.Drawing.Size(276, 457)
        Me.lwUtenti.TabIndex = 2
        Me.lwUtenti.UseCompatibleStateImageBehavior = False
        Me.lwUtenti.View = System.Windows.Forms.View.Details
        '
        'tbFind
        '
        Me.tbFind.Location = New System.Drawing.Point(34, 7)
        Me.tbFind.MaxLength = 50
        Me.tbFind.Name = "tbFind"
        Me.tbFind.Size = New System.Drawing.Size(246, 22)
        Me.tbFind.TabIndex = 1
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.cerca
        Me.PictureBox1.Location = New System.Drawing.Point(4, 7)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(24, 22)
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'bu_ok
        '
        Me.bu_ok.BackColor = System.Drawing.Color.PaleGreen
        Me.bu_ok.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bu_ok.FlatAppearance.BorderSize = 0
        Me.bu_ok.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Green
        Me.bu_ok.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.bu_ok.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bu_ok.Image = My.Resources.Resources.user_upload
        Me.bu_ok.Location = New System.Drawing.Point(4, 496)
        Me.bu_ok.Name = "bu_ok"
        Me.bu_ok.Size = New System.Drawing.Size(276, 61)
        Me.bu_ok.TabIndex = 3
        Me.bu_ok.UseVisualStyleBackColor = False
        '
        'dlgSelUser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 562)
        Me.Controls.Add(Me.bu_ok)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.tbFind)
        Me.Controls.Add(Me.lwUtenti)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgSelUser"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Selezione dell'utente"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lwUtenti As System.Windows.Forms.ListView
    Friend WithEvents tbFind As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents bu_ok As Button
End Class
