<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.components = New System.ComponentModel.Container()
        Me.cmPresenze = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmP_NewReg = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmP_Correggi = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmP_ConvIn = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmP_ConvOut = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmP_ConvOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmP_Elimina = New System.Windows.Forms.ToolStripMenuItem()
        Me.tipMain = New System.Windows.Forms.ToolTip(Me.components)
        Me.lUserDept = New System.Windows.Forms.Label()
        Me.lDevices = New System.Windows.Forms.Label()
        Me.lProfiles = New System.Windows.Forms.Label()
        Me.lOptions = New System.Windows.Forms.Label()
        Me.lSupport = New System.Windows.Forms.Label()
        Me.lInfo = New System.Windows.Forms.Label()
        Me.bgCheckAndFix = New System.ComponentModel.BackgroundWorker()
        Me.bgCheckThread = New System.ComponentModel.BackgroundWorker()
        Me.bgKeepMeOnline = New System.ComponentModel.BackgroundWorker()
        Me.panContainer = New System.Windows.Forms.Panel()
        Me.pbLogoBG = New System.Windows.Forms.PictureBox()
        Me.tflp_menu = New ToolKit.Controls.TransparentFlowLayoutPanel()
        Me.bu_dbg_update = New System.Windows.Forms.Button()
        Me.Bu_Modules_Panel = New System.Windows.Forms.Button()
        Me.bu_dbg_test = New System.Windows.Forms.Button()
        Me.cmPresenze.SuspendLayout()
        CType(Me.pbLogoBG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tflp_menu.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmPresenze
        '
        Me.cmPresenze.BackColor = System.Drawing.SystemColors.Control
        Me.cmPresenze.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmP_NewReg, Me.cmP_Correggi, Me.cmP_ConvIn, Me.cmP_ConvOut, Me.cmP_ConvOpen, Me.cmP_Elimina})
        Me.cmPresenze.Name = "cmPresenze"
        Me.cmPresenze.Size = New System.Drawing.Size(195, 136)
        '
        'cmP_NewReg
        '
        Me.cmP_NewReg.Name = "cmP_NewReg"
        Me.cmP_NewReg.Size = New System.Drawing.Size(194, 22)
        Me.cmP_NewReg.Text = "Nuova Registrazione ..."
        '
        'cmP_Correggi
        '
        Me.cmP_Correggi.Name = "cmP_Correggi"
        Me.cmP_Correggi.Size = New System.Drawing.Size(194, 22)
        Me.cmP_Correggi.Text = "Correggi ..."
        '
        'cmP_ConvIn
        '
        Me.cmP_ConvIn.Name = "cmP_ConvIn"
        Me.cmP_ConvIn.Size = New System.Drawing.Size(194, 22)
        Me.cmP_ConvIn.Text = "Converti in Ingresso"
        '
        'cmP_ConvOut
        '
        Me.cmP_ConvOut.Name = "cmP_ConvOut"
        Me.cmP_ConvOut.Size = New System.Drawing.Size(194, 22)
        Me.cmP_ConvOut.Text = "Converti in Uscita"
        '
        'cmP_ConvOpen
        '
        Me.cmP_ConvOpen.Name = "cmP_ConvOpen"
        Me.cmP_ConvOpen.Size = New System.Drawing.Size(194, 22)
        Me.cmP_ConvOpen.Text = "Converti in ApriPorta"
        '
        'cmP_Elimina
        '
        Me.cmP_Elimina.Name = "cmP_Elimina"
        Me.cmP_Elimina.Size = New System.Drawing.Size(194, 22)
        Me.cmP_Elimina.Text = "Elimina"
        '
        'lUserDept
        '
        Me.lUserDept.Location = New System.Drawing.Point(8, 8)
        Me.lUserDept.Margin = New System.Windows.Forms.Padding(3)
        Me.lUserDept.Name = "lUserDept"
        Me.lUserDept.Size = New System.Drawing.Size(72, 72)
        Me.lUserDept.TabIndex = 1
        Me.lUserDept.Tag = "1"
        Me.lUserDept.Text = "UserDept"
        Me.lUserDept.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.tipMain.SetToolTip(Me.lUserDept, "Utenti e Reparti")
        '
        'lDevices
        '
        Me.lDevices.Location = New System.Drawing.Point(8, 86)
        Me.lDevices.Margin = New System.Windows.Forms.Padding(3)
        Me.lDevices.Name = "lDevices"
        Me.lDevices.Size = New System.Drawing.Size(72, 72)
        Me.lDevices.TabIndex = 2
        Me.lDevices.Tag = "3"
        Me.lDevices.Text = "Devices"
        Me.lDevices.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.tipMain.SetToolTip(Me.lDevices, "Dispositivi")
        '
        'lProfiles
        '
        Me.lProfiles.Location = New System.Drawing.Point(8, 164)
        Me.lProfiles.Margin = New System.Windows.Forms.Padding(3)
        Me.lProfiles.Name = "lProfiles"
        Me.lProfiles.Size = New System.Drawing.Size(72, 72)
        Me.lProfiles.TabIndex = 3
        Me.lProfiles.Tag = "5"
        Me.lProfiles.Text = "Profiles"
        Me.lProfiles.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.tipMain.SetToolTip(Me.lProfiles, "Profili")
        '
        'lOptions
        '
        Me.lOptions.Location = New System.Drawing.Point(8, 242)
        Me.lOptions.Margin = New System.Windows.Forms.Padding(3)
        Me.lOptions.Name = "lOptions"
        Me.lOptions.Size = New System.Drawing.Size(72, 72)
        Me.lOptions.TabIndex = 4
        Me.lOptions.Tag = "7"
        Me.lOptions.Text = "Options"
        Me.lOptions.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.tipMain.SetToolTip(Me.lOptions, "Impostazioni")
        '
        'lSupport
        '
        Me.lSupport.Location = New System.Drawing.Point(8, 320)
        Me.lSupport.Margin = New System.Windows.Forms.Padding(3)
        Me.lSupport.Name = "lSupport"
        Me.lSupport.Size = New System.Drawing.Size(72, 72)
        Me.lSupport.TabIndex = 5
        Me.lSupport.Tag = "9"
        Me.lSupport.Text = "Support"
        Me.lSupport.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.tipMain.SetToolTip(Me.lSupport, "Supporto")
        '
        'lInfo
        '
        Me.lInfo.Location = New System.Drawing.Point(8, 398)
        Me.lInfo.Margin = New System.Windows.Forms.Padding(3)
        Me.lInfo.Name = "lInfo"
        Me.lInfo.Size = New System.Drawing.Size(72, 72)
        Me.lInfo.TabIndex = 6
        Me.lInfo.Tag = "11"
        Me.lInfo.Text = "Info"
        Me.lInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.tipMain.SetToolTip(Me.lInfo, "Informazioni")
        '
        'bgKeepMeOnline
        '
        Me.bgKeepMeOnline.WorkerReportsProgress = True
        Me.bgKeepMeOnline.WorkerSupportsCancellation = True
        '
        'panContainer
        '
        Me.panContainer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panContainer.AutoScroll = True
        Me.panContainer.BackColor = System.Drawing.Color.White
        Me.panContainer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.panContainer.Location = New System.Drawing.Point(86, 3)
        Me.panContainer.Name = "panContainer"
        Me.panContainer.Padding = New System.Windows.Forms.Padding(5)
        Me.panContainer.Size = New System.Drawing.Size(932, 600)
        Me.panContainer.TabIndex = 94
        '
        'pbLogoBG
        '
        Me.pbLogoBG.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pbLogoBG.BackColor = System.Drawing.Color.Transparent
        Me.pbLogoBG.Image = My.Resources.Resources.bg_logo_trasp
        Me.pbLogoBG.Location = New System.Drawing.Point(-17, 402)
        Me.pbLogoBG.Name = "pbLogoBG"
        Me.pbLogoBG.Size = New System.Drawing.Size(211, 204)
        Me.pbLogoBG.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbLogoBG.TabIndex = 0
        Me.pbLogoBG.TabStop = False
        '
        'tflp_menu
        '
        Me.tflp_menu.BackColor = System.Drawing.Color.Transparent
        Me.tflp_menu.Controls.Add(Me.lUserDept)
        Me.tflp_menu.Controls.Add(Me.lDevices)
        Me.tflp_menu.Controls.Add(Me.lProfiles)
        Me.tflp_menu.Controls.Add(Me.lOptions)
        Me.tflp_menu.Controls.Add(Me.lSupport)
        Me.tflp_menu.Controls.Add(Me.lInfo)
        Me.tflp_menu.Controls.Add(Me.bu_dbg_update)
        Me.tflp_menu.Controls.Add(Me.Bu_Modules_Panel)
        Me.tflp_menu.Controls.Add(Me.bu_dbg_test)
        Me.tflp_menu.Dock = System.Windows.Forms.DockStyle.Left
        Me.tflp_menu.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.tflp_menu.Location = New System.Drawing.Point(0, 0)
        Me.tflp_menu.Name = "tflp_menu"
        Me.tflp_menu.Padding = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.tflp_menu.Size = New System.Drawing.Size(88, 606)
        Me.tflp_menu.TabIndex = 0
        '
        'bu_dbg_update
        '
        Me.bu_dbg_update.Location = New System.Drawing.Point(8, 476)
        Me.bu_dbg_update.Name = "bu_dbg_update"
        Me.bu_dbg_update.Size = New System.Drawing.Size(75, 41)
        Me.bu_dbg_update.TabIndex = 0
        Me.bu_dbg_update.Text = "[DBG] Update"
        Me.bu_dbg_update.UseVisualStyleBackColor = True
        Me.bu_dbg_update.Visible = False
        '
        'Bu_Modules_Panel
        '
        Me.Bu_Modules_Panel.Location = New System.Drawing.Point(8, 523)
        Me.Bu_Modules_Panel.Name = "Bu_Modules_Panel"
        Me.Bu_Modules_Panel.Size = New System.Drawing.Size(75, 41)
        Me.Bu_Modules_Panel.TabIndex = 7
        Me.Bu_Modules_Panel.Text = "[DBG] Modules"
        Me.Bu_Modules_Panel.UseVisualStyleBackColor = True
        Me.Bu_Modules_Panel.Visible = False
        '
        'bu_dbg_test
        '
        Me.bu_dbg_test.Location = New System.Drawing.Point(8, 570)
        Me.bu_dbg_test.Name = "bu_dbg_test"
        Me.bu_dbg_test.Size = New System.Drawing.Size(75, 26)
        Me.bu_dbg_test.TabIndex = 8
        Me.bu_dbg_test.Text = "DBG Test"
        Me.bu_dbg_test.UseVisualStyleBackColor = True
        Me.bu_dbg_test.Visible = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1021, 606)
        Me.Controls.Add(Me.panContainer)
        Me.Controls.Add(Me.tflp_menu)
        Me.Controls.Add(Me.pbLogoBG)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MinimumSize = New System.Drawing.Size(1037, 645)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TimeStudio"
        Me.cmPresenze.ResumeLayout(False)
        CType(Me.pbLogoBG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tflp_menu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tipMain As System.Windows.Forms.ToolTip
    Friend WithEvents bgCheckAndFix As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgCheckThread As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgKeepMeOnline As System.ComponentModel.BackgroundWorker
    Friend WithEvents cmPresenze As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmP_NewReg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmP_Correggi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmP_ConvIn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmP_ConvOut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmP_ConvOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmP_Elimina As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents panContainer As System.Windows.Forms.Panel
    Friend WithEvents pbLogoBG As System.Windows.Forms.PictureBox
    Friend WithEvents tflp_menu As ToolKit.Controls.TransparentFlowLayoutPanel
    Friend WithEvents lUserDept As System.Windows.Forms.Label
    Friend WithEvents lDevices As System.Windows.Forms.Label
    Friend WithEvents lProfiles As System.Windows.Forms.Label
    Friend WithEvents lOptions As System.Windows.Forms.Label
    Friend WithEvents lSupport As System.Windows.Forms.Label
    Friend WithEvents lInfo As System.Windows.Forms.Label
    Friend WithEvents bu_dbg_update As System.Windows.Forms.Button
    Friend WithEvents Bu_Modules_Panel As System.Windows.Forms.Button
    Friend WithEvents bu_dbg_test As System.Windows.Forms.Button

End Class
