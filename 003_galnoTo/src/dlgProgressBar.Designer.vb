<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgProgressBar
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form.  
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgProgressBar))
        Me.Lb_Image = New System.Windows.Forms.Label()
        Me.La_Discrpition = New System.Windows.Forms.Label()
        Me.PB_Progress = New System.Windows.Forms.ProgressBar()
        Me.bu_stop = New System.Windows.Forms.Button()
        Me.panProgressBar = New System.Windows.Forms.Panel()
        Me.panProgressBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'Lb_Image
        '
        Me.Lb_Image.Image = CType(resources.GetObject("Lb_Image.Image"), System.Drawing.Image)
        Me.Lb_Image.Location = New System.Drawing.Point(3, 6)
        Me.Lb_Image.Name = "Lb_Image"
        Me.Lb_Image.Size = New System.Drawing.Size(100, 100)
        Me.Lb_Image.TabIndex = 2
        Me.Lb_Image.UseWaitCursor = True
        '
        'La_Discrpition
        '
        Me.La_Discrpition.Font = New System.Drawing.Font("Dax-Regular", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.La_Discrpition.Location = New System.Drawing.Point(109, 15)
        Me.La_Discrpition.Name = "La_Discrpition"
        Me.La_Discrpition.Size = New System.Drawing.Size(411, 50)
        Me.La_Discrpition.TabIndex = 3
        Me.La_Discrpition.Text = "Attendere ..."
        Me.La_Discrpition.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PB_Progress
        '
        Me.PB_Progress.Location = New System.Drawing.Point(112, 74)
        Me.PB_Progress.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PB_Progress.Name = "PB_Progress"
        Me.PB_Progress.Size = New System.Drawing.Size(298, 28)
        Me.PB_Progress.TabIndex = 4
        Me.PB_Progress.Visible = False
        '
        'bu_stop
        '
        Me.bu_stop.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_stop.Image = My.Resources.Resources.stop_10_16x16
        Me.bu_stop.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bu_stop.Location = New System.Drawing.Point(415, 74)
        Me.bu_stop.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bu_stop.Name = "bu_stop"
        Me.bu_stop.Size = New System.Drawing.Size(105, 28)
        Me.bu_stop.TabIndex = 5
        Me.bu_stop.Text = "Interrompi"
        Me.bu_stop.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bu_stop.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bu_stop.UseVisualStyleBackColor = True
        '
        'panProgressBar
        '
        Me.panProgressBar.BackColor = System.Drawing.Color.WhiteSmoke
        Me.panProgressBar.Controls.Add(Me.Lb_Image)
        Me.panProgressBar.Controls.Add(Me.bu_stop)
        Me.panProgressBar.Controls.Add(Me.La_Discrpition)
        Me.panProgressBar.Controls.Add(Me.PB_Progress)
        Me.panProgressBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panProgressBar.Location = New System.Drawing.Point(3, 3)
        Me.panProgressBar.Name = "panProgressBar"
        Me.panProgressBar.Size = New System.Drawing.Size(529, 113)
        Me.panProgressBar.TabIndex = 6
        '
        'dlgProgressBar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(535, 119)
        Me.ControlBox = False
        Me.Controls.Add(Me.panProgressBar)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgProgressBar"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Attendere..."
        Me.panProgressBar.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Lb_Image As Label
    Friend WithEvents La_Discrpition As Label
    Friend WithEvents PB_Progress As ProgressBar
    Friend WithEvents bu_stop As Button
    Friend WithEvents panProgressBar As Panel
End Class
