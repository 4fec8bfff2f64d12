<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAds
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
        Me.pbAd = New System.Windows.Forms.PictureBox()
        Me.bu_prec = New System.Windows.Forms.Button()
        Me.labPagina = New System.Windows.Forms.Label()
        Me.bu_succ = New System.Windows.Forms.Button()
        Me.bu_chiudi = New System.Windows.Forms.Button()
        CType(Me.pbAd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'labTitolo
        '
        Me.labTitolo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labTitolo.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTitolo.ForeColor = System.Drawing.Color.SteelBlue
        Me.labTitolo.Location = New System.Drawing.Point(12, 9)
        Me.labTitolo.Name = "labTitolo"
        Me.labTitolo.Size = New System.Drawing.Size(476, 24)
        Me.labTitolo.TabIndex = 0
        '
        'pbAd
        '
        Me.pbAd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbAd.Location = New System.Drawing.Point(12, 38)
        Me.pbAd.Name = "pbAd"
        Me.pbAd.Size = New System.Drawing.Size(476, 280)
        Me.pbAd.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbAd.TabIndex = 1
        Me.pbAd.TabStop = False
        '
        'bu_prec
        '
        Me.bu_prec.Location = New System.Drawing.Point(12, 326)
        Me.bu_prec.Name = "bu_prec"
        Me.bu_prec.Size = New System.Drawing.Size(32, 26)
        Me.bu_prec.TabIndex = 2
        Me.bu_prec.Text = "<"
        Me.bu_prec.UseVisualStyleBackColor = True
        '
        'labPagina
        '
        Me.labPagina.Location = New System.Drawing.Point(50, 330)
        Me.labPagina.Name = "labPagina"
        Me.labPagina.Size = New System.Drawing.Size(60, 18)
        Me.labPagina.TabIndex = 3
        Me.labPagina.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'bu_succ
        '
        Me.bu_succ.Location = New System.Drawing.Point(116, 326)
        Me.bu_succ.Name = "bu_succ"
        Me.bu_succ.Size = New System.Drawing.Size(32, 26)
        Me.bu_succ.TabIndex = 4
        Me.bu_succ.Text = ">"
        Me.bu_succ.UseVisualStyleBackColor = True
        '
        'bu_chiudi
        '
        Me.bu_chiudi.Location = New System.Drawing.Point(413, 326)
        Me.bu_chiudi.Name = "bu_chiudi"
        Me.bu_chiudi.Size = New System.Drawing.Size(75, 26)
        Me.bu_chiudi.TabIndex = 5
        Me.bu_chiudi.Text = "Chiudi"
        Me.bu_chiudi.UseVisualStyleBackColor = True
        '
        'frmAds
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.bu_chiudi
        Me.ClientSize = New System.Drawing.Size(500, 362)
        Me.Controls.Add(Me.labTitolo)
        Me.Controls.Add(Me.pbAd)
        Me.Controls.Add(Me.bu_prec)
        Me.Controls.Add(Me.labPagina)
        Me.Controls.Add(Me.bu_succ)
        Me.Controls.Add(Me.bu_chiudi)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAds"
        Me.Text = "Novità"
        CType(Me.pbAd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents labTitolo As Label
    Friend WithEvents pbAd As PictureBox
    Friend WithEvents bu_prec As Button
    Friend WithEvents labPagina As Label
    Friend WithEvents bu_succ As Button
    Friend WithEvents bu_chiudi As Button
End Class
