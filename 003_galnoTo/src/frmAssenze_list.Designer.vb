<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAssenze_list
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
    'Non modificarla mai con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gItem = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txCode = New System.Windows.Forms.TextBox()
        Me.txWhy = New System.Windows.Forms.TextBox()
        Me.Ok = New System.Windows.Forms.Button()
        Me.Undo = New System.Windows.Forms.Button()
        Me.list = New System.Windows.Forms.ListView()
        Me.descr = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cod = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Nuovo = New System.Windows.Forms.Button()
        Me.Del = New System.Windows.Forms.Button()
        Me.gItem.SuspendLayout()
        Me.SuspendLayout()
        '
        'gItem
        '
        Me.gItem.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gItem.Controls.Add(Me.Label2)
        Me.gItem.Controls.Add(Me.Label1)
        Me.gItem.Controls.Add(Me.txCode)
        Me.gItem.Controls.Add(Me.txWhy)
        Me.gItem.Controls.Add(Me.Ok)
        Me.gItem.Controls.Add(Me.Undo)
        Me.gItem.Location = New System.Drawing.Point(6, 257)
        Me.gItem.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.gItem.Name = "gItem"
        Me.gItem.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.gItem.Size = New System.Drawing.Size(350, 60)
        Me.gItem.TabIndex = 4
        Me.gItem.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 16)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Descrizione"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(196, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 16)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Sigla"
        '
        'txCode
        '
        Me.txCode.Location = New System.Drawing.Point(196, 29)
        Me.txCode.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txCode.MaxLength = 4
        Me.txCode.Name = "txCode"
        Me.txCode.Size = New System.Drawing.Size(60, 22)
        Me.txCode.TabIndex = 2
        Me.txCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txWhy
        '
        Me.txWhy.Location = New System.Drawing.Point(7, 29)
        Me.txWhy.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txWhy.MaxLength = 120
        Me.txWhy.Name = "txWhy"
        Me.txWhy.Size = New System.Drawing.Size(183, 22)
        Me.txWhy.TabIndex = 1
        '
        'Ok
        '
        Me.Ok.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Ok.Image = My.Resources.Resources.save_black
        Me.Ok.Location = New System.Drawing.Point(261, 14)
        Me.Ok.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Ok.Name = "Ok"
        Me.Ok.Size = New System.Drawing.Size(40, 40)
        Me.Ok.TabIndex = 11
        Me.Ok.UseVisualStyleBackColor = True
        '
        'Undo
        '
        Me.Undo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Undo.Image = My.Resources.Resources.reset_32x32
        Me.Undo.Location = New System.Drawing.Point(304, 14)
        Me.Undo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Undo.Name = "Undo"
        Me.Undo.Size = New System.Drawing.Size(40, 40)
        Me.Undo.TabIndex = 12
        Me.Undo.UseVisualStyleBackColor = True
        '
        'list
        '
        Me.list.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.list.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.descr, Me.cod})
        Me.list.FullRowSelect = True
        Me.list.HideSelection = False
        Me.list.Location = New System.Drawing.Point(5, 7)
        Me.list.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.list.MultiSelect = False
        Me.list.Name = "list"
        Me.list.Size = New System.Drawing.Size(350, 248)
        Me.list.TabIndex = 1
        Me.list.UseCompatibleStateImageBehavior = False
        Me.list.View = System.Windows.Forms.View.Details
        '
        'descr
        '
        Me.descr.Text = "Descrizione"
        Me.descr.Width = 256
        '
        'cod
        '
        Me.cod.Text = "Sigla"
        Me.cod.Width = 54
        '
        'Nuovo
        '
        Me.Nuovo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Nuovo.Image = My.Resources.Resources.LPresenze_Aggiungi
        Me.Nuovo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Nuovo.Location = New System.Drawing.Point(210, 325)
        Me.Nuovo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Nuovo.Name = "Nuovo"
        Me.Nuovo.Size = New System.Drawing.Size(140, 38)
        Me.Nuovo.TabIndex = 3
        Me.Nuovo.Text = "      Nuova causale"
        Me.Nuovo.UseVisualStyleBackColor = True
        '
        'Del
        '
        Me.Del.Image = My.Resources.Resources.del_black
        Me.Del.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Del.Location = New System.Drawing.Point(13, 325)
        Me.Del.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Del.Name = "Del"
        Me.Del.Size = New System.Drawing.Size(140, 38)
        Me.Del.TabIndex = 2
        Me.Del.Text = "Elimina"
        Me.Del.UseVisualStyleBackColor = True
        '
        'frmAssenze_list
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(362, 369)
        Me.Controls.Add(Me.Nuovo)
        Me.Controls.Add(Me.Del)
        Me.Controls.Add(Me.list)
        Me.Controls.Add(Me.gItem)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAssenze_list"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Gestione Causali Assenze"
        Me.gItem.ResumeLayout(False)
        Me.gItem.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gItem As GroupBox
    Friend WithEvents list As ListView
    Friend WithEvents Del As Button
    Friend WithEvents Nuovo As Button
    Friend WithEvents txWhy As TextBox
    Friend WithEvents Ok As Button
    Friend WithEvents Undo As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents txCode As TextBox
    Friend WithEvents cod As ColumnHeader
    Friend WithEvents descr As ColumnHeader
End Class
