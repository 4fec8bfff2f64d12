Partial Public Class frmUserDept
    Inherits System.Windows.Forms.Form

    ''' <summary>Times a report load when APP.Debug_talk is on; CRonTH prints and resets it.</summary>
    Private DebugSW As New Stopwatch
    ''' <summary>The timetable colours handed out while the plan is drawn; prepara_pPlan empties it.</summary>
    Private used_TTcolors_pool As New List(Of Color)

#Region " ________ AZIONI SULLE MARCATURE "

    Private Sub ConvertTimeRecordToUscita(sender As Object, e As EventArgs)
        If lPresenze.SelectedItems.Count > 0 Then ChangeRecord(ts_directions.Uscita)
    End Sub

    Private Sub ConvertTimeRecordToIngresso(sender As Object, e As EventArgs)
        If lPresenze.SelectedItems.Count > 0 Then ChangeRecord(ts_directions.Ingresso)
    End Sub

    Private Sub ConvertTimeRecordToApriPorta(sender As Object, e As EventArgs)
        If lPresenze.SelectedItems.Count > 0 Then ChangeRecord(ts_directions.OpenDoor)
    End Sub

    ''' <summary>
    ''' Shared by "Invalida Registrazione" and "Ripristina Registrazione": the first invalidates the
    ''' selected records, the second makes them valid again. Each change goes to the record's history.
    ''' </summary>
    Private Sub InValidatTimeRecord(sender As Object, e As EventArgs)
        Dim invalida As Boolean = CType(sender, ToolStripItem).Text.StartsWith("Invalida")
        Dim changed As Boolean = False
        For Each item As ListViewItem In lPresenze.SelectedItems
            Dim R As New TS_Record(CInt(item.Name).ToString)
            If R.Valid = invalida Then
                R.Valid = Not invalida
                If R.SQLUpdate(APP.Profile.id) Then changed = True
            End If
        Next
        If changed Then
            refreshStato = True
            StartTimedPresenze(False)
        End If
    End Sub

    Private Sub ShowHistoryRecord(sender As Object, e As EventArgs)
        If lPresenze.SelectedItems.Count <> 1 Then Return
        Using F As New FrmViewRecordHistory
            F.IdLog = CInt(lPresenze.SelectedItems(0).Name)
            F.ShowDialog()
        End Using
    End Sub

#End Region

#Region " ________ CARICAMENTO PERIODO "

    ''' <summary>
    ''' Thread of the clockings list: the clockings of SEL in the selected period (door openings and
    ''' invalidated ones only when their boxes are ticked), one row each, then the list is shown.
    ''' </summary>
    Private Sub db_scarica_presenze_list()
        Try
            If APP.Debug_talk() Then DebugSW.Restart()
            Dim CurrentSel As IUserDept = SEL
            Dim StartDay As Date = APP.UILastPeriodStartSelected.Date
            Dim StopDay As Date = APP.UILastPeriodLastSelected.Date
            LastPeriod = StartDay
            LastPeriodEnd = StopDay

            Dim ShowApriPorta As Boolean, ShowInvalid As Boolean
            Me.Invoke(Sub()
                          ShowApriPorta = Chb_ApriPorta.Checked
                          ShowInvalid = Chb_Invalidato.Checked AndAlso Not hide_storico_e_invalida
                      End Sub)
            Dim Directions As RecordDirections = If(ShowApriPorta, RecordDirections.AllDirections, RecordDirections.IN_and_OUT)
            Dim Extra As RecordExtraInformation = RecordExtraInformation.GetGeo Or RecordExtraInformation.GetExtra
            If ShowInvalid Then Extra = Extra Or RecordExtraInformation.GetInvalid

            Dim DTree As New DepartmentTree(True)
            Dim DeptNames As Dictionary(Of Integer, String) = DTree.GetDepartmentNames()
            Dim Users As Dictionary(Of Integer, TS_User) = DTree.GetUsers(CurrentSel, True).GroupBy(Function(u) u.idUser).ToDictionary(Function(g) g.Key, Function(g) g.First)
            Dim Records = DTree.GetRecordsDividedByUser(CurrentSel, StartDay, StopDay.AddDays(1).AddSeconds(-1), Directions, Extra)
            If CModule.tsglobal.STOP_ALL Then Return

            Dim Devices As New Dictionary(Of Integer, String)
            For Each DevDR As DataRow In ToolKit.mysql.FillDT("SELECT devNum,devName FROM ts_devices").Rows
                Dim DevNum = CInt(DevDR("devNum"))
                If Not Devices.ContainsKey(DevNum) Then Devices.Add(DevNum, DevDR("devName").ToString)
            Next
            Dim WorkCodes As New Dictionary(Of String, String)
            For Each wc In TS_ProjectsManager.GetManager().GetWorkcodes
                If Not WorkCodes.ContainsKey(wc.Number) Then WorkCodes.Add(wc.Number, wc.OutputFullTitle)
            Next

            Dim Items As New List(Of ListViewItem)
            For Each UserRecs In Records
                Dim U As TS_User = If(Users.ContainsKey(UserRecs.Key), Users(UserRecs.Key), Nothing)
                For Each R As TS_Record In UserRecs.Value
                    Items.Add(RecordListItem(R, U, DeptNames, Devices, WorkCodes))
                Next
            Next

            Me.Invoke(Sub()
                          lPresenze.BeginUpdate()
                          lPresenze.Items.Clear()
                          lPresenze.Items.AddRange(Items.ToArray)
                          lPresenze.Sort()
                          lPresenze.EndUpdate()
                          Bu_Export.Visible = Items.Count > 0
                          Bu_NewRecord.Enabled = CheckPrivilegi(tscore.profile_level.Operator_2, False)
                          p_lPresenze_actions.Visible = True
                      End Sub)
        Catch ex As Threading.ThreadAbortException
            Return
        Catch ex As Exception
            CModule.tsglobal.WriteLog("Ex[db_scarica_presenze_list]:" & ex.Message, False)
        Finally
            EndPresenzeLoad(True)
        End Try
        If APP.Debug_talk() Then
            DebugSW.Stop()
            Console.WriteLine("After GetData: " & (DebugSW.ElapsedMilliseconds / 1000).ToString)
            DebugSW.Reset()
        End If
    End Sub

    ''' <summary>One row of the clockings list: the record in Tag, its id in Name.</summary>
    Private Function RecordListItem(R As TS_Record, U As TS_User, DeptNames As Dictionary(Of Integer, String), Devices As Dictionary(Of Integer, String), WorkCodes As Dictionary(Of String, String)) As ListView_Record
        Dim Itm As New ListView_Record
        Itm.Name = R.idLog.ToString
        Itm.Tag = R
        Itm.geoloc = R.GeoInfo
        ' Images of frmMain.imgAzioni: in/out/door, then in/out written by hand, then the grey
        ' ones of invalidated clockings.
        Dim img As Integer = If(R.logAction = ts_directions.Entrance, 0, If(R.logAction = ts_directions.Exit, 1, 2))
        If Not R.Valid Then
            img += 5
        ElseIf R.deviceNum = 0 AndAlso img < 2 Then
            img += 3
        End If
        Itm.ImageIndex = img
        Itm.SubItems.Add(If(U Is Nothing, $"[{R.idUser}]", $"{U.GetFullName} [{R.idUser}]"))
        Itm.SubItems.Add(If(U IsNot Nothing AndAlso DeptNames.ContainsKey(U.idDept), DeptNames(U.idDept), ""))
        Itm.SubItems.Add(R.logTime.ToString("ddd"))
        Itm.SubItems.Add(R.logTime.ToString("dd/MM/yyyy"))
        Itm.SubItems.Add(R.logTime.ToString("HH:mm:ss"))
        Itm.SubItems.Add(R.WriteAction)
        Itm.SubItems.Add(R.WriteDeviceName(Devices))
        Itm.SubItems.Add(If(R.logCode <> 0 AndAlso WorkCodes.ContainsKey(R.logCode.ToString), WorkCodes(R.logCode.ToString), If(R.logCode <> 0, R.logCode.ToString, "")))
        Itm.SubItems.Add(If(R.ExtraInfo Is Nothing, "", R.ExtraInfo.LogNote))
        If Not R.Valid Then Itm.ForeColor = Color.Gray
        Return Itm
    End Function

    ''' <summary>
    ''' Thread of the printed reports: CRonTH builds the report named; an empty name (no report for
    ''' the mode) only closes the wait panel.
    ''' </summary>
    Private Sub db_scarica_presenze_report(rptName As String, Serialize As Boolean)
        Try
            If APP.Debug_talk() Then DebugSW.Restart()
            If rptName <> "" Then CRonTH(rptName, Serialize)
        Catch ex As Threading.ThreadAbortException
            Return
        Catch ex As Exception
            CModule.tsglobal.WriteLog("Ex[db_scarica_presenze_report]:" & ex.Message, False)
        Finally
            EndPresenzeLoad(False)
        End Try
    End Sub

    ''' <summary>
    ''' Closes the wait panel of a load, also after one that stopped early. Signal raises
    ''' ThreadFinished and releases its wait, as CRonTH does at the end of a report (so not again
    ''' after it).
    ''' </summary>
    Private Sub EndPresenzeLoad(Signal As Boolean)
        Try
            If Me.IsDisposed Then Return
            Me.Invoke(Sub()
                          labPresenze_Wait.Visible = False
                          Pa_loading_rpt.Visible = False
                          panPresenze.ResumeDrawing()
                          System.Windows.Forms.Cursor.Current = Cursors.Default
                      End Sub)
            If Not Signal Then Return
            BeginInvoke(CType(Sub() Me.OnThreadFinished(), OnThreadFinishedEventHandler))
            WaitEvent.Set()
        Catch ex As Exception
            CModule.tsglobal.WriteLog("Ex[EndPresenzeLoad]:" & ex.Message, False)
        End Try
    End Sub

#End Region

#Region " ________ OPZIONI ED ESPORTAZIONE REPORT "

    Private Sub Cb_ShowRecordDevice_CheckedChanged(sender As Object, e As EventArgs)
        IniCommands.Write("UserDept", "ShowRecordDevice", Cb_ShowRecordDevice.Checked.ToString, "")
        StartTimedPresenze(False)
    End Sub

    Private Sub Cb_ShowRecordRealValues_CheckedChanged(sender As Object, e As EventArgs)
        IniCommands.Write("UserDept", "ShowRecordRealValues", Cb_ShowRecordRealValues.Checked.ToString, "")
        StartTimedPresenze(False)
    End Sub

    Private Sub Cb_rptApriPorta_UseIn_CheckedChanged(sender As Object, e As EventArgs)
        IniCommands.Write("UserDept", "RptApriPorta_UseIn", Cb_rptApriPorta_UseIn.Checked.ToString, "")
        StartTimedPresenze(False)
    End Sub

    Private Sub Cb_rptApriPorta_UseOut_CheckedChanged(sender As Object, e As EventArgs)
        IniCommands.Write("UserDept", "RptApriPorta_UseOut", Cb_rptApriPorta_UseOut.Checked.ToString, "")
        StartTimedPresenze(False)
    End Sub

    Private Sub bu_export_doc_Click(sender As Object, e As EventArgs)
        CryExportClick(ExportFileExtension.Word)
    End Sub

    Private Sub bu_export_xls_Click(sender As Object, e As EventArgs)
        CryExportClick(ExportFileExtension.Excel)
    End Sub

    Private Sub bu_export_pdf_Click(sender As Object, e As EventArgs)
        CryExportClick(ExportFileExtension.PDF)
    End Sub

#End Region

#Region " ________ ASSENZE, PIANO, STATO UTENTI "

    Private Sub Cb_user_abs_heritage_CheckedChanged(sender As Object, e As EventArgs)
        ' As for the plan: the choice belongs to users only and is saved at once.
        If SEL.type = UserDeptType.User Then
            Dim u As CTS_User = CType(CType(SEL, TS_User), CTS_User)
            u.Rules.use_dept_abs = Cb_user_abs_heritage.Checked
            u.Rules.Save()
            popola_lAssenze(SEL, La_abs_year.Text.ToInt)
        End If
    End Sub

    ''' <summary>"h:m" (as 1:5) into two-digit hours and minutes: H_min(0) = "01", H_min(1) = "05".</summary>
    Private Sub scriviHM(ByVal hm As String, ByRef H_min As String())
        Dim parts As String() = hm.Split(":"c)
        H_min = {parts(0).PadLeft(2, "0"c), If(parts.Length > 1, parts(1), "0").PadLeft(2, "0"c)}
    End Sub

    ''' <summary>
    ''' The status balls of the users tree: for each user whether he is in service now, from his
    ''' clockings, plans and absences of yesterday to the day after tomorrow.
    ''' </summary>
    Private Sub hb()
        Try
            If CModule.tsglobal.STOP_ALL OrElse Me.IsDisposed Then Return
            Dim oDate As Date = Now.Date.AddDays(-1)
            Dim nDate As Date = Now.Date.AddDays(2)
            Using cn As MySql.Data.MySqlClient.MySqlConnection = ToolKit.mysql.NewCN(False)
                Dim DTree As New DepartmentTree(True)
                DTree.FillCalendars(oDate, nDate)
                DTree.FillAbsences(oDate, nDate)
                Dim UserRecords = DTree.GetRecordsDividedByUser(oDate, nDate.AddDays(1).AddSeconds(-1), RecordDirections.AllDirections, RecordExtraInformation.None)
                Dim Engine As TS_CalculationEngine = APP.CreateCalculationEngine(False, Nothing, False)
                If CModule.tsglobal.STOP_ALL OrElse Me.IsDisposed Then Return
                Me.Invoke(Sub()
                              For Each n As TreeNode In tUtenti.Nodes
                                  CheckUserListNodeForService(cn, n, Engine, DTree, UserRecords)
                              Next
                          End Sub)
            End Using
        Catch ex As Exception
            CModule.tsglobal.WriteLog("Ex[hb]:" & ex.Message, False)
        End Try
    End Sub

#End Region

End Class
