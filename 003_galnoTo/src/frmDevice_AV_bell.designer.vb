<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDevice_AV_bell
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
        Me.dgSirena = New System.Windows.Forms.DataGridView()
        Me.dataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Salva = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lTitolo = New System.Windows.Forms.Label()
        Me.Chiudi = New System.Windows.Forms.Button()
        CType(Me.dgSirena, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgSirena
        '
        Me.dgSirena.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgSirena.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dataGridViewTextBoxColumn8, Me.dataGridViewTextBoxColumn9, Me.dataGridViewTextBoxColumn10, Me.dataGridViewTextBoxColumn11})
        Me.dgSirena.Location = New System.Drawing.Point(7, 104)
        Me.dgSirena.Name = "dgSirena"
        Me.dgSirena.RowHeadersVisible = False
        Me.dgSirena.RowTemplate.Height = 23
        Me.dgSirena.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgSirena.Size = New System.Drawing.Size(349, 439)
        Me.dgSirena.TabIndex = 1
        '
        'dataGridViewTextBoxColumn8
        '
        Me.dataGridViewTextBoxColumn8.HeaderText = "No."
        Me.dataGridViewTextBoxColumn8.Name = "dataGridViewTextBoxColumn8"
        Me.dataGridViewTextBoxColumn8.ReadOnly = True
        Me.dataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dataGridViewTextBoxColumn8.Width = 80
        '
        'dataGridViewTextBoxColumn9
        '
        Me.dataGridViewTextBoxColumn9.HeaderText = "Hour"
        Me.dataGridViewTextBoxColumn9.MaxInputLength = 2
        Me.dataGridViewTextBoxColumn9.Name = "dataGridViewTextBoxColumn9"
        Me.dataGridViewTextBoxColumn9.Width = 70
        '
        'dataGridViewTextBoxColumn10
        '
        Me.dataGridViewTextBoxColumn10.HeaderText = "Minute"
        Me.dataGridViewTextBoxColumn10.MaxInputLength = 2
        Me.dataGridViewTextBoxColumn10.Name = "dataGridViewTextBoxColumn10"
        Me.dataGridViewTextBoxColumn10.Width = 70
        '
        'dataGridViewTextBoxColumn11
        '
        Me.dataGridViewTextBoxColumn11.HeaderText = "Week"
        Me.dataGridViewTextBoxColumn11.MaxInputLength = 7
        Me.dataGridViewTextBoxColumn11.Name = "dataGridViewTextBoxColumn11"
        Me.dataGridViewTextBoxColumn11.Width = 90
        '
        'Salva
        '
        Me.Salva.Image = My.Resources.Resources.save_black_16x16
        Me.Salva.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Salva.Location = New System.Drawing.Point(141, 5)
        Me.Salva.Name = "Salva"
        Me.Salva.Size = New System.Drawing.Size(170, 27)
        Me.Salva.TabIndex = 3
        Me.Salva.Text = "Salva Pianificazione"
        Me.Salva.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.lTitolo)
        Me.Panel1.Controls.Add(Me.Chiudi)
        Me.Panel1.Controls.Add(Me.Salva)
        Me.Panel1.Controls.Add(Me.dgSirena)
        Me.Panel1.Location = New System.Drawing.Point(5, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(362, 552)
        Me.Panel1.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(348, 60)
        Me.Label3.TabIndex = 200
        Me.Label3.Text = "Cliccare due volte sulle celle per modificarne i valori" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Week: giorni del" & _
    "la settimana, espressi in 0 (inattivo) o 1 (attivo)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "L'ordine è Lun-Mar-Mer-Gio-Ven-Sab" & _
    "-Dom"
        '
        'lTitolo
        '
        Me.lTitolo.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lTitolo.Location = New System.Drawing.Point(4, 4)
        Me.lTitolo.Name = "lTitolo"
        Me.lTitolo.Size = New System.Drawing.Size(122, 27)
        Me.lTitolo.TabIndex = 199
        Me.lTitolo.Text = "Regola Sirena"
        Me.lTitolo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Chiudi
        '
        Me.Chiudi.AutoSize = True
        Me.Chiudi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Chiudi.FlatAppearance.BorderSize = 0
        Me.Chiudi.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Chiudi.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Chiudi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Chiudi.Image = My.Resources.Resources.close
        Me.Chiudi.Location = New System.Drawing.Point(328, 2)
        Me.Chiudi.Name = "Chiudi"
        Me.Chiudi.Size = New System.Drawing.Size(30, 30)
        Me.Chiudi.TabIndex = 99
        Me.Chiudi.UseVisualStyleBackColor = True
        '
        'frmDevice_AV_bell
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(372, 562)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDevice_AV_bell"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Regola Sirena"
        CType(Me.dgSirena, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents dgSirena As DataGridView
    Private WithEvents Salva As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Chiudi As Button
    Friend WithEvents dataGridViewTextBoxColumn8 As DataGridViewTextBoxColumn
    Friend WithEvents dataGridViewTextBoxColumn9 As DataGridViewTextBoxColumn
    Friend WithEvents dataGridViewTextBoxColumn10 As DataGridViewTextBoxColumn
    Friend WithEvents dataGridViewTextBoxColumn11 As DataGridViewTextBoxColumn
    Friend WithEvents Label3 As Label
    Friend WithEvents lTitolo As Label
End Class
