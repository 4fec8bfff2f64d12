Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Security
Imports System.Web

Imports galnoTo.tscore.mdlTS
Imports galnoTo.tscore.mdlCloud
Imports ToolKit
Imports CModule

Imports galnoTo.tscore

Public Class frmAttiva
    Friend stato_token As Integer = 0

    Dim Licenza As String = ""
    Dim Token As String = ""

    Private Declare Auto Function SendMessage Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, <MarshalAs(UnmanagedType.LPWStr)> ByVal lParam As String) As Integer


    Private drag As Boolean
    Private mousex, mousey As Integer
    Private Sub frmPwd_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp, pDati.MouseUp, labLoading.MouseUp, lAvviso.MouseUp, pEmail.MouseUp, lAvvisiEmail.MouseUp, pictAttiva_Benvenuto.MouseUp, pTrial.MouseUp, labTrial_2.MouseUp, labTrial_1.MouseUp
        drag = False
    End Sub

    Private Sub frmPwd_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown, pDati.MouseDown, labLoading.MouseDown, lAvviso.MouseDown, pEmail.MouseDown, lAvvisiEmail.MouseDown, pictAttiva_Benvenuto.MouseDown, pTrial.MouseDown, labTrial_2.MouseDown, labTrial_1.MouseDown
        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub frmPwd_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove, pDati.MouseMove, labLoading.MouseMove, lAvviso.MouseMove, pEmail.MouseMove, lAvvisiEmail.MouseMove, pictAttiva_Benvenuto.MouseMove, pTrial.MouseMove, labTrial_2.MouseMove, labTrial_1.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub frmStart_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = APP.Icon

        Control.CheckForIllegalCrossThreadCalls = False

        'Bisogna assicurarsi che esista la chiave tramite file .tsd
        syncTSD(Folder.App, "mvc.tsd", ToJson(Of ModuleValidationController)(New ModuleValidationController(APP.PCTOKEN), Nothing))

        'Bisogna assicurarsi che ci sia una account.tsd, ma deve essere vuoto!
        FileWrite(Folder.App & "acu.tsd", APP.toAES(""), False, False)

        APP.Account = New TS_Account

        debug_start.Visible = APP.Debug

        lAvviso.Text = ""
        lAvvisiEmail.Text = ""

        'Forma predefinita dipendendo dal tipo di attivazione che verra' richiesta!
        pDati.Width = 396
        pDati.Height = 209
        pDati.Location = New Point(12, 179)

        pEmail.Width = pDati.Width
        pEmail.Height = pDati.Height + 33
        pEmail.Location = New Point(pDati.Location.X, pDati.Location.Y - 33)

        pEmail.Visible = False

        labLoading.Location = New Point(Me.Width \ 2 - labLoading.Width \ 2 - 5, Me.Height - labLoading.Height - 20)
        labLoading.SendToBack()

        'Verifichiamo che sia disponibile un trial
        APP.Unlicensed_Trial.Check()
        DrawTrial()

        If stato_token = 2 Then
            lAvviso.Text = "Licenza scaduta, ripetere l'attivazione"
        End If

        labLoading.Visible = False
        pDati.Visible = True
        pTrial.Visible = pDati.Visible And pTrial.Tag.ToString = "1"
    End Sub

    Private Sub tKey_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tKey1.KeyPress, tKey2.KeyPress, tKey3.KeyPress

        If Not TrapKey(Asc(e.KeyChar)) Then
            If sender.name = tKey1.Name Then
                If tKey1.Text.Length = 3 Then
                    tKey2.SelectAll()
                    tKey2.Focus()
                End If
            End If

            If sender.name = tKey2.Name Then
                If tKey2.Text.Length = 3 Then
                    tKey3.SelectAll()
                    tKey3.Focus()
                End If
            End If

            If sender.name = tKey3.Name Then
                If tKey3.Text.Length = 3 Then
                    Attiva.Focus()
                End If
            End If
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub tKey_KeyUp(sender As Object, e As KeyEventArgs) Handles tKey1.KeyUp, tKey2.KeyUp, tKey3.KeyUp
        Dim chiave As String = Trim(tKey1.Text) & Trim(tKey2.Text) & Trim(tKey3.Text)

        Attiva.Enabled = chiave.Length > 0
    End Sub

    Private Sub quit_Click(sender As Object, e As EventArgs) Handles quit.Click
        quit.Enabled = False
        pDati.Enabled = False
        pEmail.Enabled = False
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub DrawTrial()
        pTrial.Visible = APP.Unlicensed_Trial.startabile

        If pTrial.Visible Then
            pTrial.Tag = "1"

            If Not APP.Unlicensed_Trial.started Then
                trial_start.Enabled = True
                labTrial_1.Text = "Inizia il tuo periodo di prova gratuita"
                labTrial_2.Text = "Giorni disponibili: " & APP.Unlicensed_Trial.maxGiorni

                trial_start.Tag = "0"
            Else
                If Not APP.Unlicensed_Trial.expired Then
                    trial_start.Enabled = True
                    labTrial_1.Text = "Continua il tuo periodo di prova gratuita"
                    labTrial_2.Text = "Giorni disponibili: " & APP.Unlicensed_Trial.giorniTrialResidui

                    trial_start.Tag = "1"
                Else
                    trial_start.Enabled = False
                    labTrial_1.Text = "Il periodo di prova gratuita è terminato" & NL & NL & "Visita il sito www.produttore.example" & NL & "per ottenere la tua licenza"
                    labTrial_2.Text = "Giorni disponibili: 0"
                    labTrial_2.ForeColor = System.Drawing.Color.Brown
                    trial_start.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray

                    trial_start.Tag = "2"
                End If

            End If
        End If
    End Sub

    Private Sub trial_start_Click(sender As Object, e As EventArgs) Handles trial_start.Click
        If trial_start.Tag.ToString = "0" Then
            Dim entry_005_A As String = Format(Today, "yyyyMMdd") & "001"

            FileWrite(Folder.App & "t005.tsd", APP.toAES(entry_005_A), False, False)
        End If

        APP.Demo = True

        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub Attiva_Click(sender As Object, e As EventArgs) Handles Attiva.Click
        Dim Params As Object()
        Dim ActivatorRequest As json_activator_request

        lAvviso.Text = ""

        tKey1.Text = Trim(tKey1.Text)
        tKey2.Text = Trim(tKey2.Text)
        tKey3.Text = Trim(tKey3.Text)

        Licenza = tKey1.Text & tKey2.Text & tKey3.Text

        If (Licenza.Length <> 12) Or (Not IsNumeric(Licenza)) Then
            MessageBox.Show("Digitare correttamente la licenza!", "Attenzione!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            tKey1.Focus()
            Exit Sub
        End If

        If pa_BD1.Tag = "1" AndAlso pa_BD2.Tag = "1" AndAlso pa_BD3.Tag = "1" Then
            If Licenza.IndexOf(Date.Today.ToString("yyMMdd")) >= 0 Then
                '!!! ATTENZIONE !!!
                '--------------'
                'Da qui i comandi per il rebuid del database'

                Try
                    Dim mCmd As String = InputBox("Command?").ToLower()

                    Select Case mCmd
                        Case "demo"
                            Dim identityFolder = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\SystemSpooling\Identity\"

                            If IO.Directory.Exists(Folder.App) And IO.Directory.Exists(identityFolder) Then
                                If IO.File.Exists(Folder.App & "ols.tsd") Then IO.File.Delete(Folder.App & "ols.tsd")
                                If IO.File.Exists(Folder.App & "t005.tsd") Then IO.File.Delete(Folder.App & "t005.tsd")

                                If IO.File.Exists(identityFolder & cryption("ols.tsd")) Then IO.File.Delete(identityFolder & cryption("ols.tsd"))

                                If IO.File.Exists(identityFolder & cryption("t005.tsd")) Then IO.File.Delete(identityFolder & cryption("t005.tsd"))
                            End If

                        Case "db"
                            APP.Database.Load()
                            mysql.ConnectionString = APP.Database.GetConnectionString()

                            Dim cmd As String = "Select DISTINCT `TABLE_NAME` FROM INFORMATION_SCHEMA.`COLUMNS` Where TABLE_SCHEMA = @DataBaseName;"
                            Dim conn As New MySql.Data.MySqlClient.MySqlConnection(mysql.ConnectionString)
                            Dim rd As MySql.Data.MySqlClient.MySqlDataReader = mysql.Reader(cmd, conn, APP.Database.Name)

                            Dim DROP As String = "Drop Table "

                            If ToolKit.extensions.IsValid(rd) Then
                                While rd.Read
                                    Me.BillyDrop(DROP & rd("TABLE_NAME").ToString)
                                End While
                            End If

                    End Select
                Catch ex As Exception
                    MessageBox.Show("Command failed!", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

                End
            End If
        End If

        ActivatorRequest = New json_activator_request("check_key_extended")

        ActivatorRequest.ts_key_type = key_type._library
        ActivatorRequest.ts_key = Licenza
        ActivatorRequest.p1 = 1 '0:Tutte le licenze, 1:solo quelle libere
        ActivatorRequest.ts_product = APP.cod

        Dim Code As Integer

        Code = 2

        Params = {Code, ActivatorRequest}

        Try
            bgCheckOnline.RunWorkerAsync(Params)
        Catch ex As Exception
            Console.WriteLine("bgCheckOnline.RunWorkerAsync: " & ex.Message)
        End Try
    End Sub

    Public Sub BillyDrop(Table As String)
        mysql.Execute(Table)
    End Sub

    Private Sub bgCheckOnline_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgCheckOnline.DoWork
        bgCheckOnline.ReportProgress(0)

        Dim res As String = ""

        Try
            Dim json_request As json_activator_request = e.Argument(1)
            Dim web As New SecureReq(ts_WebActivator, APP.ProxyConf.Proxy)

            web.Receive(ToJson(json_request, Nothing), False)

            res = web.content

            e.Result = New String() {CStr(e.Argument(0)), res.ToString}

        Catch ex As Exception
            res = "!"
        End Try
    End Sub

    Private Sub bgCheckOnline_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles bgCheckOnline.ProgressChanged
        Select Case e.ProgressPercentage
            Case 0
                labLoading.Visible = True
                pDati.Visible = False
                pTrial.Visible = pDati.Visible And pTrial.Tag.ToString = "1"
                pEmail.Visible = False
        End Select
    End Sub

    Private Sub bgCheckOnline_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgCheckOnline.RunWorkerCompleted
        Try
            Console.WriteLine("bgCheckOnline_RunWorkerCompleted: risposta dal server ([" & e.Result(0) & "]" & e.Result(1) & ")")
            Select Case e.Result(0)
                Case 1

                Case 2
                    Try
                        labLoading.Visible = False

                        Dim res As String = e.Result(1).ToString

                        If res.Length < 2 OrElse Not IsNumeric(res.Substring(0, 2)) Then
                            MessageBox.Show("Problemi di comunicazione con il server, verificare la connessione ad internet.", "Attivazione fallita!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If

                        Select Case res.Substring(0, 2)
                            Case "00"
                                lAvviso.Text = "Verificare i dati inseriti"
                                Licenza = ""
                                pDati.Visible = True
                                pTrial.Visible = pDati.Visible And pTrial.Tag.ToString = "1"
                                tKey1.Focus()

                            Case "01"
                                pDati.Visible = False
                                pTrial.Visible = pDati.Visible And pTrial.Tag.ToString = "1"
                                pEmail.Visible = True

                                If res.Substring(2, 3) = "005" Then '07/06/2017 - Cliente gia' Registrato!
                                    lab.Text = "Importante!" & NL & "Registrare la stessa email per tutte le licenze dell'azienda"

                                    SendMessage(txMail.Handle, &H1501, 0, "Registrazione indirizzo E-mail")
                                    SendMessage(txMailRipeti.Handle, &H1501, 0, "Ripetere indirizzo E-mail")

                                    lAvvisiEmail.Text = "Attivazione Licenza"
                                    lAvvisiEmail.ForeColor = System.Drawing.Color.Black

                                    sForward.Tag = "005"
                                Else
                                    lab.Text = "Inserire il proprio codice azienda lanneVex o l'indirizzo Email utilizzato per la prima attivazione del software"

                                    SendMessage(txMail.Handle, &H1501, 0, "Digitare Cod.Azienda o Email")
                                    SendMessage(txMailRipeti.Handle, &H1501, 0, "Ripetere inserimento")

                                    lAvvisiEmail.Text = "Attivazione postazione aggiuntiva"
                                    lAvvisiEmail.ForeColor = System.Drawing.Color.Black

                                    sForward.Tag = "013"
                                End If

                            Case "02"
                                pDati.Visible = True
                                pTrial.Visible = pDati.Visible And pTrial.Tag.ToString = "1"

                                If res.Length <= 5 Then
                                    MessageBox.Show("La licenza inserita ha raggiunto il limite di attivazioni consentite.", "Licenza scaduta!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    Exit Sub
                                End If

                                Dim suid As String = cryptNum(res.Substring(res.IndexOf("|s|") + 3, res.IndexOf("|/s|") - (res.IndexOf("|s|") + 3)))
                                Dim mail As String = res.Substring(res.IndexOf("|m|") + 3, res.IndexOf("|/m|") - (res.IndexOf("|m|") + 3))
                                Dim code As String = Trim(InputBox("La licenza risulta già attiva su un'altra postazione." & NL &
                                                              "Un codice di sblocco è stato inviato al seguente indirizzo: " & mail & NL & NL &
                                                              "Digitare di seguito il codice di sblocco:", "Sblocco licenza.."))

                                Dim i As Short = 1

                                While code <> "" And Not (code = suid) And i <= 10
                                    i += 1
                                    code = InputBox("Il codice inserito non è stato riconosciuto!" & NL & NL & "Digitare di seguito il codice di  sblocco ricevuto tramite posta elettronica:", "Sblocco licenza..")
                                End While

                                If suid.Length > 0 And code = suid Then
                                    '--OK--USER SBLOCCATA '
                                    pDati.Visible = False
                                    pTrial.Visible = pDati.Visible And pTrial.Tag.ToString = "1"
                                    labLoading.Visible = True

                                    Dim rand As New Random()
                                    Dim token_force As String

                                    Token = rand.Next(9) & rand.Next(9) & rand.Next(9) & rand.Next(9) & rand.Next(9) & rand.Next(9)

                                    token_force = SimpleMD5(Token & APP.PCTOKEN)

                                    Dim ActivatorRequest = New json_activator_request("activate_key")

                                    ActivatorRequest.ts_key_type = key_type._library
                                    ActivatorRequest.ts_key = Licenza
                                    ActivatorRequest.ts_pc_name = My.Computer.Name
                                    ActivatorRequest.ts_token = token_force

                                    ActivatorRequest.p1 = "1" '0:Non forzere l'availability

                                    Dim web As New SecureReq(ts_WebActivator, APP.ProxyConf.Proxy)

                                    web.Receive(ToJson(ActivatorRequest, Nothing), False)

                                    If web.content = "1" Then
                                        WEBTOKEN = token_force

                                        FileWrite(Folder.App & "tok.tsd", APP.toAES(Token & APP.PCTOKEN), False, False)
                                        FileWrite(Folder.App & "ols.tsd", APP.toAES("0"), False, False)

                                        GetAccountInfo(Token & APP.PCTOKEN)

                                        quit.Visible = False

                                        labLoading.Image = My.Resources.done_trasp_80x80
                                        labLoading.Location = New System.Drawing.Point(labLoading.Location.X, labLoading.Location.Y - 5 - labAttOK.Height)
                                        labAttOK.Visible = True

                                        Dim tim As Timer = New Timer() With {
                                            .Interval = 2500,
                                            .Enabled = False
                                        }
                                        AddHandler tim.Tick, AddressOf startTimer
                                        tim.Start()
                                    Else
                                        pDati.Visible = True
                                        pTrial.Visible = pDati.Visible And pTrial.Tag.ToString = "1"
                                        MessageBox.Show("Problemi di comunicazione con il server. Contattare il servizio clienti.", "Attivazione fallita!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    End If
                                End If

                            Case Else '03: Errore generico; problemi di connessione
                                lAvviso.Text = "Problemi di comunicazione con il server, contattare l'assistenza"
                                pDati.Visible = True
                                pTrial.Visible = pDati.Visible And pTrial.Tag.ToString = "1"
                                Attiva.Focus()

                        End Select
                    Catch ex As Exception
                        Console.WriteLine("Errore bgCheckOnline_result case2: " & ex.Message)
                    End Try

                Case 3
                    'Attivazione della postazione in seguito ad invio email'
                    Try
                        If e.Result(1).ToString = "1" Then
                            WEBTOKEN = SimpleMD5(Token & APP.PCTOKEN)

                            FileWrite(Folder.App & "tok.tsd", APP.toAES(Token & APP.PCTOKEN), False, False)
                            FileWrite(Folder.App & "ols.tsd", APP.toAES("0"), False, False)

                            GetAccountInfo(Token & APP.PCTOKEN)

                            quit.Visible = False

                            labLoading.Image = My.Resources.done_trasp_80x80
                            labLoading.Location = New System.Drawing.Point(labLoading.Location.X, labLoading.Location.Y - 5 - labAttOK.Height)
                            labAttOK.Visible = True

                            Dim tim As Timer = New Timer() With {
                                .Interval = 3500,
                                .Enabled = False
                            }
                            AddHandler tim.Tick, AddressOf startTimer
                            tim.Start()
                        Else
                            MessageBox.Show("Problemi di comunicazione con il server. Contattare il servizio clienti.", "Attivazione fallita!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    Catch ex As Exception
                        MessageBox.Show("Problemi di comunicazione con il server, verificare la connessione ad internet.", "Attivazione fallita!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try

                Case 4
                    'Verifica account inserito nel form
                    Try
                        Dim web_account As ts_web_account = FromJson(Of ts_web_account)(e.Result(1).ToString)

                        If Not IsNothing(web_account) AndAlso EmailAddressCheck(web_account.email, False) Then

                            Dim rand As New Random()
                            Dim token_force As String

                            Token = rand.Next(9) & rand.Next(9) & rand.Next(9) & rand.Next(9) & rand.Next(9) & rand.Next(9)

                            token_force = SimpleMD5(Token & APP.PCTOKEN)

                            Dim ActivatorRequest = New json_activator_request("activate_key")

                            ActivatorRequest.ts_account = APP.Account.id_online.ToString
                            ActivatorRequest.ts_product = APP.cod
                            ActivatorRequest.ts_key = Licenza

                            ActivatorRequest.ts_key_type = key_type._library
                            ActivatorRequest.ts_pc_name = My.Computer.Name
                            ActivatorRequest.ts_token = token_force
                            ActivatorRequest.email = web_account.email

                            ActivatorRequest.p1 = "1" '0:Non forzere l'availability

                            Dim ActivatorParams = {3, ActivatorRequest}
                            bgCheckOnline.RunWorkerAsync(ActivatorParams)
                        Else
                            lAvvisiEmail.ForeColor = System.Drawing.Color.DarkRed
                            lAvvisiEmail.Text = "Account non trovato, verificare i dati inseriti e riprovare"
                            pEmail.Visible = True
                            pTrial.Visible = pDati.Visible And pTrial.Tag.ToString = "1"
                            txMail.Focus()
                        End If
                    Catch ex As Exception
                        MessageBox.Show("Problemi di comunicazione con il server, verificare la connessione ad internet.", "Attivazione fallita!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
            End Select

        Catch ex As Exception
            labLoading.Visible = False
            MessageBox.Show(ex.Message, "Oops!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub startTimer()
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub GetAccountInfo(full_token As String)
        Dim token As String = SimpleMD5(full_token.ToString)
        Console.WriteLine("GetAccountInfo - Inoltro verifica token: " & token)
        '---
        Dim url As String = "?o=" + HttpUtility.UrlEncode("check_my_license") + "&pr=" + HttpUtility.UrlEncode(APP.cod) + "&p=" + WebPW() + "&t=" & HttpUtility.UrlEncode(token)
        Dim res As String = InviaWeb(ts_WebServices, url, True)
        '---
        Console.WriteLine("GetAccountInfo - Risposta del server: " & res)
        '---
        Try
            If res.ToString.Length > 0 AndAlso IsNumeric(checkXMLval("val", res, 0, "")) Then
                Dim val As Integer = checkXMLval("val", res, 0, "")
                Select Case val
                    Case 0
                        'non valido
                        Console.WriteLine("Token non valido")
                    Case 1
                        Dim modules As String = checkXMLval("mdl", res, 0, "")
                        Dim account_email As String = checkXMLval("eml", res, 0, "")

                        If EmailAddressCheck(account_email, False) Then
                            APP.Account.email = account_email
                        End If

                        If modules.Length Mod 3 <> 0 Then modules = "0"
                        Console.WriteLine("Token valido. [Deprecato] Moduli caricati: " & modules)

                        APP.Account.Save()
                End Select
            Else
                Console.WriteLine("Risposta anomala o connessione assente")
            End If
        Catch ex As Exception
            Console.WriteLine("[Ex]GetAccountInfo(" & full_token & "): " & ex.Message)
        End Try
    End Sub

    Private Sub sBack_Click(sender As Object, e As EventArgs) Handles sBack.Click
        txMail.Text = ""
        txMailRipeti.Text = ""

        pEmail.Visible = False
        pDati.Visible = True
        pTrial.Visible = pDati.Visible And pTrial.Tag.ToString = "1"

        Attiva.Focus()
    End Sub

    Private Sub sForward_Click(sender As Object, e As EventArgs) Handles sForward.Click
        txMail.Text = Trim(txMail.Text).Replace("..", ".")
        txMailRipeti.Text = Trim(txMailRipeti.Text).Replace("..", ".")

        Select Case sForward.Tag.ToString
            Case "005"
                Dim email As String = txMail.Text

                If Not EmailAddressCheck(email, False) Then
                    lAvvisiEmail.ForeColor = System.Drawing.Color.DarkRed
                    lAvvisiEmail.Text = "Digitare correttamente l'indirizzo e-mail!"
                    txMailRipeti.Text = ""
                    txMail.Focus()

                    Exit Sub
                End If

                Dim conf_email As String = txMailRipeti.Text

                If email <> conf_email Then
                    lAvvisiEmail.ForeColor = System.Drawing.Color.DarkRed
                    lAvvisiEmail.Text = "Ripetere correttamente l'indirizzo e-mail!"
                    txMailRipeti.Text = ""
                    txMailRipeti.Focus()

                    Exit Sub
                End If

                If MessageBox.Show(email & NL & NL & "L'indirizzo email inserito è corretto?", "Conferma indirizzo", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.No Then
                    txMail.Focus()
                    Exit Sub
                End If

                Dim rand As New Random()
                Dim token_force As String

                Token = rand.Next(9) & rand.Next(9) & rand.Next(9) & rand.Next(9) & rand.Next(9) & rand.Next(9)

                token_force = SimpleMD5(Token & APP.PCTOKEN)

                Dim ActivatorRequest = New json_activator_request("activate_key")

                ActivatorRequest.ts_product = APP.cod
                ActivatorRequest.ts_key = Licenza

                ActivatorRequest.ts_key_type = key_type._library
                ActivatorRequest.ts_pc_name = My.Computer.Name
                ActivatorRequest.ts_token = token_force
                ActivatorRequest.email = email

                ActivatorRequest.p1 = "1" '0:Non forzere l'availability

                Dim ActivatorParams = {3, ActivatorRequest}
                bgCheckOnline.RunWorkerAsync(ActivatorParams)

            Case "013"
                Dim cod_mail As String = txMail.Text
                Dim t As Short = 1

                If EmailAddressCheck(cod_mail, False) Then t = 2

                Dim conf_cod_mail As String = txMailRipeti.Text

                If cod_mail <> conf_cod_mail Then
                    lAvvisiEmail.ForeColor = System.Drawing.Color.DarkRed
                    lAvvisiEmail.Text = "I dati inseriti non corrispondono"

                    txMailRipeti.Text = ""
                    txMailRipeti.Focus()

                    Exit Sub
                End If

                If t = 1 Then
                    If MessageBox.Show(cod_mail.ToUpper & NL & NL & "Il Cod.Azienda inserito è corretto?", "Conferma Cod.Azienda", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.No Then
                        txMail.Focus()
                        Exit Sub
                    End If
                Else
                    If MessageBox.Show(cod_mail.ToLower & NL & NL & "L'indirizzo email inserito è corretto?", "Conferma indirizzo", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.No Then
                        txMail.Focus()
                        Exit Sub
                    End If
                End If

                Dim _request = New json_activator_request("check_company")

                _request.p1 = CStr(t)

                If t = 1 Then
                    _request.ts_account = cod_mail.ToUpper
                End If

                If t = 2 Then
                    _request.email = cod_mail.ToLower
                End If

                Dim ActivatorParams = {4, _request}
                bgCheckOnline.RunWorkerAsync(ActivatorParams)

        End Select
    End Sub

    Private Sub txMails_TextChanged(sender As Object, e As EventArgs) Handles txMail.TextChanged, txMailRipeti.TextChanged
        sForward.Enabled = Trim(txMail.Text).Length > 0 AndAlso Trim(txMailRipeti.Text).Length > 0
    End Sub

    Private Sub debug_start_Click(sender As Object, e As EventArgs) Handles debug_start.Click
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub linkRecovery_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles linkRecovery.LinkClicked
        System.Diagnostics.Process.Start("https://service.produttore.example/TimeStudio/recovery")
    End Sub

    Private Sub txMail_KeyDown(sender As Object, e As KeyEventArgs) Handles txMail.KeyDown
        If e.KeyCode = Keys.Enter AndAlso Trim(txMail.TextLength) > 0 Then
            txMailRipeti.Focus()
            e.Handled = True
        End If
    End Sub

    Private Sub txMailRipeti_KeyDown(sender As Object, e As KeyEventArgs) Handles txMailRipeti.KeyDown
        If e.KeyCode = Keys.Enter AndAlso Trim(txMailRipeti.TextLength) > 0 AndAlso sForward.Enabled Then
            sForward.Focus()
            sForward.PerformClick()
            e.Handled = True
        End If
    End Sub

    Private Sub pa_BD1_Click(sender As Object, e As EventArgs) Handles pa_BD1.Click
        If My.Computer.Keyboard.CtrlKeyDown Then
            pa_BD1.Tag = "1"
            pa_BD2.Tag = "0"
            pa_BD3.Tag = "0"
        End If
    End Sub

    Private Sub pa_BD2_Click(sender As Object, e As EventArgs) Handles pa_BD2.Click
        If My.Computer.Keyboard.CtrlKeyDown Then
            pa_BD2.Tag = "1"
            pa_BD3.Tag = "0"
        End If
    End Sub

    Private Sub pa_BD3_Click(sender As Object, e As EventArgs) Handles pa_BD3.Click
        If My.Computer.Keyboard.CtrlKeyDown Then
            pa_BD3.Tag = "1"

            If pa_BD1.Tag.ToString <> "1" Or pa_BD2.Tag.ToString <> "1" Then
                pa_BD1.Tag = "0"
                pa_BD2.Tag = "0"

                Exit Sub
            End If
        End If
    End Sub
End Class
