<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CalPopUp_Plan
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
    'Non modificarla con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cal_pGiornoSel = New System.Windows.Forms.Panel()
        Me.lSel_plan = New System.Windows.Forms.Label()
        Me.pSel_colore = New System.Windows.Forms.Panel()
        Me.lSel_nome = New System.Windows.Forms.Label()
        Me.cal_pGiornoSel.SuspendLayout()
        Me.SuspendLayout()
        '
        'cal_pGiornoSel
        '
        Me.cal_pGiornoSel.BackColor = System.Drawing.Color.Beige
        Me.cal_pGiornoSel.Controls.Add(Me.lSel_plan)
        Me.cal_pGiornoSel.Controls.Add(Me.pSel_colore)
        Me.cal_pGiornoSel.Controls.Add(Me.lSel_nome)
        Me.cal_pGiornoSel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cal_pGiornoSel.Location = New System.Drawing.Point(0, 0)
        Me.cal_pGiornoSel.Name = "cal_pGiornoSel"
        Me.cal_pGiornoSel.Size = New System.Drawing.Size(254, 44)
        Me.cal_pGiornoSel.TabIndex = 142
        '
        'lSel_plan
        '
        Me.lSel_plan.AutoSize = True
        Me.lSel_plan.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lSel_plan.Location = New System.Drawing.Point(40, 22)
        Me.lSel_plan.Name = "lSel_plan"
        Me.lSel_plan.Size = New System.Drawing.Size(141, 16)
        Me.lSel_plan.TabIndex = 2
        Me.lSel_plan.Tag = ""
        Me.lSel_plan.Text = "Orario di Rossi Mario"
        '
        'pSel_colore
        '
        Me.pSel_colore.Location = New System.Drawing.Point(8, 8)
        Me.pSel_colore.Name = "pSel_colore"
        Me.pSel_colore.Size = New System.Drawing.Size(28, 28)
        Me.pSel_colore.TabIndex = 1
        '
        'lSel_nome
        '
        Me.lSel_nome.AutoSize = True
        Me.lSel_nome.Location = New System.Drawing.Point(40, 6)
        Me.lSel_nome.Name = "lSel_nome"
        Me.lSel_nome.Size = New System.Drawing.Size(62, 13)
        Me.lSel_nome.TabIndex = 0
        Me.lSel_nome.Text = "Rossi Mario"
        '
        'CalPopUp_Plan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cal_pGiornoSel)
        Me.Name = "CalPopUp_Plan"
        Me.Size = New System.Drawing.Size(254, 44)
        Me.cal_pGiornoSel.ResumeLayout(False)
        Me.cal_pGiornoSel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cal_pGiornoSel As Panel
    Friend WithEvents lSel_plan As Label
    Friend WithEvents pSel_colore As Panel
    Friend WithEvents lSel_nome As Label
End Class
