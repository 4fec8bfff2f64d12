<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRep_trasfUtenti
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
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cNewRep = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lRep = New System.Windows.Forms.Label()
        Me.Trasferisci_rep = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pTrasfUtenti = New System.Windows.Forms.Panel()
        Me.Chiudi = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pTrasfUtenti.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(3, 6)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(148, 16)
        Me.Label18.TabIndex = 96
        Me.Label18.Text = "Reparto di destinazione:"
        '
        'cNewRep
        '
        Me.cNewRep.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cNewRep.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cNewRep.ForeColor = System.Drawing.Color.Navy
        Me.cNewRep.FormattingEnabled = True
        Me.cNewRep.Location = New System.Drawing.Point(6, 25)
        Me.cNewRep.Name = "cNewRep"
        Me.cNewRep.Size = New System.Drawing.Size(153, 24)
        Me.cNewRep.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(113, 16)
        Me.Label1.TabIndex = 97
        Me.Label1.Text = "Reparto di origine:"
        '
        'lRep
        '
        Me.lRep.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lRep.ForeColor = System.Drawing.Color.Navy
        Me.lRep.Location = New System.Drawing.Point(3, 28)
        Me.lRep.Name = "lRep"
        Me.lRep.Size = New System.Drawing.Size(162, 18)
        Me.lRep.TabIndex = 98
        Me.lRep.Text = "Azienda"
        '
        'Trasferisci_rep
        '
        Me.Trasferisci_rep.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Trasferisci_rep.Image = Global.galnoTo.My.Resources.Resources.exchange_32x32
        Me.Trasferisci_rep.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Trasferisci_rep.Location = New System.Drawing.Point(49, 177)
        Me.Trasferisci_rep.Name = "Trasferisci_rep"
        Me.Trasferisci_rep.Size = New System.Drawing.Size(87, 57)
        Me.Trasferisci_rep.TabIndex = 31
        Me.Trasferisci_rep.Text = "Trasferisci"
        Me.Trasferisci_rep.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Trasferisci_rep.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel1.Controls.Add(Me.lRep)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(8, 46)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(168, 51)
        Me.Panel1.TabIndex = 11
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel2.Controls.Add(Me.cNewRep)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Location = New System.Drawing.Point(8, 106)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(168, 59)
        Me.Panel2.TabIndex = 21
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 15)
        Me.Label2.TabIndex = 101
        Me.Label2.Text = "Trasferisci Utenti"
        '
        'pTrasfUtenti
        '
        Me.pTrasfUtenti.BackColor = System.Drawing.Color.White
        Me.pTrasfUtenti.Controls.Add(Me.Chiudi)
        Me.pTrasfUtenti.Controls.Add(Me.Label2)
        Me.pTrasfUtenti.Controls.Add(Me.Trasferisci_rep)
        Me.pTrasfUtenti.Controls.Add(Me.Panel2)
        Me.pTrasfUtenti.Controls.Add(Me.Panel1)
        Me.pTrasfUtenti.Location = New System.Drawing.Point(4, 4)
        Me.pTrasfUtenti.Name = "pTrasfUtenti"
        Me.pTrasfUtenti.Size = New System.Drawing.Size(185, 242)
        Me.pTrasfUtenti.TabIndex = 1
        '
        'Chiudi
        '
        Me.Chiudi.AutoSize = True
        Me.Chiudi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Chiudi.FlatAppearance.BorderSize = 0
        Me.Chiudi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Chiudi.Image = Global.galnoTo.My.Resources.Resources.close
        Me.Chiudi.Location = New System.Drawing.Point(151, 4)
        Me.Chiudi.Name = "Chiudi"
        Me.Chiudi.Size = New System.Drawing.Size(30, 30)
        Me.Chiudi.TabIndex = 99
        Me.Chiudi.UseVisualStyleBackColor = True
        '
        'frmRep_trasfUtenti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.ClientSize = New System.Drawing.Size(193, 250)
        Me.Controls.Add(Me.pTrasfUtenti)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRep_trasfUtenti"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Trasferisci Utenti"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pTrasfUtenti.ResumeLayout(False)
        Me.pTrasfUtenti.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label18 As Label
    Friend WithEvents cNewRep As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents lRep As Label
    Friend WithEvents Trasferisci_rep As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents pTrasfUtenti As Panel
    Friend WithEvents Chiudi As Button
End Class
