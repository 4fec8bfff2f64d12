' Drives the shift-plan and absence tabs of the user/department form, plus a user export and a
' transfer dialog, always working on the entity held in SEL. On the plan tab, the year label
' lTurnoAnno is the single trigger for reloading: the minus and plus buttons only edit its text,
' and its TextChanged handler calls prepara_pPlan. Cells of lPlan carry SpecialArgs in their
' subitem Tag, which the mouse handlers read to open frmPlan or refresh a hover popup.
' LastHoverItem and LastDaysOff persist between mouse moves. On the absence tab, pSelAssenza.Tag
' holds the record being edited: the new button and list selection fill it, and save writes it
' back. popola_tabUtente_calendario dispatches on the selected tab and runs again on every tab
' change.
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports MySql.Data.MySqlClient
Imports ToolKit.Controls
Imports ToolKit.extensions
Imports tscore
Imports tscore.mdlComune

Partial Public Class frmUserDept
    Inherits System.Windows.Forms.Form

#Region "tab_plan"
    ''' <summary>
    ''' Exports every user of the selected department and of all departments below it. The tree is
    ''' filled from a copy of the selection, so the copy, not SEL itself, becomes the root.
    ''' </summary>
    Private Sub rep_esporta_utenti_Click(sender As Object, e As EventArgs) Handles rep_esporta_utenti.Click
        Dim Tree As New DepartmentTree(False)
        Dim tt As tscore.TS_Department = SEL
        Dim start As TS_Department = New TS_Department(tt.IdDept, tt.DeptName, tt.IdUpDept)
        Tree.FillTree(start, FillDirection.FillChilds, True)
        Dim q As String = "Select idUser As Numero, name_last As Cognome, name_first As Nome, deptName As Reparto, Username, Card, Pwd, Email,
                               Tel1, Tel2, Sex As Sesso, Nation As Nazionalita, bDay As DataNascita, isAdmin As Privilegi, enabled As Stato
                                FROM ts_users INNER JOIN ts_depts On ts_users.idDept = ts_depts.idDept WHERE "

        ' Each visited department appends one OR term. For departments 4 and 7 the clause becomes
        ' "ts_users.idDept =4 or ts_users.idDept =7 or ", and the step below trims the tail.
        For Each node In Tree.TopNodes
            node.RecurseDown(Sub(tnode)
                                 q &= $"ts_users.idDept ={tnode.IdDept} or "
                             End Sub)
        Next

        ' Drops the "or " left by the last term so the WHERE clause ends on a complete condition
        ' before ORDER BY is appended.
        If q.Substring(q.Length - 3, 3) = "or " Then q = q.Remove(q.Length - 3, 3)

        q &= " Order by Name_last, Name_First,Iduser"


        ' Builds the export name by removing whitespace, backslashes, dots, commas and slashes
        ' from the full name, then appending a yyyy-MM-dd_HHmmss timestamp. "Ufficio A/B" becomes
        ' "UfficioAB_" followed by that timestamp.
        Dim s As String = $"{System.Text.RegularExpressions.Regex.Replace(SEL.FullName, "\s+|[\\.,\/]", "").Trim}_{Now.ToString("yyyy-MM-dd_HHmmss")}"


        ' The query is only run here, when FillDT fills the table that is handed to the exporter
        ' together with the built name.
        Call tscore.mdlComune.ExportDataFromDataTable(ToolKit.mysql.FillDT(q), s)
    End Sub
    ''' <summary>
    ''' The selected tree node's Name is passed as idRep. Any exception, including one raised when
    ''' no node is selected, ends in a message box instead of propagating.
    ''' </summary>
    Private Sub rep_trasferisci_Click(sender As Object, e As EventArgs) Handles rep_trasferisci.Click
        Try
            Using fTransferUsers As New frmRep_trasfUtenti With {
                    .idRep = tUtenti.SelectedNode.Name
                }
                ' An OK result means users may have moved, so the user list is refreshed by
                ' clicking the refresh button programmatically.
                If fTransferUsers.ShowDialog = Windows.Forms.DialogResult.OK Then UserRefresh.PerformClick()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Oops!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Decrements only while the year is above 2000, so 2000 is the lowest reachable year. The new
    ''' text then triggers the reload through lTurnoAnno_TextChanged.
    ''' </summary>
    Private Sub turno_meno_Click(sender As Object, e As EventArgs) Handles turno_meno.Click
        If pPlan.Visible Then
            If IsNumeric(lTurnoAnno.Text) Then
                If CInt(lTurnoAnno.Text) > 2000 Then lTurnoAnno.Text = CInt(lTurnoAnno.Text) - 1
            End If
        End If
    End Sub
    ''' <summary>
    ''' Increments only while the year is below 3000, so 3000 is the highest reachable year; the
    ''' reload again happens in the TextChanged handler.
    ''' </summary>
    Private Sub turno_piu_Click(sender As Object, e As EventArgs) Handles turno_piu.Click
        If pPlan.Visible Then
            If IsNumeric(lTurnoAnno.Text) Then
                If CInt(lTurnoAnno.Text) < 3000 Then lTurnoAnno.Text = CInt(lTurnoAnno.Text) + 1
            End If
        End If
    End Sub
    ''' <summary>
    ''' Every numeric change of the year label reloads the plan, but only while the plan panel is
    ''' shown.
    ''' </summary>
    Private Sub lTurnoAnno_TextChanged(sender As Object, e As EventArgs) Handles lTurnoAnno.TextChanged
        If pPlan.Visible Then
            If IsNumeric(lTurnoAnno.Text) Then prepara_pPlan(lTurnoAnno.Text)
        End If
    End Sub
    ''' <summary>
    ''' Requires administrator privilege. A new plan is created for the entity tagged on the
    ''' selected tree node.
    ''' </summary>
    Private Sub cal_NewPlan_Click(sender As Object, e As EventArgs) Handles cal_NewPlan.Click
        If tscore.mdlComune.CheckPrivilegi(profile_level.AMMINISTRATORE, True) Then
            Using f As New frmPlan
                f.ISel = tUtenti.SelectedNode.Tag
                f.SelectedName = Me.SEL.FullName
                If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' Stays 0 when the plan panel is hidden or the year text is not numeric; in
                    ' that case prepara_pPlan receives 0.
                    Dim ReloadYear As Integer = 0
                    If pPlan.Visible Then
                        If IsNumeric(lTurnoAnno.Text) Then ReloadYear = CInt(lTurnoAnno.Text)
                    End If
                    prepara_pPlan(ReloadYear)
                End If

            End Using
        End If
    End Sub
    ''' <summary>
    ''' Only cells whose subitem Tag is a SpecialArgs respond. A left click opens the plan and a
    ''' right click goes to OpenLPlanContextMenu.
    ''' </summary>
    Private Sub lPlan_MouseDown(sender As Object, e As MouseEventArgs) Handles lPlan.MouseDown
        Dim hit_info As ListViewHitTestInfo = lPlan.HitTest(e.X, e.Y)
        If hit_info.SubItem Is Nothing Then Exit Sub
        If hit_info.SubItem.Tag Is Nothing Then Exit Sub
        If Not TypeOf hit_info.SubItem.Tag Is SpecialArgs Then Exit Sub
        If e.Button = MouseButtons.Left Then
            OpenSelectedPlan(hit_info)
        ElseIf e.Button = MouseButtons.Right Then
            OpenLPlanContextMenu(hit_info)
        End If

    End Sub

    ''' <summary>
    ''' Repeats the null checks because it can be called on its own. It requires administrator
    ''' privilege and a cell that contains a calendar.
    ''' </summary>
    Private Sub OpenSelectedPlan(hit_info As ListViewHitTestInfo)
        If IsNothing(hit_info.SubItem) Then Exit Sub
        If IsNothing(hit_info.SubItem.Tag) Then Exit Sub
        If Not tscore.mdlComune.CheckPrivilegi(profile_level.AMMINISTRATORE, True) Then Exit Sub
        Dim s_t As SpecialArgs = DirectCast(hit_info.SubItem.Tag, SpecialArgs)
        If Not s_t.conitains_calendar Then Exit Sub
        ' Cells whose owner differs from the selected entity in id or type are not opened here, so
        ' only the entity's own plans can be edited.
        If ((s_t.selected_UserDept.id <> s_t.UserDept.id) Or (s_t.selected_UserDept.type <> s_t.UserDept.type)) Then Exit Sub
        ' The cell's background colour is passed as SelectedColor, together with the schedule id
        ' of the clicked cell.
        Using fPlan As New frmPlan With {.ISel = s_t.UserDept, .SelectedName = Me.SEL.FullName, .idPlan = s_t.idSchedule, .SelectedColor = hit_info.SubItem.BackColor}
            If fPlan.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim ReloadYear As Integer = 0
                If pPlan.Visible Then
                    If IsNumeric(lTurnoAnno.Text) Then ReloadYear = CInt(lTurnoAnno.Text)
                End If
                ' After a confirmed edit, the same year reload rule used by cal_NewPlan_Click
                ' applies.
                prepara_pPlan(ReloadYear)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Rebuilds lPlan's context menu with one "Cambiare Calendario" entry per timetable row. Each
    ''' entry's Tag holds that row's idTime.
    ''' </summary>
    Private Sub LoadLPlanContextMenu()
        lPlan.ContextMenuStrip = New ContextMenuStrip
        Dim menu_tipo As New ToolStripMenuItem("Cambiare Calendario")
        Dim q_all_calendars As DataTable = ToolKit.mysql.FillDT("SELECT idtime,timename From TS_timetables")
        For Each row As DataRow In q_all_calendars.Rows
            Dim single_item As New ToolStripMenuItem(row.Item("TimeName").ToString)
            single_item.Tag = row.Field(Of Integer)("idTime")
            menu_tipo.DropDownItems.Add(single_item)
        Next
        lPlan.ContextMenuStrip.Items.Add(menu_tipo)
        AddHandler lPlan.ContextMenuStrip.Closed, New ToolStripDropDownClosedEventHandler(
            Sub(sender As Object, e As ToolStripDropDownClosedEventArgs)

            End Sub)
    End Sub

    Private Sub OpenLPlanContextMenu(hit_info As ListViewHitTestInfo)

    End Sub

    ''' <summary>
    ''' Converts the current screen cursor position into client coordinates of the control that
    ''' opened the menu, then hit-tests lPlan there. When nothing is hit, the menu opening is
    ''' cancelled.
    ''' </summary>
    Private Sub cm_plan_Opening(sender As Object, e As CancelEventArgs)
        Dim senderControl As ContextMenuStrip = DirectCast(sender, ContextMenuStrip)
        If senderControl IsNot Nothing Then
            Dim controlLocation = Cursor.Position
            Dim relativeControlLocation = senderControl.SourceControl.PointToClient(controlLocation)
            Dim current_hit As ListViewHitTestInfo = lPlan.HitTest(relativeControlLocation.X, relativeControlLocation.Y)
            If Not current_hit Is Nothing Then
                Dim s As Object = current_hit.SubItem.Tag

            Else
                e.Cancel = True
            End If
        Else
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' The info popup follows the cursor at a 10-pixel offset on each move. Its content is rebuilt
    ''' only when the hovered cell really changes.
    ''' </summary>
    Private Sub lPlan_MouseMove(sender As Object, e As MouseEventArgs) Handles lPlan.MouseMove
        Dim mouse_cursor As Cursor = System.Windows.Forms.Cursors.Default
        PopUpCalendarInfo.Location = New Point(System.Windows.Forms.Cursor.Position.X + 10, System.Windows.Forms.Cursor.Position.Y + 10)
        Dim hit_info As ListViewHitTestInfo = Me.lPlan.HitTest(e.X, e.Y)

        If Not IsNothing(hit_info.SubItem) AndAlso Not IsNothing(hit_info.SubItem.Tag) AndAlso TypeOf hit_info.SubItem.Tag Is SpecialArgs Then
            ' Hovering the very same SpecialArgs object again jumps past everything below,
            ' including the cursor assignment, so the cursor and popup stay as they were.
            If Not IsNothing(LastHoverItem) Then If hit_info.SubItem.Tag Is LastHoverItem Then GoTo _EXIT

            Dim tmp_spAr As SpecialArgs = hit_info.SubItem.Tag

            ' The hand cursor marks cells that have calendars and belong to the selected entity,
            ' which is the same condition OpenSelectedPlan uses to allow opening. Every other
            ' tagged cell shows the No cursor.
            If tmp_spAr.Calendars IsNot Nothing AndAlso Not ((tmp_spAr.selected_UserDept.id <> tmp_spAr.UserDept.id) Or (tmp_spAr.selected_UserDept.type <> tmp_spAr.UserDept.type)) Then
                mouse_cursor = System.Windows.Forms.Cursors.Hand
            Else
                mouse_cursor = System.Windows.Forms.Cursors.No
            End If
            Dim i As Integer = 0
            Dim IsSame As Boolean = True

            ' Compares this cell's absences with the snapshot from the previous hover. Absences
            ' missing from the cell match only an empty snapshot. Lists of equal length are
            ' compared position by position on code, reason, subject id and type, and length in
            ' minutes. Lists of different length never match. An empty but present list against an
            ' empty snapshot stays equal.
            If tmp_spAr.DaysOff Is Nothing AndAlso LastDaysOff.Count = 0 Then
                IsSame = True
            ElseIf tmp_spAr.DaysOff Is Nothing AndAlso LastDaysOff.Count <> 0 Then
                IsSame = False
            ElseIf tmp_spAr.DaysOff IsNot Nothing AndAlso tmp_spAr.DaysOff.Count = LastDaysOff.Count Then
                For Each el In LastDaysOff
                    If tmp_spAr.DaysOff(i).exCode <> el.exCode Then IsSame = False : Exit For
                    If tmp_spAr.DaysOff(i).exWhy <> el.exWhy Then IsSame = False : Exit For
                    If tmp_spAr.DaysOff(i).Subject.id <> el.Subject.id Or tmp_spAr.DaysOff(i).Subject.type <> el.Subject.type Then IsSame = False : Exit For
                    If tmp_spAr.DaysOff(i).LengthAsMinutes <> el.LengthAsMinutes Then IsSame = False : Exit For
                    i += 1
                Next
            ElseIf tmp_spAr.DaysOff IsNot Nothing AndAlso tmp_spAr.DaysOff.Count <> LastDaysOff.Count Then
                IsSame = False
            End If

            ' The snapshot is cleared here and refilled from the new cell further down, so it
            ' always reflects the last hovered cell.
            LastDaysOff.Clear()


            ' The popup is redrawn on the first hover, or when the schedule id or the absence list
            ' differs from the previous cell. A cell with identical content reuses the current
            ' popup.
            If (IsNothing(LastHoverItem)) Then
                CalPopUp_ShowPopup(hit_info)
            Else
                If LastHoverItem.idSchedule <> tmp_spAr.idSchedule OrElse IsSame = False Then
                    CalPopUp_ShowPopup(hit_info)
                End If
            End If
            LastHoverItem = hit_info.SubItem.Tag
            If LastHoverItem.DaysOff IsNot Nothing AndAlso LastHoverItem.DaysOff.Count > 0 Then LastDaysOff.AddRange(LastHoverItem.DaysOff)
            PopUpCalendarInfo.Visible = True
        Else
            ' Leaving the tagged cells resets the hover state, so re-entering any cell redraws the
            ' popup.
            LastHoverItem = Nothing
            LastDaysOff.Clear()
            PopUpCalendarInfo.Visible = False
        End If
        lPlan.Cursor = mouse_cursor
_EXIT:
    End Sub

#End Region

#Region "tab_absence"
    ''' <summary>
    ''' Empties the reason combo and the reason and code boxes, then lists every absence reason
    ''' sorted by exWhy. Each item carries exWhy as its text and id as its value. The connection is
    ''' closed when the Using block ends.
    ''' </summary>
    Friend Sub popolaCausaliEx()
        txAssenza_motivo.Items.Clear()
        txAssenza_motivo.Text = ""
        txAssenza_code.Text = ""
        Using MyConnection As New MySqlConnection(ToolKit.mysql.ConnectionString)
            Dim idCausali As MySqlDataReader = ToolKit.mysql.Reader("SELECT * FROM ts_schedules_ex_list ORDER BY exWhy", MyConnection)
            While idCausali.Read

                Dim cItem As New tscore.mdlComune.ComboElement
                cItem.text = idCausali.Item("exWhy")
                cItem.Value = CInt(idCausali.Item("id"))
                txAssenza_motivo.Items.Add(cItem)
            End While
        End Using
    End Sub
    ''' <summary>
    ''' After the reason list dialog closes, the combo is reloaded so edits appear. This also clears
    ''' the reason and code currently typed.
    ''' </summary>
    Private Sub GestCausali_Click(sender As Object, e As EventArgs) Handles GestCausali.Click
        mdlCommon.frmAssenze_list1 = New frmAssenze_list()
        mdlCommon.frmAssenze_list1.ShowDialog()
        popolaCausaliEx()
    End Sub
    ''' <summary>
    ''' Choosing a reason fills the code box with that reason's exCode, looked up by the item's id.
    ''' Any error is swallowed and the code box is left as it was.
    ''' </summary>
    Private Sub txAssenza_motivo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txAssenza_motivo.SelectedIndexChanged
        If pSelAssenza.Visible Then
            If Trim(txAssenza_motivo.Text.Length) > 0 Then
                Try
                    Dim idMotivo As Integer = 0
                    If IsNumeric(txAssenza_motivo.SelectedItem.value) = True Then
                        idMotivo = txAssenza_motivo.SelectedItem.value
                        Using MyConnection As New MySqlConnection(ToolKit.mysql.ConnectionString)
                            Dim Sql As MySqlDataReader = ToolKit.mysql.Reader("SELECT exCode FROM Ts_Schedules_ex_list WHERE id = " & idMotivo, MyConnection)
                            If Sql.IsValid() Then
                                Sql.Read()
                                txAssenza_code.Text = Sql.Item("exCode").ToString
                            End If
                        End Using
                    End If
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' The end date is the start plus the duration minus one day: starting on day 10 for 3 days
    ''' gives day 12.
    ''' </summary>
    Private Sub dAssenza_inizio_ValueChanged(sender As Object, e As EventArgs) Handles nAssenza_durata.ValueChanged, dAssenza_inizio.ValueChanged
        lAssenza_fine.Text = "Fine:    " & Format(dAssenza_inizio.Value.Date.AddDays(nAssenza_durata.Value - 1), "dd/MM/yyyy")
    End Sub
    Private Sub dAssenza_inzio_Textchanged(sender As Object, e As EventArgs) Handles dAssenza_inizio.TextChanged
        If pSelAssenza.Visible Then If Not Assenza_save.Enabled Then Assenza_save.Enabled = True
    End Sub
    ''' <summary>
    ''' Locks the list and its buttons, then resets the editor to today, one whole day, and a
    ''' 60-minute default in the disabled minutes spinner.
    ''' </summary>
    Private Sub Assenze_new_Click(sender As Object, e As EventArgs) Handles Assenze_new.Click
        Assenze_del.Enabled = False
        Assenze_new.Enabled = False
        lAssenze.Enabled = False

        dAssenza_inizio.Value = Today.Date
        nAssenza_durata.Value = 1
        rAssenza_allDay.Checked = True
        nAssenza_durata_ore.Value = 60
        nAssenza_durata_ore.Enabled = False

        popolaCausaliEx()
        Assenza_undo.Enabled = True
        ' Disabled after the defaults are set, because setting them fires the change handlers that
        ' enable save while the panel is visible.
        Assenza_save.Enabled = False
        Assenza_save.Text = "Registra"
        ' A fresh record with idEx 0 tells Assenza_save_Click that this is a new absence.
        pSelAssenza.Tag = New mdlData.UserSchedulesEx_Record
        pSelAssenza.Visible = True
        txAssenza_motivo.Focus()
    End Sub
    Private Sub rAssenza_n_ore_CheckedChanged(sender As Object, e As EventArgs) Handles rAssenza_n_ore.CheckedChanged
        If pSelAssenza.Visible Then
            nAssenza_durata_ore.Enabled = rAssenza_n_ore.Checked
            If Not Assenza_save.Enabled Then Assenza_save.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Restores the list and reruns PopolaPannelloAssenza. Because the list is re-enabled first, a
    ''' single selected editable item reopens in the editor.
    ''' </summary>
    Private Sub Assenza_undo_Click(sender As Object, e As EventArgs) Handles Assenza_undo.Click
        lAssenze.Enabled = True
        lAssenze.Visible = True
        Assenze_new.Enabled = True
        pSelAssenza.Visible = False
        PopolaPannelloAssenza()
    End Sub
    Private Sub Assenza_New_Changed(sender As Object, e As EventArgs) Handles nAssenza_durata.ValueChanged, txAssenza_code.TextChanged, nAssenza_durata_ore.ValueChanged, txAssenza_motivo.TextChanged
        If pSelAssenza.Visible Then If Not Assenza_save.Enabled Then Assenza_save.Enabled = True
    End Sub
    ''' <summary>
    ''' A reason is mandatory. Empty or blank text stops the save and puts focus back on the reason
    ''' field.
    ''' </summary>
    Private Sub Assenza_save_Click(sender As Object, e As EventArgs) Handles Assenza_save.Click
        txAssenza_motivo.Text = Trim(txAssenza_motivo.Text)
        txAssenza_code.Text = Trim(txAssenza_code.Text)
        If txAssenza_motivo.Text.Length = 0 Then
            MessageBox.Show("Digitare la Descrizione per l'assenza giustificata, o selezionarla dall'elenco", "Manca qualcosa..", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txAssenza_motivo.Focus()
            Return
        End If

        Dim Edited_record As mdlData.UserSchedulesEx_Record = DirectCast(pSelAssenza.Tag, mdlData.UserSchedulesEx_Record)
        ' Only new records (idEx 0) take the currently selected entity as subject; existing
        ' records keep their owner.
        If Edited_record.idEx = 0 Then
            Edited_record.subject = DirectCast(Me.SEL, IUserDept)
        End If

        With Edited_record
            .exWhy = txAssenza_motivo.Text
            .exCode = txAssenza_code.Text
            .exLen_time = 0
            ' The minutes value is stored only for partial absences. -1 marks a whole-day absence,
            ' which PopolaPannelloAssenza reads back to choose the radio button.
            If rAssenza_n_ore.Checked Then .exLen_time = nAssenza_durata_ore.Value Else .exLen_time = -1
            .exLen_days = nAssenza_durata.Value
            .dayStart = dAssenza_inizio.Value.Date
        End With

        ' The calendar tab is reloaded only when Save reports success.
        If Edited_record.Save Then popola_tabUtente_calendario(SEL)
    End Sub
    Private Sub lAssenze_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lAssenze.SelectedIndexChanged
        PopolaPannelloAssenza()
    End Sub
    ''' <summary>
    ''' Handles three cases. Items listed as not editable show which department holds them and
    ''' cannot be deleted. A single item in an enabled list is loaded into the editor. Anything else
    ''' hides the editor. Fewer or more than one selected item only hides the origin label.
    ''' </summary>
    Private Sub PopolaPannelloAssenza()
        Lb_InheritsFrom.Visible = False
        If Not lAssenze.SelectedItems.Count = 1 Then Exit Sub
        If ListViewItemsListOFNotEditableItems.Contains(CInt(lAssenze.SelectedItems(0).Name)) Then
            Dim Edited_record As mdlData.UserSchedulesEx_Record = DirectCast(lAssenze.SelectedItems(0).Tag, mdlData.UserSchedulesEx_Record)
            Assenze_del.Enabled = False
            Lb_InheritsFrom.Visible = True
            ' The origin department name is read by the subject id of the record stored in the
            ' item's Tag.
            Lb_InheritsFrom.Text = $"Registrata su: {ToolKit.mysql.Scalar("Select DeptName from Ts_depts where Iddept = " & Edited_record.subject.id)}"

            If pSelAssenza.Visible Then pSelAssenza.Visible = False

        ElseIf lAssenze.Enabled Then
            Assenze_del.Enabled = True
            pSelAssenza.Tag = lAssenze.SelectedItems(0).Tag
            Dim Edited_record As mdlData.UserSchedulesEx_Record = DirectCast(pSelAssenza.Tag, mdlData.UserSchedulesEx_Record)
            popolaCausaliEx()

            txAssenza_motivo.Text = Edited_record.exWhy
            txAssenza_code.Text = Edited_record.exCode
            dAssenza_inizio.Value = Edited_record.dayStart.Date

            If Edited_record.exLen_time = -1 Then
                rAssenza_allDay.Checked = True
            Else
                rAssenza_n_ore.Checked = True
            End If
            nAssenza_durata_ore.Enabled = rAssenza_n_ore.Checked
            ' A whole-day record (-1) shows the 60-minute default, so the spinner never receives a
            ' negative value.
            nAssenza_durata_ore.Value = If(Edited_record.exLen_time < 0, 60, Edited_record.exLen_time)
            nAssenza_durata.Value = Edited_record.exLen_days

            Assenza_undo.Enabled = True
            ' Save starts disabled because filling the fields above fired the change handlers.
            ' Only a real user edit enables it afterwards.
            Assenza_save.Enabled = False
            Assenza_save.Text = "Applica"
            pSelAssenza.Visible = True
        Else
            If pSelAssenza.Visible Then pSelAssenza.Visible = False
            Assenze_del.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Enter in the reason or code box saves, but only when save is enabled.
    ''' </summary>
    Private Sub txAssenza_KeyDown(sender As Object, e As KeyEventArgs) Handles txAssenza_code.KeyDown, txAssenza_motivo.KeyDown
        If (e.KeyValue = Keys.Enter) AndAlso Assenza_save.Enabled Then Assenza_save.PerformClick()
    End Sub

#End Region

    ''' <summary>
    ''' The trial panel appears in demo mode, or when the planner is not started and Plus is on
    ''' trial. The off panel appears outside demo when the planner is inactive. The rest depends on
    ''' which calendar tab is selected.
    ''' </summary>
    Private Sub popola_tabUtente_calendario(ISel As IUserDept)
        pPlanner_trial.Visible = APP.Demo OrElse (Not APP.Mods.Planner.started AndAlso APP.Mods.Plus.OnTrial)
        pPlanner_off.Visible = Not APP.Demo And Not APP.Mods.Planner.Active
        Select Case tabCal.SelectedTab.Name
            Case tabCal_Turni.Name
                pPlan.Visible = False
                If APP.Mods.Planner.Active Or APP.Demo Then
                    Try
                        ' The plan panel becomes visible only when prepara_pPlan reports true. A
                        ' load error keeps it hidden and shows a message.
                        pPlan.Visible = prepara_pPlan(lTurnoAnno.Text.ToInt)
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, "Impossibile caricare la pianificazione", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
                lPlan.BackColor = Color.White
            Case tabCal_assenze.Name
                ' Only administrators see the absence commands. The editor and list start hidden
                ' or disabled until Prepara_TabCal_Assenze loads the data.
                pa_cal_absence_comandi.Visible = tscore.mdlComune.CheckPrivilegi(profile_level.AMMINISTRATORE, False)
                pSelAssenza.Visible = False
                Assenze_new.Enabled = False
                Assenze_del.Enabled = False
                lAssenze.Enabled = False

                If APP.Mods.Planner.Active Or APP.Demo Then
                    Try
                        Prepara_TabCal_Assenze()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, "Impossibile caricare le assenze registrate", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
        End Select



        ' Offers the TimePro trial only when its popup flag is set, the trial can start, the
        ' planner is inactive and demo mode is off. Answering Yes goes to the modules page.
        If APP.Mods.TimePro.trial_showPopup AndAlso Not APP.Demo AndAlso Not APP.Mods.Planner.Active AndAlso APP.Mods.TimePro.trial_startabile Then
            If New frmProvaModulo With {.trial_da_avviare = APP.Mods.TimePro, .title_to_show = "Modulo TimePro",
                                         .text_to_show = $"Grazie a TimePro potrai inserire orari di lavoro e registrare assenze per reparti o singoli utenti.{ToolKit.common.NL}{ToolKit.common.NL}Un calendario ben organizzato significa orari più precisi. Time Studio sarà in grado di calcolare per voi straordinari e assenze!",
                                         .pict_to_show = My.Resources.TimePlus_small}.ShowDialog = Windows.Forms.DialogResult.Yes Then QuickGoToModules()
        End If
    End Sub
    Private Sub tabCal_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabCal.SelectedIndexChanged
        popola_tabUtente_calendario(SEL)
    End Sub
    ''' <summary>
    ''' The CheckedChanged handler is detached while the checkbox is loaded from the user's
    ''' use_dept_abs rule, so this programmatic change does not run it. For departments, the
    ''' checkbox is hidden and left unchanged. The result comes from popola_lAssenze for SEL and the
    ''' year in La_abs_year.
    ''' </summary>
    Private Function Prepara_TabCal_Assenze()
        RemoveHandler Cb_user_abs_heritage.CheckedChanged, AddressOf Cb_user_abs_heritage_CheckedChanged
        If SEL.type = UserDeptType.user Then Cb_user_abs_heritage.Checked = DirectCast(SEL, TS_User).Rules.use_dept_abs
        Cb_user_abs_heritage.Visible = SEL.type = UserDeptType.user

        AddHandler Cb_user_abs_heritage.CheckedChanged, AddressOf Cb_user_abs_heritage_CheckedChanged
        absences_initialized = True
        Return popola_lAssenze(SEL, La_abs_year.Text.ToInt)
    End Function

End Class
