<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDeviceSync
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
        Me.Pa_Main = New System.Windows.Forms.Panel()
        Me.Bu_Stop = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Lb_TitleDevice = New System.Windows.Forms.Label()
        Me.Lb_TitleProgress = New System.Windows.Forms.Label()
        Me.Lb_Title = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Pb_RecordDownload = New System.Windows.Forms.ProgressBar()
        Me.Lb_Desc = New System.Windows.Forms.Label()
        Me.Pa_Main.SuspendLayout()
        Me.SuspendLayout()
        '
        'Pa_Main
        '
        Me.Pa_Main.Controls.Add(Me.Lb_Desc)
        Me.Pa_Main.Controls.Add(Me.Pb_RecordDownload)
        Me.Pa_Main.Controls.Add(Me.Bu_Stop)
        Me.Pa_Main.Controls.Add(Me.Panel2)
        Me.Pa_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Pa_Main.Location = New System.Drawing.Point(0, 0)
        Me.Pa_Main.Name = "Pa_Main"
        Me.Pa_Main.Size = New System.Drawing.Size(713, 462)
        Me.Pa_Main.TabIndex = 0
        '
        'Bu_Stop
        '
        Me.Bu_Stop.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Bu_Stop.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bu_Stop.Image = My.Resources.Resources.stop_10_16x16
        Me.Bu_Stop.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_Stop.Location = New System.Drawing.Point(580, 422)
        Me.Bu_Stop.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Bu_Stop.Name = "Bu_Stop"
        Me.Bu_Stop.Size = New System.Drawing.Size(129, 34)
        Me.Bu_Stop.TabIndex = 6
        Me.Bu_Stop.Text = "Interrompi"
        Me.Bu_Stop.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(707, 391)
        Me.Panel2.TabIndex = 0
        '
        'Lb_TitleDevice
        '
        Me.Lb_TitleDevice.AutoSize = True
        Me.Lb_TitleDevice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lb_TitleDevice.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_TitleDevice.Location = New System.Drawing.Point(4, 1)
        Me.Lb_TitleDevice.Name = "Lb_TitleDevice"
        Me.Lb_TitleDevice.Size = New System.Drawing.Size(91, 30)
        Me.Lb_TitleDevice.TabIndex = 0
        Me.Lb_TitleDevice.Text = "Dispositivo"
        Me.Lb_TitleDevice.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lb_TitleProgress
        '
        Me.Lb_TitleProgress.AutoSize = True
        Me.Lb_TitleProgress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lb_TitleProgress.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_TitleProgress.Location = New System.Drawing.Point(102, 1)
        Me.Lb_TitleProgress.Name = "Lb_TitleProgress"
        Me.Lb_TitleProgress.Size = New System.Drawing.Size(189, 30)
        Me.Lb_TitleProgress.TabIndex = 1
        Me.Lb_TitleProgress.Text = "Avanzamento"
        Me.Lb_TitleProgress.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lb_Title
        '
        Me.Lb_Title.AutoSize = True
        Me.Lb_Title.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lb_Title.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_Title.Location = New System.Drawing.Point(298, 1)
        Me.Lb_Title.Name = "Lb_Title"
        Me.Lb_Title.Size = New System.Drawing.Size(483, 30)
        Me.Lb_Title.TabIndex = 2
        Me.Lb_Title.Text = "Operazione"
        Me.Lb_Title.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Font = New System.Drawing.Font("Dax-Regular", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(788, 1)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(191, 30)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Stato"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Pb_RecordDownload
        '
        Me.Pb_RecordDownload.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Pb_RecordDownload.Location = New System.Drawing.Point(4, 394)
        Me.Pb_RecordDownload.Name = "Pb_RecordDownload"
        Me.Pb_RecordDownload.Size = New System.Drawing.Size(705, 23)
        Me.Pb_RecordDownload.TabIndex = 7
        '
        'Lb_Desc
        '
        Me.Lb_Desc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Lb_Desc.AutoSize = True
        Me.Lb_Desc.Font = New System.Drawing.Font("Dax-Regular", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_Desc.ForeColor = System.Drawing.Color.White
        Me.Lb_Desc.Location = New System.Drawing.Point(12, 431)
        Me.Lb_Desc.Name = "Lb_Desc"
        Me.Lb_Desc.Size = New System.Drawing.Size(45, 16)
        Me.Lb_Desc.TabIndex = 8
        Me.Lb_Desc.Text = "Label1"
        '
        'frmDeviceSync
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.ClientSize = New System.Drawing.Size(713, 462)
        Me.ControlBox = False
        Me.Controls.Add(Me.Pa_Main)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDeviceSync"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sincronizzazione Utenti"
        Me.Pa_Main.ResumeLayout(False)
        Me.Pa_Main.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Pa_Main As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Bu_Stop As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Lb_Title As System.Windows.Forms.Label
    Friend WithEvents Lb_TitleProgress As System.Windows.Forms.Label
    Friend WithEvents Lb_TitleDevice As System.Windows.Forms.Label
    Friend WithEvents Pb_RecordDownload As System.Windows.Forms.ProgressBar
    Friend WithEvents Lb_Desc As System.Windows.Forms.Label
    Friend WithEvents Main_TbLayOut As System.Windows.Forms.TableLayoutPanel
End Class
