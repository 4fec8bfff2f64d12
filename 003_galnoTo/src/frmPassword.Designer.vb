<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPassword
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
        Me.labProfilo = New System.Windows.Forms.Label()
        Me.labPassword = New System.Windows.Forms.Label()
        Me.txPassword = New System.Windows.Forms.TextBox()
        Me.labConferma = New System.Windows.Forms.Label()
        Me.txConferma = New System.Windows.Forms.TextBox()
        Me.labTentativo = New System.Windows.Forms.Label()
        Me.ok = New System.Windows.Forms.Button()
        Me.annulla = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'labTitolo
        '
        Me.labTitolo.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTitolo.ForeColor = System.Drawing.Color.SteelBlue
        Me.labTitolo.Location = New System.Drawing.Point(12, 9)
        Me.labTitolo.Name = "labTitolo"
        Me.labTitolo.Size = New System.Drawing.Size(276, 24)
        Me.labTitolo.TabIndex = 0
        Me.labTitolo.Text = "Password richiesta"
        '
        'labProfilo
        '
        Me.labProfilo.ForeColor = System.Drawing.Color.DimGray
        Me.labProfilo.Location = New System.Drawing.Point(12, 36)
        Me.labProfilo.Name = "labProfilo"
        Me.labProfilo.Size = New System.Drawing.Size(276, 18)
        Me.labProfilo.TabIndex = 1
        '
        'labPassword
        '
        Me.labPassword.Location = New System.Drawing.Point(12, 62)
        Me.labPassword.Name = "labPassword"
        Me.labPassword.Size = New System.Drawing.Size(276, 16)
        Me.labPassword.TabIndex = 2
        Me.labPassword.Text = "Password"
        '
        'txPassword
        '
        Me.txPassword.Location = New System.Drawing.Point(12, 80)
        Me.txPassword.Name = "txPassword"
        Me.txPassword.Size = New System.Drawing.Size(276, 20)
        Me.txPassword.TabIndex = 3
        Me.txPassword.UseSystemPasswordChar = True
        '
        'labConferma
        '
        Me.labConferma.Location = New System.Drawing.Point(12, 106)
        Me.labConferma.Name = "labConferma"
        Me.labConferma.Size = New System.Drawing.Size(276, 16)
        Me.labConferma.TabIndex = 4
        Me.labConferma.Text = "Ripetere la password"
        '
        'txConferma
        '
        Me.txConferma.Location = New System.Drawing.Point(12, 124)
        Me.txConferma.Name = "txConferma"
        Me.txConferma.Size = New System.Drawing.Size(276, 20)
        Me.txConferma.TabIndex = 5
        Me.txConferma.UseSystemPasswordChar = True
        '
        'labTentativo
        '
        Me.labTentativo.ForeColor = System.Drawing.Color.DarkRed
        Me.labTentativo.Location = New System.Drawing.Point(12, 150)
        Me.labTentativo.Name = "labTentativo"
        Me.labTentativo.Size = New System.Drawing.Size(276, 30)
        Me.labTentativo.TabIndex = 6
        '
        'ok
        '
        Me.ok.Image = My.Resources.Resources.button_ok_2_32x32
        Me.ok.Location = New System.Drawing.Point(246, 184)
        Me.ok.Name = "ok"
        Me.ok.Size = New System.Drawing.Size(42, 42)
        Me.ok.TabIndex = 7
        Me.ok.UseVisualStyleBackColor = True
        '
        'annulla
        '
        Me.annulla.Image = My.Resources.Resources.button_cancel_1_32x32
        Me.annulla.Location = New System.Drawing.Point(198, 184)
        Me.annulla.Name = "annulla"
        Me.annulla.Size = New System.Drawing.Size(42, 42)
        Me.annulla.TabIndex = 8
        Me.annulla.UseVisualStyleBackColor = True
        '
        'frmPassword
        '
        Me.AcceptButton = Me.ok
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.annulla
        Me.ClientSize = New System.Drawing.Size(300, 236)
        Me.Controls.Add(Me.labTitolo)
        Me.Controls.Add(Me.labProfilo)
        Me.Controls.Add(Me.labPassword)
        Me.Controls.Add(Me.txPassword)
        Me.Controls.Add(Me.labConferma)
        Me.Controls.Add(Me.txConferma)
        Me.Controls.Add(Me.labTentativo)
        Me.Controls.Add(Me.ok)
        Me.Controls.Add(Me.annulla)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPassword"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Password"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents labTitolo As Label
    Friend WithEvents labProfilo As Label
    Friend WithEvents labPassword As Label
    Friend WithEvents txPassword As TextBox
    Friend WithEvents labConferma As Label
    Friend WithEvents txConferma As TextBox
    Friend WithEvents labTentativo As Label
    Friend WithEvents ok As Button
    Friend WithEvents annulla As Button
End Class
