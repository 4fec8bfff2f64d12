Imports CModule
Imports CModule.Devices
Imports tscore

''' <summary>
''' The settings dialogs of the connected-device dialog (frmDevice): network, options, access time
''' zones, bells and the CV door controller, on the device stand-ins and the iris terminal stand-in.
''' </summary>
<Collection("App")>
Public Class DeviceSettingsJobsTests
    ''' <summary>
    ''' Counter for the number and port of each device the tests register. It is shared by every
    ''' test of the class and starts at a different value from the other test classes' counters
    ''' (43100, 44000).
    ''' </summary>
    Private Shared port As Integer = 44400
    ''' <summary>
    ''' Binding flags that let Field reach a field of any access, whether it lives on an instance or
    ''' on the type itself.
    ''' </summary>
    Private Const Flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so each start-up step below runs
    ''' only while it has not yet been done: the names dictionary is filled only when empty, and the
    ''' device sockets are started only while devices_shared.ZK is Nothing.
    ''' </summary>
    Public Sub New(app As AppFixture)
        tsglobal.Iapp = mdlComune.APP
        If devices_shared.devices_names.Count = 0 Then mdlComune.popola_Dictionary() ' as the start-up does
        If devices_shared.ZK Is Nothing Then
            devices_shared.init_devices_sockets()
            ' The null-conditional join waits for the ZK start-up thread, when there is one, so no
            ' test begins while that thread is still running.
            devices_shared.thZK?.Join()
        End If
    End Sub

    ''' <summary>A device registered in the database on a new stand-in port (the iris terminal on its stand-in's port).</summary>
    Private Shared Function NewDevice(type As ts_devices) As IA_Device
        ' Pre-increment, so the first device of the class gets 44401. That number is used both as
        ' its device number and as its port.
        port += 1
        Dim addr = If(type = ts_devices.iRIS170, "127.0.0.1:" & If(Environment.GetEnvironmentVariable("CMI_TERMINAL_PORT"), "9980"), "127.0.0.1")
        Dim id = ToolKit.mysql.Execute_ReturnInsert("INSERT INTO ts_devices (devNum, devName, devType, connType, addr, port) VALUES (@n, @name, @t, @c, @a, @p)",
                                                    port, type.ToString, CInt(type), CInt(ts_connection_mode.lan), addr, port)
        ' The device is loaded again from its new row id, so the test works with what the database
        ' holds.
        Return TS_Device.FromID(id)
    End Function

    ''' <summary>
    ''' Runs act while every message box is answered with answer (else its first button) and every
    ''' input box with the next of typed; returns the texts of the message boxes.
    ''' </summary>
    Private Shared Function Boxes(act As Action, Optional answer As DialogResult = DialogResult.Yes, Optional typed As String() = Nothing) As List(Of String)
        ' typed is queued in order, so each input box takes the next entry. The list must hold one
        ' entry per input box shown, because Dequeue on an empty queue throws.
        Dim seen As New List(Of String), inputs As New Queue(Of String)(If(typed, {}))
        ' A Windows Forms timer ticks on the UI thread, so it keeps firing while act is blocked in
        ' a modal box's message loop; that is how the boxes get answered. The Using stops it once
        ' act returns, so a box shown after that is not seen.
        Using tm As New Timer With {.Interval = 100}
            AddHandler tm.Tick, Sub()
                                    ' ToList takes a snapshot, because clicking a button closes
                                    ' the box and changes Application.OpenForms during the loop. A
                                    ' plain Form is treated as an input box and a MessageBoxForm
                                    ' as a message box.
                                    For Each box In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible AndAlso (x.GetType().Name = "MessageBoxForm" OrElse x.GetType() Is GetType(Form))).ToList()
                                        Dim bs = box.Controls.OfType(Of Button)()
                                        If box.GetType() Is GetType(Form) Then ' the input box
                                            ' Single assumes the input box holds exactly one text
                                            ' box and exactly one OK button.
                                            box.Controls.OfType(Of TextBox).Single().Text = inputs.Dequeue()
                                            bs.Single(Function(x) x.Text = "OK").PerformClick()
                                            ' Input boxes add nothing to the returned texts.
                                            Continue For
                                        End If
                                        seen.Add(MessageText(box))
                                        ' Mono's box buttons carry no DialogResult: Yes/OK come first, No/Cancel last
                                        Dim b = If(answer = DialogResult.No, bs.OrderBy(Function(x) x.Left).Last(), bs.OrderBy(Function(x) x.Left).First())
                                        b.PerformClick()
                                    Next
                                End Sub
            tm.Start()
            act()
        End Using
        ' The texts come back in the order the boxes appeared. A test that expects a given
        ' sequence of messages relies on that order.
        Return seen
    End Function

    ''' <summary>
    ''' Shorthand for AppFixture.Find, called with the control's name as the dialog declares it.
    ''' </summary>
    Private Shared Function C(Of T As Control)(f As Control, name As String) As T
        Return AppFixture.Find(Of T)(f, name)
    End Function

    ''' <summary>Clicks the button of frmDevice that opens dialog T and runs look on it once it shows; False when none opened.</summary>
    Private Shared Function Dialog(Of T As Form)(f As Form, button As String, look As Action(Of T)) As Boolean
        ' OnDialog gives Nothing when no dialog of type T opened. The lambda returns True only so
        ' that a dialog which did show yields a non-Nothing result, which becomes the Boolean
        ' returned here.
        Return AppFixture.OnDialog(Of T)(C(Of Control)(f, button), Function(d)
                                                                     look(d)
                                                                     Return True
                                                                 End Function) IsNot Nothing
    End Function

    ''' <summary>A field of an object, or a static one of a type, whatever its access.</summary>
    Private Shared Function Field(o As Object, name As String) As Object
        ' A Type argument means a static field of that type. Any other argument means an instance
        ' field, looked up from the object's runtime type.
        Dim t = If(TypeOf o Is Type, DirectCast(o, Type), o.GetType())
        ' Climbs the base types until one of them declares the field, so private fields of a base
        ' class are reached too. The name must exist somewhere in the chain.
        Do Until t.GetField(name, Flags) IsNot Nothing
            t = t.BaseType
        Loop
        ' A static field is read with Nothing as its target.
        Return t.GetField(name, Flags).GetValue(If(TypeOf o Is Type, Nothing, o))
    End Function

    ''' <summary>What the AV stand-in keeps of the terminal of a device.</summary>
    Private Shared Function AvTerminal(d As IA_Device) As Object
        Return Field(GetType(CKT_AV_Base), "terminals")("127.0.0.1:" & d.Port)
    End Function

    ''' <summary>
    ''' The settings a terminal has from the factory (the iris terminal's stand-in starts with none):
    ''' each one the settings dialog reads or writes, at 0 or empty.
    ''' </summary>
    Private Shared Sub FactorySettings()
        ' The keys are the values of CMI_ConfigMan's ConfigDict, plus the encryption-method key,
        ' which is appended by hand.
        For Each title In CType(Field(New galnoTo.CMI_ConfigMan, "ConfigDict"), Dictionary(Of String, String)).Values.Append("launcher.network.server.encrypt.method")
            ' A key ending in mindistance gets 30 and every other key gets 0. The values are
            ' written through the shared CMI client.
            devices_shared.CMI_Client.SetConfigInt(title, If(title.EndsWith("mindistance"), 30, 0)) ' the least distance the dialog takes
        Next
    End Sub

    Private Shared Function At(h As Integer) As Date
        ' The pickers' asserted Text shows only hours and minutes, so At(8) appears as 08:00
        ' whatever today's date is.
        Return Today.AddHours(h)
    End Function

    <Fact>
    Public Sub AV_network_parameters_are_written_to_the_device_and_read_back()
        Dim d = NewDevice(ts_devices.i910)
        Dim f = Connected(d)
        ' No at the warning opens nothing
        Boxes(Sub() Assert.False(Dialog(Of galnoTo.frmDevice_AV_net)(f, "AV_NetConfig", Sub(n) Return)), DialogResult.No)
        ' Seven texts are expected: the opening warning, one for each setter of mask, gateway,
        ' server and port, the invalid-IP error, and the new IP. bu_new_port and Button1 add none.
        Dim said = Boxes(Sub() Dialog(Of galnoTo.frmDevice_AV_net)(f, "AV_NetConfig",
            Sub(n)
                Assert.Equal({"127.0.0.1", "255.0.0.0"}, {C(Of TextBox)(n, "txIP").Text, C(Of TextBox)(n, "txMask").Text})
                C(Of TextBox)(n, "txMask").Text = "255.255.0.0"
                Click(n, "setMask")
                C(Of TextBox)(n, "txGate").Text = "127.0.0.254"
                Click(n, "setGate")
                C(Of TextBox)(n, "txServer").Text = "127.0.0.9"
                Click(n, "setServer")
                Click(n, "bu_new_port")
                C(Of NumericUpDown)(n, "nud_port").Value = 5011
                Click(n, "Bu_SetPort")
                C(Of ComboBox)(n, "Cb_ConnectionState").Text = "Client"
                Click(n, "Button1")
                ' 300 does not fit in an address octet, so this IP is refused and only its error
                ' box appears.
                C(Of TextBox)(n, "txIP").Text = "127.0.0.300"
                Click(n, "setIP")
                C(Of TextBox)(n, "txIP").Text = "127.0.0.2"
                Click(n, "setIP")
            End Sub), DialogResult.Yes)
        ' The opening warning is compared by its start only: the Select trims it to "Modificare i
        ' parametri".
        Assert.Equal({"Modificare i parametri", "Nuovo Subnet Mask: 255.255.0.0", "Nuovo Gateway: 127.0.0.254", "Nuovo ServerIP: 127.0.0.9",
                      "Port Set correctly", "Indirizzo IP non valido", "Nuovo IP: 127.0.0.2"}, said.Select(Function(s) If(s.StartsWith("Modificare"), "Modificare i parametri", s)))
        ' a new IP on a LAN connection disconnects the device
        Close(f)

        ' A fresh connection reads the values back from the device rather than from the earlier
        ' dialog.
        f = Connected(d)
        Boxes(Sub() Dialog(Of galnoTo.frmDevice_AV_net)(f, "AV_NetConfig",
            Sub(n) Assert.Equal({"127.0.0.2", "255.255.0.0", "127.0.0.254", "127.0.0.9"}, {"txIP", "txMask", "txGate", "txServer"}.Select(Function(x) C(Of TextBox)(n, x).Text))))
        ' The port and the mode are read from the terminal object kept by CKT_AV_Base, because the
        ' dialog is not asserted to show them. The DeviceMode of 1 is what choosing Client left
        ' behind.
        Assert.Equal({5011, 1}, {Field(AvTerminal(d), "Port"), Field(AvTerminal(d), "Settings")("DeviceMode")})
        Close(f)
    End Sub

    <Fact>
    Public Sub AV_options_are_written_to_the_device_and_read_back()
        Dim d = NewDevice(ts_devices.M6P)
        Dim f = Connected(d)
        Dim said As List(Of String) = Nothing
        ' Boxes runs inside look here, so only the boxes shown by the setters are collected, not
        ' any shown while the dialog opens.
        Dialog(Of galnoTo.frmDevice_AV_settings)(f, "AV_Settings",
            Sub(s)
                said = Boxes(Sub()
                                 ' "12a" is refused as not numeric. 4321 is then accepted without
                                 ' any box.
                                 C(Of TextBox)(s, "txAdminPWD").Text = "12a"
                                 Click(s, "SetDeviceAdminPassword")
                                 C(Of TextBox)(s, "txAdminPWD").Text = "4321"
                                 Click(s, "SetDeviceAdminPassword")
                                 C(Of NumericUpDown)(s, "nRele").Value = 7
                                 Click(s, "SetDoor")
                                 C(Of NumericUpDown)(s, "nVolume").Value = 1
                                 Click(s, "SetSpeakerVolume")
                                 C(Of RadioButton)(s, "rRele_Bell").Checked = True
                                 Click(s, "SetRingAllow")
                                 C(Of RadioButton)(s, "rUpdateFP_ON").Checked = True
                                 Click(s, "SetAutoUpdate")
                                 C(Of ComboBox)(s, "cSetWG").SelectedIndex = 2
                                 Click(s, "SetWG")
                                 C(Of NumericUpDown)(s, "nFixedWG").Value = 33
                                 Click(s, "SetFixWGHead")
                                 C(Of NumericUpDown)(s, "nStandBy").Value = 12
                                 Click(s, "SetSleepTime")
                                 C(Of NumericUpDown)(s, "nDelay").Value = 9
                                 Click(s, "SetRepeatKQ")
                                 C(Of RadioButton)(s, "rWorkcode_OFF").Checked = True
                                 Click(s, "SetWorkCode")
                                 C(Of ComboBox)(s, "cSetPrecision").SelectedIndex = 2
                                 Click(s, "SetComparePrecision")
                                 C(Of NumericUpDown)(s, "nAlarmDelay").Value = 30
                                 Click(s, "DoorAlarmDelay")
                                 ' GetDoorState reports the door sensor. Of all these clicks, only
                                 ' this one and the refused password show a box.
                                 Click(s, "GetDoorState")
                             End Sub)
            End Sub)
        Assert.Equal({"Admin Password deve essere numerico!", "Sensore in stato NORMALE"}, said)

        ' read back: what the dialog shows, and what the stand-in keeps of the rest
        Dialog(Of galnoTo.frmDevice_AV_settings)(f, "AV_Settings",
            Sub(s)
                Assert.Equal("4321", C(Of TextBox)(s, "txAdminPWD").Text)
                ' Decimal literals, because NumericUpDown.Value is a Decimal.
                Assert.Equal({7D, 1D, 33D}, {"nRele", "nVolume", "nFixedWG"}.Select(Function(x) C(Of NumericUpDown)(s, x).Value))
                Assert.True(C(Of RadioButton)(s, "rRele_Bell").Checked AndAlso C(Of RadioButton)(s, "rUpdateFP_ON").Checked)
                Assert.Equal(2, C(Of ComboBox)(s, "cSetWG").SelectedIndex)
            End Sub)
        Dim kept = Field(AvTerminal(d), "Settings")
        ' Values the dialog does not show back are read from the terminal's Settings: sleep time
        ' 12, work code 0 from rWorkcode_OFF, precision 2 from combo index 2, and alarm delay 30.
        Assert.Equal({12, 0, 2, 30}, {"SleepTime", "WorkCode", "ComparePrecision", "DoorAlarmDelay"}.Select(Function(k) CInt(kept(k))))
        ' The repeat-clocking delay of 9 is kept in the terminal's Info, not in Settings.
        Assert.Equal(9, Field(AvTerminal(d), "Info").KQRepeatTime)
        Close(f)
    End Sub

    <Fact>
    Public Sub CMI_settings_are_written_to_the_terminal_and_read_back()
        Dim d = NewDevice(ts_devices.iRIS170)
        Dim f = Connected(d)
        ' Called after Connected, so that every key the dialog reads exists on the terminal it
        ' just opened.
        FactorySettings()
        ' typed holds the two keys asked for by the two Bu_PushCrypt_Save clicks, in order. The
        ' short one is refused and the 16-letter one is accepted.
        Dim said = Boxes(Sub() Dialog(Of galnoTo.frmDevice_CMI_Settings)(f, "CMI_Settings",
            Sub(s)
                C(Of CheckBox)(s, "Chb_ServerEnable").Checked = True
                C(Of TextBox)(s, "Tb_ServerIP").Text = "10.0.0.300"
                C(Of TextBox)(s, "Tb_ServerPort").Text = "9999"
                Click(s, "Bu_Server_Save")
                C(Of TextBox)(s, "Tb_ServerIP").Text = "127.0.0.7"
                Click(s, "Bu_Server_Save")
                ' SelectedValue picks the item by the combo's value, not by its index.
                C(Of ComboBox)(s, "Cb_MenuTimeout").SelectedValue = 3
                Click(s, "Bu_Display_Save")
                Click(s, "Bu_PushCrypt_Save")
                Click(s, "Bu_PushCrypt_Save")
                C(Of CheckBox)(s, "Chb_DHCP").Checked = False
                C(Of TextBox)(s, "Tb_IPAddress").Text = "127.0.0.3"
                C(Of TextBox)(s, "Tb_Subnet").Text = "255.255.255.0"
                C(Of TextBox)(s, "Tb_Gateway").Text = "127.0.0.254"
                ' a new address closes the dialog and the connected device
                Click(s, "Bu_Network_Save")
            End Sub), typed:={"short key", "ABCDEFGHIJKLMNOP"})
        ' The first three texts are the IP error, the short-key refusal and the sent key. The
        ' display save and the valid server save add none.
        Assert.Equal({"indirizzo ip non e valido!", "La chiave deve essere lunga esattamente 16 caratteri, senza spazi",
                      "Nuova chiave inviata con successo al dispositivo"}, said.Take(3))
        ' The fourth text is the network-change question, answered Yes.
        Assert.StartsWith("Cambiando i paramerti di rete", said(3))
        ' After the address change the frmDevice ends with DialogResult OK, so the test waits for
        ' that and disposes the form instead of calling Close.
        WaitFor(Function() f.DialogResult = DialogResult.OK)
        f.Dispose()

        f = Connected(d)
        Dialog(Of galnoTo.frmDevice_CMI_Settings)(f, "CMI_Settings",
            Sub(s)
                Assert.Equal({"127.0.0.7", "9999", "127.0.0.3", "255.255.255.0"}, {"Tb_ServerIP", "Tb_ServerPort", "Tb_IPAddress", "Tb_Subnet"}.Select(Function(x) C(Of TextBox)(s, x).Text))
                Assert.True(C(Of CheckBox)(s, "Chb_ServerEnable").Checked)
                Assert.Equal(3, C(Of ComboBox)(s, "Cb_MenuTimeout").SelectedValue)
            End Sub)
        ' The key is checked on the terminal itself, because the dialog is not asserted to show
        ' it.
        Assert.Equal("ABCDEFGHIJKLMNOP", devices_shared.CMI_Client.GetConfigString("launcher.network.server.encrypt.key"))
        Close(f)
    End Sub

    <Fact>
    Public Sub CMI_settings_Ripristina_shows_the_terminal_values_again()
        Dim d = NewDevice(ts_devices.iRIS170)
        Dim f = Connected(d)
        FactorySettings()
        ' The terminal holds a syncuri that differs from the later edit, so Ripristina has a value
        ' to restore.
        devices_shared.CMI_Client.SetConfigString("launcher.network.server.syncuri", "/iris-api/sync/")
        Dim shown As String = Nothing, said As List(Of String) = Nothing, saveOn As Boolean
        Dialog(Of galnoTo.frmDevice_CMI_Settings)(f, "CMI_Settings",
            Sub(s)
                C(Of TextBox)(s, "Tb_ServerSyncUri").Text = "/zzz/"
                ' Bu_Server_Revert shows the terminal's value again, discarding the edit "/zzz/".
                Click(s, "Bu_Server_Revert")
                shown = C(Of TextBox)(s, "Tb_ServerSyncUri").Text
                ' a terminal that no longer answers: the save says so and stays to be done
                C(Of TextBox)(s, "Tb_ServerIP").Text = "127.0.0.9"
                ' The CMI client is cut before the save, so the save meets a terminal that no
                ' longer answers.
                devices_shared.CMI_Client.Disconnect()
                said = Boxes(Sub() Click(s, "Bu_Server_Save"))
                ' Read inside look, while the dialog is still open.
                saveOn = C(Of Button)(s, "Bu_Server_Save").Enabled
            End Sub)
        Close(f)
        Assert.Equal("/iris-api/sync/", shown)
        Assert.Single(said)
        ' The save button stays enabled after the failure, so the change can still be saved later.
        Assert.True(saveOn)
    End Sub

    <Fact>
    Public Sub access_time_zones_are_written_to_AV_CV_and_iris_devices_and_read_back()
        Dim av = Connected(NewDevice(ts_devices.i910))
        Dim said = Boxes(Sub() Dialog(Of galnoTo.frmDevice_AV_TZ)(av, "AV_TZ",
            Sub(z)
                ' Row 0 of ts is a time section; row 0 of g is an access group.
                Dim ts = C(Of DataGridView)(z, "dgTimeSection"), g = C(Of DataGridView)(z, "dgGroup")
                ' 300 in the first cell is refused, so the first SalvaSegmento shows "Verificare i
                ' valori inseriti".
                ts.Rows(0).Cells(1).Value = "300"
                Click(z, "SalvaSegmento")
                For i = 1 To 4
                    ' Cells 1 to 4 take the array items 0 to 3. The section gets 8, 0, 12 and 30;
                    ' the group gets 1, 3, 0 and 0.
                    ts.Rows(0).Cells(i).Value = {8, 0, 12, 30}(i - 1)
                    g.Rows(0).Cells(i).Value = {1, 3, 0, 0}(i - 1)
                Next
                Click(z, "SalvaSegmento")
                Click(z, "SalvaGruppo")
            End Sub))
        ' Single holds because the valid saves of the section and the group show no box.
        Assert.StartsWith("Verificare i valori inseriti", said.Single())
        Dialog(Of galnoTo.frmDevice_AV_TZ)(av, "AV_TZ",
            Sub(z)
                ' Cell values are compared as text, whatever type the grid keeps.
                Assert.Equal({"8", "0", "12", "30"}, {1, 2, 3, 4}.Select(Function(i) C(Of DataGridView)(z, "dgTimeSection").Rows(0).Cells(i).Value.ToString))
                Assert.Equal({"1", "3", "0", "0"}, {1, 2, 3, 4}.Select(Function(i) C(Of DataGridView)(z, "dgGroup").Rows(0).Cells(i).Value.ToString))
            End Sub)
        Close(av)

        Dim cv = Connected(NewDevice(ts_devices.M3))
        Dialog(Of galnoTo.frmDevice_CV_TZ)(cv, "CV_SetTZ",
            Sub(z)
                said = Boxes(Sub()
                                 C(Of DateTimePicker)(z, "lun1in").Value = At(8)
                                 C(Of DateTimePicker)(z, "lun1out").Value = At(12)
                                 C(Of DateTimePicker)(z, "lun2in").Value = At(14)
                                 ' Slot 2 would end at 13:00, before its 14:00 start, so the first
                                 ' Salva fails. Setting 18:00 then lets the second Salva pass.
                                 C(Of DateTimePicker)(z, "lun2out").Value = At(13)
                                 Click(z, "Salva")
                                 C(Of DateTimePicker)(z, "lun2out").Value = At(18)
                                 Click(z, "Salva")
                             End Sub)
                ' another zone with unsaved edits: Annulla keeps the zone and its edits
                C(Of DateTimePicker)(z, "lun3in").Value = At(19)
                ' Changing numericTZ while an edit is unsaved asks whether to save. Answering No
                ' cancels the switch.
                Boxes(Sub() C(Of NumericUpDown)(z, "numericTZ").Value = 3, DialogResult.No)
                Assert.Equal(2D, C(Of NumericUpDown)(z, "numericTZ").Value)
                Assert.Equal("19:00", C(Of DateTimePicker)(z, "lun3in").Text)
                ' Yes when that save fails (slot 3 starts after its end) also keeps the zone and its edits
                Dim failed = Boxes(Sub() C(Of NumericUpDown)(z, "numericTZ").Value = 3)
                Assert.StartsWith("Sono presenti degli errori", failed.Last())
                Assert.Equal(2D, C(Of NumericUpDown)(z, "numericTZ").Value)
                Assert.Equal("19:00", C(Of DateTimePicker)(z, "lun3in").Text)
            End Sub)
        ' said holds only the error from the first Salva. It names Monday's slot 2 on a single
        ' line.
        Assert.Matches("^Sono presenti degli errori:\s+Lunedì - Segmento 2:[^\n]+$", said.Single())
        ' Reopened, zone 2 shows the saved slots. Slot 3 starts at 00:00 again, because the 19:00
        ' edit was never saved.
        Dialog(Of galnoTo.frmDevice_CV_TZ)(cv, "CV_SetTZ",
            Sub(z) Assert.Equal({"08:00", "12:00", "14:00", "18:00", "00:00"}, {"lun1in", "lun1out", "lun2in", "lun2out", "lun3in"}.Select(Function(x) C(Of DateTimePicker)(z, x).Text)))
        ' Yes when switching zone saves the edits to the zone being edited, not to the new one
        Dialog(Of galnoTo.frmDevice_CV_TZ)(cv, "CV_SetTZ",
            Sub(z)
                C(Of DateTimePicker)(z, "lun3out").Value = At(20)
                ' The only box asks about zone 2, the zone being edited, not the zone being
                ' switched to.
                Assert.Equal({"Salvare le modifiche a TimeZone n. 2"}, Boxes(Sub() C(Of NumericUpDown)(z, "numericTZ").Value = 3))
                ' Zone 3 shows its own 00:00 end. Switching back outside Boxes expects no
                ' question, and the 20:00 shown then proves the Yes saved to zone 2.
                Assert.Equal("00:00", C(Of DateTimePicker)(z, "lun3out").Text)
                C(Of NumericUpDown)(z, "numericTZ").Value = 2
                Assert.Equal("20:00", C(Of DateTimePicker)(z, "lun3out").Text)
            End Sub)
        Close(cv)

        ' the iris terminal's dialog, behind the button the designer hides
        Dim iris = Connected(NewDevice(ts_devices.iRIS170))
        Dialog(Of galnoTo.frmDevice_CMI_TimeZone)(iris, "CMI_TZ",
            Sub(z)
                Dim p = C(Of DateTimePicker)(z, "Dtp2_End")
                ' 7.5 hours after midnight is 07:30.
                p.Value = Today.AddHours(7.5)
                ' WriteValue pushes the picker's value into its bound source. Setting Value from
                ' code alone does not update a binding that waits for validation.
                p.DataBindings(0).WriteValue() ' as the picker's focus leaving does
                Click(z, "Bu_Save")
            End Sub)
        Dialog(Of galnoTo.frmDevice_CMI_TimeZone)(iris, "CMI_TZ",
            Sub(z)
                Assert.Equal("07:30", C(Of DateTimePicker)(z, "Dtp2_End").Text)
                ' another schedule shows its own times and leaves nothing to save
                C(Of ToolStrip)(z, "Ts_Selection").Items("Tsb_2Scheduale").PerformClick()
                ' The second schedule shows its own 00:00 end, because 07:30 was written only to
                ' the first schedule.
                Assert.Equal("00:00", C(Of DateTimePicker)(z, "Dtp2_End").Text)
                ' Neither Save nor Undo is enabled, so the switch left no pending edit.
                Assert.False(C(Of Button)(z, "Bu_Save").Enabled OrElse C(Of Button)(z, "Bu_Undo").Enabled)
            End Sub)
        Close(iris)
    End Sub

    <Fact>
    Public Sub bell_schedules_are_written_to_AV_and_ZK_devices_and_read_back()
        Dim av = Connected(NewDevice(ts_devices.i910))
        Dim said = Boxes(Sub() Dialog(Of galnoTo.frmDevice_AV_bell)(av, "AV_Bell",
            Sub(b)
                Dim g = C(Of DataGridView)(b, "dgSirena")
                ' "11" in the days cell is refused, so the first Salva shows "Programmazione
                ' fallita".
                g.Rows(0).Cells(3).Value = "11"
                Click(b, "Salva")
                For Each r In {0, 4}
                    ' 7 + r gives hour 7 for row 0 and hour 11 for row 4, both at minute 30, each
                    ' with a seven-digit days string.
                    g.Rows(r).Cells(1).Value = 7 + r
                    g.Rows(r).Cells(2).Value = 30
                    g.Rows(r).Cells(3).Value = If(r = 0, "1111100", "0000011")
                Next
                Click(b, "Salva")
            End Sub))
        Assert.Equal({"Programmazione fallita", "Pianificazione inviata correttamente al dispositivo"}, said)
        ' Each row is joined as hour:minute:days. Row 1 was never set and reads 0:0:0000000.
        Dialog(Of galnoTo.frmDevice_AV_bell)(av, "AV_Bell",
            Sub(b) Assert.Equal({"7:30:1111100", "11:30:0000011", "0:0:0000000"}, {0, 4, 1}.Select(Function(r) String.Join(":", {1, 2, 3}.Select(Function(i) C(Of DataGridView)(b, "dgSirena").Rows(r).Cells(i).Value)))))
        Close(av)

        Dim zk = Connected(NewDevice(ts_devices.i985))
        Assert.True(C(Of Button)(zk, "ZK_Bell").Enabled)
        Dim rows As String() = Nothing
        said = Boxes(Sub() Dialog(Of galnoTo.frmDevice_ZK_Bell)(zk, "ZK_Bell",
            Sub(b)
                ' Sets id, time and type, then presses add/edit. An id that already exists is
                ' modified rather than created.
                Dim bell = Sub(id As Integer, h As Integer, type As Integer)
                               C(Of NumericUpDown)(b, "nud_bellID").Value = id
                               C(Of DateTimePicker)(b, "dt_time").Value = At(h)
                               C(Of ComboBox)(b, "comb_bellType").SelectedIndex = type
                               Click(b, "btn_addEditBell")
                           End Sub
                ' The inner delay and Saturday are set once, before any bell is added.
                C(Of NumericUpDown)(b, "nud_InnerDelay").Value = 5
                C(Of CheckBox)(b, "cb_Sat").Checked = True
                ' Type 1 is refused because the device has no relay siren. The next call creates
                ' bell 1 at 8:00, and the one after moves it to 9:00.
                bell(1, 8, 1)
                bell(1, 8, 0)
                bell(1, 9, 0)
                bell(2, 13, 0)
                ' btn_getAllBell reloads the grid from the device, so the rows show what the
                ' device keeps.
                Click(b, "btn_getAllBell")
                rows = C(Of DataGridView)(b, "gv_BellInfo").Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join(",", r.Cells.Cast(Of DataGridViewCell).Select(Function(x) x.Value))).ToArray()
            End Sub))
        Assert.Equal({"Il dispositivo non supporta la sirena esterna su relè", "Programmazione num. 1 CREATA con successo!",
                      "Programmazione num. 1 MODIFICATA con successo!", "Programmazione num. 2 CREATA con successo!"}, said)
        ' Only bells 1 and 2 exist, and bell 1 is at 9:00, the time of its modification.
        Assert.Equal({"1,1,9:00,1,0,5,0,1,1,1,1,1,1,0", "2,1,13:00,1,0,5,0,1,1,1,1,1,1,0"}, rows)
        Close(zk)
    End Sub

    <Fact>
    Public Sub CV_relay_timings_admin_card_and_anti_passback_are_set_on_the_device()
        Dim d = NewDevice(ts_devices.M3)
        Dim f = Connected(d)
        Dialog(Of galnoTo.frmDevice_CV_relay)(f, "CV_SetRelè",
            Sub(r)
                C(Of NumericUpDown)(r, "lockOk").Value = 3
                C(Of NumericUpDown)(r, "buzzerOk").Value = 15
                C(Of NumericUpDown)(r, "alarmTamper").Value = 20
                ' Saving 3, 15 and 20 shows no box.
                Click(r, "setRelay")
                ' 99 keeps a contact open: No sends nothing
                C(Of NumericUpDown)(r, "lockOk").Value = 99
                ' No at the question sends nothing, so the device keeps the 3 read back below.
                Assert.StartsWith("Il valore '99'", Boxes(Sub() Click(r, "setRelay"), DialogResult.No).Single())
            End Sub)
        ' lockError was never set here and reads 0.
        Dialog(Of galnoTo.frmDevice_CV_relay)(f, "CV_SetRelè",
            Sub(r) Assert.Equal({3D, 15D, 20D, 0D}, {"lockOk", "buzzerOk", "alarmTamper", "lockError"}.Select(Function(x) C(Of NumericUpDown)(r, x).Value)))

        Dim said = Boxes(Sub() Click(f, "CV_SetAdmin"), typed:={"12a", "123456"})
        ' The accepted card is shown padded to ten digits, 123456 becoming 0000123456.
        Assert.Equal({"12a non è un numero card valido!", "Nuova Admin Card: 0000123456"}, said)
        Dim cvDev = Field(devices_shared.CV, "dev")
        ' The device keeps the card as eight hex digits: 123456 is 0x1E240, stored as 0001E240.
        Assert.Equal("0001E240", Field(cvDev, "MasterCard"))
        ' a 10-digit card above 2147483647 is set too
        Assert.Equal({"Nuova Admin Card: 4000000000"}, Boxes(Sub() Click(f, "CV_SetAdmin"), typed:={"4000000000"}))
        ' 4000000000 is above Int32.MaxValue but fits in eight hex digits, stored as EE6B2800.
        Assert.Equal("EE6B2800", Field(cvDev, "MasterCard"))

        C(Of CheckBox)(f, "CV_ckAPB").Checked = True
        C(Of ComboBox)(f, "CV_cSecondario").SelectedIndex = 1
        ' Answering No sends nothing, so the device's APB stays 0.
        Boxes(Sub() Click(f, "CV_APB_applica"), DialogResult.No)
        Assert.Equal(0, Field(cvDev, "APB"))
        Assert.Contains("Configurazione inviata correttamente al dispositivo", Boxes(Sub() Click(f, "CV_APB_applica")))
        Assert.Equal(1, Field(cvDev, "APB"))
        ' The apply also writes the device row's workMode, which reads 110 afterwards.
        Assert.Equal(110, CInt(ToolKit.mysql.Scalar("SELECT workMode FROM ts_devices WHERE idDevice = @d", d.idDevice)))
        Close(f)

        ' read back as the devices page opens the device again
        f = Connected(TS_Device.FromID(d.idDevice))
        ' TS_Device.FromID loads a fresh object, so these values come from what was saved, not
        ' from the earlier form.
        Assert.True(C(Of CheckBox)(f, "CV_ckAPB").Checked)
        Assert.Equal(1, C(Of ComboBox)(f, "CV_cSecondario").SelectedItem.value)
        Close(f)
    End Sub
End Class
