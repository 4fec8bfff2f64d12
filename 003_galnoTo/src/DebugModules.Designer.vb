<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DebugModules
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
        Me.Pa_Debug_activate = New System.Windows.Forms.Panel()
        Me.Bu_Debug_attiva_All = New System.Windows.Forms.Button()
        Me.Bu_Debug_attiva_SmartAccessPro = New System.Windows.Forms.Button()
        Me.Bu_Debug_attiva_SmartAccess = New System.Windows.Forms.Button()
        Me.Bu_Debug_attiva_SmartSync = New System.Windows.Forms.Button()
        Me.Bu_Debug_attiva_SmartExport_Pro = New System.Windows.Forms.Button()
        Me.Bu_Debug_attiva_SmartExport = New System.Windows.Forms.Button()
        Me.Bu_Debug_attiva_TimePro = New System.Windows.Forms.Button()
        Me.Bu_Debug_attiva_TimePlus = New System.Windows.Forms.Button()
        Me.Bu_Debug_attiva_SmartPlanner = New System.Windows.Forms.Button()
        Me.Lb_Debug_Activate_Title = New System.Windows.Forms.Label()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.LA_SAPro_state_desc = New System.Windows.Forms.Label()
        Me.La_SAPro_state = New System.Windows.Forms.Label()
        Me.La_SA_state_desc = New System.Windows.Forms.Label()
        Me.La_SA_state = New System.Windows.Forms.Label()
        Me.La_Sync_state_desc = New System.Windows.Forms.Label()
        Me.La_Sync_state = New System.Windows.Forms.Label()
        Me.La_SEPro_state_desc = New System.Windows.Forms.Label()
        Me.La_SEPro_state = New System.Windows.Forms.Label()
        Me.La_SE_state_desc = New System.Windows.Forms.Label()
        Me.La_SE_state = New System.Windows.Forms.Label()
        Me.La_TPro_state_desc = New System.Windows.Forms.Label()
        Me.La_TPro_state = New System.Windows.Forms.Label()
        Me.La_Plus_state_desc = New System.Windows.Forms.Label()
        Me.La_Plus_state = New System.Windows.Forms.Label()
        Me.La_Planner_state_desc = New System.Windows.Forms.Label()
        Me.La_Planner_state = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Pa_Debug_activate.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.SuspendLayout()
        '
        'Pa_Debug_activate
        '
        Me.Pa_Debug_activate.BackColor = System.Drawing.Color.Azure
        Me.Pa_Debug_activate.Controls.Add(Me.Bu_Debug_attiva_All)
        Me.Pa_Debug_activate.Controls.Add(Me.Bu_Debug_attiva_SmartAccessPro)
        Me.Pa_Debug_activate.Controls.Add(Me.Bu_Debug_attiva_SmartAccess)
        Me.Pa_Debug_activate.Controls.Add(Me.Bu_Debug_attiva_SmartSync)
        Me.Pa_Debug_activate.Controls.Add(Me.Bu_Debug_attiva_SmartExport_Pro)
        Me.Pa_Debug_activate.Controls.Add(Me.Bu_Debug_attiva_SmartExport)
        Me.Pa_Debug_activate.Controls.Add(Me.Bu_Debug_attiva_TimePro)
        Me.Pa_Debug_activate.Controls.Add(Me.Bu_Debug_attiva_TimePlus)
        Me.Pa_Debug_activate.Controls.Add(Me.Bu_Debug_attiva_SmartPlanner)
        Me.Pa_Debug_activate.Controls.Add(Me.Lb_Debug_Activate_Title)
        Me.Pa_Debug_activate.Location = New System.Drawing.Point(389, 12)
        Me.Pa_Debug_activate.Name = "Pa_Debug_activate"
        Me.Pa_Debug_activate.Size = New System.Drawing.Size(233, 443)
        Me.Pa_Debug_activate.TabIndex = 5
        '
        'Bu_Debug_attiva_All
        '
        Me.Bu_Debug_attiva_All.Location = New System.Drawing.Point(45, 382)
        Me.Bu_Debug_attiva_All.Name = "Bu_Debug_attiva_All"
        Me.Bu_Debug_attiva_All.Size = New System.Drawing.Size(143, 29)
        Me.Bu_Debug_attiva_All.TabIndex = 9
        Me.Bu_Debug_attiva_All.Text = "Switch ALL"
        Me.Bu_Debug_attiva_All.UseVisualStyleBackColor = True
        '
        'Bu_Debug_attiva_SmartAccessPro
        '
        Me.Bu_Debug_attiva_SmartAccessPro.Location = New System.Drawing.Point(45, 338)
        Me.Bu_Debug_attiva_SmartAccessPro.Name = "Bu_Debug_attiva_SmartAccessPro"
        Me.Bu_Debug_attiva_SmartAccessPro.Size = New System.Drawing.Size(143, 29)
        Me.Bu_Debug_attiva_SmartAccessPro.TabIndex = 8
        Me.Bu_Debug_attiva_SmartAccessPro.Text = "Switch SA PRO"
        Me.Bu_Debug_attiva_SmartAccessPro.UseVisualStyleBackColor = True
        '
        'Bu_Debug_attiva_SmartAccess
        '
        Me.Bu_Debug_attiva_SmartAccess.Location = New System.Drawing.Point(45, 294)
        Me.Bu_Debug_attiva_SmartAccess.Name = "Bu_Debug_attiva_SmartAccess"
        Me.Bu_Debug_attiva_SmartAccess.Size = New System.Drawing.Size(143, 29)
        Me.Bu_Debug_attiva_SmartAccess.TabIndex = 7
        Me.Bu_Debug_attiva_SmartAccess.Text = "Switch SmartAccess"
        Me.Bu_Debug_attiva_SmartAccess.UseVisualStyleBackColor = True
        '
        'Bu_Debug_attiva_SmartSync
        '
        Me.Bu_Debug_attiva_SmartSync.Location = New System.Drawing.Point(45, 250)
        Me.Bu_Debug_attiva_SmartSync.Name = "Bu_Debug_attiva_SmartSync"
        Me.Bu_Debug_attiva_SmartSync.Size = New System.Drawing.Size(143, 29)
        Me.Bu_Debug_attiva_SmartSync.TabIndex = 6
        Me.Bu_Debug_attiva_SmartSync.Text = "Switch SmartSync"
        Me.Bu_Debug_attiva_SmartSync.UseVisualStyleBackColor = True
        '
        'Bu_Debug_attiva_SmartExport_Pro
        '
        Me.Bu_Debug_attiva_SmartExport_Pro.Location = New System.Drawing.Point(45, 206)
        Me.Bu_Debug_attiva_SmartExport_Pro.Name = "Bu_Debug_attiva_SmartExport_Pro"
        Me.Bu_Debug_attiva_SmartExport_Pro.Size = New System.Drawing.Size(143, 29)
        Me.Bu_Debug_attiva_SmartExport_Pro.TabIndex = 5
        Me.Bu_Debug_attiva_SmartExport_Pro.Text = "Switch SE PRO"
        Me.Bu_Debug_attiva_SmartExport_Pro.UseVisualStyleBackColor = True
        '
        'Bu_Debug_attiva_SmartExport
        '
        Me.Bu_Debug_attiva_SmartExport.Location = New System.Drawing.Point(45, 162)
        Me.Bu_Debug_attiva_SmartExport.Name = "Bu_Debug_attiva_SmartExport"
        Me.Bu_Debug_attiva_SmartExport.Size = New System.Drawing.Size(143, 29)
        Me.Bu_Debug_attiva_SmartExport.TabIndex = 4
        Me.Bu_Debug_attiva_SmartExport.Text = "Switch SmartExport"
        Me.Bu_Debug_attiva_SmartExport.UseVisualStyleBackColor = True
        '
        'Bu_Debug_attiva_TimePro
        '
        Me.Bu_Debug_attiva_TimePro.Location = New System.Drawing.Point(45, 118)
        Me.Bu_Debug_attiva_TimePro.Name = "Bu_Debug_attiva_TimePro"
        Me.Bu_Debug_attiva_TimePro.Size = New System.Drawing.Size(143, 29)
        Me.Bu_Debug_attiva_TimePro.TabIndex = 3
        Me.Bu_Debug_attiva_TimePro.Text = "Switch TimePro"
        Me.Bu_Debug_attiva_TimePro.UseVisualStyleBackColor = True
        '
        'Bu_Debug_attiva_TimePlus
        '
        Me.Bu_Debug_attiva_TimePlus.Location = New System.Drawing.Point(45, 75)
        Me.Bu_Debug_attiva_TimePlus.Name = "Bu_Debug_attiva_TimePlus"
        Me.Bu_Debug_attiva_TimePlus.Size = New System.Drawing.Size(143, 29)
        Me.Bu_Debug_attiva_TimePlus.TabIndex = 2
        Me.Bu_Debug_attiva_TimePlus.Text = "Switch TimePlus"
        Me.Bu_Debug_attiva_TimePlus.UseVisualStyleBackColor = True
        '
        'Bu_Debug_attiva_SmartPlanner
        '
        Me.Bu_Debug_attiva_SmartPlanner.Location = New System.Drawing.Point(45, 31)
        Me.Bu_Debug_attiva_SmartPlanner.Name = "Bu_Debug_attiva_SmartPlanner"
        Me.Bu_Debug_attiva_SmartPlanner.Size = New System.Drawing.Size(143, 29)
        Me.Bu_Debug_attiva_SmartPlanner.TabIndex = 1
        Me.Bu_Debug_attiva_SmartPlanner.Text = "Switch SmartPlanner"
        Me.Bu_Debug_attiva_SmartPlanner.UseVisualStyleBackColor = True
        '
        'Lb_Debug_Activate_Title
        '
        Me.Lb_Debug_Activate_Title.AutoSize = True
        Me.Lb_Debug_Activate_Title.Font = New System.Drawing.Font("Dax-Regular", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_Debug_Activate_Title.Location = New System.Drawing.Point(42, 12)
        Me.Lb_Debug_Activate_Title.Name = "Lb_Debug_Activate_Title"
        Me.Lb_Debug_Activate_Title.Size = New System.Drawing.Size(146, 16)
        Me.Lb_Debug_Activate_Title.TabIndex = 0
        Me.Lb_Debug_Activate_Title.Text = "DEBUG ATTIVAZIONI"
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.Color.Azure
        Me.Panel10.Controls.Add(Me.Label32)
        Me.Panel10.Controls.Add(Me.Label33)
        Me.Panel10.Controls.Add(Me.Label30)
        Me.Panel10.Controls.Add(Me.Label31)
        Me.Panel10.Controls.Add(Me.LA_SAPro_state_desc)
        Me.Panel10.Controls.Add(Me.La_SAPro_state)
        Me.Panel10.Controls.Add(Me.La_SA_state_desc)
        Me.Panel10.Controls.Add(Me.La_SA_state)
        Me.Panel10.Controls.Add(Me.La_Sync_state_desc)
        Me.Panel10.Controls.Add(Me.La_Sync_state)
        Me.Panel10.Controls.Add(Me.La_SEPro_state_desc)
        Me.Panel10.Controls.Add(Me.La_SEPro_state)
        Me.Panel10.Controls.Add(Me.La_SE_state_desc)
        Me.Panel10.Controls.Add(Me.La_SE_state)
        Me.Panel10.Controls.Add(Me.La_TPro_state_desc)
        Me.Panel10.Controls.Add(Me.La_TPro_state)
        Me.Panel10.Controls.Add(Me.La_Plus_state_desc)
        Me.Panel10.Controls.Add(Me.La_Plus_state)
        Me.Panel10.Controls.Add(Me.La_Planner_state_desc)
        Me.Panel10.Controls.Add(Me.La_Planner_state)
        Me.Panel10.Controls.Add(Me.Label34)
        Me.Panel10.Location = New System.Drawing.Point(12, 12)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(289, 349)
        Me.Panel10.TabIndex = 6
        '
        'Label32
        '
        Me.Label32.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Black
        Me.Label32.Location = New System.Drawing.Point(210, 34)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(75, 15)
        Me.Label32.TabIndex = 20
        Me.Label32.Text = "= Inattivo"
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Arial Rounded MT Bold", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.DimGray
        Me.Label33.Location = New System.Drawing.Point(195, 29)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(20, 22)
        Me.Label33.TabIndex = 19
        Me.Label33.Text = "x"
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.Black
        Me.Label30.Location = New System.Drawing.Point(210, 11)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(75, 15)
        Me.Label30.TabIndex = 18
        Me.Label30.Text = "= Attivo"
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Arial Rounded MT Bold", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Green
        Me.Label31.Location = New System.Drawing.Point(195, 6)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(20, 22)
        Me.Label31.TabIndex = 17
        Me.Label31.Text = "x"
        '
        'LA_SAPro_state_desc
        '
        Me.LA_SAPro_state_desc.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LA_SAPro_state_desc.ForeColor = System.Drawing.Color.DimGray
        Me.LA_SAPro_state_desc.Location = New System.Drawing.Point(64, 253)
        Me.LA_SAPro_state_desc.Name = "LA_SAPro_state_desc"
        Me.LA_SAPro_state_desc.Size = New System.Drawing.Size(180, 15)
        Me.LA_SAPro_state_desc.TabIndex = 16
        Me.LA_SAPro_state_desc.Text = "SmartAccess Pro"
        '
        'La_SAPro_state
        '
        Me.La_SAPro_state.Font = New System.Drawing.Font("Arial Rounded MT Bold", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.La_SAPro_state.ForeColor = System.Drawing.Color.DimGray
        Me.La_SAPro_state.Location = New System.Drawing.Point(19, 247)
        Me.La_SAPro_state.Name = "La_SAPro_state"
        Me.La_SAPro_state.Size = New System.Drawing.Size(20, 22)
        Me.La_SAPro_state.TabIndex = 15
        Me.La_SAPro_state.Text = "x"
        '
        'La_SA_state_desc
        '
        Me.La_SA_state_desc.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.La_SA_state_desc.ForeColor = System.Drawing.Color.DimGray
        Me.La_SA_state_desc.Location = New System.Drawing.Point(64, 229)
        Me.La_SA_state_desc.Name = "La_SA_state_desc"
        Me.La_SA_state_desc.Size = New System.Drawing.Size(180, 15)
        Me.La_SA_state_desc.TabIndex = 14
        Me.La_SA_state_desc.Text = "SmartAccess"
        '
        'La_SA_state
        '
        Me.La_SA_state.Font = New System.Drawing.Font("Arial Rounded MT Bold", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.La_SA_state.ForeColor = System.Drawing.Color.DimGray
        Me.La_SA_state.Location = New System.Drawing.Point(19, 223)
        Me.La_SA_state.Name = "La_SA_state"
        Me.La_SA_state.Size = New System.Drawing.Size(20, 22)
        Me.La_SA_state.TabIndex = 13
        Me.La_SA_state.Text = "x"
        '
        'La_Sync_state_desc
        '
        Me.La_Sync_state_desc.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.La_Sync_state_desc.ForeColor = System.Drawing.Color.DimGray
        Me.La_Sync_state_desc.Location = New System.Drawing.Point(64, 205)
        Me.La_Sync_state_desc.Name = "La_Sync_state_desc"
        Me.La_Sync_state_desc.Size = New System.Drawing.Size(180, 15)
        Me.La_Sync_state_desc.TabIndex = 12
        Me.La_Sync_state_desc.Text = "SmartSync"
        '
        'La_Sync_state
        '
        Me.La_Sync_state.Font = New System.Drawing.Font("Arial Rounded MT Bold", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.La_Sync_state.ForeColor = System.Drawing.Color.DimGray
        Me.La_Sync_state.Location = New System.Drawing.Point(19, 199)
        Me.La_Sync_state.Name = "La_Sync_state"
        Me.La_Sync_state.Size = New System.Drawing.Size(20, 22)
        Me.La_Sync_state.TabIndex = 11
        Me.La_Sync_state.Text = "x"
        '
        'La_SEPro_state_desc
        '
        Me.La_SEPro_state_desc.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.La_SEPro_state_desc.ForeColor = System.Drawing.Color.DimGray
        Me.La_SEPro_state_desc.Location = New System.Drawing.Point(64, 181)
        Me.La_SEPro_state_desc.Name = "La_SEPro_state_desc"
        Me.La_SEPro_state_desc.Size = New System.Drawing.Size(180, 15)
        Me.La_SEPro_state_desc.TabIndex = 10
        Me.La_SEPro_state_desc.Text = "SmartExport Pro"
        '
        'La_SEPro_state
        '
        Me.La_SEPro_state.Font = New System.Drawing.Font("Arial Rounded MT Bold", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.La_SEPro_state.ForeColor = System.Drawing.Color.DimGray
        Me.La_SEPro_state.Location = New System.Drawing.Point(19, 175)
        Me.La_SEPro_state.Name = "La_SEPro_state"
        Me.La_SEPro_state.Size = New System.Drawing.Size(20, 22)
        Me.La_SEPro_state.TabIndex = 9
        Me.La_SEPro_state.Text = "x"
        '
        'La_SE_state_desc
        '
        Me.La_SE_state_desc.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.La_SE_state_desc.ForeColor = System.Drawing.Color.DimGray
        Me.La_SE_state_desc.Location = New System.Drawing.Point(64, 157)
        Me.La_SE_state_desc.Name = "La_SE_state_desc"
        Me.La_SE_state_desc.Size = New System.Drawing.Size(180, 15)
        Me.La_SE_state_desc.TabIndex = 8
        Me.La_SE_state_desc.Text = "SmartExport Basic"
        '
        'La_SE_state
        '
        Me.La_SE_state.Font = New System.Drawing.Font("Arial Rounded MT Bold", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.La_SE_state.ForeColor = System.Drawing.Color.DimGray
        Me.La_SE_state.Location = New System.Drawing.Point(19, 151)
        Me.La_SE_state.Name = "La_SE_state"
        Me.La_SE_state.Size = New System.Drawing.Size(20, 22)
        Me.La_SE_state.TabIndex = 7
        Me.La_SE_state.Text = "x"
        '
        'La_TPro_state_desc
        '
        Me.La_TPro_state_desc.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.La_TPro_state_desc.ForeColor = System.Drawing.Color.DimGray
        Me.La_TPro_state_desc.Location = New System.Drawing.Point(64, 134)
        Me.La_TPro_state_desc.Name = "La_TPro_state_desc"
        Me.La_TPro_state_desc.Size = New System.Drawing.Size(180, 15)
        Me.La_TPro_state_desc.TabIndex = 6
        Me.La_TPro_state_desc.Text = "TimePro"
        '
        'La_TPro_state
        '
        Me.La_TPro_state.Font = New System.Drawing.Font("Arial Rounded MT Bold", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.La_TPro_state.ForeColor = System.Drawing.Color.DimGray
        Me.La_TPro_state.Location = New System.Drawing.Point(19, 127)
        Me.La_TPro_state.Name = "La_TPro_state"
        Me.La_TPro_state.Size = New System.Drawing.Size(20, 22)
        Me.La_TPro_state.TabIndex = 5
        Me.La_TPro_state.Text = "x"
        '
        'La_Plus_state_desc
        '
        Me.La_Plus_state_desc.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.La_Plus_state_desc.ForeColor = System.Drawing.Color.DimGray
        Me.La_Plus_state_desc.Location = New System.Drawing.Point(64, 109)
        Me.La_Plus_state_desc.Name = "La_Plus_state_desc"
        Me.La_Plus_state_desc.Size = New System.Drawing.Size(180, 15)
        Me.La_Plus_state_desc.TabIndex = 4
        Me.La_Plus_state_desc.Text = "TimePlus"
        '
        'La_Plus_state
        '
        Me.La_Plus_state.Font = New System.Drawing.Font("Arial Rounded MT Bold", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.La_Plus_state.ForeColor = System.Drawing.Color.DimGray
        Me.La_Plus_state.Location = New System.Drawing.Point(19, 103)
        Me.La_Plus_state.Name = "La_Plus_state"
        Me.La_Plus_state.Size = New System.Drawing.Size(20, 22)
        Me.La_Plus_state.TabIndex = 3
        Me.La_Plus_state.Text = "x"
        '
        'La_Planner_state_desc
        '
        Me.La_Planner_state_desc.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.La_Planner_state_desc.ForeColor = System.Drawing.Color.DimGray
        Me.La_Planner_state_desc.Location = New System.Drawing.Point(64, 85)
        Me.La_Planner_state_desc.Name = "La_Planner_state_desc"
        Me.La_Planner_state_desc.Size = New System.Drawing.Size(180, 15)
        Me.La_Planner_state_desc.TabIndex = 2
        Me.La_Planner_state_desc.Text = "SmartPlanner"
        '
        'La_Planner_state
        '
        Me.La_Planner_state.Font = New System.Drawing.Font("Arial Rounded MT Bold", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.La_Planner_state.ForeColor = System.Drawing.Color.DimGray
        Me.La_Planner_state.Location = New System.Drawing.Point(19, 79)
        Me.La_Planner_state.Name = "La_Planner_state"
        Me.La_Planner_state.Size = New System.Drawing.Size(20, 22)
        Me.La_Planner_state.TabIndex = 1
        Me.La_Planner_state.Text = "x"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Dax-Regular", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(24, 26)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(45, 16)
        Me.Label34.TabIndex = 0
        Me.Label34.Text = "Stato"
        '
        'DebugModules
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(634, 619)
        Me.Controls.Add(Me.Panel10)
        Me.Controls.Add(Me.Pa_Debug_activate)
        Me.Name = "DebugModules"
        Me.Text = "DebugModules"
        Me.Pa_Debug_activate.ResumeLayout(False)
        Me.Pa_Debug_activate.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Pa_Debug_activate As Panel
    Friend WithEvents Bu_Debug_attiva_All As Button
    Friend WithEvents Bu_Debug_attiva_SmartAccessPro As Button
    Friend WithEvents Bu_Debug_attiva_SmartAccess As Button
    Friend WithEvents Bu_Debug_attiva_SmartSync As Button
    Friend WithEvents Bu_Debug_attiva_SmartExport_Pro As Button
    Friend WithEvents Bu_Debug_attiva_SmartExport As Button
    Friend WithEvents Bu_Debug_attiva_TimePro As Button
    Friend WithEvents Bu_Debug_attiva_TimePlus As Button
    Friend WithEvents Bu_Debug_attiva_SmartPlanner As Button
    Friend WithEvents Lb_Debug_Activate_Title As Label
    Friend WithEvents Panel10 As Panel
    Friend WithEvents Label32 As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents LA_SAPro_state_desc As Label
    Friend WithEvents La_SAPro_state As Label
    Friend WithEvents La_SA_state_desc As Label
    Friend WithEvents La_SA_state As Label
    Friend WithEvents La_Sync_state_desc As Label
    Friend WithEvents La_Sync_state As Label
    Friend WithEvents La_SEPro_state_desc As Label
    Friend WithEvents La_SEPro_state As Label
    Friend WithEvents La_SE_state_desc As Label
    Friend WithEvents La_SE_state As Label
    Friend WithEvents La_TPro_state_desc As Label
    Friend WithEvents La_TPro_state As Label
    Friend WithEvents La_Plus_state_desc As Label
    Friend WithEvents La_Plus_state As Label
    Friend WithEvents La_Planner_state_desc As Label
    Friend WithEvents La_Planner_state As Label
    Friend WithEvents Label34 As Label
End Class
