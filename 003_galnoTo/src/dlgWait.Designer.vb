<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgWait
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
        Me.Lb_Image = New System.Windows.Forms.Label()
        Me.Lb_Desc = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.labOperation = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Lb_Image
        '
        Me.Lb_Image.Image = My.Resources.Resources.gif_gear_crop_bw
        Me.Lb_Image.Location = New System.Drawing.Point(50, 3)
        Me.Lb_Image.Name = "Lb_Image"
        Me.Lb_Image.Size = New System.Drawing.Size(119, 108)
        Me.Lb_Image.TabIndex = 1
        Me.Lb_Image.UseWaitCursor = True
        '
        'Lb_Desc
        '
        Me.Lb_Desc.AutoSize = True
        Me.Lb_Desc.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_Desc.Location = New System.Drawing.Point(67, 154)
        Me.Lb_Desc.Name = "Lb_Desc"
        Me.Lb_Desc.Size = New System.Drawing.Size(84, 18)
        Me.Lb_Desc.TabIndex = 2
        Me.Lb_Desc.Text = "Please Wait"
        Me.Lb_Desc.UseWaitCursor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.labOperation)
        Me.Panel1.Controls.Add(Me.Lb_Image)
        Me.Panel1.Controls.Add(Me.Lb_Desc)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(2, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(220, 182)
        Me.Panel1.TabIndex = 3
        Me.Panel1.UseWaitCursor = True
        '
        'labOperation
        '
        Me.labOperation.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labOperation.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labOperation.Location = New System.Drawing.Point(3, 128)
        Me.labOperation.Name = "labOperation"
        Me.labOperation.Size = New System.Drawing.Size(212, 18)
        Me.labOperation.TabIndex = 3
        Me.labOperation.Text = "?"
        Me.labOperation.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labOperation.UseWaitCursor = True
        '
        'dlgWait
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ClientSize = New System.Drawing.Size(224, 186)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgWait"
        Me.Padding = New System.Windows.Forms.Padding(2)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Attesa"
        Me.TopMost = True
        Me.UseWaitCursor = True
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Lb_Image As System.Windows.Forms.Label
    Friend WithEvents Lb_Desc As System.Windows.Forms.Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents labOperation As Label
End Class
