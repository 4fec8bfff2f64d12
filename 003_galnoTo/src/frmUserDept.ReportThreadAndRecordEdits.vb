' Builds and shows Crystal Reports for the current selection from a worker thread, and handles
' editing, filtering, sorting and exporting of the presence and absence lists. CRonTH loads the
' .rpt file, picks a calendar generator by the report's file name, binds what it produces and sets
' the parameters. For the periodic and door-opening layouts it also lays out the per-day columns.
' UI work inside CRonTH goes through Me.Invoke, and it ends by posting OnThreadFinished and
' setting WaitEvent. The generators report progress through their UserProccessed event, handled by
' UpdateProgressbar. The record buttons open frmRecord and reload through StartTimedPresenze, and
' presenti_assenti builds and exports a table of each enabled user's last valid record of a day.
Imports System.Threading
Imports CModule
Imports ToolKit
Imports tscore
Imports tscore.mdlComune
Imports tscore.mdlData
Imports tscore.MdlSorting
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Reflection
Imports CrystalDecisions.Windows.Forms

Partial Public Class frmUserDept
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' RptName is a file name inside tsglobal.Folder.Report. Serialize is passed only to the
    ''' day/night, user and periodic generators. An early Exit Sub (load failure or STOP_ALL) leaves
    ''' without the final UI restore, OnThreadFinished, WaitEvent.Set or the debug timing block.
    ''' </summary>
    Public Sub CRonTH(RptName As String, Optional Serialize As Boolean = False)
        Try
            ' Starts the bar at 0 of 1 so it is valid before any generator fires
            ' UpdateProgressbar, which then sets Maximum to the real user count.
            Me.Invoke(Sub()
                          Pb_loading_rpt.Maximum = 1
                          Pb_loading_rpt.Value = 0
                          Pa_loading_rpt.Visible = True
                          La_Progress.Text = "Loading Report..."
                          Pa_loading_rpt.BringToFront()
                      End Sub)

            ' The periodic and door-opening generators get this captured reference, while the
            ' day/night branch reads SEL again at its call.
            Dim CurrentSel As IUserDept = SEL

            Rpt = New ReportDocument
            Try
                Rpt.Load(tsglobal.Folder.Report & "\" & RptName)
            Catch ex As Exception
                tsglobal.WriteLog("Ex[CRonTH]:" & ex.Message, False)
                If APP.Debug_talk Then
                    Me.Invoke(Sub()
                                  MessageBox.Show(ex.Message)
                              End Sub)
                End If

                Exit Sub
            End Try
            ' STOP_ALL is checked between the slow steps; a set flag returns at once and the
            ' report is never shown.
            If tsglobal.STOP_ALL Then Exit Sub

            ' Lets the viewer keep the parameter values set below when the report is refreshed.
            crv.ReuseParameterValuesOnRefresh = True
            ' Both bounds are truncated to midnight and also stored in LastPeriod/LastPeriodEnd
            ' for later use by the form.
            Dim StartDay As Date = APP.UILastPeriodStartSelected.Date
            Dim StopDay As Date = APP.UILastPeriodLastSelected.Date
            LastPeriod = StartDay
            LastPeriodEnd = StopDay

            ' Only the file name of the loaded report picks the branch. Any other name loads the
            ' report but never gives it to the viewer, then falls through to the final restore.
            Select Case Path.GetFileName(Rpt.FileName)
                Case "RptDayNight.rpt", "RptUser.rpt"
                    If tsglobal.STOP_ALL Then Exit Sub
                    Dim Cal As New TS_ReportCalendar With {.ShowDeviceManualCloud = False, .ShowInvalidRecordTime = True, .ShowInvalidRecordMessage = True}
                    AddHandler Cal.UserProccessed, AddressOf UpdateProgressbar
                    Cal.GenRecords(SEL, StartDay, StopDay, Serialize)

                    Me.Invoke(Sub()
                                  La_Progress.Text = "Setting Crystal Reports DataSource..."
                              End Sub)

                    ' The generator's output becomes both ReportDt and LastReportSource. Saved
                    ' connections are cleared before SetDataSource so the report reads only this
                    ' in-memory data.
                    ReportDt = Cal.Ds
                    LastReportSource = ReportDt
                    Rpt.DataSourceConnections.Clear()
                    Rpt.SetDataSource(ReportDt)

                    If APP.Debug Then
                        Me.Invoke(Sub()
                                      La_Progress.Text = "Genarating XML..."
                                  End Sub)
                        ' Written with its schema as Dataset.xml next to the entry assembly,
                        ' replacing the file on every debug run.
                        ReportDt.WriteXml(Path.GetDirectoryName(Assembly.GetEntryAssembly.Location) & "\Dataset.xml", XmlWriteMode.WriteSchema)
                    End If

                    Rpt.SetParameterValue("Date1", StartDay.ToString("dd-MM-yyyy"))
                    Rpt.SetParameterValue("Date2", StopDay.ToString("dd-MM-yyyy"))
                    ' TotleTime is split by integer division and Mod 60, each part padded to two
                    ' digits, with a colon and two spaces between them: 125 gives "02:  05".
                    ' Padding never shortens, so 6000 gives "100:  00".
                    Rpt.SetParameterValue("TotTime", (Cal.TotleTime \ 60).ToString.PadLeft(2, "0") & ":  " & (Cal.TotleTime Mod 60).ToString.PadLeft(2, "0"))
                    Rpt.SetParameterValue("Rounding", 0)
                    Rpt.SetParameterValue("FormatType", APP.TimeSettings.TimeFormat)

                    ' ReportSource and the panel are set on the UI thread because crv and the
                    ' panel are form controls.
                    Me.Invoke(Sub()
                                  La_Progress.Text = "Setting ReportSource..."
                                  crv.ReportSource = Rpt
                                  Pa_loading_rpt.Visible = False
                              End Sub)

                'apriporta
                Case "RptPeriodico.rpt", "RptApriPorta.rpt"

                    If tsglobal.STOP_ALL Then Exit Sub

                    ' The file name is tested again here to choose between the periodic generator,
                    ' which takes Serialize, and the door-opening one, which takes a direction
                    ' filter.
                    If Path.GetFileName(Rpt.FileName) = "RptPeriodico.rpt" Then
                        Dim Cal As New TS_ReportCalanderPeriodico
                        AddHandler Cal.UserProccessed, AddressOf UpdateProgressbar
                        Cal.GenRecords(CurrentSel, StartDay, StopDay, Serialize)
                        ReportDt = Cal.Ds
                        LastReportSource = Cal.Ds
                        If APP.Debug Then
                            ReportDt.WriteXml(Path.GetDirectoryName(Assembly.GetEntryAssembly.Location) & "\Dataset.xml", XmlWriteMode.WriteSchema)
                        End If
                        Cal = Nothing
                    Else

                        Dim CalApriPorta As New TS_ReportCalanderApriPorta
                        CalApriPorta.ShowDeviceManualCloud = False
                        AddHandler CalApriPorta.UserProccessed, AddressOf UpdateProgressbar

                        ' The filter always contains ApriPorta, and each checked box adds its
                        ' direction with a bitwise Or. With both boxes checked it is ApriPorta Or
                        ' Entrata Or Uscita.
                        Dim UseFilter As RecordDirections = RecordDirections.ApriPorta
                        If Cb_rptApriPorta_UseIn.Checked Then UseFilter = UseFilter Or RecordDirections.Entrata
                        If Cb_rptApriPorta_UseOut.Checked Then UseFilter = UseFilter Or RecordDirections.Uscita

                        CalApriPorta.GenRecords(CurrentSel, StartDay, StopDay, UseFilter, False)
                        ReportDt = CalApriPorta.Ds
                        LastReportSource = CalApriPorta.Ds

                        If APP.Debug Then
                            ReportDt.WriteXml(Path.GetDirectoryName(Assembly.GetEntryAssembly.Location) & "\Dataset.xml", XmlWriteMode.WriteSchema)
                        End If
                        CalApriPorta = Nothing
                    End If
                    Rpt.DataSourceConnections.Clear()
                    Rpt.SetDataSource(ReportDt)

                    LastPeriod = StartDay
                    LastPeriodEnd = StopDay

                    ' Month comes from StartDay only, so a period spanning two months passes the
                    ' first month.
                    Rpt.SetParameterValue("Month", StartDay.Month)
                    Rpt.SetParameterValue("Date1", StartDay.ToString("dd-MM-yyyy"))
                    Rpt.SetParameterValue("Date2", StopDay.ToString("dd-MM-yyyy"))

                    Rpt.SetParameterValue("Rounding", 0)
                    Rpt.SetParameterValue("FormatType", APP.TimeSettings.TimeFormat)

                    If tsglobal.STOP_ALL Then Exit Sub

                    '** set my parameters for the different setting
                    Dim intNumDays As Integer = 0
                    ' Width of every day column, in the report's own position units. The same
                    ' width is used for header text and detail field.
                    If Path.GetFileName(Rpt.FileName) = "RptPeriodico.rpt" Then
                        intNumDays = 420
                    Else
                        intNumDays = 430
                    End If

                    Dim intBorderSpace As Integer = 10
                    Dim intLineThickness As Integer = 10
                    Dim intMaxPageWidth As Integer = 2300
                    Dim NewX As Integer = intMaxPageWidth - intLineThickness


                    ' The report must contain ColNameLine1..32 and DetLine1..32 as line objects. A
                    ' missing one leaves TryCast with Nothing, and the next property access throws
                    ' into the outer Catch.
                    For cb As Integer = 1 To 32
                        Dim objColNameLine As LineObject = TryCast(Rpt.ReportDefinition.ReportObjects("ColNameLine" & cb.ToString), LineObject)
                        objColNameLine.Top = 0
                        objColNameLine.Bottom = 0
                        objColNameLine.Left = 0
                        objColNameLine.Right = 0
                        ' Left equals Right, so the header separator is vertical at NewX, running
                        ' from 440 to 0 in its section.
                        objColNameLine.Left = NewX
                        objColNameLine.Right = objColNameLine.Left
                        objColNameLine.EnableExtendToBottomOfSection = False
                        objColNameLine.Top = 440 'fisso
                        objColNameLine.Bottom = 0 'in base al grandezza del giroono 'lungi'
                        objColNameLine.LineColor = Color.Black
                        objColNameLine.LineThickness = 10
                        objColNameLine.LineStyle = LineStyle.SingleLine
                        'object DailyRecords
                        Dim objLine As LineObject = TryCast(Rpt.ReportDefinition.ReportObjects("DetLine" & cb.ToString), LineObject)
                        objLine.Top = 0
                        objLine.Bottom = 0
                        objLine.Left = 0
                        objLine.Right = 0
                        objLine.Left = NewX
                        ' Right takes objColNameLine.Left, which is NewX, so the detail line is
                        ' vertical at the same x as the header line above it, from 0 to 320.
                        objLine.Right = objColNameLine.Left
                        objLine.Top = 0
                        objLine.Bottom = 320
                        objLine.LineColor = Color.Black
                        objLine.LineThickness = 10
                        objLine.LineStyle = LineStyle.SingleLine

                        NewX = NewX + intNumDays + intBorderSpace

                    Next
                    NewX = intMaxPageWidth ' reset position for next loop
                    'nums
                    For cb As Integer = 1 To 31
                        If tsglobal.STOP_ALL Then Exit Sub
                        'ColName1
                        Dim DayN As Date = StartDay.AddDays(cb - 1).Date
                        Dim objColName As TextObject = TryCast(Rpt.ReportDefinition.ReportObjects("ColName" & cb.ToString), TextObject)

                        If DayN <= StopDay.Date Then
                            ' The header is "dd/MM", a new line, then the current culture's short
                            ' weekday with its first letter upper-cased. Under an English culture,
                            ' Monday 3 March gives "03/03" and "Mon".
                            objColName.Text = DayN.Day.ToString.PadLeft(2, "0") & "/" & DayN.Month.ToString.PadLeft(2, "0") & common.NL & Char.ToUpper(DayN.ToString("ddd").ToCharArray.First) & DayN.ToString("ddd").Substring(1)
                            objColName.Width = intNumDays
                            objColName.Top = 10
                            objColName.Height = 440
                            objColName.Left = NewX
                        Else
                            objColName.ObjectFormat.EnableSuppress = True
                        End If

                        'object DailyRecords
                        Dim objfrmName As FieldObject = TryCast(Rpt.ReportDefinition.ReportObjects("Day" & cb.ToString & "Formatto1"), FieldObject)
                        If DayN <= StopDay.Date Then
                            objfrmName.Width = intNumDays
                            objfrmName.Top = 10
                            objfrmName.Height = 310
                            objfrmName.Left = NewX
                        Else
                            objfrmName.ObjectFormat.EnableSuppress = True
                        End If

                        NewX = NewX + intNumDays + intBorderSpace
                    Next


                    If tsglobal.STOP_ALL Then Exit Sub


                    Me.Invoke(Sub()
                                  La_Progress.Text = "Setting ReportSource..."
                                  crv.ReportSource = Rpt
                                  Pa_loading_rpt.Visible = False
                              End Sub)

            End Select

            ' Final restore on the UI thread: show the viewer, hide the wait label, resume drawing
            ' of panPresenze and put back the default cursor.
            Me.Invoke(Sub()
                          crv.Show()

                          labPresenze_Wait.Visible = False
                          panPresenze.ResumeDrawing()

                          System.Windows.Forms.Cursor.Current = Cursors.Default
                      End Sub)
            ' OnThreadFinished is posted only when running off the UI thread. WaitEvent is set in
            ' both cases to release whatever waits on it.
            If InvokeRequired Then
                BeginInvoke(CType(Sub() Me.OnThreadFinished(), OnThreadFinishedEventHandler))
            End If
            WaitEvent.Set()

        Catch ex As Exception
            tsglobal.WriteLog("Ex[CRonTH]:" & ex.Message, False)
            ' The inner exception's message is appended directly, without a separator.
            Dim errMsg As String = ex.Message
            If Not IsNothing(ex.InnerException) Then
                errMsg = errMsg & ex.InnerException.Message
            End If
            Console.WriteLine(errMsg)
            Console.WriteLine(ex.Message)
            ' A report that failed is told to the user; a run stopped by a newer one (CheckForAbort) is not.
            If Not TypeOf ex Is ThreadAbortException Then Me.Invoke(Sub() MessageBox.Show(errMsg))
        End Try
        ' Outside the Try, so it runs after success or a caught exception, but not after an Exit
        ' Sub. It prints the stopwatch's seconds and resets it for the next run.
        If APP.Debug_talk() Then
            DebugSW.Stop()
            Console.WriteLine("After GetData: " & (DebugSW.ElapsedMilliseconds / 1000).ToString)
            DebugSW.Reset()
        End If


    End Sub

    ''' <summary>
    ''' Generators may raise this from the worker thread, so it re-enters itself through Invoke. On
    ''' the UI thread it sets Maximum before Value to keep Value in range.
    ''' </summary>
    Private Sub UpdateProgressbar(sender As Object, e As UserProccessedEventArgs)
        If InvokeRequired Then
            Invoke(Sub() UpdateProgressbar(sender, e))
        Else
            Pb_loading_rpt.Maximum = e.UsersCount
            Pb_loading_rpt.Value = e.UsersProccessed
            La_Progress.Text = $"Processing Users: {e.UsersProccessed} / {e.UsersCount}"
        End If

    End Sub

    ''' <summary>
    ''' Needs at least one selected item whose Tag is a UserSchedulesEx_Record. Only when Delete
    ''' returns True is the list reloaded for SEL and the year shown in La_abs_year, and the delete
    ''' button and selection panel hidden.
    ''' </summary>
    Private Sub Assenze_del_Click(sender As Object, e As EventArgs) Handles Assenze_del.Click
        If MessageBox.Show("Sei sicuro di voler cancellare questo Record?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> Windows.Forms.DialogResult.Yes Then Exit Sub
        Dim U As UserSchedulesEx_Record = lAssenze.SelectedItems.Item(0).Tag
        If U.Delete Then
            popola_lAssenze(SEL, extensions.ToInt(La_abs_year.Text))
            Assenze_del.Enabled = False
            pSelAssenza.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' Works only with exactly one selection. The item's Name is converted to the log id passed to
    ''' frmRecord, and on OK the presence list is reloaded.
    ''' </summary>
    Private Sub Bu_ChangeRecord_Click(sender As Object, e As EventArgs) Handles Bu_ChangeRecord.Click
        If lPresenze.SelectedItems.Count = 1 Then
            Dim IdLog As Integer = lPresenze.SelectedItems.Item(0).Name
            Using F As New frmRecord
                F.idLog = IdLog
                F.Subject = SEL
                If F.ShowDialog = DialogResult.OK Then
                    StartTimedPresenze(False)
                End If
            End Using
        End If
    End Sub


    ''' <summary>
    ''' With zero or several selected items it returns early, leaving bu_geoloc as it was.
    ''' </summary>
    Private Sub lPresenze_SelectedIndexChanged(sender As Object, e As EventArgs)
        If lPresenze.SelectedItems.Count <> 1 Then Return
        Dim I As ListView_Record = lPresenze.SelectedItems.Item(0)
        bu_geoloc.Visible = Not IsNothing(I.geoloc)
    End Sub

    ''' <summary>
    ''' One selected record pre-fills user, day and action from its TS_Record. Several selected
    ''' pre-fill nothing. With none selected, a worker passes SEL.num, a department passes user
    ''' number 0, and any other selection or an id of 0 or less passes neither.
    ''' </summary>
    Private Sub Bu_NewRecord_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Bu_NewRecord.Click
        Using F As New frmRecord
            If lPresenze.SelectedItems.Count >= 1 Then

                If lPresenze.SelectedItems.Count = 1 Then
                    Dim I As TS_Record = lPresenze.SelectedItems(0).Tag
                    F.Subject = SEL
                    F.UserNumber = I.idUser
                    F.depts = FrmUserDeptDepartmentTree
                    F.Dtp_Day.Value = I.logTime.Date
                    F.importedLogAction = I.logAction
                    F.DatetimeFromLastForm = True
                End If

            Else
                If SEL.type = UserDeptType.Lavoratore And SEL.id > 0 Then
                    F.UserNumber = SEL.num
                    F.Subject = SEL
                    F.depts = FrmUserDeptDepartmentTree
                ElseIf SEL.type = UserDeptType.Reparto And SEL.id > 0 Then
                    F.Subject = SEL
                    F.depts = FrmUserDeptDepartmentTree
                    F.UserNumber = 0
                End If
            End If
            ' Always 0 here, unlike the edit button, which passes the selected record's id.
            F.idLog = 0
            If F.ShowDialog = DialogResult.OK Then
                StartTimedPresenze(False)
            End If
        End Using
    End Sub


    ''' <summary>
    ''' While the action panel is disabled, checkbox changes neither reload the list nor save the
    ''' options.
    ''' </summary>
    Private Sub CheckBoxPresenze_CheckedChanged(sender As Object, e As EventArgs) Handles Chb_ApriPorta.CheckedChanged, Chb_Invalidato.CheckedChanged
        If Not p_lPresenze_actions.Enabled Then Exit Sub
        StartTimedPresenze(False)
        UpdateListViewOptions()
    End Sub

    ''' <summary>
    ''' Both checkbox states are saved as "True"/"False" under the UserDept section, keys ApriPorta
    ''' and Valid.
    ''' </summary>
    Private Sub UpdateListViewOptions()
        IniCommands.Write("UserDept", "ApriPorta", Chb_ApriPorta.Checked.ToString, "")
        IniCommands.Write("UserDept", "Valid", Chb_Invalidato.Checked.ToString, "")
    End Sub

    ''' <summary>
    ''' The table starts with the record and user ids, then takes one column for each list header
    ''' whose text is not blank.
    ''' </summary>
    Private Sub Bu_Export_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Bu_Export.Click
        Dim dt As New DataTable
        dt.Columns.Add("IDRecord")
        dt.Columns.Add("IDUtente")
        For Each c As ColumnHeader In lPresenze.Columns
            If Not String.IsNullOrWhiteSpace(c.Text) Then
                dt.Columns.Add(c.Text)
            End If
        Next
        ' Every item's Tag must be a TS_Record to supply the two id columns.
        For Each i As ListView_Record In lPresenze.Items
            Dim record As TS_Record = i.Tag
            Dim Row As DataRow = dt.NewRow
            Row("IDRecord") = record.idLog
            Row("IDUtente") = record.idUser
            For j As Integer = 0 To i.SubItems.Count - 1
                Dim subitem As ListViewItem.ListViewSubItem = i.SubItems(j)
                ' Empty sub-item texts are skipped, leaving that cell DBNull.
                If Not String.IsNullOrEmpty(subitem.Text) Then
                    Row(j + 1) = subitem.Text
                End If
            Next
            dt.Rows.Add(Row)
        Next
        ExportDataFromDataTable(dt, "")
    End Sub

    ''' <summary>
    ''' Both links lead to the same modules screen.
    ''' </summary>
    Private Sub linkPlanner_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles LinkPro_Rules.LinkClicked, linkPlus_Cal.LinkClicked
        mdlCommon.QuickGoToModules()
    End Sub

    Private Sub lPlan_Leave(sender As Object, e As EventArgs) Handles lPlan.MouseLeave
        PopUpCalendarInfo.Visible = False
    End Sub

    ''' <summary>
    ''' The list's ListViewItemSorter must be a ListViewColumnSorter. Clicking the sorted column
    ''' again flips the order, and any other column sorts ascending.
    ''' </summary>
    Private Sub lAssenze_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles lAssenze.ColumnClick
        Dim listViewSorter As ListViewColumnSorter = lAssenze.ListViewItemSorter

        If e.Column = listViewSorter.SortColumn Then
            If listViewSorter.Order = SortOrder.Ascending Then
                listViewSorter.Order = SortOrder.Descending
            Else
                listViewSorter.Order = SortOrder.Ascending
            End If
        Else
            listViewSorter.SortColumn = e.Column
            listViewSorter.Order = SortOrder.Ascending
        End If
        lAssenze.Sort()
    End Sub


    ''' <summary>
    ''' Runs the presence snapshot for the selected entity's id and today.
    ''' </summary>
    Private Sub rep_presenti_Click(sender As Object, e As EventArgs) Handles rep_presenti.Click
        presenti_assenti(SEL.id, Today)
    End Sub


    ''' <summary>
    ''' The department filter comes from SEL's tree filled with FillDirection.Childs. The local APP
    ''' hides any member of the same name for the rest of this method.
    ''' </summary>
    Public Sub presenti_assenti(Optional idRep As Integer = 0, Optional data As Date? = Nothing)
        Me.Cursor = Cursors.WaitCursor
        Dim APP As TS_ProjectsManager = TS_ProjectsManager.GetManager(True)
        Try
            Dim D1 As Date = Today()
            ' A missing date falls back to today.
            If Not IsNothing(data) Then
                D1 = data.Value
            End If
            Dim DT_filtro As New DepartmentTree(False)
            DT_filtro.FillTree(SEL, FillDirection.Childs, True)
            Dim WHERE_Tree As String = ""
            ' Joins the ids into an Or chain: departments 3 and 7 give "u.idDept = 3 Or u.idDept =
            ' 7".
            DT_filtro.ForEach(Sub(o)
                                  If WHERE_Tree <> "" Then WHERE_Tree += " Or "
                                  WHERE_Tree += "u.idDept = " & o.Id
                              End Sub)

            Dim qry As String =
            "Select u.idUser As Numero, u.name_last As Cognome, u.name_first As Nome, d.deptName As Reparto" &
            " FROM ts_users u INNER JOIN ts_depts d On u.idDept = d.idDept" &
                $" WHERE ({WHERE_Tree}) AND u.enabled = True" &
            " ORDER by u.Name_last, u.Name_First,u.Iduser"
            Dim DT = mysql.FillDT(qry)
            DT.Columns.Add(New DataColumn() With {.ColumnName = "Ultima Azione"})
            DT.Columns.Add(New DataColumn() With {.ColumnName = "Ora Azione"})
            DT.Columns.Add(New DataColumn() With {.ColumnName = "Dispositivo"})

            Dim where As String = ""
            ' Every work code with ValidForService False is excluded: codes 5 and 9 give " AND
            ' (logCode <> 5 AND logCode <> 9)". With none, no clause is added.
            For Each w As TS_WorkCode In APP.GetWorkcodes
                If w.ValidForService = False Then
                    If where = "" Then
                        where = $"logCode <> {w.Number}"
                    Else
                        where += " AND " & $"logCode <> {w.Number}"
                    End If
                End If
            Next
            If where <> "" Then where = $" AND ({where})"

            For Each r As DataRow In DT.Rows
                Dim str As String = ""
                ' Rows without a user number are skipped and keep empty added columns.
                If IsNothing(r(0)) Or IsDBNull(r(0)) Then Continue For
                Dim id As Integer = r(0)
                ' Takes only the newest valid record, matched against the requested date.
                Dim DT_rec As DataTable =
                    mysql.FillDT($"Select r.logAction, r.LogTime, r.LogMode, r.deviceNum, d.devName " &
                           $"FROM ts_records r LEFT JOIN ts_devices d On r.deviceNum = d.devNum " &
                           $"WHERE Date(logTime) = @day And valid = True And IdUser = @id {where} " &
                           $"ORDER BY LogTime DESC LIMIT 1", D1.Date, id)

                ' The query returns at most one row. Columns 4, 5 and 6 are the Ultima Azione, Ora
                ' Azione and Dispositivo columns added above.
                For Each row In DT_rec.Rows
                    r.SetField(4, If(String.IsNullOrEmpty(row.Item(0).ToString), "", row.Item(0).ToString))
                    r.SetField(5, If(String.IsNullOrEmpty(row.Item(1).ToString), "", row.Item(1).ToString))
                    Dim Dvc_Name As String = ""
                    ' Empty mode or device number becomes 0.
                    Dim DeviceMode As TS_RecordMode = CInt(If(String.IsNullOrEmpty(row.Item(2).ToString), 0, row.Item(2).ToString))
                    Dim DeviceNum As Integer = CInt(If(String.IsNullOrEmpty(row.Item(3).ToString), 0, row.Item(3).ToString))
                    Dim DeviceName As String = If(String.IsNullOrEmpty(row.Item(4).ToString), "", row.Item(4).ToString)

                    ' Cloud records show "[Cloud]". Otherwise a positive device number shows "name
                    ' [num]", trimmed, so an empty name with device 4 gives "[4]". Anything else
                    ' shows "n/a".
                    If DeviceMode = TS_RecordMode.Cloud Then
                        Dvc_Name = "[Cloud]"
                    Else
                        If DeviceNum > 0 Then
                            Dvc_Name = Trim($"{DeviceName} [{DeviceNum}]")
                        Else
                            Dvc_Name = "n/a"
                        End If

                    End If
                    r.SetField(6, Dvc_Name)
                Next


                ' Action "0" becomes Entrata and "1" Uscita. Any other value, including the empty
                ' one left when the user has no record that day, becomes "/".
                Select Case r(4).ToString
                    Case "0"
                        str = "Entrata"
                    Case "1"
                        str = "Uscita"
                    Case Else
                        str = "/"
                End Select
                r.SetField(4, str)
            Next

            Me.Cursor = Cursors.Default

            ExportDataFromDataTable(DT, "")

        Catch ex As Exception
            ' Logs the error, restores the cursor and shows the message with its stack trace.
            ' Nothing is exported.
            tsglobal.WriteLog("Ex:" & ex.Message, False)
            Me.Cursor = Cursors.Default
            MessageBox.Show($"{ex.Message}{common.NL}{ex.StackTrace}")
        End Try

    End Sub

End Class
