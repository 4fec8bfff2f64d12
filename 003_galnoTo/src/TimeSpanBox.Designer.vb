<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TimeSpanBox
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TB_Hours = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TB_Minutes = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'TB_Hours
        '
        Me.TB_Hours.BackColor = System.Drawing.Color.White
        Me.TB_Hours.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TB_Hours.Location = New System.Drawing.Point(-1, 2)
        Me.TB_Hours.MaxLength = 2
        Me.TB_Hours.Name = "TB_Hours"
        Me.TB_Hours.ShortcutsEnabled = False
        Me.TB_Hours.Size = New System.Drawing.Size(24, 15)
        Me.TB_Hours.TabIndex = 1
        Me.TB_Hours.Text = "00"
        Me.TB_Hours.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(20, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(12, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = ":"
        '
        'TB_Minutes
        '
        Me.TB_Minutes.BackColor = System.Drawing.Color.White
        Me.TB_Minutes.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TB_Minutes.Location = New System.Drawing.Point(27, 2)
        Me.TB_Minutes.MaxLength = 2
        Me.TB_Minutes.Name = "TB_Minutes"
        Me.TB_Minutes.ShortcutsEnabled = False
        Me.TB_Minutes.Size = New System.Drawing.Size(24, 15)
        Me.TB_Minutes.TabIndex = 3
        Me.TB_Minutes.Text = "00"
        Me.TB_Minutes.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TimeSpanBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.TB_Hours)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TB_Minutes)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "TimeSpanBox"
        Me.Size = New System.Drawing.Size(52, 22)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TB_Hours As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents TB_Minutes As TextBox
End Class
