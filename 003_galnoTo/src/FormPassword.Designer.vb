<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPassword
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
        Me.labPassword = New System.Windows.Forms.Label()
        Me.txPassword = New System.Windows.Forms.TextBox()
        Me.ok = New System.Windows.Forms.Button()
        Me.annulla = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'labPassword
        '
        Me.labPassword.Location = New System.Drawing.Point(12, 12)
        Me.labPassword.Name = "labPassword"
        Me.labPassword.Size = New System.Drawing.Size(236, 16)
        Me.labPassword.TabIndex = 0
        Me.labPassword.Text = "Password"
        '
        'txPassword
        '
        Me.txPassword.Location = New System.Drawing.Point(12, 32)
        Me.txPassword.Name = "txPassword"
        Me.txPassword.Size = New System.Drawing.Size(236, 20)
        Me.txPassword.TabIndex = 1
        Me.txPassword.UseSystemPasswordChar = True
        '
        'ok
        '
        Me.ok.Location = New System.Drawing.Point(173, 62)
        Me.ok.Name = "ok"
        Me.ok.Size = New System.Drawing.Size(75, 26)
        Me.ok.TabIndex = 2
        Me.ok.Text = "OK"
        Me.ok.UseVisualStyleBackColor = True
        '
        'annulla
        '
        Me.annulla.Location = New System.Drawing.Point(92, 62)
        Me.annulla.Name = "annulla"
        Me.annulla.Size = New System.Drawing.Size(75, 26)
        Me.annulla.TabIndex = 3
        Me.annulla.Text = "Annulla"
        Me.annulla.UseVisualStyleBackColor = True
        '
        'FormPassword
        '
        Me.AcceptButton = Me.ok
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.annulla
        Me.ClientSize = New System.Drawing.Size(260, 98)
        Me.Controls.Add(Me.labPassword)
        Me.Controls.Add(Me.txPassword)
        Me.Controls.Add(Me.ok)
        Me.Controls.Add(Me.annulla)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormPassword"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Password"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents labPassword As Label
    Friend WithEvents txPassword As TextBox
    Friend WithEvents ok As Button
    Friend WithEvents annulla As Button
End Class
