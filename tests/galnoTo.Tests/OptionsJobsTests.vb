Imports CModule
Imports tscore

''' <summary>The profiles page, the options page and SmartExport, run in Demo as the free trial runs them.</summary>
<Collection("App")>
Public Class OptionsJobsTests
    Implements IDisposable

    Private ReadOnly App As AppFixture
    ''' <summary>
    ''' Six hex characters from a fresh GUID, added to names and titles so that a run's own rows can
    ''' be picked out with LIKE '%Tag' and don't clash with rows left on the shared database by
    ''' earlier runs.
    ''' </summary>
    Private ReadOnly Tag As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    ''' <summary>
    ''' xUnit builds a new instance for each Fact, so Demo, the dump path, the two themes and the
    ''' base rows are set up again before every test.
    ''' </summary>
    Public Sub New(app As AppFixture)
        Me.App = app
        ' With Demo on, the pages act as in the free trial, as the tests below assert: saving a
        ' profile is refused and the module jobs stay closed.
        mdlComune.APP.Demo = True
        ' Backups are written under the backup folder. The backup test builds its file path from
        ' the same folder and then picks that file by name in the restore list.
        mdlComune.APP.Database.dumpPath = tsglobal.Folder.Backup
        ' the two themes frmMain's start-up builds (13 menu images each)
        For Each t In {"theme_black", "theme_blue"}
            Dim il As New ImageList With {.Tag = t}
            ' Each list gets 13 blank 4x4 bitmaps, so menu code that takes images by index finds
            ' one at each index from 0 to 12. The Tag is the name that the settings test later
            ' expects to read back as the theme ("theme_blue").
            il.Images.AddRange(Enumerable.Range(0, 13).Select(Function(i) New Bitmap(4, 4)).ToArray())
            If t = "theme_black" Then mdlComune.il_main_black = il Else mdlComune.il_main_blue = il
        Next
        ' GetTheme picks one of the two lists just assigned. It has to run after both exist.
        mdlComune.APP.GetTheme()
        ' the company department start-up makes sure of
        ToolKit.mysql.Execute("INSERT IGNORE INTO ts_depts (idDept, deptName, idUpDept) VALUES (1, 'Azienda', 0)")
        ' Adds a user with a random six-digit id (Random.Next excludes its upper bound) in
        ' department 1, which the line above makes sure exists. The id goes positionally into @u.
        ToolKit.mysql.Execute("INSERT INTO ts_users (idUser, idDept, Name_Last, Sex) VALUES (@u, 1, 'Neri', 'F')", New Random().Next(100000, 999999))
    End Sub

    ''' <summary>
    ''' Runs after each test. It turns Demo off again and disposes every form still open, including
    ''' dialogs that a failed test left behind, so the next test's Answering timer starts with no
    ''' stray forms.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        mdlComune.APP.Demo = False
        ' ToList copies the collection first, because disposing a form removes it from OpenForms
        ' and would break the enumeration.
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Runs act while every message box or file dialog that opens is answered: a message box with
    ''' answer, a file dialog with the file path. Returns the captions of the message boxes; texts,
    ''' if given, gets their messages.
    ''' </summary>
    Private Shared Function Answering(act As Action, Optional answer As DialogResult = DialogResult.OK, Optional path As String = Nothing, Optional texts As List(Of String) = Nothing) As List(Of String)
        ' Collects captions in the order the boxes appear, so a test can assert an exact sequence
        ' such as two confirmations in a row.
        Dim seen As New List(Of String)
        ' A WinForms Timer ticks on the UI thread. A modal box opened by act runs its own message
        ' loop, so the tick still fires while act is blocked inside that box.
        Using tm As New Timer With {.Interval = 50}
            AddHandler tm.Tick, Sub()
                                    ' The list is a snapshot taken on each tick. Hidden forms are
                                    ' skipped, so a box being closed is not answered twice.
                                    For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible).ToList()
                                        ' Forms are matched by the type names of the runtime's
                                        ' message box and file dialog forms, since neither type
                                        ' can be referenced here.
                                        Select Case d.GetType().Name
                                            Case "MessageBoxForm"
                                                seen.Add(d.Text)
                                                texts?.Add(MessageText(d))
                                                ' Setting DialogResult on a modal form closes it,
                                                ' and the value is returned to the code under test
                                                ' as the user's answer.
                                                d.DialogResult = answer
                                            Case "DialogForm"
                                                AnswerFileDialog(d, path)
                                        End Select
                                    Next
                                End Sub
            ' The timer starts before act, so a box that act opens at once still gets answered.
            ' Leaving Using disposes the timer, so any box opened after act returns stays
            ' unanswered.
            tm.Start()
            act()
        End Using
        ' An empty list means that no message box opened during act.
        Return seen
    End Function

    Private Shared Function Options() As galnoTo.frmOptions
        Dim f As New galnoTo.frmOptions
        ' Show raises Load, so the controls hold the stored settings before a test reads or
        ' changes them.
        f.Show()
        Return f
    End Function

    Private Shared Function Rows(sql As String) As String
        Dim dt = ToolKit.mysql.FillDT(sql)
        ' Columns are joined with commas and rows with semicolons. For example, rows (72, 'Primo
        ' x') and (74, 'Secondo x') give "72,Primo x;74,Secondo x". Comparing these strings
        ' compares whole result sets.
        Return String.Join(";", dt.Rows.Cast(Of DataRow).Select(Function(r) String.Join(",", r.ItemArray)))
    End Function

    <Fact>
    Public Sub profiles_show_the_administrator_and_refuse_saving_in_demo()
        Using f As New galnoTo.frmProfiles
            f.Show()
            f.popola_lw_profiles()
            Dim lw = AppFixture.Find(Of ListView)(f, "lwProfiles")
            ' In Demo the button that creates a new profile is hidden.
            Assert.False(AppFixture.Find(Of Button)(f, "bu_profili_nuovo").Visible)
            lw.Items(0).Selected = True
            Dim name = AppFixture.Find(Of TextBox)(f, "tb_profilo_nome")
            ' The first list item is the running profile: selecting it fills the name box with
            ' that profile's name.
            Assert.Equal(mdlComune.APP.Profile.name, name.Text)
            ' A snapshot taken before the save attempt, so the test can show that the refused save
            ' wrote nothing.
            Dim before = Rows("SELECT * FROM ts_profiles")
            name.Text = "Capo " & Tag
            Assert.Equal({"Operazione non consentita"}, Answering(Sub() Click(f, "bu_salva")))
            Assert.Equal(before, Rows("SELECT * FROM ts_profiles"))
        End Using
    End Sub

    <Fact>
    Public Sub cloud_profiles_without_SmartAccess_open_the_module_page()
        Using f As New galnoTo.frmProfiles
            f.Show()
            ' The lambda returns the dialog itself, so NotNull holds only when the click brought
            ' up a dlgProfiloCreato.
            Assert.NotNull(AppFixture.OnDialog(Of galnoTo.dlgProfiloCreato)(AppFixture.Find(Of Button)(f, "bu_profili_remoti"), Function(d) d))
        End Using
    End Sub

    <Fact>
    Public Sub a_backup_restores_into_the_same_rows()
        Dim cs = ToolKit.mysql.ConnectionString
        ' Fixed ids 9101 and 9102. User 9101 gets an in (0) and an out (1), user 9102 a single in.
        ToolKit.mysql.Execute("INSERT INTO ts_users (idUser, idDept, Name_Last) VALUES (9101, 1, 'Rossi'), (9102, 1, 'Bianchi')")
        ToolKit.mysql.Execute("INSERT INTO ts_records (idUser, logTime, logAction) VALUES (9101, '2026-11-02 08:00', 0), (9101, '2026-11-02 17:00', 1), (9102, '2026-11-02 09:00', 0)")
        ' Snapshots are ordered by key, so the comparison after the restore does not depend on the
        ' order in which rows come back.
        Dim users = Rows("SELECT * FROM ts_users ORDER BY id"), recs = Rows("SELECT * FROM ts_records ORDER BY idLog")
        Dim bk = tsglobal.Folder.Backup & "bk_" & Tag & ".tsz"
        Using f = Options()
            ' The save dialog is answered with bk, so the backup lands under a known name. Exactly
            ' one "Operazione completata" box must appear.
            Assert.Equal({"Operazione completata"}, Answering(Sub() Click(f, "Options_BackupDB"), path:=bk))
            Assert.True(File.Exists(bk))
        End Using
        ' Two changes made after the backup, one record deleted and one name altered. The restore
        ' has to undo both.
        ToolKit.mysql.Execute("DELETE FROM ts_records WHERE idUser = 9102")
        ToolKit.mysql.Execute("UPDATE ts_users SET Name_Last = 'Cambiato' WHERE idUser = 9101")

        Using r As New galnoTo.frmRestore
            r.Show()
            Dim list = AppFixture.Find(Of ListBox)(r, "listDB")
            list.SelectedItem = Path.GetFileName(bk)
            ' The restore form must close with OK once the file is selected and restore is
            ' clicked.
            Click(r, "restore")
            Assert.Equal(DialogResult.OK, r.DialogResult)
        End Using
        ' ButtaFuoriTutti is called with the Restore action and must return True before the tables
        ' are compared.
        Assert.True(mdlComune.ButtaFuoriTutti(mdlComune.actions_BFT.Restore))
        ' Both tables must match their pre-backup snapshots exactly: the deleted record is back,
        ' the old name is back, and no row is added or missing.
        Assert.Equal({users, recs}, {Rows("SELECT * FROM ts_users ORDER BY id"), Rows("SELECT * FROM ts_records ORDER BY idLog")})
    End Sub

    <Fact>
    Public Sub settings_are_stored_and_read_back()
        Using f = Options()
            AppFixture.CallPrivate(f, "Disegna_Settings")
            AppFixture.Find(Of RadioButton)(f, "rDatabase_autoDump_off").Checked = True
            AppFixture.Find(Of RadioButton)(f, "rTema_azzurro").Checked = True
            AppFixture.Find(Of RadioButton)(f, "rNavigazionePresenze_date").Checked = True
            Dim round = AppFixture.Find(Of ComboBox)(f, "Cb_Regole_RoundTotal")
            round.SelectedIndex = round.Items.Count - 1
            AppFixture.Find(Of NumericUpDown)(f, "Nud_maxinout_max").Value = 600
            AppFixture.Find(Of RadioButton)(f, "rCalcoliOrari_OreCent").Checked = True
            ' switching the night service on warns once
            Assert.Equal({"Attenzione!"}, Answering(Sub() AppFixture.Find(Of RadioButton)(f, "rServizioNotturno_On").Checked = True))
            ' Night starts at 21:00 and lasts 9 hours, so it ends at 06:00 the next day. Night is
            ' therefore shown as 21:00 - 05:59 and day as the remaining 06:00 - 20:59.
            AppFixture.Find(Of DateTimePicker)(f, "dServizioNotturno_start").Value = Today.AddHours(21)
            AppFixture.Find(Of NumericUpDown)(f, "nServizioNotturno_len").Value = 9
            Assert.Equal({"06:00 - 20:59", "21:00 - 05:59"}, {AppFixture.Find(Of Label)(f, "labDiurno_calc").Text, AppFixture.Find(Of Label)(f, "labNotturno_calc").Text})
            AppFixture.Find(Of CheckBox)(f, "cb_advanced_autocreateusers").Checked = True
            AppFixture.Find(Of CheckBox)(f, "cb_advanced_clocksync").Checked = False
            Dim roundValue As Integer = round.SelectedItem.value
            ' New objects Load from storage. No save button is pressed, so the asserts hold only
            ' if each control change is stored as soon as it is made.
            Dim db As New TS_Database, ts As New TS_TimeSettings, dn As New TS_DayNight, adv As New TS_Advanced
            db.Load() : ts.Load() : dn.Load() : adv.Load()
            ' Expected values in read order: autoDump off, the blue theme's tag, date scrolling,
            ' the chosen rounding, 600, decimal hours, night on, 21:00, 540 (9 h × 60 minutes),
            ' users auto-created, clock sync off.
            Assert.Equal(New Object() {False, "theme_blue", TS_TimeSettings.ScrollFormats.DatePresenzeScroll, roundValue, 600, TS_TimeSettings.TimeFormats.Decimals, True, New TimeSpan(21, 0, 0), 540, True, False},
                         New Object() {db.autoDump, mdlComune.APP.Theme.Tag, ts.ScrollFormat, ts.Round, ts.MaxTimeBetweenRecords, ts.TimeFormat, dn.Enabled, dn.NightStart, dn.NightLen, adv.Users_AutoCreate, adv.ClockSync})
        End Using
    End Sub

    <Fact>
    Public Sub module_status_shows_and_module_jobs_stay_closed_without_a_licence()
        Using f = Options()
            ' module status: TimePro shows as demo, SmartSync as not active
            Assert.Equal({"in demo", "-"}, {AppFixture.Find(Of Label)(f, "labPlus_ModuleState").Text, AppFixture.Find(Of Label)(f, "labSmartSync_ModuleState").Text})
            ' Clean is refused as an inactive function, and Mods_attiva shows the trial caption
            ' while Demo is on.
            Assert.Equal({"Funzione inattiva"}, Answering(Sub() Click(f, "Bu_Clean")))
            Assert.Equal({"Trial version"}, Answering(Sub() Click(f, "Mods_attiva")))
            ' Both remote buttons are clicked inside one act, so the two captions arrive in click
            ' order.
            Assert.Equal({"Modulo Inattivo", "Modulo Inattivo"}, Answering(Sub()
                                                                                Click(f, "bu_marcature_remote")
                                                                                Click(f, "bu_profili_remoti")
                                                                            End Sub))
            ' the SmartAccess and SmartSync switches can't be ticked
            Assert.Equal({False, False}, {AppFixture.Find(Of CheckBox)(f, "ckSmartAccess_Enabled").Enabled, AppFixture.Find(Of CheckBox)(f, "ckSmartSync_Enabled").Enabled})
            ' With Demo off, the same activation button checks the key instead. A four-hex-digit
            ' key gets the "Attenzione" warning.
            mdlComune.APP.Demo = False
            AppFixture.Find(Of TextBox)(f, "tMods_Key1").Text = "ABCD"
            Assert.Equal({"Attenzione"}, Answering(Sub() Click(f, "Mods_attiva")))
            ' a trial asks the activation service, which refuses
            Assert.Equal({"Prova gratuita", "Errore di comunicazione"}, Answering(Sub() Click(f, "trial_start_smartexport"), DialogResult.Yes))
        End Using
    End Sub

    <Fact>
    Public Sub the_module_summary_names_the_modules_of_its_marks()
        Using f = Options()
            Dim m = mdlComune.APP.Mods
            ' The label names are written out by hand. "LA_SAPro" keeps the capital spelling used
            ' by its description label.
            Dim names = {"La_Plus", "La_TPro", "La_Planner", "La_Sync", "La_SyncPro", "La_SA", "LA_SAPro", "La_SE", "La_SEPro"}.Select(Function(n) AppFixture.Find(Of Label)(f, n & "_state_desc").Text)
            ' The descriptions must show each module's ModName in the same order as the names
            ' list.
            Assert.Equal({m.Plus, m.TimePro, m.Planner, m.SmartSync, m.SmartSync_Pro, m.SmartAccess_Basic, m.SmartAccess_Pro, m.SmartExport, m.SmartExport_Pro}.Select(Function(x) x.ModName), names)
            ' each mark stands on its name's row, just before it, also with the expiry of a licensed TimePro shown
            AppFixture.Find(Of Label)(f, "La_TimePro_scadenza").Visible = True
            For Each n In {"La_Plus", "La_TPro", "La_Planner", "La_Sync", "La_SyncPro", "La_SA", "LA_SAPro", "La_SE", "La_SEPro"}
                ' The mark label is always spelled "La_…". For example, "LA_SAPro" maps to mark
                ' "La_SAPro_state" and description "LA_SAPro_state_desc".
                Dim mark = AppFixture.Find(Of Label)(f, n.Replace("LA_", "La_") & "_state"), desc = AppFixture.Find(Of Label)(f, n & "_state_desc")
                ' The mark shares the description's Top, ends at or before its Left, and leaves a
                ' gap under 10 px. The failure message gives both bounds.
                Assert.True(mark.Top = desc.Top AndAlso mark.Right <= desc.Left AndAlso desc.Left - mark.Right < 10, $"{n}: {mark.Bounds} {desc.Bounds}")
            Next
        End Using
    End Sub

    <Fact>
    Public Sub work_codes_are_added_checked_and_removed()
        Using f = Options()
            ' The work-codes tab and its sub-tab are selected first, as a user would, before their
            ' controls are used.
            AppFixture.Find(Of TabControl)(f, "tabSettings").SelectedTab = AppFixture.Find(Of TabPage)(f, "tabOptions_workcodes")
            AppFixture.Find(Of TabControl)(f, "TC_ProjectWorkcodes").SelectedTab = AppFixture.Find(Of TabPage)(f, "TP_PWC_Workcodes")
            Dim title = AppFixture.Find(Of TextBox)(f, "Tb_WorkCode_Title"), num = AppFixture.Find(Of NumericUpDown)(f, "NuD_WorkCode_Number")
            ' A Func, so each call runs the query again.
            Dim count = Function() CInt(ToolKit.mysql.Scalar("SELECT COUNT(*) FROM ts_workcodes"))
            Dim before = count()
            Click(f, "Bu_WorkCode_Add")
            title.Text = ""
            ' An empty title is refused with a single box.
            Assert.Equal({"Titolo mancante"}, Answering(Sub() Click(f, "Bu_WorkCode_Save")))
            title.Text = "Cantiere " & Tag
            num.Value = 71
            AppFixture.Find(Of CheckBox)(f, "Chb_WorkcodeService").Checked = False
            ' a new code goes into the main project when the user says so
            Assert.Equal({"Aggiunta a progetto"}, Answering(Sub() Click(f, "Bu_WorkCode_Save"), DialogResult.Yes))
            ' MAX(id) is taken as the id of the code just saved.
            Dim id = ToolKit.mysql.Scalar("SELECT MAX(id) FROM ts_workcodes")
            ' Exactly one row was added, and an association of type 3 targets the new code with
            ' project 1.
            Assert.Equal({before + 1, 1}, {count(), CInt(ToolKit.mysql.Scalar($"SELECT pja_project_id FROM ts_projects_associations WHERE pja_type = 3 AND pja_target_id = {id}"))})
            ' The unchecked service box is stored as False, giving "71,Cantiere <Tag>,False".
            Assert.Equal("71,Cantiere " & Tag & ",False", Rows($"SELECT WorkCode_Number, WorkCode_Title, WorkCode_ValidForService FROM ts_workcodes WHERE id = {id}"))
            ' a second new code with a number already in use is refused, undo drops it
            Click(f, "Bu_WorkCode_Add")
            num.Value = 71
            title.Text = "Doppio"
            ' A second code with number 71 is refused. Undo then drops it, so the count stays at
            ' before + 1.
            Assert.Equal({"Numero già in uso"}, Answering(Sub() Click(f, "Bu_WorkCode_Save")))
            Click(f, "Bu_WorkCode_Undo")
            Assert.Equal(before + 1, count())
            ' removing a code in use by a project asks twice
            AppFixture.Find(Of ListView)(f, "Lv_WorkCode").Items.Cast(Of ListViewItem).Single(Function(x) CType(x.Tag, TS_WorkCode).dbId = CInt(id)).Selected = True
            ' Both boxes are answered Yes: the removal confirmation and the warning that the code
            ' is in use. Afterwards the count is back to where it started.
            Assert.Equal({"Conferma rimozione", "Codice Lavoro in uso"}, Answering(Sub() Click(f, "Bu_WorkCode_Remove"), DialogResult.Yes))
            Assert.Equal(before, count())
        End Using
    End Sub

    <Fact>
    Public Sub a_new_code_after_a_selected_one_takes_a_free_number()
        ' A code numbered 72 that already exists, so that one is selected when Add is clicked.
        ToolKit.mysql.Execute("INSERT INTO ts_workcodes (WorkCode_Number, WorkCode_Title) VALUES (72, @t)", "Primo " & Tag)
        Using f = Options()
            AppFixture.Find(Of TabControl)(f, "tabSettings").SelectedTab = AppFixture.Find(Of TabPage)(f, "tabOptions_workcodes")
            AppFixture.Find(Of TabControl)(f, "TC_ProjectWorkcodes").SelectedTab = AppFixture.Find(Of TabPage)(f, "TP_PWC_Workcodes")
            Click(f, "Bu_WorkCode_Refresh")
            AppFixture.Find(Of ListView)(f, "Lv_WorkCode").Items.Cast(Of ListViewItem).Single(Function(x) x.Text = "Primo " & Tag).Selected = True
            Click(f, "Bu_WorkCode_Add")
            AppFixture.Find(Of NumericUpDown)(f, "NuD_WorkCode_Number").Value = 74
            AppFixture.Find(Of TextBox)(f, "Tb_WorkCode_Title").Text = "Secondo " & Tag
            ' Answering No keeps the new code out of the main project, so only one box appears.
            Assert.Equal({"Aggiunta a progetto"}, Answering(Sub() Click(f, "Bu_WorkCode_Save"), DialogResult.No))
            ' Both rows must exist: the selected code is still 72 and not overwritten, and the new
            ' code is 74.
            Assert.Equal($"72,Primo {Tag};74,Secondo {Tag}", Rows($"SELECT WorkCode_Number, WorkCode_Title FROM ts_workcodes WHERE WorkCode_Title LIKE '%{Tag}' ORDER BY WorkCode_Number"))
        End Using
    End Sub

    <Fact>
    Public Sub SmartExport_opens_in_demo_with_its_start_button()
        Using f = Options()
            ' The lambda reads Bu_Apply's visibility inside the opened FrmSmartExport, and the
            ' test expects True.
            Dim seen = AppFixture.OnDialog(Of galnoTo.FrmSmartExport)(AppFixture.Find(Of Button)(f, "bu_open_smartexport"), Function(d) AppFixture.Find(Of Button)(d, "Bu_Apply").Visible)
            Assert.Equal(True, seen)
        End Using
    End Sub

    <Fact>
    Public Sub an_export_schema_writes_each_user_and_his_period_hours_and_travels_as_tss()
        Dim u = New Random().Next(100000, 999999)
        ToolKit.mysql.Execute("INSERT INTO ts_users (idUser, idDept, Name_Last, enabled) VALUES (@u, 1, 'Rossi', 1)", u)
        ' in 08:00, out 12:00, in 13:00, out 17:30: 8 h 30 worked
        Dim times = {"08:00", "12:00", "13:00", "17:30"}
        For i = 0 To 3
            ' i Mod 2 gives actions 0, 1, 0, 1, meaning in, out, in, out. That makes 4 h plus 4 h
            ' 30, or 8 h 30 worked.
            ToolKit.mysql.Execute("INSERT INTO ts_records (idUser, logTime, logAction) VALUES (@u, @t, @a)", u, Date.Parse("2026-11-02 " & times(i)), i Mod 2)
        Next
        Dim dir = Path.Combine(App.Root, "export_" & Tag)
        Directory.CreateDirectory(dir)
        Using f As New galnoTo.FrmSmartExport
            ' ID_UserDept is set to -1 before Show, as in every test here that opens
            ' FrmSmartExport.
            AppFixture.SetField(f, "ID_UserDept", -1)
            f.Show()
            ' Press clicks the first button anywhere in the form whose caption matches, which is
            ' how the schema objects are added.
            Dim Press = Sub(text As String) AppFixture.Raise(All(f).OfType(Of Button).First(Function(b) b.Text = text), "OnClick", EventArgs.Empty)
            ' Remembers the current schema object, so the wait below can tell when it has been
            ' replaced.
            Dim shown = AppFixture.Member(f, "SmartExport")
            AppFixture.Find(Of TabControl)(f, "Tc_Main").SelectedTab = AppFixture.Find(Of TabPage)(f, "Tp_Schema")
            ' entering the schema tab reads the selected schema again a moment later: the new one is built after that
            WaitFor(Function() AppFixture.Member(f, "SmartExport") IsNot shown)
            Press(mdlComune.LoopTypeToString(LoopType.Users))
            ' the objects go into the users' loop, selected in the schema tree
            Dim ov = AppFixture.Find(Of TreeView)(f, "Tv_SEObjectView")
            ' Flattens the tree depth-first, each parent before its children, so a node at any
            ' depth can be found by its text.
            Dim Nodes As Func(Of TreeNodeCollection, IEnumerable(Of TreeNode)) = Function(c) c.Cast(Of TreeNode).SelectMany(Function(n) {n}.Concat(Nodes(n.Nodes)))
            ov.SelectedNode = Nodes(ov.Nodes).First(Function(n) n.Text.Contains("Ciclo"))
            ' User number, tab, period hours and new line make one line per user:
            ' "<idUser><TAB><hours>".
            For Each o In {"Numero utente", "Tabulazione", "Ore presenza periodo", "Nuova riga"}
                Press(o)
            Next
            Dim se = CType(AppFixture.Member(f, "SmartExport"), SmartExportManager)
            se.ExportFileSettings.FileFolder = dir
            ' The period covers the day of the records.
            AppFixture.Find(Of DateTimePicker)(f, "Dtp_DateFrom").Value = New Date(2026, 11, 1)
            AppFixture.Find(Of DateTimePicker)(f, "Dtp_DateTo").Value = New Date(2026, 11, 30)
            Dim tree = AppFixture.Find(Of TreeView)(f, "Tv_UserSelection")
            tree.SelectedNode = tree.Nodes(0)
            ' The progress dialog stays open until its button reads "Chiudi". The timer then
            ' clicks it, so Click on Bu_Apply can return.
            Using tm As New Timer With {.Interval = 100}
                AddHandler tm.Tick, Sub()
                                        Dim d = Application.OpenForms.OfType(Of galnoTo.frmSmartExport_Dialog).FirstOrDefault()
                                        If d IsNot Nothing AndAlso AppFixture.Find(Of Button)(d, "bu_interrompi").Text = "Chiudi" Then AppFixture.Find(Of Button)(d, "bu_interrompi").PerformClick()
                                    End Sub
                tm.Start()
                Click(f, "Bu_Apply")
            End Using
            Dim lines = File.ReadAllLines(Directory.GetFiles(dir).Single())
            ' The failure message lists every line joined by "|".
            Assert.True(lines.Contains(u & vbTab & "8:30"), String.Join("|", lines))
            ' saved, exported as .tss and imported back as a second schema; a file that is no schema is refused
            Dim count = Function() CInt(ToolKit.mysql.Scalar("SELECT COUNT(*) FROM ts_export_templates"))
            Click(f, "bu_schema_save")
            Dim before = count()
            ' set as default, the schema opens bold and selected before one first by name
            ToolKit.mysql.Execute("INSERT INTO ts_export_templates (tp_name) VALUES ('0 primo')")
            Click(f, "Bu_DefaultSchema")
            Dim id = CType(AppFixture.Member(f, "SmartExport"), SmartExportManager).id_db.ToString
            Using again As New galnoTo.FrmSmartExport
                AppFixture.SetField(again, "ID_UserDept", -1)
                again.Show()
                Dim sel = AppFixture.Find(Of ListView)(again, "lw_templates").SelectedItems.Cast(Of ListViewItem).Single()
                ' The single selected item carries the default schema's database id as its Name
                ' and is drawn in bold.
                Assert.Equal({id, "True"}, {sel.Name, sel.Font.Bold.ToString})
            End Using
            ToolKit.mysql.Execute("DELETE FROM ts_export_templates WHERE tp_name = '0 primo'")
            Dim tss = Path.Combine(dir, "schema.tss"), bad = Path.Combine(dir, "bad.tss")
            ' The save dialog gets tss. The file must contain the name of an object in the schema.
            Answering(Sub() Click(f, "Bu_ExportSchema"), path:=tss)
            Assert.Contains("Ore presenza periodo", File.ReadAllText(tss))
            Answering(Sub() Click(f, "Bu_ImportSchema"), path:=tss)
            ' Importing the file adds one template.
            Assert.Equal(before + 1, count())
            File.WriteAllText(bad, "nessuno schema")
            Dim texts As New List(Of String)
            ' A file that is not a schema is refused with that exact message, and the template
            ' count does not change.
            Answering(Sub() Click(f, "Bu_ImportSchema"), path:=bad, texts:=texts)
            Assert.Equal({"Il file selezionato non è uno schema compatibile Smart Export"}, texts)
            Assert.Equal(before + 1, count())
        End Using
    End Sub

    <Fact>
    Public Sub projects_are_created_renamed_and_deleted()
        Using f = Options()
            AppFixture.Find(Of TabControl)(f, "tabSettings").SelectedTab = AppFixture.Find(Of TabPage)(f, "tabOptions_workcodes")
            Dim tree = AppFixture.Find(Of TreeView)(f, "Tv_ProjectSelection")
            Dim names = Function() Rows($"SELECT prj_name FROM ts_projects WHERE prj_name LIKE '%{Tag}' ORDER BY prj_name")
            For Each n In {"Cantiere A", "Cantiere B"}
                tree.SelectedNode = tree.Nodes(0)
                ' Each project is created under the root node. Substring(9) of "Cantiere A" is
                ' "A", which becomes the short name.
                Click(f, "Bu_CreateSubProject")
                AppFixture.Find(Of TextBox)(f, "Tb_ProjectName").Text = $"{n} {Tag}"
                AppFixture.Find(Of TextBox)(f, "Tb_ProjectShortName").Text = n.Substring(9)
                Click(f, "Bu_ProjectSaveChanges")
            Next
            Assert.Equal($"Cantiere A {Tag};Cantiere B {Tag}", names())
            Dim Nodes As Func(Of TreeNodeCollection, IEnumerable(Of TreeNode)) = Function(c) c.Cast(Of TreeNode).SelectMany(Function(x) {x}.Concat(Nodes(x.Nodes)))
            ' a saved project's unsaved new name outlasts a visit to the work codes page
            tree.SelectedNode = Nodes(tree.Nodes).First(Function(x) x.Text.StartsWith("Cantiere B"))
            AppFixture.Find(Of TextBox)(f, "Tb_ProjectName").Text = "Cantiere C"
            ' Switching the sub-tab away and back must keep the typed name and leave saving
            ' enabled.
            AppFixture.Find(Of TabControl)(f, "TC_ProjectWorkcodes").SelectedIndex = 1
            AppFixture.Find(Of TabControl)(f, "TC_ProjectWorkcodes").SelectedIndex = 0
            Assert.Equal("Cantiere C", AppFixture.Find(Of TextBox)(f, "Tb_ProjectName").Text)
            Assert.True(AppFixture.Find(Of Button)(f, "Bu_ProjectSaveChanges").Enabled)
            tree.SelectedNode = Nodes(tree.Nodes).First(Function(x) x.Text.StartsWith("Cantiere A"))
            ' No keeps it, Yes removes it
            Assert.Equal({"Rimozione Progetto"}, Answering(Sub() Click(f, "Bu_DeleteProject"), DialogResult.No))
            Assert.Equal({"Rimozione Progetto"}, Answering(Sub() Click(f, "Bu_DeleteProject"), DialogResult.Yes))
            Assert.Equal($"Cantiere B {Tag}", names())
        End Using
    End Sub

    <Fact>
    Public Sub database_connection_and_export_logs_open()
        Using f = Options()
            Assert.NotNull(AppFixture.OnDialog(Of galnoTo.frmDatalink)(AppFixture.Find(Of Button)(f, "Options_Generale_dbConn"), Function(d) d))
        End Using
        Using f As New galnoTo.FrmSmartExport
            AppFixture.SetField(f, "ID_UserDept", -1)
            f.Show()
            Assert.NotNull(AppFixture.OnDialog(Of galnoTo.frmSmartExport_Logs)(AppFixture.Find(Of Button)(f, "bu_schedule_logs"), Function(d) d))
        End Using
    End Sub

    <Fact>
    Public Sub new_connection_settings_are_saved_only_once_confirmed()
        ' Reads server, port, database, user and password from the fixture's own connection
        ' string.
        Dim b As New MySql.Data.MySqlClient.MySqlConnectionStringBuilder(App.Db.ConnectionString)
        Using f = Options()
            Dim seen = Answering(Sub() AppFixture.OnDialog(Of galnoTo.frmDatalink)(AppFixture.Find(Of Button)(f, "Options_Generale_dbConn"),
                Function(d)
                    AppFixture.Find(Of TextBox)(d, "txServ").Text = b.Server
                    AppFixture.Find(Of NumericUpDown)(d, "nPort").Value = b.Port
                    AppFixture.Find(Of TextBox)(d, "txDb").Text = b.Database
                    AppFixture.Find(Of TextBox)(d, "txUser").Text = b.UserID
                    AppFixture.Find(Of TextBox)(d, "txPsw").Text = b.Password
                    Click(d, "CheckConn")
                    Click(d, "Connect")
                    Return Nothing
                End Function), DialogResult.No)
            Assert.Equal({"Conferma nuovi parametri"}, seen)
            ' After that No, the application's database name must not be the one just entered.
            Assert.NotEqual(b.Database, mdlComune.APP.Database.Name)
        End Using
    End Sub

    <Fact>
    Public Sub a_file_the_Access_provider_cannot_open_is_refused()
        ' Mono has no Jet/ACE OLE DB provider, so here every file takes this path
        Dim mdb = Path.Combine(App.Root, "vecchio.mdb")
        ' A plain text file given the .mdb extension.
        File.WriteAllText(mdb, "non un database")
        Using f As New galnoTo.frmImport
            f.Show()
            ' A single box with an empty caption must appear.
            Assert.Equal({""}, Answering(Sub() Click(f, "IAL_SelectDB"), path:=mdb))
            ' Import must not end up enabled with a path stored in the label's Tag.
            Assert.False(AppFixture.Find(Of Button)(f, "IAL_Importa").Enabled AndAlso AppFixture.Find(Of Label)(f, "labIALdbPath").Tag IsNot Nothing)
        End Using
    End Sub

    <Fact>
    Public Sub a_schedule_s_time_alone_can_be_changed_and_saved()
        Dim se As New SmartExportManager With {.SchemaName = "Turni " & Tag}
        se.Save()
        ' The schedule runs at a specific time, 08:00, to be changed below.
        Dim s As New SmartExport_Schedule With {.name = "Orario " & Tag, .SE_id = se.id_db, .export_when_specific = #11/5/2026 08:00#}
        s.save()
        Using f As New galnoTo.FrmSmartExport
            AppFixture.SetField(f, "ID_UserDept", -1)
            f.Show()
            AppFixture.Find(Of TabControl)(f, "Tc_Main").SelectedTab = AppFixture.Find(Of TabPage)(f, "tp_schedule")
            AppFixture.Find(Of ListView)(f, "lv_schedule").Items(s.id.ToString).Selected = True
            ' Only the time is changed, to 09:30, and that alone must enable saving.
            AppFixture.Find(Of DateTimePicker)(f, "dtp_schedule_when_time").Value = #11/5/2026 09:30#
            Assert.True(AppFixture.Find(Of Button)(f, "bu_schedule_save").Enabled)
            Click(f, "bu_schedule_save")
            ' Read back from the database as HH:mm.
            Assert.Equal("09:30", CDate(ToolKit.mysql.Scalar($"SELECT exs_when_specific FROM ts_export_schedules WHERE exs_id = {s.id}")).ToString("HH:mm"))
        End Using
    End Sub

    <Fact>
    Public Sub schedules_are_saved_but_run_only_with_SmartExport_Pro()
        Call New SmartExportManager With {.SchemaName = "Paghe " & Tag}.Save()
        Using f As New galnoTo.FrmSmartExport
            AppFixture.SetField(f, "ID_UserDept", -1)
            f.Show()
            AppFixture.Find(Of TabControl)(f, "Tc_Main").SelectedTab = AppFixture.Find(Of TabPage)(f, "tp_schedule")
            Click(f, "bu_schedule_new")
            Dim name = AppFixture.Find(Of TextBox)(f, "tb_schedule_name")
            name.Text = ""
            ' An empty schedule name is refused with a warning.
            Assert.Equal({"Attenzione!"}, Answering(Sub() Click(f, "bu_schedule_save")))
            name.Text = "Mensile " & Tag
            Dim schema = AppFixture.Find(Of ComboBox)(f, "cb_schedule_schema")
            schema.SelectedItem = schema.Items.Cast(Of Object).First(Function(x) x.ToString().Contains(Tag))
            ' A name and a schema are enough to save with no message box, leaving exactly one row.
            Assert.Empty(Answering(Sub() Click(f, "bu_schedule_save")))
            Assert.Equal("1", Rows($"SELECT COUNT(*) FROM ts_export_schedules WHERE exs_name = 'Mensile {Tag}'"))
            AppFixture.Find(Of CheckBox)(f, "chb_schedule_enabled").Checked = True
            ' After ticking enabled, SmartExport_Pro reports Enable_Scheduling as True but
            ' Scheduling as False.
            Assert.Equal({True, False}, {mdlComune.APP.Mods.SmartExport_Pro.Enable_Scheduling, mdlComune.APP.Mods.SmartExport_Pro.Scheduling})
        End Using
    End Sub
End Class
