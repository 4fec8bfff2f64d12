<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDevice_AV_TZ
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDevice_AV_TZ))
        Me.nTimeSection = New System.Windows.Forms.NumericUpDown()
        Me.SalvaSegmento = New System.Windows.Forms.Button()
        Me.nGroup = New System.Windows.Forms.NumericUpDown()
        Me.dgGroup = New System.Windows.Forms.DataGridView()
        Me.dgTimeSection = New System.Windows.Forms.DataGridView()
        Me.SalvaGruppo = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Chiudi = New System.Windows.Forms.Button()
        Me.lTitolo = New System.Windows.Forms.Label()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label4 = New System.Windows.Forms.Label()
        CType(Me.nTimeSection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgTimeSection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'nTimeSection
        '
        Me.nTimeSection.Enabled = False
        Me.nTimeSection.Location = New System.Drawing.Point(152, 82)
        Me.nTimeSection.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.nTimeSection.Maximum = New Decimal(New Integer() {32, 0, 0, 0})
        Me.nTimeSection.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nTimeSection.Name = "nTimeSection"
        Me.nTimeSection.Size = New System.Drawing.Size(43, 22)
        Me.nTimeSection.TabIndex = 1
        Me.nTimeSection.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nTimeSection.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'SalvaSegmento
        '
        Me.SalvaSegmento.Image = CType(resources.GetObject("SalvaSegmento.Image"), System.Drawing.Image)
        Me.SalvaSegmento.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SalvaSegmento.Location = New System.Drawing.Point(222, 65)
        Me.SalvaSegmento.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SalvaSegmento.Name = "SalvaSegmento"
        Me.SalvaSegmento.Size = New System.Drawing.Size(214, 39)
        Me.SalvaSegmento.TabIndex = 3
        Me.SalvaSegmento.Text = "Salva Segmento Orario"
        Me.SalvaSegmento.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SalvaSegmento.UseVisualStyleBackColor = True
        '
        'nGroup
        '
        Me.nGroup.Enabled = False
        Me.nGroup.Location = New System.Drawing.Point(152, 434)
        Me.nGroup.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.nGroup.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.nGroup.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nGroup.Name = "nGroup"
        Me.nGroup.Size = New System.Drawing.Size(43, 22)
        Me.nGroup.TabIndex = 4
        Me.nGroup.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nGroup.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'dgGroup
        '
        Me.dgGroup.AllowUserToAddRows = False
        Me.dgGroup.AllowUserToDeleteRows = False
        Me.dgGroup.AllowUserToResizeColumns = False
        Me.dgGroup.AllowUserToResizeRows = False
        Me.dgGroup.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgGroup.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dataGridViewTextBoxColumn1, Me.dataGridViewTextBoxColumn2, Me.dataGridViewTextBoxColumn3, Me.dataGridViewTextBoxColumn4, Me.dataGridViewTextBoxColumn5})
        Me.dgGroup.Location = New System.Drawing.Point(8, 464)
        Me.dgGroup.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.dgGroup.MultiSelect = False
        Me.dgGroup.Name = "dgGroup"
        Me.dgGroup.RowHeadersVisible = False
        Me.dgGroup.RowTemplate.Height = 23
        Me.dgGroup.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgGroup.Size = New System.Drawing.Size(428, 51)
        Me.dgGroup.TabIndex = 5
        '
        'dgTimeSection
        '
        Me.dgTimeSection.AllowUserToAddRows = False
        Me.dgTimeSection.AllowUserToDeleteRows = False
        Me.dgTimeSection.AllowUserToResizeColumns = False
        Me.dgTimeSection.AllowUserToResizeRows = False
        Me.dgTimeSection.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgTimeSection.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column7, Me.Column3, Me.Column4, Me.Column5, Me.Column6})
        Me.dgTimeSection.Location = New System.Drawing.Point(8, 112)
        Me.dgTimeSection.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.dgTimeSection.MultiSelect = False
        Me.dgTimeSection.Name = "dgTimeSection"
        Me.dgTimeSection.RowHeadersVisible = False
        Me.dgTimeSection.RowTemplate.Height = 23
        Me.dgTimeSection.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgTimeSection.Size = New System.Drawing.Size(428, 269)
        Me.dgTimeSection.TabIndex = 2
        '
        'SalvaGruppo
        '
        Me.SalvaGruppo.Image = CType(resources.GetObject("SalvaGruppo.Image"), System.Drawing.Image)
        Me.SalvaGruppo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SalvaGruppo.Location = New System.Drawing.Point(222, 417)
        Me.SalvaGruppo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SalvaGruppo.Name = "SalvaGruppo"
        Me.SalvaGruppo.Size = New System.Drawing.Size(214, 39)
        Me.SalvaGruppo.TabIndex = 6
        Me.SalvaGruppo.Text = "Salva Pianificazione Gruppo"
        Me.SalvaGruppo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SalvaGruppo.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 82)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(138, 22)
        Me.Label1.TabIndex = 194
        Me.Label1.Text = "Segmento Orario:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 434)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(138, 22)
        Me.Label2.TabIndex = 195
        Me.Label2.Text = "Pianificazione Gruppo:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Chiudi)
        Me.Panel1.Controls.Add(Me.lTitolo)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.SalvaGruppo)
        Me.Panel1.Controls.Add(Me.dgTimeSection)
        Me.Panel1.Controls.Add(Me.nTimeSection)
        Me.Panel1.Controls.Add(Me.dgGroup)
        Me.Panel1.Controls.Add(Me.SalvaSegmento)
        Me.Panel1.Controls.Add(Me.nGroup)
        Me.Panel1.Location = New System.Drawing.Point(5, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(443, 526)
        Me.Panel1.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(4, 38)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(291, 15)
        Me.Label3.TabIndex = 198
        Me.Label3.Text = "Cliccare due volte sulle celle per modificarne i valori"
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
        Me.Chiudi.Location = New System.Drawing.Point(409, 2)
        Me.Chiudi.Name = "Chiudi"
        Me.Chiudi.Size = New System.Drawing.Size(30, 30)
        Me.Chiudi.TabIndex = 197
        Me.Chiudi.UseVisualStyleBackColor = True
        '
        'lTitolo
        '
        Me.lTitolo.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lTitolo.Location = New System.Drawing.Point(3, 1)
        Me.lTitolo.Name = "lTitolo"
        Me.lTitolo.Size = New System.Drawing.Size(400, 36)
        Me.lTitolo.TabIndex = 196
        Me.lTitolo.Text = "Regola TimeZone"
        Me.lTitolo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Column7
        '
        Me.Column7.HeaderText = "Giorno"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        Me.Column7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column7.Width = 80
        '
        'Column3
        '
        Me.Column3.HeaderText = "Inizio Ora"
        Me.Column3.MaxInputLength = 2
        Me.Column3.Name = "Column3"
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column3.Width = 80
        '
        'Column4
        '
        Me.Column4.HeaderText = "Inizio Minuto"
        Me.Column4.MaxInputLength = 2
        Me.Column4.Name = "Column4"
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column4.Width = 90
        '
        'Column5
        '
        Me.Column5.HeaderText = "Fine Ora"
        Me.Column5.MaxInputLength = 2
        Me.Column5.Name = "Column5"
        Me.Column5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column5.Width = 80
        '
        'Column6
        '
        Me.Column6.HeaderText = "Fine Minuto"
        Me.Column6.MaxInputLength = 2
        Me.Column6.Name = "Column6"
        Me.Column6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column6.Width = 90
        '
        'dataGridViewTextBoxColumn1
        '
        Me.dataGridViewTextBoxColumn1.HeaderText = ""
        Me.dataGridViewTextBoxColumn1.Name = "dataGridViewTextBoxColumn1"
        Me.dataGridViewTextBoxColumn1.ReadOnly = True
        Me.dataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dataGridViewTextBoxColumn1.Width = 80
        '
        'dataGridViewTextBoxColumn2
        '
        Me.dataGridViewTextBoxColumn2.HeaderText = "Segmento1"
        Me.dataGridViewTextBoxColumn2.MaxInputLength = 2
        Me.dataGridViewTextBoxColumn2.Name = "dataGridViewTextBoxColumn2"
        Me.dataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dataGridViewTextBoxColumn2.Width = 80
        '
        'dataGridViewTextBoxColumn3
        '
        Me.dataGridViewTextBoxColumn3.HeaderText = "Segmento2"
        Me.dataGridViewTextBoxColumn3.MaxInputLength = 2
        Me.dataGridViewTextBoxColumn3.Name = "dataGridViewTextBoxColumn3"
        Me.dataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dataGridViewTextBoxColumn3.Width = 80
        '
        'dataGridViewTextBoxColumn4
        '
        Me.dataGridViewTextBoxColumn4.HeaderText = "Segmento3"
        Me.dataGridViewTextBoxColumn4.MaxInputLength = 2
        Me.dataGridViewTextBoxColumn4.Name = "dataGridViewTextBoxColumn4"
        Me.dataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dataGridViewTextBoxColumn4.Width = 80
        '
        'dataGridViewTextBoxColumn5
        '
        Me.dataGridViewTextBoxColumn5.HeaderText = "Segmento4"
        Me.dataGridViewTextBoxColumn5.MaxInputLength = 2
        Me.dataGridViewTextBoxColumn5.Name = "dataGridViewTextBoxColumn5"
        Me.dataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dataGridViewTextBoxColumn5.Width = 80
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 395)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(260, 15)
        Me.Label4.TabIndex = 199
        Me.Label4.Text = "Assegnazione del Segmento Orario al Gruppo"
        '
        'frmDevice_AV_TZ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(453, 535)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDevice_AV_TZ"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Regola TimeZone"
        CType(Me.nTimeSection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgTimeSection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents nTimeSection As NumericUpDown
    Private WithEvents SalvaSegmento As Button
    Private WithEvents nGroup As NumericUpDown
    Private WithEvents dgGroup As DataGridView
    Private WithEvents dgTimeSection As DataGridView
    Private WithEvents SalvaGruppo As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Chiudi As Button
    Friend WithEvents lTitolo As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents dataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents dataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents dataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents dataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents dataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents Column7 As DataGridViewTextBoxColumn
    Friend WithEvents Column3 As DataGridViewTextBoxColumn
    Friend WithEvents Column4 As DataGridViewTextBoxColumn
    Friend WithEvents Column5 As DataGridViewTextBoxColumn
    Friend WithEvents Column6 As DataGridViewTextBoxColumn
    Friend WithEvents Label4 As Label
End Class
