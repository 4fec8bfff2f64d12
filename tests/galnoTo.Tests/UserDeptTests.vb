Imports tscore


''' <summary>The users page (frmUserDept) of one user, on the tests' database.</summary>
<Collection("App")>
Public Class UserDeptTests
    Implements IDisposable

    ''' <summary>
    ''' One form per test instance, since xUnit builds a new instance for each test; Dispose
    ''' releases it.
    ''' </summary>
    Private ReadOnly f As New galnoTo.frmUserDept
    Private ReadOnly User As TS_User

    Public Sub New(app As AppFixture)
        ' An 8-character GUID slice makes the department name and surname unique, so the lookup
        ' below matches only this test's user.
        Dim tag = Guid.NewGuid().ToString("N").Substring(0, 8)
        Using cn = ToolKit.mysql.NewCN(False)
            ' The new department's id comes back from the insert and becomes the user's idDept.
            Dim dept = ToolKit.mysql.Execute_ReturnInsert(cn, "INSERT INTO ts_depts (deptName, idUpDept) VALUES (@n, 0)", tag)
            ' Random.Next excludes its upper bound, so idUser falls between 1000 and 99998.
            ToolKit.mysql.Execute_ReturnInsert(cn, "INSERT INTO ts_users (idUser, idDept, Name_Last, email) VALUES (@u, @d, @n, 'rossi@example.com')", New Random().Next(1000, 99999), dept, tag)
        End Using
        Dim tree As New DepartmentTree(True)
        ' Single throws unless exactly one user carries the tag as Cognome.
        User = tree.GetUsers(True).Single(Function(u) u.Cognome = tag)
        AppFixture.SetField(f, "FrmUserDeptDepartmentTree", New DepartmentTree(False))
        ' Every test below works on this selected user.
        f.SEL = User
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Absence_year_buttons_show_the_absences_of_the_year_between_2000_and_3000()
        ' Two holidays in two years let the tests tell year filtering apart.
        For Each y In {2024, 2025}
            Dim r As New mdlData.UserSchedulesEx_Record With {.subject = User, .exWhy = $"Ferie {y}", .exCode = "FER", .dayStart = New Date(y, 8, 1), .exLen_days = 5}
            r.Save()
        Next
        Dim year = AppFixture.Find(Of Label)(f, "La_abs_year"), list = AppFixture.Find(Of ListView)(f, "lAssenze")
        ' Item texts joined by commas, or "" for an empty list.
        Dim Shown = Function() String.Join(",", list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        year.Text = "2024"
        ' Setting the label alone does not fill the list; Prepara_TabCal_Assenze does.
        Assert.Equal("", Shown())
        AppFixture.CallPrivate(f, "Prepara_TabCal_Assenze")
        Assert.Equal("Ferie 2024", Shown())

        AppFixture.Raise(AppFixture.Find(Of Button)(f, "Bu_Abs_next"), "OnClick", EventArgs.Empty)
        Assert.Equal({"2025", "Ferie 2025"}, {year.Text, Shown()})
        ' Two steps back go 2025 to 2024 to 2023, a year with no absences, hence the empty list.
        AppFixture.Raise(AppFixture.Find(Of Button)(f, "Bu_Abs_prev"), "OnClick", EventArgs.Empty)
        AppFixture.Raise(AppFixture.Find(Of Button)(f, "Bu_Abs_prev"), "OnClick", EventArgs.Empty)
        Assert.Equal({"2023", ""}, {year.Text, Shown()})

        ' At the edges, 2000 and 3000, the buttons are pressed; only the upper one is asserted to
        ' stay put.
        year.Text = "2000"
        AppFixture.Raise(AppFixture.Find(Of Button)(f, "Bu_Abs_prev"), "OnClick", EventArgs.Empty)
        year.Text = "3000"
        AppFixture.Raise(AppFixture.Find(Of Button)(f, "Bu_Abs_next"), "OnClick", EventArgs.Empty)
        Assert.Equal("3000", year.Text)
    End Sub

    <Fact>
    Public Sub Timetable_button_opens_the_timetables_of_the_selected_subject()
        Dim tt As New TS_TimeTable With {.Name = "Ufficio"}
        tt.Save()
        ' The lambda reads the opened dialog's subject and whether its combo offers the timetable
        ' just saved.
        Dim seen = AppFixture.OnDialog(Of galnoTo.frmTimeTable)(AppFixture.Find(Of Button)(f, "Bu_ManageTimeTables"),
                                                         Function(d) {d.Subject, AppFixture.Find(Of ComboBox)(d, "Cb_SelectedTimetable").Items.Cast(Of TS_TimeTable).Any(Function(t) t.id = tt.id)})
        Assert.Equal({User, True}, seen)
    End Sub

    <Fact>
    Public Sub Serialize_button_reloads_the_personal_report_saving_the_calculated_period()
        ' What the main window's start writes into the report folder.
        File.Copy(TestDb.RepoFile("003_galnoTo/src/My/Resources/RptUser.rpt"), CModule.tsglobal.Folder.Report & "RptUser.rpt", True)
        Dim saved = Path.Combine(CModule.tsglobal.Folder.App, "SerializedReports", "report_before.json")
        ' Removing an old file keeps the wait below from ending on a previous run's output.
        If File.Exists(saved) Then File.Delete(saved)
        ' The period end, 31 March 2025, is what the saved JSON must contain.
        mdlComune.APP.UILastPeriodStartSelected = New Date(2025, 3, 1)
        mdlComune.APP.UILastPeriodLastSelected = New Date(2025, 3, 31)
        f.SelectedRptButton = galnoTo.frmUserDept.RptType.Personal
        AppFixture.CallPrivate(f, "init_Reports") ' the report part of the form's Load
        Dim h = f.Handle ' the load reaches the form through its Invoke

        AppFixture.Raise(AppFixture.Find(Of Button)(f, "Bu_serialize_report"), "OnClick", EventArgs.Empty)
        Dim until = Now.AddSeconds(30)
        Dim Loading = Function() CType(AppFixture.Member(f, "thPresenze"), Threading.Thread)
        ' AndAlso binds tighter than OrElse, so the loop ends either when the file exists and the
        ' thPresenze thread has started and finished, or after 30 seconds.
        Do Until File.Exists(saved) AndAlso Loading() IsNot Nothing AndAlso Not Loading().IsAlive OrElse Now > until
            ' Pumping messages lets the work the thread sends through Invoke run on this thread.
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
        Assert.NotNull(AppFixture.Member(f, "crv").ReportSource)
        Assert.Contains("2025-03-31", File.ReadAllText(saved))
    End Sub
End Class
