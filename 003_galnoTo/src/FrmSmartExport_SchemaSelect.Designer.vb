<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSmartExport_SchemaSelect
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
        Me.listSchema = New System.Windows.Forms.ListBox()
        Me.Bu_AddTemplate = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'listSchema
        '
        Me.listSchema.Dock = System.Windows.Forms.DockStyle.Top
        Me.listSchema.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.listSchema.FormattingEnabled = True
        Me.listSchema.ItemHeight = 17
        Me.listSchema.Location = New System.Drawing.Point(0, 0)
        Me.listSchema.Name = "listSchema"
        Me.listSchema.ScrollAlwaysVisible = True
        Me.listSchema.Size = New System.Drawing.Size(414, 327)
        Me.listSchema.TabIndex = 1
        '
        'Bu_AddTemplate
        '
        Me.Bu_AddTemplate.Location = New System.Drawing.Point(12, 333)
        Me.Bu_AddTemplate.Name = "Bu_AddTemplate"
        Me.Bu_AddTemplate.Size = New System.Drawing.Size(111, 41)
        Me.Bu_AddTemplate.TabIndex = 2
        Me.Bu_AddTemplate.Text = "Aggungi"
        Me.Bu_AddTemplate.UseVisualStyleBackColor = True
        '
        'frmSmartExport_SchemaSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(414, 385)
        Me.Controls.Add(Me.Bu_AddTemplate)
        Me.Controls.Add(Me.listSchema)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSmartExport_SchemaSelect"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Seleziona schema predefinito"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents listSchema As ListBox
    Friend WithEvents Bu_AddTemplate As Button
End Class
