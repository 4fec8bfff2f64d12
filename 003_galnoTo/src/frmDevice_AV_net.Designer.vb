<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDevice_AV_net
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
    'Può essere modificata in Progettazione Windows Form .  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDevice_AV_net))
        Me.label7 = New System.Windows.Forms.Label()
        Me.label6 = New System.Windows.Forms.Label()
        Me.label5 = New System.Windows.Forms.Label()
        Me.label4 = New System.Windows.Forms.Label()
        Me.label3 = New System.Windows.Forms.Label()
        Me.txMAC = New System.Windows.Forms.TextBox()
        Me.txGate = New System.Windows.Forms.TextBox()
        Me.txServer = New System.Windows.Forms.TextBox()
        Me.txMask = New System.Windows.Forms.TextBox()
        Me.txIP = New System.Windows.Forms.TextBox()
        Me.setIP = New System.Windows.Forms.Button()
        Me.setMask = New System.Windows.Forms.Button()
        Me.setGate = New System.Windows.Forms.Button()
        Me.setServer = New System.Windows.Forms.Button()
        Me.setMAC = New System.Windows.Forms.Button()
        Me.pNet = New System.Windows.Forms.Panel()
        Me.bu_new_port = New System.Windows.Forms.Button()
        Me.nud_port = New System.Windows.Forms.NumericUpDown()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Cb_ConnectionState = New System.Windows.Forms.ComboBox()
        Me.Bu_SetPort = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Chiudi = New System.Windows.Forms.Button()
        Me.lTitolo = New System.Windows.Forms.Label()
        Me.pNet.SuspendLayout()
        CType(Me.nud_port, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'label7
        '
        Me.label7.AutoSize = True
        Me.label7.Location = New System.Drawing.Point(8, 164)
        Me.label7.MinimumSize = New System.Drawing.Size(100, 0)
        Me.label7.Name = "label7"
        Me.label7.Size = New System.Drawing.Size(100, 16)
        Me.label7.TabIndex = 143
        Me.label7.Text = "MAC Address:"
        Me.label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'label6
        '
        Me.label6.AutoSize = True
        Me.label6.Location = New System.Drawing.Point(8, 135)
        Me.label6.MinimumSize = New System.Drawing.Size(100, 0)
        Me.label6.Name = "label6"
        Me.label6.Size = New System.Drawing.Size(100, 16)
        Me.label6.TabIndex = 142
        Me.label6.Text = "Server IP:"
        Me.label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'label5
        '
        Me.label5.AutoSize = True
        Me.label5.Location = New System.Drawing.Point(8, 106)
        Me.label5.MinimumSize = New System.Drawing.Size(100, 0)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(100, 16)
        Me.label5.TabIndex = 141
        Me.label5.Text = "Gateway:"
        Me.label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'label4
        '
        Me.label4.AutoSize = True
        Me.label4.Location = New System.Drawing.Point(8, 77)
        Me.label4.MinimumSize = New System.Drawing.Size(100, 0)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(100, 16)
        Me.label4.TabIndex = 140
        Me.label4.Text = "Subnet Mask:"
        Me.label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(8, 47)
        Me.label3.MinimumSize = New System.Drawing.Size(100, 0)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(100, 16)
        Me.label3.TabIndex = 139
        Me.label3.Text = "Indirizzo IP:"
        Me.label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txMAC
        '
        Me.txMAC.Location = New System.Drawing.Point(113, 162)
        Me.txMAC.Name = "txMAC"
        Me.txMAC.ReadOnly = True
        Me.txMAC.Size = New System.Drawing.Size(130, 22)
        Me.txMAC.TabIndex = 51
        '
        'txGate
        '
        Me.txGate.Location = New System.Drawing.Point(113, 104)
        Me.txGate.Name = "txGate"
        Me.txGate.Size = New System.Drawing.Size(130, 22)
        Me.txGate.TabIndex = 31
        '
        'txServer
        '
        Me.txServer.Location = New System.Drawing.Point(113, 133)
        Me.txServer.Name = "txServer"
        Me.txServer.Size = New System.Drawing.Size(130, 22)
        Me.txServer.TabIndex = 41
        '
        'txMask
        '
        Me.txMask.Location = New System.Drawing.Point(113, 74)
        Me.txMask.Name = "txMask"
        Me.txMask.Size = New System.Drawing.Size(130, 22)
        Me.txMask.TabIndex = 21
        '
        'txIP
        '
        Me.txIP.Location = New System.Drawing.Point(113, 45)
        Me.txIP.Name = "txIP"
        Me.txIP.Size = New System.Drawing.Size(130, 22)
        Me.txIP.TabIndex = 11
        '
        'setIP
        '
        Me.setIP.Enabled = False
        Me.setIP.Image = CType(resources.GetObject("setIP.Image"), System.Drawing.Image)
        Me.setIP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.setIP.Location = New System.Drawing.Point(251, 42)
        Me.setIP.Name = "setIP"
        Me.setIP.Size = New System.Drawing.Size(136, 27)
        Me.setIP.TabIndex = 12
        Me.setIP.Text = "Imposta IP"
        Me.setIP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.setIP.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.setIP.UseVisualStyleBackColor = True
        '
        'setMask
        '
        Me.setMask.Enabled = False
        Me.setMask.Image = CType(resources.GetObject("setMask.Image"), System.Drawing.Image)
        Me.setMask.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.setMask.Location = New System.Drawing.Point(251, 71)
        Me.setMask.Name = "setMask"
        Me.setMask.Size = New System.Drawing.Size(136, 27)
        Me.setMask.TabIndex = 22
        Me.setMask.Text = "Imposta Mask"
        Me.setMask.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.setMask.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.setMask.UseVisualStyleBackColor = True
        '
        'setGate
        '
        Me.setGate.Enabled = False
        Me.setGate.Image = CType(resources.GetObject("setGate.Image"), System.Drawing.Image)
        Me.setGate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.setGate.Location = New System.Drawing.Point(251, 100)
        Me.setGate.Name = "setGate"
        Me.setGate.Size = New System.Drawing.Size(136, 27)
        Me.setGate.TabIndex = 32
        Me.setGate.Text = "Imposta Gateway"
        Me.setGate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.setGate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.setGate.UseVisualStyleBackColor = True
        '
        'setServer
        '
        Me.setServer.Enabled = False
        Me.setServer.Image = CType(resources.GetObject("setServer.Image"), System.Drawing.Image)
        Me.setServer.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.setServer.Location = New System.Drawing.Point(251, 130)
        Me.setServer.Name = "setServer"
        Me.setServer.Size = New System.Drawing.Size(136, 27)
        Me.setServer.TabIndex = 42
        Me.setServer.Text = "Imposta Server IP"
        Me.setServer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.setServer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.setServer.UseVisualStyleBackColor = True
        '
        'setMAC
        '
        Me.setMAC.Enabled = False
        Me.setMAC.Image = CType(resources.GetObject("setMAC.Image"), System.Drawing.Image)
        Me.setMAC.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.setMAC.Location = New System.Drawing.Point(251, 159)
        Me.setMAC.Name = "setMAC"
        Me.setMAC.Size = New System.Drawing.Size(136, 27)
        Me.setMAC.TabIndex = 52
        Me.setMAC.Text = "Imposta MAC"
        Me.setMAC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.setMAC.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.setMAC.UseVisualStyleBackColor = True
        '
        'pNet
        '
        Me.pNet.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pNet.Controls.Add(Me.bu_new_port)
        Me.pNet.Controls.Add(Me.nud_port)
        Me.pNet.Controls.Add(Me.Button1)
        Me.pNet.Controls.Add(Me.Cb_ConnectionState)
        Me.pNet.Controls.Add(Me.Bu_SetPort)
        Me.pNet.Controls.Add(Me.Label1)
        Me.pNet.Controls.Add(Me.Chiudi)
        Me.pNet.Controls.Add(Me.lTitolo)
        Me.pNet.Controls.Add(Me.label3)
        Me.pNet.Controls.Add(Me.label7)
        Me.pNet.Controls.Add(Me.setMAC)
        Me.pNet.Controls.Add(Me.label6)
        Me.pNet.Controls.Add(Me.setServer)
        Me.pNet.Controls.Add(Me.label5)
        Me.pNet.Controls.Add(Me.setGate)
        Me.pNet.Controls.Add(Me.label4)
        Me.pNet.Controls.Add(Me.setMask)
        Me.pNet.Controls.Add(Me.setIP)
        Me.pNet.Controls.Add(Me.txMAC)
        Me.pNet.Controls.Add(Me.txIP)
        Me.pNet.Controls.Add(Me.txGate)
        Me.pNet.Controls.Add(Me.txMask)
        Me.pNet.Controls.Add(Me.txServer)
        Me.pNet.Location = New System.Drawing.Point(5, 5)
        Me.pNet.Name = "pNet"
        Me.pNet.Size = New System.Drawing.Size(397, 254)
        Me.pNet.TabIndex = 1
        '
        'bu_new_port
        '
        Me.bu_new_port.Location = New System.Drawing.Point(6, 213)
        Me.bu_new_port.Name = "bu_new_port"
        Me.bu_new_port.Size = New System.Drawing.Size(97, 23)
        Me.bu_new_port.TabIndex = 60
        Me.bu_new_port.Text = "Set New Port"
        Me.bu_new_port.UseVisualStyleBackColor = True
        '
        'nud_port
        '
        Me.nud_port.Location = New System.Drawing.Point(113, 192)
        Me.nud_port.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.nud_port.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nud_port.Name = "nud_port"
        Me.nud_port.Size = New System.Drawing.Size(130, 22)
        Me.nud_port.TabIndex = 61
        Me.nud_port.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nud_port.Value = New Decimal(New Integer() {5010, 0, 0, 0})
        Me.nud_port.Visible = False
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(251, 220)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(136, 27)
        Me.Button1.TabIndex = 149
        Me.Button1.Text = "Imposta Stato"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'Cb_ConnectionState
        '
        Me.Cb_ConnectionState.FormattingEnabled = True
        Me.Cb_ConnectionState.Items.AddRange(New Object() {"Server", "Client"})
        Me.Cb_ConnectionState.Location = New System.Drawing.Point(113, 220)
        Me.Cb_ConnectionState.Name = "Cb_ConnectionState"
        Me.Cb_ConnectionState.Size = New System.Drawing.Size(130, 24)
        Me.Cb_ConnectionState.TabIndex = 148
        Me.Cb_ConnectionState.Visible = False
        '
        'Bu_SetPort
        '
        Me.Bu_SetPort.Enabled = False
        Me.Bu_SetPort.Image = CType(resources.GetObject("Bu_SetPort.Image"), System.Drawing.Image)
        Me.Bu_SetPort.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_SetPort.Location = New System.Drawing.Point(251, 189)
        Me.Bu_SetPort.Name = "Bu_SetPort"
        Me.Bu_SetPort.Size = New System.Drawing.Size(136, 27)
        Me.Bu_SetPort.TabIndex = 62
        Me.Bu_SetPort.Text = "Imposta Port"
        Me.Bu_SetPort.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bu_SetPort.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Bu_SetPort.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 194)
        Me.Label1.MinimumSize = New System.Drawing.Size(100, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 16)
        Me.Label1.TabIndex = 144
        Me.Label1.Text = "TCP Port:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label1.Visible = False
        '
        'Chiudi
        '
        Me.Chiudi.AutoSize = True
        Me.Chiudi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Chiudi.FlatAppearance.BorderSize = 0
        Me.Chiudi.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Chiudi.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Chiudi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Chiudi.Image = Global.galnoTo.My.Resources.Resources.close
        Me.Chiudi.Location = New System.Drawing.Point(363, 2)
        Me.Chiudi.Name = "Chiudi"
        Me.Chiudi.Size = New System.Drawing.Size(30, 30)
        Me.Chiudi.TabIndex = 99
        Me.Chiudi.UseVisualStyleBackColor = True
        '
        'lTitolo
        '
        Me.lTitolo.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lTitolo.Location = New System.Drawing.Point(3, 1)
        Me.lTitolo.Name = "lTitolo"
        Me.lTitolo.Size = New System.Drawing.Size(354, 36)
        Me.lTitolo.TabIndex = 3
        Me.lTitolo.Text = "Parametri di Rete"
        Me.lTitolo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmDevice_AV_net
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(407, 261)
        Me.Controls.Add(Me.pNet)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDevice_AV_net"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Parametri di Rete"
        Me.pNet.ResumeLayout(False)
        Me.pNet.PerformLayout()
        CType(Me.nud_port, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents label7 As Label
    Private WithEvents label6 As Label
    Private WithEvents label5 As Label
    Private WithEvents label4 As Label
    Private WithEvents label3 As Label
    Private WithEvents txMAC As TextBox
    Private WithEvents txGate As TextBox
    Private WithEvents txServer As TextBox
    Private WithEvents txMask As TextBox
    Private WithEvents txIP As TextBox
    Private WithEvents setIP As Button
    Private WithEvents setMask As Button
    Private WithEvents setGate As Button
    Private WithEvents setServer As Button
    Private WithEvents setMAC As Button
    Friend WithEvents pNet As Panel
    Friend WithEvents Chiudi As Button
    Friend WithEvents lTitolo As Label
    Private WithEvents Bu_SetPort As Button
    Private WithEvents Label1 As Label
    Private WithEvents Button1 As Button
    Friend WithEvents Cb_ConnectionState As ComboBox
    Friend WithEvents nud_port As NumericUpDown
    Friend WithEvents bu_new_port As Button
End Class
