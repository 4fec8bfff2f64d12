<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class dlgDatiPersonali
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(dlgDatiPersonali))

        Me.pa_tutto = New System.Windows.Forms.Panel
        Me.cancel = New System.Windows.Forms.Button
        Me.ok = New System.Windows.Forms.Button
        Me.la_stato = New System.Windows.Forms.Label
        Me.la_titoletto = New System.Windows.Forms.Label
        Me.pb1 = New System.Windows.Forms.PictureBox
        Me.pb2 = New System.Windows.Forms.PictureBox
        Me.pb3 = New System.Windows.Forms.PictureBox
        Me.pb4 = New System.Windows.Forms.PictureBox
        Me.la_body = New System.Windows.Forms.Label
        Me.la_titolo = New System.Windows.Forms.Label
        Me.Annulla = New System.Windows.Forms.Button
        Me.cb_nascondi_avviso = New System.Windows.Forms.CheckBox
        Me.pa_tutto.SuspendLayout()
        CType(Me.pb1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pa_tutto
        '
        Me.pa_tutto.BackColor = System.Drawing.Color.White
        Me.pa_tutto.Controls.Add(Me.cancel)
        Me.pa_tutto.Controls.Add(Me.ok)
        Me.pa_tutto.Controls.Add(Me.la_stato)
        Me.pa_tutto.Controls.Add(Me.la_titoletto)
        Me.pa_tutto.Controls.Add(Me.pb1)
        Me.pa_tutto.Controls.Add(Me.pb2)
        Me.pa_tutto.Controls.Add(Me.pb3)
        Me.pa_tutto.Controls.Add(Me.pb4)
        Me.pa_tutto.Controls.Add(Me.la_body)
        Me.pa_tutto.Controls.Add(Me.la_titolo)
        Me.pa_tutto.Controls.Add(Me.Annulla)
        Me.pa_tutto.Controls.Add(Me.cb_nascondi_avviso)
        Me.pa_tutto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pa_tutto.Location = New System.Drawing.Point(5, 5)
        Me.pa_tutto.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pa_tutto.Name = "pa_tutto"
        Me.pa_tutto.Size = New System.Drawing.Size(444, 305)
        Me.pa_tutto.TabIndex = 0
        '
        'cancel
        '
        Me.cancel.BackColor = System.Drawing.Color.SeaShell
        Me.cancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cancel.FlatAppearance.BorderSize = 0
        Me.cancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightCoral
        Me.cancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSalmon
        Me.cancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cancel.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cancel.Location = New System.Drawing.Point(239, 218)
        Me.cancel.Name = "cancel"
        Me.cancel.Size = New System.Drawing.Size(148, 48)
        Me.cancel.TabIndex = 2
        Me.cancel.Text = "Interrompi operazione"
        Me.cancel.UseVisualStyleBackColor = False
        '
        'ok
        '
        Me.ok.BackColor = System.Drawing.Color.AliceBlue
        Me.ok.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ok.FlatAppearance.BorderSize = 0
        Me.ok.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSteelBlue
        Me.ok.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.ok.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ok.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ok.Location = New System.Drawing.Point(58, 218)
        Me.ok.Name = "ok"
        Me.ok.Size = New System.Drawing.Size(148, 48)
        Me.ok.TabIndex = 1
        Me.ok.Text = "Procedi senza trasferire"
        Me.ok.UseVisualStyleBackColor = False
        '
        'la_stato
        '
        Me.la_stato.AutoSize = True
        Me.la_stato.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_stato.ForeColor = System.Drawing.Color.MidnightBlue
        Me.la_stato.Location = New System.Drawing.Point(288, 80)
        Me.la_stato.Name = "la_stato"
        Me.la_stato.Size = New System.Drawing.Size(109, 15)
        Me.la_stato.TabIndex = 108
        Me.la_stato.Text = "NON ABILITATO"
        '
        'la_titoletto
        '
        Me.la_titoletto.AutoSize = True
        Me.la_titoletto.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_titoletto.Location = New System.Drawing.Point(10, 80)
        Me.la_titoletto.Name = "la_titoletto"
        Me.la_titoletto.Size = New System.Drawing.Size(281, 15)
        Me.la_titoletto.TabIndex = 107
        Me.la_titoletto.Text = "Trasferimento Dati Biometrici e Posizione:"
        '
        'pb1
        '
        Me.pb1.Image = Global.galnoTo.My.Resources.Resources.geo_30
        Me.pb1.Location = New System.Drawing.Point(13, 40)
        Me.pb1.Name = "pb1"
        Me.pb1.Size = New System.Drawing.Size(32, 32)
        Me.pb1.TabIndex = 106
        Me.pb1.TabStop = False
        '
        'pb2
        '
        Me.pb2.Image = Global.galnoTo.My.Resources.Resources.bio_iris_32
        Me.pb2.Location = New System.Drawing.Point(51, 40)
        Me.pb2.Name = "pb2"
        Me.pb2.Size = New System.Drawing.Size(32, 32)
        Me.pb2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pb2.TabIndex = 105
        Me.pb2.TabStop = False
        '
        'pb3
        '
        Me.pb3.Image = Global.galnoTo.My.Resources.Resources.bioface_green_32x32
        Me.pb3.Location = New System.Drawing.Point(89, 40)
        Me.pb3.Name = "pb3"
        Me.pb3.Size = New System.Drawing.Size(32, 32)
        Me.pb3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pb3.TabIndex = 104
        Me.pb3.TabStop = False
        '
        'pb4
        '
        Me.pb4.Image = Global.galnoTo.My.Resources.Resources.fingerprint_blue_32x32
        Me.pb4.Location = New System.Drawing.Point(127, 40)
        Me.pb4.Name = "pb4"
        Me.pb4.Size = New System.Drawing.Size(32, 32)
        Me.pb4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pb4.TabIndex = 103
        Me.pb4.TabStop = False
        '
        'la_body
        '
        Me.la_body.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.la_body.Font = New System.Drawing.Font("Dax-Regular", 11.25!)
        Me.la_body.Location = New System.Drawing.Point(10, 99)
        Me.la_body.Name = "la_body"
        Me.la_body.Size = New System.Drawing.Size(423, 111)
        Me.la_body.TabIndex = 102
        Me.la_body.Text = resources.GetString("la_body.Text")
        Me.la_body.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'la_titolo
        '
        Me.la_titolo.Font = New System.Drawing.Font("Arial Rounded MT Bold", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_titolo.ForeColor = System.Drawing.Color.MidnightBlue
        Me.la_titolo.Location = New System.Drawing.Point(9, 1)
        Me.la_titolo.Name = "la_titolo"
        Me.la_titolo.Size = New System.Drawing.Size(370, 36)
        Me.la_titolo.TabIndex = 101
        Me.la_titolo.Text = "Trasferimento dati sensibili"
        Me.la_titolo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Annulla
        '
        Me.Annulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Annulla.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Annulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Annulla.FlatAppearance.BorderSize = 0
        Me.Annulla.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Annulla.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Annulla.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Annulla.Image = Global.galnoTo.My.Resources.Resources.close
        Me.Annulla.Location = New System.Drawing.Point(403, 1)
        Me.Annulla.Name = "Annulla"
        Me.Annulla.Size = New System.Drawing.Size(40, 40)
        Me.Annulla.TabIndex = 100
        Me.Annulla.UseVisualStyleBackColor = True
        '
        'cb_nascondi_avviso
        '
        Me.cb_nascondi_avviso.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cb_nascondi_avviso.AutoSize = True
        Me.cb_nascondi_avviso.Font = New System.Drawing.Font("Dax-Regular", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_nascondi_avviso.ForeColor = System.Drawing.Color.DimGray
        Me.cb_nascondi_avviso.Location = New System.Drawing.Point(13, 283)
        Me.cb_nascondi_avviso.Name = "cb_nascondi_avviso"
        Me.cb_nascondi_avviso.Size = New System.Drawing.Size(228, 20)
        Me.cb_nascondi_avviso.TabIndex = 11
        Me.cb_nascondi_avviso.Text = "Non mostrare più questo avviso"
        Me.cb_nascondi_avviso.UseVisualStyleBackColor = True
        '
        'dlgDatiPersonali
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.ClientSize = New System.Drawing.Size(454, 315)
        Me.Controls.Add(Me.pa_tutto)
        Me.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "dlgDatiPersonali"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Trasferimento disabilitato"
        Me.pa_tutto.ResumeLayout(False)
        Me.pa_tutto.PerformLayout()
        CType(Me.pb1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pa_tutto As System.Windows.Forms.Panel
    Friend WithEvents cb_nascondi_avviso As System.Windows.Forms.CheckBox
    Friend WithEvents Annulla As System.Windows.Forms.Button
    Friend WithEvents la_titolo As System.Windows.Forms.Label
    Friend WithEvents la_body As System.Windows.Forms.Label
    Friend WithEvents pb1 As System.Windows.Forms.PictureBox
    Friend WithEvents pb2 As System.Windows.Forms.PictureBox
    Friend WithEvents pb3 As System.Windows.Forms.PictureBox
    Friend WithEvents pb4 As System.Windows.Forms.PictureBox
    Friend WithEvents la_stato As System.Windows.Forms.Label
    Friend WithEvents la_titoletto As System.Windows.Forms.Label
    Friend WithEvents cancel As System.Windows.Forms.Button
    Friend WithEvents ok As System.Windows.Forms.Button
End Class
