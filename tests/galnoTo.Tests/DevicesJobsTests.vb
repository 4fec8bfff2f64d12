Imports CModule
Imports CModule.Devices
Imports tscore

''' <summary>
''' The devices page (frmDevices) and the connected-device dialog (frmDevice and its dialogs), on the
''' tests' database and the device stand-ins (ZK, AV, AVCom, CV, the iris terminal).
''' </summary>
<Collection("App")>
Public Class DevicesJobsTests
    Private Shared port As Integer = 43100
    Private Shared ReadOnly Records As String = Path.Combine(Path.GetTempPath(), "galnoto_records_" & Guid.NewGuid().ToString("N"))

    Public Sub New(app As AppFixture)
        tsglobal.Iapp = mdlComune.APP
        If devices_shared.devices_names.Count = 0 Then mdlComune.popola_Dictionary() ' as the start-up does
        If devices_shared.ZK Is Nothing Then
            devices_shared.init_devices_sockets()
            devices_shared.thZK?.Join()
        End If
    End Sub

    ''' <summary>A device registered in the database on a new stand-in port, with clockings of users 101 and 102 in the stand-in's file.</summary>
    Private Shared Function NewDevice(type As ts_devices, Optional conn As ts_connection_mode = ts_connection_mode.lan) As IA_Device
        port += 1
        Dim card = Function(u As Integer) If(devices_shared.devList_CV.Contains(type), u.ToString("X8"), u.ToString)
        ' the database keeps one clocking of a user at a time: each device's clockings at their own times
        Dim at = New Date(2020, 1, 1).AddHours(port)
        ' a stand-in reads its file when the terminal is first connected: one file a device
        Dim file = Records & port
        IO.File.WriteAllLines(file, {$"{card(101)},{at:yyyy-MM-dd HH:mm:ss}", $"{card(102)},{at.AddMinutes(1):yyyy-MM-dd HH:mm:ss}", "# a comment"})
        ' only the family's own variable, so devices of other families keep theirs
        Dim family = If(devices_shared.devList_ZK.Contains(type), "ZK", If(devices_shared.devList_AV.Contains(type), "AV", If(devices_shared.devList_AVCom.Contains(type), "AVCOM", "CV")))
        Environment.SetEnvironmentVariable(family & "_STANDIN_RECORDS", file)
        Dim id = ToolKit.mysql.Execute_ReturnInsert("INSERT INTO ts_devices (devNum, devName, devType, connType, addr, port) VALUES (@n, @name, @t, @c, @a, @p)",
                                                    port, type.ToString, CInt(type), CInt(conn), "127.0.0.1", port)
        Return TS_Device.FromID(id)
    End Function

    Private Shared Function Clockings(d As IA_Device) As String
        Return String.Join(",", ToolKit.mysql.FillDT("SELECT idUser FROM ts_records WHERE deviceNum = @d ORDER BY idUser", d.devNum).Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString))
    End Function

    <Fact>
    Public Sub clockings_are_downloaded_from_each_family_then_cleared_on_the_device()
        For Each t In {ts_devices.i980, ts_devices.M6P, ts_devices.i910, ts_devices.M4XP, ts_devices.M3}
            Dim d = NewDevice(t)
            Dim f = Connected(d)
            Dim said = Boxes(Sub() Click(f, "TermScaricaRecTutte"))
            ' a CV clocking carries a card, which no user of the database holds here
            Assert.Equal(If(t = ts_devices.M3, "0,0", "101,102"), Clockings(d))
            Assert.Contains("Nuove registrazione acquisite :  2 ", said.Single())
            ' again: nothing new
            Assert.Contains(":  0 ", Boxes(Sub() Click(f, "TermScaricaRecTutte")).Single())

            ' No keeps them, Yes clears them
            Boxes(Sub() Click(f, "TermCancRec"), DialogResult.No)
            Assert.Equal("2", AppFixture.Find(Of Label)(f, "labRec").Text)
            Dim asked = Boxes(Sub() Click(f, "TermCancRec"))
            Assert.Equal("0", AppFixture.Find(Of Label)(f, "labRec").Text)
            ' one confirmation, one question with the count, nothing after the clearing
            Assert.Equal({"L'operazione cancellerà tutte le registrazioni presenti sul marcatempo", "Record in memoria: 2"}, asked.Select(Function(s) s.Split({vbCr, vbLf}, StringSplitOptions.None)(0)))
            Close(f)
        Next
    End Sub

    <Fact>
    Public Sub clockings_are_downloaded_from_all_the_devices_given()
        Dim devs As New List(Of IA_Device) From {NewDevice(ts_devices.i985), NewDevice(ts_devices.M6XP)}
        Using f As New galnoTo.frmDeviceSync(devs, ESyncAction.DownloadData)
            f.Show()
            WaitFor(Function() AppFixture.Find(Of Button)(f, "Bu_Stop").Text = "Chiudi", 60)
        End Using
        Assert.Equal({"101,102", "101,102"}, devs.Select(Function(d) Clockings(d)))
    End Sub
End Class
