<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_AV_Scanner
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
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.bu_scan = New System.Windows.Forms.Button()
        Me.pb_keymap = New System.Windows.Forms.PictureBox()
        Me.pb_preview = New System.Windows.Forms.PictureBox()
        Me.pa_save = New System.Windows.Forms.Panel()
        Me.bu_save = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rb_fp2 = New System.Windows.Forms.RadioButton()
        Me.rb_fp1 = New System.Windows.Forms.RadioButton()
        Me.la_log = New System.Windows.Forms.Label()
        CType(Me.pb_keymap, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_preview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pa_save.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DimGray
        Me.Label3.Location = New System.Drawing.Point(10, 73)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 18)
        Me.Label3.TabIndex = 109
        Me.Label3.Text = "Anteprima"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DimGray
        Me.Label2.Location = New System.Drawing.Point(272, 73)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(131, 18)
        Me.Label2.TabIndex = 108
        Me.Label2.Text = "Mappa Riferimenti"
        '
        'bu_scan
        '
        Me.bu_scan.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_scan.Image = My.Resources.Resources.play_32x32
        Me.bu_scan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bu_scan.Location = New System.Drawing.Point(12, 10)
        Me.bu_scan.Name = "bu_scan"
        Me.bu_scan.Size = New System.Drawing.Size(124, 51)
        Me.bu_scan.TabIndex = 1
        Me.bu_scan.Text = "Avvia Scansione"
        Me.bu_scan.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bu_scan.UseVisualStyleBackColor = True
        '
        'pb_keymap
        '
        Me.pb_keymap.BackColor = System.Drawing.Color.Gainsboro
        Me.pb_keymap.Location = New System.Drawing.Point(269, 93)
        Me.pb_keymap.Name = "pb_keymap"
        Me.pb_keymap.Size = New System.Drawing.Size(256, 280)
        Me.pb_keymap.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pb_keymap.TabIndex = 107
        Me.pb_keymap.TabStop = False
        '
        'pb_preview
        '
        Me.pb_preview.BackColor = System.Drawing.Color.Gainsboro
        Me.pb_preview.Location = New System.Drawing.Point(7, 93)
        Me.pb_preview.Name = "pb_preview"
        Me.pb_preview.Size = New System.Drawing.Size(256, 280)
        Me.pb_preview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pb_preview.TabIndex = 106
        Me.pb_preview.TabStop = False
        '
        'pa_save
        '
        Me.pa_save.BackColor = System.Drawing.Color.Ivory
        Me.pa_save.Controls.Add(Me.la_log)
        Me.pa_save.Controls.Add(Me.bu_save)
        Me.pa_save.Controls.Add(Me.Label1)
        Me.pa_save.Controls.Add(Me.rb_fp2)
        Me.pa_save.Controls.Add(Me.rb_fp1)
        Me.pa_save.Enabled = False
        Me.pa_save.Location = New System.Drawing.Point(157, 10)
        Me.pa_save.Name = "pa_save"
        Me.pa_save.Size = New System.Drawing.Size(364, 51)
        Me.pa_save.TabIndex = 2
        '
        'bu_save
        '
        Me.bu_save.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bu_save.Image = My.Resources.Resources.save_black
        Me.bu_save.Location = New System.Drawing.Point(317, 6)
        Me.bu_save.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.bu_save.Name = "bu_save"
        Me.bu_save.Size = New System.Drawing.Size(40, 40)
        Me.bu_save.TabIndex = 3
        Me.bu_save.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Dax-Regular", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DimGray
        Me.Label1.Location = New System.Drawing.Point(6, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Destinazione :"
        '
        'rb_fp2
        '
        Me.rb_fp2.AutoSize = True
        Me.rb_fp2.Font = New System.Drawing.Font("Dax-Regular", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_fp2.ForeColor = System.Drawing.Color.DimGray
        Me.rb_fp2.Location = New System.Drawing.Point(209, 27)
        Me.rb_fp2.Name = "rb_fp2"
        Me.rb_fp2.Size = New System.Drawing.Size(96, 20)
        Me.rb_fp2.TabIndex = 104
        Me.rb_fp2.Text = "Impronta 2"
        Me.rb_fp2.UseVisualStyleBackColor = True
        '
        'rb_fp1
        '
        Me.rb_fp1.AutoSize = True
        Me.rb_fp1.Checked = True
        Me.rb_fp1.Font = New System.Drawing.Font("Dax-Regular", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_fp1.ForeColor = System.Drawing.Color.DimGray
        Me.rb_fp1.Location = New System.Drawing.Point(110, 27)
        Me.rb_fp1.Name = "rb_fp1"
        Me.rb_fp1.Size = New System.Drawing.Size(96, 20)
        Me.rb_fp1.TabIndex = 103
        Me.rb_fp1.TabStop = True
        Me.rb_fp1.Text = "Impronta 1"
        Me.rb_fp1.UseVisualStyleBackColor = True
        '
        'la_log
        '
        Me.la_log.AutoSize = True
        Me.la_log.BackColor = System.Drawing.Color.Transparent
        Me.la_log.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_log.ForeColor = System.Drawing.Color.DimGray
        Me.la_log.Location = New System.Drawing.Point(6, 7)
        Me.la_log.Name = "la_log"
        Me.la_log.Size = New System.Drawing.Size(64, 18)
        Me.la_log.TabIndex = 105
        Me.la_log.Text = "<la_log>"
        '
        'frm_AV_Scanner
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(533, 382)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.bu_scan)
        Me.Controls.Add(Me.pb_keymap)
        Me.Controls.Add(Me.pa_save)
        Me.Controls.Add(Me.pb_preview)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_AV_Scanner"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Acquisizione Impronte da dispositivo USB"
        CType(Me.pb_keymap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_preview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pa_save.ResumeLayout(False)
        Me.pa_save.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rb_fp2 As RadioButton
    Friend WithEvents rb_fp1 As RadioButton
    Friend WithEvents pa_save As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents pb_keymap As PictureBox
    Friend WithEvents pb_preview As PictureBox
    Friend WithEvents bu_scan As Button
    Friend WithEvents bu_save As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents la_log As Label
End Class
