' Manages one connected attendance device: on load it shows only the advanced tab that matches the
' device's type list and a centred "connecting" panel, then starts the connection through
' mdlDeviceConnections. The BackgroundWorker bgConnect runs the module's DoWork and
' RunWorkerCompleted handlers, while its progress reports come back to bgConnect_ProgressChanged
' here, which either shows the retry button or swaps in the connected device and draws the form.
' Buttons then run per-family commands (ZK, AV, AVCom, CV, CMI) against `device` or the members of
' devices_shared, and some open modal sub-dialogs. Closing is held back until bgConnect has
' stopped. mdlDeviceConnections.bgConnect_RetryConnection is kept equal to Conn_Riprova.Visible
' each time that button's visibility changes.
Imports CModule
Imports CModule.Devices
Imports tscore
Imports MySql.Data.MySqlClient
Imports ToolKit
Imports System.ComponentModel
Imports System.IO.Ports
Imports System.Runtime.InteropServices
Imports System.Threading
Imports AlraTo.Client

Public Class frmDevice

  ''' <summary>
  ''' Must be assigned before the form loads, because frmDevice_Load reads device.devType at once.
  ''' When progress code 1 arrives it is replaced by mdlDeviceConnections.myDevice, and every later
  ''' command works on that instance.
  ''' </summary>
  Friend device As Devices.IA_Device
  ''' <summary>
  ''' Receives the status code of the devices_shared.CV calls, which pass it as their last argument.
  ''' Every caller here treats 0 as success and any other value as failure.
  ''' </summary>
  Dim returnVal As Integer
  ''' <summary>
  ''' Overwritten with the value from the users dialog each time that dialog closes, so it reflects
  ''' only the last dialog opened.
  ''' </summary>
  Public associations_changed As Boolean = False

  Private Sub frmDevice_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    ' Copied on every connection attempt (also in Conn_Riprova_Click), so a ClockSync setting
    ' changed between attempts applies to the retry.
    mdlDeviceConnections.ClockSync = APP.Advanced.ClockSync

    ' All pages are removed and at most one is added back. With Select Case True the first device
    ' list that contains devType wins. A type that is in none of the lists leaves the advanced
    ' area with no tab.
    tabAdvanced.Controls.Clear()
    Select Case True
      Case devList_ZK.Contains(device.devType)
        tabAdvanced.Controls.Add(tabZK)
      Case devList_AV.Contains(device.devType)
        tabAdvanced.Controls.Add(tabAV)
      Case devList_AVCom.Contains(device.devType)
        tabAdvanced.Controls.Add(tabAVCom)
      Case devList_CV.Contains(device.devType)
        tabAdvanced.Controls.Add(tabCV)
      Case devList_CMI.Contains(device.devType)
        tabAdvanced.Controls.Add(tabCMI)
    End Select

    ' Both device panels stay hidden until DrawDeviceForm shows them after a successful
    ' connection.
    pDevBase.Visible = False
    pDevAdvanced.Visible = False

    pDevConnecting_Inside.BackColor = Color.FromArgb(235, 239, 243)
    ' The retry button takes the exact size and place of the loading indicator and is brought to
    ' the front, so when it becomes visible it covers the indicator.
    Conn_Riprova.Size = pLoading.Size
    Conn_Riprova.Location = pLoading.Location
    Conn_Riprova.BringToFront()

    labConnectDeviceName.Text = device.devName & " [" & device.devNum & "]"

    ' Panel size comes from its contents: width is the status label plus 40, height is the loading
    ' panel plus three label heights.
    pDevConnecting.Width = labConnectDeviceStatus.Width + 40
    pDevConnecting.Height = pLoading.Height + labConnectDeviceStatus.Height * 3

    ' Centres the panel, shifted up by 30. Example: a 800x600 form with a 240x150 panel gives X =
    ' 400 - 120 = 280 and Y = 300 - 75 - 30 = 195. The divisions produce Doubles that are
    ' converted to Integer for the Point.
    pDevConnecting.Location = New Point((Me.Width / 2) - (pDevConnecting.Width / 2), (Me.Height / 2) - (pDevConnecting.Height / 2) - 30)
    labConnectDeviceStatus.Text = "Connessione in corso ..."
    Conn_Riprova.Visible = False
    ' Always False at this point, because the button was just hidden on the line above.
    mdlDeviceConnections.bgConnect_RetryConnection = Conn_Riprova.Visible
    ' A fresh worker is built on every load. ProgressChanged is handled in this form because it
    ' updates this form's controls. The connection results arrive only through that handler.
    bgConnect = New BackgroundWorker
    AddHandler bgConnect.DoWork, AddressOf mdlDeviceConnections.bgConnect_DoWork
    AddHandler bgConnect.ProgressChanged, AddressOf bgConnect_ProgressChanged
    AddHandler bgConnect.RunWorkerCompleted, AddressOf mdlDeviceConnections.bgConnect_RunWorkerCompleted
    ' Starts the attempt for the device assigned by the caller. Its outcome comes back as progress
    ' code 0 (unreachable) or 1 (connected).
    mdlDeviceConnections.Conn_Avvia(device, 1500)

  End Sub
  ''' <summary>
  ''' Casts `device` to ZK_Device, so it must only run for ZK types, as DrawDeviceForm does. The
  ''' biometric button is always set from isBiometric, which overrides any earlier disabling. The
  ''' time-zone and bell buttons are only ever disabled here, so a disable done before the call
  ''' stays in effect.
  ''' </summary>
  Private Sub ZK_SetButtons()
    Dim ZKDev As Devices.ZK_Device = device
    ZK_BioDL.Enabled = ZKDev.isBiometric
    If Not ZKDev.isTFT Then
      ZK_TZ.Enabled = False
      ZK_Bell.Enabled = False
    End If
  End Sub

  ''' <summary>
  ''' Closing is deferred. The first close is cancelled, and a helper thread polls every 50 ms until
  ''' bgConnect stops being busy. It then sets DialogResult to OK on the form's thread, which closes
  ''' the form again. This time the handler lets it through because DialogResult is already OK.
  ''' The thread of a second close, asked meanwhile, sets nothing once the form's window is gone.
  ''' </summary>
  Private Sub frmDevice_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    If Not Me.DialogResult = DialogResult.OK Then
      e.Cancel = True
      bgConnect.CancelAsync()
      finestre_disconnetti()
      Dim bgCloseForm As New Thread(Sub()
                                      While bgConnect.IsBusy
                                        Thread.Sleep(50)
                                      End While

                                      If Me.IsHandleCreated Then Me.Invoke(Sub() Me.DialogResult = DialogResult.OK)
                                      Exit Sub
                                    End Sub)
      bgCloseForm.Start()
    End If
  End Sub

  ''' <summary>
  ''' Shows the disconnecting state. The mirror flag is copied before the retry button is hidden, so
  ''' it keeps the button's previous visibility. Example: when disconnecting while "Dispositivo non
  ''' raggiungibile" is shown, the flag is set to True and only then is the button hidden.
  ''' </summary>
  Sub finestre_disconnetti()
    pDevBase.Visible = False
    pDevAdvanced.Visible = False

    labConnectDeviceStatus.Text = "Disconnessione ..."
    mdlDeviceConnections.bgConnect_RetryConnection = Conn_Riprova.Visible

    pDevConnecting.Visible = True
    Conn_Riprova.Visible = False
  End Sub

  ''' <summary>
  ''' Dispatches on the worker's progress code: 0 unreachable, 1 connected, 2 queue refresh, 3
  ''' reading info. Any other code is ignored. The CancellationPending checks stop a late report
  ''' from overwriting the "Disconnessione ..." text while the form is closing.
  ''' </summary>
  Private Sub bgConnect_ProgressChanged(sender As Object, e As ProgressChangedEventArgs)
    Select Case e.ProgressPercentage
      Case 0
        'device non connesso
        If Not bgConnect.CancellationPending Then
          labConnectDeviceStatus.Text = "Dispositivo non raggiungibile"
          Conn_Riprova.Visible = True
          mdlDeviceConnections.bgConnect_RetryConnection = Conn_Riprova.Visible
        End If

      Case 1
        'device connected -> device is nothing, fill with data and draw form
        device = mdlDeviceConnections.myDevice
        ' Draws the form only after `device` has been swapped, because DrawDeviceForm and
        ' everything after it read the connected instance.
        DrawDeviceForm()

      Case 2
        'refresh queue list
        device.UpdateQueue("")

      Case 3
        'stato connessione
        If Not bgConnect.CancellationPending Then
          labConnectDeviceStatus.Text = "Lettura informazioni ..."
        End If

    End Select


  End Sub
  Sub DrawDeviceForm()
    ' Sets the tab caption and disables the buttons that each model cannot use. It then refreshes
    ' the queue, swaps the connecting panel for the device panels and fills the info labels. A
    ' type with no matching case keeps its tab's default caption and all its buttons.
    Select Case device.devType
      Case ts_devices.ZK_i980
        tabZK.Text = "i980 - Comandi Avanzati"
        ' ZK_SetButtons, called next, sets ZK_BioDL.Enabled again from isBiometric, so this line
        ' has no effect after that call.
        ZK_BioDL.Enabled = False
        ZK_SetButtons()
      Case ts_devices.ZK_i985
        tabZK.Text = "i985 - Comandi Avanzati"
        ZK_SetButtons()
      Case ts_devices.ZK_MF_M8
        tabZK.Text = "M8-PRO - Comandi Avanzati"
        ZK_SetButtons()
      Case ts_devices.ZK_xFace_380
        tabZK.Text = "xFace 380 - Comandi Avanzati"
        ZK_TZ.Enabled = False
        ZK_SetButtons()
      Case ts_devices.ZK_xFace_103
        tabZK.Text = "xFace 103 - Comandi Avanzati"
        ZK_SetButtons()
      Case ts_devices.AV_i910
        tabAV.Text = "i910 - Comandi Avanzati"
        AV_BioDL.Enabled = False
      Case ts_devices.AV_i955
        tabAV.Text = "i955 - Comandi Avanzati"
      Case ts_devices.AV_M6
        tabAV.Text = "M6 - Comandi Avanzati"
        AV_Bell.Enabled = False
      Case ts_devices.AV_M3_PRO
        tabAV.Text = "M3-PRO - Comandi Avanzati"
        AV_BioDL.Enabled = False
        AV_TZ.Enabled = False
        AV_Bell.Enabled = False
      Case ts_devices.AV_M4_PRO
        tabAV.Text = "M4-PRO - Comandi Avanzati"
        AV_BioDL.Enabled = False
        AV_Bell.Enabled = False
      Case ts_devices.AV_M4_XP
        tabAVCom.Text = "M4-XP - Comandi Avanzati"
        AVCom_BioDL.Enabled = False
      Case ts_devices.AV_M6_PRO
        tabAV.Text = "M6-PRO - Comandi Avanzati"
        AV_Bell.Enabled = False
      Case ts_devices.AV_M6_XP
        tabAVCom.Text = "M6-XP - Comandi Avanzati"
      Case ts_devices.CV_M3
        tabCV.Text = "M3 - Comandi Avanzati"
        'riempiamo la combo-box col tipo di lettore secondario
        Dim wM As String = device.workMode
        While wM.Length < 3
          wM = "0" & wM
        End While
        Dim enable As Integer = wM.Substring(0, 1)
        Dim secondario As Integer = wM.Substring(1, 1)
        Dim principale As Integer = wM.Substring(2, 1)
        CV_cSecondario.Items.Clear()
        AddComboItem(CV_cSecondario, "Apriporta (consigliato)", 0)
        AddComboItem(CV_cSecondario, "Ingresso", 1)
        AddComboItem(CV_cSecondario, "Uscita", 2)
        ' Selecting the value and checking the box can raise SelectedIndexChanged or
        ' CheckedChanged, and both enable the apply button. It is therefore disabled again only
        ' after both are set, so the button starts off with no pending change.
        SelectComboValue(CV_cSecondario, secondario)
        CV_ckAPB.Checked = (enable = 1)
        CV_APB_applica.Enabled = False
      Case ts_devices.CMI_iRis_170
        tabCMI.Text = "iRIS - Comandi Avanzati"
    End Select

    ' The queue is refreshed once here, after the form is drawn. Progress code 2 repeats this
    ' refresh later.
    device.UpdateQueue("")

    pDevConnecting.Visible = False
    pDevBase.Visible = True
    pDevAdvanced.Visible = True
    TermUtenti.Focus()

    LeggiInfoDevice()

  End Sub

  Private Sub info_refresh_Click(sender As Object, e As EventArgs) Handles info_refresh.Click

  End Sub

  ''' <summary>
  ''' Cancels the worker and shows the disconnecting state. Close() then goes through
  ''' frmDevice_FormClosing, which waits for the worker to stop before the form really closes.
  ''' AV_NetConfig_Click also reaches this handler through PerformClick.
  ''' </summary>
  Private Sub Disconnetti_Click(sender As Object, e As EventArgs) Handles Disconnetti.Click
    bgConnect.CancelAsync()
    finestre_disconnetti()
    Close()
  End Sub

  ''' <summary>
  ''' Retries with the same `device` object. The button is hidden and the mirror flag cleared before
  ''' the new attempt starts, so a new failure can show the button again.
  ''' </summary>
  Private Sub Conn_Riprova_Click(sender As Object, e As EventArgs) Handles Conn_Riprova.Click

    mdlDeviceConnections.ClockSync = APP.Advanced.ClockSync

    labConnectDeviceStatus.Text = "Connessione in corso ..."
    Conn_Riprova.Visible = False
    mdlDeviceConnections.bgConnect_RetryConnection = Conn_Riprova.Visible
    mdlDeviceConnections.Conn_Avvia(device, 1500)
  End Sub

  ''' <summary>
  ''' Does nothing when device.info is Nothing, and the labels then keep whatever they showed
  ''' before. It runs after the form is drawn and after an AV reset re-reads the device info.
  ''' </summary>
  Friend Sub LeggiInfoDevice()
    If Not IsNothing(device.info) Then
      With device.info
        labMod.Text = .model
        labFw.Text = .strFW
        labSN.Text = .strserial
        labRec.Text = .iRec.ToString
        labUsers.Text = .StrUtenti
      End With
    End If

  End Sub

  ''' <summary>
  ''' The shared refreshStato flag is raised only when at least one new record arrived. The message
  ''' reports the count of new records, which can be zero, unless the command failed.
  ''' </summary>
  Private Sub TermScaricaRecTutte_Click(sender As Object, e As EventArgs) Handles TermScaricaRecTutte.Click
    Dim rResult As RecordResult = mdlDeviceConnections.ScaricaRegistrazioni(False, False)

    If rResult.newRecords > 0 Then refreshStato = True

    If rResult.command_failed Then
      MessageBox.Show("Richiesta registrazioni fallita, riprovare", "Operazione fallita", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    Else
      MessageBox.Show("Operazione conclusa!" & NL & NL &
                      "Nuove registrazione acquisite :  " & rResult.newRecords & " ", "Fatto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End If
  End Sub

  Private Sub TermCancRec_Click(sender As Object, e As EventArgs) Handles TermCancRec.Click
    If MessageBox.Show("L'operazione cancellerà tutte le registrazioni presenti sul marcatempo" & NL & NL &
            "Continuare?", "Cancella Registrazioni", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub


    ' CV devices end at this block and do not go through the generic
    ' count-and-delete below. If the count cannot be read or is zero, the CV part is skipped
    ' without a message.
    If devList_CV.Contains(device.devType) Then

      ' rCount is filled by the call. The CV delete is offered only when returnVal is 0 and the
      ' count is above zero.
      Dim rCount As UInteger
      Try
        devices_shared.CV.CVReadRecordIndexFor_V4XX(0, rCount, returnVal)

        If returnVal = 0 AndAlso rCount > 0 Then
          If MessageBox.Show("Record in memoria: " & rCount & NL & NL &
                   "Procedere con l'eliminazione?" & NL & NL & NL &
                   "ATTENZIONE! Questa operazione non è reversibile",
                   "Conferma cancellazione", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then
            Exit Sub
          Else
            Cursor = Cursors.WaitCursor
            devices_shared.CV.CVClearEventInfo(0, returnVal)
            Cursor = Cursors.Default

            If returnVal = 0 Then
              labRec.Text = "0"
            Else
              MessageBox.Show("Operazione fallita", "Oops!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
          End If
        End If
      Catch ex As Exception
        Cursor = Cursors.Default
        MessageBox.Show(ex.Message, "Si è verificato il seguente errore:", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      End Try
      Exit Sub
    End If


    ' The label is refreshed only when GetRecordsCount returns True. The prompt below reads
    ' info.iRec whatever that call returned.
    If device.GetRecordsCount Then labRec.Text = device.info.iRec.ToString

    If MessageBox.Show("Record in memoria: " & device.info.iRec.ToString() & NL & NL &
              "Procedere con l'eliminazione?" & NL & NL & NL &
              "ATTENZIONE! Questa operazione non è reversibile",
              "Conferma cancellazione", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then Exit Sub
    Cursor.Current = Cursors.WaitCursor

    Try

      ' After a successful delete the count is read again, so the label shows what the device
      ' still holds. If DelRecords returns False, nothing is shown.
      If device.DelRecords() Then
        device.GetRecordsCount()
        labRec.Text = device.info.iRec
      End If

      Cursor.Current = Cursors.Default
    Catch ex As Exception
      Cursor.Current = Cursors.Default
      MessageBox.Show(ex.Message, "Si è verificato il seguente errore:", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Try
  End Sub

  ''' <summary>
  ''' The dialog is modal and is disposed by Using. Its associations_changed value is copied only
  ''' after it closes.
  ''' </summary>
  Private Sub TermUtenti_Click(sender As Object, e As EventArgs) Handles TermUtenti.Click
    Using f As New frmDevice_utenti(device)
      f.ShowDialog()
      associations_changed = f.associations_changed
    End Using
  End Sub

  ''' <summary>
  ''' A blank or cancelled prompt exits. Invalid input shows an error and PerformClick reopens the
  ''' prompt, so the prompt repeats until the user enters a valid number or leaves it blank.
  ''' </summary>
  Private Sub CV_SetAdmin_Click(sender As Object, e As EventArgs) Handles CV_SetAdmin.Click
    Try
      Dim input As String = Trim(InputBox("Inserire il numero della nuova Admin Card." & NL & NL &
      "Attenzione: se esiste già una Admin Card, verrà sostituita dalla nuova.",
    "Registrazione Admin Card M3"))
      If input = "" Then Exit Sub
      If Not IsNumeric(input) OrElse input.Length > 10 Then
        MessageBox.Show(input & " non è un numero card valido!", "Attenzione!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        CV_SetAdmin.PerformClick()
        Exit Sub
      End If
      Dim long_input As String = input
      ' The decimal card number is sent as hex, left-padded to 8 digits. For example, 123456
      ' becomes "1E240" and then "0001E240". Values above 4294967295 make CUInt throw, which ends
      ' in the Catch below.
      input = Hex(CUInt(input)).ToString
      While input.Length < 8 '<- in HEX!
        input = "0" & input
      End While
      'CVSetMasterCardID ( byEvent, ByVal byIDString As String, VAR iRet As Integer) 
      devices_shared.CV.CVSetMasterCardID(0, input, returnVal)
      If returnVal = 0 Then
        ' The confirmation shows the decimal number padded to 10 digits. Example: 123456 is shown
        ' as "0000123456".
        While long_input.Length < 10  '<- in DEC!
          long_input = "0" & long_input
        End While
        MessageBox.Show("Nuova Admin Card: " & long_input, "Successo!", MessageBoxButtons.OK, MessageBoxIcon.Information)
      Else
        MessageBox.Show("Error " & returnVal.ToString, "Operazione fallita", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End If

    Catch ex As Exception
      ' Every exception, including a CUInt overflow from input that is too large, is reported with
      ' the same "abnormal response" message.
      Console.WriteLine("EX CV_SetAdmin_click: " & ex.Message)
      MessageBox.Show("Il dispositivo ha risposto in maniera anomala", "Operazione fallita", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub
  ''' <summary>
  ''' Any change to the anti-passback box or to the secondary reader combo enables the apply button,
  ''' which DrawDeviceForm and a successful apply turn off again.
  ''' </summary>
  Private Sub CV_cAPB_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CV_ckAPB.CheckedChanged, CV_cSecondario.SelectedIndexChanged
    CV_APB_applica.Enabled = True
  End Sub
  ''' <summary>
  ''' Sends the anti-passback flag to the device first, then stores the new workMode in the
  ''' ts_devices table, then in `device`. The last two steps run only if the one before succeeded.
  ''' Any failure, including an exception, produces one error box from Finally.
  ''' </summary>
  Private Sub CV_APB_applica_Click(sender As Object, e As EventArgs) Handles CV_APB_applica.Click
    Dim failed As String = False
    Try
      Dim enable As Integer = CV_ckAPB.Checked.ToInt
      Dim Current_Principale As Integer = device.workMode.ToString.PadLeft(3, "0").Substring(2, 1)
      ' Reads `value` from the selected item late-bound. If nothing is selected, this throws and
      ' the handler reports the failure.
      Dim Selected_Secondario As Integer = CV_cSecondario.SelectedItem.value
      ' The three digits are joined as text and converted to Integer. Example: enable 1, secondary
      ' 2, principal 1 gives "121", so 121. Enable 0 with secondary 0 and principal 1 gives "001",
      ' stored as 1, and DrawDeviceForm's padding turns it back into "001".
      Dim nuovoWorkMode As Integer = (enable.ToString & Selected_Secondario.ToString & Current_Principale.ToString)

      ' The warning is asked for only when anti-passback is being turned on. Turning it off is
      ' sent without confirmation.
      If enable > 0 Then
        If MessageBox.Show("La configurazione selezionata richiede l'utilizzo di un lettore secondario." & NL & NL &
                           "Effettuato il primo accesso, l'utente non potrà più accedere fintanto che non effettuerà l'accesso sul dispositivo secondario." &
                           NL & NL & "Procedere?", "Attenzione!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then Exit Sub
      End If

      devices_shared.CV.CVSetAPBEnable(0, enable, returnVal)
      If returnVal = 0 Then
        If mysql.Execute("UPDATE ts_devices SET workMode = " & nuovoWorkMode & " WHERE idDevice = " & device.idDevice) Then
          device.workMode = nuovoWorkMode
          CV_APB_applica.Enabled = False
          MessageBox.Show("Configurazione inviata correttamente al dispositivo", "Fatto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
          failed = True
        End If
      Else
        failed = True
      End If
    Catch ex As Exception
      Console.WriteLine("EX CV_APB_applica_Click: " & ex.Message)
      failed = True
    Finally
      If failed Then MessageBox.Show("Configurazione parametri fallita", "Oops!", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  Private Sub CV_SetRelè_Click(sender As Object, e As EventArgs) Handles CV_SetRelè.Click
    ' The relay and time-zone dialogs are stored in mdlCommon fields before being shown modally.
    ' No device is passed to them here.
    mdlCommon.frmDevice_CV_relay1 = New frmDevice_CV_relay()
    mdlCommon.frmDevice_CV_relay1.ShowDialog()
  End Sub

  Private Sub CV_SetTZ_Click(sender As Object, e As EventArgs) Handles CV_SetTZ.Click
    mdlCommon.frmDevice_CV_TZ1 = New frmDevice_CV_TZ
    mdlCommon.frmDevice_CV_TZ1.ShowDialog()
  End Sub


  ''' <summary>
  ''' Chooses the interop from the devType list (new or old). A type in neither list does nothing.
  ''' </summary>
  Private Sub AV_Reset_Click(sender As Object, e As EventArgs) Handles AV_Reset.Click
    If devList_AV_new.Contains(device.devType) Then
      AV_Reset_sub(devices_shared.AV_New)
    ElseIf devList_AV_old.Contains(device.devType) Then
      AV_Reset_sub(devices_shared.AV_old)
    End If
  End Sub
  ''' <summary>
  ''' Steps run in order: clear records (success when the result is 0 or more), then delete all
  ''' persons (success only when the result is 1). The default settings are written only if both
  ''' succeed. Except for CKT_SetWG, which gates the sleep-time call, the results of the settings
  ''' calls are not checked.
  ''' </summary>
  Private Sub AV_Reset_sub(ByRef AV As Devices.IAVInterop)
    If MessageBox.Show("Il dispostivo verrà ripristinato con le impostazioni predefinite" & NL & NL &
               "ATTENZIONE!" & NL &
               "Tutti i record e gli utenti in memoria verranno cancellati" & NL & NL &
               "Continuare?", "Reset dispositivo", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then Exit Sub

    Dim resetTZ As Boolean = False
    ' The time-zone reset is offered only when APP.Debug is set. Otherwise resetTZ stays False and
    ' groups and time sections are left as they are.
    If APP.Debug Then
      If MessageBox.Show("[DEBUG] Reset TZ ?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then resetTZ = True
    End If

    Cursor = Cursors.WaitCursor
    Dim success As Boolean = False
    success = AV.CKT_ClearClockingRecord(device.Serial, 0, 0) >= 0                  'Clear clock record 
    If success Then success = AV.CKT_DeleteAllPersonInfo(device.Serial) = 1         'Delete all staff information 
    If success Then

      ' The info is re-read straight after the wipe, so the labels show the emptied memory even if
      ' a later settings call throws.
      device.GetInfo()
      LeggiInfoDevice()

      AV.CKT_SetDeviceAdminPassword(device.Serial, 49)                                'Set administrator password 
      If AV.CKT_SetWG(device.Serial, 1) = 1 Then AV.CKT_SetSleepTime(device.Serial, 10)   'Set sleep time (Press any key to light the screen) 
      AV.CKT_SetDeviceMode(device.Serial, 0)                                          'Set logging mode as 'ID' 
      AV.CKT_SetDoor(device.Serial, 1)                                                'Set lock switch input as 'normal open' 
      AV.CKT_SetRingAllow(device.Serial, 0)                                           'Set alarm ringing - (And then allow ringing) 
      AV.CKT_SetDateTimeFormat(device.Serial, 2, 0)                                   'Set date/time format 
      AV.CKT_SetSpeakerVolume(device.Serial, 4)                                       'Set speaker volume 
      AV.CKT_SetRepeatKQ(device.Serial, 2)                                            'Set the number of read card reserved logging 
      AV.CKT_SetAutoUpdate(device.Serial, 1)                                          'Set logging photo 
      AV.CKT_SetDoorAlarmDelay(device.Serial, 0)                                      'Set alarm door detet 
      If resetTZ Then
        ' reset di tutti i gruppi (TZ) 
        For i As Integer = 1 To 16
          ' Each of the 16 groups gets a new four-element Integer array, all zeros.
          AV.CKT_SetGroup(device.Serial, i, New Integer(3) {})
        Next

        ' reset di tutte le fasce orarie (TZ) 
        Dim group(6) As CModule.Devices.CKT_AV.TIMESECT
        For i As Integer = 0 To group.Length - 1
          group(i).bHour = 0
          group(i).bMinute = 0
          group(i).eHour = 0
          group(i).eMinute = 0
        Next
        For i As Integer = 1 To 32
          AV.CKT_SetTimeSection(device.Serial, i, group)
        Next
      End If
      Cursor = Cursors.Default
      MessageBox.Show("Reset dispositivo completato", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
    Else
      ' On failure the info is still re-read, so the labels reflect whatever the partial reset
      ' left.
      device.GetInfo()
      LeggiInfoDevice()
      Cursor = Cursors.Default
      MessageBox.Show("Reset dispositivo fallito", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End If
  End Sub
  Private Sub AV_BioDL_Click(sender As Object, e As EventArgs) Handles AV_BioDL.Click
    ' Runs only when the setting check passes and the user confirms. It then picks the interop by
    ' devType list the same way the reset does.
    If CheckGDPR() Then
      If Not AskUserBioConfirmation() Then Exit Sub

      If devList_AV_new.Contains(device.devType) Then
        AV_BioDL_sub(devices_shared.AV_New)
      ElseIf devList_AV_old.Contains(device.devType) Then
        AV_BioDL_sub(devices_shared.AV_old)
      End If
    End If
  End Sub
  ''' <summary>
  ''' Reads the counts first and exits silently when CKT_GetCounts does not return 1. It then
  ''' collects the persons with an FPMark from 1 to 3 and hands each one to
  ''' AV_CommonMethods.AV_GetBiometricData. The final message appears only when fp is above zero.
  ''' </summary>
  Private Sub AV_BioDL_sub(ByRef AV As Devices.IAVInterop)
    Try

      Dim x As Integer
      Dim fp As Integer
      Dim face As Integer
      Dim eye As Integer

      x = AV.CKT_GetCounts(device.Serial, eye, fp, face)

      If x <> 1 Then Exit Sub
      If fp = 0 Or eye = 0 Then
        MessageBox.Show("Nessun dato biometrico rilevato", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      End If

      Cursor = Cursors.WaitCursor

      'DOWNLOAD IMPRONTE
      Dim conta_utenti As Integer = 0
      Dim hHandle As Integer
      ' A non-zero result opens a listing that CKT_ListPersonProgress reads in batches. Each batch
      ' gives pCount PERSONINFO structures starting at the address pBuff.
      If AV.CKT_ListPersonInfoEx(device.Serial, hHandle) <> 0 Then
        Dim pserson As New CModule.Devices.CKT_AV.PERSONINFO
        Dim List As New List(Of TS_User)
        Dim Utente As TS_User
        Dim ret As Integer
        Dim pBuff As UInteger
        Dim pCount As Integer
        Dim robe As Integer

        Do
          ret = AV.CKT_ListPersonProgress(hHandle, eye, pCount, pBuff)
          ' A result of 0 ends the loop at once, without freeing. A result of 1 marks the last
          ' batch, which is processed before the loop ends.
          If ret = 0 Then Exit Do

          ' The batch's starting address is kept because pBuff is moved forward while the
          ' structures are read, and CKT_FreeMemory needs the original address.
          robe = pBuff
          For index As Integer = 0 To pCount - 1
            Try

              ' Copies one structure from unmanaged memory and advances pBuff by its size.
              ' Example: with 3 persons, the reads start at pBuff, pBuff + size and pBuff + 2 *
              ' size.
              AV.RtlMoveMemory(pserson, pBuff, Marshal.SizeOf(pserson))
              pBuff += Marshal.SizeOf(pserson)
              If pserson.FPMark > 0 AndAlso pserson.FPMark <= 3 Then
                Utente = New TS_User()
                Utente.idUser = pserson.PersonID
                ' FPMark is kept in tmp1, so AV_GetBiometricData receives it along with the person
                ' ID.
                Utente.tmp1 = pserson.FPMark
                List.Add(Utente)
              End If

            Catch ex As Exception
              Console.WriteLine("EX CKT_ListPersonProgress (recupero elenco impronte): " & ex.Message)
            End Try

          Next
          If robe <> 0 Then
            AV.CKT_FreeMemory(robe)
          End If
        Loop While ret <> 1

        ' Each call returns a number that is added to conta_utenti, and that total is shown as the
        ' count transferred to the database.
        For Each Utente In List
          conta_utenti += AV_CommonMethods.AV_GetBiometricData(Utente, AV, device)
        Next

      End If


      Cursor = Cursors.Default

      If conta_utenti > 0 Then refreshUtenti = 0
      If fp > 0 Then MessageBox.Show("Dati biometrici rilevati sul dispositivo: " & fp & NL &
                                     "Dati biometrici correttamente trasferiti su DB: " & conta_utenti,
                                     "Operazione completata", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
    Catch ex As Exception
      Console.WriteLine("EX AV_BioDL: " & ex.Message)
      Cursor = Cursors.Default
      MessageBox.Show(ex.Message, "Si è verificato il seguente errore:", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Try


  End Sub

  Private Sub AV_NetConfig_Click(sender As Object, e As EventArgs) Handles AV_NetConfig.Click
    ' The warning appears only on TCP connections. A dialog result of Abort then runs Disconnetti,
    ' which closes this form.
    If device.connType = CModule.Devices.ts_connection_mode.TCP Then
      If MessageBox.Show("Modificare i parametri della connessione attualmente in uso disconnetterà il dispositivo" & NL & NL &
                         "Potrebbe essere necessario riavviare il dispositivo affinchè torni raggiungibile", "Attenzione!",
                         MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then Exit Sub
    End If


    Dim f As New frmDevice_AV_net With {.device = device}
    If f.ShowDialog = DialogResult.Abort Then
      Disconnetti.PerformClick()
    End If
  End Sub

  Private Sub AV_TZ_Click(sender As Object, e As EventArgs) Handles AV_TZ.Click
    Dim f As New frmDevice_AV_TZ With {.device = device}
    f.ShowDialog()

    Exit Sub
  End Sub

  Private Sub AV_Bell_Click(sender As Object, e As EventArgs) Handles AV_Bell.Click
    Dim f As New frmDevice_AV_bell With {.device = device}
    f.ShowDialog()
  End Sub

  Private Sub AV_Settings_Click(sender As Object, e As EventArgs) Handles AV_Settings.Click
    Dim f As New frmDevice_AV_settings With {.device = device}
    f.ShowDialog()
  End Sub
  ''' <summary>
  ''' Collects all biometric entries from the device, saves them, and counts the fingerprint and
  ''' face entries saved. The Finally block always calls EnableDevice(1, True) and restores the
  ''' cursor, even after an exception. Counts gathered before an exception are still reported, along
  ''' with the failure text.
  ''' </summary>
  Private Sub ZK_BioDL_Click(sender As Object, e As EventArgs) Handles ZK_BioDL.Click
    If CheckGDPR() Then
      If Not AskUserBioConfirmation() Then Exit Sub

      Dim esito As Boolean = True
      Dim conta_fp As Integer = 0
      Dim conta_face As Integer = 0

      Cursor = Cursors.WaitCursor

      Dim list As New List(Of bioInfo)
      Try
        list = device.GetBiometricData()

        Using cn = mysql.NewCN(False)
          ' All entries are saved on one connection. Only entries whose Save returns True are
          ' counted, by type (the ZK fingerprint and face).
          For Each x As bioInfo In list
            If x.Save(cn) Then
              Select Case x.bioType
                Case bioType.ZK_FP
                  conta_fp += 1
                Case bioType.face
                  conta_face += 1
              End Select
            End If
          Next
        End Using

      Catch ex As Exception
        Console.WriteLine("EX ZK_BioDL: " & ex.Message)
        esito = False
      Finally
        devices_shared.ZK.EnableDevice(1, True)
        Cursor = Cursors.Default
      End Try

      ShowBioTransferResult(esito, conta_fp, conta_face)
    End If
  End Sub
  ''' <summary>
  ''' Builds one message. A problem line goes first when esito is False. Then either a summary with
  ''' a line for each non-zero count, or the "Nessun dato" warning when all counts are zero.
  ''' Example: esito False, conta_fp 3 gives the problem text, the header and " -Dati matematici
  ''' Impronta digitale: 3".
  ''' </summary>
  Private Sub ShowBioTransferResult(esito As Boolean, Optional conta_fp As Integer = 0, Optional conta_face As Integer = 0, Optional conta_eye As Integer = 0)
    Dim msg As String = ""

    If Not esito Then
      msg &= "Si sono verificati problemi durante la comunicazione con il dispositivo" & NL & NL
    End If
    If conta_fp + conta_face + conta_eye > 0 Then
      msg &= "Dati biometrici trasferiti su DB" & NL
      If conta_fp > 0 Then msg &= NL & " -Dati matematici Impronta digitale: " & conta_fp
      If conta_face > 0 Then msg &= NL & " -Dati matematici Volto: " & conta_face
      If conta_eye > 0 Then msg &= NL & " -Dati matematici iride: " & conta_eye

      MessageBox.Show(msg, "Operazione completata", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
      Exit Sub
    End If

    MessageBox.Show(msg & "Nessun dato biometrico rilevato", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

  End Sub
  ''' <summary>
  ''' Loads all faces, subjects and users once, then fetches each user's details by UUID and matches
  ''' faces by UserID and the subject by SubjectUID. SingleOrDefault throws if a UUID matches more
  ''' than one subject. The Catch then sets esito False and skips the remaining users. Saves here do
  ''' not check Save's result.
  ''' </summary>
  Private Sub CMI_BioDL_Click(sender As Object, e As EventArgs) Handles CMI_BioDL.Click
    If CheckGDPR() Then
      If Not AskUserBioConfirmation() Then Exit Sub

      Dim esito As Boolean = True
      Dim conta_face As Integer = 0
      Dim conta_eye As Integer = 0

      Cursor = Cursors.WaitCursor

      Try

        Dim all_faces As List(Of AlraTo.Client.Entities.Face)
        Dim all_subjects As List(Of AlraTo.Client.Entities.Subject)
        all_faces = devices_shared.CMI_Client.GetFaces
        all_subjects = devices_shared.CMI_Client.GetSubjects
        Dim all_users As List(Of AlraTo.Client.Entities.UserSimple) = devices_shared.CMI_Client.GetUserList

        For Each simpleInfo In all_users
          Dim device_UserInfo As AlraTo.Client.Entities.UserInfo = devices_shared.CMI_Client.GetUserInfoByUUID(simpleInfo.UserUUID)
          Dim AllFaces_byUser As List(Of AlraTo.Client.Entities.Face) = all_faces.Where(Function(x) x.UserID = device_UserInfo.UUID).ToList
          Dim AllSubject_byUser As AlraTo.Client.Entities.Subject = all_subjects.Where(Function(x) x.SubjectUID = device_UserInfo.UUID).SingleOrDefault

          If AllFaces_byUser.Count > 0 Then
            ' One face record per user holds all of that user's faces in sData1. For each face it
            ' appends the encoded row, "|", the feature bytes in hex, "|", the image file in hex,
            ' then ":". Example: feature bytes 0A and FF are written as "0AFF". conta_face counts
            ' users, not individual faces.
            Dim F As New bioInfo
            F.idUser = device_UserInfo.UUID
            F.bioType = bioType.face_CMI
            F.bioIndex = 0
            For Each faceRow In AllFaces_byUser
              F.sData1 &= EncodeCMIString(faceRow) & "|"

              ' The image kind to load is derived from the face's SubId through
              ' CMIConvertCLientEnumToImageEnum and then cast to UploadFile.
              Dim faceFile As Byte() = devices_shared.CMI_Client.LoadFileFromDevice(CType(CMIConvertCLientEnumToImageEnum(faceRow.SubId), AlraTo.Client.Enums.UploadFile), device_UserInfo.UUID)
              faceRow.EnrolFaceFeature.FaceFeature.ToList.ForEach(Sub(x) F.sData1 &= x.ToString("X2"))

              F.sData1 &= "|"
              faceFile.ForEach(Sub(x) F.sData1 &= x.ToString("X2"))

              F.sData1 &= ":"
            Next
            F.nData1 = 0
            F.nData2 = 0
            F.Save()
            conta_face += 1
          End If

          If Not IsNothing(AllSubject_byUser) AndAlso Not IsNothing(AllSubject_byUser.EnrolTemplate) Then
            If Not IsNothing(AllSubject_byUser.EnrolTemplate.LeftEyeTemplate) Then
              ' The left iris is stored with bioIndex 1 and the right with bioIndex 2. In both,
              ' sData1 holds the template in hex and sData2 holds the iris file in hex.
              Dim L As New bioInfo
              L.idUser = device_UserInfo.UUID
              L.bioType = bioType.iris
              L.bioIndex = 1

              AllSubject_byUser.EnrolTemplate.LeftEyeTemplate.ToList.ForEach(Sub(x) L.sData1 &= x.ToString("X2"))
              L.nData1 = 0
              L.nData2 = 0

              devices_shared.CMI_Client.LoadFileFromDevice(AlraTo.Client.Enums.UploadFile.LeftIris, device_UserInfo.UUID).ForEach(Sub(x) L.sData2 &= x.ToString("X2"))

              L.Save()
              conta_eye += 1
            End If

            If Not IsNothing(AllSubject_byUser.EnrolTemplate.RightEyeTemplate) Then
              Dim R As New bioInfo
              R.idUser = device_UserInfo.UUID
              R.bioType = bioType.iris
              R.bioIndex = 2
              AllSubject_byUser.EnrolTemplate.RightEyeTemplate.ToList.ForEach(Sub(x) R.sData1 &= x.ToString("X2"))
              R.nData1 = 0
              R.nData2 = 0
              devices_shared.CMI_Client.LoadFileFromDevice(AlraTo.Client.Enums.UploadFile.RightIris, device_UserInfo.UUID).ForEach(Sub(x) R.sData2 &= x.ToString("X2"))
              R.Save()
              conta_eye += 1
            End If
          End If


        Next

      Catch ex As Exception
        Console.WriteLine("EX CMI_BioDL: " & ex.Message)
        esito = False
      Finally
        Cursor = Cursors.Default
      End Try

      ' Nothing passed for the Integer conta_fp becomes 0, so no fingerprint line is shown.
      ShowBioTransferResult(esito, Nothing, conta_face, conta_eye)
    End If
  End Sub

  Private Sub CMI_Settings_Click(sender As Object, e As EventArgs) Handles CMI_Settings.Click
    Using f As New frmDevice_CMI_Settings
      f.device = device
      ' The settings dialog receives both the device and this form as ParentForm. Using disposes
      ' it after it closes.
      f.ParentForm = Me
      f.ShowDialog()
    End Using
  End Sub

  Private Sub CMI_TZ_Click(sender As Object, e As EventArgs) Handles CMI_TZ.Click
    Using f As New frmDevice_CMI_TimeZone
      f.device = device
      f.ShowDialog()
    End Using
  End Sub

  Private Sub ZK_TZ_Click(sender As Object, e As EventArgs) Handles ZK_TZ.Click
    Using f As New frmDevice_ZK_TZ
      f.device = device
      f.ShowDialog()
    End Using
  End Sub

  Private Sub CMI_Dev_Enroll_Click(sender As Object, e As EventArgs) Handles CMI_Dev_Enroll.Click
    Using f As New FrmDevice_CMI_Enroll
      f.ShowDialog()
    End Using
  End Sub

  ''' <summary>
  ''' Writes fixed values to the launcher's ta keys and function keys f1 to f5, and clears the f3 to
  ''' f5 custom messages. There is no Try here and no success message. If a call throws, the keys
  ''' written before it stay written.
  ''' </summary>
  Private Sub CMI_Init_Click(sender As Object, e As EventArgs) Handles CMI_Init.Click
    If MessageBox.Show("Il dispositivo ed i suoi comandi a schermo verranno impostati come marcatempo" & NL & NL &
                       "Continuare?", "Interfaccia iRIS-170", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then Exit Sub

    devices_shared.CMI_Client.SetConfigInt("launcher.auth.ta.enable", 1)
    devices_shared.CMI_Client.SetConfigInt("launcher.auth.ta.manual", 1)
    devices_shared.CMI_Client.SetConfigInt("launcher.auth.tamode.mode", 1)

    devices_shared.CMI_Client.SetConfigInt("launcher.auth.takey.f1", 0)

    devices_shared.CMI_Client.SetConfigInt("launcher.auth.takey.f2", 1)

    devices_shared.CMI_Client.SetConfigInt("launcher.auth.takey.f3", 5)
    devices_shared.CMI_Client.SetConfigString("launcher.auth.customkey.f3.message", "")

    devices_shared.CMI_Client.SetConfigInt("launcher.auth.takey.f4", 5)
    devices_shared.CMI_Client.SetConfigString("launcher.auth.customkey.f4.message", "")

    devices_shared.CMI_Client.SetConfigInt("launcher.auth.takey.f5", 5)
    devices_shared.CMI_Client.SetConfigString("launcher.auth.customkey.f5.message", "")


  End Sub


  Private Sub ZK_Bell_Click(sender As Object, e As EventArgs) Handles ZK_Bell.Click
    Dim f As New frmDevice_ZK_Bell With {.device = device}
    f.ShowDialog()
  End Sub

  ''' <summary>
  ''' Sets all five function keys to the same value and clears all five custom messages. Success is
  ''' shown only if every call returns without an exception. Keys written before a failing call are
  ''' not rolled back.
  ''' </summary>
  Private Sub CMI_Dev_Init_Interface_Click(sender As Object, e As EventArgs) Handles CMI_Dev_Init_Interface.Click
    Try

      devices_shared.CMI_Client.SetConfigInt("launcher.auth.takey.f1", 5)

      devices_shared.CMI_Client.SetConfigInt("launcher.auth.takey.f2", 5)

      devices_shared.CMI_Client.SetConfigInt("launcher.auth.takey.f3", 5)
      devices_shared.CMI_Client.SetConfigInt("launcher.auth.takey.f4", 5)
      devices_shared.CMI_Client.SetConfigInt("launcher.auth.takey.f5", 5)

      devices_shared.CMI_Client.SetConfigString("launcher.auth.customkey.f1.message", "")
      devices_shared.CMI_Client.SetConfigString("launcher.auth.customkey.f2.message", "")
      devices_shared.CMI_Client.SetConfigString("launcher.auth.customkey.f3.message", "")
      devices_shared.CMI_Client.SetConfigString("launcher.auth.customkey.f4.message", "")
      devices_shared.CMI_Client.SetConfigString("launcher.auth.customkey.f5.message", "")

      MessageBox.Show("INTERFACE setup ... success", "Done", MessageBoxButtons.OK, MessageBoxIcon.Information)

    Catch ex As Exception
      MessageBox.Show("INTERFACE setup ... fail" & NL & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  ''' <summary>
  ''' Writes the push-server settings: server use on, a fixed host and port, a sync interval of 60,
  ''' the encryption method and key, and three URI paths. As with the interface setup, a failure
  ''' leaves the keys written before it in place.
  ''' </summary>
  Private Sub CMI_Dev_Init_Push_Click(sender As Object, e As EventArgs) Handles CMI_Dev_Init_Push.Click
    Try

      devices_shared.CMI_Client.SetConfigInt("launcher.network.server.useserver", 1)
      devices_shared.CMI_Client.SetConfigString("launcher.network.server.serverip", "10.10.1.117")
      devices_shared.CMI_Client.SetConfigString("launcher.network.server.port", "9998")
      devices_shared.CMI_Client.SetConfigInt("launcher.network.server.sync_update_sectime", 60)

      devices_shared.CMI_Client.SetConfigInt("launcher.network.server.encrypt.method", 3)
      devices_shared.CMI_Client.SetConfigString("launcher.network.server.encrypt.key", "<ENCRYPTION_KEY>")

      devices_shared.CMI_Client.SetConfigString("launcher.network.server.commuteuri", "/iris-api/commute/")
      devices_shared.CMI_Client.SetConfigString("launcher.network.server.syncuri", "/iris-api/sync/")
      devices_shared.CMI_Client.SetConfigString("launcher.network.server.acceptableuri", "/iris-api/acceptable/")

      MessageBox.Show("PUSH setup ... success", "Done", MessageBoxButtons.OK, MessageBoxIcon.Information)

    Catch ex As Exception
      MessageBox.Show("PUSH setup ... fail" & NL & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub
  Private Sub AVCom_Settings_Click(sender As Object, e As EventArgs) Handles AVCom_Settings.Click
    Try
      Process.Start($"http://{device.addr}")
    Catch ex As Exception
      MessageBox.Show(ex.Message, "Oops..", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  ''' <summary>
  ''' Reloads the advanced settings on every call, so changes made since startup apply. It returns
  ''' False without a message of its own when mdlCommon.GDPR_check fails. When PersonalInfo_use is
  ''' off, it explains where to enable it and returns False.
  ''' </summary>
  Private Function CheckGDPR() As Boolean
    APP.Advanced.Load()
    If Not mdlCommon.GDPR_check Then Return False

    If Not APP.Advanced.PersonalInfo_use Then
      MessageBox.Show($"L'autorizzazione al trasferimento dati biometrici non è attiva{NL}{NL}Abilitarla nella sezione Impostazioni, scheda Avanzate", "Trasferimento dati disattivato", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      Return False
    Else
      Return True
    End If
  End Function
  ''' <summary>
  ''' Has no declared return type, so it returns an Object holding a Boolean. Only a No answer gives
  ''' False.
  ''' </summary>
  Private Function AskUserBioConfirmation()
    If MessageBox.Show("I dati biometrici del dispositivo verranno trasferiti sul database" & NL &
                    "Eventuali dati già esistenti verranno sovrascritti" & NL & NL &
                    "Continuare?", "Download biometric data",
                    MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
      Return False
    Else
      Return True
    End If
  End Function
  Private Sub AVCom_BioDL_Click(sender As Object, e As EventArgs) Handles AVCom_BioDL.Click
    ' OrElse skips the confirmation prompt when the setting check already failed.
    If Not CheckGDPR() OrElse Not AskUserBioConfirmation() Then Exit Sub

    Dim esito As Boolean = True
    Dim conta_fp As Integer = 0

    Cursor = Cursors.WaitCursor
    Try
      ' A non-biometric device saves nothing, so the result box shows "Nessun dato biometrico
      ' rilevato".
      If device.isBiometric Then
        Dim bioList As List(Of bioInfo) = device.GetBiometricData()

        For Each b In bioList
          ' AndAlso evaluates Save first, so every entry is saved. Only the FP_AVCom entries that
          ' saved successfully are counted.
          If b.Save() AndAlso b.bioType = bioType.FP_AVCom Then
            conta_fp += 1
          End If
        Next
      End If
    Catch ex As Exception
      Console.WriteLine("EX AVCom_BioDL: " & ex.Message)
      esito = False
    Finally
      Cursor = Cursors.Default
    End Try
    ShowBioTransferResult(esito, conta_fp)
  End Sub
End Class
