' Sets up the device and area management form when it loads, and fills its detail panels for a
' selected area or device, or resets them so a new one can be registered. Load builds the shared
' image list, the fixed combos, the background refresh worker, the USB notification and the
' privilege-based enabling. popolaArea and popolaDevice share the SEL and Selected_Area selection
' state. Passing Nothing to either keeps SEL in an undo button's Tag, clears the selection and
' disables the tree and toolbar until the new entry is saved or undone. Deleting a device removes
' its row, its associations and its queued actions, then reloads the tree with nothing selected.
Imports CModule
Imports CModule.Devices
Imports MySql.Data.MySqlClient
Imports ToolKit
Imports tscore

Partial Public Class frmDevices
    Inherits System.Windows.Forms.Form

    ' EVENTI QUI!
    Private Sub frmDevices_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Creiamo la lista immagini per il terminali/areeimgTerminali
        ImgTerminali = New ImageList()
        ' Every image added below is resized to 48x48, whatever the size of its resource.
        ImgTerminali.ImageSize = New Size(48, 48)

        ' The add order fixes the indices: casetta 0, dev_inattivo 1, dev_verde 2, dev_arancio 3,
        ' area_attiva 4, area_inattiva 5, dev_aqua 6, area_nero 7, utenti 8. The ImageIndex values
        ' 6, 7 and 8 set in this class depend on this order.
        ImgTerminali.Images.Add("casetta", My.Resources.house_2_32x32)
        ImgTerminali.Images.Add("dev_inattivo", My.Resources.device_gray)
        ImgTerminali.Images.Add("dev_verde", My.Resources.device_green)
        ImgTerminali.Images.Add("dev_arancio", My.Resources.device_orange)
        ImgTerminali.Images.Add("area_attiva", My.Resources.areac_64)
        ImgTerminali.Images.Add("area_inattiva", My.Resources.areag_64)
        ImgTerminali.Images.Add("dev_aqua", My.Resources.device_aqua)
        ImgTerminali.Images.Add("area_nero", My.Resources.area_48)
        ImgTerminali.Images.Add("utenti", My.Resources.user_transfer)

        ' The tree and the tab control share one list, so a key or index means the same image in
        ' both.
        tv_aree.ImageList = ImgTerminali
        tc_terminali.ImageList = ImgTerminali
        ' Index 8 is the "utenti" image.
        tp_association.ImageIndex = 8

        ' Popoliamo i campi fissi
        popola_tabDevices_combo()

        ' The handler is attached before RunWorkerAsync so that DoWork has something to run when
        ' the worker starts.
        AddHandler BGRefresh.DoWork, AddressOf BGRefresh_DoWork
        BGRefresh.RunWorkerAsync()

        ControlHandler.AddControl(Lb_SmartSyncStatus)
        ControlHandler.AddControl(Chb_SmartSyncActive)

        ' Values 0 to 3 match the last digit of a device's workMode, which popolaDevice splits
        ' out.
        Cb_Direction.Items.Clear()
        mdlComune.AddComboItem(Cb_Direction, "Funzionamento Normale", 0)
        mdlComune.AddComboItem(Cb_Direction, "Solo Ingresso", 1)
        mdlComune.AddComboItem(Cb_Direction, "Solo Uscita", 2)
        mdlComune.AddComboItem(Cb_Direction, "Solo ApriPorta", 3)
        mdlComune.SelectComboValue(Cb_Direction, 0)

        ' Calls the model handler directly so that controls depending on the model match the
        ' current selection from the start.
        cDevice_modello_SelectedIndexChanged(cDevice_modello, e)

        ' Registriamo il make_scan...
        UsbNotification.RegisterUsbDeviceNotification(Me.Handle)

        Tv_AreaUserDepartments.ImageList = mdlComune.ReturnStandardUserImageList()
        Tv_AreaUserDepartments.CheckBoxes = True

        applica_privilegi()

        dbg_smartsync_start_forced.Visible = mdlComune.APP.Debug

    End Sub

    ''' <summary>
    ''' A plevel of 4 or more can create devices and sub-areas, and 3 or more sees user sync; lower
    ''' levels get neither.
    ''' </summary>
    Private Sub applica_privilegi()
        deviceNuovo.Enabled = APP.Profile.plevel >= 4
        Bu_CreateSubAreas.Enabled = APP.Profile.plevel >= 4
        SyncUtenti.Visible = APP.Profile.plevel >= 3
    End Sub

    '
    ' *************************************************************
    ' Funzioni generiche per devices
    ' *************************************************************
    Private Function DevicePingResult(ByVal device As IA_Device, Optional ByVal timeout As Integer = 500) As Integer

        ' Only 2 (port answered) or 3 can come back; an exception from CheckNetPort counts as
        ' unreachable instead of propagating.
        Try

            If device.CheckNetPort(timeout) Then
                Return 2
            Else
                Return 3
            End If

        Catch ex As Exception

            Return 3

        End Try

    End Function

    '
    ' *************************************************************
    ' Funzioni di servizio e caricamento aree / device
    ' *************************************************************
    '
    Public Sub refresh_devices()

        ' Does nothing before initialized is set; otherwise it only sets forceDrawDevices and a
        ' Delay of 250 for other code to read, and draws nothing here.
        If initialized Then

            forceDrawDevices = True
            Delay = 250

            Console.WriteLine("Device List refresh started")

        End If

    End Sub

    ' Passando ad Area nulla azzeriamo la sezione relativa!
    Public Sub popolaArea(Optional ByVal Area As IAreaTreeObject = Nothing)

        Try

            ' Se il tcTerminali è invisibile lo sblocchiamo!
            If Not tc_terminali.Visible Then
                tc_terminali.Visible = True
            End If

            ' Bloccare qualsiasi cambiamento di campo che scateni un'evento!
            RemoveHandler TB_Area_Name.TextChanged, AddressOf Area_SomethingChanged
            ' The change handlers are detached while the fields are filled, so setting Text and
            ' the parent combo here does not fire Area_SomethingChanged as if the user had edited
            ' them.
            RemoveHandler CB_Area_Parent.SelectionChangeCommitted, AddressOf Area_SomethingChanged

            ' Un devicew no area = nuova area!
            Bu_DeleteArea.Visible = Area IsNot Nothing

            If Area Is Nothing Then
                ' SEL and Selected_Area are both cleared, so no existing area counts as being
                ' edited.
                Bu_Area_Undo.Tag = SEL ' Memorizzo il valore precedente prima di annullarlo :P

                Selected_Area = Nothing
                SEL = Nothing
                ' Index 7 is "area_nero".
                tp_area.ImageIndex = 7
                tp_area.Text = "REGISTRAZIONE NUOVA AREA"
                ' While the new area is pending, the tree panel, the terminal buttons and Refresh
                ' stay disabled.
                sc_terminali.Panel1.Enabled = False
                FLP_Terminali_Bottoni.Enabled = False
                Bu_Refresh.Enabled = False
                FLP_Area_Selected.Enabled = True
                TB_Area_Name.Text = "Nuova Area"
                Populate_ComboAree(CB_Area_Parent, 0)
                TB_Area_Name.Focus()
                Bu_Area_Save.Enabled = True
                Bu_Area_Undo.Enabled = True

            Else

                With Area

                    Populate_ComboAree(CB_Area_Parent, .parent_id)
                    TB_Area_Name.Text = .name
                    ' The fields are editable only for an area with a positive id.
                    FLP_Area_Selected.Enabled = .id > 0
                    TB_Area_Name.Focus()
                    ' Save and Undo start disabled because the shown values equal the stored ones.
                    Bu_Area_Save.Enabled = False
                    Bu_Area_Undo.Enabled = False

                    ' figa di un controllo: è già un'area!
                    tp_association.Text = String.Format("Associazioni per {0}", .shortname)

                    ' The association tab is added only when absent, so repeated selections never
                    ' add it twice.
                    If Not tc_terminali.TabPages.Contains(tp_association) Then
                        tc_terminali.TabPages.Add(tp_association)
                    End If

                End With

            End If


            ' Sblocchiamo le variabili
            AddHandler TB_Area_Name.TextChanged, AddressOf Area_SomethingChanged
            ' Re-attached only after every field is set, so later user edits fire the handler
            ' again.
            AddHandler CB_Area_Parent.SelectionChangeCommitted, AddressOf Area_SomethingChanged


        Catch ex As Exception

            ' Errors are only logged, so the panel can be left partly filled.
            tsglobal.logger.Write(String.Format("[Ex]popolaArea: {0}", ex.Message))

        End Try

    End Sub

    Public Sub popolaDevice(ByVal idDevice As Integer)

        Dim dev As IA_Device = Nothing

        ' An id of 0 opens the new-device form, which opens its own connection to find a free
        ' number.
        If idDevice = 0 Then

            popolaDevice(dev, Nothing)

        Else

            ' CN is used only for the lookup and is disposed once the panel has been filled.
            Using CN As MySqlConnection = mysql.NewCN()
                dev = TS_Device.FromID(idDevice, CN)
                popolaDevice(dev)
            End Using

        End If

    End Sub

    Public Sub popolaDevice(ByVal Device As IA_Device, Optional ByVal cn As MySqlConnection = Nothing)

        ' pDevice_selected.Tag contiene l'id del device.

        Try

            ' A device object with idDevice 0 is handled like no device, so it gets the new-device
            ' form.
            If (Device IsNot Nothing AndAlso Device.idDevice = 0) Then Device = Nothing

            ' Se il tcTerminali è invisibile lo sblocchiamo!
            If Not tc_terminali.Visible Then
                tc_terminali.Visible = True
            End If

            ' Device inesistente!
            deviceConnetti.Visible = (Device IsNot Nothing)
            Bu_DeleteDevice.Visible = (Device IsNot Nothing)

            If Device Is Nothing Then
                ' comincio con inizializzare area
                Dim areaID As Integer = 0
                ' The default area is the selected area itself, or the parent of a selected
                ' device; with nothing selected it stays 0.
                If SEL IsNot Nothing Then
                    If SEL.object_type = AreaTreeObjectType.area Then
                        areaID = SEL.id
                    Else
                        areaID = SEL.parent_id ' il device è dentro un'area!
                    End If
                End If
                Populate_ComboAree(CB_Device_Area, areaID)

                device_annulla.Tag = SEL ' Memorizzo il valore precedente prima di annullarlo :P
                SEL = Nothing
                Selected_Area = Nothing

                tp_device.ImageIndex = 6
                tp_device.Text = "REGISTRAZIONE NUOVO DISPOSITIVO"
                pDevice_selected.Tag = 0 ' 0 È LA TAG DI RICONOSCIMENTO DEL NUOVO DEVICE
                pDevice_selected.Visible = True
                sc_terminali.Panel1.Enabled = False
                FLP_Terminali_Bottoni.Enabled = False
                Bu_Refresh.Enabled = False

                ' Troviamo il primo numero libero del device.
                Dim newDevnum As Integer = 1

                ' ownCN records whether the connection is created here, so that only a connection
                ' opened here is disposed and a caller's connection stays open.
                Dim ownCN As Boolean = cn Is Nothing
                If cn Is Nothing Then cn = mysql.NewCN()

                Dim DT As DataTable = mysql.FillDT("SELECT devNum FROM ts_devices", cn)
                For Each a As DataRow In DT.Rows
                    ' The proposed number is the highest devNum plus one, with gaps not reused.
                    ' For example, rows 3, 7 and 5 give 8, and an empty table leaves 1.
                    If a(0) >= newDevnum Then newDevnum = a(0) + 1
                Next
                DT.Dispose()
                If ownCN Then cn.Dispose()

                ' Past 999 the number wraps to 1; a highest devNum of 999 gives 1000, which
                ' becomes 1.
                If newDevnum > 999 Then newDevnum = 1

                txDevNome.Text = "Nuovo dispositivo lanneVex"
                txDevIndirizzo.Text = ""
                tb_serial.Text = ""
                tb_serial.Visible = False

                nDevNumTerm.Value = newDevnum
                nDevPassword.Value = 0
                cDevice_modello.SelectedIndex = 0
                cDevice_metodo.SelectedIndex = 0
                ' New devices default to COM port value 3.
                mdlComune.SelectComboValue(cDevPortacom, 3)

                ckDeviceEnabled.Checked = True
                rb_port_default.Checked = True

                device_salva.Enabled = True
                device_annulla.Enabled = True

                mdlComune.SelectComboValue(Cb_Direction, 0)
                ' A new device starts with workMode prefix "00" and direction 0, so it saves as
                ' plain normal operation.
                RestOfWorkCode = "00"

                txDevNome.Focus()

            Else

                With Device

                    ' imposta il tag di id devicev
                    pDevice_selected.Visible = True
                    pDevice_selected.Tag = .idDevice
                    nDevNumTerm.Value = .devNum
                    nDevPassword.Value = CDec(.devKey)
                    txDevNome.Text = .devName
                    txDevIndirizzo.Text = .addr

                    ' The serial is shown and filled only for types in devList_LLKM; for other
                    ' types it is blank and hidden.
                    tb_serial.Text = If(devices_shared.devList_LLKM.Contains(.devType), .Serial.ToString, "")
                    tb_serial.Visible = devices_shared.devList_LLKM.Contains(.devType)

                    mdlComune.SelectComboValue(cDevice_modello, .devType)
                    mdlComune.SelectComboValue(cDevice_metodo, .connType)
                    mdlComune.SelectComboValue(cDevPortacom, .COM_port)
                    Populate_ComboAree(CB_Device_Area, .idArea)

                    ' Selezionare radio o numero ;-)
                    If .Port = devices_shared.devices_default_ports(.devType) Then
                        rb_port_default.Checked = True
                    Else
                        rb_port_manual.Checked = True
                    End If

                    ' numud eventualmente.
                    nud_port_manual.Value = .Port
                    ' e label sempre.
                    labDevice_port.Tag = .Port.ToString

                    ckDeviceEnabled.Checked = .Enabled
                    ' workMode is read as three digits padded with zeros. The last digit selects
                    ' the direction, and the first two are kept in RestOfWorkCode. For example, 12
                    ' becomes "012", giving direction 2 (Solo Uscita) and RestOfWorkCode "01".
                    mdlComune.SelectComboValue(Cb_Direction, .workMode.ToString.PadLeft(3, "0"c).Substring(2, 1).ToInt)
                    RestOfWorkCode = .workMode.ToString.PadLeft(3, "0"c).Substring(0, 2)

                    ' Ottima semplificazione ;-)
                    device_salva.Enabled = False
                    device_annulla.Enabled = False

                    ' The cast is needed to reach shortname through the tree-object interface.
                    tp_association.Text = String.Format("Associazioni per {0}", CType(Device, IAreaTreeObject).shortname)

                    If Not tc_terminali.TabPages.Contains(tp_association) Then
                        tc_terminali.TabPages.Add(tp_association)
                    End If

                End With

            End If

            ' The label follows the serial box in both branches.
            la_serial.Visible = tb_serial.Visible

            ' Connect is usable only when the device is enabled; a new device starts checked.
            deviceConnetti.Enabled = ckDeviceEnabled.Checked

        Catch ex As Exception

            ' After an exception, the tree is reloaded with no selection, leaving the form in a
            ' neutral state.
            Console.WriteLine(String.Format("Exception popolaDevice[idDevice=[{0}]: ", If(Device Is Nothing, "0", Device.idDevice)) & ex.Message)
            LoadAreasTreeView(SelectedNode:=Nothing)

        End Try

    End Sub

    ' Devices aliminating
    Private Sub Bu_DeleteDevice_Click(sender As Object, e As EventArgs) Handles Bu_DeleteDevice.Click

        ' Only acts when the current tree selection is a device.
        If SEL Is Nothing OrElse SEL.object_type <> AreaTreeObjectType.device Then Return

        ' Messaggio di conferma
        If MessageBox.Show(String.Format("{0}{1}{2}Il dispositivo selezionavo sta per essere rimosso. Continuare?", SEL.name.ToUpper, common.NL, common.NL), "Conferma eliminazione..", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
            Exit Sub
        End If

        ' Memorizzo l'id
        Dim devID As Integer = SEL.id

        ' Associations and queued actions are removed only if the device row was deleted, but the
        ' tree reloads in either case.
        Using CN As MySqlConnection = mysql.NewCN()

            ' Elimino tutto!
            If mysql.Execute(String.Format("DELETE FROM ts_devices WHERE idDevice = {0}", devID), CN) Then

                ' Elimino tutte le associazioni
                Dim strSQL As String = "DELETE FROM ts_areadev_associations WHERE ada_areadev_id = @dev_id AND ada_areadev_type = @area_type;"
                ' devID and the device object type are supplied for the @dev_id and @area_type
                ' parameters, so only associations of this device are removed, not those of an
                ' area with the same id.
                mysql.Execute(CN, strSQL, devID, AreaTreeObjectType.device)
                QueueAction.Clear(CN, 0, devID)
            End If

            ' Reload
            LoadAreasTreeView(SelectedNode:=Nothing)
        End Using

    End Sub

End Class
