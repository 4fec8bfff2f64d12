Imports System.Reflection
Imports CModule
Imports MySql.Data.MySqlClient
Imports tscore

''' <summary>
''' The start-up and background jobs through frmMain itself,
''' as the program starts it: the main form's default instance is shown and its dialogs are answered as a user would.
''' </summary>
<Collection("App")>
Public Class StartupJobsTests
    Private ReadOnly App As AppFixture
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic

    Public Sub New(app As AppFixture)
        Me.App = app
    End Sub

    ''' <summary>My.Forms (the program's forms reach frmMain through its default instance).</summary>
    Private Shared ReadOnly Property MyForms As Object
        Get
            Return GetType(frmMain).Assembly.GetType("galnoTo.My.MyProject").GetProperty("Forms", Flags).GetValue(Nothing)
        End Get
    End Property

    Private Shared ReadOnly Pages As String() = {"frmUserDept1", "frmDevices1", "frmProfiles1", "frmOptions1", "frmSupport1", "frmInfo1"}

    Private Shared Function Page(name As String) As Form
        Return GetType(frmMain).Assembly.GetType("galnoTo.mdlCommon").GetField(name, Flags).GetValue(Nothing)
    End Function

    ''' <summary>
    ''' Shows frmMain as My.Application does and answers each start-up dialog once with answer;
    ''' returns the dialogs seen, by type name, once the users page shows.
    ''' </summary>
    Private Shared Function StartProgram(answer As Action(Of Form)) As List(Of String)
        ' forms other tests left open are not the program's; its pages start unset, as in a new process
        Dim seen As New List(Of String), handled As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
        For Each p In Pages
            GetType(frmMain).Assembly.GetType("galnoTo.mdlCommon").GetField(p, Flags).SetValue(Nothing, Nothing)
        Next
        Using tm As New Timer With {.Interval = 150}
            AddHandler tm.Tick, Sub()
                                    For Each f In Application.OpenForms.Cast(Of Form).ToList()
                                        If f.Visible AndAlso f.TopLevel AndAlso Not TypeOf f Is frmMain AndAlso handled.Add(f) Then seen.Add(f.GetType().Name) : answer(f)
                                    Next
                                End Sub
            tm.Start()
            Dim main As Form = MyForms.GetType().GetProperty("frmMain").GetValue(MyForms)
            main.Show()
            Dim until = Now.AddSeconds(90)
            Do Until (Page("frmUserDept1") IsNot Nothing AndAlso Page("frmUserDept1").Visible) OrElse Now > until
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Loop
        End Using
        Return seen
    End Function

    Private Shared Sub Answer(f As Form, psw As String)
        Select Case f.GetType().Name
            Case "frmAttiva"
                ' a licence key the activation server refuses, then the free trial
                For Each k In {"tKey1", "tKey2", "tKey3"}
                    AppFixture.Find(Of TextBox)(f, k).Text = "1234"
                Next
                Dim refused = AppFixture.Find(Of Label)(f, "lAvviso"), until = Now.AddSeconds(20)
                AppFixture.Raise(AppFixture.Find(Of Button)(f, "Attiva"), "OnClick", EventArgs.Empty)
                Do While refused.Text = "" AndAlso Now < until
                    Application.DoEvents()
                Loop
                Assert.Equal("Verificare i dati inseriti", refused.Text)
                AppFixture.Raise(AppFixture.Find(Of Button)(f, "trial_start"), "OnClick", EventArgs.Empty)
            Case "frmDatalink"
                AppFixture.Find(Of TextBox)(f, "txPsw").Text = psw
                AppFixture.Raise(AppFixture.Find(Of Button)(f, "CheckConn"), "OnClick", EventArgs.Empty)
                AppFixture.Raise(AppFixture.Find(Of Button)(f, "Connect"), "OnClick", EventArgs.Empty)
            Case "frmAzienda"
                AppFixture.Find(Of TextBox)(f, "txAzienda").Text = "Ditta di prova"
                AppFixture.Raise(AppFixture.Find(Of Button)(f, "ok"), "OnClick", EventArgs.Empty)
        End Select
    End Sub

    Private Shared Sub CloseProgram()
        Dim main As Form = MyForms.GetType().GetProperty("frmMain").GetValue(MyForms)
        If Not main.IsDisposed Then main.Close()
        MyForms.GetType().GetProperty("frmMain").SetValue(MyForms, Nothing)
        ' what a new process starts with
        tsglobal.STOP_ALL = False
        mdlComune.chiusura_finito = False
    End Sub

    <Fact>
    Public Sub First_start_on_an_empty_database_then_a_second_start_after_a_wrong_password()
        Dim root = Path.Combine(App.Root, "startup")
        Dim b As New MySqlConnectionStringBuilder(App.Db.ConnectionString) With {.Database = App.Db.Name & "_empty"}
        Dim psw = b.Password
        Dim saved = (tsglobal.Folder, IniCommands.iniPath, mdlComune.APP)
        Using cn As New MySqlConnection(App.Db.ConnectionString)
            cn.Open()
            Call New MySqlCommand($"CREATE DATABASE `{b.Database}`", cn).ExecuteNonQuery()
        End Using
        Try
            ' the database settings as frmDatalink saves them (settings.ini [Database])
            TS_Folders.BasePath = root
            IniCommands.iniPath = New TS_Folders(root).App & "settings.ini"
            Dim db As New TS_Database With {.Addr = "127.0.0.1", .Port = 3306, .Name = b.Database, .User = b.UserID, .Psw = psw}
            db.Save()

            ' first start: token, start-up check, free trial, schema import, company, main window with its six pages
            Dim seen = StartProgram(Sub(f) Answer(f, psw))
            Assert.Equal({"frmAttiva", "frmAzienda"}, seen.Where(Function(n) n <> "dlgWait" AndAlso n <> "frmAvvio"))
            Assert.True(mdlComune.APP.Demo)
            Assert.True(File.Exists(Path.Combine(root, "t005.tsd")))
            For Each p In Pages
                Assert.NotNull(Page(p))
            Next
            Assert.True(Page("frmUserDept1").Visible)
            Dim q = Function(sql As String) ToolKit.mysql.Scalar(sql)
            Assert.Equal("Ditta di prova", q("SELECT deptName FROM ts_depts WHERE idDept = 1"))
            Assert.Equal(CInt(mdlComune.APP.GetVersion(True)), CInt(q("SELECT MAX(Ver) FROM ts_updates WHERE Extra = 0")))
            Assert.Equal(1, CInt(q("SELECT COUNT(*) FROM ts_loginstatus WHERE Action = 1")))
            ' the info page tells the demo licence and the version; the support menu stays hidden
            Dim main As Form = MyForms.GetType().GetProperty("frmMain").GetValue(MyForms)
            Assert.False(AppFixture.Find(Of Label)(main, "lSupport").Visible)
            AppFixture.Raise(AppFixture.Find(Of Label)(main, "lInfo"), "OnClick", EventArgs.Empty)
            Assert.True(Page("frmInfo1").Visible)
            Assert.Equal("Licenza concessa in uso limitato a scopo dimostrativo", AppFixture.Find(Of Label)(Page("frmInfo1"), "la_info_licenza").Text)
            Assert.Contains(mdlComune.APP.GetVersion(False), AppFixture.Find(Of Label)(Page("frmInfo1"), "la_info_ver").Text)
            ' the menu's pages are left and shown again: the program stays open and each page works
            For Each l In {"lUserDept", "lOptions", "lDevices", "lUserDept", "lDevices", "lProfiles", "lInfo", "lUserDept"}
                AppFixture.Raise(AppFixture.Find(Of Label)(main, l), "OnClick", EventArgs.Empty)
                Application.DoEvents()
                Assert.False(main.IsDisposed)
                Assert.Equal(1, main.Controls.Find("panContainer", True)(0).Controls.Cast(Of Control).Count(Function(c) c.Visible))
            Next
            Assert.Equal("Ditta di prova", AppFixture.Find(Of TreeView)(Page("frmUserDept1"), "tUtenti").Nodes(0).Text)
            WaitFor(Function() AppFixture.Find(Of TreeView)(Page("frmDevices1"), "tv_aree").Nodes.Count > 0)
            ' another PC queues an update (Action 2): the next heartbeat closes the program, which removes its rows
            ToolKit.mysql.Execute("INSERT INTO ts_loginstatus VALUES ('altropc', 0, '1.0.0', NOW(), 2)")
            main.GetType().GetMethod("bgKeepMeOnline_ProgressChanged", Flags).Invoke(main, {Nothing, Nothing})
            Dim until = Now.AddSeconds(30)
            Do Until main.IsDisposed OrElse Now > until
                Application.DoEvents()
            Loop
            Assert.True(main.IsDisposed)
            Assert.Equal(0, CInt(q("SELECT COUNT(*) FROM ts_loginstatus WHERE id_pc <> 'altropc'")))
            CloseProgram()

            ' a restore left in Tmp (a dump holding an older schema version) and a wrong password saved:
            ' the connection dialog, the restore, the schema upgrade, then the trial goes on
            ToolKit.mysql.Execute("DELETE FROM ts_loginstatus")
            ToolKit.mysql.Execute("UPDATE ts_updates SET Ver = 99")
            Using cn As New MySqlConnection(ToolKit.mysql.ConnectionString), cmd As New MySqlCommand, dump As New MySqlBackup(cmd)
                cmd.Connection = cn
                cn.Open()
                dump.ExportToFile(Path.Combine(root, "Tmp", "restore.sql"))
            End Using
            ToolKit.mysql.Execute("UPDATE ts_depts SET deptName = 'Cambiata' WHERE idDept = 1")
            db.Psw = "wrong"
            db.Save()
            seen = StartProgram(Sub(f)
                                    If TypeOf f Is frmAttiva Then Assert.StartsWith("Continua", AppFixture.Find(Of Label)(f, "labTrial_1").Text)
                                    Answer(f, psw)
                                End Sub)
            Assert.Equal({"frmAttiva", "frmDatalink"}, seen.Where(Function(n) n <> "dlgWait" AndAlso n <> "frmAvvio"))
            Assert.True(Page("frmUserDept1").Visible)
            db.Load()
            Assert.Equal(psw, db.Psw)
            Assert.Equal("Ditta di prova", q("SELECT deptName FROM ts_depts WHERE idDept = 1"))
            Assert.False(File.Exists(Path.Combine(root, "Tmp", "restore.sql")))
            Assert.Equal(CInt(mdlComune.APP.GetVersion(True)), CInt(q("SELECT MAX(Ver) FROM ts_updates WHERE Extra = 0")))
            ' downloads still running on the old AV, AVCom and CMI workers, none on the AV or CV ones:
            ' the user closes the program, and the close waits for them
            tsglobal.bgDownload_AV = Nothing
            tsglobal.bgDownload_CV = Nothing
            Dim finished = 0, downloads = {New ComponentModel.BackgroundWorker, New ComponentModel.BackgroundWorker, New ComponentModel.BackgroundWorker}
            For Each w In downloads
                AddHandler w.DoWork, Sub()
                                         Threading.Thread.Sleep(1500)
                                         Threading.Interlocked.Increment(finished)
                                     End Sub
                w.RunWorkerAsync()
            Next
            tsglobal.bgDownload_AV_old = downloads(0) : tsglobal.bgDownload_AVCom = downloads(1) : tsglobal.bgDownload_CMI = downloads(2)
            ' the orderly shutdown also removes this PC's heartbeat
            CloseProgram()
            Assert.Equal(3, finished)
            Assert.Equal(0, CInt(q("SELECT COUNT(*) FROM ts_loginstatus")))
        Finally
            TS_Folders.BasePath = Nothing
            tsglobal.Folder = saved.Item1
            IniCommands.iniPath = saved.Item2
            mdlComune.APP = saved.Item3
            ToolKit.mysql.ConnectionString = App.Db.ConnectionString
            Using cn As New MySqlConnection(App.Db.ConnectionString)
                cn.Open()
                Call New MySqlCommand($"DROP DATABASE IF EXISTS `{b.Database}`", cn).ExecuteNonQuery()
            End Using
        End Try
    End Sub

    <Fact>
    Public Sub Daily_dump_writes_one_archive_a_day_and_drops_the_oldest_at_the_limit()
        Dim dir = Path.Combine(App.Root, "dumps") & Path.DirectorySeparatorChar
        Directory.CreateDirectory(dir)
        For Each d In {3, 5}
            File.WriteAllText(dir & $"TS_Backup_{d}.tsz", "")
            File.SetLastWriteTime(dir & $"TS_Backup_{d}.tsz", Now.AddDays(-d))
        Next
        With mdlComune.APP.Database
            .dumpPath = dir
            .maxDump = 2
        End With
        Using main As New frmMain
            main.dailyDump()
            main.dailyDump()
        End Using
        Assert.Equal({"TS_Backup_3.tsz", $"TS_Backup_{Today:yyyy_MM_dd}.tsz"}, Directory.GetFiles(dir).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f.Length))
    End Sub
End Class
