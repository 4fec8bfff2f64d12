<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSmartSync_Options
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ckSmartSync_Logger = New System.Windows.Forms.CheckBox()
        Me.nSmartSync_clear = New System.Windows.Forms.NumericUpDown()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.nSmartSync_delay = New System.Windows.Forms.NumericUpDown()
        Me.bu_force_delay = New System.Windows.Forms.Button()
        Me.la_delay_action = New System.Windows.Forms.Label()
        Me.la_missing_pro = New System.Windows.Forms.Label()
        Me.la_ss_state = New System.Windows.Forms.Label()
        Me.ckSmartSync_Clear = New System.Windows.Forms.CheckBox()
        Me.ckSmartSync_Download = New System.Windows.Forms.CheckBox()
        Me.ckSmartSync_Upload = New System.Windows.Forms.CheckBox()
        Me.la_delay = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.flp_delay = New System.Windows.Forms.FlowLayoutPanel()
        Me.pa_clear = New System.Windows.Forms.Panel()
        Me.pa_delay = New System.Windows.Forms.Panel()
        CType(Me.nSmartSync_clear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nSmartSync_delay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.flp_delay.SuspendLayout()
        Me.pa_clear.SuspendLayout()
        Me.pa_delay.SuspendLayout()
        Me.SuspendLayout()
        '
        'ckSmartSync_Logger
        '
        Me.ckSmartSync_Logger.AutoSize = True
        Me.ckSmartSync_Logger.Location = New System.Drawing.Point(8, 189)
        Me.ckSmartSync_Logger.Name = "ckSmartSync_Logger"
        Me.ckSmartSync_Logger.Size = New System.Drawing.Size(292, 21)
        Me.ckSmartSync_Logger.TabIndex = 5
        Me.ckSmartSync_Logger.Text = "Salva il log delle sincronizzazioni automatiche"
        Me.ckSmartSync_Logger.UseVisualStyleBackColor = True
        '
        'nSmartSync_clear
        '
        Me.nSmartSync_clear.Location = New System.Drawing.Point(6, 29)
        Me.nSmartSync_clear.Maximum = New Decimal(New Integer() {20000, 0, 0, 0})
        Me.nSmartSync_clear.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nSmartSync_clear.Name = "nSmartSync_clear"
        Me.nSmartSync_clear.Size = New System.Drawing.Size(69, 25)
        Me.nSmartSync_clear.TabIndex = 9
        Me.nSmartSync_clear.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nSmartSync_clear.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(3, 3)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(411, 23)
        Me.Label15.TabIndex = 7
        Me.Label15.Text = "Soglia pulizia automatica delle registrazioni dai dispositivi :"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label68
        '
        Me.Label68.Location = New System.Drawing.Point(3, 1)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(411, 42)
        Me.Label68.TabIndex = 6
        Me.Label68.Text = "Secondi di ritardo tra il termine di una sincronizzazione e l'avvio della success" &
    "iva :"
        Me.Label68.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nSmartSync_delay
        '
        Me.nSmartSync_delay.Location = New System.Drawing.Point(6, 46)
        Me.nSmartSync_delay.Maximum = New Decimal(New Integer() {86400, 0, 0, 0})
        Me.nSmartSync_delay.Minimum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.nSmartSync_delay.Name = "nSmartSync_delay"
        Me.nSmartSync_delay.Size = New System.Drawing.Size(69, 25)
        Me.nSmartSync_delay.TabIndex = 8
        Me.nSmartSync_delay.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nSmartSync_delay.Value = New Decimal(New Integer() {120, 0, 0, 0})
        '
        'bu_force_delay
        '
        Me.bu_force_delay.Image = My.Resources.Resources.play_32x32
        Me.bu_force_delay.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bu_force_delay.Location = New System.Drawing.Point(8, 77)
        Me.bu_force_delay.Name = "bu_force_delay"
        Me.bu_force_delay.Size = New System.Drawing.Size(257, 31)
        Me.bu_force_delay.TabIndex = 10
        Me.bu_force_delay.Text = "Forza avvio sincronizzazione"
        Me.bu_force_delay.UseVisualStyleBackColor = True
        '
        'la_delay_action
        '
        Me.la_delay_action.AutoSize = True
        Me.la_delay_action.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_delay_action.ForeColor = System.Drawing.Color.DimGray
        Me.la_delay_action.Location = New System.Drawing.Point(3, 0)
        Me.la_delay_action.Name = "la_delay_action"
        Me.la_delay_action.Size = New System.Drawing.Size(124, 17)
        Me.la_delay_action.TabIndex = 11
        Me.la_delay_action.Text = "Prossimo avvio tra ..."
        '
        'la_missing_pro
        '
        Me.la_missing_pro.AutoSize = True
        Me.la_missing_pro.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_missing_pro.ForeColor = System.Drawing.Color.DimGray
        Me.la_missing_pro.Location = New System.Drawing.Point(243, 149)
        Me.la_missing_pro.Name = "la_missing_pro"
        Me.la_missing_pro.Size = New System.Drawing.Size(179, 17)
        Me.la_missing_pro.TabIndex = 12
        Me.la_missing_pro.Text = "modulo SmartSync Pro assente"
        Me.la_missing_pro.Visible = False
        '
        'la_ss_state
        '
        Me.la_ss_state.AutoSize = True
        Me.la_ss_state.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_ss_state.Location = New System.Drawing.Point(61, 9)
        Me.la_ss_state.Name = "la_ss_state"
        Me.la_ss_state.Size = New System.Drawing.Size(57, 17)
        Me.la_ss_state.TabIndex = 13
        Me.la_ss_state.Text = "<State>"
        '
        'ckSmartSync_Clear
        '
        Me.ckSmartSync_Clear.AutoSize = True
        Me.ckSmartSync_Clear.Location = New System.Drawing.Point(8, 318)
        Me.ckSmartSync_Clear.Name = "ckSmartSync_Clear"
        Me.ckSmartSync_Clear.Size = New System.Drawing.Size(235, 21)
        Me.ckSmartSync_Clear.TabIndex = 14
        Me.ckSmartSync_Clear.Text = "Pulisci automaticamente i dispositivi"
        Me.ckSmartSync_Clear.UseVisualStyleBackColor = True
        '
        'ckSmartSync_Download
        '
        Me.ckSmartSync_Download.AutoSize = True
        Me.ckSmartSync_Download.Location = New System.Drawing.Point(12, 121)
        Me.ckSmartSync_Download.Name = "ckSmartSync_Download"
        Me.ckSmartSync_Download.Size = New System.Drawing.Size(188, 21)
        Me.ckSmartSync_Download.TabIndex = 15
        Me.ckSmartSync_Download.Text = "Abilita Scarico Registrazioni"
        Me.ckSmartSync_Download.UseVisualStyleBackColor = True
        '
        'ckSmartSync_Upload
        '
        Me.ckSmartSync_Upload.AutoSize = True
        Me.ckSmartSync_Upload.Location = New System.Drawing.Point(12, 148)
        Me.ckSmartSync_Upload.Name = "ckSmartSync_Upload"
        Me.ckSmartSync_Upload.Size = New System.Drawing.Size(201, 21)
        Me.ckSmartSync_Upload.TabIndex = 16
        Me.ckSmartSync_Upload.Text = "Abilita Sincronizzazione Utenti"
        Me.ckSmartSync_Upload.UseVisualStyleBackColor = True
        '
        'la_delay
        '
        Me.la_delay.AutoSize = True
        Me.la_delay.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_delay.ForeColor = System.Drawing.Color.DimGray
        Me.la_delay.Location = New System.Drawing.Point(133, 0)
        Me.la_delay.Name = "la_delay"
        Me.la_delay.Size = New System.Drawing.Size(55, 17)
        Me.la_delay.TabIndex = 17
        Me.la_delay.Text = "<delay>"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 17)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Stato:"
        '
        'flp_delay
        '
        Me.flp_delay.Controls.Add(Me.la_delay_action)
        Me.flp_delay.Controls.Add(Me.la_delay)
        Me.flp_delay.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.flp_delay.Location = New System.Drawing.Point(8, 49)
        Me.flp_delay.Name = "flp_delay"
        Me.flp_delay.Size = New System.Drawing.Size(257, 22)
        Me.flp_delay.TabIndex = 20
        '
        'pa_clear
        '
        Me.pa_clear.Controls.Add(Me.Label15)
        Me.pa_clear.Controls.Add(Me.nSmartSync_clear)
        Me.pa_clear.Location = New System.Drawing.Point(8, 340)
        Me.pa_clear.Name = "pa_clear"
        Me.pa_clear.Size = New System.Drawing.Size(417, 57)
        Me.pa_clear.TabIndex = 21
        '
        'pa_delay
        '
        Me.pa_delay.Controls.Add(Me.Label68)
        Me.pa_delay.Controls.Add(Me.nSmartSync_delay)
        Me.pa_delay.Location = New System.Drawing.Point(8, 235)
        Me.pa_delay.Name = "pa_delay"
        Me.pa_delay.Size = New System.Drawing.Size(417, 77)
        Me.pa_delay.TabIndex = 22
        '
        'frmSmartSync_Options
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(438, 408)
        Me.Controls.Add(Me.pa_delay)
        Me.Controls.Add(Me.pa_clear)
        Me.Controls.Add(Me.flp_delay)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ckSmartSync_Upload)
        Me.Controls.Add(Me.ckSmartSync_Download)
        Me.Controls.Add(Me.ckSmartSync_Clear)
        Me.Controls.Add(Me.la_ss_state)
        Me.Controls.Add(Me.la_missing_pro)
        Me.Controls.Add(Me.bu_force_delay)
        Me.Controls.Add(Me.ckSmartSync_Logger)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSmartSync_Options"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Opzioni SmartSync"
        CType(Me.nSmartSync_clear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nSmartSync_delay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.flp_delay.ResumeLayout(False)
        Me.flp_delay.PerformLayout()
        Me.pa_clear.ResumeLayout(False)
        Me.pa_delay.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ckSmartSync_Logger As System.Windows.Forms.CheckBox
    Friend WithEvents nSmartSync_clear As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents nSmartSync_delay As System.Windows.Forms.NumericUpDown
    Friend WithEvents bu_force_delay As System.Windows.Forms.Button
    Friend WithEvents la_delay_action As System.Windows.Forms.Label
    Friend WithEvents la_missing_pro As System.Windows.Forms.Label
    Friend WithEvents la_ss_state As System.Windows.Forms.Label
    Friend WithEvents ckSmartSync_Clear As CheckBox
    Friend WithEvents ckSmartSync_Download As CheckBox
    Friend WithEvents ckSmartSync_Upload As CheckBox
    Friend WithEvents la_delay As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents flp_delay As FlowLayoutPanel
    Friend WithEvents pa_clear As Panel
    Friend WithEvents pa_delay As Panel
End Class
