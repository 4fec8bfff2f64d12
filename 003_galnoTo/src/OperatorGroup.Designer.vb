<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OperatorGroup
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.Cb_LeftObject = New System.Windows.Forms.ComboBox()
        Me.Cb_LeftProperty = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Cb_LeftObject
        '
        Me.Cb_LeftObject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_LeftObject.FormattingEnabled = True
        Me.Cb_LeftObject.Location = New System.Drawing.Point(4, 16)
        Me.Cb_LeftObject.Name = "Cb_LeftObject"
        Me.Cb_LeftObject.Size = New System.Drawing.Size(170, 21)
        Me.Cb_LeftObject.TabIndex = 9
        '
        'Cb_LeftProperty
        '
        Me.Cb_LeftProperty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_LeftProperty.FormattingEnabled = True
        Me.Cb_LeftProperty.Location = New System.Drawing.Point(227, 16)
        Me.Cb_LeftProperty.Name = "Cb_LeftProperty"
        Me.Cb_LeftProperty.Size = New System.Drawing.Size(161, 21)
        Me.Cb_LeftProperty.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Oggetto:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(227, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 13)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Proprieta:"
        '
        'OperatorGroup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Cb_LeftObject)
        Me.Controls.Add(Me.Cb_LeftProperty)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.Name = "OperatorGroup"
        Me.Size = New System.Drawing.Size(400, 47)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Cb_LeftObject As Windows.Forms.ComboBox
    Friend WithEvents Cb_LeftProperty As Windows.Forms.ComboBox
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents Label4 As Windows.Forms.Label
End Class
