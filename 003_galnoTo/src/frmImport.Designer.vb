<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImport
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
        Me.tabImport = New System.Windows.Forms.TabControl
        Me.tabImport_IAL = New System.Windows.Forms.TabPage
        Me.pIAL_pb = New System.Windows.Forms.Panel
        Me.pBarIAL = New System.Windows.Forms.ProgressBar
        Me.labLogIAL = New System.Windows.Forms.Label
        Me.pIAL = New System.Windows.Forms.Panel
        Me.Label67 = New System.Windows.Forms.Label
        Me.pIAL_sel = New System.Windows.Forms.Panel
        Me.labIALdbPath = New System.Windows.Forms.Label
        Me.ckIAL_devices = New System.Windows.Forms.CheckBox
        Me.ckIAL_records = New System.Windows.Forms.CheckBox
        Me.ckIAL_users = New System.Windows.Forms.CheckBox
        Me.Label65 = New System.Windows.Forms.Label
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.IAL_SelectDB = New System.Windows.Forms.Button
        Me.IAL_Importa = New System.Windows.Forms.Button
        Me.tabImport_Excel = New System.Windows.Forms.TabPage
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.bgIAL = New System.ComponentModel.BackgroundWorker
        Me.tabImport.SuspendLayout()
        Me.tabImport_IAL.SuspendLayout()
        Me.pIAL_pb.SuspendLayout()
        Me.pIAL.SuspendLayout()
        Me.pIAL_sel.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabImport_Excel.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabImport
        '
        Me.tabImport.Controls.Add(Me.tabImport_IAL)
        Me.tabImport.Controls.Add(Me.tabImport_Excel)
        Me.tabImport.Location = New System.Drawing.Point(4, 6)
        Me.tabImport.Name = "tabImport"
        Me.tabImport.SelectedIndex = 0
        Me.tabImport.Size = New System.Drawing.Size(587, 271)
        Me.tabImport.TabIndex = 0
        '
        'tabImport_IAL
        '
        Me.tabImport_IAL.Controls.Add(Me.IAL_Importa)
        Me.tabImport_IAL.Controls.Add(Me.pIAL_pb)
        Me.tabImport_IAL.Controls.Add(Me.pIAL)
        Me.tabImport_IAL.Location = New System.Drawing.Point(4, 25)
        Me.tabImport_IAL.Name = "tabImport_IAL"
        Me.tabImport_IAL.Padding = New System.Windows.Forms.Padding(3)
        Me.tabImport_IAL.Size = New System.Drawing.Size(579, 242)
        Me.tabImport_IAL.TabIndex = 0
        Me.tabImport_IAL.Text = "Importa da lanneVex Lite"
        Me.tabImport_IAL.UseVisualStyleBackColor = True
        '
        'pIAL_pb
        '
        Me.pIAL_pb.Controls.Add(Me.pBarIAL)
        Me.pIAL_pb.Controls.Add(Me.labLogIAL)
        Me.pIAL_pb.Location = New System.Drawing.Point(16, 189)
        Me.pIAL_pb.Name = "pIAL_pb"
        Me.pIAL_pb.Size = New System.Drawing.Size(557, 45)
        Me.pIAL_pb.TabIndex = 25
        '
        'pBarIAL
        '
        Me.pBarIAL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pBarIAL.Location = New System.Drawing.Point(3, 19)
        Me.pBarIAL.Name = "pBarIAL"
        Me.pBarIAL.Size = New System.Drawing.Size(551, 23)
        Me.pBarIAL.TabIndex = 23
        '
        'labLogIAL
        '
        Me.labLogIAL.AutoSize = True
        Me.labLogIAL.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labLogIAL.Location = New System.Drawing.Point(1, 1)
        Me.labLogIAL.Name = "labLogIAL"
        Me.labLogIAL.Size = New System.Drawing.Size(104, 16)
        Me.labLogIAL.TabIndex = 24
        Me.labLogIAL.Text = "Operazione in corso"
        '
        'pIAL
        '
        Me.pIAL.Controls.Add(Me.Label67)
        Me.pIAL.Controls.Add(Me.pIAL_sel)
        Me.pIAL.Controls.Add(Me.PictureBox3)
        Me.pIAL.Controls.Add(Me.IAL_SelectDB)
        Me.pIAL.Location = New System.Drawing.Point(5, 6)
        Me.pIAL.Name = "pIAL"
        Me.pIAL.Size = New System.Drawing.Size(568, 175)
        Me.pIAL.TabIndex = 1
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.Location = New System.Drawing.Point(8, 9)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(239, 15)
        Me.Label67.TabIndex = 5
        Me.Label67.Text = "lanneVex Lite - Importazione Archivio"
        '
        'pIAL_sel
        '
        Me.pIAL_sel.Controls.Add(Me.labIALdbPath)
        Me.pIAL_sel.Controls.Add(Me.ckIAL_devices)
        Me.pIAL_sel.Controls.Add(Me.ckIAL_records)
        Me.pIAL_sel.Controls.Add(Me.ckIAL_users)
        Me.pIAL_sel.Controls.Add(Me.Label65)
        Me.pIAL_sel.Location = New System.Drawing.Point(6, 72)
        Me.pIAL_sel.Name = "pIAL_sel"
        Me.pIAL_sel.Size = New System.Drawing.Size(562, 99)
        Me.pIAL_sel.TabIndex = 2
        Me.pIAL_sel.Visible = False
        '
        'labIALdbPath
        '
        Me.labIALdbPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labIALdbPath.ForeColor = System.Drawing.Color.Navy
        Me.labIALdbPath.Location = New System.Drawing.Point(7, 21)
        Me.labIALdbPath.Name = "labIALdbPath"
        Me.labIALdbPath.Size = New System.Drawing.Size(545, 18)
        Me.labIALdbPath.TabIndex = 9
        Me.labIALdbPath.Text = "/"
        '
        'ckIAL_devices
        '
        Me.ckIAL_devices.AutoSize = True
        Me.ckIAL_devices.Location = New System.Drawing.Point(11, 76)
        Me.ckIAL_devices.Name = "ckIAL_devices"
        Me.ckIAL_devices.Size = New System.Drawing.Size(142, 20)
        Me.ckIAL_devices.TabIndex = 13
        Me.ckIAL_devices.Text = "Dispositivi Associati"
        Me.ckIAL_devices.UseVisualStyleBackColor = True
        '
        'ckIAL_records
        '
        Me.ckIAL_records.AutoSize = True
        Me.ckIAL_records.Location = New System.Drawing.Point(11, 59)
        Me.ckIAL_records.Name = "ckIAL_records"
        Me.ckIAL_records.Size = New System.Drawing.Size(102, 20)
        Me.ckIAL_records.TabIndex = 12
        Me.ckIAL_records.Text = "Registrazioni"
        Me.ckIAL_records.UseVisualStyleBackColor = True
        '
        'ckIAL_users
        '
        Me.ckIAL_users.AutoSize = True
        Me.ckIAL_users.Location = New System.Drawing.Point(11, 42)
        Me.ckIAL_users.Name = "ckIAL_users"
        Me.ckIAL_users.Size = New System.Drawing.Size(61, 20)
        Me.ckIAL_users.TabIndex = 11
        Me.ckIAL_users.Text = "Utenti"
        Me.ckIAL_users.UseVisualStyleBackColor = True
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(9, 5)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(191, 16)
        Me.Label65.TabIndex = 2
        Me.Label65.Text = "Percorso database selezionato:"
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = Global.galnoTo.My.Resources.Resources.dbDisc_64x64
        Me.PictureBox3.Location = New System.Drawing.Point(498, 7)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 5
        Me.PictureBox3.TabStop = False
        '
        'IAL_SelectDB
        '
        Me.IAL_SelectDB.Image = Global.galnoTo.My.Resources.Resources.open_file_icon_24x24
        Me.IAL_SelectDB.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.IAL_SelectDB.Location = New System.Drawing.Point(11, 27)
        Me.IAL_SelectDB.Name = "IAL_SelectDB"
        Me.IAL_SelectDB.Size = New System.Drawing.Size(226, 38)
        Me.IAL_SelectDB.TabIndex = 1
        Me.IAL_SelectDB.Text = "Seleziona database sorgente..."
        Me.IAL_SelectDB.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.IAL_SelectDB.UseVisualStyleBackColor = True
        '
        'IAL_Importa
        '
        Me.IAL_Importa.AutoSize = True
        Me.IAL_Importa.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IAL_Importa.Image = Global.galnoTo.My.Resources.Resources.play_32x32
        Me.IAL_Importa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.IAL_Importa.Location = New System.Drawing.Point(255, 33)
        Me.IAL_Importa.Name = "IAL_Importa"
        Me.IAL_Importa.Size = New System.Drawing.Size(118, 38)
        Me.IAL_Importa.TabIndex = 21
        Me.IAL_Importa.Tag = "0"
        Me.IAL_Importa.Text = "Avvia"
        Me.IAL_Importa.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.IAL_Importa.UseVisualStyleBackColor = True
        '
        'tabImport_Excel
        '
        Me.tabImport_Excel.Controls.Add(Me.PictureBox1)
        Me.tabImport_Excel.Location = New System.Drawing.Point(4, 25)
        Me.tabImport_Excel.Name = "tabImport_Excel"
        Me.tabImport_Excel.Padding = New System.Windows.Forms.Padding(3)
        Me.tabImport_Excel.Size = New System.Drawing.Size(579, 242)
        Me.tabImport_Excel.TabIndex = 1
        Me.tabImport_Excel.Text = "Importa da foglio Excel"
        Me.tabImport_Excel.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.galnoTo.My.Resources.Resources.dbDisc_64x64
        Me.PictureBox1.Location = New System.Drawing.Point(507, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 6
        Me.PictureBox1.TabStop = False
        '
        'bgIAL
        '
        Me.bgIAL.WorkerReportsProgress = True
        Me.bgIAL.WorkerSupportsCancellation = True
        '
        'frmImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(596, 277)
        Me.Controls.Add(Me.tabImport)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImport"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Importazione dati da archivio esterno"
        Me.tabImport.ResumeLayout(False)
        Me.tabImport_IAL.ResumeLayout(False)
        Me.tabImport_IAL.PerformLayout()
        Me.pIAL_pb.ResumeLayout(False)
        Me.pIAL_pb.PerformLayout()
        Me.pIAL.ResumeLayout(False)
        Me.pIAL.PerformLayout()
        Me.pIAL_sel.ResumeLayout(False)
        Me.pIAL_sel.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabImport_Excel.ResumeLayout(False)
        Me.tabImport_Excel.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabImport As System.Windows.Forms.TabControl
    Friend WithEvents tabImport_IAL As System.Windows.Forms.TabPage
    Friend WithEvents tabImport_Excel As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents pIAL_sel As System.Windows.Forms.Panel
    Friend WithEvents pIAL_pb As System.Windows.Forms.Panel
    Friend WithEvents pBarIAL As System.Windows.Forms.ProgressBar
    Friend WithEvents labLogIAL As System.Windows.Forms.Label
    Friend WithEvents labIALdbPath As System.Windows.Forms.Label
    Friend WithEvents ckIAL_devices As System.Windows.Forms.CheckBox
    Friend WithEvents ckIAL_records As System.Windows.Forms.CheckBox
    Friend WithEvents ckIAL_users As System.Windows.Forms.CheckBox
    Friend WithEvents IAL_Importa As System.Windows.Forms.Button
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents IAL_SelectDB As System.Windows.Forms.Button
    Friend WithEvents bgIAL As System.ComponentModel.BackgroundWorker
    Friend WithEvents pIAL As System.Windows.Forms.Panel
End Class
