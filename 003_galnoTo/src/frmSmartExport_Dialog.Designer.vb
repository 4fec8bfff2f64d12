<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSmartExport_Dialog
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
        Me.labStato = New System.Windows.Forms.Label()
        Me.pbProgresso = New System.Windows.Forms.ProgressBar()
        Me.labFile = New System.Windows.Forms.Label()
        Me.bu_interrompi = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'labTitolo
        '
        Me.labTitolo.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTitolo.ForeColor = System.Drawing.Color.SteelBlue
        Me.labTitolo.Location = New System.Drawing.Point(12, 9)
        Me.labTitolo.Name = "labTitolo"
        Me.labTitolo.Size = New System.Drawing.Size(416, 24)
        Me.labTitolo.TabIndex = 0
        Me.labTitolo.Text = "SmartExport"
        '
        'labStato
        '
        Me.labStato.Location = New System.Drawing.Point(12, 40)
        Me.labStato.Name = "labStato"
        Me.labStato.Size = New System.Drawing.Size(416, 20)
        Me.labStato.TabIndex = 1
        '
        'pbProgresso
        '
        Me.pbProgresso.Location = New System.Drawing.Point(12, 64)
        Me.pbProgresso.Name = "pbProgresso"
        Me.pbProgresso.Size = New System.Drawing.Size(416, 18)
        Me.pbProgresso.TabIndex = 2
        '
        'labFile
        '
        Me.labFile.ForeColor = System.Drawing.Color.DimGray
        Me.labFile.Location = New System.Drawing.Point(12, 88)
        Me.labFile.Name = "labFile"
        Me.labFile.Size = New System.Drawing.Size(416, 32)
        Me.labFile.TabIndex = 3
        '
        'bu_interrompi
        '
        Me.bu_interrompi.Location = New System.Drawing.Point(338, 124)
        Me.bu_interrompi.Name = "bu_interrompi"
        Me.bu_interrompi.Size = New System.Drawing.Size(90, 28)
        Me.bu_interrompi.TabIndex = 4
        Me.bu_interrompi.Text = "Interrompi"
        Me.bu_interrompi.UseVisualStyleBackColor = True
        '
        'frmSmartExport_Dialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(440, 162)
        Me.Controls.Add(Me.labTitolo)
        Me.Controls.Add(Me.labStato)
        Me.Controls.Add(Me.pbProgresso)
        Me.Controls.Add(Me.labFile)
        Me.Controls.Add(Me.bu_interrompi)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSmartExport_Dialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Esportazione"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents labTitolo As Label
    Friend WithEvents labStato As Label
    Friend WithEvents pbProgresso As ProgressBar
    Friend WithEvents labFile As Label
    Friend WithEvents bu_interrompi As Button
End Class
