Imports CModule
Imports CModule.Devices
Imports tscore

''' <summary>
''' The USB-disk dialogs (frmUdisk_Zk, frmUdisk_AV, frmUsersList) with files made here in the formats
''' their code reads, and the QR-Card dialog (frmDevice_QVisio_QR) in the free trial (Demo).
''' </summary>
<Collection("App")>
Public Class UdiskQrJobsTests
    Implements IDisposable
    ''' <summary>
    ''' Each test gets its own temporary folder name at random, so parallel runs or leftovers from
    ''' an earlier run never share files with this one.
    ''' </summary>
    Private Shared ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "galnoto_udisk_" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Counter for the devNum of the devices the tests register. It is shared by every test in the
    ''' class, so each new device gets a number not used before in this run.
    ''' </summary>
    Private Shared num As Integer = 44600

    ''' <summary>
    ''' Every test runs with the free trial on. Dispose sets it off again and removes the folder, so
    ''' the next test's constructor starts from an empty folder.
    ''' </summary>
    Public Sub New(app As AppFixture)
        ' tsglobal.Iapp is pointed at the same object as mdlComune.APP, so the Demo flag set below
        ' is seen through both.
        tsglobal.Iapp = mdlComune.APP
        mdlComune.APP.Demo = True ' the program's free trial
        Directory.CreateDirectory(Dir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mdlComune.APP.Demo = False
        Directory.Delete(Dir, True)
    End Sub

    ''' <summary>A USB-disk device of the given type registered in the database.</summary>
    Private Shared Function NewDevice(type As ts_devices) As IA_Device
        ' Incremented before the insert, so the first device of a run gets devNum 44601.
        num += 1
        ' The values fill @n, @name, @t and @c in that order. The device type goes in both as its
        ' name and as its number, and the connection is always the USB-disk one.
        Dim id = ToolKit.mysql.Execute_ReturnInsert("INSERT INTO ts_devices (devNum, devName, devType, connType, addr, port) VALUES (@n, @name, @t, @c, '', 0)",
                                                    num, type.ToString, CInt(type), CInt(ts_connection_mode.USB_Disk_Pendrive))
        Return TS_Device.FromID(id)
    End Function

    ''' <summary>Runs act: message boxes are answered Yes/OK (or the button named answer), file dialogs given file; returns the boxes' texts.</summary>
    Private Shared Function Boxes(act As Action, Optional file As String = Nothing, Optional answer As String = Nothing) As List(Of String)
        Dim seen As New List(Of String)
        Using tm As New Timer With {.Interval = 100}
            AddHandler tm.Tick, Sub()
                                    ' The visible forms are copied to a list first, because
                                    ' clicking a box closes it and changes Application.OpenForms
                                    ' while it is being walked.
                                    For Each box In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible).ToList()
                                        ' Boxes and file dialogs are recognised by type name only.
                                        ' Any other visible form is left alone.
                                        If box.GetType().Name = "MessageBoxForm" Then
                                            seen.Add(MessageText(box))
                                            ' Mono's box buttons carry no DialogResult: Yes/OK come first
                                            Dim bs = box.Controls.OfType(Of Button)().OrderBy(Function(x) x.Left)
                                            ' The ampersand is stripped before comparing, so
                                            ' answer "No" picks a button captioned "&No". When
                                            ' answer is Nothing, or no caption matches, the
                                            ' leftmost button is pressed.
                                            Dim b = If(bs.FirstOrDefault(Function(x) x.Text.Replace("&", "") = answer), bs.First())
                                            b.PerformClick()
                                        ElseIf box.GetType().Name = "DialogForm" Then
                                            AnswerFileDialog(box, file)
                                        End If
                                    Next
                                End Sub
            tm.Start()
            ' act runs on the UI thread. The timer's ticks come only from the message loop, so
            ' boxes opened modally inside act are answered while act is still waiting for them.
            act()
        End Using
        ' Texts are in the order the boxes were seen. A box that stays open across ticks is
        ' answered on its first tick and then closes.
        Return seen
    End Function

    Private Shared Function Rows(sql As String, ParamArray p As Object()) As String
        ' Columns are joined with "," and rows with ";". A NULL becomes an empty field, so an
        ' empty password reads "654321,,False".
        Return String.Join(";", ToolKit.mysql.FillDT(sql, p).Rows.Cast(Of DataRow).Select(Function(r) String.Join(",", r.ItemArray)))
    End Function

    ''' <summary>
    ''' A ZK user.dat: 72 bytes a user: index (2, low byte first), privilege (1), password (8), name (24),
    ''' card (4, low byte first), group (1), time zones (8), user number as text (24).
    ''' </summary>
    Private Shared Function UserDat(ParamArray users As (pin As String, name As String, card As Integer, priv As Byte, pwd As String)()) As Byte()
        ' The buffer starts zeroed. Fields not written below (the index's high byte and the time
        ' zones) stay 0, and shorter texts are padded with NUL bytes.
        Dim b(users.Length * 72 - 1) As Byte
        For i = 0 To users.Length - 1
            Dim u = users(i), o = i * 72
            ' The index is one-based and only its low byte is written. The group byte is always 1.
            b(o) = CByte(i + 1) : b(o + 2) = u.priv : b(o + 39) = 1
            Text.Encoding.ASCII.GetBytes(u.pwd).CopyTo(b, o + 3)
            Text.Encoding.ASCII.GetBytes(u.name).CopyTo(b, o + 11)
            ' BitConverter writes the card in the machine's byte order, which is low byte first on
            ' the little-endian hosts the stated layout assumes.
            BitConverter.GetBytes(u.card).CopyTo(b, o + 35)
            Text.Encoding.ASCII.GetBytes(u.pin).CopyTo(b, o + 48)
        Next
        Return b
    End Function

    <Fact>
    Public Sub clockings_of_a_ZK_attlog_file_are_imported()
        ' The clockings are stored against this newly registered i980 device.
        Dim d = NewDevice(ts_devices.i980)
        ' n_attlog.dat: user, time, terminal, state, verify mode, work code; a bad time is skipped, a line without CR LF never read
        Dim file = Path.Combine(Dir, "1_attlog.dat")
        IO.File.WriteAllText(file, "   7101" & vbTab & "2026-03-02 08:00:00" & vbTab & "1" & vbTab & "0" & vbTab & "1" & vbTab & "0" & vbCrLf &
                                   "   7102" & vbTab & "2026-03-02 17:30:00" & vbTab & "1" & vbTab & "1" & vbTab & "1" & vbTab & "3" & vbCrLf &
                                   "   7103" & vbTab & "2026-13-45 99:00:00" & vbTab & "1" & vbTab & "0" & vbTab & "1" & vbTab & "0" & vbCrLf &
                                   "   7104" & vbTab & "2026-03-02 09:00:00" & vbTab & "1" & vbTab & "0")
        Using f As New galnoTo.frmUdisk_Zk
            AppFixture.SetField(f, "device", d)
            f.Show()
            Boxes(Sub() Click(f, "ApriReg"), file:=file)
            ' Three lines end in CR LF, including the one with the impossible time. They are
            ' listed and selected; the unterminated 7104 line is not listed.
            Assert.Equal(3, AppFixture.Find(Of ListView)(f, "listReg_usb").SelectedItems.Count)
            Boxes(Sub() Click(f, "ImportaReg"))
            ' Of the three listed lines, only two are stored. 7103's time cannot become a date.
            Assert.Contains("nuove registrazioni memorizzate: 2", AppFixture.Find(Of TextBox)(f, "textLogs").Text)
        End Using
        ' logAction and logCode come from the file's state and work-code columns. For example,
        ' 7102 has state 1 and work code 3, giving "1,3".
        Assert.Equal("7101,2026-03-02 08:00:00,0,0;7102,2026-03-02 17:30:00,1,3",
                     Rows("SELECT idUser, DATE_FORMAT(logTime, '%Y-%m-%d %H:%i:%s'), logAction, logCode FROM ts_records WHERE idUser BETWEEN 7101 AND 7104 ORDER BY idUser"))
    End Sub

    <Fact>
    Public Sub clockings_of_an_AV_KQ_file_are_imported()
        Dim d = NewDevice(ts_devices.M6P)
        ' .KQ: record count (3 bytes), then 14 bytes a clocking: user (5), seconds from 2000-01-01 (4),
        ' backup code (1), direction (1), work code (3), all most significant byte first
        Dim kq = Function(n As Integer, rs As (user As Long, at As Date, dir As Byte, code As Integer)())
                     ' The count is a three-byte big-endian number with only its last byte set, so
                     ' n can be at most 255 here.
                     Dim b As New List(Of Byte) From {0, 0, CByte(n)}
                     For Each r In rs
                         ' Whole seconds since 2000-01-01. For example, 2000-01-02 00:00 gives
                         ' 86400.
                         Dim s = CInt((r.at - New Date(2000, 1, 1)).TotalSeconds)
                         ' The Long's eight little-endian bytes are cut to the low five and then
                         ' reversed. Five bytes hold up to 2^40 - 1, so 5000000000 still fits.
                         b.AddRange(BitConverter.GetBytes(r.user).Take(5).Reverse())
                         b.AddRange(BitConverter.GetBytes(s).Reverse())
                         ' Backup code 0, then the direction byte from the record.
                         b.Add(0) : b.Add(r.dir)
                         ' The work code's low three bytes, most significant first. For example,
                         ' 70000 is 0x011170, written as 01 11 70.
                         b.AddRange(BitConverter.GetBytes(r.code).Take(3).Reverse())
                     Next
                     Return b.ToArray()
                 End Function
        ' a user ID past Integer.MaxValue is left out, and the others are imported
        Dim recs = {(7201L, #2026-03-03 08:00:00#, CByte(&H80), 0), (7202L, #2026-03-03 17:00:00#, CByte(1), 70000), (5000000000L, #2026-03-03 18:00:00#, CByte(1), 0)}
        Dim good = Path.Combine(Dir, "good.KQ"), bad = Path.Combine(Dir, "bad.KQ")
        IO.File.WriteAllBytes(good, kq(3, recs))
        ' This file claims four records but holds three: 3 + 3 × 14 = 45 bytes instead of 59.
        IO.File.WriteAllBytes(bad, kq(4, recs))
        Using f As New galnoTo.frmUdisk_AV
            AppFixture.SetField(f, "device", d)
            f.Show()
            Dim grid = AppFixture.Find(Of DataGridView)(f, "DGV_DownReg")
            ' a count that is not the file's leaves the grid as it was
            Boxes(Sub() Click(f, "ApriReg"), file:=bad)
            ' The mismatched count leaves the grid empty, as it was before.
            Assert.Equal(0, grid.Rows.Count)
            Boxes(Sub() Click(f, "ApriReg"), file:=good)
            ' The out-of-range user is still listed and selected here. It is dropped only on
            ' import, as the query below shows.
            Assert.Equal(3, grid.SelectedRows.Count)
            ' Row 1 is 7202, whose direction byte 1 is shown as an exit.
            Assert.Equal("Uscita", grid.Rows(1).Cells("AzioneCol").Value)
            Boxes(Sub() Click(f, "ImportaReg"))
            ' The import button is enabled again once the import has finished.
            Assert.True(AppFixture.Find(Of Button)(f, "ImportaReg").Enabled)
        End Using
        ' Only 7201 and 7202 are stored for this device, and 7202's three-byte work code comes
        ' back whole as 70000.
        Assert.Equal("7201,2026-03-03 08:00:00,0,0;7202,2026-03-03 17:00:00,1,70000",
                     Rows("SELECT idUser, DATE_FORMAT(logTime, '%Y-%m-%d %H:%i:%s'), logAction, logCode FROM ts_records WHERE deviceNum = @d ORDER BY idUser", d.devNum))
    End Sub

    <Fact>
    Public Sub users_of_a_ZK_user_file_are_imported()
        ' The users file is read against an i985 device.
        Dim d = NewDevice(ts_devices.i985)
        ' 7302 is known: his surname stays, his terminal name and card come from the file
        ToolKit.mysql.Execute("INSERT INTO ts_users (idUser, Username, Name_Last, Card) VALUES (7302, 'old', 'Neri', '5')")
        Dim file = Path.Combine(Dir, "user.dat"), bad = Path.Combine(Dir, "bad.dat")
        ' 7301 has privilege 14 and password "1234". 7302 has privilege 0 and no password.
        IO.File.WriteAllBytes(file, UserDat(("7301", "Verdi", 123456, 14, "1234"), ("7302", "Neri A", 654321, 0, "")))
        ' 100 zero bytes: not a whole number of 72-byte records. The dialog answers it with the
        ' single error box asserted below.
        IO.File.WriteAllBytes(bad, New Byte(99) {})
        Using f As New galnoTo.frmUdisk_Zk
            AppFixture.SetField(f, "device", d)
            f.Show()
            Dim list = AppFixture.Find(Of ListView)(f, "listUtenti_usb")
            ' Index 1 is the tab whose list and buttons are used next.
            AppFixture.Find(Of TabControl)(f, "tabUdisk").SelectedIndex = 1
            Assert.Equal("Data Error!Please check whether you have chosen the right file!", Boxes(Sub() Click(f, "ApriUtenti"), file:=bad).Single())
            Boxes(Sub() Click(f, "ApriUtenti"), file:=file)
            ' The first six columns are number, name, card, privilege (14 shown as Admin),
            ' password, and the record index.
            Assert.Equal("7301|Verdi|123456|Admin|1234|1", String.Join("|", list.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Take(6).Select(Function(s) s.Text)))
            Click(f, "SelezionaUtenti")
            Boxes(Sub() Click(f, "ImportaUtenti"))
            ' One user is new (7301) and one updated (7302). The spaces in the second assertion
            ' match the log's aligned text.
            Assert.Contains("nuovi utenti registrati: 1", AppFixture.Find(Of TextBox)(f, "textLogs").Text)
            Assert.Contains("utenti aggiornati      : 1", AppFixture.Find(Of TextBox)(f, "textLogs").Text)
        End Using
        ' 7301 gets its name as both Username and surname and becomes admin. 7302 keeps the
        ' surname "Neri", takes "Neri A" and card 654321 from the file, and stays non-admin.
        Assert.Equal("7301,Verdi,Verdi,123456,1234,True;7302,Neri A,Neri,654321,,False",
                     Rows("SELECT idUser, Username, Name_Last, Card, Pwd, isAdmin FROM ts_users WHERE idUser IN (7301, 7302) ORDER BY idUser"))
        ' Both users are linked to the device by their user number.
        Assert.Equal("7301;7302", Rows("SELECT nUser FROM ts_devices_users WHERE idDevice = @d ORDER BY nUser", d.idDevice))
    End Sub

    <Fact>
    Public Sub a_ZK_user_file_is_built_from_a_file_and_the_database_users()
        ' the company department, as the first start makes it (frmAzienda)
        ToolKit.mysql.Execute("INSERT IGNORE INTO ts_depts (idDept, deptName, idUpDept) VALUES (1, 'Ditta', 0)")
        ' Gialli is admin with card 777 and group 2. These values reappear in the written file as
        ' privilege 14 and group 2.
        ToolKit.mysql.Execute("INSERT INTO ts_users (idUser, Username, Name_Last, Card, Pwd, isAdmin, tzGroup) VALUES (7403, 'Gialli', 'Gialli', '777', '9', 1, 2)")
        Dim file = Path.Combine(Dir, "ul_user.dat"), bad = Path.Combine(Dir, "ul_bad.dat"), saved = Path.Combine(Dir, "new_user.dat")
        IO.File.WriteAllBytes(file, UserDat(("7401", "Blu", 11, 0, "1"), ("7402", "Rosa", 12, 0, "")))
        ' 73 bytes, one more than a record. The dialog answers with a single box.
        IO.File.WriteAllBytes(bad, New Byte(72) {})
        Using f As New galnoTo.frmUdisk_Zk
            AppFixture.SetField(f, "device", NewDevice(ts_devices.i980))
            ' as frmDevices opens it: the users list adds to the dialog it names
            GetType(galnoTo.frmUsersList).Assembly.GetType("galnoTo.mdlCommon").GetField("frmUdisk_Zk1", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, f)
            f.Show()
            AppFixture.Find(Of TabControl)(f, "tabUdisk").SelectedIndex = 2
            Dim list = AppFixture.Find(Of ListView)(f, "lUpUtenti")
            Assert.Single(Boxes(Sub() Click(f, "UlApriFile"), file:=bad))
            Boxes(Sub() Click(f, "UlApriFile"), file:=file)
            Assert.Equal("7401,7402", String.Join(",", list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text)))
            ' a database user picked in the users list; Rosa removed
            Dim users As Form = Nothing
            ' Inside the users list, 7403 is selected and Abbina pressed. The form itself is
            ' returned so it can be disposed here.
            Boxes(Sub() users = AppFixture.OnDialog(Of galnoTo.frmUsersList)(AppFixture.Find(Of Button)(f, "UpCarica"),
                    Function(u)
                        AppFixture.Find(Of ListView)(u, "listUtentiDB").Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "7403").Selected = True
                        Click(u, "Abbina")
                        Return u
                    End Function))
            users.Dispose() ' (left to the finalizer, it lays out its disposed owner)
            ' Item 1 is Rosa (7402). Removing her leaves 7401 and 7403 to be saved.
            list.Items(1).Selected = True
            Click(f, "UpElimina")
            ' The save brings up exactly one box, and its text starts with the completion message.
            Assert.StartsWith("Salvataggio file completato!", Boxes(Sub() Click(f, "UpSalva"), file:=saved).Single())
            ' No to also loading faces still adds the picked user, and the users list closes
            ToolKit.mysql.Execute("INSERT INTO ts_users (idUser, Username, Name_Last) VALUES (7404, 'Viola', 'Viola')")
            Dim closed As Object = Nothing
            ' The box raised during Abbina is answered with its "No" button instead of the
            ' leftmost one.
            Boxes(Sub() closed = AppFixture.OnDialog(Of galnoTo.frmUsersList)(AppFixture.Find(Of Button)(f, "UpCarica"),
                    Function(u)
                        Dim closing = False
                        AddHandler u.FormClosing, Sub() closing = True
                        AppFixture.Find(Of ListView)(u, "listUtentiDB").Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "7404").Selected = True
                        Click(u, "Abbina")
                        Return closing
                    End Function), answer:="No")
            ' After this load the list holds only 7404. The entries from before the save are no
            ' longer in it.
            Assert.Equal("7404", String.Join(",", list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text)))
            ' The users list's FormClosing had fired before the function returned.
            Assert.True(CBool(closed))
        End Using
        ' Blu keeps his index 1, Gialli takes the free 2, as an administrator (14) with his card and group
        Dim b = IO.File.ReadAllBytes(saved)
        ' Reads a fixed-width ASCII field and drops the NUL padding.
        Dim txt = Function(o As Integer, n As Integer) Text.Encoding.ASCII.GetString(b, o, n).TrimEnd(ChrW(0))
        ' 144 bytes is two 72-byte records: Blu and Gialli. Rosa was removed, and 7404 was added
        ' only after the save.
        Assert.Equal(144, b.Length)
        ' Each record is read as index, privilege, name, card, group and user number. For example,
        ' the record at offset 72 gives 2|14|Gialli|777|2|7403.
        Assert.Equal({"1|0|Blu|11|1|7401", "2|14|Gialli|777|2|7403"}, {0, 72}.Select(Function(o) $"{b(o)}|{b(o + 2)}|{txt(o + 11, 24)}|{BitConverter.ToInt32(b, o + 35)}|{b(o + 39)}|{txt(o + 48, 24)}"))
    End Sub

    ''' <summary>The QR-Card dialog as frmDevices opens it for a QR device (in Demo, binding unchecked), with the card's images, font and folder as the start-up sets them.</summary>
    Private Shared Function QrCards() As galnoTo.frmDevice_QVisio_QR
        ' My.Resources is Friend, so its properties are read through reflection as non-public
        ' shared members.
        Dim res = GetType(galnoTo.frmMain).Assembly.GetType("galnoTo.My.Resources.Resources")
        Dim r = Function(n As String) res.GetProperty(n, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
        mdlComune.ia_logo = r("logo_ia_lowres") : mdlComune.ia_hand_qr = r("QR_code_Hand_white")
        mdlComune.qrcard_font = r("ARLRDBD") : mdlComune.qrcard_email_text = r("email_qrcard")
        ' The card's temporary folder is the program's Tmp folder, where the PDF is looked for
        ' after the dialog closes.
        mdlComune.qr_tmpFolder = tsglobal.Folder.Tmp
        num += 1
        ' The QR device is a QVisio with serial QV1 over CloudConnect, numbered from the same
        ' counter as the USB devices.
        Dim id = ToolKit.mysql.Execute_ReturnInsert("INSERT INTO ts_devices (devNum, devName, devType, connType, addr, port, serial) VALUES (@n, 'QR', @t, @c, '', 0, 'QV1')",
                                                    num, CInt(ts_devices.QVisio), CInt(ts_connection_mode.CloudConnect))
        Dim f As New galnoTo.frmDevice_QVisio_QR
        ' The device id is set before Show, so the form uses it when it loads.
        AppFixture.SetField(f, "from_id_device", id)
        f.Show()
        Return f
    End Function

    <Fact>
    Public Sub QR_cards_are_previewed_and_printed_to_PDF_with_their_title_remembered()
        Using f = QrCards()
            Dim devs = AppFixture.Find(Of ListView)(f, "lw_devices")
            ' Exactly one device is checked in the trial.
            Assert.Equal("Virtual QVisio Demo Unit", devs.CheckedItems.Cast(Of ListViewItem).Single().Text)
            ' no device chosen: no card
            Click(f, "bu_dev_desel")
            Assert.Equal("Nessun dispositivo QR selezionato", Boxes(Sub() Click(f, "bu_print_qrcard")).Single())
            ' The refused print recorded no card.
            Assert.Equal(0, CInt(ToolKit.mysql.Scalar("SELECT COUNT(*) FROM ts_qrcards")))
            Click(f, "bu_dev_sel")
            ' The title has spaces around it. The card and the remembered setting both come out as
            ' "Visite".
            AppFixture.Find(Of ComboBox)(f, "cb_titolo_qr").Text = " Visite  "
            AppFixture.Find(Of CheckBox)(f, "cb_title_remember").Checked = True
            AppFixture.Find(Of RadioButton)(f, "rb_accessi_n").Checked = True
            AppFixture.Find(Of NumericUpDown)(f, "NUD_accessi_n").Value = 3
            Click(f, "Preview")
            Dim shown = New ZXing.BarcodeReader().Decode(CType(AppFixture.Find(Of PictureBox)(f, "pb_preview").Image, Bitmap)).Text
            ' The shown QR's text ends with h=24, n=3 (the chosen number of accesses), a demo_
            ' device tag of 16 word characters, and demo=1.
            Assert.Matches(";h=24;n=3;dev=demo_\w{16};demo=1$", shown)
            ' With a device chosen, the print raises no box.
            Assert.Empty(Boxes(Sub() Click(f, "bu_print_qrcard")))
            ' then no device: the warning, and the card printed before is neither made again nor its title forgotten
            Click(f, "bu_dev_desel") : AppFixture.Find(Of CheckBox)(f, "cb_title_remember").Checked = False
            ' Unchecking remember after the card was printed does not clear the stored title, as
            ' the last assertion shows.
            Assert.Equal("Nessun dispositivo QR selezionato", Boxes(Sub() Click(f, "bu_print_qrcard")).Single())
        End Using
        ' the PDF holds the card recorded with its title: its QR (the 480 x 480 image) reads as the card's content
        Dim card = ToolKit.mysql.FillDT("SELECT code, content FROM ts_qrcards WHERE note = 'Visite'").Rows.Cast(Of DataRow).Single()
        ' The PDF is named after the card's code. Import mode lets its objects be read.
        Dim doc = PdfSharp.Pdf.IO.PdfReader.Open(Path.Combine(tsglobal.Folder.Tmp, $"qrcard_{card(0)}.pdf"), PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
        Dim xo = doc.Pages(0).Resources.Elements.GetDictionary("/XObject")
        ' Among the page's images, the QR is the only one 480 pixels wide.
        Dim qr = xo.Elements.Keys.Select(Function(k) CType(xo.Elements.GetReference(k).Value, PdfSharp.Pdf.PdfDictionary)).Single(Function(x) x.Elements.GetInteger("/Width") = 480)
        Assert.Equal(1, doc.PageCount)
        ' The image stream is decoded as raw 480 × 480 RGB24, and its text equals the content
        ' stored for the card.
        Assert.Equal(card(1), New ZXing.BarcodeReader().Decode(qr.Stream.UnfilteredValue, 480, 480, ZXing.RGBLuminanceSource.BitmapFormat.RGB24).Text)
        ' The remembered title sits in Val2 of setting 7.
        Assert.Equal("Visite", ToolKit.mysql.Scalar("SELECT Val2 FROM ts_settings WHERE Cod = 7"))
    End Sub

    <Fact>
    Public Sub QR_mail_direct_print_and_custom_logo_stay_closed_in_the_trial()
        ' a custom logo chosen before stays unused without Plus
        ToolKit.mysql.Execute("UPDATE ts_settings SET Val1 = '1' WHERE Cod = 7")
        ' Plus is off, so the custom logo set in setting 7 must not be used.
        Assert.False(mdlComune.APP.Mods.Plus.Active)
        Using f = QrCards()
            Assert.True(AppFixture.Find(Of Panel)(f, "pPlus_trial").Visible)
            ' Recipients, direct-print quantity and both custom-logo controls are all disabled.
            Assert.Equal({False, False, False, False}, {"tb_nota_destinatari", "pa_qnt_directprint", "bu_logo_custom", "rb_logo_custom"}.Select(Function(n) AppFixture.Find(Of Control)(f, n).Enabled))
            ' The program's own logo is selected despite Val1 = '1'.
            Assert.True(AppFixture.Find(Of RadioButton)(f, "rb_logo_ia").Checked)
            Assert.Equal("Il servizio di invio email QR-Card non è disponibile durante il periodo dimostrativo", Boxes(Sub() Click(f, "bu_send_email")).Single())
            ' A quantity is set, so the refusal comes from the trial itself and not from an empty
            ' quantity.
            AppFixture.Find(Of NumericUpDown)(f, "NUD_DirectPrint").Value = 2
            Assert.Equal("Stampa Diretta non è disponibile durante il periodo dimostrativo", Boxes(Sub() Click(f, "Bu_DirectPrint")).Single())
        End Using
        ' Neither refused action recorded a card.
        Assert.Equal(0, CInt(ToolKit.mysql.Scalar("SELECT COUNT(*) FROM ts_qrcards WHERE note = ''")))
    End Sub
End Class
