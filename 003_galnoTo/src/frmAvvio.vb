''' <summary>
''' Start-up check shown by frmMain before the database opens: validates the stored licence token
''' with the web services and looks for a newer version, then closes itself with OK. WEBTOKEN
''' keeps the answer: "" no token to check, "!" no answer, "0" token revoked, else the confirmed
''' token.
''' </summary>
Public Class frmAvvio

    ''' <summary>A stored token of this PC is to be checked online (frmMain sets it with token state 1).</summary>
    Public validate_token As Boolean = False
    ''' <summary>The stored token (tok.tsd) as frmMain read it.</summary>
    Public validate_token_string As String = ""
    ''' <summary>Set by the "skipupdate" switch: no update check.</summary>
    Public skipUpdate As Boolean = False

    Private Sub frmAvvio_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If APP IsNot Nothing AndAlso APP.Icon IsNot Nothing Then Me.Icon = APP.Icon
        labVersione.Text = "Versione " & Application.ProductVersion
        labStato.Text = "Avvio in corso ..."
    End Sub

    Private Sub frmAvvio_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        bgAvvio.RunWorkerAsync()
    End Sub

    Private Sub bgAvvio_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgAvvio.DoWork
        If validate_token Then
            bgAvvio.ReportProgress(0, "Verifica della licenza ...")
            WEBTOKEN = CheckToken(validate_token_string)
        End If

        e.Result = ""
        If Not skipUpdate Then
            bgAvvio.ReportProgress(50, "Ricerca aggiornamenti ...")
            e.Result = CheckUpdate()
        End If
        bgAvvio.ReportProgress(100, "")
    End Sub

    ''' <summary>
    ''' Asks the services whether the token is still valid (check_my_license, the MD5 of the stored
    ''' token as frmAttiva sends it): "!" when there is no readable answer, "0" when the services
    ''' refuse it, else the token itself.
    ''' </summary>
    Private Function CheckToken(full_token As String) As String
        Try
            Dim url As String = "?o=" + System.Web.HttpUtility.UrlEncode("check_my_license") + "&pr=" + System.Web.HttpUtility.UrlEncode(APP.cod) + "&p=" + WebPW() + "&t=" & System.Web.HttpUtility.UrlEncode(SimpleMD5(full_token))
            Dim res As String = InviaWeb(ts_WebServices, url, True)
            Dim val As String = checkXMLval("val", res, 0, "")
            Console.WriteLine("frmAvvio - verifica token: " & If(res = "", "nessuna risposta", val))
            If Not IsNumeric(val) Then Return "!"
            If CInt(val) = 1 Then Return full_token
            Return "0"
        Catch ex As Exception
            Console.WriteLine("[Ex]frmAvvio.CheckToken: " & ex.Message)
            Return "!"
        End Try
    End Function

    ''' <summary>
    ''' Asks the services for a version newer than this one (check_update). Returns the new
    ''' version's page (&lt;url&gt;) when there is one, else "".
    ''' </summary>
    Private Function CheckUpdate() As String
        Try
            Dim url As String = "?o=" + System.Web.HttpUtility.UrlEncode("check_update") + "&pr=" + System.Web.HttpUtility.UrlEncode(APP.cod) + "&v=" + System.Web.HttpUtility.UrlEncode(APP.GetVersion(True)) + "&p=" + WebPW()
            Dim res As String = InviaWeb(ts_WebServices, url, True)
            If checkXMLval("val", res, 0, "") = "1" Then
                Return checkXMLval("url", res, 0, "") & "|" & checkXMLval("ver", res, 0, "")
            End If
        Catch ex As Exception
            Console.WriteLine("[Ex]frmAvvio.CheckUpdate: " & ex.Message)
        End Try
        Return ""
    End Function

    Private Sub bgAvvio_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles bgAvvio.ProgressChanged
        pbAvvio.Value = e.ProgressPercentage
        If CStr(e.UserState) <> "" Then labStato.Text = CStr(e.UserState)
    End Sub

    Private Sub bgAvvio_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgAvvio.RunWorkerCompleted
        Dim update As String = If(e.Error Is Nothing, CStr(e.Result), "")
        If update <> "" Then
            Dim parts() As String = update.Split("|"c)
            Dim msg As String = $"È disponibile una nuova versione dell'applicazione{If(parts(1) <> "", " (" & parts(1) & ")", "")}.{NL}{NL}Aprire la pagina di download?"
            If parts(0) <> "" AndAlso MessageBox.Show(msg, "Aggiornamento disponibile", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                Try
                    Process.Start(parts(0))
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Qualcosa è andato storto...")
                End Try
            End If
        End If
        DialogResult = DialogResult.OK
    End Sub

End Class
