<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAvvio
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
        Me.pAvvio = New System.Windows.Forms.Panel()
        Me.labTitolo = New System.Windows.Forms.Label()
        Me.labStato = New System.Windows.Forms.Label()
        Me.pbAvvio = New System.Windows.Forms.ProgressBar()
        Me.labVersione = New System.Windows.Forms.Label()
        Me.bgAvvio = New System.ComponentModel.BackgroundWorker()
        Me.pAvvio.SuspendLayout()
        Me.SuspendLayout()
        '
        'pAvvio
        '
        Me.pAvvio.BackColor = System.Drawing.Color.White
        Me.pAvvio.BackgroundImage = My.Resources.Resources.bg_logo_trasp
        Me.pAvvio.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pAvvio.Controls.Add(Me.labTitolo)
        Me.pAvvio.Controls.Add(Me.labStato)
        Me.pAvvio.Controls.Add(Me.pbAvvio)
        Me.pAvvio.Controls.Add(Me.labVersione)
        Me.pAvvio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pAvvio.Location = New System.Drawing.Point(5, 5)
        Me.pAvvio.Name = "pAvvio"
        Me.pAvvio.Size = New System.Drawing.Size(310, 170)
        Me.pAvvio.TabIndex = 0
        '
        'labTitolo
        '
        Me.labTitolo.BackColor = System.Drawing.Color.Transparent
        Me.labTitolo.Font = New System.Drawing.Font("Dax-Regular", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTitolo.ForeColor = System.Drawing.Color.SteelBlue
        Me.labTitolo.Location = New System.Drawing.Point(3, 10)
        Me.labTitolo.Name = "labTitolo"
        Me.labTitolo.Size = New System.Drawing.Size(304, 40)
        Me.labTitolo.TabIndex = 0
        Me.labTitolo.Text = "Controllo all'avvio"
        Me.labTitolo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labStato
        '
        Me.labStato.BackColor = System.Drawing.Color.Transparent
        Me.labStato.Font = New System.Drawing.Font("Dax-Regular", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labStato.ForeColor = System.Drawing.Color.DimGray
        Me.labStato.Location = New System.Drawing.Point(10, 100)
        Me.labStato.Name = "labStato"
        Me.labStato.Size = New System.Drawing.Size(290, 20)
        Me.labStato.TabIndex = 1
        Me.labStato.Text = "Avvio in corso ..."
        Me.labStato.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbAvvio
        '
        Me.pbAvvio.Location = New System.Drawing.Point(10, 124)
        Me.pbAvvio.Name = "pbAvvio"
        Me.pbAvvio.Size = New System.Drawing.Size(290, 12)
        Me.pbAvvio.TabIndex = 2
        '
        'labVersione
        '
        Me.labVersione.BackColor = System.Drawing.Color.Transparent
        Me.labVersione.ForeColor = System.Drawing.Color.Gray
        Me.labVersione.Location = New System.Drawing.Point(10, 145)
        Me.labVersione.Name = "labVersione"
        Me.labVersione.Size = New System.Drawing.Size(290, 18)
        Me.labVersione.TabIndex = 3
        Me.labVersione.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'bgAvvio
        '
        Me.bgAvvio.WorkerReportsProgress = True
        '
        'frmAvvio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.ClientSize = New System.Drawing.Size(320, 180)
        Me.ControlBox = False
        Me.Controls.Add(Me.pAvvio)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAvvio"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.ShowInTaskbar = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Avvio"
        Me.pAvvio.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pAvvio As Panel
    Friend WithEvents labTitolo As Label
    Friend WithEvents labStato As Label
    Friend WithEvents pbAvvio As ProgressBar
    Friend WithEvents labVersione As Label
    Friend WithEvents bgAvvio As System.ComponentModel.BackgroundWorker
End Class
