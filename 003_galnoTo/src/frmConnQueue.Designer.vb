<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConnQueue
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
        Me.chiudi = New System.Windows.Forms.Button()
        Me.bgConnetti = New System.ComponentModel.BackgroundWorker()
        Me.labLog = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chiudi
        '
        Me.chiudi.AutoSize = True
        Me.chiudi.BackColor = System.Drawing.Color.Transparent
        Me.chiudi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chiudi.FlatAppearance.BorderSize = 0
        Me.chiudi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chiudi.Image = Global.galnoTo.My.Resources.Resources.close
        Me.chiudi.Location = New System.Drawing.Point(278, 1)
        Me.chiudi.Name = "chiudi"
        Me.chiudi.Size = New System.Drawing.Size(36, 36)
        Me.chiudi.TabIndex = 100
        Me.chiudi.UseVisualStyleBackColor = False
        '
        'bgConnetti
        '
        Me.bgConnetti.WorkerReportsProgress = True
        Me.bgConnetti.WorkerSupportsCancellation = True
        '
        'labLog
        '
        Me.labLog.Font = New System.Drawing.Font("DaxCondensed", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labLog.Location = New System.Drawing.Point(62, 3)
        Me.labLog.Name = "labLog"
        Me.labLog.Size = New System.Drawing.Size(214, 74)
        Me.labLog.TabIndex = 101
        Me.labLog.Text = "Attesa ..."
        Me.labLog.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.labLog)
        Me.Panel1.Controls.Add(Me.chiudi)
        Me.Panel1.Location = New System.Drawing.Point(6, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(315, 80)
        Me.Panel1.TabIndex = 102
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.galnoTo.My.Resources.Resources.load_180x180
        Me.PictureBox1.Location = New System.Drawing.Point(6, 15)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 102
        Me.PictureBox1.TabStop = False
        '
        'frmConnQueue
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.CornflowerBlue
        Me.ClientSize = New System.Drawing.Size(327, 92)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConnQueue"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmConnTerm"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chiudi As Button
    Friend WithEvents bgConnetti As System.ComponentModel.BackgroundWorker
    Friend WithEvents labLog As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents PictureBox1 As PictureBox
End Class
