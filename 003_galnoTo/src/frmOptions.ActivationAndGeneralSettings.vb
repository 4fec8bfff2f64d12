' Settings-page handlers for the options form. They cover add-on module activation against a web
' activator, night-shift window calculation, time rounding and balance rules, advanced flags,
' database auto-dump and restore, theme choice, and backup location. Most handlers copy control
' values into an `APP` settings object and then call its `Save`. The shared `dontsave` flag
' suppresses those writes, and nested handlers rely on it while controls are being changed from
' code. Module activation is a two-step server exchange: `check_key` returns a status code and
' product code, and only code 01 leads to an `activate_key` request.
Imports CModule
Imports tscore
Imports ToolKit
Imports tscore.mdlComune
Imports TButton = CModule.TimeStudioButton
Imports galnoTo.Frame
Imports tscore.mdlCloud
Imports Newtonsoft.Json
Imports tscore.mdlTS.rounding_nud_type

Partial Public Class frmOptions
    Inherits Form

#Region "Servizio TimeStudio Pro"

    ''' <summary>
    ''' Activation needs a full licence code, a valid account email and two successful server
    ''' replies. Any exception from the requests ends up in the Catch below, so nothing is
    ''' registered halfway on a network failure.
    ''' </summary>
    Private Sub Mods_attiva_Click(sender As Object, e As EventArgs) Handles Mods_attiva.Click

        If APP.Demo Then
            'avviso licenza trial 
            MessageBox.Show("Durante il periodo di prova gratuita non è consentita l'attivazione di moduli aggiuntivi", "Trial version", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' The three key boxes are joined in order, and the result must be exactly 12 characters.
        Dim licence As String = tMods_Key1.Text & tMods_Key2.Text & tMods_Key3.Text

        If licence.Length <> 12 Then
            MessageBox.Show("Digitare correttamente il codice licenza", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            tMods_Key1.Focus()
            Exit Sub
        End If

        ' The account email goes into both requests, so activation stops early if it does not pass
        ' the address check.
        If Not common.EmailAddressCheck(APP.Account.email, False) Then
            MessageBox.Show(String.Format("Recupero dell'account principale non riuscito{0}Assicurarsi che il collegamento internet sia attivo, riavviare l'applicazione e riprovare", common.NL), "Attivazione fallita", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim response As String = ""
        Dim cod As String = ""
        Dim activating_cod As String = ""

        ' An all-numeric code is sent as a serial and anything else as a licence; for example
        ' "123456789012" goes as `key_type.serial`.
        Dim tk As key_type = If(IsNumeric(licence), key_type.serial, key_type.license)
        Dim sec_req As New json_activator_request("check_key")
        sec_req.ts_key = licence
        sec_req.ts_key_type = tk
        sec_req.email = APP.Account.email


        ' The request targets `ts_WebActivator` through the configured proxy. The reply text is
        ' read from `content` after `Receive` returns.
        Dim req = New CModule.SecureReq(ts_WebActivator, APP.ProxyConf.Proxy)

        Try

            req.Receive(common.ToJson(sec_req, Nothing), False)
            response = req.content

            '-------------------------------
            If response.Length < 5 OrElse Not IsNumeric(response.Substring(0, 2)) Then
                MessageBox.Show("Problemi di comunicazione con il server", "Attivazione fallita", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If


            cod = response.Substring(0, 2)
            'PROSEGUIRE CON L'ATTIVAZIONE
            If cod <> "00" Then activating_cod = response.Substring(2, 3)

            ' Codes 00 and 02 to 06 are rejections that return the focus to the first key box.
            ' Only 01 continues, and any other two-digit code is reported as an anomalous reply.
            Select Case cod

                Case "00"
                    prompt_warning_and_focus("Chiave non valida")
                    Exit Sub
                Case "02"
                    prompt_warning_and_focus("La chiave inserita è già stata attivata")
                    Exit Sub
                Case "03"
                    prompt_warning_and_focus("Licenza non attivabile su questo account lanneVex")
                    Exit Sub
                Case "04"
                    prompt_warning_and_focus("Il servizio associato a questa licenza risulta già registrato su questo account")
                    Exit Sub
                Case "05"
                    prompt_warning_and_focus("Il servizio associato a questo voucher non risulta attivo su questo account")
                    Exit Sub
                Case "06"
                    prompt_warning_and_focus("Il servizio associato a questo voucher non necessita di rinnovo")
                    Exit Sub
                Case "01"
                    ' The product code must be known to `APP.Mods` before the second request is
                    ' sent. Otherwise the key is refused locally.
                    If Not APP.Mods.RegisterCod(activating_cod, False) Then
                        MessageBox.Show("Codice chiave non compatibile con TimeStudio", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                    '######################################################################################
                    'TIMESTUDIO ACTIVATOR
                    '######################################################################################

                    '------------------------------
                    ' Attivazione modulo
                    '------------------------------

                    sec_req = New json_activator_request("activate_key")
                    With sec_req
                        .ts_account = APP.Account.id_online.ToString()
                        .ts_product = activating_cod
                        ' The token is derived from the `tok.tsd` file in the application folder:
                        ' its content is decrypted with `APP.fromAES` and then hashed with
                        ' `SimpleMD5`.
                        .ts_token = common.SimpleMD5(APP.fromAES(common.FileRead(String.Format("{0}tok.tsd", CModule.tsglobal.Folder.App))))
                        .ts_pc_name = My.Computer.Name
                        .p1 = 1
                        .ts_key = licence
                        .ts_key_type = tk
                        .email = APP.Account.email
                    End With

                    ' A fresh `SecureReq` is built for the second exchange rather than reusing the
                    ' first one.
                    req = New CModule.SecureReq(ts_WebActivator, APP.ProxyConf.Proxy)

                    req.Receive(common.ToJson(sec_req, Nothing), False)
                    response = req.content

                    '-------------------------------

                    If response = "1" Then
                        ' Only a reply of exactly "1" counts as a successful activation. Any other
                        ' text is logged verbatim and reported as a failure.
                        Dim cod_title As String = APP.Mods.GetModName(activating_cod)
                        Dim modName As String = String.Format("Modulo {0} attivato con successo!{1}{2}",
                                                      cod_title.ToUpper, _
                                                      common.NL, common.NL)
                        Dim modText As String = "Abilitarlo ora su questa macchina?"
                        Dim restarText As String = String.Format("E' necessario riavviare l'applicazione perchè le nuove funzionalità siano attive{0}{1}Riavviare l'applicazione ora?",
                                                                 common.NL, common.NL)

                        'ATTIVAZIONE REAL-TIME MODULO SMARTSYNC
                        If Not APP.Mods.SmartSync.Enabled AndAlso activating_cod = APP.Mods.SmartSync.Cod Then
                            ' For the two modules that can be switched on without a restart, the
                            ' user can enable the service at once; answering Yes sets `Enabled`
                            ' and saves it.
                            If MessageBox.Show(modName & modText,
                                       "Attivazione SmartSync", MessageBoxButtons.YesNo,
                                       MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                                APP.Services.SmartSync.Enabled = True
                                APP.Services.SmartSync.Save()

                            End If
                            'ATTIVAZIONE REAL-TIME MODULO SMARTACCESS
                        ElseIf Not APP.Services.SmartAccess.Enabled AndAlso activating_cod = APP.Mods.SmartAccess_Pro.Cod Then
                            If MessageBox.Show(modName & modText,
                                       "Attivazione SmartAccess Pro", MessageBoxButtons.YesNo,
                                       MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then

                                APP.Services.SmartAccess.Enabled = True
                                APP.Services.SmartAccess.Save()

                            End If
                        Else
                            ' For every other module, the success headline is put in front of the
                            ' restart question so that it is not lost.
                            restarText = modName & restarText

                        End If

                        Dim restart As Boolean = False
                        ' The restart alert label becomes visible whatever the user answers next.
                        La_Attivazione_Alert_Riavvio.Visible = True
                        If MessageBox.Show(restarText,
                                   "Attivazione completata", MessageBoxButtons.YesNo,
                                   MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                            restart = True
                        End If

                        ' The boxes are cleared and the button is disabled so that the same key is
                        ' not submitted twice. Typing again re-enables the button through `KeyUp`.
                        tMods_Key3.Text = ""
                        tMods_Key2.Text = ""
                        tMods_Key1.Text = ""
                        Mods_attiva.Enabled = False

                        If restart Then
                            ' The shared `riavvia` flag is set before `frmMain` is closed, so it
                            ' is already True during the close.
                            tscore.mdlComune.riavvia = True
                            frmMain.Close()
                        End If
                    Else
                        tsglobal.WriteLog("Attivazione fallita, risposta dal server: " & response, True)
                        MessageBox.Show("Attivazione fallita", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If

                Case Else
                    MessageBox.Show("Il server ha risposto in maniera anomala", "C'è un problema..", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
            End Select
        Catch ex As Exception
            ' Network, parsing and file errors from either request are logged and shown with the
            ' exception text.
            tsglobal.WriteLog("EX Mods_Attiva: " & ex.Message, True)
            MessageBox.Show(ex.Message, "Qualcosa è andato storto!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This helper is shared by the rejection cases: it warns the user, then focuses and selects
    ''' the first key box so the code can be retyped.
    ''' </summary>
    Private Sub prompt_warning_and_focus(ByVal message As String)

        MessageBox.Show(message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        tMods_Key1.Focus()
        tMods_Key1.SelectAll()

    End Sub

    ''' <summary>
    ''' When `HexTrapKey` returns False, the key is let through. If the sender box already holds 3
    ''' characters, focus moves to the next box or to the activate button. When it returns True, the
    ''' key is swallowed.
    ''' </summary>
    Private Sub tMods_Key_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tMods_Key1.KeyPress, tMods_Key2.KeyPress, tMods_Key3.KeyPress

        If Not HexTrapKey(e.KeyChar) Then
            If sender.name = tMods_Key1.Name AndAlso tMods_Key1.Text.Length = 3 Then
                tMods_Key2.SelectAll()
                tMods_Key2.Focus()
            End If
            If sender.name = tMods_Key2.Name AndAlso tMods_Key2.Text.Length = 3 Then
                tMods_Key3.SelectAll()
                tMods_Key3.Focus()
            End If
            If sender.name = tMods_Key3.Name AndAlso tMods_Key3.Text.Length = 3 Then
                Mods_attiva.Focus()
                Exit Sub
            End If
        Else
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' The button is enabled as soon as any non-blank character is present. The exact 12-character
    ''' check happens only on click.
    ''' </summary>
    Private Sub tMods_Key_KeyUp(sender As Object, e As KeyEventArgs) Handles tMods_Key1.KeyUp, tMods_Key2.KeyUp, tMods_Key3.KeyUp

        Dim licence As String = Trim(tMods_Key1.Text) & Trim(tMods_Key2.Text) & Trim(tMods_Key3.Text)
        Mods_attiva.Enabled = licence.Length > 0

    End Sub

#End Region

#Region "GESTIONE - SERVIZIO NOTTURNO"

    ''' <summary>
    ''' All three night-service controls recompute the window. The warning about longer reports
    ''' appears only when the user turns the service on, not while `dontsave` is set.
    ''' </summary>
    Private Sub ServizioNotturno_ValueChanged(sender As Object, e As EventArgs) Handles rServizioNotturno_On.CheckedChanged, nServizioNotturno_len.ValueChanged, dServizioNotturno_start.ValueChanged

        calcServizioNotturno()
        If Not dontsave AndAlso sender Is rServizioNotturno_On _
                AndAlso rServizioNotturno_On.Checked Then
            MessageBox.Show(String.Format("Abilitando il servizio notturno, i report conterranno oltre il doppio delle righe.{0}{0}E' sconsigliato utilizzare questa funzione se non è richiesta la distinzione delle ore diurne da quelle notturne.", common.NL), "Attenzione!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    ''' <summary>
    ''' When `dontsave` is True, nothing is redrawn or saved. If a drawing error occurs, both labels
    ''' show "!" instead of a stale window.
    ''' </summary>
    Private Sub calcServizioNotturno(Optional save_db As Boolean = True)

        If dontsave Then Exit Sub

        Try

            'scrittura
            drawServizioNotturno()
            If save_db Then APP.DayNight.Save()
        Catch ex As Exception
            Console.WriteLine("EX calcServizioNotturno: " & ex.Message)
            labDiurno_calc.Text = "!"
            labNotturno_calc.Text = "!"
        End Try
    End Sub

    ''' <summary>
    ''' This routine stores the control values into `APP.DayNight` as well as drawing the labels.
    ''' The length is taken in hours and stored in minutes, so 8.5 becomes 510.
    ''' </summary>
    Private Sub drawServizioNotturno()

        APP.DayNight.Enabled = rServizioNotturno_On.Checked

        APP.DayNight.NightStart = dServizioNotturno_start.Value.TimeOfDay
        APP.DayNight.NightLen = Convert.ToInt32(nServizioNotturno_len.Value * 60)

        ' The night end may pass midnight. With a start of 22:00 and a length of 8 hours, `tn_end`
        ' is 30:00, which is wrapped to 06:00 below.
        Dim tn_end As TimeSpan = APP.DayNight.NightStart.Add(TimeSpan.FromMinutes(APP.DayNight.NightLen))
        ' A start of 00:00 is treated as 24:00, so subtracting one minute for the day end gives
        ' 23:59 instead of a negative span. The `hh` format still prints 24:00 as "00:00".
        Dim td_start As TimeSpan = If(APP.DayNight.NightStart.TotalMinutes = 0, TimeSpan.FromHours(24), _
                                      APP.DayNight.NightStart)
        tn_end = If(tn_end.TotalHours > 24, tn_end.Add(TimeSpan.FromHours(-24)), tn_end)

        If Not APP.DayNight.Enabled Then
            labDiurno_calc.Text = "00:00 - 23:59"
            labNotturno_calc.Text = "/"
        Else
            ' For a 22:00 start with a length of 8 hours, the day label shows "06:00 - 21:59" and
            ' the night label shows "22:00 - 05:59".
            labDiurno_calc.Text = tn_end.ToString("hh\:mm") & " - " & td_start.Add(TimeSpan.FromMinutes(-1)).ToString("hh\:mm")
            labNotturno_calc.Text = td_start.ToString("hh\:mm") & " - " & tn_end.Add(TimeSpan.FromMinutes(-1)).ToString("hh\:mm")
        End If


    End Sub
#End Region

#Region "GESTIONE - GESTIONE ORARI"

#Region "Nud c/ Hint Special Style"
    ''' <summary>
    ''' Each rounding combo drives its own numeric box, hint label and rounding type. Only the
    ''' entry-rounding combo asks `Prepara_Rounding_NUD` for a warning.
    ''' </summary>
    Private Sub Cb_Regole_Round_SelectedIndexChanged(sender As Object, e As EventArgs) Handles _
        Cb_Regole_RoundTotal.SelectedIndexChanged, _
        Cb_Regole_RoundIn.SelectedIndexChanged, _
        Cb_Regole_RoundOut.SelectedIndexChanged

        Dim combo As ComboBox = DirectCast(sender, ComboBox)
        ' An empty combo has no `SelectedItem`, so the handler returns before it reads `.value`.
        If combo.Items.Count = 0 Or dontsave Then Exit Sub

        Dim n_rd As NumericUpDown = Nothing
        Dim d_la As Label = Nothing
        Dim en_warn As Boolean = False
        Dim rounding_type As rounding_nud_type
        Select Case True
            Case combo Is Cb_Regole_RoundTotal
                n_rd = Nud_RoundTotal
                d_la = La_RoundTotal_hint
                rounding_type = Round_overall
            Case combo Is Cb_Regole_RoundIn
                n_rd = Nud_RoundIn
                d_la = La_RoundIn_hint
                rounding_type = Round_in
                en_warn = True

            Case combo Is Cb_Regole_RoundOut
                n_rd = Nud_RoundOut
                d_la = La_RoundOut_hint
                rounding_type = Round_out


        End Select

        ' `dontsave` is held True while the numeric box is reconfigured. This makes the
        ' `ValueChanged` handlers it triggers skip both the hint and the save, and
        ' `calcTimeSettings` then runs once afterwards.
        dontsave = True

        Prepara_Rounding_NUD(n_rd, combo.SelectedItem.value, -1, en_warn, d_la, rounding_type, False)
        dontsave = False
        calcTimeSettings(True)

    End Sub

    ''' <summary>
    ''' Only digits and control keys such as Backspace reach the rounding boxes.
    ''' </summary>
    Private Sub nCalcoliOrari_arrotondamento_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Nud_RoundTotal.KeyPress, Nud_RoundOvertime.KeyPress, Nud_RoundOut.KeyPress, Nud_RoundIn.KeyPress

        If Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            e.Handled = False
        Else
            e.Handled = True
        End If

    End Sub

#End Region

#Region "Advanced"
    Private Sub Advanced_ValueChanged(sender As Object, e As EventArgs) Handles cb_advanced_autocreateusers.CheckedChanged, cb_advanced_clocksync.CheckedChanged, _
        cb_advanced_personal_enable.CheckedChanged, cb_advanced_personal_notify.CheckedChanged

        calcAdvanced()

    End Sub

    ''' <summary>
    ''' This routine copies all four advanced checkboxes into `APP.Advanced` in one pass, whichever
    ''' box changed, and then saves. Errors are only written to the console.
    ''' </summary>
    Private Sub calcAdvanced(Optional save_db As Boolean = True)
        If dontsave Then Exit Sub

        Try

            'scrittura
            APP.Advanced.Users_AutoCreate = cb_advanced_autocreateusers.Checked
            APP.Advanced.PersonalInfo_notify() = cb_advanced_personal_notify.Checked
            APP.Advanced.PersonalInfo_use() = cb_advanced_personal_enable.Checked
            APP.Advanced.ClockSync() = cb_advanced_clocksync.Checked
            If save_db Then APP.Advanced.Save()
        Catch ex As Exception
            Console.WriteLine("EX calcAdvanced: " + ex.Message)
        End Try
    End Sub
#End Region

#Region "Arrotondamenti"
    ''' <summary>
    ''' The hint is rewritten only when the change did not come from code (`dontsave` False).
    ''' `calcTimeSettings` runs in both cases but returns at once under `dontsave`.
    ''' </summary>
    Private Sub CalcoliOrari_WithHint_ValueChanged(sender As Object, e As EventArgs) Handles Nud_RoundIn.ValueChanged, _
            Nud_RoundOut.ValueChanged, Nud_RoundTotal.ValueChanged, Nud_RoundOvertime.ValueChanged

        If Not dontsave Then
            Dim nud As NumericUpDown = DirectCast(sender, NumericUpDown)
            Dim tlab As Label = Nothing
            Dim rounding_nud_t As rounding_nud_type = Round_none

            Select Case True
                Case nud Is Nud_RoundIn
                    tlab = La_RoundIn_hint
                    rounding_nud_t = Round_in
                Case nud Is Nud_RoundOut
                    tlab = La_RoundOut_hint
                    rounding_nud_t = Round_out
                Case nud Is Nud_RoundTotal
                    tlab = La_RoundTotal_hint
                    rounding_nud_t = Round_overall
                Case nud Is Nud_RoundOvertime
                    tlab = La_RoundOvertime_hint
                    rounding_nud_t = Round_overtime
            End Select
            Write_Round_Hint(tlab, nud, rounding_nud_t)
        End If

        calcTimeSettings()
    End Sub

#End Region

    Private Sub CalcoliOrari_ValueChanged(sender As Object, e As EventArgs) Handles Cb_Summary_S.CheckedChanged, Cb_Summary_AI.CheckedChanged, Cb_Summary_AG.CheckedChanged, rCalcoliOrari_OreMin.CheckedChanged

        calcTimeSettings()

    End Sub

    Private Sub CalcoliOrari_TextChanged(sender As Object, e As EventArgs) Handles Nud_maxinout_min.TextChanged, Nud_maxinout_max.TextChanged

        calcTimeSettings()

    End Sub

    ''' <summary>
    ''' This routine rebuilds every time rule from the current controls and then saves. An exception
    ''' at any step skips the save and is only written to the console.
    ''' </summary>
    Private Sub calcTimeSettings(Optional save_db As Boolean = True)
        If dontsave Then Exit Sub

        Try

            ' The overall rounding is read from the combo only when the combo has items; the
            ' "over" threshold is always taken from its numeric box.
            If Cb_Regole_RoundTotal.Items.Count > 0 Then _
                APP.TimeSettings.Round = Cb_Regole_RoundTotal.SelectedItem.Value

            APP.TimeSettings.RoundOver = Nud_RoundTotal.Value

            ' The overtime rounding is stored only when the `Planner` module is active or the
            ' application runs in demo mode. Otherwise the earlier values stay unchanged.
            If (APP.Mods.Planner.Active Or APP.Demo) AndAlso Cb_Regole_RoundOvertime.Items.Count > 0 Then

                ' A negative combo value means no special overtime rounding. For example, -1 gives
                ' `Overtime_UseSpecialRound` False and is stored as `Overtime_Round` 0.
                APP.TimeSettings.Overtime_UseSpecialRound = Cb_Regole_RoundOvertime.SelectedItem.Value >= 0

                APP.TimeSettings.Overtime_Round = Cb_Regole_RoundOvertime.SelectedItem.value

                If APP.TimeSettings.Overtime_Round < 0 Then APP.TimeSettings.Overtime_Round = 0
                APP.TimeSettings.Overtime_RoundOver = If(Nud_RoundOvertime.Value >= 0, Nud_RoundOvertime.Value, 0)

            End If


            If rCalcoliOrari_OreCent.Checked Then
                APP.TimeSettings.TimeFormat = TS_TimeSettings.TimeFormats.HundredsOfHour
            Else
                APP.TimeSettings.TimeFormat = TS_TimeSettings.TimeFormats.HoursAndMinutes
            End If

            APP.TimeSettings.RoundIn = Cb_Regole_RoundIn.SelectedItem.value
            APP.TimeSettings.RoundIn_Over = Nud_RoundIn.Value

            APP.TimeSettings.RoundOut = Cb_Regole_RoundOut.SelectedItem.value
            APP.TimeSettings.RoundOut_Over = Nud_RoundOut.Value


            APP.TimeSettings.Saldo_UseExcusedAbsence = Cb_Summary_AG.Checked
            APP.TimeSettings.Saldo_UseOverTime = Cb_Summary_S.Checked
            APP.TimeSettings.Saldo_UseUnexcusedAbsence = Cb_Summary_AI.Checked
            ' The balance formula label depends on the three `Saldo_` flags just assigned, so it
            ' must be drawn after them.
            scrivi_formula_saldo()


            APP.TimeSettings.MinTimeBetweenRecords = Nud_maxinout_min.Value
            APP.TimeSettings.MaxTimeBetweenRecords = Nud_maxinout_max.Value

            ' The alert reads the minimum and maximum just stored, so it has to follow those
            ' assignments.
            scrivi_alert_timebetweenrecords()

            Dim ts_new_t As TimeSpan = TimeSpan.FromMinutes(APP.TimeSettings.MaxTimeBetweenRecords)

            ' The maximum duration in minutes is also shown as hours and minutes; for example, 600
            ' is shown as 10:00.
            La_maxinout_ore.Text = ts_new_t.ToString("hh\:mm")

            If save_db Then APP.TimeSettings.Save()

        Catch ex As Exception
            Console.WriteLine("EX calcTimeSettings: " & ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' This routine warns when the minimum gap exceeds 1 minute or the maximum is at most 8 hours
    ''' (480 minutes). When neither holds, the panel stays hidden with empty text.
    ''' </summary>
    Private Sub scrivi_alert_timebetweenrecords()

        La_CalcRules_Alert.Text = ""
        Pa_CalcRules_Alert.Visible = False

        Dim mbtr_min As Boolean = APP.TimeSettings.MinTimeBetweenRecords > 1
        Dim mbtr_max As Boolean = APP.TimeSettings.MaxTimeBetweenRecords <= 8 * 60

        Dim sbTimeBetween As New System.Text.StringBuilder
        If mbtr_min Or mbtr_max Then
            sbTimeBetween.Append("Attenzione: ")
        Else
            Exit Sub
        End If

        ' `Select Case True` picks the first case that is True, so the combined message is listed
        ' first. For example, a minimum of 5 with a maximum of 600 shows only the minimum warning.
        Dim mbtr_sw As Boolean = True

        Select Case mbtr_sw

            Case mbtr_min And mbtr_max

                sbTimeBetween.Append("DURATA MINIMA alta e " &
                                     "DURATA MASSIMA molto bassa, il calcolo dei risultati " &
                                     "potrebbe scartare molte marcature e compromettere i risultati" _
                                     )

            Case mbtr_min

                sbTimeBetween.Append(String.Format("DURATA MINIMA alta, " & _
                                                  "tutte le coppie di marcature con durata inferiore di " &
                                                  "{0} minuti verranno scartate",
                                                  APP.TimeSettings.MinTimeBetweenRecords _
                                                  ))
            Case mbtr_max

                sbTimeBetween.Append(String.Format("DURATA MASSIMA molto bassa, " & _
                                                   "tutte le coppie di marcature con durata superiore a " & _
                                                   "{0} minuti verranno scartate",
                                                   APP.TimeSettings.MaxTimeBetweenRecords _
                                                   ))

        End Select

        La_CalcRules_Alert.Text = sbTimeBetween.ToString

        Pa_CalcRules_Alert.Visible = True
    End Sub

    ''' <summary>
    ''' The formula lists overtime, then excused absence, then unexcused absence, each only if its
    ''' flag is set. When all three flags are off, it states that the balance is not calculated.
    ''' </summary>
    Private Sub scrivi_formula_saldo()

        If Not (APP.TimeSettings.Saldo_UseOverTime Or _
            APP.TimeSettings.Saldo_UseExcusedAbsence Or _
            APP.TimeSettings.Saldo_UseUnexcusedAbsence) Then
            La_Saldo_formula.Text = "SALDO non calcolato"
            Exit Sub
        End If

        Dim formula_text As String = "Formula SALDO = ( "

        If APP.TimeSettings.Saldo_UseOverTime Then formula_text &= "Straordinario"
        If APP.TimeSettings.Saldo_UseExcusedAbsence Then _
            formula_text &= " - Assenza Giustificata"

        If APP.TimeSettings.Saldo_UseUnexcusedAbsence Then _
            formula_text &= " - Assenza Ingiustificata"

        La_Saldo_formula.Text = formula_text & " )"

    End Sub

#End Region

#Region "GESTIONE - DATABASE"
    ''' <summary>
    ''' Both radios of the pair change state, so one handler is enough. The value is read from the
    ''' "on" radio, and nothing is written while `pDatabase` is disabled.
    ''' </summary>
    Private Sub rDatabase_autoDump_off_CheckedChanged(sender As Object, e As EventArgs) Handles rDatabase_autoDump_off.CheckedChanged
        If Not pDatabase.Enabled Then Exit Sub

        Try
            APP.Database.autoDump = rDatabase_autoDump_on.Checked
            APP.Database.Save()
        Catch ex As Exception
            Console.WriteLine("EX rDatabase_autoDump_off_CheckedChanged: " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Only an OK result from the restore dialog sets the restart flag and closes `frmMain`.
    ''' Cancelling leaves the application running.
    ''' </summary>
    Private Sub db_restore_Click(sender As Object, e As EventArgs) Handles db_restore.Click
        Using ff As New frmRestore
            If ff.ShowDialog() = DialogResult.OK Then
                tscore.mdlComune.riavvia = True
                frmMain.Close()
            End If
        End Using
    End Sub
#End Region

#Region "GESTIONE - TEMA INTERFACCIA"

    ''' <summary>
    ''' Both theme radios share this handler and act on whichever is currently checked. Repainting
    ''' happens only when `SetTheme` reports that the theme was saved.
    ''' </summary>
    Private Sub rTema_nero_CheckedChanged(sender As Object, e As EventArgs) Handles rTema_nero.CheckedChanged, rTema_azzurro.CheckedChanged

        If Not pTema.Enabled Then Exit Sub

        If rTema_nero.Checked Then
            If APP.SetTheme(il_main_black) Then
                frmMain.paintTheme()
                frmMain.PaintMainFlow(frmMain.lOptions.Tag)
            Else
                MessageBox.Show("Salvataggio tema fallito!")
            End If

        ElseIf rTema_azzurro.Checked Then
            If APP.SetTheme(il_main_blue) Then
                frmMain.paintTheme()
                frmMain.PaintMainFlow(frmMain.lOptions.Tag)
            Else
                MessageBox.Show("Salvataggio tema fallito!")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clicking the preview selects its radio. The guard avoids re-raising `CheckedChanged` when
    ''' the radio is already selected.
    ''' </summary>
    Private Sub pictTema_Black_Click(sender As Object, e As EventArgs) Handles pictTema_Black.Click
        If rTema_nero.Checked Then Exit Sub
        rTema_nero.Checked = True
    End Sub

    Private Sub pictTema_Blue_Click(sender As Object, e As EventArgs) Handles pictTema_Blue.Click
        If rTema_azzurro.Checked Then Exit Sub
        rTema_azzurro.Checked = True
    End Sub
#End Region

#Region "INFORMAZIONI - LANNEVEX"

    ''' <summary>
    ''' The fixed web address is opened through `Process.Start`. Any failure to launch it is shown
    ''' in a message box.
    ''' </summary>
    Private Sub linkIA_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles linkIA.LinkClicked
        Try
            Process.Start("http://www.vendor.example")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "GESTIONE - BACKUP"
    ''' <summary>
    ''' The custom-location controls follow the "custom" radio. When the backup panel is enabled and
    ''' the predefined option is chosen, the default backup folder is stored as the dump path and
    ''' saved.
    ''' </summary>
    Private Sub Rb_BackupLocPredef_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_BackupLocPredef.CheckedChanged

        Pa_SelectLocation.Visible = Rb_BackupLoc_Custom.Checked
        bu_BackupLocation.Enabled = Rb_BackupLoc_Custom.Checked
        If pa_db_backup.Enabled Then
            ' The save button needs a non-empty path and the custom option.
            Bu_BackupLocSave.Enabled = Tb_BackupLocation.TextLength > 0 And Rb_BackupLoc_Custom.Checked

            If Rb_BackupLocPredef.Checked Then
                APP.Database.dumpPath = CModule.tsglobal.Folder.Backup
                APP.Database.Save()
            End If

        End If
    End Sub
#End Region

End Class
