Imports CModule
Imports CModule.Devices
Imports tscore

''' <summary>
''' The connected-device dialog (frmDevice) and what it opens: the device's users, biometric
''' downloads, the AV reset, the iris terminal's set-up and enrolment, on the tests' database and the
''' device stand-ins (the iris terminal on CMI_TERMINAL_PORT, 9980 unless set).
''' </summary>
<Collection("App")>
Public Class DeviceDialogJobsTests
    Private Shared port As Integer = 44200
    ' the iris terminal stand-in keeps its users for its life: user numbers of this run
    Private Shared ReadOnly Users As Integer = New Random().Next(1000, 90000) * 10

    Public Sub New(app As AppFixture)
        tsglobal.Iapp = mdlComune.APP
        ' The dictionary is filled only while empty, and the sockets are set up only while ZK is
        ' Nothing, so later test classes of the same run reuse what the first one built.
        If devices_shared.devices_names.Count = 0 Then mdlComune.popola_Dictionary() ' as the start-up does
        If devices_shared.ZK Is Nothing Then
            devices_shared.init_devices_sockets()
            ' Joining the thread that init_devices_sockets started, when there is one, makes the
            ' constructor wait until that start-up work has finished.
            devices_shared.thZK?.Join()
        End If
    End Sub

    ''' <summary>A device registered in the database on a new stand-in port (the iris terminal on the stand-in's own, unless given).</summary>
    Private Shared Function NewDevice(type As ts_devices, Optional addr As String = Nothing, Optional conn As ts_connection_mode = ts_connection_mode.lan) As IA_Device
        port += 1
        If addr Is Nothing Then addr = "127.0.0.1" & If(type = ts_devices.iRIS170, ":" & If(Environment.GetEnvironmentVariable("CMI_TERMINAL_PORT"), "9980"), "")
        ' The parameters fill @n, @name, @t, @c, @a and @p in order; the id returned for the new
        ' row is then loaded back as a device object by FromID.
        Dim id = ToolKit.mysql.Execute_ReturnInsert("INSERT INTO ts_devices (devNum, devName, devType, connType, addr, port) VALUES (@n, @name, @t, @c, @a, @p)",
                                                    port, type.ToString, CInt(type), CInt(conn), addr, port)
        Return TS_Device.FromID(id)
    End Function

    ''' <summary>Runs act while every message box is answered with answer (else its first button), and the personal-data notice with its OK; returns their texts.</summary>
    Private Shared Function Boxes(act As Action, Optional answer As DialogResult = DialogResult.Yes) As List(Of String)
        Dim seen As New List(Of String)
        Using tm As New Timer With {.Interval = 100}
            ' The timer's ticks run on the UI thread, so they only come while act is pumping
            ' messages, as it does while a modal box or dialog is open.
            AddHandler tm.Tick, Sub()
                                    For Each box In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType().Name = "MessageBoxForm" AndAlso x.Visible).ToList()
                                        seen.Add(MessageText(box))
                                        Dim bs = box.Controls.OfType(Of Button)()
                                        ' Mono's box buttons carry no DialogResult: Yes/OK come first, No last
                                        Dim b = If(answer = DialogResult.No, bs.OrderBy(Function(x) x.Left).Last(), bs.OrderBy(Function(x) x.Left).First())
                                        b.PerformClick()
                                    Next
                                    ' the notice on personal data (GDPR) is answered "Procedi senza trasferire"
                                    For Each dlg In Application.OpenForms.OfType(Of galnoTo.dlgDatiPersonali).Where(Function(x) x.Visible).ToList()
                                        ' The notice is recorded by its form's Name, not by a
                                        ' text, which is why the download test expects
                                        ' "dlgDatiPersonali" among the answers.
                                        seen.Add(dlg.Name)
                                        AppFixture.Find(Of Button)(dlg, "ok").PerformClick()
                                    Next
                                End Sub
            tm.Start()
            act()
        End Using
        Return seen
    End Function

    ''' <summary>An iris terminal stand-in of the test's own on a free port, its start file holding json; returns its address.</summary>
    Private Shared Function Terminal(json As String, ByRef p As Diagnostics.Process) As String
        Dim data = Path.GetTempFileName(), l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        File.WriteAllText(data, json)
        l.Start()
        Dim tcp = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Dim dir = AppDomain.CurrentDomain.BaseDirectory
        ' The base directory is walked upward until a folder containing "stubs" is found; trimming
        ' the trailing "/" makes GetDirectoryName drop a real level each time.
        Do Until Directory.Exists(Path.Combine(dir, "stubs"))
            dir = Path.GetDirectoryName(dir.TrimEnd("/"c))
        Loop
        Dim start As New Diagnostics.ProcessStartInfo("mono", $"""{Path.Combine(dir, "stubs/CMITerminal/bin/Debug/net48/CMITerminal.exe")}"" {tcp} ""{data}""") With {.UseShellExecute = False}
        start.EnvironmentVariables("CMI_TERMINAL_DISCOVERY_PORT") = "0"
        p = Diagnostics.Process.Start(start)
        WaitFor(Function()
                    Try
                        Call New Net.Sockets.TcpClient("127.0.0.1", tcp).Close()
                        Return True
                    Catch ex As Net.Sockets.SocketException
                        Return False
                    End Try
                End Function)
        Return "127.0.0.1:" & tcp
    End Function

    ''' <summary>
    ''' The flag is saved to the settings and the save is asserted, so the dialogs, which read
    ''' APP.Advanced, see the setting the test wants.
    ''' </summary>
    Private Shared Sub PersonalInfo(use As Boolean)
        mdlComune.APP.Advanced.PersonalInfo_use = use
        Assert.True(mdlComune.APP.Advanced.Save())
    End Sub

    ''' <summary>
    ''' Each row becomes "bioType:bioIndex", joined with commas in type and then index order: rows
    ''' (5,1) and (5,2) give "5:1,5:2", and no rows give "".
    ''' </summary>
    Private Shared Function Bio(idUser As Integer) As String
        Return String.Join(",", ToolKit.mysql.FillDT("SELECT bioType, bioIndex FROM ts_users_bio WHERE idUser = @u ORDER BY bioType, bioIndex", idUser).Rows.Cast(Of DataRow).Select(Function(r) $"{r(0)}:{r(1)}"))
    End Function

    <Fact>
    Public Sub device_users_dialog_sends_a_user_with_his_template_and_deletes_a_user_only_on_the_device()
        PersonalInfo(True)
        Dim cancel = False
        For Each t In {ts_devices.M6, ts_devices.iRIS170}
            Dim d = NewDevice(t)
            Dim f = Connected(d)
            ' Mod binds before +, and Users is a multiple of ten, so u ends in the port's last
            ' digit: Users 50000 and port 44201 give u 50001 and onlyDev 50006.
            Dim u = Users + port Mod 10, onlyDev = u + 5
            ToolKit.mysql.Execute("INSERT INTO ts_users (idUser, idDept, Name_Last, Name_First, Enabled) VALUES (@u, 1, 'Verdi', 'Anna', 1)", u)
            Dim tpl As New bioInfo With {.idUser = u, .bioType = If(t = ts_devices.M6, bioType.AV_FP, bioType.CMI_Iris), .bioIndex = 1, .sData1 = "0A0B0C", .sData2 = "0D"}
            Assert.True(tpl.Save())
            ' This user is put on the device only; no ts_users row is written for onlyDev.
            d.SetUsers(New List(Of CTS_User) From {New CTS_User With {.idUser = onlyDev, .Username = "Bruno"}}, cancel)
            ' OnDialog clicks TermUtenti and runs the lambda once the users dialog has shown and
            ' read its lists; the dialog is then closed.
            AppFixture.OnDialog(Of galnoTo.frmDevice_utenti)(AppFixture.Find(Of Button)(f, "TermUtenti"),
                Function(dlg)
                    Dim lvDb = AppFixture.Find(Of ListView)(dlg, "lvDatabase"), lvDev = AppFixture.Find(Of ListView)(dlg, "lvTerminale")
                    lvDb.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = u.ToString).Selected = True
                    AppFixture.Find(Of Button)(dlg, "bu_invia").PerformClick()
                    lvDev.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = onlyDev.ToString).Selected = True
                    ' Deleting from the device asks for confirmation, which Boxes answers with
                    ' Yes.
                    Boxes(Sub() AppFixture.Find(Of Button)(dlg, "bu_elimina").PerformClick())
                    Return Nothing
                End Function)
            ' the template went with the user; the deleted user, not in the database, gets no exclusion
            Dim sent = If(t = ts_devices.M6, d.GetBiometricData(u).Single().sData1, String.Concat(devices_shared.CMI_Client.GetSubject(u.ToString).EnrolTemplate.LeftEyeTemplate.Select(Function(x) x.ToString("X2"))))
            Assert.Equal("0A0B0C", sent)
            Dim ids = d.GetUsers(cancel).Select(Function(x) x.idUser)
            Assert.Contains(u, ids)
            Assert.DoesNotContain(onlyDev, ids)
            Assert.Equal(0, CInt(ToolKit.mysql.Scalar("SELECT COUNT(*) FROM ts_areadev_associations WHERE ada_areadev_id = @d AND ada_target_id = @u", d.idDevice, onlyDev)))
            Assert.True(f.associations_changed)
            Close(f)
        Next
        PersonalInfo(False)
    End Sub

    ''' <summary>
    ''' Every device family is checked in the same three steps: refused while use is off, nothing on
    ''' No, then downloaded on Yes.
    ''' </summary>
    <Fact>
    Public Sub biometric_templates_are_downloaded_from_each_family_into_the_database_once_their_use_is_allowed()
        Dim cancel = False
        For Each t In {ts_devices.i985, ts_devices.M6, ts_devices.i955, ts_devices.M6XP, ts_devices.iRIS170}
            Dim d = NewDevice(t)
            Dim f = Connected(d)
            Dim u = Users + port Mod 10
            ' what a person enrols at the terminal, put there through the driver
            d.SetUsers(New List(Of CTS_User) From {New CTS_User With {.idUser = u, .Nome = "Anna", .Cognome = "Neri"}}, cancel)
            ' These defaults hold for the i985; the other cases replace the expected rows, the
            ' button and, where it differs, the text of the final message.
            Dim want = {"1:3"}, button = "ZK_BioDL", said = "Impronta digitale: 1"
            Select Case t
                Case ts_devices.i985
                    d.SetBiometricData(New bioInfo With {.idUser = u, .bioType = bioType.ZK_FP, .bioIndex = 3, .sData1 = "0A0B0C", .nData1 = 6, .nData2 = 1})
                Case ts_devices.M6, ts_devices.i955
                    d.SetBiometricData(New bioInfo With {.idUser = u, .bioType = bioType.AV_FP, .bioIndex = 1, .sData1 = "0A0B0C"})
                    want = {"2:1"} : button = "AV_BioDL" : said = "correttamente trasferiti su DB: 1"
                Case ts_devices.M6XP
                    d.SetBiometricData(New bioInfo With {.idUser = u, .bioType = bioType.AVCOM_FP, .bioIndex = 2, .sData1 = "0A0B0C"})
                    want = {"6:2"} : button = "AVCom_BioDL"
                Case ts_devices.iRIS170
                    d.SetBiometricData(New bioInfo With {.idUser = u, .bioType = bioType.CMI_Face, .bioIndex = 0, .sData1 = "0;60;3;0.9;1;10;50;0.1;0.8|0A0B0C|0D0E:"})
                    d.SetBiometricData(New bioInfo With {.idUser = u, .bioType = bioType.CMI_Iris, .bioIndex = 1, .sData1 = "0A0B", .sData2 = "0C"})
                    d.SetBiometricData(New bioInfo With {.idUser = u, .bioType = bioType.CMI_Iris, .bioIndex = 2, .sData1 = "0D0E", .sData2 = "0F"})
                    want = {"4:0", "5:1", "5:2"} : button = "CMI_BioDL" : said = "iride: "
            End Select

            ' use not allowed: the notice (for a profile of level 3 and more), then the refusal
            PersonalInfo(False)
            ' Only the first line of each answer is compared: the notice's Name first, then the
            ' refusal box.
            Assert.Equal({"dlgDatiPersonali", "L'autorizzazione al trasferimento dati biometrici non è attiva"}, Boxes(Sub() Click(f, button)).Select(Function(x) x.Split(ControlChars.Lf)(0)))
            Assert.Equal("", Bio(u))
            PersonalInfo(True)
            ' No to the confirmation transfers nothing
            Boxes(Sub() Click(f, button), DialogResult.No)
            Assert.Equal("", Bio(u))
            ' The last box of a download is its result, and it must contain the family's text
            ' before the rows are checked.
            Assert.Contains(said, Boxes(Sub() Click(f, button)).Last())
            Assert.Equal(String.Join(",", want), Bio(u))
            If t = ts_devices.iRIS170 Then
                ' The two iris rows keep sData1 and sData2 apart, joined here with "|" for the
                ' comparison.
                Assert.Equal({"0A0B|0C", "0D0E|0F"}, ToolKit.mysql.FillDT("SELECT CONCAT(sData1, '|', sData2) FROM ts_users_bio WHERE idUser = @u AND bioType = 5 ORDER BY bioIndex", u).Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString))
                Dim face = ToolKit.mysql.Scalar("SELECT sData1 FROM ts_users_bio WHERE idUser = @u AND bioType = 4", u).ToString
                Assert.EndsWith("|0A0B0C|0D0E:", face)
                Assert.Equal("1", face.Split(";"c)(4)) ' the LED state
            End If
            Close(f)
        Next
        PersonalInfo(False)
    End Sub

    <Fact>
    Public Sub AV_reset_erases_clockings_and_users_and_sets_the_defaults()
        Dim file = Path.GetTempFileName()
        IO.File.WriteAllLines(file, {"51,2020-01-02 08:00:00", "52,2020-01-02 08:01:00"})
        Environment.SetEnvironmentVariable("AV_STANDIN_RECORDS", file)
        Dim d = NewDevice(ts_devices.M6)
        Dim f = Connected(d)
        Dim cancel = False
        d.SetUsers(New List(Of CTS_User) From {New CTS_User With {.idUser = 51, .Nome = "Anna"}, New CTS_User With {.idUser = 52, .Nome = "Bruno"}}, cancel)
        Dim av = devices_shared.AV_New
        ' A volume different from the default makes the reset's change visible.
        av.CKT_SetSpeakerVolume(d.Serial, 7)
        ' No keeps everything
        Boxes(Sub() Click(f, "AV_Reset"), DialogResult.No)
        Assert.Equal(2, d.GetUsers(cancel).Count)
        ' Answering No leaves the two clockings from the records file counted on the form.
        Assert.Equal("2", AppFixture.Find(Of Label)(f, "labRec").Text)
        Assert.Equal("Reset dispositivo completato", Boxes(Sub() Click(f, "AV_Reset")).Last())
        Assert.Empty(d.GetUsers(cancel))
        Assert.Equal({"0", "0"}, {"labRec", "labUsers"}.Select(Function(n) AppFixture.Find(Of Label)(f, n).Text))
        Dim info As New CKT_AV.DEVICEINFO
        ' CKT_GetDeviceInfo returns 1 when it has filled info.
        Assert.Equal(1, av.CKT_GetDeviceInfo(d.Serial, info))
        Assert.Equal({4, 1, 1, 2, 0, 1}, {info.SpeakerVolume, info.WGOption, info.AutoUpdateAllow, info.KQRepeatTime, info.RingAllow, info.LockDelayTime})
        ' The password bytes are read as ASCII with the trailing zero bytes trimmed.
        Assert.Equal("49", Text.Encoding.ASCII.GetString(info.AdminPassword).TrimEnd(ChrW(0)))
        Close(f)
    End Sub

    <Fact>
    Public Sub enrolment_dialog_behind_the_hidden_button_puts_the_camera_in_preview_and_starts_a_capture()
        Dim d = NewDevice(ts_devices.iRIS170)
        Dim f = Connected(d)
        Dim cmi = devices_shared.CMI_Client
        cmi.SetCameraMode(AlraTo.Client.Enums.CameraMode.Disabled) ' the terminal idle in its own recognition
        Dim seen As Object = Nothing
        ' Boxes wraps OnDialog so that any message box would be answered and recorded; the test
        ' expects none.
        Assert.Empty(Boxes(Sub() seen = AppFixture.OnDialog(Of galnoTo.FrmDevice_CMI_Enroll)(AppFixture.Find(Of Button)(f, "CMI_Dev_Enroll"),
                                 Function(e)
                                     ' The camera mode is read before Bu_Enroll is clicked, and
                                     ' the capture state after.
                                     Dim mode = cmi.GetCameraMode()
                                     Click(e, "Bu_Enroll")
                                     Return {mode.ToString, cmi.IsCaptureStarted().ToString}
                                 End Function)))
        Assert.Equal({"Preview", "True"}, seen)
        ' closing turns the preview off; what the capture brings is taken by no one
        Assert.Equal(AlraTo.Client.Enums.CameraMode.Disabled, cmi.GetCameraMode())
        Close(f)
    End Sub

    <Fact>
    Public Sub the_connected_iris_terminal_shows_its_serial()
        Dim d = NewDevice(ts_devices.iRIS170)
        Dim f = Connected(d)
        ' The serial is read before Close, which disposes the form.
        Dim sn = AppFixture.Find(Of Label)(f, "labSN").Text
        Close(f)
        Assert.Equal(If(Environment.GetEnvironmentVariable("CMI_TERMINAL_SERIAL"), "CMI0000001"), sn)
    End Sub

    <Fact>
    Public Sub an_iris_terminal_on_the_USB_cable_connects_through_the_native_client_and_downloads()
        ' as the devices page stores it: no address off the LAN
        Dim d = NewDevice(ts_devices.iRIS170, "", ts_connection_mode.USB_Cable)
        Dim f = Connected(d)
        ' The client type is read while the device is connected, before Close.
        Dim type = devices_shared.CMI_Client.ClientType
        Dim said = Boxes(Sub() Click(f, "TermScaricaRecTutte"))
        Close(f)
        Assert.Equal(AlraTo.Client.ClientType.UMX_C_Wrapper, type)
        Assert.Contains("Nuove registrazione acquisite :  0 ", said.Single())
    End Sub

    <Fact>
    Public Sub clockings_of_an_iris_terminal_set_as_a_time_clock_are_downloaded_as_entrances_and_exits()
        Dim u = Users + 7, p As Diagnostics.Process = Nothing
        ' F1 and F2 pressed at the terminal, then a clocking with no key
        Dim Log = Function(id As Integer, h As Integer, key As String) $"{{""id"":{id},""event_type"":""Recognition"",""timestamp"":""2026-01-02T{h:00}:00:00"",""user_uuid"":""{u}""{key}}}"
        Dim addr = Terminal($"{{""logs"":[{Log(1, 8, ",""key"":""f1""")},{Log(2, 17, ",""key"":""f2""")},{Log(3, 19, "")}]}}", p)
        Try
            Dim d = NewDevice(ts_devices.iRIS170, addr)
            Dim f = Connected(d)
            ' The terminal is set up as a time clock first, answered Yes, and only then are all
            ' its records downloaded.
            Boxes(Sub() Click(f, "CMI_Init"))
            Boxes(Sub() Click(f, "TermScaricaRecTutte"))
            Close(f)
        Finally
            p.Kill()
        End Try
        ' Ordered by time, the F1 clocking at 08 must give 0, the F2 one at 17 gives 1 and the
        ' keyless one at 19 gives 4.
        Assert.Equal({"0", "1", "4"}, ToolKit.mysql.FillDT("SELECT logAction FROM ts_records WHERE idUser = @u ORDER BY logTime", u).Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString))
    End Sub

    <Fact>
    Public Sub iris_terminal_is_set_as_a_time_clock_and_the_hidden_interface_and_push_set_ups_reach_it()
        Dim d = NewDevice(ts_devices.iRIS170)
        Dim f = Connected(d)
        Dim cmi = devices_shared.CMI_Client
        ' Read returns the values in this key order, so the expected arrays below follow it.
        Dim keys = {"ta.enable", "ta.manual", "tamode.mode", "takey.f1", "takey.f2", "takey.f3", "takey.f4", "takey.f5"}
        Dim Read = Function() keys.Select(Function(k) cmi.GetConfigInt("launcher.auth." & k)).ToArray()
        ' Setting f2 to 9 beforehand shows that the No answer leaves the terminal's configuration
        ' unchanged.
        cmi.SetConfigInt("launcher.auth.takey.f2", 9)
        Boxes(Sub() Click(f, "CMI_Init"), DialogResult.No)
        Assert.Equal(9, cmi.GetConfigInt("launcher.auth.takey.f2"))
        ' Yes: no message, the keys set
        Assert.Single(Boxes(Sub() Click(f, "CMI_Init")))
        ' In key order: ta.enable, ta.manual and tamode.mode must be 1, takey.f1 must be 0 and
        ' takey.f2 to takey.f5 must be 5.
        Assert.Equal({1, 1, 1, 0, 1, 5, 5, 5}, Read())

        ' the hidden buttons, as the code has them
        Assert.Equal({"INTERFACE setup ... success"}, Boxes(Sub() Click(f, "CMI_Dev_Init_Interface")))
        ' Skip(3) leaves the five takey values, which the interface set-up sets to 5 from f1 to
        ' f5.
        Assert.Equal({5, 5, 5, 5, 5}, Read().Skip(3))
        Assert.Equal({"PUSH setup ... success"}, Boxes(Sub() Click(f, "CMI_Dev_Init_Push")))
        Assert.Equal(1, cmi.GetConfigInt("launcher.network.server.useserver"))
        ' The push set-up must leave the server's port and commute path as these strings.
        Assert.Equal({"9998", "/iris-api/commute/"}, {"port", "commuteuri"}.Select(Function(k) cmi.GetConfigString("launcher.network.server." & k)))
        Close(f)
    End Sub
End Class
