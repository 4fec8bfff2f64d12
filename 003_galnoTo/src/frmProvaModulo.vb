' Shows a trial offer dialog for a TS_Module; the caller fills the Friend fields with texts,
' picture and module before the form loads. The user can drag the window by its panel or labels,
' choose to try the module now (Yes result), open the module's shop address through the picture,
' or cancel and optionally save that the popup should not appear again.
Imports CModule
Imports tscore
Imports tscore.mdlComune

Public Class frmProvaModulo
    Friend text_to_show As String = ""
    Friend title_to_show As String = ""
    Friend titoletto_to_show As String = "PROVALO GRATUITAMENTE"
    Friend pict_to_show As Image = Nothing
    ''' <summary>
    ''' Must be set before showing the form, or Load closes it.
    ''' </summary>
    Friend trial_da_avviare As TS_Module = Nothing

#Region "Move Form around"
    Private drag As Boolean
    Private mousex As Integer
    Private mousey As Integer

    Private Sub frm_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp, pa_tutto.MouseUp, la_corpo.MouseUp, la_titolo.MouseUp, la_titoletto.MouseUp
        drag = False
    End Sub

    ''' <summary>
    ''' Stores the cursor's offset from the form's corner, e.g. cursor X 500 with Left 450 gives 50.
    ''' </summary>
    Private Sub frm_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown, pa_tutto.MouseDown, la_corpo.MouseDown, la_titolo.MouseDown, la_titoletto.MouseDown
        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    ''' <summary>
    ''' Keeps that offset while dragging: with offset 50, cursor X 600 puts Left at 550.
    ''' </summary>
    Private Sub frm_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove, pa_tutto.MouseMove, la_corpo.MouseMove, la_titolo.MouseMove, la_titoletto.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub
#End Region

    Private Sub frmProvaModulo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If IsNothing(trial_da_avviare) Then
            Me.Close()
        End If

        Me.Text = title_to_show
        Me.Icon = APP.Icon
        la_titolo.Text = title_to_show
        la_titoletto.Text = titoletto_to_show
        la_corpo.Text = text_to_show
        pb_prodotto.Image = pict_to_show
    End Sub

    Private Sub Annulla_Click(sender As Object, e As EventArgs) Handles Annulla.Click
        trial_da_avviare.trial_showPopup = False
        If cb_nascondi_avviso.Checked AndAlso Not IsNothing(trial_da_avviare) Then
            ' Persists the "don't show again" choice under the module's Cod so it survives
            ' restarts.
            IniCommands.Write(trial_da_avviare.Cod, "TrialPopup", CStr(False), "")
        End If

        Me.Close()
    End Sub

    Private Sub ll_provalo_ora_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles ll_provalo_ora.LinkClicked
        ' Setting DialogResult closes a modally shown form and hands Yes to the caller.
        Me.DialogResult = Windows.Forms.DialogResult.Yes
    End Sub

    Private Sub pb_prodotto_Click(sender As Object, e As EventArgs) Handles pb_prodotto.Click
        ' Any failure to open the shop address is discarded and the dialog stays open.
        Try
            Process.Start(trial_da_avviare.shop_url)
        Catch ex As Exception

        End Try
    End Sub
End Class
