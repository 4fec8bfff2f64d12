<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDevice_CV_relay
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
        Me.groupDurata = New System.Windows.Forms.GroupBox()
        Me.buzzerButton = New System.Windows.Forms.NumericUpDown()
        Me.alarmButton = New System.Windows.Forms.NumericUpDown()
        Me.lockButton = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.buzzerTamper = New System.Windows.Forms.NumericUpDown()
        Me.alarmTamper = New System.Windows.Forms.NumericUpDown()
        Me.lockTamper = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Chiudi = New System.Windows.Forms.Button()
        Me.buzzerError = New System.Windows.Forms.NumericUpDown()
        Me.alarmError = New System.Windows.Forms.NumericUpDown()
        Me.lockError = New System.Windows.Forms.NumericUpDown()
        Me.buzzerTz = New System.Windows.Forms.NumericUpDown()
        Me.alarmTz = New System.Windows.Forms.NumericUpDown()
        Me.lockTz = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.buzzerOk = New System.Windows.Forms.NumericUpDown()
        Me.setRelay = New System.Windows.Forms.Button()
        Me.alarmOk = New System.Windows.Forms.NumericUpDown()
        Me.lockOk = New System.Windows.Forms.NumericUpDown()
        Me.groupDurata.SuspendLayout()
        CType(Me.buzzerButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.alarmButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lockButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.buzzerTamper, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.alarmTamper, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lockTamper, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.buzzerError, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.alarmError, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lockError, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.buzzerTz, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.alarmTz, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lockTz, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.buzzerOk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.alarmOk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lockOk, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'groupDurata
        '
        Me.groupDurata.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.groupDurata.Controls.Add(Me.buzzerButton)
        Me.groupDurata.Controls.Add(Me.alarmButton)
        Me.groupDurata.Controls.Add(Me.lockButton)
        Me.groupDurata.Controls.Add(Me.Label11)
        Me.groupDurata.Controls.Add(Me.buzzerTamper)
        Me.groupDurata.Controls.Add(Me.alarmTamper)
        Me.groupDurata.Controls.Add(Me.lockTamper)
        Me.groupDurata.Controls.Add(Me.Label7)
        Me.groupDurata.Controls.Add(Me.Chiudi)
        Me.groupDurata.Controls.Add(Me.buzzerError)
        Me.groupDurata.Controls.Add(Me.alarmError)
        Me.groupDurata.Controls.Add(Me.lockError)
        Me.groupDurata.Controls.Add(Me.buzzerTz)
        Me.groupDurata.Controls.Add(Me.alarmTz)
        Me.groupDurata.Controls.Add(Me.lockTz)
        Me.groupDurata.Controls.Add(Me.Label10)
        Me.groupDurata.Controls.Add(Me.Label9)
        Me.groupDurata.Controls.Add(Me.Label8)
        Me.groupDurata.Controls.Add(Me.Label5)
        Me.groupDurata.Controls.Add(Me.Label6)
        Me.groupDurata.Controls.Add(Me.Label4)
        Me.groupDurata.Controls.Add(Me.Label3)
        Me.groupDurata.Controls.Add(Me.Label2)
        Me.groupDurata.Controls.Add(Me.Label1)
        Me.groupDurata.Controls.Add(Me.buzzerOk)
        Me.groupDurata.Controls.Add(Me.setRelay)
        Me.groupDurata.Controls.Add(Me.alarmOk)
        Me.groupDurata.Controls.Add(Me.lockOk)
        Me.groupDurata.Location = New System.Drawing.Point(2, 2)
        Me.groupDurata.Name = "groupDurata"
        Me.groupDurata.Size = New System.Drawing.Size(556, 147)
        Me.groupDurata.TabIndex = 51
        Me.groupDurata.TabStop = False
        '
        'buzzerButton
        '
        Me.buzzerButton.Location = New System.Drawing.Point(412, 120)
        Me.buzzerButton.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.buzzerButton.Name = "buzzerButton"
        Me.buzzerButton.Size = New System.Drawing.Size(35, 20)
        Me.buzzerButton.TabIndex = 15
        Me.buzzerButton.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'alarmButton
        '
        Me.alarmButton.Location = New System.Drawing.Point(312, 120)
        Me.alarmButton.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.alarmButton.Name = "alarmButton"
        Me.alarmButton.Size = New System.Drawing.Size(35, 20)
        Me.alarmButton.TabIndex = 14
        Me.alarmButton.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lockButton
        '
        Me.lockButton.Location = New System.Drawing.Point(212, 120)
        Me.lockButton.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.lockButton.Name = "lockButton"
        Me.lockButton.Size = New System.Drawing.Size(35, 20)
        Me.lockButton.TabIndex = 13
        Me.lockButton.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Navy
        Me.Label11.Location = New System.Drawing.Point(74, 123)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(93, 13)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "Pulsante Apriporta"
        '
        'buzzerTamper
        '
        Me.buzzerTamper.Location = New System.Drawing.Point(412, 97)
        Me.buzzerTamper.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.buzzerTamper.Name = "buzzerTamper"
        Me.buzzerTamper.Size = New System.Drawing.Size(35, 20)
        Me.buzzerTamper.TabIndex = 12
        Me.buzzerTamper.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'alarmTamper
        '
        Me.alarmTamper.Location = New System.Drawing.Point(312, 97)
        Me.alarmTamper.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.alarmTamper.Name = "alarmTamper"
        Me.alarmTamper.Size = New System.Drawing.Size(35, 20)
        Me.alarmTamper.TabIndex = 11
        Me.alarmTamper.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lockTamper
        '
        Me.lockTamper.Location = New System.Drawing.Point(212, 97)
        Me.lockTamper.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.lockTamper.Name = "lockTamper"
        Me.lockTamper.Size = New System.Drawing.Size(35, 20)
        Me.lockTamper.TabIndex = 10
        Me.lockTamper.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Indigo
        Me.Label7.Location = New System.Drawing.Point(87, 100)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 13)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Allarme Tamper"
        '
        'Chiudi
        '
        Me.Chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Chiudi.Image = My.Resources.Resources.close
        Me.Chiudi.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Chiudi.Location = New System.Drawing.Point(487, 93)
        Me.Chiudi.Name = "Chiudi"
        Me.Chiudi.Size = New System.Drawing.Size(59, 48)
        Me.Chiudi.TabIndex = 22
        Me.Chiudi.Text = "Chiudi"
        Me.Chiudi.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Chiudi.UseVisualStyleBackColor = True
        '
        'buzzerError
        '
        Me.buzzerError.Location = New System.Drawing.Point(412, 74)
        Me.buzzerError.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.buzzerError.Name = "buzzerError"
        Me.buzzerError.Size = New System.Drawing.Size(35, 20)
        Me.buzzerError.TabIndex = 9
        Me.buzzerError.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'alarmError
        '
        Me.alarmError.Location = New System.Drawing.Point(312, 74)
        Me.alarmError.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.alarmError.Name = "alarmError"
        Me.alarmError.Size = New System.Drawing.Size(35, 20)
        Me.alarmError.TabIndex = 8
        Me.alarmError.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lockError
        '
        Me.lockError.Location = New System.Drawing.Point(212, 74)
        Me.lockError.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.lockError.Name = "lockError"
        Me.lockError.Size = New System.Drawing.Size(35, 20)
        Me.lockError.TabIndex = 7
        Me.lockError.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'buzzerTz
        '
        Me.buzzerTz.Location = New System.Drawing.Point(412, 51)
        Me.buzzerTz.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.buzzerTz.Name = "buzzerTz"
        Me.buzzerTz.Size = New System.Drawing.Size(35, 20)
        Me.buzzerTz.TabIndex = 6
        Me.buzzerTz.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'alarmTz
        '
        Me.alarmTz.Location = New System.Drawing.Point(312, 51)
        Me.alarmTz.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.alarmTz.Name = "alarmTz"
        Me.alarmTz.Size = New System.Drawing.Size(35, 20)
        Me.alarmTz.TabIndex = 5
        Me.alarmTz.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lockTz
        '
        Me.lockTz.Location = New System.Drawing.Point(212, 51)
        Me.lockTz.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.lockTz.Name = "lockTz"
        Me.lockTz.Size = New System.Drawing.Size(35, 20)
        Me.lockTz.TabIndex = 4
        Me.lockTz.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.DarkRed
        Me.Label10.Location = New System.Drawing.Point(44, 77)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(123, 13)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "Card/Pin Non Registrato"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.SaddleBrown
        Me.Label9.Location = New System.Drawing.Point(4, 54)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(163, 13)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Card/Pin Fuori Orario (TimeZone)"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label8.Location = New System.Drawing.Point(86, 31)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(81, 13)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Card/Pin Valido"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(343, 11)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(43, 12)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "(secondi)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(282, 11)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(66, 13)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Relè Allarme"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(235, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 12)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "(secondi)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(426, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 12)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "(decimi/s)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(391, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Buzzer"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(166, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Relè Apriporta"
        '
        'buzzerOk
        '
        Me.buzzerOk.Location = New System.Drawing.Point(412, 28)
        Me.buzzerOk.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.buzzerOk.Name = "buzzerOk"
        Me.buzzerOk.Size = New System.Drawing.Size(35, 20)
        Me.buzzerOk.TabIndex = 3
        Me.buzzerOk.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'setRelay
        '
        Me.setRelay.Image = My.Resources.Resources.save_black
        Me.setRelay.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.setRelay.Location = New System.Drawing.Point(487, 14)
        Me.setRelay.Name = "setRelay"
        Me.setRelay.Size = New System.Drawing.Size(59, 58)
        Me.setRelay.TabIndex = 21
        Me.setRelay.Text = "Imposta"
        Me.setRelay.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.setRelay.UseVisualStyleBackColor = True
        '
        'alarmOk
        '
        Me.alarmOk.Location = New System.Drawing.Point(312, 28)
        Me.alarmOk.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.alarmOk.Name = "alarmOk"
        Me.alarmOk.Size = New System.Drawing.Size(35, 20)
        Me.alarmOk.TabIndex = 2
        Me.alarmOk.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lockOk
        '
        Me.lockOk.Location = New System.Drawing.Point(212, 28)
        Me.lockOk.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.lockOk.Name = "lockOk"
        Me.lockOk.Size = New System.Drawing.Size(35, 20)
        Me.lockOk.TabIndex = 1
        Me.lockOk.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'frmDevice_CV_relay
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.CancelButton = Me.Chiudi
        Me.ClientSize = New System.Drawing.Size(560, 153)
        Me.Controls.Add(Me.groupDurata)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDevice_CV_relay"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Impostazioni Relè e Buzzer"
        Me.groupDurata.ResumeLayout(False)
        Me.groupDurata.PerformLayout()
        CType(Me.buzzerButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.alarmButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lockButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.buzzerTamper, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.alarmTamper, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lockTamper, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.buzzerError, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.alarmError, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lockError, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.buzzerTz, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.alarmTz, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lockTz, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.buzzerOk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.alarmOk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lockOk, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents groupDurata As System.Windows.Forms.GroupBox
    Friend WithEvents buzzerError As System.Windows.Forms.NumericUpDown
    Friend WithEvents alarmError As System.Windows.Forms.NumericUpDown
    Friend WithEvents lockError As System.Windows.Forms.NumericUpDown
    Friend WithEvents buzzerTz As System.Windows.Forms.NumericUpDown
    Friend WithEvents alarmTz As System.Windows.Forms.NumericUpDown
    Friend WithEvents lockTz As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents buzzerOk As System.Windows.Forms.NumericUpDown
    Friend WithEvents setRelay As System.Windows.Forms.Button
    Friend WithEvents alarmOk As System.Windows.Forms.NumericUpDown
    Friend WithEvents lockOk As System.Windows.Forms.NumericUpDown
    Friend WithEvents Chiudi As System.Windows.Forms.Button
    Friend WithEvents buzzerTamper As System.Windows.Forms.NumericUpDown
    Friend WithEvents alarmTamper As System.Windows.Forms.NumericUpDown
    Friend WithEvents lockTamper As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents buzzerButton As System.Windows.Forms.NumericUpDown
    Friend WithEvents alarmButton As System.Windows.Forms.NumericUpDown
    Friend WithEvents lockButton As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
End Class
