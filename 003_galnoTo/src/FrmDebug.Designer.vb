<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDebug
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
        Me.Tb_Debug = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'Tb_Debug
        '
        Me.Tb_Debug.BackColor = System.Drawing.Color.Black
        Me.Tb_Debug.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tb_Debug.ForeColor = System.Drawing.SystemColors.Window
        Me.Tb_Debug.Location = New System.Drawing.Point(0, 0)
        Me.Tb_Debug.Multiline = True
        Me.Tb_Debug.Name = "Tb_Debug"
        Me.Tb_Debug.Size = New System.Drawing.Size(649, 379)
        Me.Tb_Debug.TabIndex = 0
        '
        'FrmDebug
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(649, 379)
        Me.Controls.Add(Me.Tb_Debug)
        Me.Name = "FrmDebug"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FrmDebug"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Tb_Debug As System.Windows.Forms.TextBox
End Class
