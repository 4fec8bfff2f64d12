<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmDeviceSync_Select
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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Lv_Devices = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader()
        Me.Pa_Buttons = New System.Windows.Forms.Panel()
        Me.Seleziona = New System.Windows.Forms.Button()
        Me.Upload = New System.Windows.Forms.Button()
        Me.Deseleziona = New System.Windows.Forms.Button()
        Me.Pa_Buttons.SuspendLayout()
        Me.SuspendLayout()
        '
        'Lv_Devices
        '
        Me.Lv_Devices.CheckBoxes = True
        Me.Lv_Devices.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6})
        Me.Lv_Devices.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lv_Devices.FullRowSelect = True
        Me.Lv_Devices.HideSelection = False
        Me.Lv_Devices.Location = New System.Drawing.Point(0, 0)
        Me.Lv_Devices.Name = "Lv_Devices"
        Me.Lv_Devices.Size = New System.Drawing.Size(742, 437)
        Me.Lv_Devices.TabIndex = 0
        Me.Lv_Devices.UseCompatibleStateImageBehavior = False
        Me.Lv_Devices.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Nome Dispositivo"
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Modello"
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Azioni in coda"
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Nuovi utenti"
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Aggiorna utenti"
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Cancella utenti"
        '
        'Pa_Buttons
        '
        Me.Pa_Buttons.Controls.Add(Me.Deseleziona)
        Me.Pa_Buttons.Controls.Add(Me.Seleziona)
        Me.Pa_Buttons.Controls.Add(Me.Upload)
        Me.Pa_Buttons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Pa_Buttons.Location = New System.Drawing.Point(0, 358)
        Me.Pa_Buttons.Name = "Pa_Buttons"
        Me.Pa_Buttons.Size = New System.Drawing.Size(742, 79)
        Me.Pa_Buttons.TabIndex = 2
        '
        'Seleziona
        '
        Me.Seleziona.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Seleziona.Enabled = False
        Me.Seleziona.Image = My.Resources.select_all
        Me.Seleziona.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Seleziona.Location = New System.Drawing.Point(13, 10)
        Me.Seleziona.Margin = New System.Windows.Forms.Padding(4)
        Me.Seleziona.Name = "Seleziona"
        Me.Seleziona.Size = New System.Drawing.Size(150, 60)
        Me.Seleziona.TabIndex = 11
        Me.Seleziona.Text = "Seleziona" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Tutti"
        Me.Seleziona.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Seleziona.UseVisualStyleBackColor = True
        '
        'Upload
        '
        Me.Upload.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Upload.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Upload.Image = My.Resources.user_upload_big
        Me.Upload.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Upload.Location = New System.Drawing.Point(547, 10)
        Me.Upload.Margin = New System.Windows.Forms.Padding(4)
        Me.Upload.Name = "Upload"
        Me.Upload.Size = New System.Drawing.Size(182, 60)
        Me.Upload.TabIndex = 13
        Me.Upload.Text = "Avvia Sincronizzazione"
        Me.Upload.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Upload.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Upload.UseVisualStyleBackColor = True
        '
        'Deseleziona
        '
        Me.Deseleziona.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Deseleziona.Enabled = False
        Me.Deseleziona.Image = My.Resources.deselect_all
        Me.Deseleziona.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Deseleziona.Location = New System.Drawing.Point(171, 10)
        Me.Deseleziona.Margin = New System.Windows.Forms.Padding(4)
        Me.Deseleziona.Name = "Deseleziona"
        Me.Deseleziona.Size = New System.Drawing.Size(150, 60)
        Me.Deseleziona.TabIndex = 12
        Me.Deseleziona.Text = "Deseleziona" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Tutti"
        Me.Deseleziona.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Deseleziona.UseVisualStyleBackColor = True
        '
        'frmDeviceSync_Select
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(742, 437)
        Me.Controls.Add(Me.Pa_Buttons)
        Me.Controls.Add(Me.Lv_Devices)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDeviceSync_Select"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sincronizzazione Utenti"
        Me.Pa_Buttons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Lv_Devices As ListView
    Friend WithEvents ColumnHeader1 As ColumnHeader
    Friend WithEvents ColumnHeader2 As ColumnHeader
    Friend WithEvents ColumnHeader3 As ColumnHeader
    Friend WithEvents ColumnHeader4 As ColumnHeader
    Friend WithEvents ColumnHeader5 As ColumnHeader
    Friend WithEvents ColumnHeader6 As ColumnHeader
    Friend WithEvents Pa_Buttons As Panel
    Friend WithEvents Seleziona As Button
    Friend WithEvents Upload As Button
    Friend WithEvents Deseleziona As Button
End Class
