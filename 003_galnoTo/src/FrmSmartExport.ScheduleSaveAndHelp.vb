' Edits scheduled exports on the form. Selecting a row in lv_schedule loads that schedule by id,
' and popola_schedule copies its fields into the editor controls and keeps the object in
' pa_schedule_combi.Tag. Save writes the controls back into that same object, checks its name and
' schema, saves it over a new MySQL connection and rebuilds the schedule tab. Delete asks for
' confirmation and then also rebuilds the tab. Every edit in the editor calls save_undo_ON, and
' the Help region opens the online manual or the modules page.
Imports System.Web
Imports ToolKit
Imports tscore

Partial Public Class FrmSmartExport
    Inherits System.Windows.Forms.Form

#Region "Dichiarazioni"

#End Region

#Region "Schedulazione"

    ''' <summary>
    ''' When no schedule is passed, an empty SmartExport_Schedule fills the editor. A schedule whose
    ''' id is 0 gets the "new" title, has the delete button and last-log panel hidden, and keeps
    ''' undo enabled.
    ''' </summary>
    Private Sub popola_schedule(ByRef cn As MySql.Data.MySqlClient.MySqlConnection, Optional sched As SmartExport_Schedule = Nothing)

        If sched Is Nothing Then sched = New SmartExport_Schedule

        tb_schedule_name.Text = sched.name
        chb_schedule_state.Checked = sched.state
        Popola_TabSchedule_ComboTemplates(cn, sched.SE_id)

        popola_comboReparti(cb_schedule_dept, sched.Subject.id)
        SelectComboValue(cb_schedule_period, CInt(sched.export_period))
        SelectComboValue(cb_schedule_when, CInt(sched.export_when))
        ' The handlers are detached so that setting the radio pair below does not run
        ' rb_schedule_when_CheckedChanged. They are reattached right after.
        RemoveHandler rb_schedule_when_asap.CheckedChanged, AddressOf rb_schedule_when_CheckedChanged
        RemoveHandler rb_schedule_when_specify.CheckedChanged, AddressOf rb_schedule_when_CheckedChanged
        ' ASAP is checked exactly when export_when_specific has no value, and "specify" otherwise.
        rb_schedule_when_asap.Checked = Not sched.export_when_specific.HasValue
        rb_schedule_when_specify.Checked = sched.export_when_specific.HasValue
        AddHandler rb_schedule_when_asap.CheckedChanged, AddressOf rb_schedule_when_CheckedChanged
        AddHandler rb_schedule_when_specify.CheckedChanged, AddressOf rb_schedule_when_CheckedChanged
        init_flp_schedule_when(sched.export_when, sched)

        ' With the abilitazione timing selected, the ASAP option cannot be picked.
        rb_schedule_when_asap.Enabled = Not (cb_schedule_when.SelectedItem.value = SmartExport_Schedule.quando_esportare.abilitazione)

        pa_schedule_lastlog.Visible = sched.id > 0
        If sched.id = 0 Then
            la_schedule_title.Text = "Nuova Esportazione Schedulata"
        Else
            la_schedule_title.Text = "Modifica Esportazione Schedulata"
            ' The last run is shown day-first with seconds, or as "/" when the schedule has never
            ' run.
            la_schedule_lastlog.Text = If(IsNothing(sched.last_execution), "/", sched.last_execution.Value.ToString("dd/MM/yyyy HH:mm:ss"))
        End If


        ' Save and delete both read this Tag object, so save changes this same instance.
        pa_schedule_combi.Tag = sched
        pa_schedule_combi.Visible = True
        bu_schedule_del.Visible = sched.id > 0
        ' These settings come last because filling the controls above raises change events that
        ' call save_undo_ON. The final button states override whatever those calls set.
        bu_schedule_save.Enabled = False
        bu_schedule_undo.Enabled = (sched.id = 0)

    End Sub

    ''' <summary>
    ''' Each list item's Name holds the schedule id. With exactly one selected row, that schedule is
    ''' loaded and shown; any other count hides the editor and the delete button.
    ''' </summary>
    Private Sub lv_schedule_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lv_schedule.SelectedIndexChanged

        If lv_schedule.SelectedItems.Count = 1 Then

            Dim id = CInt(lv_schedule.SelectedItems(0).Name)

            ' The connection is used only while popola_schedule fills the template combo. The
            ' schedule itself is loaded without it.
            Using cn As MySql.Data.MySqlClient.MySqlConnection = mysql.NewCN(False)
                Dim sched As New SmartExport_Schedule
                sched.Load(id)
                popola_schedule(cn, sched)
            End Using

        Else
            pa_schedule_combi.Visible = False
            bu_schedule_del.Visible = False

        End If

    End Sub

    ''' <summary>
    ''' All controls are copied into the Tag object before validation runs, so a rejected save still
    ''' leaves the in-memory object changed.
    ''' </summary>
    Private Sub bu_schedule_save_Click(sender As Object, e As EventArgs) Handles bu_schedule_save.Click

        Dim sche As SmartExport_Schedule = pa_schedule_combi.Tag

        With sche
            .name = tb_schedule_name.Text.Trim()
            .state = chb_schedule_state.Checked
            .SE_id = cb_schedule_schema.SelectedItem.value
            .Subject = New TS_Department(CStr(cb_schedule_dept.SelectedItem.value), Nothing)
            .export_period = CType(cb_schedule_period.SelectedItem.value, SmartExport_Schedule.periodo_da_esportare)

            .export_when = CType(cb_schedule_when.SelectedItem.value, SmartExport_Schedule.quando_esportare)
            .export_when_specific_dow = cb_schedule_when_dayofweek.SelectedItem.value

            ' ASAP clears the specific time. Otherwise the time is built from the pickers.
            If rb_schedule_when_asap.Checked Then
                .export_when_specific = Nothing
            Else

                Dim dt, tm As Date
                dt = dtp_schedule_when_date.Value
                tm = dtp_schedule_when_time.Value

                If .export_when = SmartExport_Schedule.quando_esportare.abilitazione Then
                    ' The date comes from the date picker, and only hour and minute come from the
                    ' time picker. For example, 05/03 with 14:45:20 gives 05/03 14:45:00.
                    .export_when_specific = dt.Date.AddHours(tm.Hour).AddMinutes(tm.Minute)
                Else
                    ' Other timings use only the day number, in the current month and year, or in
                    ' the next month when this one is too short for it (that one has 31 days). For
                    ' example, day 12 with time 08:30 gives the 12th of this month at 08:30:00.
                    Dim MonthStart As Date = New Date(Today.Year, Today.Month, 1)
                    If nud_schedule_when_day_num.Value > Date.DaysInMonth(Today.Year, Today.Month) Then MonthStart = MonthStart.AddMonths(1)
                    .export_when_specific = New Date(MonthStart.Year, MonthStart.Month, nud_schedule_when_day_num.Value, tm.Hour, tm.Minute, 0)
                End If
            End If

        End With

        If sche.name.Length = 0 Then
            MessageBox.Show("Nessun nome impostato per questa schedulazione", "Attenzione!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            tb_schedule_name.SelectAll()
            tb_schedule_name.Focus()
            Exit Sub
        End If

        ' An SE_id of 0 means no schema was chosen.
        If sche.SE_id = 0 Then
            MessageBox.Show("Nessuno schema impostato per questa schedulazione", "Attenzione!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            cb_schedule_schema.Focus()
            Exit Sub
        End If

        Using cn As MySql.Data.MySqlClient.MySqlConnection = mysql.NewCN(False)

            ' The tab is rebuilt, with the saved schedule's id, only when save returns True.
            If sche.save(cn) Then
                Popola_TabSchedule(cn, sche.id)
            End If

        End Using

    End Sub

    Private Sub bu_schedule_undo_Click(sender As Object, e As EventArgs) Handles bu_schedule_undo.Click

        ' Undo rebuilds the tab with 0 through the overload that takes no connection.
        Popola_TabSchedule(0)

    End Sub

    ' ValueChanged for the pickers, as Mono's DateTimePicker raises no TextChanged when a date or time is changed.
    Private Sub schedule_TextChanged(sender As Object, e As EventArgs) Handles tb_schedule_name.TextChanged, dtp_schedule_when_date.ValueChanged, dtp_schedule_when_time.ValueChanged
        save_undo_ON()
    End Sub

    Private Sub nud_schedule_when_ValueChanged(sender As Object, e As EventArgs) Handles nud_schedule_when_day_num.ValueChanged
        save_undo_ON()
    End Sub

    ''' <summary>
    ''' Any change to these combos enables the save and undo state.
    ''' </summary>
    Private Sub cb_schedule_SelectedIndexChanged(sender As Object, e As EventArgs) Handles _
        cb_schedule_when.SelectedIndexChanged,
        cb_schedule_schema.SelectedIndexChanged,
        cb_schedule_period.SelectedIndexChanged,
        cb_schedule_dept.SelectedIndexChanged,
        cb_schedule_when_dayofweek.SelectedIndexChanged
        save_undo_ON()
    End Sub

    Private Sub bu_schedule_del_Click(sender As Object, e As EventArgs) Handles bu_schedule_del.Click

        Dim sche As SmartExport_Schedule = pa_schedule_combi.Tag

        ' Any answer other than No deletes. Each {0} is NL, so the schedule name sits between
        ' blank lines.
        If MessageBox.Show(String.Format("Esportazione schedulata selezionata:{0}{0}{1}{0}{0}Eliminare?", NL, sche.name), "Conferma eliminazione", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> DialogResult.No Then
            Using cn As MySql.Data.MySqlClient.MySqlConnection = mysql.NewCN(False)
                sche.Delete(cn)
                Popola_TabSchedule(cn, 0)
            End Using
        End If

    End Sub


#End Region

#Region "Help"

    Private Sub bu_se_help_Click(sender As Object, e As EventArgs) Handles bu_se_help.Click

        Try
            ' Process.Start on a URL opens it in the default browser. Any exception shows a
            ' message naming the site instead.
            Process.Start("https://manual.example/TimeStudio/manual/modulo-smart-export/")
        Catch ex As Exception
            MessageBox.Show(String.Format("Aperta del manuale online fallita{0}Visitare il sito 'manual.example' per consultare la guida il linea di lanneVex Time Studio", NL), "Apertura hyperlink fallita", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Sub

    Private Sub linkSEPro_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles linkSEPro.LinkClicked
        ' The link goes to the modules view through mdlCommon.QuickGoToModules.
        mdlCommon.QuickGoToModules()
    End Sub

#End Region

End Class
