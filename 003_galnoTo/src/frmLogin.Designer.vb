<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogin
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
        Me.lvProfili = New System.Windows.Forms.ListView()
        Me.chNome = New System.Windows.Forms.ColumnHeader()
        Me.chLivello = New System.Windows.Forms.ColumnHeader()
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
        Me.labTitolo.Size = New System.Drawing.Size(336, 24)
        Me.labTitolo.TabIndex = 0
        Me.labTitolo.Text = "Selezionare il profilo di accesso"
        '
        'lvProfili
        '
        Me.lvProfili.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chNome, Me.chLivello})
        Me.lvProfili.FullRowSelect = True
        Me.lvProfili.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvProfili.HideSelection = False
        Me.lvProfili.Location = New System.Drawing.Point(12, 40)
        Me.lvProfili.MultiSelect = False
        Me.lvProfili.Name = "lvProfili"
        Me.lvProfili.Size = New System.Drawing.Size(336, 200)
        Me.lvProfili.TabIndex = 1
        Me.lvProfili.UseCompatibleStateImageBehavior = False
        Me.lvProfili.View = System.Windows.Forms.View.Details
        '
        'chNome
        '
        Me.chNome.Text = "Profilo"
        Me.chNome.Width = 190
        '
        'chLivello
        '
        Me.chLivello.Text = "Privilegi"
        Me.chLivello.Width = 120
        '
        'ok
        '
        Me.ok.Image = My.Resources.Resources.button_ok_2_32x32
        Me.ok.Location = New System.Drawing.Point(306, 248)
        Me.ok.Name = "ok"
        Me.ok.Size = New System.Drawing.Size(42, 42)
        Me.ok.TabIndex = 2
        Me.ok.UseVisualStyleBackColor = True
        '
        'annulla
        '
        Me.annulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.annulla.Image = My.Resources.Resources.button_cancel_1_32x32
        Me.annulla.Location = New System.Drawing.Point(258, 248)
        Me.annulla.Name = "annulla"
        Me.annulla.Size = New System.Drawing.Size(42, 42)
        Me.annulla.TabIndex = 3
        Me.annulla.UseVisualStyleBackColor = True
        '
        'frmLogin
        '
        Me.AcceptButton = Me.ok
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.annulla
        Me.ClientSize = New System.Drawing.Size(360, 300)
        Me.Controls.Add(Me.labTitolo)
        Me.Controls.Add(Me.lvProfili)
        Me.Controls.Add(Me.ok)
        Me.Controls.Add(Me.annulla)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Accesso"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents labTitolo As Label
    Friend WithEvents lvProfili As ListView
    Friend WithEvents chNome As ColumnHeader
    Friend WithEvents chLivello As ColumnHeader
    Friend WithEvents ok As Button
    Friend WithEvents annulla As Button
End Class
