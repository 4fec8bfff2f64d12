' Main window of a desktop attendance application, which also drives its whole startup and
' shutdown. On Load, MainStartSub runs in order: application object and folders, PC token, licence
' check and activation, a database loop that restores, creates or upgrades the schema, the
' keep-online heartbeat, login, UI setup, background workers and an optional daily dump, and
' finally the users page. The workers share the STOP_ALL flag and coordinate with other PCs
' through ts_loginstatus rows keyed by APP.PCTOKEN with an Action code. Closing goes through
' background_closing, which sets STOP_ALL and runs bgCheckThread until every worker has stopped.
Imports System.Collections.Concurrent
Imports System.ComponentModel
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.ServiceProcess
Imports System.Threading
Imports System.Threading.Tasks
Imports CModule
Imports CModule.DataGridViewDisableButtonColumn
Imports MySql.Data.MySqlClient
Imports Newtonsoft.Json
Imports tscore
Imports tscore.TS_Database
Imports ToolKit
Imports ToolKit.Controls

Public Class frmMain

    Friend SEL_ID As Integer = 0
    Friend SEL_TIPO As Integer = 0

    ''' <summary>
    ''' Set by background_closing so that the shutdown sequence runs only once;
    ''' bgKeepMeOnline_RunWorkerCompleted reads it to decide whether it should close the form
    ''' itself.
    ''' </summary>
    Friend chiusura_in_corso As Boolean = False

    Friend imgTabTutto As ImageList
    ''' <summary>
    ''' Filled in inizializza with eight 120x34 tab images, in a fixed order.
    ''' </summary>
    Friend imgTabUtente As ImageList
    Friend imgAzioni As ImageList

    ''' <summary>
    ''' Filled in inizializza with seven 32x32 icons; their index order is the only link to what
    ''' each icon means.
    ''' </summary>
    Friend imgBioIcons As ImageList

    Private t As System.Threading.Timer

    ''' <summary>
    ''' MainStartSub is an Async Sub, so it returns here at its first Await. This Catch therefore
    ''' only sees exceptions thrown before LoadForms is awaited; later exceptions go to the UI
    ''' synchronization context instead.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The bag of async operation logs must exist before anything in the startup can register
        ' an operation in it.
        tsglobal.async_logs = New ConcurrentBag(Of AsyncOperationLog)
        Try
            MainStartSub()
        Catch ex As Exception
            ' End stops the process at once, without running FormClosing or background_closing.
            MessageBox.Show($"Avvio di TimeStudio fallito restituendo il seguente errore: {common.NL}[{ex.StackTrace}] {ex.Message}")
            End
        Finally
            ' Milliseconds since 1970-01-01 are found by subtracting that date and truncating
            ' TotalMilliseconds with CLng; for example, one second past the epoch prints 1000. The
            ' local line uses the local clock, so its two values differ from the UTC line by the
            ' current offset.
            Console.WriteLine($"Current UTC time: {DateTime.UtcNow.ToString} - UTC timestamp: {CLng((DateTime.UtcNow - New DateTime(1970, 1, 1)).TotalMilliseconds)}")
            Console.WriteLine($"Current Local time: {Date.Now.ToString} - Local timestamp: {CLng((Date.Now - New DateTime(1970, 1, 1)).TotalMilliseconds)}")
            Console.WriteLine($"{common.NL}{common.NL}**** Welcome to lanneVex Time Studio ****{common.NL}{common.NL}")
        End Try
    End Sub

    ''' <summary>
    ''' Lets command-line switches override the stored database settings. It runs in MainStartSub
    ''' after APP.Database.Load and before checkDB, so the overrides apply to the first connection
    ''' attempt. A switch such as "/PORT=3307" matches "/port=" without regard to case, and
    ''' Remove(0, 6) keeps "3307". When a switch is repeated, the last one wins. An empty or blank
    ''' value leaves the stored setting unchanged.
    ''' </summary>
    Private Sub CommArgsResolve()
        Dim args As String() = {"/addr=", "/name=", "/port=", "/user=", "/pass="}
        Dim db_addr As String = ""
        Dim db_name As String = ""
        Dim db_port As String = ""
        Dim db_user As String = ""
        Dim db_pass As String = ""
        For Each comm_arg As String In My.Application.CommandLineArgs
            For Each arg As String In args
                ' Only the key is compared in lowercase. The value is cut from the original
                ' argument, so a password keeps its case.
                If comm_arg.ToLower.StartsWith(arg.ToLower) Then
                    Select Case arg.ToLower
                        Case "/addr="
                            db_addr = comm_arg.Remove(0, arg.Length)
                        Case "/name="
                            db_name = comm_arg.Remove(0, arg.Length)
                        Case "/port="
                            db_port = comm_arg.Remove(0, arg.Length)
                        Case "/user="
                            db_user = comm_arg.Remove(0, arg.Length)
                        Case "/pass="
                            db_pass = comm_arg.Remove(0, arg.Length)
                    End Select
                End If
            Next
        Next
        If Not String.IsNullOrEmpty(Trim(db_addr)) Then
            APP.Database.Addr = Trim(db_addr)
        End If
        If Not String.IsNullOrEmpty(Trim(db_port)) Then
            ' The port is checked with Trim but converted without it. A non-numeric value makes
            ' CInt throw, and the exception travels up into MainStartSub's database setup.
            APP.Database.Port = CInt(db_port)
        End If
        If Not String.IsNullOrEmpty(Trim(db_name)) Then
            APP.Database.Name = Trim(db_name)
        End If
        If Not String.IsNullOrEmpty(Trim(db_user)) Then
            APP.Database.User = Trim(db_user)
        End If
        If Not String.IsNullOrEmpty(Trim(db_pass)) Then
            APP.Database.Psw = Trim(db_pass)
        End If
        ' Saved on every start, even without switches, so any override given once stays in effect
        ' on later runs.
        APP.Database.Save()
    End Sub

    ''' <summary>
    ''' Fetches promotional entries only for a non-demo account that has an online id. The web
    ''' request and JSON parsing run on a background thread, so a slow server never blocks startup.
    ''' Entries failing validate() are dropped. When the reply is missing or fails to parse, the
    ''' list stays empty and no form is shown. The frmAds window is created through Invoke because
    ''' forms must be created on the UI thread.
    ''' </summary>
    Private Sub StartAdds()
        If Not APP.Demo And APP.Account.id_online <> 0 Then
            Call New Thread(Sub()
                                Dim valid_ads As List(Of TS_Ads)
                                Console.WriteLine("Requesting available Ads...")
                                Dim js_acc As String = common.ToJson(APP.Account)
                                Dim sec As New SecureReq(ts_WebAds, APP.ProxyConf.Proxy)
                                sec.Receive(js_acc, False)
                                Dim output As String = sec.content
                                Console.WriteLine("Ads request completed")
                                Dim ads As TS_Ads() = common.FromJson(Of TS_Ads())(output)
                                valid_ads = New List(Of TS_Ads)
                                If IsNothing(ads) = False Then
                                    valid_ads = (From x As TS_Ads In ads Where x.validate()).ToList
                                End If
                                If valid_ads.Count > 0 Then
                                    Invoke(Sub() Call New frmAds() With {.Ads = valid_ads.ToList, .StartPosition = FormStartPosition.CenterScreen}.Show())
                                End If
                            End Sub) With {.IsBackground = True}.Start()
        End If
    End Sub

    ''' <summary>
    ''' Chooses APP.Profile. Without the Plus module, or when the only profile returned has id 0,
    ''' the default profile 0 is used after checkPwd. Otherwise frmLogin offers the profiles, and
    ''' the chosen one must pass checkPwd. A False result makes MainStartSub end the process.
    ''' </summary>
    Private Function Execute_Login() As Boolean
        Dim profile_all As List(Of TS_Profile) = New List(Of TS_Profile)
        Dim login_complete As Boolean = False
        Do While Not login_complete
            If APP.Mods.Plus.Active Then
                profile_all = GetAllProfiles(True)
                ' A single profile with id 0 means no named profiles exist, so the selection
                ' dialog is skipped.
                If profile_all.Count = 1 AndAlso profile_all(0).id = 0 Then
                    APP.Profile = New TS_Profile(0)
                    If Not checkPwd(APP.Profile) Then
                        Return False
                    End If
                    login_complete = True
                Else
                    Dim selected_profile As TS_Profile = Nothing
                    Dim frm_login As New frmLogin
                    frm_login.profiles = profile_all
                    frm_login.ShowDialog()
                    If frm_login.DialogResult = Windows.Forms.DialogResult.OK Then
                        selected_profile = frm_login.Selected_profile
                        Console.WriteLine($"Profilo selezionato: [{selected_profile.id}]{selected_profile.name}, richiedo password")
                        If Not checkPwd(selected_profile) Then
                            Return False
                        End If
                        login_complete = True
                        APP.Profile = selected_profile
                    Else
                        Console.WriteLine($"Scelta profilo annullata")
                        selected_profile = Nothing
                        login_complete = True
                    End If
                End If
            Else
                APP.Profile = New TS_Profile(0)
                If Not checkPwd(APP.Profile) Then
                    Return False
                End If
                login_complete = True
            End If
        Loop
        If IsNothing(APP.Profile) Then
            Console.WriteLine("Operazione interrotta dall'utente")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Looks for a database of an older companion product installed under Program Files. The search
    ''' runs only while the misc/found_ial_db flag is 0. The Finally block writes 1 whether or not a
    ''' file was found, so later starts skip the search. It returns the dbPath read from the newest
    ''' version's ial.ini when that file exists, and "" in every other case. MainStartSub uses the
    ''' result only when File.Exists confirms it.
    ''' </summary>
    Private Function Find_iAL_DB() As String
        Dim res_db As String = ""

        If IniCommands.Read("misc", "found_ial_db", 0, "") = 0 Then
            Try
                ' Taking "(x86)" out and trimming turns "C:\Program Files (x86)" into "C:\Program
                ' Files". A 32-bit process therefore still searches the 64-bit Program Files
                ' folder.
                Dim iAL_Path As String = Trim(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles).Replace("(x86)", "")) & "\lanneVex"
                If Directory.Exists(iAL_Path) Then
                    ' Only subfolders whose names start with "1" are listed, and of those only
                    ' all-numeric names count. With "110" and "120" present, current_version ends
                    ' as "120". If no such folder exists, it stays "0" and the search stops.
                    Dim ial_version_dirs() As String = Directory.GetDirectories(iAL_Path, "1*")
                    Dim current_version As String = "0"
                    For Each ial_version As String In ial_version_dirs
                        Dim dir_info As New DirectoryInfo(ial_version)
                        If IsNumeric(dir_info.Name) Then
                            If CInt(dir_info.Name) > CInt(current_version) Then
                                current_version = dir_info.Name
                            End If
                        End If
                    Next
                    If CInt(current_version) > 0 Then
                        iAL_Path &= $"\{current_version}"
                        If File.Exists($"{iAL_Path}\ial.ini") Then
                            Dim ial_db As String = IniCommands.Read("Generale", "dbPath", "", $"{iAL_Path}\ial.ini")
                            If File.Exists(ial_db) Then
                                res_db = ial_db
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                Call WriteLog("Ex[Find_iAL]:" & ex.Message, False)
                Console.WriteLine("EX Find_iAL_DB: " & ex.Message)
                Return ""
            Finally
                Call IniCommands.Write("misc", "found_ial_db", 1, "")
            End Try
        End If
        Return res_db
    End Function

    ''' <summary>
    ''' Returns True at once when no password is set: for profile 0, when APP.Password equals an
    ''' empty secure string; for other profiles, when the stored md5psw equals what CryptProfPwdMD5
    ''' gives for the profile id. Otherwise frmPassword is shown again and again. OK returns True,
    ''' Cancel returns False, and any other result reopens the dialog with numTry one higher, so it
    ''' can show the attempt count.
    ''' </summary>
    Friend Function checkPwd(profile As TS_Profile) As Boolean
        If profile.id = 0 Then
            If SecureStringEqual(APP.Password, ToSecure("")) Then
                Return True
            End If
        Else
            If profile.md5psw = CryptProfPwdMD5(profile.id) Then
                Return True
            End If
        End If
        Dim In_word_attempt As Integer = 0
        Do
            In_word_attempt += 1
            Dim frm_pwd As New frmPassword With {.profile = profile, .numTry = In_word_attempt}
            Dim frm_pwd_res As DialogResult = frm_pwd.ShowDialog()
            If frm_pwd_res = DialogResult.OK Then
                Return True
            End If
            If frm_pwd_res = DialogResult.Cancel Then
                Return False
            End If
        Loop
    End Function

    ''' <summary>
    ''' Makes at most one dump per calendar day. When dumpPath is not writable, the backup folder is
    ''' used and stored in its place. If any .tsz file in the folder was created today, nothing
    ''' happens. Otherwise old dumps are rotated and a new SQL export is written, then CompressMySql
    ''' runs. Every exception is only logged. It is started on its own thread from MainStartSub and
    ''' through dailyDumpAsync.
    ''' </summary>
    Public Sub dailyDump()
        Try
            If Not checkFolder_RW(APP.Database.dumpPath) Then
                APP.Database.dumpPath = Folder.Backup
            End If
            Dim dbDIR As DirectoryInfo = New DirectoryInfo(APP.Database.dumpPath)
            Dim dbFiles As FileInfo() = New DirectoryInfo(APP.Database.dumpPath).GetFiles()
            Dim trovato As Boolean = False
            For Each Str As FileInfo In dbFiles
                If Str.Extension.ToLower = ".tsz" Then
                    If Date.Compare(Str.CreationTime.Date, Today.Date) = 0 Then
                        trovato = True
                        Exit For
                    End If
                End If
            Next
            If Not trovato Then
                ' The limit counts every file in the folder, not only .tsz files. With maxDump 7
                ' and 7 files present, one .tsz is deleted before the new dump, and at most one is
                ' removed per run.
                If dbFiles.Length >= APP.Database.maxDump Then
                    Dim file_index_old As Integer = -1
                    Dim file_date_old As Date = Now
                    For i As Integer = 0 To dbFiles.Length - 1
                        If dbFiles(i).Extension.ToLower = ".tsz" Then
                            ' The first .tsz file seeds the search. Because the comparison uses
                            ' >=, a later file with the same creation time replaces the earlier
                            ' one as the file to delete.
                            If file_index_old = -1 OrElse Date.Compare(file_date_old, dbFiles(i).CreationTime) >= 0 Then
                                file_index_old = i
                                file_date_old = dbFiles(i).CreationTime
                            End If
                        End If
                    Next
                    If file_index_old > -1 Then
                        Console.WriteLine("thBackup: cleared old mysql tsz dump '" & dbFiles(file_index_old).FullName & "'")
                        dbFiles(file_index_old).Delete()
                    End If
                End If
                Using cn As New MySqlConnection(mysql.ConnectionString)
                    Dim cmd As MySqlCommand = New MySqlCommand
                    Using writer As MySqlBackup = New MySqlBackup(cmd)
                        cmd.Connection = cn
                        cn.Open()
                        Using max_cn As New MySqlConnection(ToolKit.mysql.ConnectionString)
                            Dim max_rd As MySqlDataReader = ToolKit.mysql.Reader("SHOW VARIABLES LIKE 'max_allowed_packet'", max_cn)
                            max_rd.Read()
                            Dim max_value As String = max_rd.Item("Value").ToString
                            If Not String.IsNullOrEmpty(max_value) Then
                                Dim max As Double = Double.Parse(max_value)
                                writer.ExportInfo.MaxSqlLength = 10000
                            End If
                        End Using
                        ' dumpPath is joined to the name with no separator added, so it must
                        ' already end with one. The name follows a yyyy_MM_dd pattern, so same-day
                        ' runs would reuse one file name.
                        Dim f_dest As String = APP.Database.dumpPath & "TS_Backup_" & Format(Today, "yyyy_MM_dd") & ".sql"
                        writer.ExportToFile(f_dest)
                        CompressMySql()
                        Console.WriteLine("thBackup: daily dump completed '" & f_dest & "'")
                    End Using
                End Using
            Else
                Console.WriteLine("thBackup: daily dump not necessary")
            End If
        Catch ex As Exception
            WriteLog("Ex[dailyDump]:" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Hiding the other pages first means only one page shows at a time; they stay in the
    ''' container, since under Mono a form taken out loses its handle and raises Load again when
    ''' added back. The page fills the container through Dock.
    ''' </summary>
    Friend Sub FiP(ByRef myForm As Form)
        Try
            For Each c As Control In panContainer.Controls
                c.Hide()
            Next
            myForm.Size = panContainer.Size
            If Not panContainer.Controls.Contains(myForm) Then panContainer.Controls.Add(myForm)
            CurrentPage = myForm.Name
            myForm.Dock = DockStyle.Fill
            myForm.Show()
        Catch ex As Exception
            WriteLog("Ex[FiP]:" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A Form can only be added to another control's Controls after TopLevel is set to False;
    ''' WinForms refuses a top-level form there. Removing the caption box and border lets the page
    ''' blend into panContainer when FiP docks it. LoadForms calls this for every page.
    ''' </summary>
    Private Sub SetForm(ByRef myForm As Form)
        myForm.TopLevel = False
        myForm.MaximizeBox = False
        myForm.MinimizeBox = False
        myForm.ControlBox = False
        myForm.FormBorderStyle = FormBorderStyle.None
    End Sub

    ''' <summary>
    ''' Sets up the UI pieces needed after login. It creates the three workers whose handlers are
    ''' attached in code; MainStartSub starts them later. It builds the image lists and refreshes
    ''' the report templates. Any exception ends the process, so the function only ever returns
    ''' True.
    ''' </summary>
    Private Function inizializza() As Boolean
        Text = APP.updated_app_name
        Try
            bgSmartAccess = New BackgroundWorker
            AddHandler bgSmartAccess.DoWork, AddressOf bgSmartAccess_DoWork
            bgSmartExport = New BackgroundWorker
            AddHandler bgSmartExport.DoWork, AddressOf bgSmartExport_DoWork
            bgBackgroundExport = New BackgroundWorker
            ' Progress and cancellation are enabled because bgSmartExport calls CancelAsync on
            ' this worker when scheduling stops.
            bgBackgroundExport.WorkerReportsProgress = True
            bgBackgroundExport.WorkerSupportsCancellation = True
            AddHandler bgBackgroundExport.DoWork, AddressOf bgBackgroundExport_DoWork
            AddHandler bgBackgroundExport.RunWorkerCompleted, AddressOf bgBackgroundExport_RunWorkerCompleted
        Catch ex As Exception
            WriteLog($"Ex[MainInit]:{ex.Message}", False)
            End
        End Try
        Try
            imgAzioni = New ImageList
            imgAzioni.ImageSize = New System.Drawing.Size(24, 24)
            imgAzioni.ColorDepth = ColorDepth.Depth16Bit
            imgAzioni.Images.Add(My.Resources.arrow_in)
            imgAzioni.Images.Add(My.Resources.arrow_out)
            imgAzioni.Images.Add(My.Resources.apriporta)
            imgAzioni.Images.Add(My.Resources.arrow_in_o)
            imgAzioni.Images.Add(My.Resources.arrow_out_o)
            imgAzioni.Images.Add(My.Resources.arrow_in_g)
            imgAzioni.Images.Add(My.Resources.arrow_out_g)
            imgAzioni.Images.Add(My.Resources.apriporta_g)
            ' Both theme lists share one layout: index 0 is the background, then each menu item
            ' has an "off" image followed by its "on" image. PaintMainFlow relies on this, showing
            ' the on image at Tag + 1. For example, Tag 1 shows the users "off" image and index 2
            ' its "on" image.
            il_main_black = New ImageList
            With il_main_black
                .Tag = "theme_black"
                .ImageSize = New System.Drawing.Size(72, 72)
                .ColorDepth = ColorDepth.Depth32Bit
                .Images.Add(My.Resources.bg_black)
                .Images.Add(My.Resources.theme_black_users_off)
                .Images.Add(My.Resources.theme_black_users_on)
                .Images.Add(My.Resources.theme_black_devices_off)
                .Images.Add(My.Resources.theme_black_devices_on)
                .Images.Add(My.Resources.theme_black_profiles_off)
                .Images.Add(My.Resources.theme_black_profiles_on)
                .Images.Add(My.Resources.theme_black_options_off)
                .Images.Add(My.Resources.theme_black_options_on)
                .Images.Add(My.Resources.theme_black_support_off)
                .Images.Add(My.Resources.theme_black_support_on)
                .Images.Add(My.Resources.theme_black_info_off)
                .Images.Add(My.Resources.theme_black_info_on)
            End With
            il_main_blue = New ImageList
            With il_main_blue
                .Tag = "theme_blue"
                .ImageSize = New System.Drawing.Size(72, 72)
                .ColorDepth = ColorDepth.Depth32Bit
                .Images.Add(My.Resources.bg_blue)
                .Images.Add(My.Resources.theme_blue_users_off)
                .Images.Add(My.Resources.theme_blue_users_on)
                .Images.Add(My.Resources.theme_blue_devices_off)
                .Images.Add(My.Resources.theme_blue_devices_on)
                .Images.Add(My.Resources.theme_blue_profiles_off)
                .Images.Add(My.Resources.theme_blue_profiles_on)
                .Images.Add(My.Resources.theme_blue_options_off)
                .Images.Add(My.Resources.theme_blue_options_on)
                .Images.Add(My.Resources.theme_blue_support_off)
                .Images.Add(My.Resources.theme_blue_support_on)
                .Images.Add(My.Resources.theme_blue_info_off)
                .Images.Add(My.Resources.theme_blue_info_on)
            End With
            imgTabUtente = New ImageList
            imgTabUtente.ImageSize = New System.Drawing.Size(120, 34)
            imgTabUtente.ColorDepth = ColorDepth.Depth32Bit
            imgTabUtente.Images.Add(My.Resources.tabInfoUtente)
            imgTabUtente.Images.Add(My.Resources.tabInfoReparto)
            imgTabUtente.Images.Add(My.Resources.tabCalendario)
            imgTabUtente.Images.Add(My.Resources.tabPresenze)
            imgTabUtente.Images.Add(My.Resources.tabRegoleUtente)
            imgTabUtente.Images.Add(My.Resources.tabRegoleReparto)
            imgTabUtente.Images.Add(My.Resources.tabRegole)
            imgTabUtente.Images.Add(My.Resources.tabRegole2)
            imgBioIcons = New ImageList
            With imgBioIcons
                .ImageSize = New System.Drawing.Size(32, 32)
                .ColorDepth = ColorDepth.Depth32Bit
                .Images.Add(My.Resources.binary_32x32)
                .Images.Add(My.Resources.fingerprint_green_32x32)
                .Images.Add(My.Resources.fingerprint_blue_32x32)
                .Images.Add(My.Resources.bioface_green_32x32)
                .Images.Add(My.Resources.bioface_purple_32)
                .Images.Add(My.Resources.bio_iris_32)
                .Images.Add(My.Resources.fingerprint_azure_32x32)
            End With
            ' Clearing the report folder is best effort. A locked file is skipped silently, so
            ' startup goes on.
            Try
                Dim report_dir As New DirectoryInfo(Folder.Report)
                For Each report_file As FileInfo In report_dir.GetFiles()
                    report_file.Delete()
                Next
            Catch ex As Exception
            End Try
            ' The four templates are written from resources only when missing. After the clear
            ' above, each one is rewritten unless its deletion failed.
            If Not File.Exists(Folder.Report & "RptDayNight.rpt") Then
                My.Computer.FileSystem.WriteAllBytes(Folder.Report & "RptDayNight.rpt", My.Resources.RptDayNight, False)
            End If
            If Not File.Exists(Folder.Report & "RptPeriodico.rpt") Then
                My.Computer.FileSystem.WriteAllBytes(Folder.Report & "RptPeriodico.rpt", My.Resources.RptPeriodico, False)
            End If
            If Not File.Exists(Folder.Report & "RptUser.rpt") Then
                My.Computer.FileSystem.WriteAllBytes(Folder.Report & "RptUser.rpt", My.Resources.RptUser, False)
            End If
            If Not File.Exists(Folder.Report & "RptApriPorta.rpt") Then
                My.Computer.FileSystem.WriteAllBytes(Folder.Report & "RptApriPorta.rpt", My.Resources.RptApriPorta, False)
            End If
        Catch ex As Exception
            WriteLog("Ex[MainInit]:" & ex.Message, False)
            If APP.Debug Then
                MessageBox.Show(ex.Message, "Debug: Inizializza", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            End
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Every close request, from the user or from Close() in code, goes through the one-time
    ''' shutdown in background_closing.
    ''' </summary>
    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        background_closing()
    End Sub

    Private Sub debug_folder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Process.Start(My.Application.Info.DirectoryPath)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Collects the Text of every descendant of parentNode, depth first, parent before children,
    ''' with parentNode itself left out. For A with children B (which has child C) and D, the result
    ''' is B, C, D.
    ''' </summary>
    Public Function GetChildren(ByVal parentNode As TreeNode) As List(Of String)
        Dim nodes As List(Of String) = New List(Of String)
        GetAllChildren(parentNode, nodes)
        Return nodes
    End Function
    Public Sub GetAllChildren(ByVal parentNode As TreeNode, ByVal nodes As List(Of String))
        For Each node As TreeNode In parentNode.Nodes
            nodes.Add(node.Text)
            GetAllChildren(node, nodes)
        Next
    End Sub

    Private Sub tabTutto_SelectedIndexChanged(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Maintenance loop. The first pass runs after 42,250 ms, counted down in 250 ms steps (169
    ''' sleeps), and later passes run every 60,000 ms. Because STOP_ALL is checked every 250 ms,
    ''' shutdown waits at most about one step. Each pass finds users whose idDept matches no row in
    ''' ts_depts and passes 1 and the user id to the UPDATE, tying them to department 1, which
    ''' MainStartSub checks for at startup. Errors are swallowed so the loop keeps running.
    ''' </summary>
    Private Sub bgCheckAndFix_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgCheckAndFix.DoWork
        Dim timer_delay As Integer = 60000
        Dim timer_remaining As Integer = 42250
        Do
            While timer_remaining > 0 And Not STOP_ALL
                timer_remaining = timer_remaining - 250
                LogTSleep(250, "bgCheckAndFix_DoWork", Name, Environment.StackTrace, "", True)
            End While
            If STOP_ALL Then Exit Do
            timer_remaining = timer_delay
            Try
                Using cn As New MySqlConnection(mysql.ConnectionString)
                    Dim reader As MySqlDataReader = mysql.Reader("SELECT ts_users.id FROM ts_users LEFT JOIN ts_depts ON ts_users.idDept = ts_depts.idDept WHERE ts_depts.idDept IS NULL", cn)
                    If extensions.IsValid(reader) Then
                        Do While reader.Read
                            mysql.Execute("UPDATE ts_users SET idDept = @idDept WHERE id = @id", 1, reader(0))
                        Loop
                    End If
                End Using
            Catch ex As Exception

            End Try
        Loop
    End Sub

    ''' <summary>
    ''' Scheduler for exports. It does nothing unless SmartExport scheduling is on. The first pass
    ''' only sets first_loop, so the first export starts one 60 s wait after launch. Later passes
    ''' start bgBackgroundExport and poll it every 50 ms until it finishes. If it is still busy,
    ''' that pass is skipped. The outer loop ends when STOP_ALL is set or scheduling is turned off.
    ''' </summary>
    Private Sub bgSmartExport_DoWork(sender As Object, e As DoWorkEventArgs)
        If APP.Mods.SmartExport_Pro.Scheduling Then
            Dim first_loop As Boolean = False
            Dim start_time As Date = Now
            Try
                While Not STOP_ALL And APP.Mods.SmartExport_Pro.Scheduling
                    If first_loop Then
                        If Not bgBackgroundExport.IsBusy Then
                            bgBackgroundExport.RunWorkerAsync()
                            LogTSleep(50, "bgSmartExport_DoWork", Name, Environment.StackTrace, "1", True)
                            While bgBackgroundExport.IsBusy
                                LogTSleep(50, "bgSmartExport_DoWork", Name, Environment.StackTrace, "2", True)
                            End While
                        Else
                            Console.WriteLine("bgSmartExport_DoWork: bgBackgroundExport occupato, salto il ciclo")
                        End If
                    Else
                        first_loop = True
                    End If
                    Console.WriteLine("bgSmartExport_DoWork: ciclo completato; avvio sleep")
                    Dim timer_delay As Integer = 60000
                    Dim timer_ms As Integer = 500
                    Dim timer_remaining As Integer = timer_delay
                    ' 60,000 ms in 500 ms steps is 120 sleeps, with STOP_ALL checked between them.
                    While timer_remaining > 0 And Not STOP_ALL
                        timer_remaining = timer_remaining - timer_ms
                        LogTSleep(timer_ms, "bgSmartExport_DoWork", Name, Environment.StackTrace, "3", True)
                    End While
                    ' Cancelling the export worker lets it stop before its next schedule instead
                    ' of running through every remaining schedule.
                    If STOP_ALL Or bgSmartExport.CancellationPending Or APP.Mods.SmartExport_Pro.Scheduling = False Then
                        bgBackgroundExport.CancelAsync()
                    End If
                End While
            Catch ex As Exception
                MessageBox.Show("[Ex]bgSmartExport_DoWork: " & ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs every schedule row with exs_state = 1 over one shared connection, passed to each Start
    ''' call. Stop and cancel are checked before each schedule, so one that has already started
    ''' always finishes. The random 8-character run_id only tags the log line, so an error can be
    ''' matched to its run.
    ''' </summary>
    Private Sub bgBackgroundExport_DoWork(sender As Object, e As DoWorkEventArgs)
        Dim run_id As String = common.RandomString(8)
        Dim tables_list As DataTable
        Try
            Console.WriteLine("bgBackgroundExport: DoWork Started")
            Using cn As MySqlConnection = mysql.NewCN()
                tables_list = mysql.FillDT(cn, "SELECT * FROM ts_export_schedules WHERE exs_state = 1")
                For Each record As DataRow In tables_list.Rows
                    If STOP_ALL Or bgBackgroundExport.CancellationPending Then
                        Exit For
                    End If
                    Dim sch As New SmartExport_Schedule
                    sch.Load(record)
                    If sch.must_execute Then
                        sch.Start(cn)
                    End If
                Next
            End Using
        Catch ex As Exception
            WriteLog($"Ex bgBackgroundExport_DoWork[{run_id}]: {ex.Message}", False)
        End Try
    End Sub

    Friend Sub bgBackgroundExport_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Console.WriteLine("bgBackgroundExport: RunWorkerCompleted")
    End Sub

    ''' <summary>
    ''' Keeps a cloud session for one PC only. A ts_loginstatus row with Action 4 marks the owner.
    ''' If another PC refreshed such a row in the last 120 s, this worker waits 5 s and tries again.
    ''' Otherwise it inserts its own row and deletes the other PCs' rows. Once registered, each
    ''' cycle refreshes the row, reloads APP.Advanced, and starts, pings or restarts the session. It
    ''' launches the record and request threads and sleeps sa.Delay seconds. A Delay above 120 s
    ''' would let the row look stale to other PCs between refreshes.
    ''' </summary>
    Private Sub bgSmartAccess_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        Dim sa As TS_SmartAccess = APP.Services.SmartAccess
        If sa.Active Then
            Dim session_reistered As Boolean = False
            Try
                Do While Not session_reistered And Not STOP_ALL
                    Using cn As MySqlConnection = mysql.NewCN()
                        If mysql.Scalar(cn, "SELECT id_pc FROM ts_loginstatus WHERE id_pc NOT LIKE @PCTOKEN AND Action LIKE @Action AND logTime > @maxTime", APP.PCTOKEN, 4, Now.AddSeconds(-120)) = Nothing Then
                            mysql.Execute(cn, "INSERT INTO ts_loginstatus VALUES (@PCTOKEN, @PROFILE, @VER, Now(), @Action)", APP.PCTOKEN, APP.Profile.id, APP.GetVersion(), 4)
                            mysql.Execute(cn, "DELETE FROM ts_loginstatus WHERE id_pc NOT LIKE @PCTOKEN AND Action LIKE @Action", APP.PCTOKEN, 4)
                            session_reistered = True
                        Else
                            ' Disposing here, inside the Using, releases the database connection
                            ' during the 5 s wait; the Using block disposes it again afterwards.
                            cn.Dispose()
                            Dim timer_remaining As Integer = 0
                            Dim timer_max As Integer = 5000
                            ' 5,000 ms in 50 ms steps is 100 sleeps, so a stop request is noticed
                            ' within 50 ms.
                            While timer_remaining < timer_max And Not STOP_ALL
                                timer_remaining += 50
                                LogSleep(50, "bgSmartAccess_DoWork", Name, Environment.StackTrace, "1", True)
                            End While
                        End If
                    End Using
                Loop
            Catch ex As Exception
                WriteLog("bgSmartAccess_DoWork: " & ex.Message)
                Exit Sub
            End Try
            If session_reistered Then
                Dim tc As Integer = 0
                ' These placeholder threads are never started, so IsAlive is False and the first
                ' StartThread call replaces them. Their names tell StartThread which body to
                ' create.
                Dim thGet As New Thread(Sub() Return) With {.Name = "thGet"}
                Dim thSet As New Thread(Sub() Return) With {.Name = "thSet"}
                While Not STOP_ALL And sa.Active
                    tc += 1
                    Using cn As MySqlConnection = mysql.NewCN()
                        Dim command As String = "UPDATE ts_loginstatus SET logTime = NOW() WHERE Action LIKE @Action AND id_pc LIKE @PCTOKEN"
                        If Not mysql.Execute(command, cn, 4, APP.PCTOKEN) Then
                            Console.WriteLine("Update ts_loginstatus[4] fallito. Query: " & command.Replace("@PCTOKEN", APP.PCTOKEN))
                        End If
                        APP.Advanced.Load(cn)
                    End Using
                    If Not sa.Session.session_valid Then
                        Try
                            sa.StartSession()
                        Catch ex As Exception
                            Console.WriteLine("[Ex StartSession]: " & ex.Message)
                        End Try
                        If sa.Session.session_valid AndAlso sa.force_update_workcodes Then
                            Try
                                sa.SetWorkCodes()
                            Catch ex As Exception
                                Console.WriteLine("[Ex SetWorkCodes]: " & ex.Message)
                            End Try
                        End If
                    Else
                        Try
                            sa.PingSession()
                            ' If the ping shows the session is no longer valid, the work-code
                            ' update and both threads are skipped, and the next cycle takes the
                            ' StartSession branch.
                            If Not sa.Session.session_valid Then Exit Try
                            If sa.force_update_workcodes Then
                                sa.SetWorkCodes()
                            End If
                            StartThread(thGet)
                            StartThread(thSet)
                        Catch ex As Exception
                            Console.WriteLine("[Ex RefreshSession]: " & ex.Message)
                        End Try
                    End If
                    ' With sa.Delay = 10, the wait is 10,000 ms, or 20 sleeps of 500 ms.
                    Dim timer_delay As Integer = sa.Delay * 1000
                    Dim timer_remaining As Integer = timer_delay
                    Dim timer_ms As Integer = 500
                    While timer_remaining > 0 And Not STOP_ALL
                        timer_remaining = timer_remaining - timer_ms
                        LogSleep(timer_ms, "bgSmartAccess_DoWork", Name, Environment.StackTrace, "Sleep", True)
                    End While
                    ' On stop, the session is closed and both threads are joined before this PC's
                    ' Action 4 row is deleted, so another PC cannot take over while a transfer is
                    ' still running here. The loop condition then ends the worker.
                    If STOP_ALL Or bgSmartAccess.CancellationPending Or sa.Active = False Then
                        If sa.Session.session_valid Then
                            Try
                                sa.StopSession()
                            Catch ex As Exception
                                Console.WriteLine("[Ex StopSession]: " & ex.Message)
                            End Try
                        End If
                        If thGet.IsAlive Then
                            thGet.Join()
                        End If
                        If thSet.IsAlive Then
                            thSet.Join()
                        End If
                        mysql.Execute("DELETE FROM ts_loginstatus WHERE id_pc LIKE @PCTOKEN AND Action LIKE @Action", APP.PCTOKEN, 4)
                    End If
                End While
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces the caller's thread variable (hence ByRef), but only when the previous thread has
    ''' finished, so at most one thGet and one thSet run at a time. thGet copies cloud records into
    ''' ts_records_pending. thSet answers requests pulled from the cloud. Both exit at once when the
    ''' session is no longer valid, and both run as background threads so they never keep the
    ''' process alive.
    ''' </summary>
    Private Sub StartThread(ByRef _thread As Thread)
        If _thread.IsAlive = False Then
            Dim m_name As String = _thread.Name
            Dim m_sa As TS_SmartAccess = APP.Services.SmartAccess
            If m_name = "thGet" Then
                _thread = New Thread(Sub()
                                         Try
                                             If Not m_sa.Session.session_valid Then Exit Sub
                                             Dim token As String = m_sa.Session.session_token
                                             Dim ts_records() As mdlCloud.ts_web_record = m_sa.GetRecords(token)
                                             If Not IsNothing(ts_records) Then
                                                 If ts_records.Length > 0 Then
                                                     Dim transaction_success As Boolean = False
                                                     ' All records are written in one transaction. The
                                                     ' remote copies are cleared only after Commit, so a
                                                     ' failed write rolls back and leaves them on the
                                                     ' server for the next cycle.
                                                     Using cn As New MySqlConnection(mysql.ConnectionString)
                                                         cn.Open()
                                                         Dim tr As MySqlTransaction = cn.BeginTransaction
                                                         Try
                                                             For Each rec As mdlCloud.ts_web_record In ts_records
                                                                 Dim cmd As MySqlCommand = cn.CreateCommand()
                                                                 ' When personal-info use is off, the position fields
                                                                 ' are blanked before the insert, so no location is
                                                                 ' stored.
                                                                 If APP.Advanced.PersonalInfo_use = False Then
                                                                     rec.rec_latitude = ""
                                                                     rec.rec_longitude = ""
                                                                     rec.rec_accuracy = ""
                                                                 End If
                                                                 cmd.CommandText = "INSERT INTO ts_records_pending (idUser, logTime, logAction, logCode, logNote, logLatitude, logLongitude, logAccuracy)"
                                                                 cmd.CommandText &= " VALUES (@idUser, @logTime, @logAction, @logCode, @logNote, @logLatitude, @logLongitude, @logAccuracy)"
                                                                 mysql.AssignSQLParameters(cmd, rec.rec_pro_usernumber, rec.rec_date_creation, rec.rec_direction, rec.rec_wrk_id, rec.rec_note, rec.rec_latitude, rec.rec_longitude, rec.rec_accuracy)
                                                                 cmd.Transaction = tr
                                                                 cmd.ExecuteNonQuery()
                                                                 ' Each record keeps the id of its new pending row
                                                                 ' for the autorizza calls below.
                                                                 rec.rec_id = CInt(cmd.LastInsertedId)
                                                             Next
                                                             tr.Commit()
                                                             transaction_success = True
                                                         Catch ex As Exception
                                                             WriteLog("[Ex thGet>TransactionWrite]: " & ex.Message, False)
                                                             If APP.Debug_talk Then
                                                                 MessageBox.Show(ex.Message)
                                                             End If
                                                             tr.Rollback()
                                                         Finally
                                                             tr.Dispose()
                                                         End Try
                                                     End Using
                                                     If transaction_success Then
                                                         m_sa.ClearRecords(token)
                                                         ' Automatic validation runs only after a successful
                                                         ' commit. refreshStato is then set so other code can
                                                         ' see that records were changed.
                                                         If m_sa.Valida Then
                                                             Using cn As MySqlConnection = mysql.NewCN()
                                                                 For Each r As mdlCloud.ts_web_record In ts_records
                                                                     r.autorizza(cn)
                                                                 Next
                                                             End Using
                                                             refreshStato = True
                                                         End If
                                                     End If
                                                 End If
                                             End If
                                         Catch ex As Exception
                                             Console.WriteLine("[Ex thGet]: " & ex.Message)
                                         End Try
                                     End Sub)
            ElseIf m_name = "thSet" Then
                _thread = New Thread(Sub()
                                         Try
                                             If Not m_sa.Session.session_valid Then Exit Sub
                                             Dim token As String = m_sa.Session.session_token
                                             Dim requests() As mdlCloud.ts_web_request = m_sa.PullRequests(token)
                                             If Not IsNothing(requests) Then
                                                 If requests.Length > 0 Then
                                                     ' Each request has its own Try, so one failing
                                                     ' request is logged and the rest are still handled.
                                                     ' Only "send_user_records" is acted on; any other
                                                     ' name is ignored.
                                                     For Each request As mdlCloud.ts_web_request In requests
                                                         Try
                                                             Select Case request.com_name
                                                                 Case "send_user_records"
                                                                     If request.com_params_obj.validate_dates Then
                                                                         ' Combines valid stored records (state 1, with their
                                                                         ' device number) and unhandled pending records
                                                                         ' (gestito = 0, device 0, Pending mode, state 0) for
                                                                         ' one user within the inclusive date range, newest
                                                                         ' first. The result goes back as JSON together with
                                                                         ' the request's token and id.
                                                                         Dim dt As DataTable = mysql.FillDT("SELECT r.idUser, r.logAction, r.logTime, r.logCode, e.logNote, r.deviceNum AS devNum, r.logMode, 1 AS state FROM ts_records r LEFT JOIN ts_records_extra e USING (idLog)" &
                                                                                                        " WHERE r.valid = 1 AND r.idUser = @idUser AND (logTime >= @date_start AND logTime <= @date_end)" &
                                                                                                        " UNION ALL" &
                                                                                                        $" SELECT p.idUser, p.logAction, p.logTime, p.logCode, p.logNote, 0 AS devNum, {extensions.ToInt(TS_RecordMode.Pending)} AS logMode, 0 AS state FROM ts_records_pending p" &
                                                                                                        " WHERE gestito = 0 AND p.idUser = @idUser AND (logTime >= @date_start AND logTime <= @date_end)" &
                                                                                                        " ORDER BY logTime DESC;", request.com_pro_usernumber, request.com_params_obj.date_start.Value, request.com_params_obj.date_end.Value)
                                                                         Dim command As New mdlCloud.TS_WebCall
                                                                         command.ts_command = "send_user_records"
                                                                         command.ts_request_token = request.com_token
                                                                         command.ts_request_data = JsonConvert.SerializeObject(dt)
                                                                         command.ts_request_id = request.com_id
                                                                         If token <> "" Then
                                                                             command.ts_session_token = token
                                                                         End If
                                                                         common.SendJson(command, m_sa.http_command, APP.ProxyConf.Proxy)
                                                                     End If
                                                             End Select
                                                         Catch ex As Exception
                                                             Console.WriteLine($"Ex[thSet] su WebRequest[{request.com_id}][{request.com_name}]: {ex.Message}")
                                                         End Try
                                                     Next
                                                 End If
                                             End If
                                         Catch ex As Exception
                                             Console.WriteLine("[Ex thSet]: " & ex.Message)
                                         End Try
                                     End Sub)
            End If
            _thread.Name = m_name
            _thread.IsBackground = True
            _thread.Start()
        End If
    End Sub

    ''' <summary>
    ''' Runs after background_closing sets STOP_ALL. It closes the logger, then checks every 50 ms
    ''' that each worker, task and thread, including the device watchdog, has stopped. Only then
    ''' does it cancel bgKeepMeOnline and wait for it. The heartbeat row therefore stays fresh until
    ''' all other work is done.
    ''' </summary>
    Private Sub bgCheckThread_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgCheckThread.DoWork
        Dim chiusura As Boolean = False
        Try
            logger.Close()
            Do While chiusura = False
                chiusura = True
                ' The predicate never returns True, so SpinUntil simply waits for its 50 ms
                ' timeout.
                SpinWait.SpinUntil(Function()
                                       Return False
                                   End Function, 50)
                If bgCheckAndFix.IsBusy Then chiusura = False

                If IsNothing(bgDownload_AV) = False AndAlso bgDownload_AV.IsBusy Then chiusura = False
                If IsNothing(bgDownload_AV_old) = False AndAlso bgDownload_AV_old.IsBusy Then chiusura = False

                If IsNothing(bgDownload_AVCom) = False AndAlso bgDownload_AVCom.IsBusy Then chiusura = False

                If IsNothing(bgDownload_ZK) = False AndAlso bgDownload_ZK.IsBusy Then chiusura = False

                If IsNothing(bgDownload_CV) = False AndAlso bgDownload_CV.IsBusy Then chiusura = False

                If IsNothing(bgDownload_CMI) = False AndAlso bgDownload_CMI.IsBusy Then chiusura = False

                ' The download task only counts as busy while its status is Running. A task that
                ' was created but not yet started does not hold up shutdown.
                If IsNothing(bgDownload_WriteRecords) = False Then
                    If bgDownload_WriteRecords.Status.Equals(TaskStatus.Running) Then
                        chiusura = False
                    End If
                End If

                If bgSmartAccess.IsBusy Then chiusura = False

                If APP.Services.SmartSync.IsRunning Then chiusura = False

                If APP.Services.SmartSync.IsBusy Then chiusura = False

                If bgCheckAndFix.IsBusy Then chiusura = False

                If bgSmartExport.IsBusy Then chiusura = False

                If thPool.WatchDog.IsAlive Then chiusura = False

                If IsNothing(ThDlRecords) = False AndAlso ThDlRecords.IsAlive Then chiusura = False

            Loop

            bgKeepMeOnline.CancelAsync()

            Do While bgKeepMeOnline.IsBusy
                SpinWait.SpinUntil(Function()
                                       Return False
                                   End Function, 50)
            Loop

        Catch ex As Exception
            Console.WriteLine("EX bgCheckThread_DoWork: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the flag that marks the end of the shutdown wait.
    ''' </summary>
    Private Sub bgCheckThread_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgCheckThread.RunWorkerCompleted
        chiusura_finito = True
    End Sub

    ''' <summary>
    ''' The chiusura_in_corso guard keeps a second close request from starting another shutdown.
    ''' Setting STOP_ALL makes every polling loop leave within one sleep step, and bgCheckThread
    ''' waits for them while frmChiusura is shown modally. When the dialog returns, the application
    ''' restarts if riavvia was set, outside debug mode. Any result other than OK ends the process.
    ''' </summary>
    Public Sub background_closing()
        If Not chiusura_in_corso Then
            Me.Enabled = False
            chiusura_in_corso = True

            STOP_ALL = True
            bgCheckThread.RunWorkerAsync()

            frmChiusura1 = New frmChiusura()
            Dim apertura_form As DialogResult = frmChiusura1.ShowDialog()

            If riavvia AndAlso Not APP.Debug Then Application.Restart()
            If apertura_form <> Windows.Forms.DialogResult.OK Then End
        End If
    End Sub

    ''' <summary>
    ''' Every 10 s it raises ProgressChanged, so the database heartbeat runs on the UI thread. The
    ''' wait is split into 50 ms steps so CancelAsync is noticed quickly.
    ''' </summary>
    Private Sub bgKeepMeOnline_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgKeepMeOnline.DoWork
        Dim timeout As Integer = 10000
        While Not bgKeepMeOnline.CancellationPending
            Dim timer_remaining As Integer = 0
            bgKeepMeOnline.ReportProgress(0)
            While timer_remaining < timeout And Not bgKeepMeOnline.CancellationPending
                SpinWait.SpinUntil(Function()
                                       Return False
                                   End Function, 50)
                timer_remaining += 50
            End While
        End While
    End Sub

    ''' <summary>
    ''' If the worker stopped outside a shutdown, because the heartbeat reported an error, the form
    ''' closes itself. The DELETE removes this PC's rows, plus other PCs' Action 1 rows older than
    ''' 30 s.
    ''' </summary>
    Private Sub bgKeepMeOnline_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgKeepMeOnline.RunWorkerCompleted
        If Not chiusura_in_corso Then
            Me.Close()
        End If
        mysql.Execute("DELETE FROM ts_loginstatus WHERE id_pc LIKE @TOKEN OR (logTime < @maxTime AND Action LIKE @Action)", APP.PCTOKEN, Now.AddSeconds(-30), 1)
    End Sub

    ''' <summary>
    ''' Heartbeat for this PC, stored as an Action 1 row with profile 0; it is updated when present
    ''' and inserted when missing. Other PCs treat an Action 1 row newer than 30 s as a connected
    ''' client, and the 10 s interval leaves room for two missed beats. An Action 2 row newer than
    ''' 30 s means a queued software update; if it belongs to another PC, errore cancels the worker,
    ''' and its completion handler closes this form.
    ''' </summary>
    Private Sub bgKeepMeOnline_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles bgKeepMeOnline.ProgressChanged
        Dim errore As Boolean = False
        Using cn As MySqlConnection = mysql.NewCN
            If mysql.Scalar(cn, "SELECT * FROM ts_loginstatus WHERE Action LIKE @Action AND logTime > @maxTime", 2, Now.AddSeconds(-30)) <> Nothing Then
                Console.WriteLine("bgKeepMeOnline: aggiornamento software in coda, disconnessione client")
                If mysql.Scalar(cn, "SELECT * FROM ts_loginstatus WHERE Action LIKE @Action AND logTime > @maxTime and id_pc = @PCTOKEN", 2, Now.AddSeconds(-30), APP.PCTOKEN) = Nothing Then
                    errore = True
                End If
            End If
            If Not errore Then
                Try
                    If mysql.Scalar(cn, "SELECT * FROM ts_loginstatus WHERE id_pc LIKE @PCTOKEN AND Action LIKE @Action", APP.PCTOKEN, 1) <> Nothing Then
                        If Not mysql.Execute(cn, "UPDATE ts_loginstatus SET logTime = NOW(), profile = 0 WHERE id_pc LIKE @PCTOKEN AND Action LIKE @Action", APP.PCTOKEN, 1) Then
                            Console.WriteLine("bgKeepMeOnline: UPDATE stato '1' fallita")
                            errore = True
                        End If
                    Else
                        If Not mysql.Execute(cn, "INSERT INTO ts_loginstatus VALUES (@PCTOKEN, 0,  @VER, NOW(), @Action)", APP.PCTOKEN, APP.GetVersion(False), 1) Then
                            Console.WriteLine("bgKeepMeOnline: INSERT stato '1' fallita")
                            errore = True
                        End If
                    End If
                Catch ex As Exception
                    Console.WriteLine("bgKeepMeOnline: VERIFICA stato '1' fallita")
                    errore = True
                End Try
            End If
        End Using
        If errore Then
            bgKeepMeOnline.CancelAsync()
        End If
    End Sub

    ''' <summary>
    ''' Sets the form background from the theme tag. It clears the menu labels' text, since they
    ''' show only images, and attaches the hover and click handlers. It is called once, from
    ''' MainStartSub; each call adds the handlers again.
    ''' </summary>
    Public Sub paintTheme()
        Select Case APP.Theme.Tag.ToString
            Case "theme_black"
                BackgroundImage = My.Resources.bg_black
            Case "theme_blue"
                BackgroundImage = My.Resources.bg_blue
        End Select
        For Each o As Control In tflp_menu.Controls
            If o.GetType Is GetType(Label) Then
                Dim l As Label = CType(o, Windows.Forms.Label)
                l.Text = ""
                l.Cursor = Cursors.Hand
                l.TabStop = True
                AddHandler l.MouseEnter, AddressOf LabelMouseEnter
                AddHandler l.MouseLeave, AddressOf LabelMouseLeave
                AddHandler l.Click, AddressOf LabelClick
            End If
        Next
        PaintMainFlow()
    End Sub

    Private Sub LabelMouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim l As Label = sender
        l.BackColor = Color.White
    End Sub

    Private Sub LabelMouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim l As Label = sender
        l.BackColor = Color.Transparent
    End Sub
    ''' <summary>
    ''' Highlights the clicked menu entry, shows its page with FiP, and refreshes that page's
    ''' content. The users page refreshes only its active tab, either the history or the rules tab.
    ''' MainStartSub calls this with a Nothing event argument to open the users page at the end of
    ''' startup.
    ''' </summary>
    Private Sub LabelClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim l As Label = CType(sender, Label)
        l.BackColor = Color.Transparent

        PaintMainFlow(l.Tag)

        Select Case l.Name
            Case lUserDept.Name
                FiP(frmUserDept1)
                With frmUserDept1
                    .SetScrollMode()
                    Select Case .tabUtente.SelectedTab.Name.ToLower
                        Case "tabutente_storico"
                            .UpdatePeriodSelectionUI()
                            Call .Presenze_refresh_Click(Me, New EventArgs)
                        Case "tabutente_regole"
                            Call .popola_tabUtente_regole(.SEL)
                    End Select
                End With

            Case lDevices.Name
                FiP(frmDevices1)
                frmDevices1.refresh_devices()
                Call frmDevices1.frmDevices_Shown(Me, New EventArgs)
            Case lProfiles.Name
                FiP(frmProfiles1)
                frmProfiles1.popola_lw_profiles()
            Case lOptions.Name
                FiP(frmOptions1)
                Call frmOptions1.Disegna_Settings()
                Call frmOptions1.tabSettings_SelectedIndexChanged(Me, New EventArgs)
            Case lSupport.Name
                FiP(frmSupport1)
            Case lInfo.Name
                frmInfo1.scrivi_cod_azienda()
                FiP(frmInfo1)
        End Select
    End Sub

    ''' <summary>
    ''' Sets each menu label's image from its numeric Tag. The label whose Tag equals idImageIndex
    ''' gets the next image (its "on" version); the others get their own index. When idImageIndex is
    ''' not numeric, as in the default call from paintTheme, no image changes. Example: clicking Tag
    ''' 3 shows image 4 on that label, and labels 1 and 5 show images 1 and 5.
    ''' </summary>
    Public Sub PaintMainFlow(Optional ByVal idImageIndex As String = "")
        For Each o As Control In tflp_menu.Controls
            If o.GetType Is GetType(Label) Then
                Dim l As Label = CType(o, Windows.Forms.Label)
                If IsNumeric(l.Tag.ToString) Then
                    If IsNumeric(idImageIndex) Then
                        Dim idimg As Integer = CInt(l.Tag)
                        If idimg = CInt(idImageIndex) Then
                            l.Image = APP.Theme.Images(idimg + 1)
                        Else
                            l.Image = APP.Theme.Images(idimg)
                        End If
                    End If
                End If
                l = Nothing
            End If
        Next
    End Sub

    ''' <summary>
    ''' Probes port 5010 with a 500 ms limit: Wait returns False on timeout. A connection refused
    ''' before the limit throws through Wait and is caught, so found stays False and "not found" is
    ''' printed as well.
    ''' </summary>
    Private Sub kill_output(ip As String)
        Dim found As Boolean = False
        Using tcp_client As New TcpClient
            Try
                found = tcp_client.ConnectAsync(ip, 5010).Wait(500)
                tcp_client.Close()
            Catch ex As Exception
                Console.WriteLine($"{ip}: exception")
            End Try
        End Using
        If found Then
            Console.WriteLine($"{ip}: FOUND AV DEVICE!")
        Else
            Console.WriteLine($"{ip}: not found")
        End If
    End Sub

    ''' <summary>
    ''' Debug-only button that registers the current version with the update service. It asks for
    ''' confirmation, then asks for a password until it matches a fixed text followed by the last
    ''' two digits of the current year. An empty answer, which InputBox also gives on Cancel,
    ''' aborts. A second OK/Cancel confirmation follows. The console line cuts the query string at
    ''' "&amp;pass=", so the password part is never printed.
    ''' </summary>
    Private Sub bu_dbg_update_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bu_dbg_update.Click
        If MessageBox.Show($"[DEBUG MODE] State per registrare online l'aggiornamento alla versione {APP.GetVersion()} dell'applicazione{common.NL}Continuare?", "Reg.Version", MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> Windows.Forms.DialogResult.No Then
            Dim input_confirm As Boolean = False
            While Not input_confirm
                Dim pass As String = InputBox("Password?", , )
                If pass.Length = 0 Then
                    MessageBox.Show("Operazione annullata")
                    Exit Sub
                End If
                If pass.ToLower = $"password_placeholder{Today.Year.ToString.Substring(2, 2)}" Then
                    input_confirm = True
                End If
            End While
            If MessageBox.Show($"Registrazione della versione {APP.GetVersion()} pronta, premere OK per avviare.", "Conferma n.2", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) <> Windows.Forms.DialogResult.Cancel Then
                Try
                    Dim inv As String = $"https://updates.example/auto_att.php?o=25&p={APP.cod}&v={APP.GetVersion(True)}&pass=PASSWORD_PLACEHOLDER"
                    Console.WriteLine("[DEBUG] Invio update web: " & inv.Substring(0, inv.IndexOf("&pass=")))
                    Dim reply As String = InviaWeb(inv)
                    MessageBox.Show("Risposta del server: " & reply)
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same password gate as the debug update button. Continue While re-tests the loop condition,
    ''' which is now satisfied, and the modules dialog opens.
    ''' </summary>
    Private Sub Bu_Modules_Panel_Click(sender As Object, e As EventArgs) Handles Bu_Modules_Panel.Click
        Dim input_confirm As Boolean = False
        While Not input_confirm
            Dim pass As String = InputBox("Password?", , )
            If pass.Length = 0 Then
                Exit Sub
            End If
            If pass.ToLower = $"password_placeholder{Today.Year.ToString.Substring(2, 2)}" Then
                input_confirm = True
                Continue While
            End If
        End While
        Call New DebugModules().ShowDialog()
    End Sub

    Private Sub bu_dbg_test_Click(sender As Object, e As EventArgs) Handles bu_dbg_test.Click
    End Sub

    ''' <summary>
    ''' Application.Run starts a message loop for frmAsyncBag on the calling thread and blocks until
    ''' that form closes. An exception starts a fresh form by recursion, and each level disposes its
    ''' own form on the way out.
    ''' </summary>
    Private Sub thBagMethod()
        Dim frm1 As New frmAsyncBag
        Try
            Application.Run(frm1)
        Catch
            thBagMethod()
        Finally
            frm1.Dispose()
        End Try
    End Sub

    Private Async Sub MainStartSub()
        ' Outgoing HTTPS calls from this process are limited to TLS 1.2.
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
        APP = New TS_Application
        APP.Icon = My.Resources.icona_ts
        Me.Icon = APP.Icon
        app_args = My.Application.CommandLineArgs
        APP.Debug = False
        thPool = New mdlData.ThreadPoolForDevices
        Folder = New TS_Folders
        ' The temp folder must be writable, since the token, updater and schema files are placed
        ' there. Without write access the process ends.
        If Not TS_Folders.CheckRW(Folder.Tmp) Then
            MessageBox.Show($"L'applicazione non dispone dei permessi sufficienti per la corretta esecuzione{common.NL}Tentare l'avvio come amministratore o verificare i permessi")
            End
        End If
        ' Must be set before the updater.ini read and the other IniCommands calls made during
        ' startup.
        IniCommands.iniPath = Folder.App & "settings.ini"
        ia_logo = My.Resources.logo_ia_lowres
        ia_hand_qr = My.Resources.QR_code_Hand_white
        qrcard_font = My.Resources.ARLRDBD
        qrcard_email_text = My.Resources.email_qrcard
        qr_tmpFolder = Folder.Tmp
        Iapp = APP
        ' A full-size tiled overlay hides the form while it loads; the anchors make it resize with
        ' the form. It is removed at the end of MainStartSub.
        Dim pb_loading As New PictureBox
        With pb_loading
            .AutoSize = False
            .Location = New System.Drawing.Point(0, 0)
            .Size = Size
            .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            .BackColor = Color.White
            .BackgroundImage = My.Resources.bg_logo_white_gray
            .BackgroundImageLayout = ImageLayout.Tile
        End With
        Controls.Add(pb_loading)
        pb_loading.BringToFront()
        popola_Dictionary()
        If Not APP.Inizializza() Then End
        If CBool(FindArgs("debug", True)) Then
            APP.Debug_Verbose = True
            WriteLog("Verbose mode enabled", False)
        End If
        Dim updater_ini As String = Folder.Tmp & "updater.ini"
        ' After an update, waits until the updater process named in updater.ini has exited, so
        ' both never run at once. A missing key gives -1.
        If File.Exists(updater_ini) Then
            Dim pid_update As Integer = CInt(IniCommands.Read("Updater", "PidUpdate", -1, updater_ini))
            Dim spin As New SpinWait
            While IsAlreadyRunning(pid_update)
                spin.SpinOnce()
            End While
        End If
        ' In debug mode the web endpoints switch to their debug counterparts and the debug buttons
        ' appear.
        If APP.Debug Then
            bu_dbg_test.Visible = APP.Debug
            bu_dbg_update.Visible = APP.Debug
            Bu_Modules_Panel.Visible = APP.Debug
            ts_WebActivator = ts_WebActivator_debug
            ts_WebServices = ts_WebServices_debug
            ts_WebAds = ts_WebAds_debug
        Else
            lSupport.Visible = False
        End If
        Dim pc_token As String = token
        ' A token missing or shorter than 6 characters is created on a worker thread while dlgWait
        ' is shown. The lambda writes into the captured pc_token, which is checked again once the
        ' dialog closes.
        If pc_token = Nothing OrElse pc_token.Length < 6 Then
            Dim dlg_wait As New dlgWait
            dlg_wait.description = "Preparazione ..."
            Dim th_token As New Thread(Sub()
                                           Try
                                               set_token()
                                               pc_token = token
                                           Catch ex As Exception
                                           Finally
                                               Try
                                                   dlg_wait.Invoke(Sub() dlg_wait.DialogResult = Windows.Forms.DialogResult.OK)
                                               Catch ex As Exception
                                                   ' If the dialog can no longer be reached through
                                                   ' Invoke, the application exits instead of waiting
                                                   ' on a dialog that will never close.
                                                   Application.Exit()
                                               End Try
                                           End Try
                                       End Sub)
            ' The thread starts once the wait dialog is up (dlgWait starts its Task on Load) and
            ' closes it when the token is written; the task ends with the thread.
            dlg_wait.Task = New Task(Sub()
                                         th_token.Start()
                                         th_token.Join()
                                     End Sub)
            dlg_wait.ShowDialog()
            If pc_token = Nothing OrElse pc_token.Length < 6 Then
                MessageBox.Show($"Il software non è riuscito a registrare le chiavi necessarie all'esecuzione.{common.NL}{common.NL}Riavviare l'applicativo come amministratore e ritentare", "Avvio fallito", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End
            End If
        End If
        ' PCTOKEN identifies this PC in every ts_loginstatus query and is checked against the
        ' stored licence token below.
        APP.PCTOKEN = common.cryptNum(pc_token)
        APP.Mods.mvc.token = APP.PCTOKEN
        APP.GetProxy()
        TSFtoTSD()
        init_TSD()
        APP.Account.LoadOffline()
        ' Counter of starts without a reply from the licence server, stored encrypted. A missing
        ' or non-numeric value counts as 0.
        Dim ols_value As Object = APP.fromAES(common.FileRead(Folder.App & "ols.tsd"))
        Dim offline_count As Integer = CInt(If(IsNumeric(ols_value), ols_value, 0))
        ' token_state 0 means no stored token (fewer than 12 characters). State 2 means the part
        ' from index 6 differs from PCTOKEN, so the token belongs to another PC, and the web token
        ' and modules are reset. State 1 means it matches. Example: six leading characters
        ' followed by exactly PCTOKEN gives state 1.
        Dim tok_value As String = APP.fromAES(common.FileRead(Folder.App & "tok.tsd"))
        Dim token_state As Integer = 0
        If tok_value.Length < 12 Then
            token_state = 0
        ElseIf tok_value.Substring(6) <> APP.PCTOKEN Then
            token_state = 2
            WEBTOKEN = "0"
            APP.Mods = New TS_Modules
        Else
            token_state = 1
        End If
        Dim frm_avvio As New frmAvvio
        If token_state = 1 Then
            frm_avvio.validate_token = True
            frm_avvio.validate_token_string = tok_value
        End If
        ' The switches skipupdate, tokenreset, odat and fliprange change behaviour for this run
        ' only.
        frm_avvio.skipUpdate = CBool(FindArgs("skipupdate", True))
        If frm_avvio.ShowDialog() <> Windows.Forms.DialogResult.OK Then End
        If CBool(FindArgs("tokenreset", True)) Then
            WEBTOKEN = CStr(0)
        End If
        If CBool(FindArgs("odat", True)) Then
            APP.Services.SmartSync.OneDeviceAtTime = True
        End If
        Dim flip_range As Object = FindArgs("fliprange", False)
        If IsNumeric(flip_range) Then
            APP.TimeSettings.FlipRange = CInt(flip_range)
        End If
        ' "" or "!" means no answer from the server. A valid token then allows offline starts
        ' while the counter is below 30: a counter of 29 becomes 30 and the start is allowed, but
        ' the next start finds 30 and requires activation. "0" revokes the licence: the stored
        ' token becomes "0" and acu.tsd is emptied. Any other value is a valid reply and resets
        ' the counter to 0.
        Select Case WEBTOKEN.ToString
            Case "", "!"
                If token_state = 1 Then
                    If offline_count < 30 Then
                        offline_count += 1
                        common.FileWrite(Folder.App & "ols.tsd", APP.toAES(offline_count.ToString), False, False)
                        syncTSD(Folder.App, "ols.tsd", "")
                    Else
                        token_state = 0
                    End If
                Else
                    token_state = 0
                End If
            Case "0"
                token_state = 2
                common.FileWrite(Folder.App & "tok.tsd", APP.toAES("0"), False, False)
                common.FileWrite(Folder.App & "acu.tsd", APP.toAES(""), False, False)
            Case Else
                token_state = 1
                common.FileWrite(Folder.App & "ols.tsd", APP.toAES("0"), False, False)
                syncTSD(Folder.App, "ols.tsd", "")
        End Select
        ' Any state other than 1 requires frmAttiva; cancelling it ends the process.
        If token_state <> 1 Then
            Dim frm_attiva As New frmAttiva With {.stato_token = token_state}
            If frm_attiva.ShowDialog() <> Windows.Forms.DialogResult.OK Then End
        End If
        ' The backup folder default has to be set before Load so a missing dump path falls back to
        ' it; the command-line switches then override the loaded values.
        APP.Database.DefualtValues.DefDumpPath = Folder.Backup
        APP.Database.Load()
        CommArgsResolve()
        Dim app_version As Integer = CInt(APP.GetVersion(True))
        Dim db_version As Integer = 0
        Dim conn_try As dbConnTry = dbConnTry.Failed
        Dim db_ready As Boolean = False
        ' Repeats until the schema version stored in ts_updates equals the application version. A
        ' failed connection opens frmDatalink to edit the settings. A pending restore.sql is
        ' applied first and the check restarts. A missing schema is created from the embedded
        ' default. An older schema is upgraded and read again. A newer one closes the application.
        ' Exceptions are logged and the loop tries again.
        While Not db_ready
            Try
                conn_try = APP.Database.checkDB()
                If conn_try = dbConnTry.Failed Then
                    Dim frm_datalink As New frmDatalink
                    frm_datalink.Titolo = "Database non trovato"
                    frm_datalink.Avviso = $"Connessione al database MySQL fallita{common.NL}"
                    frm_datalink.Avviso &= $"{common.NL}• Verificare i parametri inseriti e riprovare"
                    ' The service hint reads the Windows Service Control Manager (Mono has none: GetServices throws).
                    If (APP.Database.Addr = "localhost" Or APP.Database.Addr = "127.0.0.1") AndAlso Environment.OSVersion.Platform = PlatformID.Win32NT Then
                        Dim mysql_service As ServiceController = ServiceController.GetServices().FirstOrDefault(Function(x) x.ServiceName = "lanneVexMySQL")
                        If mysql_service IsNot Nothing Then
                            If mysql_service.Status <> ServiceControllerStatus.Running Then
                                frm_datalink.Avviso &= $"{common.NL}• Verificare che il servizio ""lanneVexMySQL"" sia in esecuzione su questo PC"
                            End If
                        Else
                            frm_datalink.Avviso &= $"{common.NL}• Si consiglia di effettuare una nuova installazione del programma"
                        End If
                    End If
                    If frm_datalink.ShowDialog() <> Windows.Forms.DialogResult.OK Then End
                Else
                    APP.Database.GetConnectionString()
                    APP.Database.Save()
                    Dim restore_file As String = Folder.Tmp & "restore.sql"
                    Try
                        If File.Exists(restore_file) Then
                            ' The prompt appears only when another PC has sent an Action 1
                            ' heartbeat in the last 30 s. Answering No ends the process without
                            ' restoring.
                            If mysql.Scalar("Select * from ts_loginstatus WHERE id_pc <> @TOKEN and (logTime > @maxTime AND Action LIKE @Action)", APP.PCTOKEN, Now.AddSeconds(-30), 1) <> Nothing AndAlso MessageBox.Show("Il database sta per essere ripristinato" & common.NL & common.NL & "Tutti gli utenti attualmente connessi verranno disconnessi. Procedere?", "Ripristino del database", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                                End
                            End If
                            Dim dlg_restore As New dlgWait
                            dlg_restore.description = "Restoring database ..."
                            ButtaFuoriTutti(mdlComune.actions_BFT.Restore, Me, dlg_restore)
                            common.clearFile("sql", "restore", Folder.Tmp)
                            ' After a restore, the connection and version checks run again from
                            ' the top with the new data.
                            Continue While
                        End If
                    Catch ex As Exception
                        WriteLog($"Ex[restore]: {ex.Message}", False)
                        Console.WriteLine("EX Restore DB (SRC=" & restore_file & "): " & ex.Message)
                    End Try
                    If conn_try = dbConnTry.NoSchema Then
                        Dim schema_ok As Boolean = True
                        Dim schema_file As String = Folder.Tmp & "default.sql"
                        Try
                            If File.Exists(schema_file) Then
                                ' The file is deleted first so the import always uses the embedded
                                ' schema, never a stale file left in the temp folder.
                                File.Delete(schema_file)
                            End If
                            If Not File.Exists(schema_file) Then
                                common.FileWrite(schema_file, My.Resources.ts_default_schema, False, False)
                            End If
                        Catch ex As Exception
                            Console.WriteLine("EX Delete&Rewrite " & schema_file & ": " & ex.Message)
                            schema_ok = False
                        End Try
                        If schema_ok Then
                            Try
                                Using cn As New MySqlConnection(mysql.ConnectionString)
                                    Using cmd As New MySqlCommand
                                        Using backup As New MySqlBackup(cmd)
                                            cmd.Connection = cn
                                            cn.Open()
                                            backup.ImportFromFile(schema_file)
                                            cn.Close()
                                        End Using
                                    End Using
                                End Using
                            Catch ex As Exception
                                WriteLog($"Ex[import_schema]: {ex.Message}", False)
                                Console.WriteLine($"EX initialize schema DB (SRC={schema_file}): {ex.Message}")
                                schema_ok = False
                            Finally
                                common.clearFile("sql", "default", Folder.Tmp)
                            End Try
                        End If
                        If schema_ok Then
                            conn_try = dbConnTry.Connected
                        Else
                            MessageBox.Show("Problemi nella scrittura dello schema del database", "Operazione fallita", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End
                        End If
                    End If
                    If conn_try = dbConnTry.Connected Then
                        ' The schema version is the highest Ver among ts_updates rows with Extra =
                        ' 0.
                        db_version = CInt(mysql.Scalar("SELECT Ver FROM ts_updates WHERE Extra = 0 ORDER BY Ver DESC LIMIT 1"))
                        ' A database newer than the application cannot be used. Setting riavvia
                        ' asks background_closing to restart once Close has run the shutdown.
                        If db_version > app_version Then
                            If MessageBox.Show("lanneVex TimeStudio non è aggiornato" & common.NL & common.NL & "Riavviare l'applicazione ed effettuare l'aggiornamento automatico", "Software obsoleto", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.OK Then
                                riavvia = True
                            End If
                            Close()
                            Return
                        End If
                        If app_version > db_version Then
                            ' A version of 0 means a freshly created schema with no other users,
                            ' so the disconnect prompt is skipped.
                            If db_version > 0 Then
                                If mysql.Scalar("Select * from ts_loginstatus WHERE id_pc <> @TOKEN and (logTime > @maxTime AND Action LIKE @Action)", APP.PCTOKEN, Now.AddSeconds(-30), 1) <> Nothing AndAlso MessageBox.Show("Il database sta per essere aggiornato" & common.NL & common.NL & "Tutti gli utenti attualmente connessi verranno disconnessi. Procedere?", "Aggiornamento richiesto", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                                    End
                                End If
                            End If
                            Dim dlg_update As New dlgWait
                            dlg_update.description = "Updating database ..."
                            ButtaFuoriTutti(mdlComune.actions_BFT.Update, Me, dlg_update)
                            ' The version is read again, and the loop ends only when it now
                            ' matches. Otherwise the update is attempted again.
                            db_version = CInt(mysql.Scalar("SELECT Ver FROM ts_updates WHERE Extra = 0 ORDER BY Ver DESC LIMIT 1"))
                        End If
                        If app_version = db_version Then
                            db_ready = True
                        End If
                    End If
                End If
            Catch ex As Exception
                WriteLog("Ex[load_db]:" & ex.Message, False)
                db_ready = False
                Console.WriteLine("EX Initializing database connection: " & ex.Message)
            End Try
        End While
        ' Clears this PC's leftover rows from an earlier session, keeping only Action 5 rows.
        mysql.Execute("DELETE FROM ts_loginstatus WHERE id_pc LIKE @TOKEN AND Action <> @Action", APP.PCTOKEN, 5)
        ' The heartbeat starts before login, so other PCs see this one as connected while the
        ' login dialogs are open.
        bgKeepMeOnline.RunWorkerAsync()
        APP.Load()
        If Not Execute_Login() Then End
        ' The options page is enabled only for profiles with plevel 4 or higher.
        lOptions.Enabled = APP.Profile.plevel >= 4
        app_profile_id = APP.Profile.id
        If Not inizializza() Then End
        APP.GetTheme()
        paintTheme()
        Try
            Using cn As New MySqlConnection(mysql.ConnectionString)
                ' Department 1 must exist. If it is missing, frmAzienda is shown, and anything but
                ' OK closes the application.
                If mysql.Scalar("SELECT * FROM ts_depts WHERE idDept = 1", cn) = Nothing Then
                    frmAzienda1 = New frmAzienda
                    frmAzienda1.ShowDialog()
                    If frmAzienda1.DialogResult <> Windows.Forms.DialogResult.OK Then
                        Close()
                    End If
                End If
                GetGlobalDevices(cn)
            End Using
        Catch ex As Exception
            WriteLog("Ex[db_error]:" & ex.Message, False)
        End Try
        WindowState = FormWindowState.Normal
        ' The page forms are created on the UI thread up to their Task.Delay. The workers are
        ' started before the Await, and the pages are ready before LabelClick uses them below.
        Dim load_task As Task = LoadForms()
        bgCheckAndFix.RunWorkerAsync()
        APP.Services.SmartSync.Start()
        bgSmartAccess.RunWorkerAsync()
        bgSmartExport.RunWorkerAsync()
        If APP.Database.autoDump Then
            Dim th_dump As New Thread(AddressOf dailyDump)
            th_dump.Start()
        End If
        Await load_task
        ' The companion database is offered only when found. The main form stays hidden while the
        ' question and import dialogs are open.
        Dim ial_db As String = Find_iAL_DB()
        If File.Exists(ial_db) Then
            Visible = False
            If MessageBox.Show($"Il sistema ha trovato un file database lanneVex Lite compatibile con Time Studio.{common.NL}{common.NL}Si desidera importare i dati?", "Importazione da lanneVex Lite", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Using frm_import As New frmImport
                    frm_import.StartPosition = FormStartPosition.CenterScreen
                    frm_import.existing_db = ial_db
                    frm_import.ShowDialog()
                End Using
            End If
        End If
        TS_ProjectsManager.CalendarsEnabled = APP.Demo Or APP.Mods.Planner.Active
        If Not Visible Then
            Visible = True
        End If
        Controls.Remove(pb_loading)
        pb_loading.Dispose()
        LabelClick(lUserDept, Nothing)
        ' The promotional request is sent last, once the main window is visible.
        StartAdds()
    End Sub

    ''' <summary>
    ''' Runs dailyDump on the thread pool. dailyDump catches its own exceptions, so op_log.remove is
    ''' always reached after the run.
    ''' </summary>
    Public Async Function dailyDumpAsync() As Task
        Dim op_log As New AsyncOperationLog("dailyDumpAsync", Name, Environment.StackTrace, "delay", True)
        Await Task.Run(AddressOf dailyDump)
        op_log.remove()
    End Function

    ''' <summary>
    ''' Creates the six page forms once and prepares them with SetForm. FiP and LabelClick then
    ''' reuse these same instances. The final one-millisecond delay gives the method an Await.
    ''' </summary>
    Private Async Function LoadForms() As Task
        frmUserDept1 = New frmUserDept
        SetForm(frmUserDept1)
        frmDevices1 = New frmDevices
        SetForm(frmDevices1)
        frmProfiles1 = New frmProfiles
        SetForm(frmProfiles1)
        frmOptions1 = New frmOptions
        SetForm(frmOptions1)
        frmSupport1 = New frmSupport
        SetForm(frmSupport1)
        frmInfo1 = New frmInfo
        SetForm(frmInfo1)
        Await Task.Delay(1)
    End Function

End Class
