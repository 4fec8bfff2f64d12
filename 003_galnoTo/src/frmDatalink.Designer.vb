<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDatalink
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
        Me.txDb = New System.Windows.Forms.TextBox()
        Me.txServ = New System.Windows.Forms.TextBox()
        Me.nPort = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txUser = New System.Windows.Forms.TextBox()
        Me.txPsw = New System.Windows.Forms.TextBox()
        Me.Connect = New System.Windows.Forms.Button()
        Me.CheckConn = New System.Windows.Forms.Button()
        Me.quit = New System.Windows.Forms.Button()
        Me.La_Avviso = New System.Windows.Forms.Label()
        Me.La_Titolo = New System.Windows.Forms.Label()
        CType(Me.nPort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txDb
        '
        Me.txDb.Font = New System.Drawing.Font("Dax-Regular", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txDb.Location = New System.Drawing.Point(15, 147)
        Me.txDb.Name = "txDb"
        Me.txDb.Size = New System.Drawing.Size(386, 29)
        Me.txDb.TabIndex = 0
        '
        'txServ
        '
        Me.txServ.Font = New System.Drawing.Font("Dax-Regular", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txServ.Location = New System.Drawing.Point(15, 195)
        Me.txServ.Name = "txServ"
        Me.txServ.Size = New System.Drawing.Size(237, 29)
        Me.txServ.TabIndex = 1
        '
        'nPort
        '
        Me.nPort.Font = New System.Drawing.Font("Dax-Regular", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nPort.Location = New System.Drawing.Point(326, 195)
        Me.nPort.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.nPort.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nPort.Name = "nPort"
        Me.nPort.Size = New System.Drawing.Size(75, 29)
        Me.nPort.TabIndex = 3
        Me.nPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nPort.Value = New Decimal(New Integer() {3344, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(281, 202)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Porta"
        '
        'txUser
        '
        Me.txUser.Font = New System.Drawing.Font("Dax-Regular", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txUser.Location = New System.Drawing.Point(15, 243)
        Me.txUser.Name = "txUser"
        Me.txUser.Size = New System.Drawing.Size(172, 29)
        Me.txUser.TabIndex = 6
        '
        'txPsw
        '
        Me.txPsw.Font = New System.Drawing.Font("Dax-Regular", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txPsw.Location = New System.Drawing.Point(229, 243)
        Me.txPsw.Name = "txPsw"
        Me.txPsw.Size = New System.Drawing.Size(172, 29)
        Me.txPsw.TabIndex = 8
        Me.txPsw.UseSystemPasswordChar = True
        '
        'Connect
        '
        Me.Connect.AutoSize = True
        Me.Connect.BackColor = System.Drawing.Color.Transparent
        Me.Connect.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Connect.FlatAppearance.BorderSize = 0
        Me.Connect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Connect.Image = My.Resources.Resources.connetti
        Me.Connect.Location = New System.Drawing.Point(145, 333)
        Me.Connect.Name = "Connect"
        Me.Connect.Size = New System.Drawing.Size(130, 43)
        Me.Connect.TabIndex = 10
        Me.Connect.UseVisualStyleBackColor = False
        '
        'CheckConn
        '
        Me.CheckConn.AutoSize = True
        Me.CheckConn.BackColor = System.Drawing.Color.Transparent
        Me.CheckConn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CheckConn.FlatAppearance.BorderSize = 0
        Me.CheckConn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckConn.Image = My.Resources.Resources.verifica_connessione
        Me.CheckConn.Location = New System.Drawing.Point(124, 287)
        Me.CheckConn.Name = "CheckConn"
        Me.CheckConn.Size = New System.Drawing.Size(173, 35)
        Me.CheckConn.TabIndex = 11
        Me.CheckConn.UseVisualStyleBackColor = False
        '
        'quit
        '
        Me.quit.AutoSize = True
        Me.quit.BackColor = System.Drawing.Color.Transparent
        Me.quit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.quit.FlatAppearance.BorderSize = 0
        Me.quit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.quit.Image = My.Resources.Resources.close
        Me.quit.Location = New System.Drawing.Point(377, 7)
        Me.quit.Name = "quit"
        Me.quit.Size = New System.Drawing.Size(36, 36)
        Me.quit.TabIndex = 100
        Me.quit.UseVisualStyleBackColor = False
        '
        'La_Avviso
        '
        Me.La_Avviso.BackColor = System.Drawing.Color.Transparent
        Me.La_Avviso.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.La_Avviso.ForeColor = System.Drawing.Color.Firebrick
        Me.La_Avviso.Location = New System.Drawing.Point(145, 41)
        Me.La_Avviso.Name = "La_Avviso"
        Me.La_Avviso.Size = New System.Drawing.Size(256, 94)
        Me.La_Avviso.TabIndex = 101
        Me.La_Avviso.Text = "<Avviso>"
        '
        'La_Titolo
        '
        Me.La_Titolo.BackColor = System.Drawing.Color.Transparent
        Me.La_Titolo.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.La_Titolo.ForeColor = System.Drawing.Color.Firebrick
        Me.La_Titolo.Location = New System.Drawing.Point(145, 15)
        Me.La_Titolo.Name = "La_Titolo"
        Me.La_Titolo.Size = New System.Drawing.Size(231, 22)
        Me.La_Titolo.TabIndex = 102
        Me.La_Titolo.Text = "<Titolo>"
        '
        'frmDatalink
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.sfondo
        Me.ClientSize = New System.Drawing.Size(420, 400)
        Me.ControlBox = False
        Me.Controls.Add(Me.La_Titolo)
        Me.Controls.Add(Me.La_Avviso)
        Me.Controls.Add(Me.quit)
        Me.Controls.Add(Me.CheckConn)
        Me.Controls.Add(Me.Connect)
        Me.Controls.Add(Me.txPsw)
        Me.Controls.Add(Me.txUser)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.nPort)
        Me.Controls.Add(Me.txServ)
        Me.Controls.Add(Me.txDb)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDatalink"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Connessione al Database"
        CType(Me.nPort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txDb As TextBox
    Friend WithEvents txServ As TextBox
    Friend WithEvents nPort As NumericUpDown
    Friend WithEvents Label3 As Label
    Friend WithEvents txUser As TextBox
    Friend WithEvents txPsw As TextBox
    Friend WithEvents Connect As Button
    Friend WithEvents CheckConn As Button
    Friend WithEvents quit As Button
    Friend WithEvents La_Avviso As Label
    Friend WithEvents La_Titolo As Label
End Class
