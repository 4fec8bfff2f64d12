<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRecordRemoti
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.li_record = New System.Windows.Forms.ListView()
        Me.colImg = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colUser = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colTime = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colAction = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colWorkcode = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colGeoloc = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colNote = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colStato = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colVuoto = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.p_logo = New System.Windows.Forms.PictureBox()
        Me.pa_gestione = New System.Windows.Forms.Panel()
        Me.bu_geoloc = New System.Windows.Forms.Button()
        Me.bu_ripristina = New System.Windows.Forms.Button()
        Me.bu_rifiuta = New System.Windows.Forms.Button()
        Me.bu_accetta = New System.Windows.Forms.Button()
        Me.la_da_gestire = New System.Windows.Forms.Label()
        Me.la_titolo = New System.Windows.Forms.Label()
        Me.bu_refresh = New System.Windows.Forms.Button()
        Me.quit = New System.Windows.Forms.Button()
        Me.tipRecordRemoti = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1.SuspendLayout()
        CType(Me.p_logo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pa_gestione.SuspendLayout()
        Me.SuspendLayout()
        '
        'li_record
        '
        Me.li_record.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.li_record.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colImg, Me.colUser, Me.colTime, Me.colAction, Me.colWorkcode, Me.colGeoloc, Me.colNote, Me.colStato, Me.colVuoto})
        Me.li_record.FullRowSelect = True
        Me.li_record.HideSelection = False
        Me.li_record.Location = New System.Drawing.Point(3, 34)
        Me.li_record.Name = "li_record"
        Me.li_record.Size = New System.Drawing.Size(775, 469)
        Me.li_record.TabIndex = 1
        Me.li_record.UseCompatibleStateImageBehavior = False
        Me.li_record.View = System.Windows.Forms.View.Details
        '
        'colImg
        '
        Me.colImg.Text = ""
        '
        'colUser
        '
        Me.colUser.Text = "Utente"
        '
        'colTime
        '
        Me.colTime.Text = "Data"
        '
        'colAction
        '
        Me.colAction.Text = "Azione"
        '
        'colWorkcode
        '
        Me.colWorkcode.Text = "Codice Lavoro"
        Me.colWorkcode.Width = 102
        '
        'colGeoloc
        '
        Me.colGeoloc.Text = "Precisione Geolocalizzazione"
        Me.colGeoloc.Width = 189
        '
        'colNote
        '
        Me.colNote.Text = "Note"
        '
        'colStato
        '
        Me.colStato.Text = "Stato"
        '
        'colVuoto
        '
        Me.colVuoto.Text = ""
        Me.colVuoto.Width = 1
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BackgroundImage = My.Resources.Resources.bg_logo_white_gray
        Me.Panel1.Controls.Add(Me.p_logo)
        Me.Panel1.Controls.Add(Me.pa_gestione)
        Me.Panel1.Controls.Add(Me.la_da_gestire)
        Me.Panel1.Controls.Add(Me.la_titolo)
        Me.Panel1.Controls.Add(Me.bu_refresh)
        Me.Panel1.Controls.Add(Me.quit)
        Me.Panel1.Controls.Add(Me.li_record)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(5, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(781, 561)
        Me.Panel1.TabIndex = 1
        '
        'p_logo
        '
        Me.p_logo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.p_logo.BackgroundImage = My.Resources.Resources.bg_logo_trasp
        Me.p_logo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.p_logo.Location = New System.Drawing.Point(730, 507)
        Me.p_logo.Name = "p_logo"
        Me.p_logo.Size = New System.Drawing.Size(48, 48)
        Me.p_logo.TabIndex = 106
        Me.p_logo.TabStop = False
        '
        'pa_gestione
        '
        Me.pa_gestione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pa_gestione.BackColor = System.Drawing.Color.Transparent
        Me.pa_gestione.Controls.Add(Me.bu_geoloc)
        Me.pa_gestione.Controls.Add(Me.bu_ripristina)
        Me.pa_gestione.Controls.Add(Me.bu_rifiuta)
        Me.pa_gestione.Controls.Add(Me.bu_accetta)
        Me.pa_gestione.Location = New System.Drawing.Point(3, 507)
        Me.pa_gestione.Name = "pa_gestione"
        Me.pa_gestione.Size = New System.Drawing.Size(717, 48)
        Me.pa_gestione.TabIndex = 11
        Me.pa_gestione.Visible = False
        '
        'bu_geoloc
        '
        Me.bu_geoloc.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bu_geoloc.Image = My.Resources.Resources.geo_30
        Me.bu_geoloc.Location = New System.Drawing.Point(627, 3)
        Me.bu_geoloc.Name = "bu_geoloc"
        Me.bu_geoloc.Size = New System.Drawing.Size(42, 42)
        Me.bu_geoloc.TabIndex = 3
        Me.tipRecordRemoti.SetToolTip(Me.bu_geoloc, "Geolocalizza Record")
        Me.bu_geoloc.UseVisualStyleBackColor = True
        '
        'bu_ripristina
        '
        Me.bu_ripristina.BackColor = System.Drawing.Color.PeachPuff
        Me.bu_ripristina.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bu_ripristina.FlatAppearance.BorderSize = 0
        Me.bu_ripristina.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bu_ripristina.Font = New System.Drawing.Font("Dax-Regular", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_ripristina.Location = New System.Drawing.Point(421, 5)
        Me.bu_ripristina.Name = "bu_ripristina"
        Me.bu_ripristina.Size = New System.Drawing.Size(196, 38)
        Me.bu_ripristina.TabIndex = 2
        Me.bu_ripristina.Text = "RIPRISTINA"
        Me.bu_ripristina.UseVisualStyleBackColor = False
        '
        'bu_rifiuta
        '
        Me.bu_rifiuta.BackColor = System.Drawing.Color.IndianRed
        Me.bu_rifiuta.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bu_rifiuta.FlatAppearance.BorderSize = 0
        Me.bu_rifiuta.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Firebrick
        Me.bu_rifiuta.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Salmon
        Me.bu_rifiuta.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bu_rifiuta.Font = New System.Drawing.Font("Dax-Regular", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_rifiuta.Location = New System.Drawing.Point(213, 5)
        Me.bu_rifiuta.Name = "bu_rifiuta"
        Me.bu_rifiuta.Size = New System.Drawing.Size(196, 38)
        Me.bu_rifiuta.TabIndex = 1
        Me.bu_rifiuta.Text = "RIFIUTA"
        Me.bu_rifiuta.UseVisualStyleBackColor = False
        '
        'bu_accetta
        '
        Me.bu_accetta.BackColor = System.Drawing.Color.PaleGreen
        Me.bu_accetta.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bu_accetta.FlatAppearance.BorderSize = 0
        Me.bu_accetta.FlatAppearance.MouseDownBackColor = System.Drawing.Color.SeaGreen
        Me.bu_accetta.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(202, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.bu_accetta.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bu_accetta.Font = New System.Drawing.Font("Dax-Regular", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_accetta.Location = New System.Drawing.Point(5, 5)
        Me.bu_accetta.Name = "bu_accetta"
        Me.bu_accetta.Size = New System.Drawing.Size(196, 38)
        Me.bu_accetta.TabIndex = 0
        Me.bu_accetta.Text = "AUTORIZZA"
        Me.bu_accetta.UseVisualStyleBackColor = False
        '
        'la_da_gestire
        '
        Me.la_da_gestire.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.la_da_gestire.BackColor = System.Drawing.Color.Transparent
        Me.la_da_gestire.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_da_gestire.Location = New System.Drawing.Point(499, 7)
        Me.la_da_gestire.Name = "la_da_gestire"
        Me.la_da_gestire.Size = New System.Drawing.Size(249, 21)
        Me.la_da_gestire.TabIndex = 104
        Me.la_da_gestire.Text = "( N  )"
        Me.la_da_gestire.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.la_da_gestire.Visible = False
        '
        'la_titolo
        '
        Me.la_titolo.AutoSize = True
        Me.la_titolo.BackColor = System.Drawing.Color.Transparent
        Me.la_titolo.Font = New System.Drawing.Font("Dax-Regular", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_titolo.Location = New System.Drawing.Point(33, 6)
        Me.la_titolo.Name = "la_titolo"
        Me.la_titolo.Size = New System.Drawing.Size(255, 24)
        Me.la_titolo.TabIndex = 103
        Me.la_titolo.Text = "Gestione Marcature Remote"
        '
        'bu_refresh
        '
        Me.bu_refresh.AutoSize = True
        Me.bu_refresh.BackColor = System.Drawing.Color.Transparent
        Me.bu_refresh.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bu_refresh.FlatAppearance.BorderSize = 0
        Me.bu_refresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bu_refresh.Image = My.Resources.Resources.refresh_black_16x16
        Me.bu_refresh.Location = New System.Drawing.Point(3, 6)
        Me.bu_refresh.Name = "bu_refresh"
        Me.bu_refresh.Size = New System.Drawing.Size(24, 22)
        Me.bu_refresh.TabIndex = 99
        Me.bu_refresh.UseVisualStyleBackColor = False
        '
        'quit
        '
        Me.quit.AutoSize = True
        Me.quit.BackColor = System.Drawing.Color.Transparent
        Me.quit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.quit.FlatAppearance.BorderSize = 0
        Me.quit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.quit.Image = My.Resources.Resources.close
        Me.quit.Location = New System.Drawing.Point(747, 1)
        Me.quit.Name = "quit"
        Me.quit.Size = New System.Drawing.Size(33, 30)
        Me.quit.TabIndex = 100
        Me.quit.UseVisualStyleBackColor = False
        Me.quit.Visible = False
        '
        'frmRecordRemoti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.CornflowerBlue
        Me.ClientSize = New System.Drawing.Size(791, 571)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MinimumSize = New System.Drawing.Size(807, 610)
        Me.Name = "frmRecordRemoti"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Gestione Marcature Remote"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.p_logo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pa_gestione.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents li_record As ListView
    Friend WithEvents Panel1 As Panel
    Friend WithEvents bu_refresh As Button
    Friend WithEvents quit As Button
    Friend WithEvents la_titolo As Label
    Friend WithEvents la_da_gestire As Label
    Friend WithEvents pa_gestione As Panel
    Friend WithEvents p_logo As PictureBox
    Friend WithEvents bu_geoloc As Button
    Friend WithEvents bu_ripristina As Button
    Friend WithEvents bu_rifiuta As Button
    Friend WithEvents bu_accetta As Button
    Friend WithEvents tipRecordRemoti As ToolTip
    Friend WithEvents colImg As ColumnHeader
    Friend WithEvents colUser As ColumnHeader
    Friend WithEvents colTime As ColumnHeader
    Friend WithEvents colAction As ColumnHeader
    Friend WithEvents colWorkcode As ColumnHeader
    Friend WithEvents colGeoloc As ColumnHeader
    Friend WithEvents colNote As ColumnHeader
    Friend WithEvents colStato As ColumnHeader
    Friend WithEvents colVuoto As ColumnHeader
End Class
