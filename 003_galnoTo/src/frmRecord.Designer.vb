<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRecord
    Inherits tscore.DraggableForm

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
        Me.Bu_Save = New System.Windows.Forms.Button()
        Me.Bu_Cancel = New System.Windows.Forms.Button()
        Me.La_ID = New System.Windows.Forms.Label()
        Me.Lb_DeviceNum = New System.Windows.Forms.Label()
        Me.Lb_LogAction = New System.Windows.Forms.Label()
        Me.Lb_LogCode = New System.Windows.Forms.Label()
        Me.Lb_LogDate = New System.Windows.Forms.Label()
        Me.Lb_user = New System.Windows.Forms.Label()
        Me.Cb_Users = New System.Windows.Forms.ComboBox()
        Me.Cb_DeviceNum = New System.Windows.Forms.ComboBox()
        Me.Dtp_Day = New System.Windows.Forms.DateTimePicker()
        Me.Cb_LogAction = New System.Windows.Forms.ComboBox()
        Me.Lb_Valid = New System.Windows.Forms.Label()
        Me.Chb_Valid = New System.Windows.Forms.CheckBox()
        Me.Dtp_Time = New System.Windows.Forms.DateTimePicker()
        Me.Tb_Note = New System.Windows.Forms.TextBox()
        Me.Lb_Note = New System.Windows.Forms.Label()
        Me.Chb_ShowOnReport = New System.Windows.Forms.CheckBox()
        Me.Lb_LogTime = New System.Windows.Forms.Label()
        Me.Cb_WorkCode = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'Bu_Save
        '
        Me.Bu_Save.Cursor = System.Windows.Forms.Cursors.Default
        Me.Bu_Save.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bu_Save.Image = My.Resources.Resources.record_download
        Me.Bu_Save.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Bu_Save.Location = New System.Drawing.Point(338, 317)
        Me.Bu_Save.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Bu_Save.Name = "Bu_Save"
        Me.Bu_Save.Size = New System.Drawing.Size(70, 70)
        Me.Bu_Save.TabIndex = 21
        Me.Bu_Save.Text = "Salva"
        Me.Bu_Save.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Bu_Save.UseVisualStyleBackColor = True
        '
        'Bu_Cancel
        '
        Me.Bu_Cancel.BackColor = System.Drawing.Color.Transparent
        Me.Bu_Cancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Bu_Cancel.FlatAppearance.BorderSize = 0
        Me.Bu_Cancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Bu_Cancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Bu_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Bu_Cancel.Image = My.Resources.Resources.close
        Me.Bu_Cancel.Location = New System.Drawing.Point(384, 7)
        Me.Bu_Cancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Bu_Cancel.Name = "Bu_Cancel"
        Me.Bu_Cancel.Size = New System.Drawing.Size(28, 28)
        Me.Bu_Cancel.TabIndex = 22
        Me.Bu_Cancel.UseVisualStyleBackColor = False
        '
        'La_ID
        '
        Me.La_ID.BackColor = System.Drawing.Color.Transparent
        Me.La_ID.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.La_ID.Location = New System.Drawing.Point(131, 9)
        Me.La_ID.Name = "La_ID"
        Me.La_ID.Size = New System.Drawing.Size(237, 23)
        Me.La_ID.TabIndex = 2
        Me.La_ID.Text = "ID Record"
        Me.La_ID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lb_DeviceNum
        '
        Me.Lb_DeviceNum.BackColor = System.Drawing.Color.Transparent
        Me.Lb_DeviceNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_DeviceNum.Location = New System.Drawing.Point(78, 88)
        Me.Lb_DeviceNum.Name = "Lb_DeviceNum"
        Me.Lb_DeviceNum.Size = New System.Drawing.Size(150, 18)
        Me.Lb_DeviceNum.TabIndex = 5
        Me.Lb_DeviceNum.Text = "Dispositivo:"
        Me.Lb_DeviceNum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lb_LogAction
        '
        Me.Lb_LogAction.BackColor = System.Drawing.Color.Transparent
        Me.Lb_LogAction.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_LogAction.Location = New System.Drawing.Point(78, 120)
        Me.Lb_LogAction.Name = "Lb_LogAction"
        Me.Lb_LogAction.Size = New System.Drawing.Size(150, 18)
        Me.Lb_LogAction.TabIndex = 7
        Me.Lb_LogAction.Text = "Azione:"
        Me.Lb_LogAction.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lb_LogCode
        '
        Me.Lb_LogCode.BackColor = System.Drawing.Color.Transparent
        Me.Lb_LogCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_LogCode.Location = New System.Drawing.Point(78, 151)
        Me.Lb_LogCode.Name = "Lb_LogCode"
        Me.Lb_LogCode.Size = New System.Drawing.Size(150, 18)
        Me.Lb_LogCode.TabIndex = 9
        Me.Lb_LogCode.Text = "Codice Lavoro:"
        Me.Lb_LogCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lb_LogDate
        '
        Me.Lb_LogDate.BackColor = System.Drawing.Color.Transparent
        Me.Lb_LogDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_LogDate.Location = New System.Drawing.Point(78, 182)
        Me.Lb_LogDate.Name = "Lb_LogDate"
        Me.Lb_LogDate.Size = New System.Drawing.Size(150, 18)
        Me.Lb_LogDate.TabIndex = 13
        Me.Lb_LogDate.Text = "Data registrazione:"
        Me.Lb_LogDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lb_user
        '
        Me.Lb_user.BackColor = System.Drawing.Color.Transparent
        Me.Lb_user.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_user.Location = New System.Drawing.Point(78, 56)
        Me.Lb_user.Name = "Lb_user"
        Me.Lb_user.Size = New System.Drawing.Size(150, 18)
        Me.Lb_user.TabIndex = 3
        Me.Lb_user.Text = "Utente:"
        Me.Lb_user.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Cb_Users
        '
        Me.Cb_Users.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.Cb_Users.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_Users.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cb_Users.FormattingEnabled = True
        Me.Cb_Users.Location = New System.Drawing.Point(234, 54)
        Me.Cb_Users.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Cb_Users.Name = "Cb_Users"
        Me.Cb_Users.Size = New System.Drawing.Size(174, 24)
        Me.Cb_Users.TabIndex = 1
        '
        'Cb_DeviceNum
        '
        Me.Cb_DeviceNum.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.Cb_DeviceNum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_DeviceNum.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cb_DeviceNum.FormattingEnabled = True
        Me.Cb_DeviceNum.Location = New System.Drawing.Point(234, 86)
        Me.Cb_DeviceNum.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Cb_DeviceNum.Name = "Cb_DeviceNum"
        Me.Cb_DeviceNum.Size = New System.Drawing.Size(174, 24)
        Me.Cb_DeviceNum.TabIndex = 2
        '
        'Dtp_Day
        '
        Me.Dtp_Day.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.Dtp_Day.CustomFormat = "dd/MM/yyyy"
        Me.Dtp_Day.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dtp_Day.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dtp_Day.Location = New System.Drawing.Point(234, 180)
        Me.Dtp_Day.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Dtp_Day.Name = "Dtp_Day"
        Me.Dtp_Day.Size = New System.Drawing.Size(116, 22)
        Me.Dtp_Day.TabIndex = 5
        '
        'Cb_LogAction
        '
        Me.Cb_LogAction.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.Cb_LogAction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_LogAction.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cb_LogAction.FormattingEnabled = True
        Me.Cb_LogAction.Location = New System.Drawing.Point(234, 118)
        Me.Cb_LogAction.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Cb_LogAction.Name = "Cb_LogAction"
        Me.Cb_LogAction.Size = New System.Drawing.Size(174, 24)
        Me.Cb_LogAction.TabIndex = 3
        '
        'Lb_Valid
        '
        Me.Lb_Valid.BackColor = System.Drawing.Color.Transparent
        Me.Lb_Valid.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_Valid.Location = New System.Drawing.Point(78, 239)
        Me.Lb_Valid.Name = "Lb_Valid"
        Me.Lb_Valid.Size = New System.Drawing.Size(150, 18)
        Me.Lb_Valid.TabIndex = 18
        Me.Lb_Valid.Text = "Registratione Valida:"
        Me.Lb_Valid.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Chb_Valid
        '
        Me.Chb_Valid.AutoSize = True
        Me.Chb_Valid.BackColor = System.Drawing.Color.Transparent
        Me.Chb_Valid.Checked = True
        Me.Chb_Valid.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chb_Valid.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.Chb_Valid.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chb_Valid.Location = New System.Drawing.Point(234, 243)
        Me.Chb_Valid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Chb_Valid.Name = "Chb_Valid"
        Me.Chb_Valid.Size = New System.Drawing.Size(15, 14)
        Me.Chb_Valid.TabIndex = 7
        Me.Chb_Valid.UseVisualStyleBackColor = False
        '
        'Dtp_Time
        '
        Me.Dtp_Time.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.Dtp_Time.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dtp_Time.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.Dtp_Time.Location = New System.Drawing.Point(234, 210)
        Me.Dtp_Time.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Dtp_Time.Name = "Dtp_Time"
        Me.Dtp_Time.ShowUpDown = True
        Me.Dtp_Time.Size = New System.Drawing.Size(116, 22)
        Me.Dtp_Time.TabIndex = 6
        '
        'Tb_Note
        '
        Me.Tb_Note.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tb_Note.Location = New System.Drawing.Point(17, 293)
        Me.Tb_Note.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Tb_Note.MaxLength = 220
        Me.Tb_Note.Multiline = True
        Me.Tb_Note.Name = "Tb_Note"
        Me.Tb_Note.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.Tb_Note.Size = New System.Drawing.Size(274, 73)
        Me.Tb_Note.TabIndex = 8
        '
        'Lb_Note
        '
        Me.Lb_Note.AutoSize = True
        Me.Lb_Note.BackColor = System.Drawing.Color.Transparent
        Me.Lb_Note.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_Note.Location = New System.Drawing.Point(15, 274)
        Me.Lb_Note.Name = "Lb_Note"
        Me.Lb_Note.Size = New System.Drawing.Size(40, 16)
        Me.Lb_Note.TabIndex = 22
        Me.Lb_Note.Text = "Nota:"
        '
        'Chb_ShowOnReport
        '
        Me.Chb_ShowOnReport.AutoSize = True
        Me.Chb_ShowOnReport.BackColor = System.Drawing.Color.Transparent
        Me.Chb_ShowOnReport.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.Chb_ShowOnReport.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chb_ShowOnReport.Location = New System.Drawing.Point(18, 368)
        Me.Chb_ShowOnReport.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Chb_ShowOnReport.Name = "Chb_ShowOnReport"
        Me.Chb_ShowOnReport.Size = New System.Drawing.Size(174, 20)
        Me.Chb_ShowOnReport.TabIndex = 9
        Me.Chb_ShowOnReport.Text = "Visualizza nota sul report"
        Me.Chb_ShowOnReport.UseVisualStyleBackColor = False
        '
        'Lb_LogTime
        '
        Me.Lb_LogTime.BackColor = System.Drawing.Color.Transparent
        Me.Lb_LogTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_LogTime.Location = New System.Drawing.Point(78, 211)
        Me.Lb_LogTime.Name = "Lb_LogTime"
        Me.Lb_LogTime.Size = New System.Drawing.Size(150, 18)
        Me.Lb_LogTime.TabIndex = 24
        Me.Lb_LogTime.Text = "Ora registrazione:"
        Me.Lb_LogTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Cb_WorkCode
        '
        Me.Cb_WorkCode.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.Cb_WorkCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_WorkCode.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cb_WorkCode.Location = New System.Drawing.Point(234, 149)
        Me.Cb_WorkCode.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Cb_WorkCode.Name = "Cb_WorkCode"
        Me.Cb_WorkCode.Size = New System.Drawing.Size(174, 24)
        Me.Cb_WorkCode.TabIndex = 25
        '
        'frmRecord
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.Resources.sfondo
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ClientSize = New System.Drawing.Size(420, 400)
        Me.Controls.Add(Me.Cb_WorkCode)
        Me.Controls.Add(Me.Lb_LogTime)
        Me.Controls.Add(Me.Chb_ShowOnReport)
        Me.Controls.Add(Me.Lb_Note)
        Me.Controls.Add(Me.Tb_Note)
        Me.Controls.Add(Me.Dtp_Time)
        Me.Controls.Add(Me.Chb_Valid)
        Me.Controls.Add(Me.Lb_Valid)
        Me.Controls.Add(Me.Cb_LogAction)
        Me.Controls.Add(Me.Dtp_Day)
        Me.Controls.Add(Me.Cb_DeviceNum)
        Me.Controls.Add(Me.Cb_Users)
        Me.Controls.Add(Me.Lb_LogDate)
        Me.Controls.Add(Me.Lb_LogCode)
        Me.Controls.Add(Me.Lb_LogAction)
        Me.Controls.Add(Me.Lb_DeviceNum)
        Me.Controls.Add(Me.Lb_user)
        Me.Controls.Add(Me.La_ID)
        Me.Controls.Add(Me.Bu_Cancel)
        Me.Controls.Add(Me.Bu_Save)
        Me.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRecord"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Bu_Save As Button
    Friend WithEvents Bu_Cancel As Button
    Friend WithEvents La_ID As Label
    Friend WithEvents Lb_DeviceNum As Label
    Friend WithEvents Lb_LogAction As Label
    Friend WithEvents Lb_LogCode As Label
    Friend WithEvents Lb_LogDate As Label
    Friend WithEvents Lb_user As Label
    Friend WithEvents Cb_Users As ComboBox
    Friend WithEvents Cb_DeviceNum As ComboBox
    Friend WithEvents Dtp_Day As DateTimePicker
    Friend WithEvents Cb_LogAction As ComboBox
    Friend WithEvents Lb_Valid As Label
    Friend WithEvents Chb_Valid As CheckBox
    Friend WithEvents Dtp_Time As DateTimePicker
    Friend WithEvents Tb_Note As TextBox
    Friend WithEvents Lb_Note As Label
    Friend WithEvents Chb_ShowOnReport As CheckBox
    Friend WithEvents Lb_LogTime As Label
    Friend WithEvents Cb_WorkCode As ComboBox
End Class
