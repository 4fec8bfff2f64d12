' Manages the devices-and-areas form: editing state for the selected terminal, the SmartSync
' switch, opening a door on a terminal from a worker thread, USB change messages, and the area
' tree with its detail and access panels. LoadAreasTreeView reads the devices, builds an AreaTree
' and fills tv_aree through PopulateNodes, which indexes each TreeNode against its object.
' Selecting a node stores its tagged object in SEL and shows the area or device tab, and most
' handlers then read SEL. Edits enable save and undo buttons, and saves write through a new MySQL
' connection before rebuilding the tree with the saved item reselected.
Imports ToolKit
Imports CModule
Imports MySql.Data.MySqlClient
Imports Newtonsoft.Json
Imports AlraTo.Client
Imports tscore
Imports CModule.Devices
Imports System.Management
Imports System.ComponentModel

Partial Public Class frmDevices
    Inherits Form

#Region "Gestione terminali"

#Region "Setup iniziale"

    ''' <summary> Propaga la notifica di modifica ai dati di <see cref="pDevice_selected"/> </summary>
    Private Sub SomethingChanged()
        ' Acts only while the device detail panel is visible, so change events raised while
        ' LoadAreasTreeView keeps the panel hidden leave save and undo disabled.
        If pDevice_selected.Visible Then
            If device_salva.Enabled = False Then device_salva.Enabled = True
            If device_annulla.Enabled = False Then device_annulla.Enabled = True
        End If
    End Sub

#Region "Data_handler - gestione cambiamenti"

    ''' <summary> Propaga l'evento di modifica al terminale come <see cref="SomethingChanged"/> </summary>
    ''' <remarks> [Assunzione] l'Handler viene collegato automaticamente a eventi di modifica </remarks>
    Private Sub main_change_event(sender As Object, e As EventArgs) Handles txDevIndirizzo.TextChanged,
        Cb_Direction.SelectedIndexChanged, txDevNome.TextChanged, cDevPortacom.SelectedIndexChanged, nDevNumTerm.ValueChanged, tb_serial.TextChanged,
        CB_Device_Area.SelectionChangeCommitted, nDevPassword.ValueChanged, ckDeviceEnabled.CheckedChanged
        ' One handler covers every editable terminal field, so any edit unlocks save and undo
        ' through SomethingChanged.
        SomethingChanged()
    End Sub
    ''' <summary> Propaga gli eventi di selezione porta come modifica al terminale </summary>
    Private Sub rb_port_CheckedChanged(sender As Object, e As EventArgs) Handles rb_port_default.CheckedChanged, rb_port_manual.CheckedChanged
        ' The manual port box is usable only when the manual option is checked, and the label is
        ' rewritten because the shown port depends on which option is active.
        nud_port_manual.Enabled = rb_port_manual.Checked
        WritePortLabel()
        SomethingChanged()
    End Sub
    ''' <summary> Propaga gli eventi di selezione porta come modifica al terminale </summary>
    Private Sub nud_port_manual_ValueChanged(sender As Object, e As EventArgs) Handles nud_port_manual.ValueChanged
        ' While manual mode is off the box value does not affect the shown port, so changes to it
        ' neither relabel nor mark the terminal as modified.
        If nud_port_manual.Enabled Then
            WritePortLabel()
            SomethingChanged()
        End If
    End Sub
    ''' <summary> Aggiorna l'etichetta di informazione al tipo di terminale in editing </summary>
    Private Sub WritePortLabel()
        ' The model value indexes both default tables, and a value of 0 or less clears the label.
        ' For example, with manual mode checked and the box at 5005, port is 5005. A protocol
        ' entry of 0 gives "5005 ", and Trim removes the trailing space. Any other protocol value
        ' has its ToString upper-cased and appended after the space.
        Dim selected_device As Integer = cDevice_modello.SelectedItem.value
        If selected_device > 0 Then
            Dim port As Integer = devices_default_ports(selected_device)
            If rb_port_manual.Checked Then port = Convert.ToInt32(nud_port_manual.Value)
            Dim protocol = If(
                devices_default_protocol(selected_device) = 0, "",
                devices_default_protocol(selected_device).ToString.ToUpper)
            labDevice_port.Text = String.Format("{0} {1}", port, protocol).Trim
        Else
            labDevice_port.Text = ""
        End If
    End Sub
    ''' <summary> Handler evento FormShowed, riposizionamento dei dispositivi nella finestra, gestione slow-loading </summary>
    Sub frmDevices_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The handler is detached while the checkbox is synced to the module state, so setting
        ' Checked does not run Chb_SmartSyncActive_CheckedChanged, which would save settings and
        ' call this method again.
        RemoveHandler Chb_SmartSyncActive.CheckedChanged, AddressOf Chb_SmartSyncActive_CheckedChanged
        Chb_SmartSyncActive.Checked = APP.Mods.SmartSync.Active
        AddHandler Chb_SmartSyncActive.CheckedChanged, AddressOf Chb_SmartSyncActive_CheckedChanged
        ' The switch is shown only when SmartSync can be activated and the profile level is at
        ' least 3.
        Chb_SmartSyncActive.Visible = APP.Mods.SmartSync.Activable AndAlso APP.Profile.plevel >= 3

        If APP.Mods.SmartSync.Activable AndAlso APP.Mods.SmartSync.Active Then
            Lb_SmartSyncStatus.Text = "SmartSync: Attivo"
            Lb_SmartSyncStatus.ForeColor = Color.DarkGreen
            Chb_SmartSyncActive.Text = ""
        Else
            Lb_SmartSyncStatus.Text = "SmartSync: Inattivo"
            Lb_SmartSyncStatus.ForeColor = Color.DimGray
            Chb_SmartSyncActive.Text = ""
        End If

        ' Stacks the form's managed controls vertically with 10 between them, starting from (13,
        ' 7).
        With ControlHandler
            .FlowDirection = PositionDirecton.Vertical
            .MarginBetween = 10
            .RepositionFromPoint(13, 7)
        End With

        ' Set last, after the SmartSync controls and the layout have been prepared.
        initialized = True
    End Sub

    Private Sub Chb_SmartSyncActive_CheckedChanged(sender As Object, e As EventArgs) Handles Chb_SmartSyncActive.CheckedChanged
        ' Does nothing when SmartSync cannot be activated, so the setting is never saved in that
        ' case.
        If Not APP.Mods.SmartSync.Activable Then Exit Sub

        ' The checkbox state is stored in the service settings and saved first. The service is
        ' then started only if the module reports enabled and the service is not already running.
        APP.Services.SmartSync.Enabled = Chb_SmartSyncActive.Checked
        APP.Services.SmartSync.Save()

        If APP.Mods.SmartSync.Enabled AndAlso Not APP.Services.SmartSync.IsRunning Then APP.Services.SmartSync.Start()

        ' Reruns the Shown logic to refresh the status label and visibility. It does not loop back
        ' here, because that logic detaches this handler before it sets Checked.
        frmDevices_Shown(Me, New EventArgs)
    End Sub

#End Region

#Region "Tool - connessione e pulsanti toolbar"
    Private Sub Tsm_Connect_Click(sender As Object, e As EventArgs) Handles Tsm_Connect.Click
        ' The context-menu Connect reuses the toolbar connect handler.
        deviceConnetti_Click(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' The message box can be requested from the door-opening worker thread. In that case the box
    ''' is shown on the UI thread through Invoke, and the user's choice is passed back to the
    ''' caller.
    ''' </summary>
    Private Function InvokeMsgbox(message As String, Optional title As String = "", Optional button As MessageBoxButtons = MessageBoxButtons.OK, Optional Icon As MessageBoxIcon = MessageBoxIcon.Exclamation) As DialogResult
        Dim res As New DialogResult
        If InvokeRequired Then
            res = Invoke(Function() MessageBox.Show(message, title, button, Icon))
        Else
            res = MessageBox.Show(message, title, button, Icon)
        End If
        Return res
    End Function

    Private Sub Tsm_OpenDoor_Click(sender As Object, e As EventArgs) Handles Tsm_OpenDoor.Click
        'controllo selezionato
        If (SEL Is Nothing OrElse SEL.object_type = AreaTreeObjectType.area) Then Exit Sub
        'esecuzione thread
        Dim RThread As New Threading.Thread(
            Sub()
                ' Runs on its own thread with its own connection. If the device can no longer be
                ' found, the tree is stale, so it is rebuilt on the UI thread and the command
                ' stops. Any exception while loading ends the thread without a message.
                Dim device As IA_Device = Nothing
                Try
                    Using cn As MySqlConnection = mysql.NewCN(False)
                        device = TS_Device.FromID(SEL.id, cn)
                        If device Is Nothing Then
                            Invoke(Sub() LoadAreasTreeView(cn))
                            Exit Sub
                        End If
                    End Using
                Catch ex As Exception
                    Exit Sub
                End Try
                Dim op_success As Boolean = False
                ' The device is claimed only if free, and the claim is released in the outer
                ' Finally, so an error at any later step cannot leave it occupied.
                If device.IsResourceFree() Then
                    device.OccupyResource()
                    Try
                        ' The open-door command must pass the queue check before connecting.
                        ' Cleanup runs in nested order: disconnect after OpenDoor, delete the
                        ' queue entry, report any exception, then free the resource.
                        If device.CheckQueue(True, "OpenDoor") Then
                            Try
                                If device.Connect(APP.Advanced.ClockSync, True, 750) Then
                                    Try
                                        device.OpenDoor()
                                    Finally
                                        device.Disconnect()
                                    End Try
                                Else
                                    ' If Connect returns False, only a warning is shown. The queue
                                    ' entry is still deleted and the resource is still freed.
                                    InvokeMsgbox("Dispositivo non raggiungibile", device.devName, , MessageBoxIcon.Warning)
                                End If
                            Finally
                                device.DeleteQueue()
                            End Try
                        End If
                    Catch ex As Exception
                        ' Any exception from the queue, connect, open or disconnect steps reaches
                        ' this handler and is shown with its message.
                        InvokeMsgbox(String.Format("Comando di apertura fallito restituendo il seguente errore: {0}{1}{2}", common.NL, common.NL, ex.Message), device.devName, , MessageBoxIcon.Warning)
                    Finally
                        device.FreeResource()
                    End Try
                Else
                    InvokeMsgbox("Dispositivo occupato", device.devName, , MessageBoxIcon.Warning)
                End If
            End Sub)
        RThread.Start()
    End Sub
#End Region
#End Region

#End Region

#Region "USB Discovery"
    ''' <summary>
    ''' A Yes/No prompt picks the action for the address typed in txDevIndirizzo. Yes connects and
    ''' refuses if the camera is live streaming. Otherwise it resets the camera mode to NONE, reads
    ''' user info, user list, subjects, faces and logs, and then disconnects. No connects with any
    ''' exception treated as failure, then switches the camera to live streaming and back to NONE.
    ''' </summary>
    Private Sub Bu_Enroll_Click(sender As Object, e As EventArgs)
        Dim DeviceCREDENTIAL As String = ""
        Dim DeviceSLAVE As Boolean = False
        Dim CMIClient As New UMXClient()
        If MessageBox.Show("Connect = Si OR Slave = No", "DebugLand", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
            If CMIClient.Connect(txDevIndirizzo.Text, DeviceCREDENTIAL, DeviceSLAVE, True, True, False, -1, False, False, "", "") Then
                Dim ModeCamera = CMIClient.GetCameraMode()

                If ModeCamera = Enums.CameraMode.LiveStreaming Then
                    MessageBox.Show("Device Already in use")
                    CMIClient.Disconnect()
                    Exit Sub
                Else
                    If ModeCamera <> Enums.CameraMode.NONE Then CMIClient.SetCameraMode(Enums.CameraMode.NONE)
                End If

                CMIClient.GetAllUserInfo()
                CMIClient.GetUserList()
                CMIClient.GetSubjects()
                CMIClient.GetFaces()
                CMIClient.GetLogs()
                CMIClient.Disconnect()
            End If
        Else
            Dim ok As Boolean = False
            Try
                ok = CMIClient.Connect(txDevIndirizzo.Text, DeviceCREDENTIAL, DeviceSLAVE, True, True, False, -1, False, False, "", "")
            Catch ex As Exception
                ok = False
            End Try

            If ok Then
                CMIClient.SetCameraMode(Enums.CameraMode.LiveStreaming)
                CMIClient.SetCameraMode(Enums.CameraMode.NONE)
                CMIClient.Disconnect()
            End If
        End If
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        ' The base procedure runs first, so normal window processing always happens before the USB
        ' refresh.
        MyBase.WndProc(m)
        If m.Msg = &H8004 Or m.Msg = &H8000 Or m.Msg = &H219 Then '0x219 = inserting or 0x8000 or 0x8004 = removing or 0x219 Another device connected
            RefreshUSB(m)
        End If
    End Sub

    Private Sub frmDevices_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Stops the USB notifications when the form closes, so no further device messages reach
        ' the closing window.
        UsbNotification.UnregisterUsbDeviceNotification()
    End Sub

#End Region

#Region "Form aree"

#Region "TreeArea - Click e selezione aree/terminali"
    Private Sub tv_aree_MouseUp(sender As Object, e As MouseEventArgs) Handles tv_aree.MouseUp
        If e.Button = MouseButtons.Right Then
            ' A right click first selects the node under the cursor, which raises AfterSelect and
            ' updates SEL before the menu check reads it.
            tv_aree.SelectedNode = tv_aree.GetNodeAt(e.X, e.Y)
            If Not SEL Is Nothing AndAlso SEL.object_type <> AreaTreeObjectType.area Then 'Permetti il context menu solo per i terminali
                Cms_devices.Show(tv_aree, e.Location)
            End If
        End If
    End Sub

    Private Sub tv_aree_NodeMouseDoubleClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles tv_aree.NodeMouseDoubleClick
        ' A double click connects only on an enabled terminal; areas and disabled terminals do
        ' nothing.
        If SEL IsNot Nothing AndAlso
            SEL.object_type = AreaTreeObjectType.terminal AndAlso
            SEL.enabled Then deviceConnetti.PerformClick()
    End Sub

    ''' <summary>
    ''' Items are first enabled by profile level: Connect needs level 4, Open door needs level 3,
    ''' and any other item is enabled. The device is then reloaded to refine these states. If it no
    ''' longer exists, the tree is rebuilt. If loading throws, the permission-based states stay as
    ''' set.
    ''' </summary>
    Private Sub Cms_devices_Opening(sender As Object, e As CancelEventArgs) Handles Cms_devices.Opening
        With Cms_devices
            For Each itm As ToolStripMenuItem In .Items
                If itm Is Tsm_Connect Then
                    itm.Enabled = APP.Profile.plevel >= 4
                ElseIf itm Is Tsm_OpenDoor Then
                    itm.Enabled = APP.Profile.plevel >= 3
                Else
                    itm.Enabled = True
                End If
            Next
        End With
        Dim dev As Devices.IA_Device = Nothing
        Try
            Using cn = mysql.NewCN(False)
                dev = TS_Device.FromID(SEL.id, cn)
                If dev Is Nothing Then
                    LoadAreasTreeView(cn)
                    Exit Sub
                End If
            End Using
        Catch ex As Exception
            Exit Sub
        End Try
        ' A disabled device greys out every item, whatever the profile level.
        If Not dev.Enabled Then
            For Each itm As ToolStripItem In Cms_devices.Items
                itm.Enabled = False
            Next
        End If
        ' Device types listed in devList_CV never get Open door.
        If devices_shared.devList_CV.Contains(dev.devType) Then Tsm_OpenDoor.Enabled = False
    End Sub
#End Region

#Region "Gestione databinding Aree"
    ''' <summary>
    ''' After confirmation, and only when APP.Debug is set, enables the SmartSync module, sets its
    ''' first and current start dates to today, and starts the service if it is not already running.
    ''' </summary>
    Private Sub dbg_smartsync_start_forced_Click(sender As Object, e As EventArgs) Handles dbg_smartsync_start_forced.Click
        If MessageBox.Show("[DEBUG] Avvisare SmartSync ?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
            Dim changed As Boolean = True
            If APP.Debug Then
                If changed Then
                    If APP.Debug Then APP.Mods.SmartSync.Enabled = True
                    If APP.Debug Then APP.Mods.SmartSync.first_start_date = Today
                    If APP.Debug Then APP.Mods.SmartSync.start_date = Today
                    If APP.Debug AndAlso Not APP.Services.SmartSync.IsRunning Then
                        APP.Services.SmartSync.Start()
                    End If
                End If

            End If
        End If
    End Sub

    ''' <summary> Ricostruisce l'albero delle aree aprendo un <see cref="MySqlConnection"/> e richiamando 
    ''' <see cref="LoadAreasTreeView(MySqlConnection, tscore.IAreaTreeObject)"/> </summary>
    Public Sub LoadAreasTreeView(Optional SelectedNode As IAreaTreeObject = Nothing)
        ' The connection lives only for the rebuild and is disposed as soon as it finishes.
        Using cn As MySqlConnection = mysql.NewCN(False)
            LoadAreasTreeView(cn, SelectedNode)
        End Using
    End Sub

    ''' <summary> Ricostruisce l'albero delle aree </summary>
    Public Sub LoadAreasTreeView(cn As MySqlConnection, Optional SelectedNode As IAreaTreeObject = Nothing)
        ' If no item is to be reselected, the selection is dropped and the old area's
        ' OnPropertiesModified subscription is removed. This stops a discarded area from still
        ' calling SelectedAreaDev_OnPropertiesModified.
        If SelectedNode Is Nothing Then
            SEL = Nothing
            If Selected_Area IsNot Nothing Then
                RemoveHandler Selected_Area.OnPropertiesModified, AddressOf SelectedAreaDev_OnPropertiesModified
                Selected_Area = Nothing
            End If
        End If

        ' During the reload, the editing UI is hidden or disabled, the delete buttons lose their
        ' Tag, and both area combos lose their data source, so nothing keeps pointing at objects
        ' from the previous tree.
        sc_terminali.Enabled = False 'Disabilita0
        tc_terminali.Visible = False

        Bu_DeleteDevice.Visible = False
        Bu_DeleteDevice.Tag = Nothing
        deviceConnetti.Enabled = False

        pDevice_selected.Visible = False

        Bu_DeleteArea.Visible = False
        Bu_DeleteArea.Tag = Nothing

        CB_Device_Area.DataSource = Nothing
        CB_Area_Parent.DataSource = Nothing

        sc_terminali.Panel1.Enabled = True

        ' The device list and the AreaTree built from it come from the same connection, so the
        ' tree reflects one reading of the database.
        devList = GetDevices(cn, False)
        ATree = New AreaTree(cn, devList)

        ' Only the TreeView fill is marshalled, so this method can also be called from a worker
        ' thread.
        If InvokeRequired Then
            Invoke(Sub() RefreshDevicesView(tv_aree, SelectedNode))
        Else
            RefreshDevicesView(tv_aree, SelectedNode)
        End If

        sc_terminali.Enabled = True
        FLP_Terminali_Bottoni.Enabled = True
        Bu_Refresh.Enabled = True

        Delay = 250
    End Sub

    Private Sub RefreshDevicesView(ByRef tv_aree As TreeView, Optional SelectedNode As IAreaTreeObject = Nothing)
        ' Clears the node index so that only entries added by PopulateNodes for the new TreeNodes
        ' remain.
        ATree.ClearIndex()

        'carico top gerarchico nella treeview
        tv_aree.BeginUpdate()
        tv_aree.Nodes.Clear() 'Pulisce prima di aggiungere (pulizia ricorsiva)
        ' Only the first top node is shown, so the tree needs at least one top node.
        Dim topNode As TreeNode = PopulateNodes(ATree.TopNodes.Item(0), tv_aree)
        tv_aree.Nodes.Add(topNode)
        tv_aree.ExpandAll()
        tv_aree.Nodes(0).EnsureVisible()
        tv_aree.EndUpdate()
        tv_aree.Enabled = True

        'CARICAMENTO ITEM SELEZIONATO TRAMITE PROPERTY
        If Not SelectedNode Is Nothing Then
            ' After a reload the objects are new instances, so the item to reselect is matched by
            ' object type and id, not by reference. GetNode then maps the match back to its
            ' TreeNode.
            For Each anode As AreaTreeObject In ATree.ListAllNodes
                If anode.object_type = SelectedNode.object_type AndAlso anode.id = SelectedNode.id Then 'Assunzione che gli ID siano univoci... (come sempre)
                    tv_aree.SelectedNode = ATree.GetNode(anode)
                    tv_aree.SelectedNode.EnsureVisible()
                    SEL = anode
                    Exit For
                End If
            Next
        End If

        '"Sblocco " dell'Enabled degli elementi di gestione albero
        tv_aree.Enabled = True
        Bu_CreateSubAreas.Enabled = True
    End Sub

    ''' <summary> Crea il nodo da inserire nella <see cref="TreeView"/> e gestisce la ricorsione sui sottonodi </summary>
    ''' <param name="Node"> Istanza del nodo da inserire ricorsivamente nella <see cref="TreeView"/> </param>
    ''' <param name="Rec"> Livello di ricorsione (per debug) </param>
    Public Function PopulateNodes(Node As AreaTreeObject, TreeView As TreeView, Optional Rec As Integer = 0) As TreeNode
        ' Name holds the id and Tag holds the object, which AfterSelect later reads back into SEL.
        ' Names longer than 22 characters are cut to 20 plus "..": a 25-character name shows 20
        ' characters and "..", while a 22-character name is shown whole.
        Dim TN As New TreeNode(Node.name) With {
            .Name = Node.id,
            .Tag = Node,
            .Text = If(
                Node.name.Length > 22, String.Format("{0}..", Node.name.Substring(0, 20)),
                Node.name)
        }

        Dim icon As term_icons = term_icons.area_attiva
        ' Areas get the active-area icon, and terminals start with the inactive-device icon.
        If Node.object_type = AreaTreeObjectType.terminal Then icon = term_icons.dev_inattivo
        TN.ImageIndex = icon
        TN.SelectedImageIndex = icon

        ' Children are built depth-first, with Rec increasing by one for each level.
        If Node.SubNodes IsNot Nothing Then
            For Each subnode As AreaTreeObject In Node.SubNodes
                TN.Nodes.Add(PopulateNodes(subnode, TreeView, Rec + 1))
            Next
        End If

        ' Each node is indexed after its children, so the index is filled bottom-up.
        ATree.AddIndex(Node, TN)
        Return TN
    End Function
    Private Sub Bu_RefreshAreas_Click(sender As Object, e As EventArgs) Handles Bu_Refresh.Click
        refresh_devices()
    End Sub
#End Region

#Region "Albero Aree - Pulsanti"
    Private Sub Bu_CreateSubAreas_Click(sender As Object, e As EventArgs) Handles Bu_CreateSubAreas.Click
        ' Only the area tab is kept, and popolaArea(Nothing) opens an empty form for a new area.
        If tc_terminali.SelectedTab IsNot tp_area Then
            tc_terminali.TabPages.Clear()
            tc_terminali.TabPages.Add(tp_area)
        End If
        popolaArea(Nothing)
    End Sub
    Private Sub Bu_DeleteArea_Click(sender As Object, e As EventArgs) Handles Bu_DeleteArea.Click
        Dim msgboxstr As New Text.StringBuilder(String.Format("Eliminare l'area {0} ?", SEL.name.ToUpper))
        ' SEL is cast to reach SubNodes. The extra warning line is added only when the area has at
        ' least one child.
        Dim AsNode = DirectCast(SEL, TS_TreeNode(Of AreaTreeObject))
        If Not AsNode.SubNodes Is Nothing AndAlso AsNode.SubNodes.Count > 0 Then msgboxstr.Append(String.Format("{0}{1}Le sue sottoaree e dispositivi verranno assocciati automaticamente all'area superiore", common.NL, common.NL))

        If MessageBox.Show(msgboxstr.ToString,
                "Conferma eliminazione",
                 MessageBoxButtons.YesNo,
                MessageBoxIcon.Question) <> Windows.Forms.DialogResult.No Then
            ' Any answer other than No proceeds. The area is reloaded by id, deleted, and the tree
            ' is refreshed from the database.
            Using cn = mysql.NewCN(False)
                Dim areaSel = New TS_Area(SEL.id, cn)
                areaSel.delete(cn)
                refresh_devices()
            End Using
        End If
    End Sub
    Private Sub deviceNuovo_Click_1(sender As Object, e As EventArgs) Handles deviceNuovo.Click
        If tc_terminali.SelectedTab IsNot tp_device Then
            tc_terminali.TabPages.Clear()
            tc_terminali.TabPages.Add(tp_device)
        End If
        ' Only the device tab is kept, and id 0 opens an empty form for a new terminal.
        popolaDevice(0)
    End Sub

#End Region

#Region "Pannello Dettaglio Aree"

    Private Sub tv_aree_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles tv_aree.AfterSelect
        ' A parameterless overload lets the selection logic run without event arguments.
        tv_aree_AfterSelect()
    End Sub

    Private Sub tv_aree_AfterSelect()

#Region "Rimozione tab"
        tc_terminali.Visible = False
        ' Clearing the tab pages loses the current tab, so whether the association tab was
        ' selected is recorded first and restored below.
        Dim associationSelected As Boolean = tc_terminali.SelectedTab Is tp_association
        tc_terminali.TabPages.Clear()

        Bu_DeleteArea.Enabled = False
        Bu_DeleteArea.Visible = False
        Bu_DeleteDevice.Enabled = False
        Bu_DeleteDevice.Visible = False
        Bu_Area_Undo.Enabled = False
        Bu_Area_Save.Enabled = False

        device_annulla.Enabled = False
        device_salva.Enabled = False

        CB_Device_Area.DataSource = Nothing
        CB_Area_Parent.DataSource = Nothing
#End Region

        If tv_aree.SelectedNode IsNot Nothing Then
            ' The Tag set by PopulateNodes becomes SEL.
            SEL = tv_aree.SelectedNode.Tag

            With SEL
#Region "Aree"
                If .object_type = AreaTreeObjectType.area Then
                    tp_area.ImageIndex = tv_aree.SelectedNode.ImageIndex
                    tp_area.Text = .shortname
                    tc_terminali.TabPages.Add(tp_area)

                    ' Editing forms are filled only at profile level 4 or above, and an area with
                    ' id 0 or less can never be deleted.
                    If APP.Profile.plevel >= 4 Then
                        Bu_DeleteArea.Enabled = (.id > 0)
                        popolaArea(SEL)
                    End If
#End Region

#Region "Dispositivi"
                Else
                    tp_device.ImageIndex = tv_aree.SelectedNode.ImageIndex
                    tp_device.Text = .shortname
                    tc_terminali.TabPages.Add(tp_device)
                    If APP.Profile.plevel >= 4 Then
                        Bu_DeleteDevice.Enabled = True
                        popolaDevice(.id)
                    End If
                End If
#End Region

                If associationSelected Then tc_terminali.SelectedTab = tp_association

                ' Area data is loaded for both areas and terminals, after the tab choice is
                ' settled.
                LoadAreaData(SEL, True)
            End With

            tc_terminali.Visible = True
            tv_aree.Focus()
        Else
            ' With no node selected, SEL is cleared.
            SEL = Nothing
        End If
    End Sub
#End Region

#Region "Gestione Aree"
    Private Sub Bu_Area_Save_Click(sender As Object, e As EventArgs) Handles Bu_Area_Save.Click
        Dim parent_id As Integer
        'controlli dati inseriti
        TB_Area_Name.Text = TB_Area_Name.Text.Trim
        If TB_Area_Name.Text.Length = 0 Then
            MessageBox.Show("Compilare il nome dell'area", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If CB_Area_Parent.SelectedValue Is Nothing Then
            MessageBox.Show("Selezionare il contenitore dell'area", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        parent_id = CB_Area_Parent.SelectedValue


        'controllo conflitto genitore-area
        If SEL IsNot Nothing Then
            Dim can_continue As Boolean = True
            ' Rejects any parent found in the edited area's subtree. For example, if area 5
            ' contains area 8, choosing 8 as the parent of 5 would create a cycle and is refused.
            DirectCast(SEL, TS_TreeNode(Of AreaTreeObject)).RecurseDown(Sub(child_area) If child_area.id = parent_id Then can_continue = False)
            If Not can_continue Then
                MessageBox.Show("L'area non può essere contenuta in una sottoarea di se stessa", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If

        'salvataggio dati
        Using cn = mysql.NewCN(False)
            Dim Area As TS_Area
            ' A new area becomes SEL, so the reload below receives it for reselection. An existing
            ' area is reloaded by id before the edits are applied.
            If SEL Is Nothing Then
                Area = New TS_Area
                SEL = Area
            Else
                Area = New TS_Area(SEL.id, cn)
            End If

            Area.name = TB_Area_Name.Text
            Area.parent_id = parent_id
            Area.save(cn)
        End Using
        LoadAreasTreeView(SEL)
    End Sub

    Private Sub Bu_Area_Undo_Click(sender As Object, e As EventArgs) Handles Bu_Area_Undo.Click
        ' For a new area SEL is empty, so the object kept in the undo button's Tag is used. The
        ' reload discards unsaved edits.
        If SEL Is Nothing Then SEL = Bu_Area_Undo.Tag
        LoadAreasTreeView(SEL)
    End Sub

    Private Sub Populate_ComboAree(ByRef cb As ComboBox, Optional selected_area_id As Integer = 0)
        cb.DataSource = Nothing
        Dim listed_areas As New List(Of Integer)
        Dim exit_recheck = False
        ' For the parent combo with an area selected, that area's whole subtree is excluded, so an
        ' area cannot be offered as its own container.
        If cb Is CB_Area_Parent Then
            If Not SEL Is Nothing AndAlso SEL.object_type = AreaTreeObjectType.area Then
                Console.WriteLine("Current SEL: " & SEL.name)
                DirectCast(SEL, TS_TreeNode(Of AreaTreeObject)).RecurseDown(Sub(current_area) listed_areas.Add(current_area.id))
            End If
        End If
        ' Checks whether the requested id is among the areas that stay listed, stopping at the
        ' first match. Exit Sub leaves only the lambda. For example, if id 8 is excluded as a
        ' descendant, no match is found and the selection falls back to 0.
        ATree.Areas.ToArray.ForEach(Sub(current_area)
                                        If exit_recheck OrElse listed_areas.Contains(current_area.id) Then Exit Sub
                                        exit_recheck = selected_area_id = current_area.id
                                    End Sub)
        If Not exit_recheck Then selected_area_id = 0
        ' Fills the combo with the areas that are not excluded, then selects the checked id.
        common.AddComboElement(cb, ATree.Areas.Where(Function(a) Not listed_areas.Contains(a.id)).Select(Function(a) New ComboElement(Of Integer)(a.name, a.id)))
        common.SelectComboElement(cb, selected_area_id)
    End Sub

    Private Sub Area_SomethingChanged(sender As Object, e As EventArgs) Handles TB_Area_Name.TextChanged,
        CB_Area_Parent.SelectionChangeCommitted
        ' Any edit to the name or parent unlocks area save and undo.
        Bu_Area_Save.Enabled = True
        Bu_Area_Undo.Enabled = True
    End Sub

#End Region

#Region "Tabella Aree Accessi"

    Private Sub RecUncheckExcludedUsers(Node As TreeNode)
        Dim Ha = DirectCast(Node.Tag, InheritanceNode)

        ' Department nodes that are excluded or can inherit lose their exclusion, and the walk
        ' then continues into their children. Departments that are neither stop the walk. Users
        ' are simply removed from the excluded list. The node Name is parsed as the id.
        If Ha.type = UserDeptType.Department And
            (Selected_Area.ExclDepartments.Contains(Node.Name.ToInt) Or Ha.CanInherit) Then
            If Selected_Area.ExclDepartments.Contains(Node.Name.ToInt) Then _
                Selected_Area.ExclDepartments.Remove(Node.Name.ToInt)

            For Each subnode As TreeNode In Node.Nodes
                RecUncheckExcludedUsers(subnode)
            Next
        ElseIf Ha.type = UserDeptType.User AndAlso
            Selected_Area.ExclUsers.Contains(Node.Name.ToInt) Then
            Selected_Area.ExclUsers.Remove(Node.Name.ToInt)
        End If
    End Sub

    Private Sub Tv_AreaUserDepartments_AfterCheck(sender As Object, e As TreeViewEventArgs) Handles Tv_AreaUserDepartments.AfterCheck
        Dim targetnode = e.Node
        ' The checked node is also selected and scrolled into view, so the option panel drawn
        ' later refers to it.
        If Not targetnode Is Tv_AreaUserDepartments.SelectedNode Then
            Tv_AreaUserDepartments.SelectedNode = targetnode
            targetnode.EnsureVisible()
        End If

        With DirectCast(targetnode.Tag, InheritanceNode)
            ' Three states feed update_authlists: neither authorised nor excluded gives (True,
            ' False), authorised gives (False, True), and excluded gives (False, False).
            If Not .IsAuth AndAlso Not .IsExcluded Then
                update_authlists(.subject, True, False)
            ElseIf .IsAuth Then
                update_authlists(.subject, False, True)
            Else
                update_authlists(.subject, False, False)
            End If

            Tv_AreaUserDept_UpdateChecks(targetnode)
        End With
    End Sub

    Private Sub Tv_AreaUserDept_UpdateChecks(Node As TreeNode)
        With DirectCast(Node.Tag, InheritanceNode)
            ' AfterCheck is detached and clicks are disabled while check marks are recomputed, so
            ' the changes made by the recheck do not re-enter Tv_AreaUserDepartments_AfterCheck.
            RemoveHandler Tv_AreaUserDepartments.AfterCheck, AddressOf Tv_AreaUserDepartments_AfterCheck
            Tv_AreaUserDepartments.DisableClick = True
            ' A department rechecks its whole subtree, while a user rechecks only its own node.
            If .type = UserDeptType.Department Then
                Tv_AreaUserDepartments.RecheckNodes(Node, Selected_Area, False)
            Else
                Tv_AreaUserDepartments.RecheckNode(Node, Selected_Area, False)
            End If
            Tv_AreaUserDepartments.DisableClick = False
            AddHandler Tv_AreaUserDepartments.AfterCheck, AddressOf Tv_AreaUserDepartments_AfterCheck

            ' Repaints only the node's row, across the full width of the tree.
            Tv_AreaUserDepartments.Invalidate(New Rectangle(0, Node.Bounds.Y, Tv_AreaUserDepartments.Bounds.Width, Node.Bounds.Height))
            DrawNodeOptionPanel(Node)
            ' Save and undo follow the area's own RequiresSave flag rather than being simply
            ' enabled.
            Bu_Assoc_Save.Enabled = Selected_Area.RequiresSave
            Bu_Assoc_Undo.Enabled = Selected_Area.RequiresSave
        End With
    End Sub
#End Region

#End Region

End Class
