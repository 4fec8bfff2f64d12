' Shows presence data for the user or department selected in tUtenti: a yearly absence list, a
' twelve-month plan grid, and in-service status icons on the tree nodes. prepara_pPlan loads
' absences and calendars through FrmUserDeptDepartmentTree and expands the absences into single
' days. It hands them to popolaMesi, which works out each month's length and holidays.
' popolaMese_giorni then builds four rows per month and calls popolaRigaPlan for each day to
' colour the cell and attach a SpecialArgs tag. bgUtenti_stato_DoWork loops until STOP_ALL and
' uses ReportProgress(-1) to start the status-icon refresh and a non-negative value to reload the
' tree; the shared fields refreshUtenti and refreshStato drive both.
Imports galnoTo.tscore.mdlComune

Imports CModule.tsglobal
Imports galnoTo.tscore
Imports MySql.Data.MySqlClient
Imports ToolKit
Imports ToolKit.common

Partial Public Class frmUserDept
    Inherits System.Windows.Forms.Form

#Region " _________________ PRESENZE "

    ''' <summary>
    ''' Fills lAssenze with one row per absence record in the calendar year. FillAbsences is called
    ''' before GetAbsences so the department tree holds that year's data. Exceptions only show a
    ''' message in debug mode, and the function returns True either way.
    ''' </summary>
    Private Function popola_lAssenze(ISel As IUserDept, Year As Integer) As Boolean

        ' The not-editable id list is cleared together with the rows so that ids from a previous
        ' selection do not carry over.
        ListViewItemsListOFNotEditableItems.Clear()
        lAssenze.Items.Clear()
        lAssenze.BeginUpdate()

        Try
            Dim Exes As New List(Of UserSchedulesEx)

            Dim StartDate As Date = New Date(Year, 1, 1)
            ' EndDate is the last second of the year: for 2024 the range is 01/01/2024 00:00:00 to
            ' 31/12/2024 23:59:59.
            Dim EndDate As Date = StartDate.AddYears(1).AddSeconds(-1)

            FrmUserDeptDepartmentTree.FillAbsences(ISel, StartDate, EndDate)

            If ISel.type = UserDeptType.User Then
                Exes = FrmUserDeptDepartmentTree.GetAbsences(CType(ISel, TS_User), StartDate, EndDate)
            Else
                Exes = FrmUserDeptDepartmentTree.GetAbsences(CType(ISel, TS_Department), StartDate, EndDate)
            End If

            Dim newLista As New List(Of ListViewItem)
            For Each ExItem As UserSchedulesEx In Exes
                For Each rec As UserSchedulesEx_Record In ExItem.Records
                    Dim newItem As New ListViewItem
                    newItem.Name = rec.idEx
                    newItem.Tag = rec
                    newItem.Text = rec.exWhy
                    newItem.SubItems.Add(rec.exCode)

                    Dim dataS As Date = rec.dayStart
                    Dim data_fine As Date
                    Dim t_data As String = Format(rec.dayStart, "dd/MM/yyyy")
                    Dim days_len As Double = 1

                    ' Multi-day records show a date range whose end is start plus length minus
                    ' one: dayStart 03/04 with exLen_days 3 gives "03/04/yyyy - 05/04/yyyy". A
                    ' length of 1 or less shows only the start date.
                    If rec.exLen_days > 1 Then
                        days_len = rec.exLen_days
                        data_fine = dataS.AddDays(days_len - 1)
                        t_data &= " - " & Format(data_fine, "dd/MM/yyyy")
                    End If

                    newItem.SubItems.Add(t_data)

                    ' exLen_time holds minutes, with -1 meaning a whole day and 0 meaning a
                    ' notification only. Any other value is split by integer division and Mod, so
                    ' 90 becomes "1:30", and scriviHM then reformats the hour and minute parts
                    ' before they are joined again.
                    days_len = rec.exLen_time
                    Select Case days_len
                        Case -1
                            t_data = "Giorno intero"
                        Case 0
                            t_data = "/ [solo notifica]"
                        Case Else
                            t_data = (days_len \ 60) & ":" & (days_len Mod 60)
                            Dim H_min As String() = Nothing
                            scriviHM(t_data, H_min)
                            t_data = H_min(0) & ":" & H_min(1)
                    End Select

                    newItem.SubItems.Add(t_data)

                    ' A record counts as the selection's own only when both id and type match.
                    ' Records reached through another subject are greyed on every subitem, and
                    ' their idEx goes into ListViewItemsListOFNotEditableItems.
                    If rec.subject.id <> ISel.id OrElse rec.subject.type <> ISel.type Then
                        newItem.ForeColor = Drawing.Color.DimGray
                        For Each ss As ListViewItem.ListViewSubItem In newItem.SubItems
                            ss.ForeColor = Drawing.Color.DimGray
                        Next
                        ListViewItemsListOFNotEditableItems.Add(rec.idEx)
                    End If

                    newLista.Add(newItem)
                Next

            Next


            ' All rows are added in one AddRange inside BeginUpdate/EndUpdate, so the list
            ' repaints once instead of once per row.
            lAssenze.Items.AddRange(newLista.ToArray)
            newLista = Nothing

            Me.Assenze_new.Enabled = True
            lAssenze.Enabled = True
        Catch ex As Exception
            If APP.Debug_talk = True Then
                MessageBox.Show("[Debug - popola_lAssenze] " & ex.Message, "Oops!",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try

        ResizeColumns(lAssenze)
        lAssenze.EndUpdate()

        ' Sorting happens after EndUpdate, using whatever sorter lAssenze currently has.
        lAssenze.Sort()

        Return True

    End Function
    ''' <summary>
    ''' Rebuilds the lPlan year grid for the selected user or department and returns False on any
    ''' exception. An anno of 0, or 3000 and above, falls back to the current year. The scroll
    ''' position is read before Clear and restored afterwards so the view does not jump back to the
    ''' top.
    ''' </summary>
    Private Function prepara_pPlan(Optional ByVal anno As Integer = 0) As Boolean
        Try
            Dim scrollPos = ToolKit.extensions.GetControlScrollPos(lPlan)

            If anno = 0 Or anno >= 3000 Then anno = Today.Year

            Dim dataInizioAnno = New Date(anno, 1, 1)

            lPlan.BeginUpdate()
            lPlan.Clear()

            'crea l'intestazione colonne
            For Columnumber As Integer = 0 To 31
                ' Column 0 is a 1-pixel spacer, so day N of a month lands in column N, which
                ' matches the subitem index used by popolaMese_giorni and popolaRigaPlan.
                Dim newColumnheader As New ColumnHeader
                If Columnumber = 0 Then
                    newColumnheader.Width = 1
                Else
                    newColumnheader.Width = 28
                    newColumnheader.TextAlign = HorizontalAlignment.Center
                End If
                lPlan.Columns.Add(newColumnheader)
            Next

            Dim Exes As New List(Of UserSchedulesEx)

            ' Only users can inherit the department plan, so the checkbox is hidden for
            ' departments.
            Cb_user_cal_heritage.Visible = (SEL.type = UserDeptType.User)

            Dim sD As New Date(anno, 1, 1)
            ' eD is 31 December at midnight.
            Dim eD As New Date(anno, 12, DateTime.DaysInMonth(anno, 12))

            FrmUserDeptDepartmentTree.FillAbsences(SEL, sD, eD)
            FrmUserDeptDepartmentTree.FillCalendars(SEL, sD, eD)
            Dim Cals As List(Of TS_Calendar)

            If SEL.type = UserDeptType.User Then
                Dim selUser As TS_User = SEL

                ' The handler is detached while Checked is loaded from the user's use_dept_plan,
                ' so filling the form does not run Cb_user_cal_heritage_CheckedChanged as if the
                ' box had been clicked.
                RemoveHandler Cb_user_cal_heritage.CheckedChanged, AddressOf Cb_user_cal_heritage_CheckedChanged
                Cb_user_cal_heritage.Checked = selUser.Rules.use_dept_plan
                AddHandler Cb_user_cal_heritage.CheckedChanged, AddressOf Cb_user_cal_heritage_CheckedChanged

                Exes = FrmUserDeptDepartmentTree.GetAbsences(selUser, sD, eD)

                Cals = FrmUserDeptDepartmentTree.GetCalendars(selUser, sD, eD)

            Else
                Dim selDepartment As TS_Department = SEL
                Exes = FrmUserDeptDepartmentTree.GetAbsences(selDepartment, sD, eD)
                Cals = FrmUserDeptDepartmentTree.GetCalendars(selDepartment, sD, eD)
            End If

            Dim ExDays As New List(Of UserSchedulesExDay)
            For Each Exitem As UserSchedulesEx In Exes
                ' GenerateDaysForReport turns each absence into per-day entries, and items without
                ' records add nothing.
                If Exitem.HasRecords Then ExDays.AddRange(Exitem.GenerateDaysForReport)
            Next

            used_TTcolors_pool.Clear()
            ' The cells are drawn anew: the next hover builds the pop-up from what they hold now.
            LastHoverItem = Nothing

            popolaMesi(lPlan, anno, Cals, ExDays)
            ToolKit.extensions.SetControlScrollPos(lPlan, scrollPos)
            lPlan.EndUpdate()
            Return True
        Catch ex As Exception
            If APP.Debug_talk Then
                MessageBox.Show("[Debug] prepara_pPlan :" & NL & ex.Message, "Oops!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Walks the twelve months of anno, setting each month's length and holiday day numbers before
    ''' calling popolaMese_giorni. An exception in one month is logged and the loop moves on, so the
    ''' other months are still drawn.
    ''' </summary>
    Private Sub popolaMesi(ByRef lPlan As ListView,
                           anno As Integer,
                           ByRef Cals As List(Of TS_Calendar),
                           ByRef ExDays As List(Of UserSchedulesExDay))

        ' Easter Monday is the day after Easter, so it moves every year and is the only holiday
        ' worked out from a date.
        Dim S_Pasqua As Date = Easter.aa.GetEasterDate(anno)
        Dim L_Pasquetta As Date = S_Pasqua.AddDays(1)

        For month As Integer = 1 To 12

            Dim monthRig As New ListViewItem
            Dim monthRig_plan As New TS_listViewItem("")

            monthRig_plan.UseItemStyleForSubItems = False
            monthRig.UseItemStyleForSubItems = False

            Dim t_monthdate As New Date(anno, month, 1)

            Try
                ' Months that no Case changes (July, October) keep 31 days and have no holidays.
                Dim monthDays As Integer = 31
                Dim festivi As New List(Of Integer)

                Select Case t_monthdate.Month
                    Case 1 : festivi.AddRange({1, 6}) 'nuovo anno e epifania
                    ' February's length comes from the last two digits of the year Mod 4: 2024
                    ' gives 24, which means 29 days, and 2023 gives 23, which means 28.
                    Case 2 : If CInt(anno.ToString.Substring(2, 2)) Mod 4 = 0 Then monthDays = 29 Else monthDays = 28
                        If L_Pasquetta.Month = t_monthdate.Month Then festivi.Add(L_Pasquetta.Day) 'pasquetta
                    ' Easter Monday is added to whichever month it falls in: Easter on 31 March
                    ' gives Pasquetta on 1 April, which the April case adds.
                    Case 3 : If L_Pasquetta.Month = t_monthdate.Month Then festivi.Add(L_Pasquetta.Day) 'pasquetta
                    Case 4 : monthDays = 30 : festivi.Add(25) '25 Aprile
                        If L_Pasquetta.Month = t_monthdate.Month Then festivi.Add(L_Pasquetta.Day) 'pasquetta
                    Case 5 : festivi.Add(1) ' festa del lavoro
                    Case 6 : monthDays = 30 : festivi.Add(2) ' festa della repubblica
                    Case 8 : festivi.Add(15) ' ferragosto
                    Case 9 : monthDays = 30
                    Case 11 : monthDays = 30 : festivi.Add(1) ' ognissanti
                    Case 12 : festivi.AddRange({8, 25, 26}) 'immacolata e natale + S.Stefano
                End Select

                popolaMese_giorni(t_monthdate, monthDays, festivi, monthRig, monthRig_plan, Cals, ExDays)
            Catch ex As Exception
                WriteLog(String.Format("Ex[popolaMesi({0})]: {1}", t_monthdate.Month, ex.Message), True)
            End Try
        Next
    End Sub
    ''' <summary>
    ''' Adds four rows to lPlan for one month: a bold title row, a day-number row, the plan row and
    ''' a white blank separator. Days beyond MonthDays get no subitem, so shorter months produce
    ''' shorter rows.
    ''' </summary>
    Private Sub popolaMese_giorni(ByVal date_selected As Date,
                                  MonthDays As Integer,
                                  festivi As List(Of Integer),
                                  ByRef riga_giorni As ListViewItem,
                                  ByRef riga_plan As TS_listViewItem,
                                  ByRef Cals As List(Of TS_Calendar),
                                  ByRef ExDays As List(Of UserSchedulesExDay))

        'riga separatrice (in alto)
        Dim tit_riga_giorni As New ListViewItem

        tit_riga_giorni.Font = New Drawing.Font(Me.lTurnoAnno.Font, FontStyle.Bold)
        tit_riga_giorni.BackColor = Color.White

        'riga separatrice (in basso)
        Dim tail_riga_giorni As New ListViewItem("")
        tail_riga_giorni.BackColor = Color.White

        Dim mm As String = APP.WriteMonth(date_selected.Month).ToUpper
        riga_plan.Name = String.Format("plan_{0}", date_selected.Month)

        For day As Integer = 1 To 31
            If day <= MonthDays Then

                ' Each day-number cell keeps its Date in Tag, whatever colour it gets.
                Dim g As Date = New Date(date_selected.Year, date_selected.Month, day)

                'COLONNA GIORNI DEL MESE 
                riga_giorni.SubItems.Add(day)
                ' DayOfWeek 0 is Sunday, so only Sundays and listed holidays are shown in
                ' LightCoral.
                If g.DayOfWeek = 0 OrElse festivi.Contains(day) Then
                    riga_giorni.SubItems(day).BackColor = Drawing.Color.LightCoral
                    riga_giorni.SubItems(day).Tag = g
                Else
                    riga_giorni.SubItems(day).BackColor = Drawing.Color.Linen
                    riga_giorni.SubItems(day).Tag = g
                End If

                'creo il placeholder
                riga_plan.SubItems.Add("")

                'IMPORTATISSIMO! una volta aggiunto il subitem !
                For Each exday As UserSchedulesExDay In
                    (From x As UserSchedulesExDay In ExDays Where x.Giorno = g)

                    ' Each absence on the day appends the first letter of its code in upper case,
                    ' so two absences with codes starting F and M show "FM". The subitem index
                    ' equals the day because the placeholder was just added after column 0.
                    If exday.exCode.Length > 0 Then
                        riga_plan.SubItems(exday.Giorno.Day).Font = New Drawing.Font("Courier New", 10.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Pixel)
                        riga_plan.SubItems(exday.Giorno.Day).Text &= exday.exCode.Substring(0, 1).ToUpper
                    End If
                Next

                'ho creato la colonna...ora disegno il calendario
                popolaRigaPlan(Cals, riga_plan, g, (From x As UserSchedulesExDay In ExDays Where x.Giorno = g).ToList)
            End If
        Next

        'sovrapposto delle lettere dei giorni della settimana
        While mm.Length > 0
            ' The month name is spread one letter per column, so a seven-letter name fills columns
            ' 1 to 7 of the title row.
            tit_riga_giorni.SubItems.Add(mm.Substring(0, 1))
            mm = mm.Substring(1)
        End While

        ' The order of these adds sets the visual layout: title, day numbers, plan, separator.
        lPlan.Items.Add(tit_riga_giorni)
        lPlan.Items.Add(riga_giorni)
        lPlan.Items.Add(riga_plan)
        lPlan.Items.Add(tail_riga_giorni)

    End Sub
    ''' <summary>
    ''' Colours a day's plan cell with the calendar that GetValid returns for that date. It tags the
    ''' cell with SpecialArgs carrying the day's absences, calendar ids and the selected node. The
    ''' tag is set only when the day has absences or a calendar, so other cells keep a Nothing tag,
    ''' and tUtenti must have a selected node whenever either is present.
    ''' </summary>
    Private Sub popolaRigaPlan(ByRef Calendars As List(Of TS_Calendar),
                               ByRef li As TS_listViewItem,
                               ByVal g As Date,
                               ByVal Exdays As List(Of UserSchedulesExDay))

        Dim c As TS_Calendar = Calendars.GetValid(g)

        Dim spa As New SpecialArgs
        Dim noerror As Boolean = False

        If Exdays.Count > 0 Then
            spa.DaysOff = Exdays
            noerror = True

            spa.selected_UserDept = tUtenti.SelectedNode.Tag
            spa.selected_name = tUtenti.SelectedNode.Text
        End If

        If Not IsNothing(c) Then
            li.SubItems(g.Day).BackColor = c.Color

            spa.Calendars = Calendars
            spa.UserDept = c.UserDept
            spa.idSchedule = c.IdSched
            spa.idTimeTable = c.IdTime

            spa.selected_UserDept = tUtenti.SelectedNode.Tag
            spa.selected_name = tUtenti.SelectedNode.Text
            noerror = True
        End If

        If noerror Then
            li.SubItems(g.Day).Tag = spa
        End If

    End Sub

    Private Sub lwBio_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lwBio.SelectedIndexChanged
        ' Delete is enabled only while at least one biometric row is selected.
        Me.User_BioDelete.Enabled = (lwBio.SelectedItems.Count >= 1)
    End Sub
    ''' <summary>
    ''' Asks for confirmation, then deletes each selected biometric row whose item Name parses as an
    ''' integer; rows with non-numeric names are skipped. The list is then reloaded from the
    ''' database for the user whose id is held in User_BioDelete.Tag.
    ''' </summary>
    Private Sub User_BioDelete_Click(sender As Object, e As EventArgs) Handles User_BioDelete.Click
        If lwBio.SelectedItems.Count = 0 Then
            User_BioDelete.Enabled = False
            Return
        End If

        ' Answering No leaves everything untouched.
        If MessageBox.Show("Elementi selezioni: " & lwBio.SelectedItems.Count _
                           & NL & NL &
"Procedere con l'eliminazione?",
                           "Cancellazione dati biometrici",
                           MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = vbNo Then
            Return
        End If

        Using _CN As MySqlConnection = ToolKit.mysql.NewCN(False)
            For i = 0 To lwBio.SelectedItems.Count - 1
                Dim bioId As Integer
                If Integer.TryParse(lwBio.SelectedItems.Item(i).Name, bioId) Then
                    ToolKit.mysql.Execute("DELETE FROM ts_users_bio WHERE ID = " & bioId)
                End If
            Next

            Dim U As New TS_User
            ' User_BioDelete.Tag has to hold the user id here, and the reload reads through the
            ' open _CN connection.
            U.idUser = User_BioDelete.Tag.ToString
            popola_tabUtente_info_bio(U.GetBio(_CN, True))
        End Using
    End Sub

    ''' <summary>
    ''' Updates the period controls, then picks how to refresh. If no report type is chosen, or
    ''' panPresenze holds neither lPresenze nor crv, it acts as a click on the list-view report
    ''' button; otherwise it restarts the timed presence load.
    ''' </summary>
    Private Sub ScriviPeriodo()
        UpdatePeriodSelectionUI()

        If SelectedRptButton = RptType.Undefined _
            Or ((Not panPresenze.Controls.Contains(lPresenze)) _
                And (Not panPresenze.Controls.Contains(crv))) Then
            bu_report_listview_Click(Me, New EventArgs)
        Else
            StartTimedPresenze(False)
        End If

    End Sub

    ''' <summary>
    ''' Searches depth first under nodo for a TS_User node whose Name equals ISel.id, selects it in
    ''' tUtenti and returns True. Non-user nodes are searched recursively, and False means no match
    ''' anywhere below nodo.
    ''' </summary>
    Public Function selNodo(ISel As IUserDept, nodo As TreeNode) As Boolean

        For A = 0 To nodo.Nodes.Count - 1

            If TypeOf nodo.Nodes(A).Tag Is TS_User Then
                If nodo.Nodes(A).Name <> ISel.id Then
                    Continue For
                Else
                    tUtenti.SelectedNode = nodo.Nodes(A)
                    ISel = tUtenti.SelectedNode.Tag
                    Return True
                End If
            ElseIf nodo.Nodes.Count > 0 Then
                If selNodo(ISel, nodo.Nodes(A)) Then
                    Return True
                End If
            End If
        Next
        Return False

    End Function
#End Region

#Region " ________  TIMER einstein"

    ''' <summary>
    ''' Walks the tree recursively and sets each user node's icon: 5 for disabled, 6 when in service
    ''' with a closing record of salto_entrata, 4 when otherwise in service, and 3 when not in
    ''' service. Only nodes with a numeric Name get an icon. Calendars and absences are read from
    ''' yesterday to two days ahead, and the walk stops as soon as STOP_ALL is set.
    ''' </summary>
    Private Sub CheckUserListNodeForService(ByRef SqlConn As MySqlConnection,
                                            nodo As TreeNode,
                                            CalculationEngine As TS_CalculationEngine,
                                            DeptTree As DepartmentTree,
                                            UserRecords As Dictionary(Of Integer, List(Of TS_Record)))

        Dim oDate As Date = Now.Date.AddDays(-1)
        Dim ndate As Date = Now.Date.AddDays(2)

        For A = 0 To nodo.Nodes.Count - 1
            If STOP_ALL Then Exit For

            If TypeOf nodo.Nodes(A).Tag Is TS_User Then

                Dim U As TS_User = nodo.Nodes(A).Tag

                If IsNumeric(nodo.Nodes(A).Name) Then

                    Dim Piantana As String = nodo.Nodes(A).Name

                    Dim imagene As Integer = 0

                    Dim Calendars As List(Of TS_Calendar) = DeptTree.GetCalendars(U, oDate, ndate)
                    Dim Absences As List(Of UserSchedulesEx) = DeptTree.GetAbsences(U, oDate, ndate)

                    If Not U.enabled Then
                        imagene = 5
                    Else
                        Dim EndService As New TS_Record

                        ' Because of AndAlso, IsUserInService runs only for users with an entry in
                        ' UserRecords, so a user without records always gets icon 3.
                        If UserRecords.ContainsKey(U.idUser) AndAlso
                            CalculationEngine.IsUserInService(U, Now, UserRecords(U.idUser), Calendars, Absences, EndService) Then
                            If EndService.logMode = LogInOut.log_mode.salto_entrata Then
                                imagene = 6
                            Else
                                imagene = 4
                            End If
                        Else
                            imagene = 3
                        End If

                    End If

                    nodo.Nodes(A).ImageIndex = imagene
                    nodo.Nodes(A).SelectedImageIndex = imagene
                End If
            Else
                If STOP_ALL Then Exit For
                CheckUserListNodeForService(SqlConn, nodo.Nodes(A), CalculationEngine, DeptTree, UserRecords)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Runs on the UI thread. A progress value of -1 starts hb on a task to refresh the status
    ''' icons, unless BallRefreshTask is still busy or the tree is disabled or empty. A non-negative
    ''' value reloads tUtenti around SEL.
    ''' </summary>
    Private Sub bgUtenti_stato_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles bgUtenti_stato.ProgressChanged
        Select Case e.ProgressPercentage

            Case -1
                Try
                    If BallRefreshTask.IsBusy Then
                        Return
                    Else
                        If tUtenti.Enabled AndAlso tUtenti.Nodes.Count > 0 Then
                            BallRefreshTask = Threading.Tasks.Task.Run(AddressOf hb)
                        End If
                    End If
                Catch ex As Exception
                    WriteLog("Ex[update_stato_utenti]:" & ex.Message, False)
                End Try

            Case Else
                If IsNumeric(e.ProgressPercentage) AndAlso e.ProgressPercentage >= 0 Then
                    popola_tUtenti(SEL)
                End If

        End Select
    End Sub
    ''' <summary>
    ''' Loops every 100 ms until STOP_ALL. tickCount starts at 0, so the first pass asks for a
    ''' status refresh at once. After that a refresh comes every 30000 ms' worth of 100 ms steps
    ''' (300 passes), or sooner when refreshStato is set.
    ''' </summary>
    Private Sub bgUtenti_stato_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgUtenti_stato.DoWork

        Dim TimerTick As Integer = 30000 'cambio colore stato utenti ogni 30 sec.
        Dim tickCount As Integer = 0

        Do While Not STOP_ALL

            If refreshUtenti >= 0 AndAlso Not STOP_ALL Then
                ' Any pending tree reload is passed on once and then cleared to -1. refreshStato
                ' is set so the same pass also refreshes the status icons.
                bgUtenti_stato.ReportProgress(refreshUtenti)
                refreshUtenti = -1
                refreshStato = True ' forzo il refresh dello stato timbrata
            End If

            If (tickCount <= 0 Or refreshStato) AndAlso tUtenti.Enabled Then
                bgUtenti_stato.ReportProgress(-1)
                refreshStato = False
                tickCount = TimerTick
            End If

            If STOP_ALL Then Exit Do

            If refreshUtenti < 0 Then
                ' The countdown only advances while no tree reload is pending.
                tickCount -= 100
            End If

            CModule.tsglobal.LogTSleep(100, "bgUtenti_stato_DoWork", Name, Environment.StackTrace, "", True)
        Loop

    End Sub

#End Region

#Region " ________ GESTIONE PRESENZE "

    ''' <summary>
    ''' Rebuilds the record from the first selected lPresenze item's Name and saves it with the new
    ''' direction under the current profile id, so an item must be selected. After a successful
    ''' update it flags a status refresh and reloads the presence list.
    ''' </summary>
    Private Sub ChangeRecord(ByVal Direction As ts_directions)

        'prendo il record:
        Dim R As New TS_Record(CInt(lPresenze.SelectedItems.Item(0).Name).ToString)
        R.logAction = Direction

        If R.SQLUpdate(APP.Profile.id) Then
            refreshStato = True
            StartTimedPresenze(False)
        End If

    End Sub

#End Region


End Class
