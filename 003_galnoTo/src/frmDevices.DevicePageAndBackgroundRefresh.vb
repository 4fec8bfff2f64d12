' Runs the device tab of the devices form. It fills the model, connection-mode and COM-port
' combos, validates each device and saves it as a row in ts_devices, then opens the connection
' dialog that fits the device's model family and connection mode. Connecting, bulk download and
' user sync first save any pending edits and stop if that save fails. A background loop waits for
' initialization and then regularly queues CheckDevice jobs on thPool for every device node in the
' area tree. RefreshUSB queues the same checks only for USB-cable devices.
Imports galnoTo.tscore
Imports System.Security.Principal
Imports System.Threading.Tasks
Imports System.Threading
Imports galnoTo.tsdata
Imports ToolKit
Imports CModule
Imports CModule.Devices
Imports MySql.Data.MySqlClient
Imports galnoTo.tscore.mdlCloud

Partial Public Class frmDevices
	Inherits Form

#Region "Pagina"

	''' <summary>
	''' Sets sc_terminali.Enabled to False while the combos are refilled, because both
	''' SelectedIndexChanged handlers return at once while it is False. Setting SelectedIndex = 0
	''' therefore does not run their side effects. Each combo's first entry has value 0, which
	''' f_device_salva treats as "nothing chosen".
	''' </summary>
	Private Sub popola_tabDevices_combo()
		sc_terminali.Enabled = False

		GetGlobalDevices()

		' DEVICES combos
		cDevice_modello.Items.Clear()
		AddComboItem(cDevice_modello, "Selezione modello", 0)
		For Each m As KeyValuePair(Of Integer, String) In devices_shared.devices_names
			AddComboItem(cDevice_modello, m.Value, m.Key)
		Next
		cDevice_modello.SelectedIndex = 0

		cDevice_metodo.Items.Clear()
		AddComboItem(cDevice_metodo, "Select mode", 0)
		AddComboItem(cDevice_metodo, "LAN Ethernet/Wifi", CInt(ts_connection_mode.LAN_Ethernet_Wifi))
		AddComboItem(cDevice_metodo, "USB Cable", CInt(ts_connection_mode.USB_Cable))
		AddComboItem(cDevice_metodo, "USB Disk/Pendrive", CInt(ts_connection_mode.USB_Disk_Pendrive))
		AddComboItem(cDevice_metodo, "Serial RS-232", CInt(ts_connection_mode.Serial_Rs232))
		AddComboItem(cDevice_metodo, "Serial RS-485", CInt(ts_connection_mode.Serial_Rs485))
		AddComboItem(cDevice_metodo, "Off Line", CInt(ts_connection_mode.Off_Line))
		cDevice_metodo.SelectedIndex = 0

		' Combo porte COM
		cDevPortacom.Items.Clear()
		AddComboItem(cDevPortacom, "Select port", 0)
		' Offers COM 1 to COM 20, and each entry's value is its port number, so "COM 7" stores 7.
		For c = 1 To 20
			AddComboItem(cDevPortacom, String.Format("COM {0}", c), c)
		Next
		cDevPortacom.SelectedIndex = 0

		sc_terminali.Enabled = True
	End Sub
	Private Sub cDevice_metodo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cDevice_metodo.SelectedIndexChanged
		' Runs only once popola_tabDevices_combo has turned sc_terminali back on.
		If sc_terminali.Enabled = False Then Return
		' The serial modes, RS-232 and RS-485, show the COM settings; the other modes show neither panel.
		pDevice_connLAN.Visible = cDevice_metodo.SelectedItem.value = ts_connection_mode.LAN_Ethernet_Wifi
		' The LAN panel is shown only for LAN_Ethernet_Wifi, and the COM panel only for the two
		' serial modes. The save routine uses the visibility of these panels to decide whether the
		' address and COM port are required.
		pDevice_connCOM.Visible = cDevice_metodo.SelectedItem.value = ts_connection_mode.Serial_Rs232 OrElse cDevice_metodo.SelectedItem.value = ts_connection_mode.Serial_Rs485
		SomethingChanged()
	End Sub
	Private Sub cDevice_modello_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cDevice_modello.SelectedIndexChanged
		If sc_terminali.Enabled = False Then Return
		' Model id 0 is the "Selezione modello" placeholder.
		Dim modelId As Integer = cDevice_modello.SelectedItem.value

		' The serial-number field appears only for models in devList_LLKM, and saving requires it
		' for those models.
		tb_serial.Visible = devices_shared.devList_LLKM.Contains(modelId)
		la_serial.Visible = tb_serial.Visible

		' The COM settings can be edited only when the chosen model is DGUARD; for any other model
		' they stay visible but disabled.
		pDevice_connCOM.Enabled = modelId = ts_devices.DGUARD
		Cb_Direction.Visible = True
		Cb_Direction.Enabled = True
		lb_Direction.Visible = True
		lb_Direction.Enabled = True

		' For a real model, the model's default port is loaded into the manual box and "default"
		' is selected. The saved port therefore stays 0 unless the user switches to manual.
		If modelId > 0 Then
			nud_port_manual.Value = devices_shared.devices_default_ports(modelId)
			rb_port_default.Checked = True
			WritePortLabel()
		End If
		SomethingChanged()
	End Sub

#Region "Devices"
	Private Sub device_salva_Click(sender As Object, e As EventArgs) Handles device_salva.Click
		f_device_salva() ' sincrono
	End Sub
	Private Function f_device_salva() As Boolean
		' Opens a new connection just for this save and disposes it afterwards; callers that
		' already hold one use the other overload.
		Using cn = mysql.NewCN(False)
			Return f_device_salva(cn)
		End Using
	End Function
	Private Function f_device_salva(ByRef cn As MySqlConnection) As Boolean
		txDevNome.Text = Trim(txDevNome.Text)
		txDevIndirizzo.Text = Trim(txDevIndirizzo.Text).Replace(",", ".")

		Dim idDevice As Integer = pDevice_selected.Tag
		Dim nTerm As Integer = nDevNumTerm.Value
		Dim idArea As Integer = CB_Device_Area.SelectedValue
		Dim nomeTerm As String = txDevNome.Text
		Dim addrTerm As String = txDevIndirizzo.Text
		Dim portCom As Integer = cDevPortacom.SelectedItem.value
		Dim defaultPort As Integer = 0
		' A port of 0 means "use the model default". A number is stored only when the manual
		' option is checked.
		If rb_port_manual.Checked Then
			defaultPort = nud_port_manual.Value
		End If

		Dim portTerm As String = defaultPort.ToString
		Dim baudCom As Integer = labDevBaudrate.Tag
		Dim pwdTerm As String = nDevPassword.Value.ToString ' provvisorio per togliere ','
		Dim enabled As Integer = -1

		Dim idTipoTerm As Integer = cDevice_modello.SelectedItem.value
		' The serial is trimmed and upper-cased, and only devList_LLKM models keep one. For every
		' other model it is Nothing, which the later check for those models relies on.
		Dim serial As String = If(devices_shared.devList_LLKM.Contains(idTipoTerm) AndAlso Not String.IsNullOrWhiteSpace(tb_serial.Text), Trim(tb_serial.Text).ToUpper, Nothing)
		Dim isQVisio = devices_shared.devList_LLKM.Contains(idTipoTerm)
		Dim idConnType As Integer = cDevice_metodo.SelectedItem.value

		If Cb_Direction.Enabled Then enabled = Cb_Direction.SelectedItem.value

		' Checks run in a fixed order: model, mode, name, serial. The first one that fails shows a
		' warning, moves focus to its field and returns False, so nothing is written.
		If idTipoTerm = 0 Then
			MessageBox.Show("Nessun terminale selezionato", "Attenzione!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			cDevice_modello.Focus()
			Return False
		ElseIf idConnType = 0 Then
			MessageBox.Show("Metodo di comunicazione non selezionato", "Attenzione!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			cDevice_metodo.Focus()
			Return False
		ElseIf nomeTerm.Length = 0 Then
			MessageBox.Show("Digitare un nome per il terminale.", "Attenzione!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			txDevNome.Focus()
			Return False
		ElseIf isQVisio AndAlso String.IsNullOrWhiteSpace(serial) Then
			MessageBox.Show("Digitare il serial number (SN)", "Attenzione!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			tb_serial.Focus()
			Return False
		Else
			If Not Uri.CheckHostName(addrTerm) = UriHostNameType.Dns OrElse
				 common.CountCharacter(addrTerm, "."c) < 2 Then
				If Not addrTerm.IsValidIP Then
					If pDevice_connLAN.Visible Then
						MessageBox.Show("Indirizzo IP non valido!", "Attenzione!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
						txDevIndirizzo.SelectAll()
						txDevIndirizzo.Focus()
						Return False
					Else
						addrTerm = ""
					End If
				End If
			End If
			' A missing COM port is an error only when the COM panel is shown. Otherwise 3 is
			' stored.
			If portCom = 0 Then
				If pDevice_connCOM.Visible Then
					MessageBox.Show("Porta COM non assegnata!", "Attenzione!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
					cDevPortacom.Focus()
					Return False
				Else
					portCom = 3
				End If
			End If
			' devNum must be unique across devices. Excluding the device's own idDevice lets an
			' existing row keep its number when it is edited.
			If mysql.Scalar("SELECT devNum FROM ts_devices WHERE devNum = @devNum AND idDevice <> @idDevice", cn, nTerm, idDevice) <> Nothing Then
				MessageBox.Show("L'ID dispositivo inserito è già in uso.", "Attenzione!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
				nDevNumTerm.Focus()
				Return False
			Else
				' idDevice 0, taken from pDevice_selected.Tag, means a new device, so a row is
				' inserted; any other value updates that row.
				If idDevice = 0 Then
					Dim sql As New Text.StringBuilder
					sql.Append("INSERT INTO ts_devices (devNum, tsa_id, devName, devType, devKey, connType, addr, port, COM_port, COM_baudrate, masterPC, serial, enabled")
					' The values are listed in the same order as the placeholders below. masterPC
					' gets a literal empty string, not a parameter. The enabled column takes the
					' checkbox state, while the direction value goes into Workmode with
					' RestOfWorkCode in front of it.
					Dim parms As New List(Of Object) From {nTerm, idArea, nomeTerm, idTipoTerm, pwdTerm, idConnType, addrTerm, portTerm, portCom, baudCom, serial, ckDeviceEnabled.Checked}
					If Cb_Direction.Enabled Then
						sql.Append(", Workmode")
						parms.Add((RestOfWorkCode.ToString + enabled.ToString).Trim)
					End If
					sql.Append(") VALUES (@nterm, @idArea, @nome, @tipo, @pwd, @con_mode, @addr, @port, @portCom, @baudCom, '', @serial, @enabled")
					If Cb_Direction.Enabled Then sql.Append(", @Workmode")
					sql.Append(")")
					mysql.Execute(sql.ToString, cn, parms)
				Else
					Dim sql As New Text.StringBuilder
					sql.Append("UPDATE ts_devices SET ")
					sql.Append("devNum = @nTerm")
					sql.Append(", tsa_id = @idArea")
					sql.Append(", devName = @nomeTerm")
					sql.Append(", devType = @idTipoTerm")
					sql.Append(", devKey = @pwdTerm")
					sql.Append(", connType = @idConnType")
					sql.Append(", addr = @addrTerm")
					sql.Append(", port = @portTerm")
					sql.Append(", COM_port = @portCom")
					sql.Append(", COM_baudrate = @baudCom")
					sql.Append(", serial = @serial")
					sql.Append(", enabled = @enabled")
					If Cb_Direction.Enabled Then
						sql.Append(", workmode = @workmode")
					End If
					sql.Append(String.Format(" WHERE idDevice = {0}", idDevice.ToString))
					' The update uses the same value order as the insert, except that devNum is
					' passed as text and workmode is not trimmed.
					Dim parms As New List(Of Object) From {nTerm.ToString, idArea, nomeTerm, idTipoTerm, pwdTerm, idConnType, addrTerm, portTerm, portCom, baudCom, serial, ckDeviceEnabled.Checked}
					If Cb_Direction.Enabled Then parms.Add(RestOfWorkCode.ToString + enabled.ToString)
					mysql.Execute(sql.ToString, cn, parms)
				End If

				' Reloads the global device list before the tree is rebuilt, so that the tree and
				' the device lookups see the saved row.
				GetGlobalDevices(cn) ' the SDK of a family starts with its first device
				Dim device As IA_Device = TS_Device.FromID(idDevice)

				LoadAreasTreeView(cn, device)
				Return True
			End If
		End If
	End Function
	Private Sub device__annulla_Click(sender As Object, e As EventArgs) Handles device_annulla.Click
		' When nothing is selected, the node stored in the cancel button's Tag is selected.
		' Reloading the tree on that node throws away any unsaved edits.
		If SEL Is Nothing Then SEL = device_annulla.Tag
		LoadAreasTreeView(SEL)
	End Sub

#End Region
#End Region

	Private Sub deviceConnetti_Click(sender As Object, e As EventArgs) Handles deviceConnetti.Click
		Using cn = mysql.NewCN(False)
			' If the save button is enabled, there are pending edits. They are saved first, and
			' nothing connects if that save fails.
			If device_salva.Enabled AndAlso Not f_device_salva(cn) Then Return

			' ID Device
			If SEL Is Nothing OrElse SEL.object_type <> AreaTreeObjectType.Device OrElse SEL.id = 0 Then Return
			Dim device As IA_Device
			Try
				device = TS_Device.FromID(SEL.id, cn)
				' If the selected id no longer matches a device, the tree is rebuilt with no
				' selection.
				If device Is Nothing Then LoadAreasTreeView(cn, Nothing) : Return
			Catch ex As Exception
				MessageBox.Show(ex.Message, "Attenzione!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
				Return
			End Try
			If Not device.Enabled Then
				' Connecting is turned off for this selection so the user cannot retry on a
				' disabled device.
				deviceConnetti.Enabled = False
				MessageBox.Show("Il dispositivo non è abilitato", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
				Return
			End If

			' devList_LLKM devices do not open a direct connection. They open the QR dialog, and
			' only after the server confirms the serial binding. This path returns before
			' popolaDevice.
			If devices_shared.devList_LLKM.Contains(device.devType) Then
				' QVisio LLKM
				Dim isbind = CheckQVisioBinding(device)
				If isbind Then
					Dim FrmVis As New frmDevice_QVisio_QR With {.from_id_device = device.idDevice}
					FrmVis.ShowDialog()
				End If
				Return
			ElseIf device.connType = ts_connection_mode.USB_Disk_Pendrive Then
				'U-DISK
				Select Case True
					Case devices_shared.devList_ZK.Contains(device.devType)
						' ZKteco
						frmUdisk_Zk1 = New frmUdisk_Zk
						frmUdisk_Zk1.device = device.Clone
						frmUdisk_Zk1.ShowDialog()
					Case devices_shared.devList_AV.Contains(device.devType)
						' AnviZ
						frmUdisk_Av1 = New frmUdisk_AV
						frmUdisk_Av1.device = device.Clone
						frmUdisk_Av1.ShowDialog()
					Case Else
						MessageBox.Show("Metodo di connessione non supportato per il dispositivo selezionato",
						 "U-DISK non supportato", MessageBoxButtons.OK, MessageBoxIcon.Warning)
						Return
				End Select
				' Resets refreshUtenti after a U-disk dialog closes.
				refreshUtenti = 0
			Else
				' device ZKTeco (default)
				Enabled = False
				frmConnQueue1 = New frmConnQueue
				frmConnQueue1.device = device.Clone
				If frmConnQueue1.ShowDialog = DialogResult.OK Then
					frmDevice1 = New frmDevice
					frmDevice1.device = device.Clone
					frmDevice1.ShowDialog()
					' Area data is reloaded only when the device dialog reports that associations
					' changed and an area is selected.
					If frmDevice1.associations_changed Then
						If Selected_Area IsNot Nothing Then
							LoadAreaData(Selected_Area, True)
						End If
					End If
					frmDevice1.Dispose()
				End If
				Enabled = True

			End If
			popolaDevice(device, cn)
		End Using
	End Sub
	Friend Function CheckQVisioBinding(device As TS_Device) As Boolean
		Dim check_result = ""
		' In demo mode the binding counts as valid, and no request is sent.
		If APP.Demo Then Return True
		Cursor.Current = Cursors.WaitCursor
		Try
			Dim item = New json_activator_request("check_device_binding") With {
			.ts_account = APP.Account.id_online.ToString,
			.ts_product = device.devType.ToInt.ToString,
			.p1 = device.Serial
		}
			Console.WriteLine("Starting SecureReq('check_device_binding')...")
			Dim sreq As New SecureReq(ts_WebServices, APP.ProxyConf.Proxy)
			' Any exception, whether building the request or while sending it, leaves check_result
			' empty, and the Case Else below reports a communication problem.
			sreq.Receive(common.ToJson(item, Nothing), False)
			check_result = sreq.content
			Console.WriteLine("Risposta dal server: " & check_result)
		Catch ex As Exception

		End Try
		Cursor.Current = Cursors.Default
		' A reply of "1" or "3" accepts the device, "0" means the serial was not found, and "2"
		' means the serial belongs to another account. Any other reply shows a warning and,
		' because the function has no Return there, yields VB's default of False.
		Select Case check_result
			Case "1", "3" ' Ok
				Return True
			Case "0" ' Non associato
				MessageBox.Show("Dispositivo non trovato, verificare il Serial Number", "lanneVex Time Studio", MessageBoxButtons.OK, MessageBoxIcon.Warning)
				Return False
			Case "2" ' Non associato all'account
				MessageBox.Show("Il Serial Number inserito è associato ad un differente account lanneVex", "lanneVex Time Studio", MessageBoxButtons.OK, MessageBoxIcon.Warning)
				Return False
			Case Else ' errore comunicazione server
				MessageBox.Show($"Problemi di comunicazione con il server lanneVex.{NL}{NL}Verificare la connessione ad internet.", "lanneVex Time Studio", MessageBoxButtons.OK, MessageBoxIcon.Warning)
		End Select
	End Function

	Private Sub lDevices_DoubleClick(sender As Object, e As EventArgs)
		' Double-clicking acts like the connect button, and only when that button is enabled.
		If deviceConnetti.Enabled Then deviceConnetti.PerformClick()
	End Sub

#Region "BackGround Thread"

	Private Sub BGRefresh_DoWork()
		Dim AsyncLog As AsyncOperationLog
		' First phase: polls every 100 ms until initialized or STOP_ALL is set. Each wait is
		' registered in an AsyncOperationLog and removed afterwards.
		Do While Not STOP_ALL AndAlso Not initialized
			AsyncLog = New AsyncOperationLog("BGRefresh_DoWork", Name, System.Environment.StackTrace, "Phase 1", True)
			common.Sleep(100)
			AsyncLog.Remove()
		Loop

		Do
			If STOP_ALL Then Exit Do

			' inserito per forzare il refresh dei dispositivi
			If forceDrawDevices Then
				thPool.Clear()
				Delay = 3000
				forceDrawDevices = False
				LoadAreasTreeView(SelectedNode:=Nothing)
			End If

			' Checks are queued only while this form is the current page. Delay keeps dropping
			' while the form is hidden, so a round starts at once when the page comes back.
			If CurrentPage = Name AndAlso Delay <= 0 Then
				' Walks every node under the first top node and queues one CheckDevice job per
				' device node on thPool. If one node fails, the error is logged and the walk goes
				' on.
				ATree.TopNodes(0).RecurseDown(Sub(o As AreaTreeObject)
																			 Try
																				 If o.object_type <> AreaTreeObjectType.Device Then Return
																				 Dim device As IA_Device = devList.FirstOrDefault(Function(d) d.id = o.id)
																				 Dim TN As TreeNode = ATree.GetNode(o)
																				 Dim Checkjob As New ThreadPoolForDevices.DeviceTaskTV(AddressOf CheckDevice)
																				 thPool.NewJob(Checkjob, device, TN)
																			 Catch ex As Exception
																				 Console.WriteLine("EX popola_tabDevices: check elemento TV fallito! " + ex.Message)
																			 End Try
																		 End Sub)
				' Each pass sleeps 100 ms and subtracts 100 from Delay, so setting it to 10000
				' repeats the checks about every 100 passes, roughly 10 seconds.
				Delay = 10000
			End If
			tsglobal.LogSleep(100, "BGRefresh_DoWork", Name, System.Environment.StackTrace, "", True)
			Delay -= 100
		Loop
	End Sub
	Sub RefreshUSB(ByRef m As Message)
		For Each o In ATree.ListAllNodes
			' Only enabled device nodes whose device uses USB_Cable are checked. If First finds no
			' matching device it throws; the error is logged and the loop moves to the next node.
			If o.object_type <> AreaTreeObjectType.Device OrElse Not o.enabled Then Continue For
			Try
				Dim device As IA_Device = devList.Where(Function(d) d.id = o.id).First
				If device.connType <> ts_connection_mode.USB_Cable Then Continue For
				Dim TN As TreeNode = ATree.GetNode(o)
				Dim Checkjob As New ThreadPoolForDevices.DeviceTaskTV(AddressOf CheckDevice)
				thPool.NewJob(Checkjob, device, TN)
			Catch ex As Exception
				Console.WriteLine("EX popola_tabDevices: check elemento LW fallito! " + ex.Message)
			End Try
		Next
	End Sub

#End Region

	Private Sub ScaricaDaTutti_Click(sender As Object, e As EventArgs) Handles ScaricaDaTutti.Click
		' Because of short-circuiting, f_device_salva runs only when the device panel is visible
		' and its save button is enabled. Otherwise the download goes ahead without saving.
		If Not pDevice_selected.Visible OrElse Not device_salva.Enabled OrElse f_device_salva() Then
			' quando ho cliccato su Nuovo oppure ho cliccato su scarica dopo aver salvato un dispositivo
			Dim devListAny As List(Of IA_Device)
			devListAny = GetDevices(True)
			Dim devList = devListAny.Where(Function(d) d.Enabled).ToList
			If devList.Count < 1 Then MessageBox.Show("Nessun dispositivo trovato!", "Scarico registrazioni", MessageBoxButtons.OK, MessageBoxIcon.Warning) : Exit Sub
			If MessageBox.Show("Scaricare registrazioni da tutti i dispositivi attivi?",
												 "Scarico registrazioni", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
				Return
			End If
			' If SmartSync is already downloading, a second download does not start.
			If APP.Services.SmartSync.IsDownloading Then
				MessageBox.Show("Un'operazione di scarico è già in corso", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
				Return
			End If

			' The enabled device list is read again after the confirmation and busy check, so the
			' sync works on the list as it is now.
			devList.Clear() : devListAny = GetDevices(True)
			devList = devListAny.Where(Function(d) d.Enabled).ToList
			Using smdi As New frmDeviceSync(devList, ESyncAction.DownloadData)
				smdi.ShowDialog()
			End Using
		End If
	End Sub
	Private Sub SyncUtenti_Click(sender As Object, e As EventArgs) Handles SyncUtenti.Click
		If Not pDevice_selected.Visible OrElse Not device_salva.Enabled OrElse f_device_salva() Then
			' quando ho cliccato su Nuovo oppure ho cliccato su scarica dopo aver salvato un dispositivo

			If APP.Services.SmartSync.IsUploading Then
				MessageBox.Show("Un'operazione di carico è già in corso", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
				Return
			End If

			Dim dind As Dictionary(Of Integer, List(Of QueueAction)) = Nothing
			Dim devL As List(Of IA_Device) = Nothing

			' The task computes queued actions for each device while the wait dialog runs. If
			' CheckReadyToRun fails, dind stays Nothing and the method returns. devL starts as
			' Nothing and is read later, so the code depends on GetQueueActionsDictionary to fill
			' it.
			Dim wWent = New dlgWait With {.Task = New Task(Sub()
																											If Not common.CheckReadyToRun Then
																												Return
																											End If
																											dind = Smart_Data.GetQueueActionsDictionary(devL)
																										End Sub),
															.description = "Calcolo operazioni in coda..."}
			Dim result0 = wWent.ShowDialog
			wWent.Dispose()
			If result0 <> DialogResult.OK OrElse dind Is Nothing Then Return

			Dim count_actions As Integer = 0
			' Lists that are Nothing count as zero, so {1:[a,b], 2:Nothing, 3:[c]} gives 3
			' actions.
			For Each b In dind.Values
				If b IsNot Nothing Then count_actions += b.Count
			Next

			If count_actions = 0 Then
				MessageBox.Show("Nessuna operazione in coda", "Sincronizzazione utenti", MessageBoxButtons.OK, MessageBoxIcon.Information)
				Return
			End If

			' If any device is biometric, the advanced settings are reloaded and GDPR_check must
			' hold; otherwise the sync stops without a message.
			If devL.Any(Function(d) d.isBiometric) Then
				' verifica se ho il consenso a utilizzare i dati biometrici
				APP.Advanced.Load()
				If GDPR_check Then
					' ho già verificato che possiamo utilizzare i dati biometrici
				Else
					Return
				End If
			End If

			Using wfr As New frmDeviceSync_Select(dind, devL)
				If wfr.ShowDialog <> DialogResult.OK Then Return
			End Using

			' The upload flag is checked again because an upload may have started while the
			' selection dialog was open.
			If APP.Services.SmartSync.IsUploading Then
				MessageBox.Show("Un'operazione di carico è già in corso", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
				Return
			End If

			Using smdi As New frmDeviceSync(devL, ESyncAction.UploadData)
				smdi.ShowDialog()
			End Using
		End If
	End Sub

End Class
