' A Windows Forms dialog that builds QR access cards for a set of checked cloud-connected devices
' and a validity window, previews them, and then saves a PDF, sends them by e-mail or prints them
' directly. Load fills every control from the settings row with Cod 7, the device list and the
' user table, all over one MySQL connection. The calcola flag stays False while the form fills and
' while a handler writes dates or the logo back, so the date and logo handlers do not react to the
' code's own changes. Each output button first calls PreviewMethod_click, which rebuilds qr from
' the current controls (StartPreview) and then copies logo, title and note onto it
' (CollectDataForQR). After a successful output, the title and e-mail note are written back to the
' settings row, or set to null when the matching "remember" box is off.
Option Explicit On

Imports System.IO
Imports System.Text
Imports CModule
Imports CModule.Devices
Imports MySql.Data.MySqlClient
Imports System.Runtime.InteropServices
Imports ToolKit
Imports tscore

Public Class frmDevice_QVisio_QR
#Region "Declarations"

    ''' <summary>
    ''' Gate for the date and logo handlers. It is False until Load ends, and it is set False around
    ''' WriteDataFine/WriteDataInizio and the logo load. Without it, each picker assignment would
    ''' re-enter the handlers, and the Checked changes made during Load would write to the database
    ''' or open the file dialog.
    ''' </summary>
    Private calcola As Boolean = False
    ''' <summary>
    ''' Load gives this an initial instance so that load_logo_custom (logo_size, draw_qrlogo) and
    ''' the rb_logo_ia handler work before any preview. StartPreview replaces it each time.
    ''' </summary>
    Private qr As CModule.QR_Card
    ''' <summary>
    ''' Read only in Load, so it must be set before the form is shown. At 0 every listed device
    ''' starts checked; otherwise only the device with that idDevice is checked, except in demo
    ''' mode, where all are checked.
    ''' </summary>
    Friend from_id_device As Integer = 0
    ''' <summary>
    ''' Read only in Load. When above 0, the user row with this id starts checked in the recipient
    ''' list.
    ''' </summary>
    Friend from_dbid_user As Integer = 0
    Private data_inizio As Date

    <DllImport("user32.dll", CharSet:=CharSet.Auto)>
    Private Shared Function SendMessage(hWnd As IntPtr, msg As Integer, wParam As Integer, <MarshalAs(UnmanagedType.LPWStr)> lParam As String) As Integer
    End Function

#End Region
#Region "GUI"

    ''' <summary>
    ''' Builds the whole form state inside one connection and sets calcola True only at the end.
    ''' Every ValueChanged and CheckedChanged raised while filling the controls is therefore
    ''' ignored.
    ''' </summary>
    Private Sub frmDevice_QVisio_QR_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = APP.Icon
        Me.Text = "Generazione lanneVex QR-Card"

        ' Both banners are taken off the form. At most one is added back, directly under tc_qr,
        ' and the form grows by its height. If both are visible, pPlus_off wins because it is
        ' assigned second.
        Me.Controls.Remove(pPlus_trial)
        Me.Controls.Remove(pPlus_off)
        pPlus_trial.Visible = APP.Demo OrElse (Not APP.Mods.Plus.started AndAlso APP.Mods.Plus.OnTrial)
        pPlus_off.Visible = Not APP.Demo And Not APP.Mods.Plus.Active
        If pPlus_trial.Visible Or pPlus_off.Visible Then
            Dim p As New Panel
            If pPlus_trial.Visible Then
                p = pPlus_trial
            End If
            If pPlus_off.Visible Then
                p = pPlus_off
            End If
            Me.Height += p.Height
            p.Width = Me.tc_qr.Width
            p.Location = New Point(tc_qr.Location.X, tc_qr.Location.Y + tc_qr.Height)
            Me.Controls.Add(p)
            ' The link opens the modules screen and closes this dialog. Nothing is saved.
            AddHandler linkPlus.Click, Sub()
                                           QuickGoToModules()
                                           Me.Close()
                                       End Sub
        End If

        common.clearFile("bmp", "qrcard", tsglobal.Folder.Tmp)
        common.clearFile("pdf", "qrcard", tsglobal.Folder.Tmp)
        common.clearFile("jpg", "qrcard", tsglobal.Folder.Tmp)

        ' The list holds a single 64x64 image, so every device item uses ImageIndex 0.
        Dim iml As New ImageList
        iml.ImageSize = New Size(64, 64)
        iml.ColorDepth = ColorDepth.Depth32Bit
        iml.Images.Add(My.Resources.device_qr_green)
        lw_devices.LargeImageList = iml

        Dim config_row As DataRow
        Dim lista_dev As List(Of CModule.Devices.IA_Device)

        Using cn As MySqlConnection = ToolKit.mysql.NewCN()

            ' Rows(0) requires the settings row with Cod 7 to exist. Its Val1, Val2, Val3 and
            ' ValData columns are read below.
            Dim dt As DataTable = ToolKit.mysql.FillDT("SELECT * FROM ts_settings WHERE Cod = 7", cn)
            config_row = dt.Rows(0)
            dt.Dispose()

            '##### Dispositivi QVisio abilitati
            lw_devices.Items.Clear()
            'Carico i dispositivi
            lista_dev = New List(Of CModule.Devices.IA_Device)
            ' In demo mode a single virtual device with a random serial replaces the database
            ' list. It is built enabled, cloud-connected and with a non-empty serial for the
            ' filter below.
            If APP.Demo Then
                Dim Demo As New LLKM_Device()
                Demo.idDevice = 0
                Demo.Serial = $"demo_{ToolKit.common.RandomString(16)}"
                Demo.devType = ts_devices.MP_1201
                Demo.devName = "Virtual QVisio Demo Unit"
                Demo.Enabled = True
                Demo.connType = ts_connection_mode.CloudConnect
                lista_dev.Add(Demo)
            Else
                lista_dev = CModule.tsglobal.GetDevices(cn)
            End If

            For Each d As CModule.Devices.IA_Device In lista_dev
                ' A device is listed only when its type is in devList_LLKM, it is enabled, it uses
                ' CloudConnect and it has a non-empty serial. Tag keeps the device object for
                ' StartPreview to read the serial and type.
                If devList_LLKM.Contains(d.devType) AndAlso d.Enabled AndAlso d.connType = ts_connection_mode.CloudConnect AndAlso d.Serial.ToString.Length > 0 Then
                    Dim lwi As New ListViewItem(d.devName)
                    lwi.Tag = d
                    lwi.ImageIndex = 0
                    If from_id_device = 0 OrElse from_id_device = d.idDevice OrElse APP.Demo Then
                        lwi.Checked = True
                    End If
                    lw_devices.Items.Add(lwi)
                End If
            Next

            Dim cb_dt As DataTable
            ' Titles used on earlier cards fill the combo. The condition `note` > '' skips empty
            ' titles.
            cb_dt = ToolKit.mysql.FillDT("SELECT DISTINCT `note` FROM ts_qrcards WHERE `note` > '' ORDER BY `note`", cn)
            cb_titolo_qr.DataSource = cb_dt
            cb_titolo_qr.DisplayMember = "note"
            ' Caps the title at 38 characters. A stored title of 40 characters is shown as its
            ' first 38, and a stored title also pre-checks the "remember" box.
            Dim maxL As Integer = 38
            cb_titolo_qr.MaxLength = maxL
            If config_row.Item("Val2").ToString.Length > 0 Then
                Dim title As String = config_row.Item("Val2").ToString
                If title.Length > maxL Then
                    title = title.Substring(0, maxL)
                End If
                cb_titolo_qr.Text = title
                cb_title_remember.Checked = True
            Else
                cb_titolo_qr.Text = ""
            End If

            ' The custom logo controls work only with APP.Mods.Plus active. The custom radio is
            ' chosen only when Plus is active and Val1 is "1"; otherwise the rb_logo_ia radio is
            ' chosen.
            bu_logo_custom.Enabled = APP.Mods.Plus.Active
            rb_logo_custom.Enabled = APP.Mods.Plus.Active
            pb_logo_custom.Enabled = APP.Mods.Plus.Active

            If config_row.Item("ValData").ToString.Length > 0 Then
                ' ValData holds the base64 image written by load_logo_custom.
                pb_logo_custom.Image = CModule.tsglobal.Base64ToImage(config_row.Item("ValData").ToString)
            End If

            If APP.Mods.Plus.Active AndAlso config_row.Item("Val1").ToString = "1" Then
                rb_logo_custom.Checked = True
            Else
                rb_logo_ia.Checked = True
            End If

            lw_destinatari.Clear()
            lw_destinatari_outside.Clear()
            ' Calling the handler directly, with nothing selected, disables both the edit and
            ' delete buttons.
            lw_destinatari_outside_SelectedIndexChanged(Nothing, Nothing)

            ' Only enabled users that have an e-mail are offered. The item text is "last first",
            ' or the username if both are empty, followed by the address in brackets. Tag keeps
            ' the bare address for duplicate checks and sending.
            Dim user_dt As DataTable = ToolKit.mysql.FillDT("SELECT id, name_last, name_first, username, email FROM ts_users WHERE enabled = 1 AND LENGTH(email) > 0 ORDER BY name_last, name_first, username", cn)
            For Each ur As DataRow In user_dt.Rows
                Dim lwi As New ListViewItem()
                lwi.Text = Trim($"{ur.Item("name_last").ToString} {ur.Item("name_first").ToString}")
                If lwi.Text.Length = 0 AndAlso ur.Item("username").ToString.Length > 0 Then
                    lwi.Text = Trim(ur.Item("Username").ToString)
                End If

                lwi.Text &= $" ({ur.Item("email").ToString})"
                lwi.Tag = ur.Item("email").ToString
                If from_dbid_user > 0 AndAlso from_dbid_user = CInt(ur.Item("id")) Then
                    lwi.Checked = True
                End If
                lw_destinatari.Items.Add(lwi)
            Next
            user_dt.Dispose()

            ' The e-mail note is capped at 180 characters with the same truncation rule as the
            ' title. A stored note pre-checks ckb_nota_email.
            maxL = 180
            Me.tb_nota_destinatari.MaxLength = maxL
            If config_row.Item("Val3").ToString.Length > 0 Then
                Dim note_email As String = config_row.Item("Val3").ToString
                If note_email.Length > maxL Then
                    note_email = note_email.Substring(0, maxL)
                End If
                tb_nota_destinatari.Text = note_email
                ckb_nota_email.Checked = True
            End If

            tb_nota_destinatari.Enabled = APP.Mods.Plus.Active
            pa_qnt_directprint.Enabled = APP.Mods.Plus.Active

            ' Default window: start now, end tomorrow one minute earlier. At 10:25 this gives
            ' 10:25 today to 10:24 tomorrow, a span of 23 h 59 min; at 10:00 the end is 09:59.
            qr = New CModule.QR_Card
            ' These assignments raise the date handlers, but calcola is still False, so the end
            ' minute is not yet forced to start minute minus one.
            dt_giorno_inizio.Value = Today
            dt_ore_inizio.Value = Now
            dt_min_inizio.Value = Now

            dt_giorno_fine.Value = Now.AddDays(1).AddMinutes(-1)
            dt_ore_fine.Value = Now.AddDays(1).AddMinutes(-1)
            dt_min_fine.Value = Now.AddDays(1).AddMinutes(-1)

            rb_qrformat_pdf.Checked = True
            rb_accessi_illimitati.Checked = True

            calcola = True
        End Using
    End Sub

    ''' <summary>
    ''' Start-side rules. The end minute is always set to the start minute minus one (start :25
    ''' gives end :24, start :00 gives end :59). If the start is not before the end, the end becomes
    ''' start + 59 min. The end is then capped at start + 4095 h - 1 min. WriteDataFine raises
    ''' dt_fine_ValueChanged, which returns at once because calcola is False.
    ''' </summary>
    Private Sub dt_inizio_ValueChanged(sender As Object, e As EventArgs) _
        Handles dt_giorno_inizio.ValueChanged, dt_ore_inizio.ValueChanged,
                dt_min_inizio.ValueChanged
        If calcola Then
            calcola = False

            Dim dting, dtfin As Date
            Dim cambia As Boolean = False

            'imposto i minuti di DataFine+1min rispetto a DataInizio
            'in modo da non avere "inizioMin:00-fineMin:00" uguali e con secondi non compatibili
            dt_min_fine.Value = dt_min_inizio.Value.AddMinutes(-1)

            ' Combines the date from the day picker, the hour from the hour picker and the minute
            ' from the minute picker, with seconds dropped. StartPreview uses the same rule, so
            ' the checks here match what the card receives.
            dting = (dt_giorno_inizio.Value.Date.AddHours(dt_ore_inizio.Value.Hour)).AddMinutes(dt_min_inizio.Value.Minute)
            dtfin = (dt_giorno_fine.Value.Date.AddHours(dt_ore_fine.Value.Hour)).AddMinutes(dt_min_fine.Value.Minute)
            If dting >= dtfin Then
                ' Example: start 10:25 and end 09:24 on the same day gives a new end of 11:24.
                dtfin = dting.AddHours(1).AddMinutes(-1)
                cambia = True
            End If
            Dim dtfin_max_up As Date = dting.AddHours(4095).AddMinutes(-1)
            If dtfin > dtfin_max_up Then
                dtfin = dtfin_max_up
                cambia = True
            End If

            If cambia Then
                WriteDataFine(dtfin)
            End If

            calcola = True
        End If
    End Sub

    ''' <summary>
    ''' End-side mirror of the start rules. If the end is not after the start, the start becomes end
    ''' - 59 min (end 09:24 gives start 08:25). The start is then floored at end - 4095 h + 1 min,
    ''' so the span never exceeds the cap kept by dt_inizio_ValueChanged.
    ''' </summary>
    Private Sub dt_fine_ValueChanged(sender As Object, e As EventArgs) _
        Handles dt_giorno_fine.ValueChanged, dt_ore_fine.ValueChanged
        If calcola Then
            calcola = False

            Dim dting, dtfin As Date
            Dim cambia As Boolean = False

            dting = (dt_giorno_inizio.Value.Date.AddHours(dt_ore_inizio.Value.Hour)).AddMinutes(dt_min_inizio.Value.Minute)
            dtfin = (dt_giorno_fine.Value.Date.AddHours(dt_ore_fine.Value.Hour)).AddMinutes(dt_min_fine.Value.Minute)
            If dting >= dtfin Then
                dting = dtfin.AddHours(-1).AddMinutes(1)
                cambia = True
            End If
            Dim dting_max_low As Date = dtfin.AddHours(-4095).AddMinutes(1)
            If dting < dting_max_low Then
                dting = dting_max_low
                cambia = True
            End If

            If cambia Then
                WriteDataInizio(dting)
            End If

            calcola = True
        End If
    End Sub

    ''' <summary>
    ''' Writes the same Date into all three pickers, and each shows only its own part. Each
    ''' assignment raises ValueChanged, so callers keep calcola False around this call.
    ''' </summary>
    Private Sub WriteDataInizio(dt As Date)
        dt_giorno_inizio.Value = dt
        dt_ore_inizio.Value = dt
        dt_min_inizio.Value = dt
    End Sub

    Private Sub WriteDataFine(dt As Date)
        dt_giorno_fine.Value = dt
        dt_ore_fine.Value = dt
        dt_min_fine.Value = dt
    End Sub

    Private Sub bu_dev_sel_Click(sender As Object, e As EventArgs) Handles bu_dev_sel.Click
        For Each ld In lw_devices.Items
            DirectCast(ld, ListViewItem).Checked = True
        Next
    End Sub

    Private Sub bu_dev_desel_Click(sender As Object, e As EventArgs) Handles bu_dev_desel.Click
        For Each ld In lw_devices.Items
            DirectCast(ld, ListViewItem).Checked = False
        Next
    End Sub
#End Region

    Private Sub Preview_Click(sender As Object, e As EventArgs) Handles Preview.Click
        PreviewMethod_click()
    End Sub
    ''' <summary>
    ''' Shared entry point for every output action. With no device checked it warns and returns
    ''' False, and callers then stop. Otherwise it rebuilds qr, then applies logo and texts, in that
    ''' order, because StartPreview replaces the object CollectDataForQR writes to.
    ''' </summary>
    Public Function PreviewMethod_click() As Boolean
        If lw_devices.CheckedItems.Count <= 0 Then
            MessageBox.Show("Nessun dispositivo QR selezionato", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If
        StartPreview()
        CollectDataForQR()
        Return True
    End Function

    Public Sub StartPreview()
        Dim DateTimeFrom As Date = (dt_giorno_inizio.Value.Date.AddHours(dt_ore_inizio.Value.Hour)).AddMinutes(dt_min_inizio.Value.Minute)
        Dim DateTimeTo As Date = (dt_giorno_fine.Value.Date.AddHours(dt_ore_fine.Value.Hour)).AddMinutes(dt_min_fine.Value.Minute)
        ' Unlimited access is passed as 0, and the confirmation dialogs show 0 as "illimitati".
        ' The NumericUpDown decimal is converted to Integer.
        Dim accessi As Integer = Convert.ToInt32(If(rb_accessi_n.Checked, NUD_accessi_n.Value, 0D))
        qr = New CModule.QR_Card(DateTimeFrom, DateTimeTo, accessi)

        For Each device In lw_devices.CheckedItems
            ' Tag was set in Load to the device object. Only its Serial and devType reach the
            ' card.
            Dim d As TS_Device = CType(device.tag, TS_Device)
            qr.add_device(d.Serial, d.devType)
        Next
        qr.is_demo = APP.Demo

        pb_preview.SizeMode = PictureBoxSizeMode.Zoom
        ' Clears the picture box before assigning the new image.
        pb_preview.Image = Nothing
        pb_preview.Image = qr.create_qr
    End Sub

    Public Sub CollectDataForQR()
        ' A custom logo is used only when its radio is checked and Plus is active; otherwise the
        ' logo is Nothing. This runs on each preview, so it overrides whatever the logo radio
        ' handlers last set.
        qr.logo = If(rb_logo_custom.Checked AndAlso APP.Mods.Plus.Active, pb_logo_custom.Image, Nothing)

        ' Trims and writes the text back into the control, so the user sees exactly what is stored
        ' and later compared by length.
        cb_titolo_qr.Text = Trim(cb_titolo_qr.Text)
        qr.note = cb_titolo_qr.Text

        tb_nota_destinatari.Text = Trim(tb_nota_destinatari.Text)
        qr.email_note = tb_nota_destinatari.Text
    End Sub

    Private Sub bu_dest_add_Click(sender As Object, e As EventArgs) Handles bu_dest_add.Click
        ' Re-prompts until the address passes EmailAddressCheck or the input is empty. Cancel
        ' returns an empty string, which ends the loop with nothing added.
        Dim e_mail As String = Trim(InputBox("Digitare l'indirizzo email di destinazione:", "Registrazione Email"))
        While e_mail.Length > 0 AndAlso Not common.EmailAddressCheck(e_mail)
            e_mail = Trim(InputBox("L'indirizzo email inserito non è valido!" & vbNewLine & vbNewLine &
                                  "Digitare l'indirizzo email di destinazione:", "Registrazione Email", e_mail))
        End While

        If e_mail.Length > 0 Then
            ' An address already in the external list is ignored silently. One matching a user's
            ' Tag address gets a warning. A new entry keeps the address in both Text and Tag,
            ' starts checked, and all selections are cleared.
            For Each lwi As ListViewItem In lw_destinatari_outside.Items
                If e_mail = lwi.Text Then Exit Sub
            Next
            For Each lwi As ListViewItem In lw_destinatari.Items
                If e_mail = lwi.Tag.ToString Then
                    MessageBox.Show("L'indirizzo email è già presente nell'elenco.", "Email già inserita!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            Next

            Dim nwlwi As New ListViewItem
            nwlwi.Tag = "0"
            nwlwi.Text = e_mail
            nwlwi.Tag = e_mail
            nwlwi.ImageIndex = 0
            nwlwi.Checked = True
            lw_destinatari_outside.Items.Add(nwlwi)
            For Each lwi As ListViewItem In lw_destinatari_outside.Items
                lwi.Selected = False
            Next
        End If
    End Sub

    Private Sub bu_dest_del_Click(sender As Object, e As EventArgs) Handles bu_dest_del.Click
        For Each dest_sel As ListViewItem In lw_destinatari_outside.SelectedItems
            dest_sel.Remove()
        Next
    End Sub

    ''' <summary>
    ''' Works only with exactly one external entry selected; otherwise it disables itself. An empty
    ''' or unchanged answer does nothing. A new address is rejected if another external entry (not
    ''' the one being edited) or a user already has it.
    ''' </summary>
    Private Sub bu_dest_edit_Click(sender As Object, e As EventArgs) Handles bu_dest_edit.Click
        If lw_destinatari_outside.SelectedItems.Count = 1 Then
            Dim newEmail As String = Trim(InputBox("Digitare l'indirizzo email di destinazione:", "Modifica indirizzo Email", lw_destinatari_outside.SelectedItems(0).Text))
            While newEmail.Length > 0 AndAlso Not common.EmailAddressCheck(newEmail)
                newEmail = Trim(InputBox($"L'indirizzo email inserito non è valido!{common.NL}{common.NL}Digitare l'indirizzo email di destinazione:", "Modifica indirizzo Email", newEmail))
            End While

            If newEmail.Length > 0 AndAlso newEmail <> lw_destinatari_outside.SelectedItems(0).Text Then
                Dim findEl = False
                For Each lwi As ListViewItem In lw_destinatari_outside.Items
                    If newEmail = lwi.Tag.ToString AndAlso lwi IsNot lw_destinatari_outside.SelectedItems(0) Then
                        findEl = True
                        Exit For
                    End If
                Next

                If Not findEl Then
                    For Each lwi As ListViewItem In lw_destinatari.Items
                        If newEmail = lwi.Tag.ToString Then
                            findEl = True
                            Exit For
                        End If
                    Next
                End If
                If findEl Then
                    MessageBox.Show("L'indirizzo email è già presente nell'elenco.", "Email già inserita!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                lw_destinatari_outside.SelectedItems(0).Text = newEmail
                lw_destinatari_outside.SelectedItems(0).Tag = newEmail
            End If
        Else
            bu_dest_edit.Enabled = False
        End If
    End Sub

    Private Sub lw_destinatari_outside_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lw_destinatari_outside.SelectedIndexChanged
        ' Editing needs exactly one selected entry; deleting needs at least one.
        bu_dest_edit.Enabled = (lw_destinatari_outside.SelectedItems.Count = 1)
        bu_dest_del.Enabled = (lw_destinatari_outside.SelectedItems.Count > 0)
    End Sub

    ''' <summary>
    ''' Saves the PDF for the previewed card. On success it stores the trimmed title in Val2, or
    ''' null when the "remember" box is off or the title is empty, so the next Load starts blank.
    ''' </summary>
    Private Sub bu_print_qrcard_Click(sender As Object, e As EventArgs) Handles bu_print_qrcard.Click
        If Not PreviewMethod_click() Then Exit Sub

        Dim make_pdf As Boolean = qr.create_pdf()
        If make_pdf Then
            Dim par As New List(Of Object)
            par.Add(If(cb_title_remember.Checked AndAlso qr.note.Length > 0, qr.note, Nothing))
            ToolKit.mysql.Execute("UPDATE ts_settings SET Val2 = @titolo WHERE Cod = 7", par)
        End If
    End Sub

    ''' <summary>
    ''' Unavailable in demo mode. Recipients come from the checked items of both lists, always by
    ''' their Tag address, and the user must confirm a summary before anything is sent.
    ''' </summary>
    Private Sub bu_send_email_Click(sender As Object, e As EventArgs) Handles bu_send_email.Click
        If APP.Demo Then
            MessageBox.Show("Il servizio di invio email QR-Card non è disponibile durante il periodo dimostrativo", "lanneVex Time Studio", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If Not PreviewMethod_click() Then Exit Sub

        Dim listaDest As New List(Of mail_address)
        For Each lwi As ListViewItem In lw_destinatari.CheckedItems
            listaDest.Add(New mail_address(lwi.Tag.ToString, ""))
        Next
        For Each lwi As ListViewItem In lw_destinatari_outside.CheckedItems
            listaDest.Add(New mail_address(lwi.Tag.ToString, ""))
        Next
        Dim howMany As Integer = listaDest.Count
        If howMany = 0 Then
            MessageBox.Show("Nessun destinatario selezionato", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If


        Dim mex As New StringBuilder($"Validità QR-Card:{common.NL}")
        mex.Append($" - dal {qr.date_validation_start.ToString("dd/MM/yyyy HH:mm")}{common.NL}")
        ' The end shown is taken from the card as start + validation_length hours - 1 minute, not
        ' from the pickers. A 10:25 start with a length of 24 shows 10:24 the next day.
        mex.Append($" - al {qr.date_validation_start.AddHours(qr.validation_length).AddMinutes(-1).ToString("dd/MM/yyyy HH:mm")}{common.NL}")

        mex.Append($"{common.NL}Accessi consentiti: {If(qr.validation_times = 0, "illimitati", qr.validation_times.ToString)}{common.NL}")

        mex.Append($"{common.NL}Dispositivi QR:{common.NL}")
        For Each lwi As ListViewItem In lw_devices.CheckedItems
            mex.Append($" - {lwi.Text}{common.NL}")
        Next

        mex.Append($"{common.NL}Destinatari Email:{common.NL}")
        ' Lists at most 15 addresses. With 20 recipients, indices 0 to 14 are listed and at index
        ' 15 "... ed altri 5 destinatari" ends the list.
        For obj As Integer = 0 To listaDest.Count - 1
            If obj < 15 Then
                mex.Append($" - {listaDest(obj).address}{common.NL}")
            Else
                mex.Append($" ... ed altri {listaDest.Count - obj} destinatari")
                Exit For
            End If
        Next

        mex.Append($"{common.NL}Procedere all'invio ?")
        If MessageBox.Show(mex.ToString, "Conferma Invio QR-Card", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' The recipient list replaces the card's list before the PDF step (make:=False) and the
        ' send. Both settings updates share this one connection.
        qr.mailTo.Clear()
        qr.mailTo = listaDest
        Using cn As MySqlConnection = ToolKit.mysql.NewCN()

            Dim make_pdf As Boolean = qr.create_pdf(make:=False)
            If make_pdf Then
                Dim par As New List(Of Object)
                par.Add(If(cb_title_remember.Checked AndAlso qr.note.Length > 0, qr.note, Nothing))
                ToolKit.mysql.Execute("UPDATE ts_settings SET Val2 = @titolo WHERE Cod = 7", cn, par)
            End If

            Dim send_mail As Boolean = qr.send_mail()
            If send_mail Then
                Dim par As New List(Of Object)
                ' Val3 is written only after a successful send, as the trimmed note or as null
                ' when ckb_nota_email is off or the note is empty.
                par.Add(If(ckb_nota_email.Checked AndAlso qr.email_note.Length > 0, qr.email_note, Nothing))
                ToolKit.mysql.Execute("UPDATE ts_settings SET Val3 = @note_email WHERE Cod = 7", cn, par)
            End If
        End Using
    End Sub

    Private Sub bu_logo_custom_Click(sender As Object, e As EventArgs) Handles bu_logo_custom.Click
        load_logo_custom()
    End Sub

    Private Sub load_logo_custom()
        ' The dialog result is not read. On Cancel, FileName stays empty, File.Exists fails and
        ' nothing changes.
        Dim fid As New OpenFileDialog
        fid.Title = "Selezionare il logo da caricare"
        fid.Filter = "image|*.jpg;*.bmp;*.png"
        fid.ShowDialog()
        Try
            If File.Exists(fid.FileName) Then
                Dim fi As New FileInfo(fid.FileName)
                ' Files of 5 MiB (5,242,880 bytes) or more are refused before they are decoded.
                If fi.Length >= 5 * 1024 * 1024 Then
                    MessageBox.Show("Selezionare un file più piccolo (max 5 MByte)", "Attenzione!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

                ' Kept False while the custom radio is checked below, so
                ' rb_logo_custom_CheckedChanged does not reopen this dialog. It is restored in
                ' both the success path and the Catch.
                calcola = False
                Dim raw As Image = New Bitmap(fid.FileName)
                ' Resized to qr.logo_size and saved in its own RawFormat. The base64 text goes to
                ' ValData with Val1 = '1', so the next Load preselects the custom logo.
                Dim resizedImage As Image = common.ResizeImage(raw, qr.logo_size, True, True)
                Using RecupBinStream As New MemoryStream()
                    resizedImage.Save(RecupBinStream, resizedImage.RawFormat)
                    Dim logo64 As String = Convert.ToBase64String(RecupBinStream.ToArray)
                    ToolKit.mysql.Execute("UPDATE ts_settings SET Val1 = '1', ValData = @img_data WHERE Cod = 7", {logo64})
                End Using
                rb_logo_custom.Checked = True
                ' The picture box shows the result of draw_qrlogo. CollectDataForQR later passes
                ' this same image as the card logo.
                pb_logo_custom.Image = qr.draw_qrlogo(resizedImage)
                calcola = True
            End If
        Catch ex As Exception
            calcola = True
            MessageBox.Show(ex.Message, "Si è verificato il seguente errore:", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub rb_logo_custom_CheckedChanged(sender As Object, e As EventArgs) Handles rb_logo_custom.CheckedChanged
        ' Choosing the custom logo with no image yet opens the file dialog. If the user cancels,
        ' the radio stays checked with an empty picture box, and CollectDataForQR then passes
        ' Nothing.
        If calcola AndAlso rb_logo_custom.Checked AndAlso pb_logo_custom.Image Is Nothing Then
            load_logo_custom()
        End If
    End Sub

    Private Sub rb_logo_ia_CheckedChanged(sender As Object, e As EventArgs) Handles rb_logo_ia.CheckedChanged
        ' Once loading is done, clears the card logo and stores Val1 = '0' in the settings row.
        If calcola Then
            qr.logo = Nothing
            ToolKit.mysql.Execute("UPDATE ts_settings SET Val1 = '0' WHERE Cod = 7")
        End If
    End Sub

    Private Sub Bu_DirectPrint_Click(sender As Object, e As EventArgs) Handles Bu_DirectPrint.Click
        ' The quantity must be above 0 and below the control's Maximum; otherwise the click does
        ' nothing. Demo mode, the device check and a first confirmation follow, before any card is
        ' built.
        If NUD_DirectPrint.Value <= 0 Or NUD_DirectPrint.Value >= NUD_DirectPrint.Maximum Then
            Exit Sub
        End If
        If APP.Demo Then
            MessageBox.Show("Stampa Diretta non è disponibile durante il periodo dimostrativo", "lanneVex Time Studio", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If lw_devices.CheckedItems.Count <= 0 Then
            MessageBox.Show("Nessun dispositivo QR selezionato", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim firstmex As String = $"Stampa Diretta invierà le QR-Card alla stampante predefinita del sistema.{common.NL}{common.NL}Prima di proseguire, assicurarsi che sia impostata la stampante predefinita ed impaginato il foglio PDF{common.NL}{common.NL}Procedere con la stampa?"
        If MessageBox.Show(firstmex, "Avvio Stampa Diretta", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        If Not PreviewMethod_click() Then Exit Sub

        Dim mex As New StringBuilder($"Validità QR-Card:{common.NL}")
        mex.Append($" - dal {qr.date_validation_start.ToString("dd/MM/yyyy HH:mm")}{common.NL}")
        mex.Append($" - al {qr.date_validation_start.AddHours(qr.validation_length).AddMinutes(-1).ToString("dd/MM/yyyy HH:mm")}{common.NL}")
        mex.Append($"{common.NL}Accessi consentiti: {If(qr.validation_times = 0, "illimitati", qr.validation_times.ToString)}{common.NL}")
        mex.Append($"{common.NL}Dispositivi QR:{common.NL}")
        For Each lwi As ListViewItem In lw_devices.CheckedItems
            mex.Append($" - {lwi.Text}{common.NL}")
        Next

        ' The summary adds the quantity, for example "Quantità: 3", to the same validity, access
        ' and device lines used for e-mail.
        mex.Append($"{common.NL}Quantità: {NUD_DirectPrint.Value.ToString}{common.NL}")

        mex.Append($"{common.NL}Procedere alla stampa ?")
        If MessageBox.Show(mex.ToString, "Conferma Stampa QR-Card", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' Prints one card per unit, from 1 to the quantity inclusive, so 3 gives three cards. Each
        ' pass calls PreviewMethod_click again, so every card is rebuilt from the current
        ' controls. The title is stored after each successful PDF.
        For x As Decimal = 1 To NUD_DirectPrint.Value
            If Not PreviewMethod_click() Then Exit Sub

            Dim make_pdf As Boolean = qr.create_pdf(make:=False, direct_print:=True)
            If make_pdf Then
                Dim par As New List(Of Object)
                par.Add(If(cb_title_remember.Checked AndAlso qr.note.Length > 0, qr.note, Nothing))
                ToolKit.mysql.Execute("UPDATE ts_settings SET Val2 = @titolo WHERE Cod = 7", par)
            End If
        Next
    End Sub

    Private Sub rb_accessi_n_CheckedChanged(sender As Object, e As EventArgs) Handles rb_accessi_n.CheckedChanged
        ' The count box is active only with this radio. StartPreview reads its value only while
        ' the radio is checked and sends 0 otherwise.
        NUD_accessi_n.Enabled = rb_accessi_n.Checked
    End Sub
End Class
