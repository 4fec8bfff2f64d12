' Shows the result of creating or updating a remote cloud profile: the company code, profile
' number, username and password, with links to the cloud portal and the module's purchase page,
' and a button that emails the credentials. The caller sets profile before the form loads. Load
' fills the labels and appends the profile to cloud_site, which both portal handlers then open.
' Without a profile, the form shows only a generic title and the company-level link.
Imports System.Web
Imports tscore.mdlComune
Imports ToolKit.common

Public Class dlgProfiloCreato

    ''' <summary>
    ''' Left as Nothing, the form opens in generic info mode; when set, it must be assigned before
    ''' Load runs, because Load reads it only once.
    ''' </summary>
    Friend profile As tscore.mdlCloud.ts_web_profile = Nothing   ' profilo da mostrare

    ' cloud site url
    Dim cloud_site As String = "https://www.cloudservices.example/index.php?company=" & HttpUtility.UrlEncode(APP.Account.cod)


    Private Sub dlgProfiloCreato_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' imposta l'icona dell'applicazione
        Me.Icon = IconFromBitmap(My.Resources.user_export)

        ' azienda
        la_codice_azienda.Text = APP.Account.cod

        ' pannello dell'avviso servizio inattivo
        pa_servizio_inattivo.Visible = Not APP.Services.SmartAccess.valid


        ' The early return hides the data panel and leaves cloud_site with only the company
        ' parameter, so the portal links open the company page, not a profile page.
        If IsNothing(profile) Then
            ' nessun dato di profilo da mostrare
            la_titolone.Text = "SmartAccess Cloud Service"
            la_titolino.Text = "Gestione profili remoti per lanneVex Time Studio"
            pa_dati.Visible = False
            Return

        End If


        ' mostra i dati del profilo
        ' ( utilizzato con modulo della gestione profili remoti )

        la_titolone.Text = "CONGRATULAZIONI !"
        pa_dati.Visible = True

        ' numero di profilo
        la_profilo_number.Text = profile.pro_usernumber.ToString

        ' uid profilo
        la_profilo_user.Text = profile.pro_username

        ' componi l'url
        cloud_site &= String.Format("&profile={0}", HttpUtility.UrlEncode(profile.pro_username))

        ' password
        If profile.pro_password = "" Then
            la_password.Text = "(invariata)"
            la_titolino.Text = "PROFILO REMOTO AGGIORNATO CON SUCCESSO"
        Else
            la_password.Text = profile.pro_password
            la_titolino.Text = "PROFILO REMOTO CREATO CON SUCCESSO"
        End If

    End Sub

    ''' <summary>
    ''' Opens cloud_site through the shell. Any failure to start it, such as no URL handler, is
    ''' shown as an error box instead of propagating.
    ''' </summary>
    Private Sub ll_portale_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles ll_portale.LinkClicked

        ' visita il sito del cloud
        Try
            Process.Start(cloud_site)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Same action as the portal link label, so both always open the same address.
    ''' </summary>
    Private Sub pb_browser_Click(sender As Object, e As EventArgs) Handles pb_browser.Click

        ' visita il sito del cloud
        Try
            Process.Start(cloud_site)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub quit_Click(sender As Object, e As EventArgs) Handles quit.Click

        ' chiude la finestra
        Close()

    End Sub

    Private Sub ll_acquista_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles ll_acquista.LinkClicked

        ' mostra pagina di acquisto del modulo
        Try
            ' The purchase address comes from the module definition, not from cloud_site.
            Dim mod_pro_SmartAccess As tscore.TS_Module = APP.Mods.SmartAccess_Pro
            Process.Start(mod_pro_SmartAccess.shop_url)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Qualcosa è andato storto...")
        End Try


    End Sub

    ''' <summary>
    ''' Reads profile's fields, so it relies on the form having been loaded with a profile.
    ''' </summary>
    Private Sub bu_send_email_Click(sender As Object, e As EventArgs) Handles bu_send_email.Click

        ' invia per email le credenziali del profilo remoto
        ' input input destinatario
        Dim email_to_valid As Boolean = False
        Dim email_get_ok As Boolean = False
        Dim email_to As String = ""
        Dim questionstring As String = "Digitare l'indirizzo email di destinazione"
        Dim warningstring As String = ""
        ' Prompts again until the input is valid or empty. For example, typing "abc" reopens the
        ' box with "abc" prefilled and the warning prepended. Cancel or a blank entry returns ""
        ' and ends with nothing sent.
        While email_to_valid = False
            email_to = Trim(InputBox(warningstring & questionstring, "Email Destinatario", email_to))
            If email_to = "" Then
                email_to_valid = True 'Se clicco su annulla
                Exit While

            ElseIf Not EmailAddressCheck(email_to, False) Then
                warningstring = "L'indirizzo inserito non è valido!" & NL & NL
            Else
                email_to_valid = True
                email_get_ok = True
            End If
        End While

        ' invio email
        If email_get_ok Then
            Dim mail As New tscore.mdlCloud.ts_web_send_mail()
            mail.MailTo.Add(New CModule.mail_address(email_to, ""))
            mail.MailFrom = New CModule.mail_address("profiles@cloudservices.example", "lanneVex Cloud Services")
            mail.MailSubject = "lanneVex Cloud Services - Il tuo profilo"
            mail.MailBody = My.Resources.email_profilo_cloud
            ' Values shown in the HTML body are HTML-encoded. The [$URL_...] placeholders are
            ' URL-encoded because they go into link query strings. On an update, [$PASSWORD]
            ' becomes empty.
            mail.MailBody = mail.MailBody.Replace("[$AZIENDA]", HttpUtility.HtmlEncode(APP.Account.cod))
            mail.MailBody = mail.MailBody.Replace("[$NUM_PROFILO]", HttpUtility.HtmlEncode(profile.pro_usernumber))
            mail.MailBody = mail.MailBody.Replace("[$USERNAME]", HttpUtility.HtmlEncode(profile.pro_username))
            mail.MailBody = mail.MailBody.Replace("[$PASSWORD]", HttpUtility.HtmlEncode(profile.pro_password))
            mail.MailBody = mail.MailBody.Replace("[$URL_COMPANY]", HttpUtility.UrlEncode(APP.Account.cod))
            mail.MailBody = mail.MailBody.Replace("[$URL_PROFILE]", HttpUtility.UrlEncode(profile.pro_username))
            ' Send reports success as a Boolean, so a failed send only shows a warning and is not
            ' retried.
            If mail.Send Then 'Se l'invio è andato bene
                MessageBox.Show("Dati di accesso inviati correttamente al seguente indirizzo:" & NL & NL & email_to, "Fatto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else 'Se l'invio è fallito
                MessageBox.Show("Invio fallito", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If

    End Sub
End Class
