<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ConditionalViewer
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Bu_Modify = New System.Windows.Forms.Button()
        Me.Pa_OperatorViewer = New System.Windows.Forms.Panel()
        Me.Bu_Cancel = New System.Windows.Forms.Button()
        Me.Bu_Add = New System.Windows.Forms.Button()
        Me.Gb_BoolOperators = New System.Windows.Forms.GroupBox()
        Me.Rb_OR = New System.Windows.Forms.RadioButton()
        Me.RB_And = New System.Windows.Forms.RadioButton()
        Me.Lb_SelectedItem = New System.Windows.Forms.Label()
        Me.Cb_LeftObject = New System.Windows.Forms.ComboBox()
        Me.Cb_RightProperty = New System.Windows.Forms.ComboBox()
        Me.Tb_StaticText = New System.Windows.Forms.TextBox()
        Me.Cb_RightObject = New System.Windows.Forms.ComboBox()
        Me.Cb_Operator = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Cb_LeftProperty = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lv_OperationsList = New System.Windows.Forms.ListView()
        Me.Bu_Minus = New System.Windows.Forms.Button()
        Me.Bu_Plus = New System.Windows.Forms.Button()
        Me.Tip_Conditional = New System.Windows.Forms.ToolTip(Me.components)
        Me.Lb_mod = New System.Windows.Forms.Label()
        Me.Tb_OperatorThree = New System.Windows.Forms.TextBox()
        Me.Panel2.SuspendLayout()
        Me.Pa_OperatorViewer.SuspendLayout()
        Me.Gb_BoolOperators.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Ivory
        Me.Panel2.Controls.Add(Me.Bu_Modify)
        Me.Panel2.Controls.Add(Me.Pa_OperatorViewer)
        Me.Panel2.Controls.Add(Me.lv_OperationsList)
        Me.Panel2.Controls.Add(Me.Bu_Minus)
        Me.Panel2.Controls.Add(Me.Bu_Plus)
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(422, 377)
        Me.Panel2.TabIndex = 0
        '
        'Bu_Modify
        '
        Me.Bu_Modify.Location = New System.Drawing.Point(340, 37)
        Me.Bu_Modify.Name = "Bu_Modify"
        Me.Bu_Modify.Size = New System.Drawing.Size(75, 27)
        Me.Bu_Modify.TabIndex = 18
        Me.Bu_Modify.Text = "Modifica"
        Me.Tip_Conditional.SetToolTip(Me.Bu_Modify, "Modifica")
        Me.Bu_Modify.UseVisualStyleBackColor = True
        '
        'Pa_OperatorViewer
        '
        Me.Pa_OperatorViewer.BackColor = System.Drawing.Color.GhostWhite
        Me.Pa_OperatorViewer.Controls.Add(Me.Tb_OperatorThree)
        Me.Pa_OperatorViewer.Controls.Add(Me.Lb_mod)
        Me.Pa_OperatorViewer.Controls.Add(Me.Bu_Cancel)
        Me.Pa_OperatorViewer.Controls.Add(Me.Bu_Add)
        Me.Pa_OperatorViewer.Controls.Add(Me.Gb_BoolOperators)
        Me.Pa_OperatorViewer.Controls.Add(Me.Lb_SelectedItem)
        Me.Pa_OperatorViewer.Controls.Add(Me.Cb_LeftObject)
        Me.Pa_OperatorViewer.Controls.Add(Me.Cb_RightProperty)
        Me.Pa_OperatorViewer.Controls.Add(Me.Tb_StaticText)
        Me.Pa_OperatorViewer.Controls.Add(Me.Cb_RightObject)
        Me.Pa_OperatorViewer.Controls.Add(Me.Cb_Operator)
        Me.Pa_OperatorViewer.Controls.Add(Me.Label8)
        Me.Pa_OperatorViewer.Controls.Add(Me.Cb_LeftProperty)
        Me.Pa_OperatorViewer.Controls.Add(Me.Label7)
        Me.Pa_OperatorViewer.Controls.Add(Me.Label1)
        Me.Pa_OperatorViewer.Controls.Add(Me.Label6)
        Me.Pa_OperatorViewer.Controls.Add(Me.Label4)
        Me.Pa_OperatorViewer.Controls.Add(Me.Label5)
        Me.Pa_OperatorViewer.Location = New System.Drawing.Point(3, 101)
        Me.Pa_OperatorViewer.Name = "Pa_OperatorViewer"
        Me.Pa_OperatorViewer.Size = New System.Drawing.Size(410, 268)
        Me.Pa_OperatorViewer.TabIndex = 17
        '
        'Bu_Cancel
        '
        Me.Bu_Cancel.Image = Global.galnoTo.My.Resources.Resources.undo_black_16x16
        Me.Bu_Cancel.Location = New System.Drawing.Point(359, 188)
        Me.Bu_Cancel.Name = "Bu_Cancel"
        Me.Bu_Cancel.Size = New System.Drawing.Size(32, 32)
        Me.Bu_Cancel.TabIndex = 16
        Me.Tip_Conditional.SetToolTip(Me.Bu_Cancel, "Annulla")
        Me.Bu_Cancel.UseVisualStyleBackColor = True
        '
        'Bu_Add
        '
        Me.Bu_Add.Image = Global.galnoTo.My.Resources.Resources.save_black_16x16
        Me.Bu_Add.Location = New System.Drawing.Point(321, 188)
        Me.Bu_Add.Name = "Bu_Add"
        Me.Bu_Add.Size = New System.Drawing.Size(32, 32)
        Me.Bu_Add.TabIndex = 15
        Me.Tip_Conditional.SetToolTip(Me.Bu_Add, "Salva")
        Me.Bu_Add.UseVisualStyleBackColor = True
        '
        'Gb_BoolOperators
        '
        Me.Gb_BoolOperators.Controls.Add(Me.Rb_OR)
        Me.Gb_BoolOperators.Controls.Add(Me.RB_And)
        Me.Gb_BoolOperators.Location = New System.Drawing.Point(4, 178)
        Me.Gb_BoolOperators.Name = "Gb_BoolOperators"
        Me.Gb_BoolOperators.Size = New System.Drawing.Size(194, 44)
        Me.Gb_BoolOperators.TabIndex = 14
        Me.Gb_BoolOperators.TabStop = False
        Me.Gb_BoolOperators.Text = "Sequenza operatore"
        '
        'Rb_OR
        '
        Me.Rb_OR.AutoSize = True
        Me.Rb_OR.Location = New System.Drawing.Point(126, 19)
        Me.Rb_OR.Name = "Rb_OR"
        Me.Rb_OR.Size = New System.Drawing.Size(41, 17)
        Me.Rb_OR.TabIndex = 1
        Me.Rb_OR.TabStop = True
        Me.Rb_OR.Text = "OR"
        Me.Rb_OR.UseVisualStyleBackColor = True
        '
        'RB_And
        '
        Me.RB_And.AutoSize = True
        Me.RB_And.Location = New System.Drawing.Point(12, 18)
        Me.RB_And.Name = "RB_And"
        Me.RB_And.Size = New System.Drawing.Size(48, 17)
        Me.RB_And.TabIndex = 0
        Me.RB_And.TabStop = True
        Me.RB_And.Text = "AND"
        Me.RB_And.UseVisualStyleBackColor = True
        '
        'Lb_SelectedItem
        '
        Me.Lb_SelectedItem.AutoSize = True
        Me.Lb_SelectedItem.Location = New System.Drawing.Point(4, 5)
        Me.Lb_SelectedItem.Name = "Lb_SelectedItem"
        Me.Lb_SelectedItem.Size = New System.Drawing.Size(106, 13)
        Me.Lb_SelectedItem.TabIndex = 13
        Me.Lb_SelectedItem.Text = "Oggetto Selezionato:"
        Me.Lb_SelectedItem.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Cb_LeftObject
        '
        Me.Cb_LeftObject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_LeftObject.FormattingEnabled = True
        Me.Cb_LeftObject.Location = New System.Drawing.Point(7, 36)
        Me.Cb_LeftObject.Name = "Cb_LeftObject"
        Me.Cb_LeftObject.Size = New System.Drawing.Size(170, 21)
        Me.Cb_LeftObject.TabIndex = 0
        '
        'Cb_RightProperty
        '
        Me.Cb_RightProperty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_RightProperty.FormattingEnabled = True
        Me.Cb_RightProperty.Location = New System.Drawing.Point(230, 114)
        Me.Cb_RightProperty.Name = "Cb_RightProperty"
        Me.Cb_RightProperty.Size = New System.Drawing.Size(161, 21)
        Me.Cb_RightProperty.TabIndex = 4
        '
        'Tb_StaticText
        '
        Me.Tb_StaticText.CausesValidation = False
        Me.Tb_StaticText.Location = New System.Drawing.Point(230, 229)
        Me.Tb_StaticText.Name = "Tb_StaticText"
        Me.Tb_StaticText.Size = New System.Drawing.Size(161, 20)
        Me.Tb_StaticText.TabIndex = 5
        '
        'Cb_RightObject
        '
        Me.Cb_RightObject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_RightObject.FormattingEnabled = True
        Me.Cb_RightObject.Location = New System.Drawing.Point(7, 114)
        Me.Cb_RightObject.Name = "Cb_RightObject"
        Me.Cb_RightObject.Size = New System.Drawing.Size(170, 21)
        Me.Cb_RightObject.TabIndex = 3
        '
        'Cb_Operator
        '
        Me.Cb_Operator.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_Operator.FormattingEnabled = True
        Me.Cb_Operator.Items.AddRange(New Object() {"<", ">", "=", "!="})
        Me.Cb_Operator.Location = New System.Drawing.Point(7, 74)
        Me.Cb_Operator.Name = "Cb_Operator"
        Me.Cb_Operator.Size = New System.Drawing.Size(116, 21)
        Me.Cb_Operator.TabIndex = 2
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(7, 229)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(66, 13)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "ForSelection"
        '
        'Cb_LeftProperty
        '
        Me.Cb_LeftProperty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_LeftProperty.FormattingEnabled = True
        Me.Cb_LeftProperty.Location = New System.Drawing.Point(230, 36)
        Me.Cb_LeftProperty.Name = "Cb_LeftProperty"
        Me.Cb_LeftProperty.Size = New System.Drawing.Size(161, 21)
        Me.Cb_LeftProperty.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(230, 98)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(52, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Proprieta:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Oggetto:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 98)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(132, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Oggetto per comparazione"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(230, 23)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Proprieta:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 61)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Comparazione"
        '
        'lv_OperationsList
        '
        Me.lv_OperationsList.FullRowSelect = True
        Me.lv_OperationsList.HideSelection = False
        Me.lv_OperationsList.Location = New System.Drawing.Point(5, 6)
        Me.lv_OperationsList.Name = "lv_OperationsList"
        Me.lv_OperationsList.Size = New System.Drawing.Size(329, 89)
        Me.lv_OperationsList.TabIndex = 16
        Me.lv_OperationsList.UseCompatibleStateImageBehavior = False
        Me.lv_OperationsList.View = System.Windows.Forms.View.Details
        '
        'Bu_Minus
        '
        Me.Bu_Minus.Location = New System.Drawing.Point(340, 68)
        Me.Bu_Minus.Name = "Bu_Minus"
        Me.Bu_Minus.Size = New System.Drawing.Size(75, 27)
        Me.Bu_Minus.TabIndex = 14
        Me.Bu_Minus.Text = "Elimina"
        Me.Tip_Conditional.SetToolTip(Me.Bu_Minus, "Elimina")
        Me.Bu_Minus.UseVisualStyleBackColor = True
        '
        'Bu_Plus
        '
        Me.Bu_Plus.Location = New System.Drawing.Point(340, 6)
        Me.Bu_Plus.Name = "Bu_Plus"
        Me.Bu_Plus.Size = New System.Drawing.Size(75, 27)
        Me.Bu_Plus.TabIndex = 13
        Me.Bu_Plus.Text = "Nuovo"
        Me.Tip_Conditional.SetToolTip(Me.Bu_Plus, "Nuovo")
        Me.Bu_Plus.UseVisualStyleBackColor = True
        '
        'Lb_mod
        '
        Me.Lb_mod.AutoSize = True
        Me.Lb_mod.Location = New System.Drawing.Point(7, 138)
        Me.Lb_mod.Name = "Lb_mod"
        Me.Lb_mod.Size = New System.Drawing.Size(13, 13)
        Me.Lb_mod.TabIndex = 17
        Me.Lb_mod.Text = "="
        '
        'Tb_OperatorThree
        '
        Me.Tb_OperatorThree.CausesValidation = False
        Me.Tb_OperatorThree.Location = New System.Drawing.Point(7, 154)
        Me.Tb_OperatorThree.Name = "Tb_OperatorThree"
        Me.Tb_OperatorThree.Size = New System.Drawing.Size(170, 20)
        Me.Tb_OperatorThree.TabIndex = 18
        '
        'ConditionalViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Controls.Add(Me.Panel2)
        Me.Name = "ConditionalViewer"
        Me.Size = New System.Drawing.Size(430, 386)
        Me.Panel2.ResumeLayout(False)
        Me.Pa_OperatorViewer.ResumeLayout(False)
        Me.Pa_OperatorViewer.PerformLayout()
        Me.Gb_BoolOperators.ResumeLayout(False)
        Me.Gb_BoolOperators.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Cb_RightProperty As System.Windows.Forms.ComboBox
    Friend WithEvents Cb_RightObject As System.Windows.Forms.ComboBox
    Friend WithEvents Cb_Operator As System.Windows.Forms.ComboBox
    Friend WithEvents Tb_StaticText As System.Windows.Forms.TextBox
    Friend WithEvents Cb_LeftProperty As System.Windows.Forms.ComboBox
    Friend WithEvents Cb_LeftObject As System.Windows.Forms.ComboBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Pa_OperatorViewer As System.Windows.Forms.Panel
    Friend WithEvents lv_OperationsList As System.Windows.Forms.ListView
    Friend WithEvents Bu_Minus As System.Windows.Forms.Button
    Friend WithEvents Bu_Plus As System.Windows.Forms.Button
    Friend WithEvents Lb_SelectedItem As System.Windows.Forms.Label
    Friend WithEvents Gb_BoolOperators As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_OR As System.Windows.Forms.RadioButton
    Friend WithEvents RB_And As System.Windows.Forms.RadioButton
    Friend WithEvents Bu_Cancel As System.Windows.Forms.Button
    Friend WithEvents Bu_Add As System.Windows.Forms.Button
    Friend WithEvents Bu_Modify As System.Windows.Forms.Button
    Friend WithEvents Tip_Conditional As System.Windows.Forms.ToolTip
    Friend WithEvents Tb_OperatorThree As System.Windows.Forms.TextBox
    Friend WithEvents Lb_mod As System.Windows.Forms.Label
End Class
