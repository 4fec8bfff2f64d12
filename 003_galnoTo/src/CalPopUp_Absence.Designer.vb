<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CalPopUp_Absence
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
        Me.Pa_Absence = New System.Windows.Forms.Panel()
        Me.La_AbsLength = New System.Windows.Forms.Label()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.Lb_AbsInitials = New System.Windows.Forms.Label()
        Me.La_AbsReason = New System.Windows.Forms.Label()
        Me.Pa_Absence.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.SuspendLayout()
        '
        'Pa_Absence
        '
        Me.Pa_Absence.BackColor = System.Drawing.Color.GhostWhite
        Me.Pa_Absence.Controls.Add(Me.La_AbsLength)
        Me.Pa_Absence.Controls.Add(Me.Panel13)
        Me.Pa_Absence.Controls.Add(Me.La_AbsReason)
        Me.Pa_Absence.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Pa_Absence.Location = New System.Drawing.Point(0, 0)
        Me.Pa_Absence.Name = "Pa_Absence"
        Me.Pa_Absence.Size = New System.Drawing.Size(254, 44)
        Me.Pa_Absence.TabIndex = 143
        '
        'La_AbsLength
        '
        Me.La_AbsLength.AutoSize = True
        Me.La_AbsLength.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.La_AbsLength.Location = New System.Drawing.Point(49, 23)
        Me.La_AbsLength.Name = "La_AbsLength"
        Me.La_AbsLength.Size = New System.Drawing.Size(114, 16)
        Me.La_AbsLength.TabIndex = 2
        Me.La_AbsLength.Tag = ""
        Me.La_AbsLength.Text = "Absence Length:"
        '
        'Panel13
        '
        Me.Panel13.Controls.Add(Me.Lb_AbsInitials)
        Me.Panel13.Location = New System.Drawing.Point(4, 7)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(39, 32)
        Me.Panel13.TabIndex = 1
        '
        'Lb_AbsInitials
        '
        Me.Lb_AbsInitials.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lb_AbsInitials.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lb_AbsInitials.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_AbsInitials.Location = New System.Drawing.Point(0, 0)
        Me.Lb_AbsInitials.Name = "Lb_AbsInitials"
        Me.Lb_AbsInitials.Size = New System.Drawing.Size(39, 32)
        Me.Lb_AbsInitials.TabIndex = 0
        Me.Lb_AbsInitials.Text = "AAA"
        Me.Lb_AbsInitials.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'La_AbsReason
        '
        Me.La_AbsReason.AutoSize = True
        Me.La_AbsReason.Location = New System.Drawing.Point(49, 7)
        Me.La_AbsReason.Name = "La_AbsReason"
        Me.La_AbsReason.Size = New System.Drawing.Size(47, 13)
        Me.La_AbsReason.TabIndex = 0
        Me.La_AbsReason.Text = "Reason:"
        '
        'CalPopUp_Absence
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Pa_Absence)
        Me.Name = "CalPopUp_Absence"
        Me.Size = New System.Drawing.Size(254, 44)
        Me.Pa_Absence.ResumeLayout(False)
        Me.Pa_Absence.PerformLayout()
        Me.Panel13.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Pa_Absence As Panel
    Friend WithEvents La_AbsLength As Label
    Friend WithEvents Panel13 As Panel
    Friend WithEvents Lb_AbsInitials As Label
    Friend WithEvents La_AbsReason As Label
End Class
