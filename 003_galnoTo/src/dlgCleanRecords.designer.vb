<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgCleanRecords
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
        Me.Cb_PeriodSelection = New System.Windows.Forms.ComboBox()
        Me.Tv_UserSelection = New System.Windows.Forms.TreeView()
        Me.Lb_PeriodSelection = New System.Windows.Forms.Label()
        Me.Lb_UserSelect = New System.Windows.Forms.Label()
        Me.Bu_ExecuteClean = New System.Windows.Forms.Button()
        Me.Pa_Period = New System.Windows.Forms.Panel()
        Me.Lb_To = New System.Windows.Forms.Label()
        Me.Lb_From = New System.Windows.Forms.Label()
        Me.Dtp_To = New System.Windows.Forms.DateTimePicker()
        Me.Dtp_From = New System.Windows.Forms.DateTimePicker()
        Me.Chb_DeleteShadow = New System.Windows.Forms.CheckBox()
        Me.la_sel_rep = New System.Windows.Forms.Label()
        Me.Pa_Period.SuspendLayout()
        Me.SuspendLayout()
        '
        'Cb_PeriodSelection
        '
        Me.Cb_PeriodSelection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_PeriodSelection.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cb_PeriodSelection.FormattingEnabled = True
        Me.Cb_PeriodSelection.Location = New System.Drawing.Point(10, 29)
        Me.Cb_PeriodSelection.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Cb_PeriodSelection.Name = "Cb_PeriodSelection"
        Me.Cb_PeriodSelection.Size = New System.Drawing.Size(238, 25)
        Me.Cb_PeriodSelection.TabIndex = 0
        '
        'Tv_UserSelection
        '
        Me.Tv_UserSelection.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tv_UserSelection.HideSelection = False
        Me.Tv_UserSelection.Location = New System.Drawing.Point(10, 159)
        Me.Tv_UserSelection.Margin = New System.Windows.Forms.Padding(2, 5, 2, 5)
        Me.Tv_UserSelection.Name = "Tv_UserSelection"
        Me.Tv_UserSelection.Size = New System.Drawing.Size(380, 494)
        Me.Tv_UserSelection.TabIndex = 3
        '
        'Lb_PeriodSelection
        '
        Me.Lb_PeriodSelection.AutoSize = True
        Me.Lb_PeriodSelection.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_PeriodSelection.Location = New System.Drawing.Point(8, 11)
        Me.Lb_PeriodSelection.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Lb_PeriodSelection.Name = "Lb_PeriodSelection"
        Me.Lb_PeriodSelection.Size = New System.Drawing.Size(176, 17)
        Me.Lb_PeriodSelection.TabIndex = 4
        Me.Lb_PeriodSelection.Text = "Selezionare il periodo :"
        '
        'Lb_UserSelect
        '
        Me.Lb_UserSelect.AutoSize = True
        Me.Lb_UserSelect.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_UserSelect.Location = New System.Drawing.Point(8, 659)
        Me.Lb_UserSelect.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Lb_UserSelect.Name = "Lb_UserSelect"
        Me.Lb_UserSelect.Size = New System.Drawing.Size(76, 17)
        Me.Lb_UserSelect.TabIndex = 5
        Me.Lb_UserSelect.Text = "Selezione:"
        '
        'Bu_ExecuteClean
        '
        Me.Bu_ExecuteClean.Image = My.Resources.Resources.erase_32
        Me.Bu_ExecuteClean.Location = New System.Drawing.Point(270, 13)
        Me.Bu_ExecuteClean.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Bu_ExecuteClean.Name = "Bu_ExecuteClean"
        Me.Bu_ExecuteClean.Size = New System.Drawing.Size(120, 59)
        Me.Bu_ExecuteClean.TabIndex = 10
        Me.Bu_ExecuteClean.Text = "Avvia Pulizia"
        Me.Bu_ExecuteClean.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Bu_ExecuteClean.UseVisualStyleBackColor = True
        '
        'Pa_Period
        '
        Me.Pa_Period.Controls.Add(Me.Lb_To)
        Me.Pa_Period.Controls.Add(Me.Lb_From)
        Me.Pa_Period.Controls.Add(Me.Dtp_To)
        Me.Pa_Period.Controls.Add(Me.Dtp_From)
        Me.Pa_Period.Location = New System.Drawing.Point(1, 82)
        Me.Pa_Period.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Pa_Period.Name = "Pa_Period"
        Me.Pa_Period.Size = New System.Drawing.Size(398, 53)
        Me.Pa_Period.TabIndex = 2
        '
        'Lb_To
        '
        Me.Lb_To.AutoSize = True
        Me.Lb_To.Location = New System.Drawing.Point(226, 5)
        Me.Lb_To.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Lb_To.Name = "Lb_To"
        Me.Lb_To.Size = New System.Drawing.Size(21, 16)
        Me.Lb_To.TabIndex = 3
        Me.Lb_To.Text = "Al"
        '
        'Lb_From
        '
        Me.Lb_From.AutoSize = True
        Me.Lb_From.Location = New System.Drawing.Point(10, 5)
        Me.Lb_From.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Lb_From.Name = "Lb_From"
        Me.Lb_From.Size = New System.Drawing.Size(28, 16)
        Me.Lb_From.TabIndex = 2
        Me.Lb_From.Text = "Dal"
        '
        'Dtp_To
        '
        Me.Dtp_To.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dtp_To.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Dtp_To.Location = New System.Drawing.Point(226, 23)
        Me.Dtp_To.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Dtp_To.Name = "Dtp_To"
        Me.Dtp_To.Size = New System.Drawing.Size(158, 25)
        Me.Dtp_To.TabIndex = 1
        '
        'Dtp_From
        '
        Me.Dtp_From.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dtp_From.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Dtp_From.Location = New System.Drawing.Point(10, 23)
        Me.Dtp_From.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Dtp_From.Name = "Dtp_From"
        Me.Dtp_From.Size = New System.Drawing.Size(158, 25)
        Me.Dtp_From.TabIndex = 0
        '
        'Chb_DeleteShadow
        '
        Me.Chb_DeleteShadow.AutoSize = True
        Me.Chb_DeleteShadow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chb_DeleteShadow.Location = New System.Drawing.Point(10, 55)
        Me.Chb_DeleteShadow.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Chb_DeleteShadow.Name = "Chb_DeleteShadow"
        Me.Chb_DeleteShadow.Size = New System.Drawing.Size(244, 20)
        Me.Chb_DeleteShadow.TabIndex = 1
        Me.Chb_DeleteShadow.Text = "Pulisci anche la tracciatura dispositivi"
        Me.Chb_DeleteShadow.UseVisualStyleBackColor = True
        '
        'la_sel_rep
        '
        Me.la_sel_rep.AutoSize = True
        Me.la_sel_rep.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.la_sel_rep.Location = New System.Drawing.Point(8, 141)
        Me.la_sel_rep.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.la_sel_rep.Name = "la_sel_rep"
        Me.la_sel_rep.Size = New System.Drawing.Size(226, 17)
        Me.la_sel_rep.TabIndex = 8
        Me.la_sel_rep.Text = "Selezionare utente o reparto :"
        '
        'dlgCleanRecords
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(400, 680)
        Me.Controls.Add(Me.la_sel_rep)
        Me.Controls.Add(Me.Chb_DeleteShadow)
        Me.Controls.Add(Me.Pa_Period)
        Me.Controls.Add(Me.Bu_ExecuteClean)
        Me.Controls.Add(Me.Lb_UserSelect)
        Me.Controls.Add(Me.Lb_PeriodSelection)
        Me.Controls.Add(Me.Tv_UserSelection)
        Me.Controls.Add(Me.Cb_PeriodSelection)
        Me.Font = New System.Drawing.Font("Dax-Regular", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgCleanRecords"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pulizia Marcature"
        Me.Pa_Period.ResumeLayout(False)
        Me.Pa_Period.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Cb_PeriodSelection As System.Windows.Forms.ComboBox
    Friend WithEvents Tv_UserSelection As System.Windows.Forms.TreeView
    Friend WithEvents Lb_PeriodSelection As System.Windows.Forms.Label
    Friend WithEvents Lb_UserSelect As System.Windows.Forms.Label
    Friend WithEvents Bu_ExecuteClean As System.Windows.Forms.Button
    Friend WithEvents Pa_Period As System.Windows.Forms.Panel
    Friend WithEvents Lb_To As System.Windows.Forms.Label
    Friend WithEvents Lb_From As System.Windows.Forms.Label
    Friend WithEvents Dtp_To As System.Windows.Forms.DateTimePicker
    Friend WithEvents Dtp_From As System.Windows.Forms.DateTimePicker
    Friend WithEvents Chb_DeleteShadow As System.Windows.Forms.CheckBox
    Friend WithEvents la_sel_rep As Label
End Class
