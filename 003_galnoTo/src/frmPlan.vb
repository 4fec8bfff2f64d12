' Edits one plan (a TS_Calendar) for the user or department in ISel: a caller sets idPlan (0 for a
' new plan), SelectedName and optionally SelectedColor, then shows the form as a dialog. Load
' fills the date, priority and alternate-week controls from the plan or from defaults, then fills
' the timetable combo from the ts_timetables table. Every edit routes through UpdateSaveButtonUI,
' which keeps Save disabled while no timetable is selected. Save copies the controls back into
' SelectedPlan and persists it. Delete removes it. The dialog result reports OK only after a save
' or delete has gone through.
Imports tscore
Imports ToolKit
Imports MySql.Data.MySqlClient

Public Class frmPlan
#Region "Variables"
    Public ISel As IUserDept = Nothing
    ''' <summary>
    ''' Zero means a new plan. Any other value is the id the existing plan is loaded from.
    ''' </summary>
    Friend idPlan As Integer = Nothing
    Friend SelectedPlan As TS_Calendar = Nothing  'da caricare qui, oppure  settempre dalla form chiamante inserendolo qui
    Friend SelectedTimeTable As TS_TimeTable = Nothing
    Public SelectedName As String = ""
    Friend TimeTables As New List(Of TS_TimeTable)
    Public SelectedColor As New System.Drawing.Color
    ''' <summary>
    ''' Copied into DialogResult when the form closes. It stays Cancel unless Save or Delete
    ''' succeeds, so closing any other way reports Cancel.
    ''' </summary>
    Private frmResult As DialogResult = DialogResult.Cancel
#End Region

    Private Sub frmPlan_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = APP.Icon
        Me.ApplyMouseDrag(pTutto, labTitolo, pPlanInfo, pValidita, pPriorita, pAlterna,
                          labPlanInfo_Priority, labPlanInfo_Val, PB_TimeTableColor)
        Try

            ' For shift-type subjects, a trailing bracketed part of the name is cut off, e.g.
            ' "Rossi [A]" becomes "Rossi", before it goes into the title.
            If ISel.type = UserDeptType.Turni AndAlso SelectedName.LastIndexOf("[") > -1 Then
                SelectedName = Trim(SelectedName.Substring(0, SelectedName.LastIndexOf("[")))
            End If
            If idPlan = 0 Then
                SelectedPlan = New TS_Calendar
                PB_TimeTableColor.Visible = False
                labTitolo.Text = "Nuova Pianificazione" + " per " + SelectedName.ToUpper
                ' The default period runs from day 1 of the current month to the last day of the
                ' month before the same month two years later. The end is built as day 1 of that
                ' month minus one day, so it always lands on a valid last day.
                dDal.Value = New Date(Today.Year, Today.Month, 1)
                Dim dfine As Date = New Date(Today.Year + 2, Today.Month, 1)
                dfine = dfine.AddDays(-1)
                dAl.Value = dfine
                cPriorita.SelectedIndex = 0
                ' New plans get no delete option: the button layout loses its second column here,
                ' and DelPlan stays hidden.
                TLP_Bottoni.ColumnStyles.RemoveAt(1)
                SavePlan.Enabled = False
            Else
                Me.Text = "Modifica Pianificazione"
                labTitolo.Text = "Modifica Pianificazione" + " per " + SelectedName.ToUpper
                ' An existing plan is loaded by its id. A caller-supplied colour wins over the
                ' plan's own colour, since the plan colour is used only when SelectedColor is
                ' still the empty default.
                SelectedPlan = New TS_Calendar(CStr(idPlan), Nothing)
                If SelectedColor = Nothing Then SelectedColor = SelectedPlan.Color
                PB_TimeTableColor.BackColor = SelectedColor
                dDal.Value = SelectedPlan.StartDate
                dAl.Value = SelectedPlan.EndDate
                cPriorita.SelectedIndex = SelectedPlan.Priority
                rSettAlterna.Checked = SelectedPlan.AlternateWeeks.Enabled
                nSettSi.Value = SelectedPlan.AlternateWeeks.WeekYes
                nSettNo.Value = SelectedPlan.AlternateWeeks.WeekNo
                DelPlan.Visible = True
                SavePlan.Enabled = False
            End If

            dDal.Enabled = True
            dAl.Enabled = True
            ' Setting the controls above raises their change handlers, but SelectedTimeTable is
            ' normally still Nothing then, so Save stays disabled until the user changes
            ' something. Only now is the plan's timetable preselected.
            LoadTimeTables(SelectedPlan.IdTime)
            SelectedTimeTable = CB_TimeTables.SelectedItem
        Catch ex As Exception
            MessageBox.Show("Problemi nel caricamento dei dati di pianificazione.", "Oops!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Forces the caller-visible result to frmResult however the form is closed, including the
    ''' title bar close box.
    ''' </summary>
    Private Sub frmTurni_Plan_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.DialogResult = frmResult
    End Sub

    Private Sub Bu_Close_Click(sender As Object, e As EventArgs) Handles Bu_Close.Click
        Me.Close()
    End Sub

    Private Sub SavePlan_Click(sender As Object, e As EventArgs) Handles SavePlan.Click
        'verifica correttezza date...
        If DateTime.Compare(dDal.Value.Date, dAl.Value.Date) > 0 Then
            MessageBox.Show("Verificare le date impostate per Inizio e Fine pianificazione",
                            "Date non corrette", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'settimane alterne
        SelectedPlan.AlternateWeeks.Enabled = Not rSettTutte.Checked
        If SelectedPlan.AlternateWeeks.Enabled Then
            SelectedPlan.AlternateWeeks.WeekYes = nSettSi.Value
            SelectedPlan.AlternateWeeks.WeekNo = nSettNo.Value
        End If

        'date
        SelectedPlan.UserDept = ISel
        SelectedPlan.StartDate = dDal.Value.Date
        SelectedPlan.EndDate = dAl.Value.Date

        'priorità
        SelectedPlan.Priority = cPriorita.SelectedIndex

        'selected timetable
        SelectedPlan.IdTime = SelectedTimeTable.id

        ' If Save returns False the form stays open with the result still Cancel.
        If SelectedPlan.Save Then
            frmResult = DialogResult.OK
        End If
        If frmResult = DialogResult.OK Then Me.Close()
    End Sub

    Private Sub DelPlan_Click(sender As Object, e As EventArgs) Handles DelPlan.Click
        ' A plan not yet saved has nothing to delete.
        If idPlan = 0 Then Exit Sub
        If MessageBox.Show("Sicuri di voler eliminare questa pianificazione?", "Confermare", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
        SelectedPlan.Delete()
        frmResult = DialogResult.OK
        If frmResult = DialogResult.OK Then Me.Close()
    End Sub

    ''' <summary>
    ''' Wired to TextChanged so the labels mirror the spinner values while typing.
    ''' </summary>
    Private Sub nSett_ValueChanged(sender As Object, e As EventArgs) Handles nSettSi.TextChanged, nSettNo.TextChanged
        If IsNumeric(nSettSi.Value.ToString) Then labNsi.Text = Trim(nSettSi.Value.ToString)
        If IsNumeric(nSettNo.Value.ToString) Then labNno.Text = Trim(nSettNo.Value.ToString)
        UpdateSaveButtonUI(True)
    End Sub

    Private Sub rSettAlterna_CheckedChanged(sender As Object, e As EventArgs) Handles rSettAlterna.CheckedChanged
        pAlterna.Enabled = rSettAlterna.Checked
        UpdateSaveButtonUI(True)
    End Sub

    Private Sub CB_TimeTables_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CB_TimeTables.SelectionChangeCommitted
        UpdateSelecetedTimeTableEvent()
    End Sub

    Private Sub UpdateSelecetedTimeTableEvent()
        Bu_ModifiyTT.Enabled = CB_TimeTables.Items.Count > 0 AndAlso CB_TimeTables.SelectedItem IsNot Nothing
        SelectedTimeTable = CB_TimeTables.SelectedItem
        ' Picking the timetable the plan already uses does not enable Save; it leaves the button
        ' as it was.
        If SelectedTimeTable.id <> SelectedPlan.IdTime Then UpdateSaveButtonUI(True)
    End Sub

    Private Sub Bu_NewTT_Click(sender As Object, e As EventArgs) Handles Bu_NewTT.Click
        ' The wizard yields a blank timetable, a prepared one, or Nothing when cancelled. The
        ' editor then has to return OK before the list is reloaded and the new one selected.
        Dim newTT As TS_TimeTable = StartTimeTableWizard()
        If newTT Is Nothing Then Exit Sub
        Using frm As New frmTimeTable(newTT)
            frm.Subject = Me.ISel
            frm.plan = SelectedPlan
            If frm.ShowDialog() <> DialogResult.OK Then Exit Sub
            LoadTimeTables(newTT.id)
            UpdateSelecetedTimeTableEvent()
        End Using
    End Sub

    Public Function StartTimeTableWizard() As TS_TimeTable
        Using frm As New frmTimeTable_Wizard
            frm.ShowDialog()
            Select Case frm.DialogResult
                Case DialogResult.No
                    Return New TS_TimeTable With {.Name = "Nuovo Orario"}
                Case DialogResult.Yes
                    Return frm.tt
                Case Else
                    Return Nothing
            End Select
        End Using
    End Function

    Private Sub Bu_ModifiyTT_Click(sender As Object, e As EventArgs) Handles Bu_ModifiyTT.Click
        If CB_TimeTables.SelectedItem Is Nothing Then Exit Sub
        Dim ttSel As TS_TimeTable = CB_TimeTables.SelectedItem
        Using frm As New frmTimeTable(ttSel)
            frm.Subject = Me.ISel
            frm.plan = SelectedPlan
            frm.ShowDialog()
            If frm.SomethingModified Then LoadTimeTables(ttSel.id)
            ' A timetable deleted there is no longer listed, so it is not saved in the plan.
            SelectedTimeTable = CB_TimeTables.SelectedItem
            ' Keeps Save's current state but turns it off if the reload left no timetable
            ' selected.
            UpdateSaveButtonUI(SavePlan.Enabled)
        End Using
    End Sub

    ''' <summary>
    ''' Rebuilds the list from the database on every call. With idToFind at 0 nothing is selected
    ''' afterwards.
    ''' </summary>
    Private Sub LoadTimeTables(Optional idToFind As Integer = 0)
        TimeTables = Nothing
        CB_TimeTables.DataSource = Nothing
        Dim dt As DataTable = FillDT("SELECT * FROM ts_timetables")
        TimeTables = New List(Of TS_TimeTable)
        For Each r As DataRow In dt.Rows
            Dim tt As New TS_TimeTable(r)
            ' Hidden timetables are left out, except the one being looked for, so a plan that uses
            ' a hidden timetable can still show it.
            If Not tt.Hidden Or idToFind = tt.id Then TimeTables.Add(tt)
        Next
        ' StrCmpLogicalW compares digits as numbers, so "Turno 2" sorts before "Turno 10".
        TimeTables.Sort(
            Function(x1 As TS_TimeTable, x2 As TS_TimeTable)
                Return StrCmpLogicalW(x1.Name, x2.Name)
            End Function)

        CB_TimeTables.DataSource = Me.TimeTables
        CB_TimeTables.ValueMember = "ValueMember"
        CB_TimeTables.DisplayMember = "DisplayMember"
        ' Binding a data source selects the first row, so the selection is cleared and set only by
        ' the id search below.
        CB_TimeTables.SelectedIndex = -1
        CB_TimeTables.Enabled = CB_TimeTables.Items.Count > 0
        CB_TimeTables.AutoResizeComboBoxDropDown()

        If idToFind > 0 Then
            For Each tt As TS_TimeTable In TimeTables
                If tt.id = idToFind Then
                    CB_TimeTables.SelectedItem = tt
                    Exit For
                End If
            Next
        End If
        Bu_ModifiyTT.Enabled = CB_TimeTables.Items.Count > 0 AndAlso CB_TimeTables.SelectedItem IsNot Nothing
    End Sub

    ' ValueChanged, as Mono's DateTimePicker raises no TextChanged when a date is changed.
    Private Sub Datetimes_TextChanged(sender As Object, e As EventArgs) Handles dDal.ValueChanged, dAl.ValueChanged
        UpdateSaveButtonUI(True)
    End Sub

    ''' <summary>
    ''' This is the single gate for Save: whatever the caller asks, no selected timetable means
    ''' disabled.
    ''' </summary>
    Private Sub UpdateSaveButtonUI(Enable As Boolean)
        If SelectedTimeTable IsNot Nothing Then
            SavePlan.Enabled = Enable
        Else
            SavePlan.Enabled = False
        End If
    End Sub

    Private Sub numericUpDown_ValueChanged(sender As Object, e As EventArgs) Handles nSettSi.ValueChanged, nSettNo.ValueChanged
        UpdateSaveButtonUI(True)
    End Sub
    ''' <summary>
    ''' The selected index itself is stored as the plan's Priority, so the order of the combo's
    ''' items defines the priority values.
    ''' </summary>
    Private Sub cPriorita_SelectedValueChanged(sender As Object, e As EventArgs) Handles cPriorita.SelectedValueChanged
        UpdateSaveButtonUI(True)
    End Sub
End Class
