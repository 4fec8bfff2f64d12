Public Class frmInfo
    Private Sub frmInfo_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim yr_now As Integer

        ' The debug control appears only when the application runs in debug mode.
        dbg_balza.Visible = tscore.mdlComune.APP.Debug

        yr_now = Today.Year
        If yr_now < 2021 Then yr_now = 2021
        la_copyright.Text = String.Format("Copyright © 2017-{0} vendor.example - Tutti i diritti riservati", yr_now.ToString)

        If tscore.mdlComune.APP.Demo Then
            la_info_licenza.Text = "Licenza concessa in uso limitato a scopo dimostrativo"
        Else
            ' The account email is shown, upper-cased, only when it passes the address check;
            ' otherwise the label is emptied.
            If ToolKit.common.EmailAddressCheck(tscore.mdlComune.APP.Account.email, False) Then
                la_info_licenza.Text = String.Format("Licenza concessa in uso all'account  {0}", tscore.mdlComune.APP.Account.email.ToUpper)
            Else
                la_info_licenza.Text = ""
            End If
        End If

        ' Every capital N in the caption is replaced, so a caption "v. N" with version 2.3 becomes
        ' "v. 2.3 per Microsoft® Windows®".
        la_info_ver.Text = la_info_ver.Text.Replace("N", tscore.mdlComune.APP.GetVersion(False)) & " per Microsoft® Windows®"
        info_account.Visible = Not tscore.mdlComune.APP.Demo
    End Sub

    Sub scrivi_cod_azienda()
        ' An empty code clears the label rather than showing the sentence with no value.
        If tscore.mdlComune.APP.Account.cod.Length > 0 Then
            la_codice_azienda.Text = String.Format("Il vostro Codice Azienda lanneVex è {0}", tscore.mdlComune.APP.Account.cod.ToUpper)
        Else
            la_codice_azienda.Text = ""
        End If
    End Sub

    Private Sub dbg_balza_Click(sender As Object, e As EventArgs) Handles dbg_balza.Click

    End Sub

    Private Sub info_biometric_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles info_biometric.LinkClicked
        Try
            System.Diagnostics.Process.Start("https://service.vendor.example/informativa_acquisizione_biometrica.html")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub info_manual_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles info_manual.LinkClicked
        Try
            System.Diagnostics.Process.Start("https://service.vendor.example/TimeStudio/manual/")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub link_lannevex_eu_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles link_lannevex_eu.LinkClicked
        Try
            System.Diagnostics.Process.Start("https://www.vendor.example")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub info_account_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles info_account.LinkClicked
        Try
            ' The account and help addresses come from the application object rather than being
            ' fixed here.
            System.Diagnostics.Process.Start(tscore.mdlComune.APP.Account_page)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub info_help_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles info_help.LinkClicked
        Try
            System.Diagnostics.Process.Start(tscore.mdlComune.APP.Help_page)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Bu_Debug_Merge_Click(sender As Object, e As EventArgs) Handles Bu_Debug_Merge.Click
    End Sub
End Class
