<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSupport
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
        Me.Pa_Meeting = New System.Windows.Forms.Panel()
        Me.Lb_MeetingError = New System.Windows.Forms.Label()
        Me.Lb_MeetingAPLeft = New System.Windows.Forms.Label()
        Me.Lb_MeetingSend = New System.Windows.Forms.Label()
        Me.Bu_MeetingSend = New System.Windows.Forms.Button()
        Me.La_MeetingTvQuick = New System.Windows.Forms.Label()
        Me.Lb_MeetingRButtons = New System.Windows.Forms.Label()
        Me.Rb_MeetingTelephone = New System.Windows.Forms.RadioButton()
        Me.Rb_MeetingTeamViewer = New System.Windows.Forms.RadioButton()
        Me.Bu_MeetingTvQuick = New System.Windows.Forms.Button()
        Me.Tb_MeetingEmail = New System.Windows.Forms.TextBox()
        Me.Lb_MeetingEmail = New System.Windows.Forms.Label()
        Me.Lb_MeetingAP = New System.Windows.Forms.Label()
        Me.Tb_MeetingAP = New System.Windows.Forms.TextBox()
        Me.Lb_MeetingHeader = New System.Windows.Forms.Label()
        Me.Pa_Assistance = New System.Windows.Forms.Panel()
        Me.Lb_AssistanceError = New System.Windows.Forms.Label()
        Me.Lb_AssistanceButton = New System.Windows.Forms.Label()
        Me.Bu_AssistanceSend = New System.Windows.Forms.Button()
        Me.Tb_AssistanceEmail = New System.Windows.Forms.TextBox()
        Me.Lb_AssistanceEmail = New System.Windows.Forms.Label()
        Me.Lb_AssistanceCatagories = New System.Windows.Forms.Label()
        Me.Lb_AssistanceDescription = New System.Windows.Forms.Label()
        Me.Tb_AssistanceDescription = New System.Windows.Forms.TextBox()
        Me.Cb_AssistanceCatagories = New System.Windows.Forms.ComboBox()
        Me.Lb_AssistanceHeader = New System.Windows.Forms.Label()
        Me.Pa_Meeting.SuspendLayout()
        Me.Pa_Assistance.SuspendLayout()
        Me.SuspendLayout()
        '
        'Pa_Meeting
        '
        Me.Pa_Meeting.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.Pa_Meeting.Controls.Add(Me.Lb_MeetingError)
        Me.Pa_Meeting.Controls.Add(Me.Lb_MeetingAPLeft)
        Me.Pa_Meeting.Controls.Add(Me.Lb_MeetingSend)
        Me.Pa_Meeting.Controls.Add(Me.Bu_MeetingSend)
        Me.Pa_Meeting.Controls.Add(Me.La_MeetingTvQuick)
        Me.Pa_Meeting.Controls.Add(Me.Lb_MeetingRButtons)
        Me.Pa_Meeting.Controls.Add(Me.Rb_MeetingTelephone)
        Me.Pa_Meeting.Controls.Add(Me.Rb_MeetingTeamViewer)
        Me.Pa_Meeting.Controls.Add(Me.Bu_MeetingTvQuick)
        Me.Pa_Meeting.Controls.Add(Me.Tb_MeetingEmail)
        Me.Pa_Meeting.Controls.Add(Me.Lb_MeetingEmail)
        Me.Pa_Meeting.Controls.Add(Me.Lb_MeetingAP)
        Me.Pa_Meeting.Controls.Add(Me.Tb_MeetingAP)
        Me.Pa_Meeting.Controls.Add(Me.Lb_MeetingHeader)
        Me.Pa_Meeting.Location = New System.Drawing.Point(13, 239)
        Me.Pa_Meeting.Name = "Pa_Meeting"
        Me.Pa_Meeting.Size = New System.Drawing.Size(891, 200)
        Me.Pa_Meeting.TabIndex = 5
        '
        'Lb_MeetingError
        '
        Me.Lb_MeetingError.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_MeetingError.ForeColor = System.Drawing.Color.Red
        Me.Lb_MeetingError.Location = New System.Drawing.Point(212, 19)
        Me.Lb_MeetingError.Name = "Lb_MeetingError"
        Me.Lb_MeetingError.Size = New System.Drawing.Size(483, 73)
        Me.Lb_MeetingError.TabIndex = 23
        Me.Lb_MeetingError.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lb_MeetingAPLeft
        '
        Me.Lb_MeetingAPLeft.AutoSize = True
        Me.Lb_MeetingAPLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_MeetingAPLeft.Location = New System.Drawing.Point(19, 165)
        Me.Lb_MeetingAPLeft.Name = "Lb_MeetingAPLeft"
        Me.Lb_MeetingAPLeft.Size = New System.Drawing.Size(43, 20)
        Me.Lb_MeetingAPLeft.TabIndex = 22
        Me.Lb_MeetingAPLeft.Text = "AP - "
        '
        'Lb_MeetingSend
        '
        Me.Lb_MeetingSend.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lb_MeetingSend.AutoSize = True
        Me.Lb_MeetingSend.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_MeetingSend.Location = New System.Drawing.Point(809, 106)
        Me.Lb_MeetingSend.Name = "Lb_MeetingSend"
        Me.Lb_MeetingSend.Size = New System.Drawing.Size(42, 20)
        Me.Lb_MeetingSend.TabIndex = 21
        Me.Lb_MeetingSend.Text = "Invia"
        '
        'Bu_MeetingSend
        '
        Me.Bu_MeetingSend.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Bu_MeetingSend.BackgroundImage = My.Resources.Resources.send_128x128
        Me.Bu_MeetingSend.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Bu_MeetingSend.Location = New System.Drawing.Point(810, 127)
        Me.Bu_MeetingSend.Name = "Bu_MeetingSend"
        Me.Bu_MeetingSend.Size = New System.Drawing.Size(64, 64)
        Me.Bu_MeetingSend.TabIndex = 20
        Me.Bu_MeetingSend.UseVisualStyleBackColor = True
        '
        'La_MeetingTvQuick
        '
        Me.La_MeetingTvQuick.AutoSize = True
        Me.La_MeetingTvQuick.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.La_MeetingTvQuick.Location = New System.Drawing.Point(701, 16)
        Me.La_MeetingTvQuick.Name = "La_MeetingTvQuick"
        Me.La_MeetingTvQuick.Size = New System.Drawing.Size(103, 54)
        Me.La_MeetingTvQuick.TabIndex = 19
        Me.La_MeetingTvQuick.Text = "Avvia " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "TeamViewer" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "QuickSupport"
        Me.La_MeetingTvQuick.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lb_MeetingRButtons
        '
        Me.Lb_MeetingRButtons.AutoSize = True
        Me.Lb_MeetingRButtons.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_MeetingRButtons.Location = New System.Drawing.Point(393, 143)
        Me.Lb_MeetingRButtons.Name = "Lb_MeetingRButtons"
        Me.Lb_MeetingRButtons.Size = New System.Drawing.Size(192, 20)
        Me.Lb_MeetingRButtons.TabIndex = 16
        Me.Lb_MeetingRButtons.Text = "Tipo di intervento richiesto"
        '
        'Rb_MeetingTelephone
        '
        Me.Rb_MeetingTelephone.AutoSize = True
        Me.Rb_MeetingTelephone.Location = New System.Drawing.Point(515, 167)
        Me.Rb_MeetingTelephone.Name = "Rb_MeetingTelephone"
        Me.Rb_MeetingTelephone.Size = New System.Drawing.Size(83, 20)
        Me.Rb_MeetingTelephone.TabIndex = 15
        Me.Rb_MeetingTelephone.Text = "Telefonico"
        Me.Rb_MeetingTelephone.UseVisualStyleBackColor = True
        '
        'Rb_MeetingTeamViewer
        '
        Me.Rb_MeetingTeamViewer.AutoSize = True
        Me.Rb_MeetingTeamViewer.Checked = True
        Me.Rb_MeetingTeamViewer.Location = New System.Drawing.Point(408, 167)
        Me.Rb_MeetingTeamViewer.Name = "Rb_MeetingTeamViewer"
        Me.Rb_MeetingTeamViewer.Size = New System.Drawing.Size(96, 20)
        Me.Rb_MeetingTeamViewer.TabIndex = 13
        Me.Rb_MeetingTeamViewer.TabStop = True
        Me.Rb_MeetingTeamViewer.Text = "TeamViewer"
        Me.Rb_MeetingTeamViewer.UseVisualStyleBackColor = True
        '
        'Bu_MeetingTvQuick
        '
        Me.Bu_MeetingTvQuick.BackgroundImage = My.Resources.Resources.Team_Viewer_icon
        Me.Bu_MeetingTvQuick.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Bu_MeetingTvQuick.Location = New System.Drawing.Point(810, 12)
        Me.Bu_MeetingTvQuick.Name = "Bu_MeetingTvQuick"
        Me.Bu_MeetingTvQuick.Size = New System.Drawing.Size(64, 64)
        Me.Bu_MeetingTvQuick.TabIndex = 12
        Me.Bu_MeetingTvQuick.UseVisualStyleBackColor = True
        '
        'Tb_MeetingEmail
        '
        Me.Tb_MeetingEmail.Location = New System.Drawing.Point(22, 115)
        Me.Tb_MeetingEmail.Name = "Tb_MeetingEmail"
        Me.Tb_MeetingEmail.Size = New System.Drawing.Size(235, 22)
        Me.Tb_MeetingEmail.TabIndex = 11
        '
        'Lb_MeetingEmail
        '
        Me.Lb_MeetingEmail.AutoSize = True
        Me.Lb_MeetingEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_MeetingEmail.Location = New System.Drawing.Point(19, 92)
        Me.Lb_MeetingEmail.Name = "Lb_MeetingEmail"
        Me.Lb_MeetingEmail.Size = New System.Drawing.Size(212, 20)
        Me.Lb_MeetingEmail.TabIndex = 10
        Me.Lb_MeetingEmail.Text = "Indirizzo email per la risposta"
        '
        'Lb_MeetingAP
        '
        Me.Lb_MeetingAP.AutoSize = True
        Me.Lb_MeetingAP.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_MeetingAP.Location = New System.Drawing.Point(19, 143)
        Me.Lb_MeetingAP.Name = "Lb_MeetingAP"
        Me.Lb_MeetingAP.Size = New System.Drawing.Size(290, 20)
        Me.Lb_MeetingAP.TabIndex = 8
        Me.Lb_MeetingAP.Text = "Inserire il vostro codice Assistance Pack"
        '
        'Tb_MeetingAP
        '
        Me.Tb_MeetingAP.Location = New System.Drawing.Point(62, 164)
        Me.Tb_MeetingAP.Name = "Tb_MeetingAP"
        Me.Tb_MeetingAP.Size = New System.Drawing.Size(289, 22)
        Me.Tb_MeetingAP.TabIndex = 9
        '
        'Lb_MeetingHeader
        '
        Me.Lb_MeetingHeader.AutoSize = True
        Me.Lb_MeetingHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_MeetingHeader.Location = New System.Drawing.Point(18, 17)
        Me.Lb_MeetingHeader.Name = "Lb_MeetingHeader"
        Me.Lb_MeetingHeader.Size = New System.Drawing.Size(188, 25)
        Me.Lb_MeetingHeader.TabIndex = 8
        Me.Lb_MeetingHeader.Text = "Prenota Intervento"
        '
        'Pa_Assistance
        '
        Me.Pa_Assistance.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.Pa_Assistance.Controls.Add(Me.Lb_AssistanceError)
        Me.Pa_Assistance.Controls.Add(Me.Lb_AssistanceButton)
        Me.Pa_Assistance.Controls.Add(Me.Bu_AssistanceSend)
        Me.Pa_Assistance.Controls.Add(Me.Tb_AssistanceEmail)
        Me.Pa_Assistance.Controls.Add(Me.Lb_AssistanceEmail)
        Me.Pa_Assistance.Controls.Add(Me.Lb_AssistanceCatagories)
        Me.Pa_Assistance.Controls.Add(Me.Lb_AssistanceDescription)
        Me.Pa_Assistance.Controls.Add(Me.Tb_AssistanceDescription)
        Me.Pa_Assistance.Controls.Add(Me.Cb_AssistanceCatagories)
        Me.Pa_Assistance.Controls.Add(Me.Lb_AssistanceHeader)
        Me.Pa_Assistance.Location = New System.Drawing.Point(13, 12)
        Me.Pa_Assistance.Name = "Pa_Assistance"
        Me.Pa_Assistance.Size = New System.Drawing.Size(891, 208)
        Me.Pa_Assistance.TabIndex = 4
        '
        'Lb_AssistanceError
        '
        Me.Lb_AssistanceError.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_AssistanceError.ForeColor = System.Drawing.Color.Red
        Me.Lb_AssistanceError.Location = New System.Drawing.Point(231, 8)
        Me.Lb_AssistanceError.Name = "Lb_AssistanceError"
        Me.Lb_AssistanceError.Size = New System.Drawing.Size(533, 60)
        Me.Lb_AssistanceError.TabIndex = 9
        Me.Lb_AssistanceError.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lb_AssistanceButton
        '
        Me.Lb_AssistanceButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lb_AssistanceButton.AutoSize = True
        Me.Lb_AssistanceButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_AssistanceButton.Location = New System.Drawing.Point(808, 115)
        Me.Lb_AssistanceButton.Name = "Lb_AssistanceButton"
        Me.Lb_AssistanceButton.Size = New System.Drawing.Size(42, 20)
        Me.Lb_AssistanceButton.TabIndex = 8
        Me.Lb_AssistanceButton.Text = "Invia"
        '
        'Bu_AssistanceSend
        '
        Me.Bu_AssistanceSend.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Bu_AssistanceSend.BackgroundImage = My.Resources.Resources.send_128x128
        Me.Bu_AssistanceSend.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Bu_AssistanceSend.Location = New System.Drawing.Point(810, 136)
        Me.Bu_AssistanceSend.Name = "Bu_AssistanceSend"
        Me.Bu_AssistanceSend.Size = New System.Drawing.Size(64, 64)
        Me.Bu_AssistanceSend.TabIndex = 7
        Me.Bu_AssistanceSend.UseVisualStyleBackColor = True
        '
        'Tb_AssistanceEmail
        '
        Me.Tb_AssistanceEmail.Location = New System.Drawing.Point(397, 91)
        Me.Tb_AssistanceEmail.Name = "Tb_AssistanceEmail"
        Me.Tb_AssistanceEmail.Size = New System.Drawing.Size(235, 22)
        Me.Tb_AssistanceEmail.TabIndex = 6
        '
        'Lb_AssistanceEmail
        '
        Me.Lb_AssistanceEmail.AutoSize = True
        Me.Lb_AssistanceEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_AssistanceEmail.Location = New System.Drawing.Point(394, 68)
        Me.Lb_AssistanceEmail.Name = "Lb_AssistanceEmail"
        Me.Lb_AssistanceEmail.Size = New System.Drawing.Size(212, 20)
        Me.Lb_AssistanceEmail.TabIndex = 5
        Me.Lb_AssistanceEmail.Text = "Indirizzo email per la risposta"
        '
        'Lb_AssistanceCatagories
        '
        Me.Lb_AssistanceCatagories.AutoSize = True
        Me.Lb_AssistanceCatagories.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_AssistanceCatagories.Location = New System.Drawing.Point(19, 68)
        Me.Lb_AssistanceCatagories.Name = "Lb_AssistanceCatagories"
        Me.Lb_AssistanceCatagories.Size = New System.Drawing.Size(179, 20)
        Me.Lb_AssistanceCatagories.TabIndex = 4
        Me.Lb_AssistanceCatagories.Text = "Selezionare la categoria"
        '
        'Lb_AssistanceDescription
        '
        Me.Lb_AssistanceDescription.AutoSize = True
        Me.Lb_AssistanceDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_AssistanceDescription.Location = New System.Drawing.Point(19, 116)
        Me.Lb_AssistanceDescription.Name = "Lb_AssistanceDescription"
        Me.Lb_AssistanceDescription.Size = New System.Drawing.Size(311, 20)
        Me.Lb_AssistanceDescription.TabIndex = 3
        Me.Lb_AssistanceDescription.Text = "Descrizione del problema o quesito tecnico" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Tb_AssistanceDescription
        '
        Me.Tb_AssistanceDescription.Location = New System.Drawing.Point(22, 137)
        Me.Tb_AssistanceDescription.Multiline = True
        Me.Tb_AssistanceDescription.Name = "Tb_AssistanceDescription"
        Me.Tb_AssistanceDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Tb_AssistanceDescription.Size = New System.Drawing.Size(610, 61)
        Me.Tb_AssistanceDescription.TabIndex = 2
        '
        'Cb_AssistanceCatagories
        '
        Me.Cb_AssistanceCatagories.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_AssistanceCatagories.FormattingEnabled = True
        Me.Cb_AssistanceCatagories.Items.AddRange(New Object() {"Seleziona...", "Gestione Utenti e Reparti", "Gestione Dispositivi", "Reportistica", "Pianificazioni e Assenze", "Regole e Profili", "Licenze", "Informazioni Generiche"})
        Me.Cb_AssistanceCatagories.Location = New System.Drawing.Point(22, 89)
        Me.Cb_AssistanceCatagories.Name = "Cb_AssistanceCatagories"
        Me.Cb_AssistanceCatagories.Size = New System.Drawing.Size(203, 24)
        Me.Cb_AssistanceCatagories.TabIndex = 1
        '
        'Lb_AssistanceHeader
        '
        Me.Lb_AssistanceHeader.AutoSize = True
        Me.Lb_AssistanceHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_AssistanceHeader.Location = New System.Drawing.Point(18, 16)
        Me.Lb_AssistanceHeader.Name = "Lb_AssistanceHeader"
        Me.Lb_AssistanceHeader.Size = New System.Drawing.Size(200, 25)
        Me.Lb_AssistanceHeader.TabIndex = 0
        Me.Lb_AssistanceHeader.Text = "Richiedi Assistenza"
        '
        'frmSupport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(913, 464)
        Me.Controls.Add(Me.Pa_Meeting)
        Me.Controls.Add(Me.Pa_Assistance)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmSupport"
        Me.Text = "frmSupport"
        Me.Pa_Meeting.ResumeLayout(False)
        Me.Pa_Meeting.PerformLayout()
        Me.Pa_Assistance.ResumeLayout(False)
        Me.Pa_Assistance.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Pa_Meeting As Panel
    Friend WithEvents Lb_MeetingAPLeft As Label
    Friend WithEvents Lb_MeetingSend As Label
    Friend WithEvents Bu_MeetingSend As Button
    Friend WithEvents La_MeetingTvQuick As Label
    Friend WithEvents Lb_MeetingRButtons As Label
    Friend WithEvents Rb_MeetingTelephone As RadioButton
    Friend WithEvents Rb_MeetingTeamViewer As RadioButton
    Friend WithEvents Bu_MeetingTvQuick As Button
    Friend WithEvents Tb_MeetingEmail As TextBox
    Friend WithEvents Lb_MeetingEmail As Label
    Friend WithEvents Lb_MeetingAP As Label
    Friend WithEvents Tb_MeetingAP As TextBox
    Friend WithEvents Lb_MeetingHeader As Label
    Friend WithEvents Pa_Assistance As Panel
    Friend WithEvents Lb_AssistanceButton As Label
    Friend WithEvents Bu_AssistanceSend As Button
    Friend WithEvents Tb_AssistanceEmail As TextBox
    Friend WithEvents Lb_AssistanceEmail As Label
    Friend WithEvents Lb_AssistanceCatagories As Label
    Friend WithEvents Lb_AssistanceDescription As Label
    Friend WithEvents Tb_AssistanceDescription As TextBox
    Friend WithEvents Cb_AssistanceCatagories As ComboBox
    Friend WithEvents Lb_AssistanceHeader As Label
    Friend WithEvents Lb_AssistanceError As Label
    Friend WithEvents Lb_MeetingError As Label
End Class
