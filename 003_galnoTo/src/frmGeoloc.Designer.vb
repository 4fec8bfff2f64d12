<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGeoloc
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
        Me.wbMap = New System.Windows.Forms.WebBrowser()
        Me.SuspendLayout()
        '
        'wbMap
        '
        Me.wbMap.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbMap.Location = New System.Drawing.Point(0, 0)
        Me.wbMap.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbMap.Name = "wbMap"
        Me.wbMap.ScriptErrorsSuppressed = True
        Me.wbMap.Size = New System.Drawing.Size(605, 433)
        Me.wbMap.TabIndex = 0
        '
        'frmGeoloc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(605, 433)
        Me.Controls.Add(Me.wbMap)
        Me.Name = "frmGeoloc"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Geolocalizza Marcatura"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents wbMap As WebBrowser
End Class
