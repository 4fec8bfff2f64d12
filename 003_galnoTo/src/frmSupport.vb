' Runs a support form with two request paths: an assistance email and a meeting request. Each send
' button first calls its own validation method. That method trims the inputs, colors the matching
' controls red or black and collects Italian error messages in Lb_AssistanceError. The mdlSupport
' call is made only when validation passes. Outside debug mode, the load handler replaces the
' whole form with a notice label, so none of the other handlers can be reached.
Imports tscore.mdlComune
Imports ToolKit.common

Public Class frmSupport
    Private Sub frmSupport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Controls.Clear removes every designed control, and the early Return skips the category
        ' preset.
        If APP.Debug = False Then
            Controls.Clear()
            Dim l As New Label With {.AutoSize = True, .Text = "L'area supporto sarà resa operativa con i prossimi aggiornamenti", .Font = Font}
            Controls.Add(l)
            Return
        End If
        ' Index 0 is the entry that validation treats as no category chosen.
        Cb_AssistanceCatagories.SelectedIndex = 0
    End Sub

    Private Sub Bu_AssistanceSend_Click(sender As Object, e As EventArgs) Handles Bu_AssistanceSend.Click
        If ControlsAssistanceValidate() Then
            Dim res As Boolean = mdlSupport.SendAssistanceEmail(Tb_AssistanceEmail.Text, Tb_AssistanceDescription.Text, Cb_AssistanceCatagories.Text)
            ' ClearAfter is called on the error label with 4 on both success and failure, before
            ' the result text is written.
            ClearAfter(Me, Lb_AssistanceError, 4)
            If res Then
                Lb_AssistanceError.ForeColor = Color.Green
                Lb_AssistanceError.Text = "Email Mandato con successo!"
                ' The email address is kept, so the user can send another request without typing
                ' it again.
                ClearAssistanceControls()
            Else
                Lb_AssistanceError.ForeColor = Color.Red
                Lb_AssistanceError.Text = "Email non e stato mandato!"
            End If
        End If
    End Sub
    Private Function ControlsAssistanceValidate() As Boolean
        Dim res As Boolean = True
        Dim Mess As String = ""
        Tb_AssistanceEmail.Text = Tb_AssistanceEmail.Text.Trim()
        Tb_AssistanceDescription.Text = Tb_AssistanceDescription.Text.Trim()
        ' The checks do not stop at the first failure: every field is tested so all errors are
        ' listed together, each ending with NL.
        If EmailAddressCheck(Tb_AssistanceEmail.Text, False) = False Then
            res = False
            Mess &= "Indirizzo Email non è valido!" & NL
            Lb_AssistanceEmail.ForeColor = Color.Red
        Else
            Lb_AssistanceEmail.ForeColor = Color.Black
        End If
        If String.IsNullOrEmpty(Tb_AssistanceDescription.Text) Then
            res = False
            Mess &= "Descriptione del problema è vuoto" & NL
            Lb_AssistanceDescription.ForeColor = Color.Red
        Else
            Lb_AssistanceDescription.ForeColor = Color.Black
        End If
        ' SelectedIndex 0 (the preset) and -1 (nothing selected) both fail, so only index 1 and
        ' above pass.
        If Cb_AssistanceCatagories.SelectedIndex < 1 Then
            res = False
            Mess &= "Catagoria non e stato selzionato" & NL
            Lb_AssistanceCatagories.ForeColor = Color.Red
        Else
            Lb_AssistanceCatagories.ForeColor = Color.Black
        End If
        If res = False Then
            Lb_AssistanceError.ForeColor = Color.Red
            Lb_AssistanceError.Text = Mess
            ClearAfter(Me, Lb_AssistanceError, 4)
        End If
        Return res
    End Function
    Private Sub ClearAssistanceControls()
        Tb_AssistanceDescription.Text = ""
        Cb_AssistanceCatagories.SelectedIndex = 0
    End Sub

    Private Function ControlsMeetingValidate() As Boolean
        Dim res As Boolean = True
        Dim Mess As String = ""
        Tb_MeetingAP.Text = Tb_MeetingAP.Text.Trim()
        Tb_MeetingEmail.Text = Tb_MeetingEmail.Text.Trim()
        If EmailAddressCheck(Tb_MeetingEmail.Text, False) = False Then
            res = False
            Mess &= "Indirizzo Email non è valido!" & NL
            Lb_MeetingEmail.ForeColor = Color.Red
        Else
            Lb_MeetingEmail.ForeColor = Color.Black
        End If
        If String.IsNullOrEmpty(Tb_MeetingAP.Text) Then
            res = False
            Mess &= "Perfavore inserire il Assistance Pack" & NL
            ' Unlike the other checks, this colors the text box itself, not a label.
            Tb_MeetingAP.ForeColor = Color.Red
        Else
            Tb_MeetingAP.ForeColor = Color.Black
        End If
        If res = False Then
            ' Meeting errors are written to the same label as assistance errors.
            Lb_AssistanceError.ForeColor = Color.Red
            Lb_AssistanceError.Text = Mess
            ClearAfter(Me, Lb_AssistanceError, 4)
        End If
        Return res
    End Function

    Private Sub Bu_MeetingTvQuick_Click(sender As Object, e As EventArgs) Handles Bu_MeetingTvQuick.Click

        MessageBox.Show("Not Implemented!!!! ♀☺☻♥♦♣♠•◘○○◘○◘♂▬♀♪♫☼►Q═‼3")
    End Sub

    Private Sub Bu_MeetingSend_Click(sender As Object, e As EventArgs) Handles Bu_MeetingSend.Click
        If ControlsMeetingValidate() = False Then Return
        Dim Meeting As Integer
        ' Meeting stays 0 (telephone) when neither button is checked, since an Integer starts at
        ' 0. If both were checked, the telephone line runs last and wins.
        If Rb_MeetingTeamViewer.Checked = True Then Meeting = 1
        If Rb_MeetingTelephone.Checked = True Then Meeting = 0

        ' Nothing from this call is shown to the user, so no success or failure text appears for
        ' meeting requests.
        mdlSupport.SendMeetingRequest(Tb_MeetingEmail.Text, Meeting)
    End Sub
End Class
