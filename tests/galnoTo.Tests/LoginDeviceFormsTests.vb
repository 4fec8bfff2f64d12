Imports System.Net
Imports CModule
Imports CModule.Devices
Imports tscore

''' <summary>
''' The start-up licence check (frmAvvio), the log-in (frmLogin, frmPassword), and the device dialogs
''' for its users (frmDevice_utenti) and ZK access groups (frmDevice_ZK_TZ), on the tests' database
''' and the ZK stand-in.
''' </summary>
<Collection("App")>
Public Class LoginDeviceFormsTests
    Private Shared port As Integer = 42100

    ''' <summary>
    ''' The constructor only exists to take the "App" collection fixture, which xUnit hands in
    ''' through the constructor; nothing from it is kept.
    ''' </summary>
    Public Sub New(app As AppFixture)
    End Sub

    ''' <summary>The services stand-in: answers check_my_license with answer, until disposed.</summary>
    Private Function Services(answer As String) As IDisposable
        ' Moving to a new port before binding keeps this listener off the prefix of one from an
        ' earlier Using block.
        port += 1
        Dim l As New HttpListener
        l.Prefixes.Add($"http://127.0.0.1:{port}/")
        l.Start()
        ' The background thread answers one request at a time. Once the listener is disposed,
        ' GetContext throws, and the empty Catch ends the thread. IsBackground stops it from
        ' keeping the test process alive.
        Dim th As New Threading.Thread(Sub()
                                           Try
                                               Do
                                                   Dim ctx = l.GetContext()
                                                   ' The query parameter o decides the answer: only
                                                   ' check_my_license gets the text passed in, and
                                                   ' every other operation gets a fixed zero value.
                                                   Dim b = Text.Encoding.UTF8.GetBytes(If(ctx.Request.QueryString("o") = "check_my_license", answer, "<val>0</val>"))
                                                   ctx.Response.OutputStream.Write(b, 0, b.Length)
                                                   ctx.Response.Close()
                                               Loop
                                           Catch
                                           End Try
                                       End Sub) With {.IsBackground = True}
        th.Start()
        mdlCloud.ts_WebServices = $"http://127.0.0.1:{port}/services"
        ' The listener is handed back as the IDisposable, so End Using stops it and the serving
        ' thread exits.
        Return l
    End Function

    Private Shared Function Avvio(validate As Boolean) As String
        ' WEBTOKEN is cleared first, so the value returned comes only from this run of frmAvvio.
        mdlCloud.WEBTOKEN = ""
        Using f As New galnoTo.frmAvvio With {.validate_token = validate, .validate_token_string = "123456123456789012", .skipUpdate = True}
            ' The start-up dialog has to close with OK whatever the services say; the test judges
            ' the outcome only by what it leaves in WEBTOKEN.
            Assert.Equal(DialogResult.OK, f.ShowDialog())
        End Using
        Return mdlCloud.WEBTOKEN
    End Function

    <Fact>
    Public Sub Start_up_check_keeps_the_services_answer_on_the_token_refused_confirmed_or_none()
        ' The cases traced are: an answer of 0 with validation gives "0"; without validation the
        ' token stays ""; an answer of 1 keeps the token string passed in; and with no listener at
        ' all the result is "!".
        Try
            Using Services("<val>0</val>")
                Assert.Equal("0", Avvio(True))
                Assert.Equal("", Avvio(False))
            End Using
            Using Services("<val>1</val>")
                Assert.Equal("123456123456789012", Avvio(True))
            End Using
            ' nothing listens: no answer
            Assert.Equal("!", Avvio(True))
        Finally
            ' Static state is reset, so later tests don't call a port that nothing listens on any
            ' more.
            mdlCloud.ts_WebServices = Nothing
            mdlCloud.WEBTOKEN = ""
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmPassword in check mode, types the text and clicks ok. As the tests show, the result
    ''' is OK on a match and Retry on a mismatch; numTry feeds the attempt label.
    ''' </summary>
    Private Shared Function Check(p As TS_Profile, typed As String, Optional numTry As Integer = 1) As DialogResult
        Using f As New galnoTo.frmPassword With {.profile = p, .numTry = numTry}
            f.Show()
            AppFixture.Find(Of TextBox)(f, "txPassword").Text = typed
            AppFixture.Find(Of Button)(f, "ok").PerformClick()
            ' DialogResult is read inside the Using, before the form is disposed.
            Return f.DialogResult
        End Using
    End Function

    ''' <summary>Operazione 1: the hash frmProfiles saves, or Nothing while the dialog stays open.</summary>
    Private Shared Function SetPwd(p As TS_Profile, pwd As String, confirm As String) As String
        ' creating_profile is set only when there is no profile, the case where the hash is made
        ' before the profile has been saved.
        Using f As New galnoTo.frmPassword With {.Operazione = 1, .profile = p, .creating_profile = p Is Nothing}
            f.Show()
            AppFixture.Find(Of TextBox)(f, "txPassword").Text = pwd
            AppFixture.Find(Of TextBox)(f, "txConferma").Text = confirm
            AppFixture.Find(Of Button)(f, "ok").PerformClick()
            ' On a mismatch the dialog stays open with no OK result, so Nothing comes back instead
            ' of a hash.
            Return If(f.DialogResult = DialogResult.OK, f.storedPW, Nothing)
        End Using
    End Function

    <Fact>
    Public Sub Log_in_picks_a_profile_and_takes_only_the_password_its_stored_hash_was_made_from()
        ' The hash is made for a new profile, before any id exists.
        Dim hash = SetPwd(Nothing, "segreta", "segreta")
        ' The port in the name helps keep it distinct, so the Single lookup in the log-in list
        ' finds exactly one item.
        Dim p As New TS_Profile(0) With {.name = "Operatore " & port, .plevel = 3, .email = "op@example.com", .dept = 1, .md5psw = hash}
        Using cn = ToolKit.mysql.NewCN(True)
            Assert.True(p.Save(cn))
        End Using
        ' the hash of a new profile is made with the id it was saved under
        Assert.Equal(mdlComune.CryptProfPwdMD5(p.id, "segreta"), hash)

        ' The profile list is loaded after the save, so the new profile is in it. p is then
        ' replaced with Selected_profile, so the password check runs on the profile as the log-in
        ' form returned it.
        Using f As New galnoTo.frmLogin With {.profiles = mdlTS.GetAllProfiles(True)}
            f.Show()
            Dim lv = AppFixture.Find(Of ListView)(f, "lvProfili")
            lv.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = p.name).Selected = True
            AppFixture.Find(Of Button)(f, "ok").PerformClick()
            Assert.Equal(DialogResult.OK, f.DialogResult)
            p = f.Selected_profile
        End Using

        Assert.Equal(DialogResult.OK, Check(p, "segreta"))
        ' Changing only the case is rejected, so the comparison is case-sensitive.
        Assert.Equal(DialogResult.Retry, Check(p, "Segreta"))
        Using f As New galnoTo.frmPassword With {.profile = p, .numTry = 2}
            f.Show()
            ' numTry 2 is shown as attempt 2 of 3.
            Assert.Equal("Password errata - tentativo 2 di 3", AppFixture.Find(Of Label)(f, "labTentativo").Text)
        End Using
    End Sub

    <Fact>
    Public Sub Password_set_needs_the_same_text_twice_and_profile_0_keeps_its_hash_in_the_application_password()
        ' The id is set in memory only, with no save, so the expected hash uses id 5.
        Dim p5 As New TS_Profile(0) With {.id = 5}
        Assert.Null(SetPwd(p5, "uno", "due"))
        Assert.Equal(mdlComune.CryptProfPwdMD5(5, "uno"), SetPwd(p5, "uno", "uno"))
        ' For a non-zero id, even an empty password is hashed with the id.
        Assert.Equal(mdlComune.CryptProfPwdMD5(5, ""), SetPwd(p5, "", ""))

        Dim admin As New TS_Profile(0)
        ' For profile 0, an empty password gives an empty string rather than a hash.
        Assert.Equal("", SetPwd(admin, "", ""))
        Dim saved = mdlComune.APP.Password
        Try
            ' The hash for profile 0 goes through ToSecure into the application password, which
            ' Check then accepts for "root" and refuses for an empty entry; Finally restores the
            ' previous value.
            mdlComune.APP.Password = mdlComune.ToSecure(SetPwd(admin, "root", "root"))
            Assert.Equal(DialogResult.OK, Check(admin, "root"))
            Assert.Equal(DialogResult.Retry, Check(admin, ""))
        Finally
            mdlComune.APP.Password = saved
        End Try
    End Sub

    <Fact>
    Public Sub SQL_console_password_lets_through_only_its_text_and_Annulla_drops_the_operation()
        Using f As New galnoTo.FormPassword With {.Pw = "scrity"}
            f.Show()
            AppFixture.Find(Of TextBox)(f, "txPassword").Text = "scrity"
            AppFixture.Find(Of Button)(f, "ok").PerformClick()
            Assert.Equal(DialogResult.OK, f.DialogResult)
        End Using
        Using f As New galnoTo.FormPassword With {.Pw = "scrity"}
            f.Show()
            AppFixture.Find(Of Button)(f, "annulla").PerformClick()
            ' Annulla closes with Ignore, not Cancel.
            Assert.Equal(DialogResult.Ignore, f.DialogResult)
        End Using
    End Sub

    <Fact>
    Public Sub SmartExport_dialog_runs_the_export_and_shows_the_file_written()
        ' A folder with a unique name per run; Finally deletes it along with everything in it.
        Dim dir = Path.Combine(Path.GetTempPath(), "se_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Try
            ' A fresh department gives the export a subject of its own.
            Dim dept = ToolKit.mysql.Execute_ReturnInsert("INSERT INTO ts_depts (deptName, idUpDept) VALUES ('Export', 1)")
            Dim se As New SmartExportManager With {.Subject = mdlComune.NewIUserDept(UserDeptType.dept, dept, 0), .DateStart = #3/1/2024#, .DateEnd = #3/31/2024#}
            se.ExportFileSettings.FileFolder = dir
            Using f As New galnoTo.frmSmartExport_Dialog
                f.SE_Proc = New SmartExport_Process(se, SmartExport_Process.SE_mode.Normal, f)
                f.Show()
                Dim stato = AppFixture.Find(Of Label)(f, "labStato")
                Dim t = Stopwatch.StartNew()
                ' The loop pumps messages so the form's status updates get processed. It stops at
                ' the first "Esportazione: " status or after 20 seconds, and either way the next
                ' assert demands the completed status.
                Do Until stato.Text.StartsWith("Esportazione: ") OrElse t.ElapsedMilliseconds > 20000
                    Application.DoEvents()
                    Threading.Thread.Sleep(20)
                Loop
                Assert.Equal("Esportazione: Completata", stato.Text)
                Assert.True(File.Exists(f.SE_Proc.OutputFile))
                ' The file label's text has to begin with the path of the file that was written.
                Assert.StartsWith(f.SE_Proc.OutputFile, AppFixture.Find(Of Label)(f, "labFile").Text)
                ' Once the export is done, the interrupt button closes the dialog with OK.
                AppFixture.Find(Of Button)(f, "bu_interrompi").PerformClick()
                Assert.Equal(DialogResult.OK, f.DialogResult)
            End Using
        Finally
            Directory.Delete(dir, True)
        End Try
    End Sub

    ''' <summary>A ZK terminal on the stand-in.</summary>
    Private Shared Function ZkDevice() As IA_Device
        tsglobal.Iapp = mdlComune.APP
        ' The device sockets are set up once per process. Join waits for the thZK thread to finish
        ' before any device is created.
        If devices_shared.ZK Is Nothing Then
            devices_shared.init_devices_sockets()
            devices_shared.thZK.Join()
        End If
        port += 1
        Dim id = ToolKit.mysql.Execute_ReturnInsert("INSERT INTO ts_devices (devNum, devName, devType, connType, addr, port) VALUES (@n, @name, @t, @c, @a, @p)",
                                                    port Mod 200, "zk", CInt(ts_devices.i980), CInt(ts_connection_mode.lan), "127.0.0.1", port)
        Dim d = TS_Device.FromID(id)
        ' as frmDevice's connection leaves it: connected, its info read
        Assert.True(d.Connect(False, False))
        Assert.True(d.GetInfo())
        Return d
    End Function

    Private Shared Function Associations(d As IA_Device) As String
        ' Each association becomes "targetId:targetType", joined by commas in ada_id order, so the
        ' tests check both which rows exist and the order they were added.
        Return String.Join(",", ToolKit.mysql.FillDT("SELECT ada_target_id, ada_target_type FROM ts_areadev_associations WHERE ada_areadev_id = @d AND ada_areadev_type = @t ORDER BY ada_id", d.idDevice, CInt(AreaTreeObjectType.device)).Rows.Cast(Of DataRow).Select(Function(r) $"{r(0)}:{r(1)}"))
    End Function

    <Fact>
    Public Sub Device_users_are_sent_downloaded_and_deleted_and_the_device_keeps_the_association()
        Dim d = ZkDevice()
        ' The user number comes from the port, so port 42105 gives 7105.
        Dim nUser = 7000 + port Mod 1000
        ' id is the ts_users row id, which is a different number from the user number nUser.
        Dim id = ToolKit.mysql.Execute_ReturnInsert("INSERT INTO ts_users (idUser, idDept, Name_Last, Name_First, Enabled) VALUES (@u, 1, 'Verdi', 'Anna', 1)", nUser)
        Using f As New galnoTo.frmDevice_utenti(d)
            f.Show()
            ' Lets the form finish loading its database and terminal lists before items are
            ' picked.
            Application.DoEvents()
            Dim lvDb = AppFixture.Find(Of ListView)(f, "lvDatabase"), lvDev = AppFixture.Find(Of ListView)(f, "lvTerminale")
            lvDb.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = nUser.ToString).Selected = True
            AppFixture.Find(Of Button)(f, "bu_invia").PerformClick()
            ' A stop flag for the device calls, left False.
            Dim cancel = False
            Assert.Contains(nUser, d.GetUsers(cancel).Select(Function(u) u.idUser))
            Assert.Equal($"{id}:{CInt(AssociationType.User)}", Associations(d)) ' associations hold ts_users.id
            Assert.Equal(1, CInt(ToolKit.mysql.Scalar("SELECT COUNT(*) FROM ts_devices_users WHERE idDevice = @d AND nUser = @u", d.idDevice, nUser)))
            Assert.True(f.associations_changed)

            ' a user only on the device is written into the database and authorised on the device
            Dim onlyDev = nUser + 1
            ' This user is written straight to the device, so it exists only there.
            d.SetUsers(New List(Of CTS_User) From {New CTS_User With {.idUser = onlyDev, .Username = "Bruno"}}, cancel)
            ' The refresh reloads the terminal list, so the new user can be selected.
            AppFixture.Find(Of Button)(f, "bu_aggiorna").PerformClick()
            lvDev.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = onlyDev.ToString).Selected = True
            ' The download creates the user in department 1 and appends its association after the
            ' existing one.
            AppFixture.Find(Of Button)(f, "bu_scarica").PerformClick()
            Dim idOnlyDev = CInt(ToolKit.mysql.Scalar("SELECT id FROM ts_users WHERE idUser = @u AND idDept = 1", onlyDev))
            Assert.Equal($"{id}:{CInt(AssociationType.User)},{idOnlyDev}:{CInt(AssociationType.User)}", Associations(d))

            ' deleting asks first; Sì deletes it and excludes the user from the device
            lvDev.SelectedItems.Clear()
            lvDev.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = nUser.ToString).Selected = True
            ' The confirmation box blocks inside PerformClick. This Timer ticks on the UI thread
            ' during that modal loop, finds the visible MessageBoxForm and answers Yes, and it
            ' stops after answering once.
            Using tm As New Timer With {.Interval = 100}
                AddHandler tm.Tick, Sub()
                                        Dim box = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso x.GetType().Name = "MessageBoxForm")
                                        If box Is Nothing Then Return
                                        tm.Stop()
                                        box.DialogResult = DialogResult.Yes
                                    End Sub
                tm.Start()
                AppFixture.Find(Of Button)(f, "bu_elimina").PerformClick()
            End Using
            Assert.DoesNotContain(nUser, d.GetUsers(cancel).Select(Function(u) u.idUser))
            ' The deleted user's User association is removed and an ExclUser one is appended after
            ' the downloaded user's.
            Assert.Equal($"{idOnlyDev}:{CInt(AssociationType.User)},{id}:{CInt(AssociationType.ExclUser)}", Associations(d))
            Assert.Equal(0, CInt(ToolKit.mysql.Scalar("SELECT COUNT(*) FROM ts_devices_users WHERE idDevice = @d AND nUser = @u", d.idDevice, nUser)))
        End Using
        d.Disconnect()
    End Sub

    <Fact>
    Public Sub ZK_access_group_time_zones_and_users_groups_are_written_to_the_device_and_read_back()
        Dim d = ZkDevice()
        Dim stopCmd = False
        d.SetUsers(New List(Of CTS_User) From {New CTS_User With {.idUser = 41, .Nome = "Anna"}}, stopCmd)
        Using f As New galnoTo.frmDevice_ZK_TZ
            ' The device is put into the form's field before Show, so loading the form reads from
            ' this terminal.
            AppFixture.SetField(f, "device", d)
            f.Show()
            Application.DoEvents()
            ' Group 3 is given time zones 4 and 9, with holidays on, and then saved to the device.
            AppFixture.Find(Of NumericUpDown)(f, "nudGruppo").Value = 3
            AppFixture.Find(Of NumericUpDown)(f, "nudTZ1").Value = 4
            AppFixture.Find(Of NumericUpDown)(f, "nudTZ2").Value = 9
            AppFixture.Find(Of CheckBox)(f, "ckFestivi").Checked = True
            AppFixture.Find(Of Button)(f, "bu_salva").PerformClick()
            ' Switching to group 1 reloads it and shows 0. Switching back re-reads group 3: 4, 9,
            ' 0 for the unset third zone, and holidays checked.
            AppFixture.Find(Of NumericUpDown)(f, "nudGruppo").Value = 1
            Assert.Equal(0D, AppFixture.Find(Of NumericUpDown)(f, "nudTZ1").Value)
            AppFixture.Find(Of NumericUpDown)(f, "nudGruppo").Value = 3
            Assert.Equal({4D, 9D, 0D}, {"nudTZ1", "nudTZ2", "nudTZ3"}.Select(Function(n) AppFixture.Find(Of NumericUpDown)(f, n).Value))
            Assert.True(AppFixture.Find(Of CheckBox)(f, "ckFestivi").Checked)

            ' User 41, the only user put on the device, is assigned group 3 and then read back;
            ' sub-items 0 and 2 hold its number and its group.
            AppFixture.Find(Of ListView)(f, "lvUtenti").Items(0).Selected = True
            AppFixture.Find(Of NumericUpDown)(f, "nudUtenteGruppo").Value = 3
            AppFixture.Find(Of Button)(f, "bu_assegna").PerformClick()
            AppFixture.Find(Of Button)(f, "bu_leggi").PerformClick()
            Assert.Equal({"41", "3"}, {0, 2}.Select(Function(i) AppFixture.Find(Of ListView)(f, "lvUtenti").Items(0).SubItems(i).Text))
        End Using
        ' Closes the connection ZkDevice opened.
        d.Disconnect()
    End Sub
End Class
