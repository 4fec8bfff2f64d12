<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTimeLine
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
        Me.cbGiorno = New System.Windows.Forms.ComboBox()
        Me.pRighello = New System.Windows.Forms.Panel()
        Me.pSpans = New System.Windows.Forms.Panel()
        Me.labTotali = New System.Windows.Forms.Label()
        Me.lvSpans = New System.Windows.Forms.ListView()
        Me.chInizio = New System.Windows.Forms.ColumnHeader()
        Me.chFine = New System.Windows.Forms.ColumnHeader()
        Me.chTipo = New System.Windows.Forms.ColumnHeader()
        Me.chMinuti = New System.Windows.Forms.ColumnHeader()
        Me.SuspendLayout()
        '
        'cbGiorno
        '
        Me.cbGiorno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbGiorno.Location = New System.Drawing.Point(12, 12)
        Me.cbGiorno.Name = "cbGiorno"
        Me.cbGiorno.Size = New System.Drawing.Size(200, 21)
        Me.cbGiorno.TabIndex = 0
        '
        'pRighello
        '
        Me.pRighello.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pRighello.Location = New System.Drawing.Point(12, 42)
        Me.pRighello.Name = "pRighello"
        Me.pRighello.Size = New System.Drawing.Size(676, 70)
        Me.pRighello.TabIndex = 1
        '
        'pSpans
        '
        Me.pSpans.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pSpans.BackColor = System.Drawing.Color.White
        Me.pSpans.Location = New System.Drawing.Point(12, 114)
        Me.pSpans.Name = "pSpans"
        Me.pSpans.Size = New System.Drawing.Size(676, 40)
        Me.pSpans.TabIndex = 2
        '
        'labTotali
        '
        Me.labTotali.Location = New System.Drawing.Point(12, 160)
        Me.labTotali.Name = "labTotali"
        Me.labTotali.Size = New System.Drawing.Size(676, 20)
        Me.labTotali.TabIndex = 3
        '
        'lvSpans
        '
        Me.lvSpans.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvSpans.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chInizio, Me.chFine, Me.chTipo, Me.chMinuti})
        Me.lvSpans.FullRowSelect = True
        Me.lvSpans.Location = New System.Drawing.Point(12, 184)
        Me.lvSpans.Name = "lvSpans"
        Me.lvSpans.Size = New System.Drawing.Size(676, 170)
        Me.lvSpans.TabIndex = 4
        Me.lvSpans.UseCompatibleStateImageBehavior = False
        Me.lvSpans.View = System.Windows.Forms.View.Details
        '
        'chInizio
        '
        Me.chInizio.Text = "Inizio"
        Me.chInizio.Width = 90
        '
        'chFine
        '
        Me.chFine.Text = "Fine"
        Me.chFine.Width = 90
        '
        'chTipo
        '
        Me.chTipo.Text = "Tipo"
        Me.chTipo.Width = 120
        '
        'chMinuti
        '
        Me.chMinuti.Text = "Minuti"
        Me.chMinuti.Width = 80
        '
        'FrmTimeLine
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(700, 366)
        Me.Controls.Add(Me.cbGiorno)
        Me.Controls.Add(Me.pRighello)
        Me.Controls.Add(Me.pSpans)
        Me.Controls.Add(Me.labTotali)
        Me.Controls.Add(Me.lvSpans)
        Me.Name = "FrmTimeLine"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Linea del tempo"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents cbGiorno As ComboBox
    Friend WithEvents pRighello As Panel
    Friend WithEvents pSpans As Panel
    Friend WithEvents labTotali As Label
    Friend WithEvents lvSpans As ListView
    Friend WithEvents chInizio As ColumnHeader
    Friend WithEvents chFine As ColumnHeader
    Friend WithEvents chTipo As ColumnHeader
    Friend WithEvents chMinuti As ColumnHeader
End Class
