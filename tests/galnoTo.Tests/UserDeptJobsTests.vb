Imports tscore

''' <summary>
''' The jobs of the users page (frmUserDept and its dialogs) on the tests' database: two departments
''' of their own, two users, the first with two clockings of yesterday.
''' </summary>
<Collection("App")>
Public Class UserDeptJobsTests
    Implements IDisposable

    ''' <summary>
    ''' One page instance per test; xUnit builds a new instance of this class for every test, so the
    ''' constructor's rows and this form are fresh each time, and Dispose closes the form again.
    ''' </summary>
    Private ReadOnly f As New galnoTo.frmUserDept
    ''' <summary>
    ''' The first eight hex characters of a new GUID. Every name written below ends with this
    ''' suffix, so the rows of this run can be told apart from any other rows in the shared
    ''' database.
    ''' </summary>
    Private ReadOnly Tag As String = Guid.NewGuid().ToString("N").Substring(0, 8)
    ''' <summary>
    ''' These hold the ids that the inserts return. The tests later match them against idDept, both
    ''' in tree node keys and in queries.
    ''' </summary>
    Private ReadOnly Office, Prod As Integer
    ''' <summary>
    ''' These are loaded back through DepartmentTree rather than built here, so they carry both
    ''' numbers the tests use: id, the row key, and idUser, the badge number written below.
    ''' </summary>
    Private ReadOnly Rossi, Bianchi As TS_User

    Public Sub New(app As AppFixture)
        ' Next's upper bound is exclusive, so n falls in 100000..899999. Rossi takes n and Bianchi
        ' takes n + 1.
        Dim n = New Random().Next(100000, 900000)
        Using cn = ToolKit.mysql.NewCN(False)
            ' Office hangs under department 1. Prod is created next under Office, so Office is
            ' both a user's own department and the parent the delete test hands users up to.
            Office = ToolKit.mysql.Execute_ReturnInsert(cn, "INSERT INTO ts_depts (deptName, idUpDept) VALUES (@n, 1)", "Uff" & Tag)
            Prod = ToolKit.mysql.Execute_ReturnInsert(cn, "INSERT INTO ts_depts (deptName, idUpDept) VALUES (@n, @u)", "Prod" & Tag, Office)
            ' Only Rossi gets a card. Its value "c" & Tag is what the tree search finds him by.
            ToolKit.mysql.Execute_ReturnInsert(cn, "INSERT INTO ts_users (idUser, idDept, Name_Last, Name_First, Card, enabled) VALUES (@u, @d, @n, 'Mario', @c, 1)", n, Office, "Rossi" & Tag, "c" & Tag)
            ToolKit.mysql.Execute_ReturnInsert(cn, "INSERT INTO ts_users (idUser, idDept, Name_Last, Name_First, Sex, enabled) VALUES (@u, @d, @n, 'Anna', 'F', 1)", n + 1, Prod, "Bianchi" & Tag)
            ' Each triple is hour, logAction, valid. This gives a valid 08:00 clocking with action
            ' 0 (listed as "Entrata") and an invalid 17:00 clocking with action 1 (listed as
            ' "Uscita" in gray), both yesterday.
            For Each r In {({8, 0, 1}), ({17, 1, 0})}
                ToolKit.mysql.Execute_ReturnInsert(cn, "INSERT INTO ts_records (idUser, logTime, logAction, logCode, logMode, deviceNum, valid) VALUES (@u, @t, @a, 0, 0, 0, @v)", n, Today.AddDays(-1).AddHours(r(0)), r(1), r(2))
            Next
        End Using
        ' The users are read back only after the Using block has ended, so the inserts are already
        ' issued when DepartmentTree queries them.
        Dim users = New DepartmentTree(True).GetUsers(True)
        Rossi = users.Single(Function(u) u.Cognome = "Rossi" & Tag)
        Bianchi = users.Single(Function(u) u.Cognome = "Bianchi" & Tag)
        ' The form gets its own DepartmentTree, since its Load is never run here.
        AppFixture.SetField(f, "FrmUserDeptDepartmentTree", New DepartmentTree(False))
        ' The selected period runs from three days ago to today, so it covers yesterday's two
        ' clockings.
        mdlComune.APP.UILastPeriodStartSelected = Today.AddDays(-3)
        mdlComune.APP.UILastPeriodLastSelected = Today
        mdlComune.APP.Demo = True ' the program's free trial, which opens the planner pages
        AppFixture.CallPrivate(f, "init_Reports") ' the report part of the form's Load, and its combos
        AppFixture.CallPrivate(f, "popola_tabUtente_combo")
        ' Reading Handle creates the form's window without showing it. Controls inside can then
        ' take selections and raised events.
        Dim h = f.Handle
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Demo lives on the shared APP object, not on the form, so it is turned off again for the
        ' tests that follow.
        mdlComune.APP.Demo = False
        f.Dispose()
    End Sub

    Private Function Ctl(Of T As Control)(name As String) As T
        ' Looks for a control of type T with that name anywhere in the form's control tree. When
        ' none matches, it falls back to the form's member of that name, for controls that are
        ' held by the form but not placed in it. SingleOrDefault throws if two controls of type T
        ' share the name.
        Return If(f.Controls.Find(name, True).OfType(Of T).SingleOrDefault(), CType(AppFixture.Member(f, name), T))
    End Function

    Private Sub Click(name As String)
        ' Raises OnClick on the control directly. This works for any Control, not only for Buttons
        ' with PerformClick, and skips any check on whether the control is visible.
        AppFixture.Raise(Ctl(Of Control)(name), "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>Runs act; each message box it shows is read and answered, a file dialog is given path. Returns the texts shown.</summary>
    Private Shared Function Answering(answer As DialogResult, act As Action, Optional path As String = Nothing) As String
        ' Each message box's text is appended here followed by "|", so two boxes read as
        ' "first|second|". Expected strings in the tests end with that separator, and no box at
        ' all gives "".
        Dim seen As String = ""
        ' The timer's ticks arrive through the message loop, which keeps running while act sits
        ' inside a modal dialog. The Using block disposes the timer, which stops the ticks once
        ' act returns.
        Using tm As New Timer With {.Interval = 50}
            AddHandler tm.Tick, Sub()
                                    ' Dialogs are matched by type name and visibility, so a form
                                    ' created but not yet shown is skipped until a later tick.
                                    Dim d = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.GetType().Name = "DialogForm" AndAlso x.Visible)
                                    If d IsNot Nothing Then AnswerFileDialog(d, path)
                                    Dim m = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.GetType().Name = "MessageBoxForm" AndAlso x.Visible)
                                    If m Is Nothing Then Return
                                    seen &= MessageText(m) & "|"
                                    ' Setting DialogResult on a modal form closes it. The modal
                                    ' call inside act then returns, and act carries on.
                                    m.DialogResult = answer
                                End Sub
            tm.Start()
            act()
        End Using
        Return seen
    End Function

    ''' <summary>Runs act, which opens a modal form of type T; once shown, look reads it and it is closed.</summary>
    Private Shared Function OnForm(Of T As Form)(act As Action, look As Func(Of T, Object)) As Object
        Dim seen As Object = Nothing
        ' Unlike Answering, this timer stops at the first visible form of type T, so look runs
        ' exactly once.
        Using tm As New Timer With {.Interval = 100}
            AddHandler tm.Tick, Sub()
                                    Dim dlg = Application.OpenForms.OfType(Of T).FirstOrDefault()
                                    ' If act never opens a T, no tick gets past this line and the
                                    ' function returns Nothing. The day-20 plan check relies on
                                    ' that result.
                                    If dlg Is Nothing OrElse Not dlg.Visible Then Return
                                    tm.Stop()
                                    seen = look(dlg)
                                    ' Closing the form ends the modal call, so act can return and
                                    ' the Using block can end.
                                    dlg.Close()
                                End Sub
            tm.Start()
            act()
        End Using
        Return seen
    End Function

    Private Shared Sub WaitFor(done As Func(Of Boolean))
        ' The wait keeps pumping messages for up to 20 seconds. On timeout the final Assert fails
        ' the test, instead of letting it run on with a half-loaded page.
        Dim until = Now.AddSeconds(20)
        Do Until done() OrElse Now > until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Assert.True(done())
    End Sub

    Private Shared Function Scalar(sql As String, ParamArray p() As Object) As String
        ' Convert.ToString turns a missing row or a DBNull into "" and a boolean into "True" or
        ' "False". The tests compare against strings such as "", "False" and "1" for that reason.
        Return Convert.ToString(ToolKit.mysql.Scalar(sql, p))
    End Function

    Private Function Tree() As TreeView
        ' popola_tUtenti is given Rossi as the user to select. The tree test checks afterwards
        ' that his node is the selected one.
        f.GetType().GetMethod("popola_tUtenti", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, {CType(Rossi, IUserDept)})
        Dim tv = Ctl(Of TreeView)("tUtenti")
        ' The fill is waited on rather than assumed finished when the call returns. The tree is
        ' usable only once it is enabled again and has nodes.
        WaitFor(Function() tv.Enabled AndAlso tv.Nodes.Count > 0)
        Return tv
    End Function

    <Fact>
    Public Sub tree_lists_departments_with_their_users_and_the_search_marks_name_or_card()
        Dim tv = Tree()
        ' Node keys are bare ids, and a department and a user can share the same number, so the
        ' match is narrowed to the node whose Tag is a TS_User.
        Dim node = tv.Nodes.Find(Rossi.id.ToString, True).Single(Function(x) TypeOf x.Tag Is TS_User)
        Assert.Equal({"Uff" & Tag, $"Rossi{Tag} Mario [{Rossi.idUser}]"}, {node.Parent.Text, node.Text})
        Assert.Same(node, tv.SelectedNode)
        Dim anna = tv.Nodes.Find(Bianchi.id.ToString, True).Single(Function(x) TypeOf x.Tag Is TS_User)
        ' Bianchi's node sits under Prod, her own department, and not under Office.
        Assert.Equal({"Prod" & Tag, "2"}, {anna.Parent.Text, anna.ImageIndex.ToString})

        Click("UserCerca")
        Dim box = Ctl(Of TextBox)("txRicerca")
        ' A search on the card value highlights only Rossi. The lowercase last name below
        ' highlights only Bianchi, so the search also matches names regardless of case.
        box.Text = "c" & Tag
        ' Nodes that match take this fixed highlight colour. Nodes that don't keep the tree's own
        ' BackColor.
        Assert.Equal({Color.FromArgb(255, 253, 135), tv.BackColor}, {node.BackColor, anna.BackColor})
        box.Text = "bianchi" & Tag
        Assert.Equal({tv.BackColor, Color.FromArgb(255, 253, 135)}, {node.BackColor, anna.BackColor})
    End Sub

    <Fact>
    Public Sub the_presence_icons_follow_a_clocking_at_the_next_30_second_refresh()
        Dim node = Tree().Nodes.Find(Rossi.id.ToString, True).Single(Function(x) TypeOf x.Tag Is TS_User)
        ' The worker refreshes the presence icons. It is started by hand here, since the page's
        ' Load is not run.
        Dim bg = CType(AppFixture.Member(f, "bgUtenti_stato"), ComponentModel.BackgroundWorker)
        ' Clock writes a valid clocking one second in the past for Rossi: action 1 is an exit and
        ' action 0 an entry.
        Dim Clock = Sub(action As Integer) ToolKit.mysql.Execute("INSERT INTO ts_records (idUser, logTime, logAction, logCode, logMode, deviceNum, valid) VALUES (@u, @t, @a, 0, 0, 0, 1)", Rossi.idUser, Now.AddSeconds(-1), action)
        Clock(1)
        mdlComune.refreshUtenti = -1 ' what the page's Load leaves once the tree is built
        bg.RunWorkerAsync()
        Try
            WaitFor(Function() node.ImageIndex = 3) ' out
            Clock(0)
            ' This wait is longer than the first one. No refresh is requested this time, so the
            ' icon can change only at the worker's next periodic pass.
            FormWaits.WaitFor(Function() node.ImageIndex = 4, 40) ' in, with no refresh asked
        Finally
            ' STOP_ALL is global. The worker is stopped through it, and it is cleared only after
            ' the worker has really ended, so no later test starts with the flag set or with the
            ' worker still running.
            CModule.tsglobal.STOP_ALL = True
            WaitFor(Function() Not bg.IsBusy)
            CModule.tsglobal.STOP_ALL = False
        End Try
    End Sub

    ''' <summary>Clicks a report button and waits for its load thread to end.</summary>
    Private Sub Load(button As String)
        Dim th = Function() CType(AppFixture.Member(f, "thPresenze"), Threading.Thread)
        ' The previous load's thread is kept. A finished old thread must not satisfy the wait
        ' before the click's new thread exists.
        Dim before = th()
        Click(button)
        ' A load has ended when a new thread object exists, that thread is no longer alive, and
        ' the form's TimedPresenzeAvviato flag is false.
        WaitFor(Function() th() IsNot Nothing AndAlso th() IsNot before AndAlso Not th().IsAlive AndAlso Not CBool(AppFixture.Member(f, "TimedPresenzeAvviato")))
        ' A last DoEvents runs any UI updates the thread posted before it ended, so the list or
        ' viewer is filled when Load returns.
        Application.DoEvents()
    End Sub

    Private Function Listed() As String()
        ' Each row is reduced to subitems 5 and 6, time and action text, as in "08:00:00 Entrata".
        Return Ctl(Of ListView)("lPresenze").Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(5).Text & " " & i.SubItems(6).Text).ToArray()
    End Function

    <Fact>
    Public Sub clockings_list_shows_the_period_and_the_invalid_ones_only_when_asked()
        f.SEL = Rossi
        ' With invalid clockings hidden, only the valid 08:00 entry is listed. The invalid 17:00
        ' exit joins it once the box is checked.
        Ctl(Of CheckBox)("Chb_Invalidato").Checked = False
        Load("bu_report_listview")
        Assert.Equal({"08:00:00 Entrata"}, Listed())
        Ctl(Of CheckBox)("Chb_Invalidato").Checked = True
        Load("Presenze_refresh")
        Assert.Equal({"08:00:00 Entrata", "17:00:00 Uscita"}, Listed())
        ' The invalid clocking is told apart by its gray text.
        Assert.Equal(Color.Gray, Ctl(Of ListView)("lPresenze").Items(1).ForeColor)

        mdlComune.APP.UILastPeriodStartSelected = New Date(2025, 3, 15)
        ' Traced from a period start of 2025-03-15, this button sets the period to 2025-02-01
        ' through 2025-02-28 23:59:59. The refresh then lists nothing, since the clockings are
        ' from yesterday.
        Click("bP_anno_meno")
        Assert.Equal({New Date(2025, 2, 1), New Date(2025, 2, 28, 23, 59, 59)}, {mdlComune.APP.UILastPeriodStartSelected, mdlComune.APP.UILastPeriodLastSelected})
        Load("Presenze_refresh")
        Assert.Empty(Listed())
        ' A range over 30 days is cut to 30.
        Ctl(Of Panel)("pPeriodo").Tag = "0"
        ' The end date is set first and the start second. Here it is the start that pulls the end
        ' back: the start 2025-04-01 moves an end of 2025-06-30 to 2025-05-01, 30 days after the
        ' start.
        Ctl(Of DateTimePicker)("dAl").Value = New Date(2025, 6, 30)
        Ctl(Of DateTimePicker)("dDal").Value = New Date(2025, 4, 1)
        Assert.Equal(New Date(2025, 5, 1), Ctl(Of DateTimePicker)("dAl").Value.Date)
    End Sub

    ''' <summary>Rossi's personal report over the page's period (its layout copied as the main window's start does).</summary>
    Private Function Personal() As CrystalDecisions.CrystalReports.Engine.ReportDocument
        ' The report layout is read from the report folder, so the repository's copy is placed
        ' there first. Overwrite is true, so repeated runs don't fail on an existing file.
        File.Copy(TestDb.RepoFile("003_galnoTo/src/My/Resources/RptUser.rpt"), CModule.tsglobal.Folder.Report & "RptUser.rpt", True)
        f.SEL = Rossi
        Load("bu_report_personal")
        ' The viewer's ReportSource is returned as the loaded ReportDocument, so tests can read
        ' its parameter fields.
        Return Ctl(Of CrystalDecisions.Windows.Forms.CrystalReportViewer)("crv").ReportSource
    End Function

    <Fact>
    Public Sub the_personal_reports_total_is_the_time_worked_in_the_period()
        ' This adds a valid exit at 12:30 yesterday. With the valid 08:00 entry that makes 4 h 30
        ' worked; the invalid 17:00 exit is not counted.
        ToolKit.mysql.Execute("INSERT INTO ts_records (idUser, logTime, logAction, logCode, logMode, deviceNum, valid) VALUES (@u, @t, 1, 0, 0, 0, 1)", Rossi.idUser, Today.AddDays(-1).AddHours(12.5))
        ' The total is a report parameter named TotTime, formatted as "04:  30" for 4 h 30 min.
        Assert.Equal("04:  30", Personal().DataDefinition.ParameterFields.Single(Function(p) p.Name = "TotTime").Value)
    End Sub

    <Fact>
    Public Sub a_clockings_note_shown_on_the_report_is_in_its_days_observations()
        ' The note is attached to every valid clocking of Rossi. In this data that is only the
        ' 08:00 entry, which is why the observation reads "[08:00] visita medica".
        ToolKit.mysql.Execute("INSERT INTO ts_records_extra (idLog, logNote, showNote) SELECT idLog, 'visita medica', 1 FROM ts_records WHERE idUser = @u AND valid = 1", Rossi.idUser)
        Personal()
        ' LastReportSource is the DataSet behind the report. Its first table has one row per day,
        ' and the row for yesterday is picked out by its Date column.
        Dim day = CType(AppFixture.Member(f, "LastReportSource"), DataSet).Tables(0).Rows.Cast(Of DataRow).Single(Function(r) CDate(r("Date")) = Today.AddDays(-1))
        Assert.Equal("[08:00] visita medica", day("Observationi").ToString)
    End Sub

    <Fact>
    Public Sub the_periodic_report_exported_to_Excel_writes_its_rows()
        File.Copy(TestDb.RepoFile("003_galnoTo/src/My/Resources/RptPeriodico.rpt"), CModule.tsglobal.Folder.Report & "RptPeriodico.rpt", True)
        ' A module field is set to this page instance, so code that reaches the page through that
        ' field finds this form.
        GetType(galnoTo.frmUserDept).Assembly.GetType("galnoTo.mdlCommon").GetField("frmUserDept1", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).SetValue(Nothing, f) ' as frmMain's LoadForms
        f.SEL = Rossi
        Load("bu_report_summary")
        ' The file name carries Tag, so runs don't collide in the shared report folder.
        Dim xlsx = Path.Combine(CModule.tsglobal.Folder.Report, "Periodico" & Tag & ".xlsx")
        Answering(DialogResult.OK, Sub() Click("ButtonExport_EXCEL"), xlsx)
        ' The export writes on its own thread. Opening the file with FileShare.None throws
        ' IOException while that thread still holds it, so the wait ends only once the file is
        ' written and closed.
        WaitFor(Function()
                    Try ' written and closed by the export's thread
                        Using File.Open(xlsx, FileMode.Open, FileAccess.Read, FileShare.None)
                        End Using
                        Return True
                    Catch ex As IOException
                        Return False
                    End Try
                End Function)
        Using p As New OfficeOpenXml.ExcelPackage(New FileInfo(xlsx))
            Dim ws = p.Workbook.Worksheets(1) ' the period's banners and days, then each user and his causes
            ' Rows 5 and 6 of column A hold the user's heading, with his badge number in brackets,
            ' and his first cause, "Presenza".
            Assert.Equal({$"Rossi{Tag} Mario ({Rossi.idUser})", "Presenza"}, {ws.Cells(5, 1).Text, ws.Cells(6, 1).Text})
        End Using
    End Sub

    <Fact>
    Public Sub a_clocking_added_by_hand_is_saved_with_its_note_and_listed()
        f.SEL = Rossi
        Load("bu_report_listview")
        Dim msg = ""
        AppFixture.OnDialog(Of galnoTo.frmRecord)(Ctl(Of Button)("Bu_NewRecord"),
            Function(d)
                Dim save = AppFixture.Find(Of Button)(d, "Bu_Save")
                AppFixture.Find(Of TextBox)(d, "Tb_Note").Text = "x"
                ' With no action chosen, the save is refused with a message and the dialog stays
                ' open. That is why the same dialog is filled in again below.
                AppFixture.Find(Of ComboBox)(d, "Cb_LogAction").SelectedIndex = -1
                msg = Answering(DialogResult.OK, Sub() save.PerformClick())
                AppFixture.Find(Of ComboBox)(d, "Cb_LogAction").SelectedIndex = 1
                AppFixture.Find(Of DateTimePicker)(d, "Dtp_Day").Value = Today.AddDays(-1)
                ' The day comes from Dtp_Day and the time from Dtp_Time. Together they give
                ' yesterday at 12:30, the logTime the query below looks for.
                AppFixture.Find(Of DateTimePicker)(d, "Dtp_Time").Value = Today.AddHours(12.5)
                AppFixture.Find(Of TextBox)(d, "Tb_Note").Text = "pranzo"
                save.PerformClick()
                Return d.DialogResult
            End Function)
        Assert.Equal("Campo 'Azione' non compilato|", msg)
        ' The note is stored in ts_records_extra, joined to the new clocking by idLog.
        Assert.Equal("pranzo", Scalar("SELECT e.logNote FROM ts_records r JOIN ts_records_extra e USING (idLog) WHERE r.idUser = @u AND r.logAction = 1 AND r.logTime = @t", Rossi.idUser, Today.AddDays(-1).AddHours(12.5)))
        ' Two rows means the 08:00 entry plus the new 12:30 exit. The invalid 17:00 clocking is
        ' not among them.
        WaitFor(Function() Listed().Length = 2)
    End Sub

    <Fact>
    Public Sub convert_and_invalidate_change_the_clocking_and_its_history_lists_the_versions()
        f.SEL = Rossi
        Load("bu_report_listview")
        ' Reading lh creates the list's window so the selection below takes hold. The first item
        ' is the 08:00 entry, and its Name holds its idLog.
        Dim list = Ctl(Of ListView)("lPresenze"), lh = list.Handle
        list.Items(0).Selected = True
        Dim idLog = CInt(list.Items(0).Name)
        Dim menu = list.ContextMenuStrip.Items.Cast(Of ToolStripItem)
        ' Converting the entry to an exit sets its logAction from 0 to 1.
        menu.Single(Function(m) m.Text = "Converti in Uscita").PerformClick()
        Assert.Equal("1", Scalar("SELECT logAction FROM ts_records WHERE idLog = @i", idLog))
        menu.Single(Function(m) m.Text = "Invalida Registrazione").PerformClick()
        Assert.Equal("False", Scalar("SELECT valid FROM ts_records WHERE idLog = @i", idLog))
        Dim versions = OnForm(Of galnoTo.FrmViewRecordHistory)(Sub() menu.Single(Function(m) m.Text = "Visualizza modifiche").PerformClick(),
            Function(h) h.Controls.Cast(Of Control).SelectMany(Function(c) If(TypeOf c Is DataGridView, {c}, c.Controls.Cast(Of Control))).OfType(Of DataGridView).First().Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
        ' Three versions: the original, the one after the conversion and the one after the
        ' invalidation.
        Assert.Equal(3, versions)
    End Sub

    <Fact>
    Public Sub a_new_user_is_saved_in_the_chosen_department_and_a_number_in_use_is_refused()
        Dim tv = Tree()
        ' The Prod node is selected first, so the new user is created in Prod.
        tv.SelectedNode = tv.Nodes.Find(Prod.ToString, True).First(Function(n) TypeOf n.Tag Is TS_Department)
        Click("Utenti_nuovo")
        Dim num = Ctl(Of NumericUpDown)("nUser_id")
        ' Rossi's badge number is already taken. The second save below is refused for that reason,
        ' with Rossi's name in the message.
        num.Value = Rossi.idUser
        Ctl(Of TextBox)("txUser_cognome").Text = "Verdi" & Tag
        ' A mail address without "@" is refused first. The message shows the address and then the
        ' reason on a separate line.
        Ctl(Of TextBox)("txUser_Mail").Text = "verdi.example.com"
        Dim msg = Answering(DialogResult.OK, Sub() Click("Utenti_salva"))
        Ctl(Of TextBox)("txUser_Mail").Text = "verdi@example.com"
        msg &= Answering(DialogResult.OK, Sub() Click("Utenti_salva"))
        ' The texts are compared with line endings made uniform as CR LF, whatever form the
        ' message box gave them.
        Assert.Equal($"verdi.example.com{vbCrLf}{vbCrLf}Indirizzo eMail non valido|Num.Utente già in uso! (Rossi{Tag} Mario)|", msg.Replace(vbLf, vbCrLf).Replace(vbCr & vbCrLf, vbCrLf))
        num.Value = Rossi.idUser + 2
        ' Non-digits typed in the badge are dropped from it and leave the PIN alone.
        Ctl(Of TextBox)("txUser_Pwd").Text = "55"
        ' Typing "12a" leaves "12" in the badge box, and the PIN box keeps "55".
        Ctl(Of TextBox)("txUser_Card").Text = "12a"
        Assert.Equal({"12", "55"}, {Ctl(Of TextBox)("txUser_Card").Text, Ctl(Of TextBox)("txUser_Pwd").Text})
        Answering(DialogResult.OK, Sub() Click("Utenti_salva"))
        ' The saved row carries Prod as its department and the corrected mail.
        Assert.Equal($"{Prod} verdi@example.com", Scalar("SELECT CONCAT(idDept, ' ', email) FROM ts_users WHERE idUser = @n AND Name_Last = @c", Rossi.idUser + 2, "Verdi" & Tag))
    End Sub

    <Fact>
    Public Sub departments_are_created_named_and_their_users_moved_or_handed_up_on_delete()
        Dim tv = Tree()
        tv.SelectedNode = tv.Nodes.Find(Office.ToString, True).First(Function(n) TypeOf n.Tag Is TS_Department)
        Click("rep_nuovo")
        ' A name made only of spaces counts as empty and is refused.
        Ctl(Of TextBox)("txRep_nome").Text = "  "
        Assert.Equal("Digitare un nome per il reparto!|", Answering(DialogResult.OK, Sub() Click("rep_salva")))
        Ctl(Of TextBox)("txRep_nome").Text = "Magazzino" & Tag
        Click("rep_salva")
        ' The new department is created under Office, the department selected when it was made. It
        ' is found again by name and parent.
        Dim store = CInt(Scalar("SELECT idDept FROM ts_depts WHERE deptName = @n AND idUpDept = @u", "Magazzino" & Tag, Office))

        Using t As New galnoTo.frmRep_trasfUtenti
            ' idRep is the department whose users are moved, here Prod, which holds Bianchi.
            AppFixture.SetField(t, "idRep", Prod)
            t.Show()
            Dim target = AppFixture.Find(Of ComboBox)(t, "cNewRep")
            ' The combo items expose a value property that is read late-bound and matched to the
            ' new department's id.
            target.SelectedItem = target.Items.Cast(Of Object).Single(Function(i) CInt(i.value) = store)
            ' The transfer asks for confirmation first; answering Yes moves the users.
            Answering(DialogResult.Yes, Sub() AppFixture.Find(Of Button)(t, "Trasferisci_rep").PerformClick())
        End Using
        Assert.Equal(store.ToString, Scalar("SELECT idDept FROM ts_users WHERE id = @i", Bianchi.id))

        tv = Tree()
        tv.SelectedNode = tv.Nodes.Find(store.ToString, True).First(Function(n) TypeOf n.Tag Is TS_Department)
        Ctl(Of Button)("rep_salva").Tag = tv.SelectedNode.Tag ' what the department's page keeps when shown
        ' The confirmation text starts with the department's name, and Yes goes ahead with the
        ' delete.
        Assert.StartsWith("Magazzino" & Tag, Answering(DialogResult.Yes, Sub() Click("rep_elimina")))
        ' Deleting the department hands its user up to the parent, Office, and removes its row.
        Assert.Equal({Office.ToString, "0"}, {Scalar("SELECT idDept FROM ts_users WHERE id = @i", Bianchi.id), Scalar("SELECT COUNT(*) FROM ts_depts WHERE idDept = @d", store)})
    End Sub

    <Fact>
    Public Sub department_exports_list_its_users_and_who_is_in_today()
        ' This gives Bianchi a valid entry dated now, so she counts as present today.
        ToolKit.mysql.Execute("INSERT INTO ts_records (idUser, logTime, logAction, logCode, logMode, deviceNum, valid) VALUES (@u, NOW(), 0, 0, 0, 0, 1)", Bianchi.idUser)
        ' Office is selected, and both exports below list its users and those of Prod beneath it.
        f.SEL = New DepartmentTree(True).Find(Function(d) d.IdDept = Office)
        Dim Sheet = Function() As String()
                        ' Each export writes a new xlsx in the report folder. The file written
                        ' last is read, and only its first five columns.
                        Dim file = New DirectoryInfo(CModule.tsglobal.Folder.Report).GetFiles("*.xlsx").OrderBy(Function(x) x.LastWriteTimeUtc).Last()
                        Using p As New OfficeOpenXml.ExcelPackage(file)
                            Dim ws = p.Workbook.Worksheets(1)
                            Return Enumerable.Range(1, ws.Dimension.End.Row).Select(Function(r) String.Join(",", Enumerable.Range(1, 5).Select(Function(c) ws.Cells(r, c).Text))).ToArray()
                        End Using
                    End Function
        Click("rep_esporta_utenti")
        Assert.Equal({"Numero,Cognome,Nome,Reparto,Username", $"{Bianchi.idUser},Bianchi{Tag},Anna,Prod{Tag},", $"{Rossi.idUser},Rossi{Tag},Mario,Uff{Tag},"}, Sheet())
        Click("rep_presenti")
        ' The last column is the last action of today: "Entrata" for Bianchi, and "/" for Rossi,
        ' whose clockings are from yesterday.
        Assert.Equal({"Numero,Cognome,Nome,Reparto,Ultima Azione", $"{Bianchi.idUser},Bianchi{Tag},Anna,Prod{Tag},Entrata", $"{Rossi.idUser},Rossi{Tag},Mario,Uff{Tag},/"}, Sheet())
    End Sub

    <Fact>
    Public Sub SmartExport_launched_from_a_department_selects_it_not_the_user_of_the_same_id()
        ' Verdi (in the office) comes before the department of his id (under Prod) in the export's tree.
        Dim x = CInt(Scalar("SELECT GREATEST(MAX(id), (SELECT MAX(idDept) FROM ts_depts)) + 1 FROM ts_users"))
        ToolKit.mysql.Execute("INSERT INTO ts_users (id, idUser, idDept, Name_Last, enabled) VALUES (@i, @u, @d, @n, 1)", x, Rossi.idUser + 3, Office, "Verdi" & Tag)
        ToolKit.mysql.Execute("INSERT INTO ts_depts (idDept, deptName, idUpDept) VALUES (@i, @n, @u)", x, "Mag" & Tag, Prod)
        ' The department with id x is the selection, and the dialog's label must name that
        ' department and not the user with the same id.
        f.SEL = New DepartmentTree(True).Find(Function(d) d.IdDept = x)
        Dim shown = AppFixture.OnDialog(Of galnoTo.FrmSmartExport)(Ctl(Of Button)("bu_rep_smartexport"), Function(d) AppFixture.Find(Of Label)(d, "Lb_UserSelect").Text)
        Assert.Equal("Reparto Selezionato: Mag" & Tag, shown)
    End Sub

    <Fact>
    Public Sub the_absence_a_user_inherits_from_his_department_of_his_own_id_is_the_departments()
        ' x is free as both a user id and a department id.
        Dim x = CInt(Scalar("SELECT GREATEST(MAX(id), (SELECT MAX(idDept) FROM ts_depts)) + 1 FROM ts_users"))
        ToolKit.mysql.Execute("INSERT INTO ts_depts (idDept, deptName, idUpDept) VALUES (@i, @n, @u)", x, "Mag" & Tag, Office)
        ' Verdi's own id and his department's id are both x.
        ToolKit.mysql.Execute("INSERT INTO ts_users (id, idUser, idDept, Name_Last, enabled) VALUES (@i, @u, @i, @n, 1)", x, Rossi.idUser + 3, "Verdi" & Tag)
        ' typeDeptUser 0 puts the absence on a department, as the department plans elsewhere in
        ' these tests do. Verdi inherits it, and it is not his own.
        ToolKit.mysql.Execute("INSERT INTO ts_schedules_ex (idDeptUser, typeDeptUser, exWhy, exCode, dayStart, exLen_days, exLen_time) VALUES (@i, 0, 'Chiusura', 'CH', @d, 1, -1)", x, Today)
        f.SEL = New DepartmentTree(True).GetUsers(True).Single(Function(u) u.id = x)
        ' The year label sets which year's absences are prepared, so it is set to the year of
        ' today's absence.
        Ctl(Of Label)("La_abs_year").Text = Today.Year.ToString
        AppFixture.CallPrivate(f, "Prepara_TabCal_Assenze")
        Dim list = Ctl(Of ListView)("lAssenze"), h = list.Handle
        list.Items(0).Selected = True
        ' An inherited absence can't be deleted from the user, and its label names the department
        ' it is stored on.
        Assert.Equal({"False", "Registrata su: Mag" & Tag}, {Ctl(Of Button)("Assenze_del").Enabled.ToString, Ctl(Of Label)("Lb_InheritsFrom").Text})
    End Sub

    <Fact>
    Public Sub absence_reasons_are_listed_and_an_absence_needs_its_description()
        Using l As New galnoTo.frmAssenze_list
            l.Show()
            AppFixture.Find(Of Button)(l, "Nuovo").PerformClick()
            AppFixture.Find(Of TextBox)(l, "txWhy").Text = "Permesso" & Tag
            AppFixture.Find(Of TextBox)(l, "txCode").Text = "P" & Tag.Substring(0, 3)
            AppFixture.Find(Of Button)(l, "Ok").PerformClick()
        End Using
        ' The new reason is saved with its description in the reasons table.
        Assert.Equal("1", Scalar("SELECT COUNT(*) FROM ts_schedules_ex_list WHERE exWhy = @w", "Permesso" & Tag))

        f.SEL = Rossi
        Click("Assenze_new")
        Dim why = Ctl(Of ComboBox)("txAssenza_motivo")
        Assert.Contains("Permesso" & Tag, why.Items.Cast(Of Object).Select(Function(i) i.ToString))
        ' Saving with no description is refused with this message.
        Assert.Equal("Digitare la Descrizione per l'assenza giustificata, o selezionarla dall'elenco|", Answering(DialogResult.OK, Sub() Click("Assenza_save")))
        why.Text = "Permesso" & Tag
        Ctl(Of NumericUpDown)("nAssenza_durata").Value = 3
        Ctl(Of DateTimePicker)("dAssenza_inizio").Value = New Date(2025, 8, 4)
        Click("Assenza_save")
        ' The absence is stored on Rossi as a user (typeDeptUser 1): start 2025-08-04, three days,
        ' time length -1.
        Assert.Equal("2025-08-04 3 -1", Scalar("SELECT CONCAT(DATE_FORMAT(dayStart, '%Y-%m-%d'), ' ', exLen_days, ' ', exLen_time) FROM ts_schedules_ex WHERE idDeptUser = @u AND typeDeptUser = 1 AND exWhy = @w", Rossi.id, "Permesso" & Tag))
    End Sub

    <Fact>
    Public Sub hours_typed_in_a_timetable_segment_reach_the_segment()
        Using frm As New Form, uc As New galnoTo.UC_TimeSegment
            ' The control is hosted on a shown form, so its text boxes handle the typing.
            frm.Controls.Add(uc)
            frm.Show()
            Dim seg As New TS_TimeSegment(SegmentType.TimeWithPauseSegment)
            uc.LoadTS(seg)
            Dim Hours = Function(box As String) AppFixture.Find(Of TextBox)(AppFixture.Find(Of galnoTo.TimeSpanBox)(uc, box), "TB_Hours")
            Hours("TSB_Lun_Durata").Text = "8"
            Hours("TSB_Lun_Inizio").Text = "9"
            Hours("TSB_Lun_Pausa_Durata").Text = "1"
            Hours("TSB_Lun_Pausa_Inizio").Text = "13"
            Dim mon = seg.Days(DayOfWeek.Monday)
            Assert.Equal({TimeSpan.FromHours(8), TimeSpan.FromHours(9), TimeSpan.FromHours(1), TimeSpan.FromHours(13)},
                         {mon.ServiceChunk.Duration, mon.ServiceChunk.StartTime, mon.BreakChunk.Duration, mon.BreakChunk.StartTime})
            ' The end shown is start plus duration plus break: 9 + 8 + 1 = 18:00.
            Assert.Equal("18:00", AppFixture.Find(Of Label)(uc, "lFineLun").Text)
        End Using
    End Sub

    <Fact>
    Public Sub a_users_templates_are_listed_and_deleted()
        For i = 0 To 1
            ' Two template rows for Rossi are added, with bioIndex 0 and 1.
            ToolKit.mysql.Execute("INSERT INTO ts_users_bio (idUser, bioType, bioIndex, sData1) VALUES (@u, 0, @i, 'A1B2')", Rossi.idUser, i)
        Next
        ' GetMethod is given the parameter types to pick the overload of popola_tabUtente that
        ' takes an IUserDept.
        f.GetType().GetMethod("popola_tabUtente", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, {GetType(IUserDept)}, Nothing).Invoke(f, {Rossi})
        Dim bio = Ctl(Of ListView)("lwBio"), h = bio.Handle
        Assert.Equal(2, bio.Items.Count)
        bio.Items(0).Selected = True
        ' The confirmation counts the selected templates, and Yes deletes them.
        Assert.StartsWith("Elementi selezioni: 1", Answering(DialogResult.Yes, Sub() Click("User_BioDelete")))
        ' One template is left, both in the database and in the list.
        Assert.Equal({"1", "1"}, {Scalar("SELECT COUNT(*) FROM ts_users_bio WHERE idUser = @u", Rossi.idUser), bio.Items.Count.ToString})
    End Sub

    <Fact>
    Public Sub a_clocking_with_a_position_shows_the_map_button_and_one_without_says_so()
        ' Rossi has a single valid clocking in this data, the 08:00 entry, so this scalar is its
        ' idLog.
        Dim idLog = Scalar("SELECT idLog FROM ts_records WHERE idUser = @u AND valid = 1", Rossi.idUser)
        ToolKit.mysql.Execute("INSERT INTO ts_records_geoloc (idLog, latitude, longitude, accuracy) VALUES (@l, '45.46', '9.19', '20')", idLog)
        ' The invalid 17:00 clocking gets a position row whose fields are all empty.
        ToolKit.mysql.Execute("INSERT INTO ts_records_geoloc (idLog, latitude, longitude, accuracy) VALUES ((SELECT MAX(idLog) FROM ts_records WHERE idUser = @u AND valid = 0), '', '', '')", Rossi.idUser)
        f.SEL = Rossi
        ' Invalid clockings are shown, so item 0 is the 08:00 entry with a position and item 1 is
        ' the 17:00 exit without one.
        Ctl(Of CheckBox)("Chb_Invalidato").Checked = True
        Load("bu_report_listview")
        Dim list = Ctl(Of ListView)("lPresenze"), lh = list.Handle
        list.Items(0).Selected = True
        ' The map page of a web host: no browser here, only logged.
        Assert.Equal("", Answering(DialogResult.OK, Sub() Click("bu_geoloc")))
        list.Items(0).Selected = False
        list.Items(1).Selected = True
        ' Empty position fields count as missing data, and a message says so.
        Assert.Equal("Dati di geolocalizzazione mancanti|", Answering(DialogResult.OK, Sub() Click("bu_geoloc")))
    End Sub

    <Fact>
    Public Sub custom_rounding_of_a_user_is_saved_as_his_rule()
        Tree()
        f.SEL = Rossi
        f.GetType().GetMethod("popola_tabUtente_regole", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, {Rossi})
        ' No save button is pressed. Picking the custom rounding and an entry value is enough to
        ' write the rule, as the query right after shows.
        Ctl(Of RadioButton)("RB_Rules_Round_Custom").Checked = True
        ' Index 3 of the entry rounding combo is stored as "RoundIn":15 in the rule's JSON.
        Ctl(Of ComboBox)("Cb_Regole_RoundIn").SelectedIndex = 3
        Assert.Contains("""RoundIn"":15", Scalar("SELECT rls_data FROM ts_rules WHERE rls_subj_id = @i AND rls_subj_type = 1", Rossi.id))
    End Sub

    <Fact>
    Public Sub a_fingerprint_read_by_the_usb_scanner_is_saved_in_the_chosen_slot()
        Dim scan = Path.GetTempFileName()
        ' The scan file holds a 16-character string repeated 64 times, 1024 characters in all.
        File.WriteAllText(scan, String.Concat(Enumerable.Repeat("A1B2C3D4E5F60718", 64)))
        ' The variable holds the file's path while the dialog runs. The Finally block clears it
        ' and deletes the file even if the test fails.
        Environment.SetEnvironmentVariable("CKT_AV_BIO_SCAN", scan)
        Try
            f.SEL = Rossi
            Dim msg = ""
            AppFixture.OnDialog(Of galnoTo.frm_AV_Scanner)(Ctl(Of Button)("User_AddBioAV"),
                Function(d)
                    Dim save = AppFixture.Find(Of Panel)(d, "pa_save")
                    Dim pict = AppFixture.Find(Of PictureBox)(d, "pb_preview")
                    AppFixture.Find(Of Button)(d, "bu_scan").PerformClick() ' start, then capture once the finger shows
                    WaitFor(Function() pict.Image IsNot Nothing)
                    AppFixture.Find(Of Button)(d, "bu_scan").PerformClick()
                    ' Save becomes possible only after the second press has captured the print.
                    WaitFor(Function() save.Enabled)
                    msg = Answering(DialogResult.OK, Sub() AppFixture.Find(Of Button)(d, "bu_save").PerformClick())
                    AppFixture.Find(Of RadioButton)(d, "rb_fp2").Checked = True
                    ' The second save goes to slot 2, so two rows exist afterwards, with bioIndex
                    ' 1 and 2.
                    AppFixture.Find(Of Button)(d, "bu_save").PerformClick()
                    Return Nothing
                End Function)
            Assert.Equal("", msg) ' slot 1 is chosen when the dialog opens
            Assert.Equal("1,2", Scalar("SELECT GROUP_CONCAT(bioIndex ORDER BY bioIndex) FROM ts_users_bio WHERE idUser = @u", Rossi.idUser))
        Finally
            Environment.SetEnvironmentVariable("CKT_AV_BIO_SCAN", Nothing)
            File.Delete(scan)
        End Try
    End Sub

    ''' <summary>Presses the mouse (or moves it, with OnMouseMove) on day d of this month's plan row of the yearly plan.</summary>
    Private Sub PlanCell(d As Integer, Optional mouse As String = "OnMouseDown")
        Dim lv = Ctl(Of ListView)("lPlan"), h = lv.Handle
        ' The month's row is found by its Name "plan_" plus the month number, and SubItems(d) is
        ' taken as day d.
        Dim r = lv.Items.Cast(Of ListViewItem).Single(Function(i) i.Name = "plan_" & Today.Month).SubItems(d).Bounds
        ' The event is raised two pixels inside the cell's bounds, so the hit lands in that cell
        ' and not on its edge.
        AppFixture.Raise(lv, mouse, New MouseEventArgs(MouseButtons.Left, 1, r.X + 2, r.Y + 2, 0))
    End Sub

    Private Shared Sub Pick(d As Form, idTime As Integer, Optional combo As String = "CB_TimeTables")
        Dim cb = AppFixture.Find(Of ComboBox)(d, combo)
        cb.SelectedItem = cb.Items.Cast(Of TS_TimeTable).Single(Function(t) t.id = idTime)
        ' Setting SelectedItem in code does not raise SelectionChangeCommitted, so the dialog's
        ' handler is triggered through reflection.
        GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(cb, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub a_users_plan_is_created_edited_and_deleted_over_the_inherited_one()
        Dim tt = ToolKit.mysql.Execute_ReturnInsert("INSERT INTO ts_timetables (timeName) VALUES (@n)", "Orario" & Tag)
        ' The department plan covers the whole year for Office, so Rossi inherits it on any day
        ' his own plan does not cover.
        ToolKit.mysql.Execute("INSERT INTO ts_schedules (idTime, idDeptUser, typeDeptUser, startDate, endDate) VALUES (@t, @d, 0, @s, @e)", tt, Office, New Date(Today.Year, 1, 1), New Date(Today.Year, 12, 31))
        Tree()
        f.SEL = Rossi
        Dim msg = ""
        AppFixture.OnDialog(Of galnoTo.frmPlan)(Ctl(Of Button)("cal_NewPlan"),
            Function(d)
                Dim dAl = AppFixture.Find(Of DateTimePicker)(d, "dAl")
                Pick(d, tt)
                AppFixture.Find(Of RadioButton)(d, "rSettAlterna").Checked = True
                AppFixture.Find(Of NumericUpDown)(d, "nSettSi").Value = 2
                AppFixture.Find(Of ComboBox)(d, "cPriorita").SelectedIndex = 1
                ' AddDays(-Today.Day) gives the last day of the previous month, which is before
                ' the plan's start, so the save is refused.
                dAl.Value = Today.AddDays(-Today.Day) ' the day before the start
                msg = Answering(DialogResult.OK, Sub() AppFixture.Find(Of Button)(d, "SavePlan").PerformClick())
                ' 10 - Today.Day moves the end to the 10th of this month.
                dAl.Value = Today.AddDays(10 - Today.Day)
                AppFixture.Find(Of Button)(d, "SavePlan").PerformClick()
                Return Nothing
            End Function)
        Assert.Equal("Verificare le date impostate per Inizio e Fine pianificazione|", msg)
        ' The string is the end date's day of month, a space, then priority, altWeeks and weekYes.
        ' "10 112" means end on the 10th, priority 1, alternate weeks on, weekYes 2.
        Dim Own = Function() Scalar("SELECT CONCAT(DATE_FORMAT(endDate, '%d'), ' ', priority, altWeeks, weekYes) FROM ts_schedules WHERE idDeptUser = @u AND typeDeptUser = 1", Rossi.id)
        Assert.Equal("10 112", Own())

        ' Day 1 is his own plan: its end moved; day 20 is the department's: no editor.
        OnForm(Of galnoTo.frmPlan)(Sub() PlanCell(1), Function(d)
                                                          ' Moving the end to the 12th changes only the day in
                                                          ' Own, giving "12 112".
                                                          AppFixture.Find(Of DateTimePicker)(d, "dAl").Value = Today.AddDays(12 - Today.Day)
                                                          AppFixture.Find(Of Button)(d, "SavePlan").PerformClick()
                                                          Return Nothing
                                                      End Function)
        Assert.Equal("12 112", Own())
        ' Day 20 lies past Rossi's plan, so it belongs to the department plan. No editor opens,
        ' and OnForm returns Nothing.
        Assert.Null(OnForm(Of galnoTo.frmPlan)(Sub() PlanCell(20), Function(d) d))
        OnForm(Of galnoTo.frmPlan)(Sub() PlanCell(1), Function(d) Answering(DialogResult.Yes, Sub() AppFixture.Find(Of Button)(d, "DelPlan").PerformClick()))
        ' With the plan deleted, the query finds no row and Scalar gives "".
        Assert.Equal("", Own())
        Dim cell = Ctl(Of ListView)("lPlan").Items.Cast(Of ListViewItem).Single(Function(i) i.Name = "plan_" & Today.Month).SubItems(1)
        ' After the delete, day 1's cell carries the department's plan, and its UserDept is
        ' Office.
        Assert.Equal(Office, CType(cell.Tag, SpecialArgs).UserDept.id)
    End Sub

    <Fact>
    Public Sub the_QR_card_button_needs_a_local_face_device_and_a_valid_mail_and_opens_the_cards_for_the_user()
        ' Rossi gets an address without "@" and Bianchi a valid one.
        ToolKit.mysql.Execute("UPDATE ts_users SET email = IF(id = @r, 'rossi.example.com', 'anna@example.com') WHERE id IN (@r, @b)", Rossi.id, Bianchi.id)
        ' The users are loaded again, so the objects carry the mail addresses just written.
        Dim users = New DepartmentTree(True).GetUsers(True)
        Dim mario = users.Single(Function(u) u.id = Rossi.id), anna = users.Single(Function(u) u.id = Bianchi.id)
        Dim Shown = Function(u As TS_User) As Boolean
                        f.GetType().GetMethod("popola_tabUtente_info", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, {u})
                        ' Mono's own flag of the button: Visible reads False on a form not on screen.
                        Return CBool(GetType(Control).GetField("is_visible", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(Ctl(Of Button)("bu_info_qrcard")))
                    End Function
        Assert.False(Shown(anna)) ' no face device connected locally: none the devices page can add is one
        ToolKit.mysql.Execute("INSERT INTO ts_devices (devNum, devName, devType, connType) VALUES (@n, 'Face', @t, @c)",
                              New Random().Next(100, 30000), CInt(CModule.Devices.ts_devices.faceStation2), CInt(CModule.Devices.ts_connection_mode.Locale))
        ' With a local face device, the button shows for Bianchi but not for Rossi, whose address
        ' is invalid.
        Assert.Equal({False, True}, {Shown(mario), Shown(anna)})
        f.SEL = anna
        Dim recipients = AppFixture.OnDialog(Of galnoTo.frmDevice_QVisio_QR)(Ctl(Of Button)("bu_info_qrcard"),
            Function(d) AppFixture.Find(Of ListView)(d, "lw_destinatari").CheckedItems.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
        ' Only the selected user is checked as a recipient, listed with her name and mail.
        Assert.Equal({$"Bianchi{Tag} Anna (anna@example.com)"}, recipients)
    End Sub

    <Fact>
    Public Sub the_plans_pop_up_names_the_timetable_the_plan_was_changed_to()
        Dim tt = {"Giorno", "Notte"}.Select(Function(n) ToolKit.mysql.Execute_ReturnInsert("INSERT INTO ts_timetables (timeName) VALUES (@n)", n & Tag)).ToArray()
        ' Rossi's own plan uses the first timetable for the whole year.
        ToolKit.mysql.Execute("INSERT INTO ts_schedules (idTime, idDeptUser, typeDeptUser, startDate, endDate) VALUES (@t, @u, 1, @s, @e)", tt(0), Rossi.id, New Date(Today.Year, 1, 1), New Date(Today.Year, 12, 31))
        Tree()
        f.SEL = Rossi
        ' The pop-up and the plan panel are prepared by hand, since the page's Load does not run
        ' here.
        AppFixture.CallPrivate(f, "CalPopUp_Inizialize")
        f.GetType().GetMethod("prepara_pPlan", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, {0})
        Dim Shown = Function(d As Integer)
                        PlanCell(d, "OnMouseMove")
                        ' The pop-up's first control is the plan card for the hovered day, and
                        ' PlanName is the timetable it names.
                        Return CType(CType(AppFixture.Member(f, "CalendarPopUpFlp"), Control).Controls(0), galnoTo.CalPopUp_Plan).PlanName
                    End Function
        Assert.Equal("Giorno" & Tag, Shown(1))
        OnForm(Of galnoTo.frmPlan)(Sub() PlanCell(1), Function(d)
                                                          Pick(d, tt(1))
                                                          AppFixture.Find(Of Button)(d, "SavePlan").PerformClick()
                                                          Return Nothing
                                                      End Function)
        ' Day 2 is read after the edit, and the pop-up names the timetable the plan was switched
        ' to.
        Assert.Equal("Notte" & Tag, Shown(2))
    End Sub

    <Fact>
    Public Sub a_timetable_changed_from_a_plan_warns_of_the_other_users_plans_on_it()
        Dim tt As New TS_TimeTable With {.Name = "Turno" & Tag}
        ' The timetable gets one segment, with an 8-hour Monday, before Save gives it an id.
        tt.AddSegment(New TS_TimeSegment(SegmentType.TimeWithPauseSegment))
        tt.Segments(0).Days(DayOfWeek.Monday).ServiceChunk.Duration = TimeSpan.FromHours(8)
        tt.Save()
        For Each u In {Rossi, Bianchi}
            ' Both users are planned on this timetable for the year, so a change to it reaches
            ' Bianchi's plan too.
            ToolKit.mysql.Execute("INSERT INTO ts_schedules (idTime, idDeptUser, typeDeptUser, startDate, endDate) VALUES (@t, @u, 1, @s, @e)", tt.id, u.id, New Date(Today.Year, 1, 1), New Date(Today.Year, 12, 31))
        Next
        Tree()
        f.SEL = Rossi
        f.GetType().GetMethod("prepara_pPlan", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, {0})
        ' The timetable editor is opened from the plan editor of Rossi's day 1. The warning lists
        ' only the other plans on that timetable.
        Dim warning = OnForm(Of galnoTo.frmPlan)(Sub() PlanCell(1), Function(d) AppFixture.OnDialog(Of galnoTo.frmTimeTable)(AppFixture.Find(Of Button)(d, "Bu_ModifiyTT"),
            Function(t)
                AppFixture.Find(Of TextBox)(t, "Tb_TimeTableName").Text = "Turno B" & Tag
                ' Answering No to the warning returns its text and leaves the rename unsaved.
                Return Answering(DialogResult.No, Sub() AppFixture.Find(Of Button)(t, "Bu_SaveTimeTable").PerformClick())
            End Function))
        Dim y = Today.Year
        ' Each plan is listed as a name and a date range, between lines made by ToolKit.common.NL,
        ' followed by the question.
        Assert.Equal($"Le modifiche influenzeranno anche le pianificazioni dei seguenti reparti e utenti:{ToolKit.common.NL}{ToolKit.common.NL}Bianchi{Tag} Anna - dal 01/01/{y} al 31/12/{y}{ToolKit.common.NL}{ToolKit.common.NL}Continuare?|", warning)
    End Sub

    <Fact>
    Public Sub the_timetable_managers_New_saves_the_pending_edits_when_asked()
        Dim tt = ToolKit.mysql.Execute_ReturnInsert("INSERT INTO ts_timetables (timeName) VALUES (@n)", "Base" & Tag)
        f.SEL = Rossi
        AppFixture.OnDialog(Of galnoTo.frmTimeTable)(Ctl(Of Button)("Bu_ManageTimeTables"),
            Function(t)
                ' Pick is given this manager's own combo name, since it is not the default
                ' CB_TimeTables.
                Pick(t, tt, "Cb_SelectedTimetable")
                AppFixture.Find(Of TextBox)(t, "Tb_TimeTableName").Text = "Rinominato" & Tag
                Return Answering(DialogResult.Yes, Sub() AppFixture.Find(Of Button)(t, "Bu_NewTimeTable").PerformClick())
            End Function)
        ' Yes to the save question saves the renamed timetable, not the blank new one.
        Assert.Equal({"Rinominato" & Tag, "0"}, {Scalar("SELECT timeName FROM ts_timetables WHERE idTime = @i", tt), Scalar("SELECT COUNT(*) FROM ts_timetables WHERE timeName = ''")})
    End Sub

    <Fact>
    Public Sub a_timetable_deleted_from_a_new_plan_is_not_saved_in_it()
        ' partialFlexAmount 60 is written along with the name.
        Dim tt = ToolKit.mysql.Execute_ReturnInsert("INSERT INTO ts_timetables (timeName, partialFlexAmount) VALUES (@n, 60)", "Via" & Tag)
        Tree()
        f.SEL = Rossi
        Dim canSave = AppFixture.OnDialog(Of galnoTo.frmPlan)(Ctl(Of Button)("cal_NewPlan"),
            Function(d)
                Pick(d, tt)
                AppFixture.OnDialog(Of galnoTo.frmTimeTable)(AppFixture.Find(Of Button)(d, "Bu_ModifiyTT"),
                    Function(t) Answering(DialogResult.Yes, Sub() AppFixture.Find(Of Button)(t, "Bu_DeleteTimeTable").PerformClick()))
                Return AppFixture.Find(Of Button)(d, "SavePlan").Enabled
            End Function)
        ' The timetable row is gone, and the plan can no longer be saved with it.
        Assert.Equal({"0", "False"}, {Scalar("SELECT COUNT(*) FROM ts_timetables WHERE idTime = @i", tt), canSave.ToString})
    End Sub
End Class
