<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDevice_CMI_Enroll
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
        Me.Pb_FaceDisplay = New System.Windows.Forms.PictureBox()
        Me.Bu_Enroll = New System.Windows.Forms.Button()
        Me.Bu_Stop = New System.Windows.Forms.Button()
        CType(Me.Pb_FaceDisplay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Pb_FaceDisplay
        '
        Me.Pb_FaceDisplay.Location = New System.Drawing.Point(185, 12)
        Me.Pb_FaceDisplay.Name = "Pb_FaceDisplay"
        Me.Pb_FaceDisplay.Size = New System.Drawing.Size(283, 294)
        Me.Pb_FaceDisplay.TabIndex = 0
        Me.Pb_FaceDisplay.TabStop = False
        '
        'Bu_Enroll
        '
        Me.Bu_Enroll.Location = New System.Drawing.Point(201, 312)
        Me.Bu_Enroll.Name = "Bu_Enroll"
        Me.Bu_Enroll.Size = New System.Drawing.Size(75, 30)
        Me.Bu_Enroll.TabIndex = 1
        Me.Bu_Enroll.Text = "Enroll"
        Me.Bu_Enroll.UseVisualStyleBackColor = True
        '
        'Bu_Stop
        '
        Me.Bu_Stop.Location = New System.Drawing.Point(364, 312)
        Me.Bu_Stop.Name = "Bu_Stop"
        Me.Bu_Stop.Size = New System.Drawing.Size(75, 30)
        Me.Bu_Stop.TabIndex = 2
        Me.Bu_Stop.Text = "Stop"
        Me.Bu_Stop.UseVisualStyleBackColor = True
        '
        'FrmDevice_CMI_Enroll
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(680, 491)
        Me.Controls.Add(Me.Bu_Stop)
        Me.Controls.Add(Me.Bu_Enroll)
        Me.Controls.Add(Me.Pb_FaceDisplay)
        Me.Name = "FrmDevice_CMI_Enroll"
        Me.Text = "FrmDevice_cmi_enroll"
        CType(Me.Pb_FaceDisplay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Pb_FaceDisplay As PictureBox
    Friend WithEvents Bu_Enroll As Button
    Friend WithEvents Bu_Stop As Button
End Class
