<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAzienda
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
        Me.pAzienda = New System.Windows.Forms.Panel()
        Me.ok = New System.Windows.Forms.Button()
        Me.txAzienda = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.labTitolo = New System.Windows.Forms.Label()
        Me.pAzienda.SuspendLayout()
        Me.SuspendLayout()
        '
        'pAzienda
        '
        Me.pAzienda.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pAzienda.BackColor = System.Drawing.Color.White
        Me.pAzienda.BackgroundImage = My.Resources.Resources.bg_logo_trasp
        Me.pAzienda.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pAzienda.Controls.Add(Me.ok)
        Me.pAzienda.Controls.Add(Me.txAzienda)
        Me.pAzienda.Controls.Add(Me.Label1)
        Me.pAzienda.Controls.Add(Me.labTitolo)
        Me.pAzienda.Location = New System.Drawing.Point(5, 5)
        Me.pAzienda.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pAzienda.Name = "pAzienda"
        Me.pAzienda.Size = New System.Drawing.Size(261, 261)
        Me.pAzienda.TabIndex = 1
        '
        'ok
        '
        Me.ok.Image = My.Resources.Resources.button_ok_2_32x32
        Me.ok.Location = New System.Drawing.Point(210, 206)
        Me.ok.Name = "ok"
        Me.ok.Size = New System.Drawing.Size(42, 42)
        Me.ok.TabIndex = 4
        Me.ok.UseVisualStyleBackColor = True
        '
        'txAzienda
        '
        Me.txAzienda.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txAzienda.Location = New System.Drawing.Point(11, 225)
        Me.txAzienda.Name = "txAzienda"
        Me.txAzienda.Size = New System.Drawing.Size(185, 22)
        Me.txAzienda.TabIndex = 3
        Me.txAzienda.Text = "Azienda"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Dax-Regular", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DimGray
        Me.Label1.Location = New System.Drawing.Point(8, 206)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(193, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Ragione Sociale / Società"
        '
        'labTitolo
        '
        Me.labTitolo.BackColor = System.Drawing.Color.Transparent
        Me.labTitolo.Font = New System.Drawing.Font("Dax-Regular", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTitolo.ForeColor = System.Drawing.Color.SteelBlue
        Me.labTitolo.Location = New System.Drawing.Point(3, 4)
        Me.labTitolo.Name = "labTitolo"
        Me.labTitolo.Size = New System.Drawing.Size(255, 49)
        Me.labTitolo.TabIndex = 1
        Me.labTitolo.Text = "Benvenuti in" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "lanneVex Time Studio!"
        Me.labTitolo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmAzienda
        '
        Me.AcceptButton = Me.ok
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.ClientSize = New System.Drawing.Size(271, 271)
        Me.Controls.Add(Me.pAzienda)
        Me.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAzienda"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmAzienda"
        Me.pAzienda.ResumeLayout(False)
        Me.pAzienda.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pAzienda As Panel
    Friend WithEvents ok As Button
    Friend WithEvents txAzienda As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents labTitolo As Label
End Class
