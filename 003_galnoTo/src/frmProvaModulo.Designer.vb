<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProvaModulo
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
        Me.pa_tutto = New System.Windows.Forms.Panel()
        Me.la_titoletto = New System.Windows.Forms.Label()
        Me.ll_provalo_ora = New System.Windows.Forms.LinkLabel()
        Me.Annulla = New System.Windows.Forms.Button()
        Me.cb_nascondi_avviso = New System.Windows.Forms.CheckBox()
        Me.la_titolo = New System.Windows.Forms.Label()
        Me.la_corpo = New System.Windows.Forms.Label()
        Me.pb_prodotto = New System.Windows.Forms.PictureBox()
        Me.pa_tutto.SuspendLayout()
        CType(Me.pb_prodotto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pa_tutto
        '
        Me.pa_tutto.BackColor = System.Drawing.Color.White
        Me.pa_tutto.Controls.Add(Me.la_titoletto)
        Me.pa_tutto.Controls.Add(Me.ll_provalo_ora)
        Me.pa_tutto.Controls.Add(Me.Annulla)
        Me.pa_tutto.Controls.Add(Me.cb_nascondi_avviso)
        Me.pa_tutto.Controls.Add(Me.la_titolo)
        Me.pa_tutto.Controls.Add(Me.la_corpo)
        Me.pa_tutto.Controls.Add(Me.pb_prodotto)
        Me.pa_tutto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pa_tutto.Location = New System.Drawing.Point(4, 4)
        Me.pa_tutto.Name = "pa_tutto"
        Me.pa_tutto.Size = New System.Drawing.Size(558, 303)
        Me.pa_tutto.TabIndex = 0
        '
        'la_titoletto
        '
        Me.la_titoletto.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_titoletto.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.la_titoletto.Location = New System.Drawing.Point(175, 60)
        Me.la_titoletto.Name = "la_titoletto"
        Me.la_titoletto.Size = New System.Drawing.Size(354, 25)
        Me.la_titoletto.TabIndex = 6
        Me.la_titoletto.Text = "<titoletto>"
        Me.la_titoletto.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'll_provalo_ora
        '
        Me.ll_provalo_ora.ActiveLinkColor = System.Drawing.Color.DarkSlateBlue
        Me.ll_provalo_ora.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ll_provalo_ora.Font = New System.Drawing.Font("Dax-Regular", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ll_provalo_ora.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.ll_provalo_ora.LinkColor = System.Drawing.Color.ForestGreen
        Me.ll_provalo_ora.Location = New System.Drawing.Point(228, 231)
        Me.ll_provalo_ora.Name = "ll_provalo_ora"
        Me.ll_provalo_ora.Size = New System.Drawing.Size(301, 37)
        Me.ll_provalo_ora.TabIndex = 1
        Me.ll_provalo_ora.TabStop = True
        Me.ll_provalo_ora.Text = "... PROVALO ORA !"
        Me.ll_provalo_ora.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ll_provalo_ora.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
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
        Me.Annulla.Image = My.Resources.Resources.close
        Me.Annulla.Location = New System.Drawing.Point(516, 2)
        Me.Annulla.Name = "Annulla"
        Me.Annulla.Size = New System.Drawing.Size(40, 40)
        Me.Annulla.TabIndex = 99
        Me.Annulla.UseVisualStyleBackColor = True
        '
        'cb_nascondi_avviso
        '
        Me.cb_nascondi_avviso.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cb_nascondi_avviso.AutoSize = True
        Me.cb_nascondi_avviso.Font = New System.Drawing.Font("Dax-Regular", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_nascondi_avviso.ForeColor = System.Drawing.Color.DimGray
        Me.cb_nascondi_avviso.Location = New System.Drawing.Point(13, 281)
        Me.cb_nascondi_avviso.Name = "cb_nascondi_avviso"
        Me.cb_nascondi_avviso.Size = New System.Drawing.Size(228, 20)
        Me.cb_nascondi_avviso.TabIndex = 11
        Me.cb_nascondi_avviso.Text = "Non mostrare più questo avviso"
        Me.cb_nascondi_avviso.UseVisualStyleBackColor = True
        '
        'la_titolo
        '
        Me.la_titolo.Font = New System.Drawing.Font("Dax-Regular", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_titolo.ForeColor = System.Drawing.Color.Black
        Me.la_titolo.Location = New System.Drawing.Point(37, 9)
        Me.la_titolo.Name = "la_titolo"
        Me.la_titolo.Size = New System.Drawing.Size(474, 36)
        Me.la_titolo.TabIndex = 2
        Me.la_titolo.Text = "<titolo>"
        Me.la_titolo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'la_corpo
        '
        Me.la_corpo.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_corpo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.la_corpo.Location = New System.Drawing.Point(175, 89)
        Me.la_corpo.Name = "la_corpo"
        Me.la_corpo.Size = New System.Drawing.Size(354, 132)
        Me.la_corpo.TabIndex = 1
        Me.la_corpo.Text = "<corpo>"
        '
        'pb_prodotto
        '
        Me.pb_prodotto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pb_prodotto.Location = New System.Drawing.Point(25, 71)
        Me.pb_prodotto.Name = "pb_prodotto"
        Me.pb_prodotto.Size = New System.Drawing.Size(118, 165)
        Me.pb_prodotto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pb_prodotto.TabIndex = 0
        Me.pb_prodotto.TabStop = False
        '
        'frmProvaModulo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.ClientSize = New System.Drawing.Size(566, 311)
        Me.Controls.Add(Me.pa_tutto)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmProvaModulo"
        Me.Padding = New System.Windows.Forms.Padding(4)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Versione Dimostrativa"
        Me.pa_tutto.ResumeLayout(False)
        Me.pa_tutto.PerformLayout()
        CType(Me.pb_prodotto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pa_tutto As Panel
    Friend WithEvents pb_prodotto As PictureBox
    Friend WithEvents la_titolo As Label
    Friend WithEvents la_corpo As Label
    Friend WithEvents cb_nascondi_avviso As CheckBox
    Friend WithEvents Annulla As Button
    Friend WithEvents ll_provalo_ora As LinkLabel
    Friend WithEvents la_titoletto As Label
End Class
