Imports CModule
Imports CModule.Devices
Imports tscore

''' <summary>
''' The devices page (frmDevices): areas, devices, their users, connection, door, user upload and
''' SmartSync switch, on the tests' database and the device stand-ins.
''' </summary>
<Collection("App")>
Public Class DevicesPageJobsTests
    ''' <summary>
    ''' NewDevice subtracts 44000 from this counter to get the device number, so device numbers
    ''' start at 1.
    ''' </summary>
    Private Shared port As Integer = 44000

    ''' <summary>
    ''' xUnit makes an instance of the class for each test, so each step below either changes
    ''' nothing when repeated (INSERT IGNORE) or runs only while not yet done.
    ''' </summary>
    Public Sub New(app As AppFixture)
        tsglobal.Iapp = mdlComune.APP
        If devices_shared.devices_names.Count = 0 Then mdlComune.popola_Dictionary() ' as the start-up does
        ' the company, as the start-up makes it
        ToolKit.mysql.Execute("INSERT IGNORE INTO ts_depts (idDept, deptName, idUpDept) VALUES (1, 'Ditta', 0)")
        ' The device thread pool is created once and reused by every later test.
        If mdlData.thPool Is Nothing Then mdlData.thPool = New mdlData.ThreadPoolForDevices
        If devices_shared.ZK Is Nothing Then
            devices_shared.init_devices_sockets()
            devices_shared.thZK?.Join()
        End If
    End Sub

    ''' <summary>A device registered in the database on a new stand-in port.</summary>
    Private Shared Function NewDevice(type As ts_devices, Optional conn As ts_connection_mode = ts_connection_mode.lan, Optional area As Integer = 0) As IA_Device
        ' For example, the first call gives port 44001, device number 1 and, for an i980, the name
        ' "i98044001".
        port += 1
        ' The name carries the port, so each device's tree node has its own text, which Node
        ' relies on when it takes the first match. An area of 0 leaves the device at the root.
        Dim id = ToolKit.mysql.Execute_ReturnInsert("INSERT INTO ts_devices (devNum, devName, devType, devKey, connType, addr, port, tsa_id) VALUES (@n, @name, @t, 0, @c, @a, @p, @ar)",
                                                    port - 44000, type.ToString & port, CInt(type), CInt(conn), "127.0.0.1", port, area)
        Return TS_Device.FromID(id)
    End Function

    Private Shared Function Ctl(Of T)(f As Object, name As String) As T
        ' AppFixture.Member finds the member by name and CType converts it to T. A wrong T throws
        ' an InvalidCastException.
        Return CType(AppFixture.Member(f, name), T)
    End Function

    ''' <summary>Clicks a control, answering the message boxes it shows; returns their texts.</summary>
    Private Shared Function Click(f As Object, name As String, Optional answer As DialogResult = DialogResult.Yes) As List(Of String)
        ' Raises the control's OnClick inside Boxes, so every box the handler shows is answered
        ' with answer and its text is returned.
        Return Boxes(Sub() AppFixture.Raise(Ctl(Of Control)(f, name), "OnClick", EventArgs.Empty), answer)
    End Function

    ''' <summary>The page as frmMain hosts it and shows it (FiP, refresh_devices, frmDevices_Shown), once its tree is drawn.</summary>
    Private Shared Function Page() As galnoTo.frmDevices
        Dim f As New galnoTo.frmDevices
        Boxes(Sub()
                  f.Show()
                  ' CurrentPage is set to the page's name, as the hosting frmMain does.
                  mdlComune.CurrentPage = f.Name
                  ' Waits until the tree has at least one node and Aggiorna is enabled, meaning
                  ' the first load has finished.
                  WaitFor(Function() Ctl(Of TreeView)(f, "tv_aree").Nodes.Count > 0 AndAlso Ctl(Of Button)(f, "Bu_Refresh").Enabled)
              End Sub)
        Return f
    End Function

    ''' <summary>Every node of the area tree, in order.</summary>
    Private Shared Function Nodes(f As galnoTo.frmDevices) As List(Of TreeNode)
        Dim all As New List(Of TreeNode)
        ' Pre-order: each node is added before its children, so an area always comes before its
        ' sub-areas and its devices.
        Dim walk As Action(Of TreeNodeCollection) = Sub(c)
                                                        For Each n As TreeNode In c
                                                            all.Add(n) : walk(n.Nodes)
                                                        Next
                                                    End Sub
        walk(Ctl(Of TreeView)(f, "tv_aree").Nodes)
        Return all
    End Function

    Private Shared Function Node(f As galnoTo.frmDevices, text As String) As TreeNode
        ' First throws when no node has this text.
        Return Nodes(f).First(Function(n) n.Text = text)
    End Function

    Private Shared Sub SelectNode(f As galnoTo.frmDevices, text As String)
        Dim tv = Ctl(Of TreeView)(f, "tv_aree")
        ' Clearing the selection first makes the next assignment a real change, even when that
        ' node was already selected, so the page's selection handling runs again.
        tv.SelectedNode = Nothing
        tv.SelectedNode = Node(f, text)
    End Sub

    Private Shared Function Row(sql As String, ParamArray args As Object()) As String
        Dim r = ToolKit.mysql.FillDR(sql, args)
        ' Returns Nothing when the query finds no row. Otherwise it joins the row's columns with
        ' commas, e.g. "Ingresso nord,1,0".
        Return If(r Is Nothing, Nothing, String.Join(",", r.ItemArray))
    End Function

    Private Shared Sub Pick(f As Object, combo As String, value As Object)
        ' Selects the combo item by its value, not by its text.
        mdlComune.SelectComboValue(Ctl(Of ComboBox)(f, combo), value)
    End Sub

    <Fact>
    Public Sub areas_and_devices_are_shown_with_their_reachability()
        ' A root-level area, since parent 0 means none.
        Dim area = ToolKit.mysql.Execute_ReturnInsert("INSERT INTO ts_areas (tsa_name, tsa_parent_id) VALUES ('Magazzino', 0)")
        Dim lan = NewDevice(ts_devices.i980, area:=area)
        Dim usb = NewDevice(ts_devices.M6P, ts_connection_mode.USB_Cable)
        Dim f = Page()
        Try
            ' The LAN device, placed in Magazzino, is drawn under that area's node.
            Assert.Same(Node(f, "Magazzino"), Node(f, lan.devName).Parent)
            ' the page's check: the LAN device answers (green), the USB-cable one is not on the network (orange)
            WaitFor(Function() Node(f, lan.devName).ImageIndex = 2 AndAlso Node(f, usb.devName).ImageIndex = 3, 30)
            ' a USB device plugged in: only the USB-cable devices are checked again
            Node(f, lan.devName).ImageIndex = 1 : Node(f, usb.devName).ImageIndex = 1
            ' The window message 0x219 is passed straight to the page's WndProc through
            ' reflection. No device is actually plugged in.
            GetType(galnoTo.frmDevices).GetMethod("WndProc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, {Message.Create(f.Handle, &H219, IntPtr.Zero, IntPtr.Zero)})
            WaitFor(Function() Node(f, usb.devName).ImageIndex = 3)
            ' The LAN node keeps the 1 set above, so only the USB-cable node was checked again.
            Assert.Equal(1, Node(f, lan.devName).ImageIndex)

            SelectNode(f, lan.devName)
            ' Selecting a device fills the device panel with its name, its address and its area's
            ' name.
            Assert.Equal({lan.devName, "127.0.0.1", "Magazzino"}, {Ctl(Of TextBox)(f, "txDevNome").Text, Ctl(Of TextBox)(f, "txDevIndirizzo").Text, Ctl(Of ComboBox)(f, "CB_Device_Area").Text})
            SelectNode(f, "Magazzino")
            ' Selecting an area fills the area panel instead.
            Assert.Equal("Magazzino", Ctl(Of TextBox)(f, "TB_Area_Name").Text)
            ' a device added meanwhile shows after Aggiorna
            Dim cv = NewDevice(ts_devices.M3)
            Click(f, "Bu_Refresh")
            ' The tree is redrawn after Aggiorna, so the test waits for the new node rather than
            ' checking at once.
            WaitFor(Function() Nodes(f).Any(Function(n) n.Text = cv.devName))
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub areas_are_created_renamed_undone_and_deleted()
        Dim f = Page()
        Try
            Click(f, "Bu_CreateSubAreas")
            ' A name made only of a space is refused, so the name is checked after trimming.
            Ctl(Of TextBox)(f, "TB_Area_Name").Text = " "
            Assert.Equal({"Compilare il nome dell'area"}, Click(f, "Bu_Area_Save"))
            Ctl(Of TextBox)(f, "TB_Area_Name").Text = "Uffici"
            Click(f, "Bu_Area_Save")
            ' The new area is looked up by its name at root level.
            Dim uffici = CInt(ToolKit.mysql.Scalar("SELECT tsa_id FROM ts_areas WHERE tsa_name = 'Uffici' AND tsa_parent_id = 0"))
            ' a sub-area of it
            SelectNode(f, "Uffici")
            Click(f, "Bu_CreateSubAreas")
            Ctl(Of TextBox)(f, "TB_Area_Name").Text = "Piano 1"
            ' The parent is chosen by its id, not by its text.
            ToolKit.common.SelectComboElement(Ctl(Of ComboBox)(f, "CB_Area_Parent"), uffici)
            Click(f, "Bu_Area_Save")
            ' The sub-area is saved under Uffici and drawn under its node.
            Assert.Equal(uffici.ToString, Row("SELECT tsa_parent_id FROM ts_areas WHERE tsa_name = 'Piano 1'"))
            Assert.Same(Node(f, "Uffici"), Node(f, "Piano 1").Parent)
            ' an area cannot go under its own sub-area: the parent list leaves it out
            SelectNode(f, "Uffici")
            ' Piano 1 is a child of Uffici, so it is left out of Uffici's choice of parents.
            Assert.DoesNotContain("Piano 1", Ctl(Of ComboBox)(f, "CB_Area_Parent").Items.Cast(Of ToolKit.ComboElement(Of Integer)).Select(Function(c) c.Text))
            ' renamed and undone, then renamed and saved
            SelectNode(f, "Piano 1")
            Ctl(Of TextBox)(f, "TB_Area_Name").Text = "Piano 2"
            Click(f, "Bu_Area_Undo")
            ' Undo restores the saved name, dropping the "Piano 2" edit.
            Assert.Equal("Piano 1", Ctl(Of TextBox)(f, "TB_Area_Name").Text)
            Ctl(Of TextBox)(f, "TB_Area_Name").Text = "Piano terra"
            Click(f, "Bu_Area_Save")
            ' Renaming the area keeps its parent.
            Assert.Equal(uffici.ToString, Row("SELECT tsa_parent_id FROM ts_areas WHERE tsa_name = 'Piano terra'"))
            ' deleted: its sub-area and device go to the area above
            Dim d = NewDevice(ts_devices.i980, area:=uffici)
            SelectNode(f, "Uffici")
            ' Deleting asks a single question, answered Yes, warning that the area's contents move
            ' to the area above.
            Assert.Contains("verranno assocciati automaticamente all'area superiore", Click(f, "Bu_DeleteArea").Single())
            ' Three checks that each read "0": Uffici is gone, Piano terra is now at root (parent
            ' 0), and the device's area is 0.
            Assert.Equal({"0", "0", "0"}, {Row("SELECT COUNT(*) FROM ts_areas WHERE tsa_id = @a", uffici), Row("SELECT tsa_parent_id FROM ts_areas WHERE tsa_name = 'Piano terra'"), Row("SELECT tsa_id FROM ts_devices WHERE idDevice = @d", d.idDevice)})
            ' The tree is redrawn after the deletion, so the test waits for the device's node to
            ' show and the Uffici node to go.
            WaitFor(Function() Nodes(f).Any(Function(n) n.Text = d.devName) AndAlso Not Nodes(f).Any(Function(n) n.Text = "Uffici"))
        Finally
            f.Dispose()
        End Try
    End Sub

    ''' <summary>Fills the new-device panel as a user would and saves it; returns the boxes shown.</summary>
    Private Shared Function Register(f As galnoTo.frmDevices, name As String, type As ts_devices, conn As ts_connection_mode, addr As String, Optional num As Integer = 0, Optional serial As String = "") As List(Of String)
        ' deviceNuovo starts an empty device form.
        Click(f, "deviceNuovo")
        Pick(f, "cDevice_modello", CInt(type))
        Pick(f, "cDevice_metodo", CInt(conn))
        Ctl(Of TextBox)(f, "tb_serial").Text = serial
        Ctl(Of TextBox)(f, "txDevNome").Text = name
        Ctl(Of TextBox)(f, "txDevIndirizzo").Text = addr
        ' The device number is typed only when one is given. Otherwise the form's own number is
        ' kept.
        If num > 0 Then Ctl(Of NumericUpDown)(f, "nDevNumTerm").Value = num
        ' An empty list means the device was saved without any complaint.
        Return Click(f, "device_salva")
    End Function

    <Fact>
    Public Sub devices_are_registered_on_each_connection_edited_and_deleted()
        ' The highest id before the test, so the later query sees only the devices added here.
        Dim before = CInt(ToolKit.mysql.Scalar("SELECT COALESCE(MAX(idDevice), 0) FROM ts_devices"))
        Dim f = Page()
        Try
            Click(f, "deviceNuovo")
            ' Saving without choosing a model is refused.
            Assert.Equal({"Nessun terminale selezionato"}, Click(f, "device_salva"))
            Assert.Equal({"Indirizzo IP non valido!"}, Register(f, "Ingresso", ts_devices.i980, ts_connection_mode.lan, "ingresso"))
            ' Surrounding spaces are accepted, and the address is stored as 127.0.0.1.
            Assert.Empty(Register(f, "Ingresso", ts_devices.i980, ts_connection_mode.lan, " 127.0.0.1 "))
            Dim first = CInt(ToolKit.mysql.Scalar("SELECT devNum FROM ts_devices WHERE devName = 'Ingresso'"))
            ' The number of the first device is reused, and the duplicate is refused even for a
            ' USB device with no address.
            Assert.Equal({"L'ID dispositivo inserito è già in uso."}, Register(f, "Doppio", ts_devices.M6P, ts_connection_mode.USB_Cable, "", first))
            Dim conns = {ts_connection_mode.USB_Cable, ts_connection_mode.USB_Disk_Pendrive, ts_connection_mode.Serial_Rs232, ts_connection_mode.Serial_Rs485, ts_connection_mode.Off_Line}
            For Each c In conns
                ' Each non-LAN kind is accepted with "x" as its address, which is not stored.
                Assert.Empty(Register(f, "Via " & c.ToString, ts_devices.M6P, c, "x"))
            Next
            ' a LAN device keeps its address; the others none, with COM port 3
            Assert.Equal({$"{CInt(ts_connection_mode.lan)},127.0.0.1,3,1"}.Concat(conns.Select(Function(c) $"{CInt(c)},,3,1")),
                         ToolKit.mysql.FillDT("SELECT connType, addr, COM_port, enabled + 0 FROM ts_devices WHERE idDevice > @b ORDER BY idDevice", before).Rows.Cast(Of DataRow).Select(Function(r) String.Join(",", r.ItemArray)))

            ' a QVisio needs its serial number, kept in capitals
            Assert.Equal({"Digitare il serial number (SN)"}, Register(f, "QR", ts_devices.QVisio, ts_connection_mode.lan, "127.0.0.1"))
            ' " qv123 " is trimmed and upper-cased, then stored as QV123.
            Assert.Empty(Register(f, "QR", ts_devices.QVisio, ts_connection_mode.lan, "127.0.0.1", serial:=" qv123 "))
            Assert.Equal("QV123", Row("SELECT serial FROM ts_devices WHERE devName = 'QR'"))

            ' edited: renamed, entry only, disabled
            SelectNode(f, "Ingresso")
            Ctl(Of TextBox)(f, "txDevNome").Text = "Ingresso nord"
            ' Direction value 1 appears as workMode 1 in the saved row.
            Pick(f, "Cb_Direction", 1)
            Ctl(Of CheckBox)(f, "ckDeviceEnabled").Checked = False
            Assert.Empty(Click(f, "device_salva"))
            ' enabled + 0 turns the MySQL BIT into a number, so the row joins as "0" rather than
            ' as a byte.
            Assert.Equal("Ingresso nord,1,0", Row("SELECT devName, workMode, enabled + 0 FROM ts_devices WHERE devNum = @n", first))

            ' deleted with its users' associations and its upload queue
            Dim id = CInt(ToolKit.mysql.Scalar("SELECT idDevice FROM ts_devices WHERE devNum = @n", first))
            ' One association row and one user row for the device, so the deletion can be shown to
            ' remove them.
            ToolKit.mysql.Execute("INSERT INTO ts_areadev_associations (ada_areadev_id, ada_areadev_type, ada_target_id, ada_target_type) VALUES (@d, @t, 5, 0)", id, CInt(AreaTreeObjectType.device))
            ToolKit.mysql.Execute("INSERT INTO ts_devices_users (idDevice, nUser) VALUES (@d, 5)", id)
            SelectNode(f, "Ingresso nord")
            ' Answered No, the question keeps the device.
            Click(f, "Bu_DeleteDevice", DialogResult.No)
            Assert.Equal("1", Row("SELECT COUNT(*) FROM ts_devices WHERE idDevice = @d", id))
            Click(f, "Bu_DeleteDevice")
            ' The three counts (device, associations, users) are all 0 after a Yes.
            Assert.Equal("0,0,0", Row("SELECT (SELECT COUNT(*) FROM ts_devices WHERE idDevice = @d), (SELECT COUNT(*) FROM ts_areadev_associations WHERE ada_areadev_id = @d), (SELECT COUNT(*) FROM ts_devices_users WHERE idDevice = @d)", id))
            Assert.DoesNotContain(Nodes(f), Function(n) n.Text = "Ingresso nord")

            ' RS-485 is serial too: its COM port is shown to be chosen
            Click(f, "deviceNuovo")
            Pick(f, "cDevice_metodo", CInt(ts_connection_mode.Serial_Rs485))
            ' RS-485 is a serial connection too, so the COM port panel shows for it.
            Assert.True(Ctl(Of Panel)(f, "pDevice_connCOM").Visible)
        Finally
            f.Dispose()
        End Try
    End Sub
    ''' <summary>A node of the users/departments tree of the associations tab, by the start of its text.</summary>
    Private Shared Function UserNode(f As galnoTo.frmDevices, text As String) As TreeNode
        Dim all As New List(Of TreeNode)
        Dim walk As Action(Of TreeNodeCollection) = Sub(c)
                                                        For Each n As TreeNode In c
                                                            all.Add(n) : walk(n.Nodes)
                                                        Next
                                                    End Sub
        walk(Ctl(Of TreeView)(f, "Tv_AreaUserDepartments").Nodes)
        ' Takes the first node whose text starts with text, searching in pre-order. Selecting it
        ' updates the page's state label.
        Dim found = all.First(Function(n) n.Text.StartsWith(text))
        Ctl(Of TreeView)(f, "Tv_AreaUserDepartments").SelectedNode = found
        Return found
    End Function

    Private Shared Function Assoc(id As Integer) As String
        ' Each row is written "areadev_type,target_id,target_type", joined by ";" and ordered by
        ' target_type. With no rows the result is "".
        Return String.Join(";", ToolKit.mysql.FillDT("SELECT ada_areadev_type, ada_target_id, ada_target_type FROM ts_areadev_associations WHERE ada_areadev_id = @a ORDER BY ada_target_type", id).Rows.Cast(Of DataRow).Select(Function(r) String.Join(",", r.ItemArray)))
    End Function

    <Fact>
    Public Sub users_and_departments_are_included_excluded_and_inherited_per_area_and_device()
        ' Produzione sits under the company department 1 that the constructor inserts.
        Dim prod = ToolKit.mysql.Execute_ReturnInsert("INSERT INTO ts_depts (deptName, idUpDept) VALUES ('Produzione', 1)")
        Dim rossi = ToolKit.mysql.Execute_ReturnInsert("INSERT INTO ts_users (idUser, idDept, Name_Last, Name_First, Enabled) VALUES (5201, @d, 'Rossi', 'Mario', 1)", prod)
        Dim bianchi = ToolKit.mysql.Execute_ReturnInsert("INSERT INTO ts_users (idUser, idDept, Name_Last, Name_First, Enabled) VALUES (5202, @d, 'Bianchi', 'Anna', 1)", prod)
        Dim area = ToolKit.mysql.Execute_ReturnInsert("INSERT INTO ts_areas (tsa_name, tsa_parent_id) VALUES ('Reparto', 0)")
        Dim d = NewDevice(ts_devices.i980, area:=area)
        Dim f = Page()
        Try
            ' Reads the state label for the node selected at the time of the call.
            Dim st = Function() Ctl(Of Label)(f, "la_assoc_sel_state").Text
            SelectNode(f, "Reparto")
            ' the department included by its check box, Bianchi excluded
            UserNode(f, "Produzione").Checked = True
            ' Checking the department's box includes it.
            Assert.Equal("Incluso", st())
            UserNode(f, "Bianchi")
            Ctl(Of RadioButton)(f, "rb_assoc_exclude").Checked = True
            Assert.Equal("Escluso", st())
            UserNode(f, "Rossi")
            ' Rossi has no row of his own, so he inherits from his department.
            Assert.Equal("Incluso - Eredita da reparto superiore", st())
            Click(f, "Bu_Assoc_Save")
            ' For the area (type 0), the asserted string gives target type 2 to the included
            ' department and 4 to the excluded user.
            Assert.Equal($"0,{prod},2;0,{bianchi},4", Assoc(area))
            ' Saving leaves nothing pending, so the save button is disabled again.
            Assert.False(Ctl(Of Button)(f, "Bu_Assoc_Save").Enabled)

            ' a change undone is not saved
            UserNode(f, "Rossi")
            Ctl(Of RadioButton)(f, "rb_assoc_exclude").Checked = True
            ' Undo drops Rossi's unsaved exclusion.
            Click(f, "Bu_Assoc_Undo")
            UserNode(f, "Rossi")
            Assert.Equal("Incluso - Eredita da reparto superiore", st())

            ' the device inherits from its area; Bianchi left to inherit there too
            SelectNode(f, d.devName)
            UserNode(f, "Produzione")
            ' A device with no rows of its own shows what its area gives, with the area's name in
            ' capitals.
            Assert.Equal("Incluso - Eredita da area REPARTO", st())
            UserNode(f, "Bianchi")
            Assert.Equal("Escluso - Eredita da area REPARTO", st())
            Ctl(Of RadioButton)(f, "rb_assoc_include").Checked = True
            Click(f, "Bu_Assoc_Save")
            ' Only Bianchi's row exists for the device (type 1), with target type 1 for the
            ' inclusion.
            Assert.Equal($"1,{bianchi},1", Assoc(d.idDevice))
            ' and back to inherit
            UserNode(f, "Bianchi")
            Ctl(Of RadioButton)(f, "rb_assoc_auto").Checked = True
            Click(f, "Bu_Assoc_Save")
            ' Going back to inherit deletes the device's row.
            Assert.Equal("", Assoc(d.idDevice))
        Finally
            f.Dispose()
        End Try
        ' back on the page, the area loaded with its saved associations has nothing to save
        f = Page()
        Try
            SelectNode(f, "Reparto")
            ' A freshly loaded area with saved associations leaves the save button disabled.
            Assert.False(Ctl(Of Button)(f, "Bu_Assoc_Save").Enabled)
        Finally
            f.Dispose()
        End Try
    End Sub
    ''' <summary>Runs act while step is called, every tick, with the visible device dialog or connection queue; boxes answered.</summary>
    Private Shared Sub Dialogs(act As Action, [step] As Action(Of Form))
        ' The timer ticks on the UI thread, so step keeps running while act is blocked in a modal
        ' dialog or box.
        Using tm As New Timer With {.Interval = 200}
            AddHandler tm.Tick, Sub()
                                    ' ToList takes a snapshot, because step may close a form and
                                    ' change Application.OpenForms during the loop.
                                    For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible AndAlso (TypeOf x Is galnoTo.frmDevice OrElse TypeOf x Is galnoTo.frmConnQueue)).ToList()
                                        [step](d)
                                    Next
                                End Sub
            tm.Start()
            ' Boxes answers the message boxes with its default answer while act runs.
            Boxes(act)
        End Using
    End Sub

    Private Shared Sub DoubleClick(f As galnoTo.frmDevices, text As String)
        SelectNode(f, text)
        ' Invokes the protected OnNodeMouseDoubleClick with a two-click left-button event at 0,0.
        ' This raises the tree's NodeMouseDoubleClick event for the node.
        GetType(TreeView).GetMethod("OnNodeMouseDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Ctl(Of TreeView)(f, "tv_aree"), {New TreeNodeMouseClickEventArgs(Node(f, text), MouseButtons.Left, 2, 0, 0)})
    End Sub

    <Fact>
    Public Sub a_device_is_connected_from_the_page_retried_when_unreachable_and_disconnected()
        Dim zk = NewDevice(ts_devices.i980)
        Dim usb = NewDevice(ts_devices.i985, ts_connection_mode.USB_Cable)
        Dim f = Page()
        Try
            Dim seen As New List(Of String)
            ' from the menu: the queue lets it through, the dialog connects, reads the device and is closed with Disconnetti
            SelectNode(f, zk.devName)
            Dialogs(Sub() Ctl(Of ToolStripMenuItem)(f, "Tsm_Connect").PerformClick(),
                    Sub(d)
                        ' pDevBase shows once the dialog has connected and read the device.
                        If TypeOf d Is galnoTo.frmDevice AndAlso AppFixture.Find(Of Panel)(d, "pDevBase").Visible Then
                            seen.Add(AppFixture.Find(Of Label)(d, "labConnectDeviceName").Text)
                            AppFixture.Raise(AppFixture.Find(Of Button)(d, "Disconnetti"), "OnClick", EventArgs.Empty)
                        ElseIf TypeOf d Is galnoTo.frmDevice AndAlso AppFixture.Find(Of Button)(d, "Conn_Riprova").Visible Then
                            ' A failed connection is closed, so the test does not wait forever.
                            d.Close()
                        End If
                    End Sub)
            ' Exactly one connected dialog showed, labelled "name [number]".
            Assert.Equal({$"{zk.devName} [{zk.devNum}]"}, seen)
            ' No queue row is left for the device once it is disconnected.
            Assert.Equal("0", Row("SELECT COUNT(*) FROM ts_devices_queue WHERE idDevice = @d", zk.idDevice))

            ' by double click, on a device not reached: Riprova tries again, then the dialog is closed
            Dialogs(Sub() DoubleClick(f, usb.devName),
                    Sub(d)
                        If TypeOf d Is galnoTo.frmConnQueue Then Return ' the queue, let through at once, can show for a tick
                        Dim retry = AppFixture.Find(Of Button)(d, "Conn_Riprova")
                        ' shown by the failed attempt's report, before that attempt has ended (a retry then is dropped)
                        If Not retry.Visible OrElse mdlDeviceConnections.bgConnect.IsBusy Then Return
                        seen.Add(AppFixture.Find(Of Label)(d, "labConnectDeviceStatus").Text)
                        ' The first status makes seen hold 2 entries, so Riprova is clicked. The
                        ' retry's status makes 3, so the dialog is closed.
                        If seen.Count = 2 Then AppFixture.Raise(retry, "OnClick", EventArgs.Empty) Else d.Close()
                    End Sub)
            ' Skip(1) drops the device label from the first part. What remains is the first
            ' attempt and the retry.
            Assert.Equal({"Dispositivo non raggiungibile", "Dispositivo non raggiungibile"}, seen.Skip(1))

            ' a device another PC holds: the queue waits and is left with Chiudi, no dialog opens
            ToolKit.mysql.Execute("INSERT INTO ts_devices_queue (idDevice, source, action) VALUES (@d, 'altroPC', 'DeviceBusy')", zk.idDevice)
            ' seen now collects the type names of the forms seen.
            seen.Clear()
            Dialogs(Sub() DoubleClick(f, zk.devName),
                    Sub(d)
                        seen.Add(d.GetType().Name)
                        ' "In coda" in the log means the queue is waiting on the other PC's row.
                        ' chiudi leaves the queue.
                        If AppFixture.Find(Of Label)(d, "labLog").Text.Contains("In coda") Then AppFixture.Raise(AppFixture.Find(Of Button)(d, "chiudi"), "OnClick", EventArgs.Empty)
                    End Sub)
            ' Only the queue form ever showed; no device dialog opened.
            Assert.Equal({"frmConnQueue"}, seen.Distinct())
            ' The blocking row is removed, so later connections to the device are not held up.
            ToolKit.mysql.Execute("DELETE FROM ts_devices_queue WHERE idDevice = @d", zk.idDevice)
        Finally
            f.Dispose()
        End Try
    End Sub
    <Fact>
    Public Sub a_CV_device_registered_in_the_session_connects_at_once()
        Dim f = Page()
        ' The current CV object is kept, to be restored at the end.
        Dim sdk = devices_shared.CV
        devices_shared.CV = Nothing ' the program started with no CV device
        Try
            ' A CV device is registered while devices_shared.CV is Nothing.
            Assert.Empty(Register(f, "Varco", ts_devices.M3, ts_connection_mode.lan, "127.0.0.1"))
            Dim seen As New List(Of String)
            SelectNode(f, "Varco")
            Dialogs(Sub() Ctl(Of ToolStripMenuItem)(f, "Tsm_Connect").PerformClick(),
                    Sub(d)
                        ' Queue forms are ignored.
                        If TypeOf d IsNot galnoTo.frmDevice Then Return
                        If AppFixture.Find(Of Panel)(d, "pDevBase").Visible Then
                            seen.Add("connesso") : AppFixture.Raise(AppFixture.Find(Of Button)(d, "Disconnetti"), "OnClick", EventArgs.Empty)
                        ElseIf AppFixture.Find(Of Button)(d, "Conn_Riprova").Visible Then
                            seen.Add(AppFixture.Find(Of Label)(d, "labConnectDeviceStatus").Text) : d.Close()
                        End If
                    End Sub)
            ' The device connected on the first attempt, with no failure status.
            Assert.Equal({"connesso"}, seen)
        Finally
            ' Restored only if nothing set CV during the test, so a CV object made in the session
            ' is kept.
            If devices_shared.CV Is Nothing Then devices_shared.CV = sdk
            f.Dispose()
        End Try
    End Sub
    ''' <summary>How many times a stand-in terminal (by its port) had its door opened.</summary>
    Private Shared Function DoorOpened(sdk As Type, p As Integer, field As String) As Integer
        ' Reads the SDK type's static, non-public terminals dictionary.
        Dim ts = CType(sdk.GetField("terminals", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).GetValue(Nothing), Collections.IDictionary)
        ' Single throws unless exactly one key ends in ":" followed by the port.
        Dim t = ts(ts.Keys.Cast(Of String).Single(Function(k) k.EndsWith(":" & p)))
        ' Reads the terminal's public counter field named by field.
        Return CInt(t.GetType().GetField(field).GetValue(t))
    End Function

    <Fact>
    Public Sub the_door_is_opened_from_the_menu_on_ZK_and_AV_not_offered_on_CV()
        Dim zk = NewDevice(ts_devices.i980)
        Dim av = NewDevice(ts_devices.M6P)
        Dim usb = NewDevice(ts_devices.i985, ts_connection_mode.USB_Cable)
        Dim cv = NewDevice(ts_devices.M3)
        ' The ZK SDK type is loaded by name from the zkemkeeper assembly.
        Dim zkSdk = Type.GetType("zkemkeeper.CZKEM, zkemkeeper")
        Dim f = Page()
        Try
            ' The ZK count is read from OpenDoorCount, the AV count from DoorOpened.
            Dim opened = Function(d As IA_Device) If(d Is zk, DoorOpened(zkSdk, zk.Port, "OpenDoorCount"), DoorOpened(GetType(CKT_AV_Base), av.Port, "DoorOpened"))
            Dim door = Function(name As String)
                           SelectNode(f, name)
                           Dim menu = Ctl(Of ContextMenuStrip)(f, "Cms_devices")
                           ' Calls the menu's Opening handler directly, with a fresh
                           ' CancelEventArgs, so Tsm_OpenDoor's Enabled is set as when the menu
                           ' opens.
                           GetType(galnoTo.frmDevices).GetMethod("Cms_devices_Opening", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, {menu, New ComponentModel.CancelEventArgs})
                           Dim item = Ctl(Of ToolStripMenuItem)(f, "Tsm_OpenDoor")
                           ' A disabled item gives Nothing, which is the CV case checked below.
                           If Not item.Enabled Then Return Nothing
                           Return Boxes(Sub()
                                            item.PerformClick()
                                            ' the command runs on a thread of its own, which takes the device's queue and leaves it
                                            Threading.Thread.Sleep(300)
                                            ' The pause before this lets the command's thread take
                                            ' the queue, so the wait does not pass before the
                                            ' command starts. Rows whose source is altroPC are
                                            ' left out of the count.
                                            WaitFor(Function() Row("SELECT COUNT(*) FROM ts_devices_queue WHERE source <> 'altroPC'") = "0" AndAlso Not devices_shared.occupato_ZK AndAlso Not devices_shared.occupato_AV)
                                            ' A further pause lets any box from the command show
                                            ' while Boxes is still answering.
                                            Threading.Thread.Sleep(300)
                                        End Sub)
                       End Function
            For Each d In {zk, av}
                Assert.Empty(door(d.devName))
                ' Each device had its door opened exactly once.
                Assert.Equal(1, opened(d))
            Next
            ' The USB-cable device is not reached, and a single box says so.
            Assert.Equal({"Dispositivo non raggiungibile"}, door(usb.devName))
            ' On CV the item is disabled, so door gives Nothing.
            Assert.Null(door(cv.devName))
        Finally
            f.Dispose()
        End Try
    End Sub
    ''' <summary>The users a stand-in terminal (by its port) holds: ids of ZK users or AV persons.</summary>
    Private Shared Function OnDevice(sdk As Type, p As Integer, list As String) As String
        Dim ts = CType(sdk.GetField("terminals", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).GetValue(Nothing), Collections.IDictionary)
        ' Returns "" when no terminal is kept for the port, meaning it was never connected.
        Dim key = ts.Keys.Cast(Of String).SingleOrDefault(Function(k) k.EndsWith(":" & p))
        If key Is Nothing Then Return ""
        Dim items = CType(ts(key).GetType().GetField(list).GetValue(ts(key)), Collections.IEnumerable).Cast(Of Object)
        ' Ids are sorted as strings, e.g. "5601,5602".
        Return String.Join(",", items.Select(Function(u) u.GetType().GetField("Id").GetValue(u).ToString).OrderBy(Function(x) x))
    End Function

    <Fact>
    Public Sub users_of_an_area_are_uploaded_to_its_devices_after_the_biometric_consent()
        ' only this test's devices take part
        ToolKit.mysql.Execute("UPDATE ts_devices SET enabled = 0")
        ' Every device was disabled just before, so only this test's two devices are enabled and
        ' listed.
        Dim dept = ToolKit.mysql.Execute_ReturnInsert("INSERT INTO ts_depts (deptName, idUpDept) VALUES ('Squadra', 1)")
        ' Verdi has card 123 and Neri has no card. Both are expected on the devices below.
        ToolKit.mysql.Execute("INSERT INTO ts_users (idUser, idDept, Name_Last, Name_First, Card, Enabled) VALUES (5601, @d, 'Verdi', 'Luca', '123', 1), (5602, @d, 'Neri', 'Sara', '', 1)", dept)
        Dim area = ToolKit.mysql.Execute_ReturnInsert("INSERT INTO ts_areas (tsa_name, tsa_parent_id) VALUES ('Cantiere', 0)")
        ' The area includes the department, with target type 2, so its users go to the area's
        ' devices.
        ToolKit.mysql.Execute("INSERT INTO ts_areadev_associations (ada_areadev_id, ada_areadev_type, ada_target_id, ada_target_type) VALUES (@a, 0, @d, 2)", area, dept)
        Dim zk = NewDevice(ts_devices.i980, area:=area)
        Dim av = NewDevice(ts_devices.M6P, area:=area)
        Dim zkSdk = Type.GetType("zkemkeeper.CZKEM, zkemkeeper")
        Dim f = Page()
        Try
            ' The first run refuses consent.
            Dim consent = DialogResult.Cancel
            Dim rows As New List(Of String), said As New List(Of String)
            Dim run = Sub()
                          Using tm As New Timer With {.Interval = 200}
                              AddHandler tm.Tick, Sub()
                                                      For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible).ToList()
                                                          Select Case d.GetType().Name
                                                              Case "dlgDatiPersonali"
                                                                  said.Add("consenso")
                                                                  ' consent decides whether ok or cancel is pressed.
                                                                  AppFixture.Raise(AppFixture.Find(Of Button)(d, If(consent = DialogResult.OK, "ok", "cancel")), "OnClick", EventArgs.Empty)
                                                              Case "frmDeviceSync_Select"
                                                                  Dim lv = AppFixture.Find(Of ListView)(d, "Lv_Devices")
                                                                  rows.AddRange(lv.Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))))
                                                                  ' nothing checked: Carica leaves the dialog open
                                                                  AppFixture.Raise(AppFixture.Find(Of Button)(d, "Deseleziona"), "OnClick", EventArgs.Empty)
                                                                  ' With nothing checked, Upload leaves the dialog
                                                                  ' open.
                                                                  AppFixture.Raise(AppFixture.Find(Of Button)(d, "Upload"), "OnClick", EventArgs.Empty)
                                                                  ' None records that the dialog was still open after
                                                                  ' that Upload.
                                                                  said.Add(d.DialogResult.ToString)
                                                                  AppFixture.Raise(AppFixture.Find(Of Button)(d, "Seleziona"), "OnClick", EventArgs.Empty)
                                                                  ' With every device checked, Upload goes ahead.
                                                                  AppFixture.Raise(AppFixture.Find(Of Button)(d, "Upload"), "OnClick", EventArgs.Empty)
                                                              Case "frmDeviceSync"
                                                                  Dim stopBu = AppFixture.Find(Of Button)(d, "Bu_Stop")
                                                                  ' Chiudi is pressed only once the sync has finished
                                                                  ' and the button reads Chiudi.
                                                                  If stopBu.Text = "Chiudi" Then stopBu.PerformClick()
                                                          End Select
                                                      Next
                                                  End Sub
                              tm.Start()
                              ' The message box texts are appended after the texts the dialogs
                              ' added.
                              said.AddRange(Click(f, "SyncUtenti"))
                          End Using
                      End Sub
            ' no consent to the biometric data: nothing sent
            run()
            ' With consent refused, only the consent dialog showed and nothing was sent.
            Assert.Equal({"consenso"}, said)
            Assert.Equal("", OnDevice(zkSdk, zk.Port, "Users"))
            consent = DialogResult.OK : said.Clear()
            run()
            Assert.Equal({"consenso", "None"}, said)
            ' The rows are sorted, so the comparison does not depend on the list's order.
            Assert.Equal({$"{zk.devName}|ZK i980|2|2|0|0", $"{av.devName}|AV M6 Pro|2|2|0|0"}, rows.OrderBy(Function(r) r))
            Assert.Equal("5601,5602", OnDevice(zkSdk, zk.Port, "Users"))
            ' Both users reach the AV device too, the one without a card included.
            Assert.Equal("5601,5602", OnDevice(GetType(CKT_AV_Base), av.Port, "Persons"))
            ' the queue is empty now
            said.Clear()
            run()
            ' A third run finds the queue empty and shows only that message, without asking for
            ' consent.
            Assert.Equal({"Nessuna operazione in coda"}, said)
        Finally
            f.Dispose()
        End Try
    End Sub
    <Fact>
    Public Sub SmartSync_switch_stays_closed_while_the_module_is_not_activable()
        Dim f = Page()
        Try
            ' The test relies on SmartSync not being activable in this setup.
            Assert.False(mdlComune.APP.Mods.SmartSync.Activable)
            Dim box = Ctl(Of CheckBox)(f, "Chb_SmartSyncActive")
            Assert.Equal({"False", "SmartSync: Inattivo"}, {box.Visible.ToString, Ctl(Of Label)(f, "Lb_SmartSyncStatus").Text})
            ' The service's state is remembered, to show that toggling the box does not change it.
            Dim was = mdlComune.APP.Services.SmartSync.Enabled
            ' switched on and off: nothing saved, the service not started
            box.Checked = True
            box.Checked = False
            ' Checking and unchecking the box saved nothing.
            Assert.Equal(was, mdlComune.APP.Services.SmartSync.Enabled)
            ' Nor was the service started.
            Assert.False(mdlComune.APP.Services.SmartSync.IsRunning)
            Assert.Equal("SmartSync: Inattivo", Ctl(Of Label)(f, "Lb_SmartSyncStatus").Text)
        Finally
            f.Dispose()
        End Try
    End Sub
End Class
