' Edits work timetables in a WinForms dialog with two modes. With no plan set, it lists every
' stored timetable (archived ones on request) and lets the user create, edit, save and delete
' them. With a plan set, it edits only the timetable passed to the constructor and closes with OK,
' Cancel or Abort. On showing, LoadTimeTableCombo runs SelectedTimeTableChanged, which reloads the
' selection and calls BindTimeTable to bind the controls, build one segment control per segment
' and draw the weekly overview. Each edit raises the timetable's PropertyChanged, which sets
' IsModified and through it the Save and Revert buttons; overtime caps are minutes on the
' timetable, -1 meaning none, split here into a checkbox flag and a remembered value.
Imports System.ComponentModel
Imports MySql.Data.MySqlClient
Imports Newtonsoft.Json
Imports tscore
Imports ToolKit

Public Class frmTimeTable
    Implements INotifyPropertyChanged

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Assigning this recomputes both buttons. Save needs a selection that is modified and reports
    ''' Valid. Revert needs a selection that is new, modified or edited in plan mode, where Revert
    ''' works as Cancel and so stays enabled whenever a timetable is shown.
    ''' </summary>
    Public Property IsModified As Boolean
        Get
            Return _IsModified
        End Get
        Set(value As Boolean)
            _IsModified = value
            Bu_SaveTimeTable.Enabled = _Selected_TT IsNot Nothing AndAlso IsModified AndAlso _Selected_TT.Valid
            Bu_RevertTimeTable.Enabled = _Selected_TT IsNot Nothing AndAlso (IsNewTimeTable Or IsModified Or Not IsFreeMode)
        End Set
    End Property
    ''' <summary>
    ''' Backing field; write through IsModified so the buttons follow it.
    ''' </summary>
    Private _IsModified As Boolean = False
    Private _Selected_TT As TS_TimeTable
    ''' <summary>
    ''' Once True it stays True for the form's lifetime, so the auto-break warning appears at most
    ''' once. BindTimeTable also sets it when a loaded timetable already has an auto-break segment.
    ''' </summary>
    Private AutoBreakMessageDisplayed As Boolean = False
    ''' <summary>
    ''' Department or user whose schedules are being edited. Save leaves its own schedule rows out
    ''' of the dependency warning, and Delete marks them "(Attuale)".
    ''' </summary>
    Public Subject As IUserDept
    ''' <summary>
    ''' When set, the form is in plan mode. Its IdSched and IdTime also block deleting the timetable
    ''' used by the current plan.
    ''' </summary>
    Public plan As TS_Calendar
    ''' <summary>
    ''' Derived from the id in the selected_TT setter and recomputed after a save; an id below 1
    ''' marks a timetable not stored yet.
    ''' </summary>
    Private IsNewTimeTable As Boolean = False
    ''' <summary>
    ''' Set after any successful save or delete so the caller can tell, after closing the form,
    ''' whether stored timetables changed.
    ''' </summary>
    Public SomethingModified As Boolean = False

    ''' <summary>
    ''' Backs the selection combo. In free mode it is filled from ts_timetables; otherwise it holds
    ''' only selected_TT.
    ''' </summary>
    Private TimeTables As New List(Of TS_TimeTable)
    ''' <summary>
    ''' Every assignment re-derives IsNewTimeTable, so a timetable with id 0 puts the form into the
    ''' new-timetable state that locks the combo and the New button.
    ''' </summary>
    Public Property selected_TT As TS_TimeTable
        Get
            Return _Selected_TT
        End Get
        Set(value As TS_TimeTable)
            _Selected_TT = value
            If _Selected_TT IsNot Nothing Then
                IsNewTimeTable = selected_TT.id < 1
            Else
                IsNewTimeTable = False
            End If
        End Set
    End Property

    Private ReadOnly Property IsFreeMode As Boolean
        Get
            Return plan Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' CType throws if a non-null argument is not a TS_TimeTable. Assigning selected_TT here fixes
    ''' IsNewTimeTable before Load and Shown read it.
    ''' </summary>
    Public Sub New(Optional TimeTable As Object = Nothing)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If TimeTable IsNot Nothing Then
            selected_TT = CType(TimeTable, TS_TimeTable)
        Else
            selected_TT = Nothing
        End If
    End Sub

#Region " Form Handler "

    ''' <summary>
    ''' Fills the flexibility combo and binds the overtime checkboxes and numerics to this form's
    ''' own properties rather than to the timetable, because one -1 field has to drive both a
    ''' checkbox and a number.
    ''' </summary>
    Private Sub frmTimeTable_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = APP.Icon
        Text = "lanneVex TimeStudio - Gestione Orario di Lavoro"
        Cb_FlexType.DataSource = New List(Of ComboElement(Of TimeFlexibility)) From {
                               New ComboElement(Of TimeFlexibility)("Disabilitato", TimeFlexibility.None),
                               New ComboElement(Of TimeFlexibility)("Parziale", TimeFlexibility.Partial),
                               New ComboElement(Of TimeFlexibility)("Giornarliero", TimeFlexibility.Daily),
                               New ComboElement(Of TimeFlexibility)("Settimanale", TimeFlexibility.Weekly)}
        Cb_FlexType.DisplayMember = "Text"
        Cb_FlexType.ValueMember = "Value"

        ' The Use_MaxOT setters call WriteValue on the first binding of nStr_giorno and nStr_sett,
        ' so the bindings added here must remain the first ones on those controls.
        ckStr_giorno.DataBindings.Add(New Binding("Checked", Me, "Use_MaxOT_Day", True, DataSourceUpdateMode.OnPropertyChanged))
        ckStr_sett.DataBindings.Add(New Binding("Checked", Me, "Use_MaxOT_Week", True, DataSourceUpdateMode.OnPropertyChanged))
        nStr_sett.DataBindings.Add(New Binding("Value", Me, "MaxOvertime_week_value", True, DataSourceUpdateMode.OnPropertyChanged))
        nStr_giorno.DataBindings.Add(New Binding("Value", Me, "MaxOvertime_day_value", True, DataSourceUpdateMode.OnPropertyChanged))

    End Sub

    ''' <summary>
    ''' Runs after Load, so the bindings above exist when BindTimeTable sets the overtime flags.
    ''' </summary>
    Private Sub frmTimeTable_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        LoadTimeTableCombo()
        UpdateUI()
    End Sub

    ''' <summary>
    ''' Value shown in the weekly numeric while the cap is off. BindTimeTable resets it to 600 when
    ''' a timetable without a weekly cap is loaded. Example: MaxOvertime_week = -1 and this field at
    ''' 600, so the getter returns 600 and the disabled numeric shows 600.
    ''' </summary>
    Private _MaxOvertime_week_value As Integer
    Public Property MaxOvertime_week_value As Integer
        Get
            If selected_TT Is Nothing Then Return _MaxOvertime_week_value
            Return If(selected_TT.MaxOvertime_week < 0, _MaxOvertime_week_value, selected_TT.MaxOvertime_week)
        End Get
        Set(value As Integer)
            ' Dereferences selected_TT, so this may only run while a timetable is selected. An
            ' unchecked flag stores -1. (Mono's binding writes back the value it has just shown,
            ' also in Load before any timetable is chosen.)
            If selected_TT Is Nothing Then Return
            ' With the flag off, any value stores -1. Example: unchecked with the numeric at 450
            ' stores -1 and leaves the remembered value unchanged.
            selected_TT.MaxOvertime_week = If(Use_MaxOT_Week, value, -1)
            If Use_MaxOT_Week Then _MaxOvertime_week_value = value
            ScriviMaxStraordinari()
        End Set
    End Property

    ''' <summary>
    ''' Daily counterpart of the weekly value, reset to 120 by BindTimeTable when no daily cap is
    ''' stored. The getter and setter follow the same rules as the weekly ones.
    ''' </summary>
    Private _MaxOvertime_day_value As Integer
    Public Property MaxOvertime_day_value As Integer
        Get
            If selected_TT Is Nothing Then Return _MaxOvertime_day_value
            Return If(selected_TT.MaxOvertime_day < 0, _MaxOvertime_day_value, selected_TT.MaxOvertime_day)
        End Get
        Set(value As Integer)
            If selected_TT Is Nothing Then Return
            selected_TT.MaxOvertime_day = If(Use_MaxOT_Day, value, -1)
            If Use_MaxOT_Day Then _MaxOvertime_day_value = value
            ScriviMaxStraordinari()
        End Set
    End Property

    Private _Bool_MaxOT_Day As Boolean = False
    ''' <summary>
    ''' Flag behind the daily cap checkbox. It marks the form modified only on a real change.
    ''' </summary>
    Property Use_MaxOT_Day As Boolean
        Get
            Return _Bool_MaxOT_Day
        End Get
        Set(Value As Boolean)
            If Not (_Bool_MaxOT_Day = Value) Then IsModified = True
            _Bool_MaxOT_Day = Value
            ' The field must be assigned before this line. WriteValue pushes the numeric's current
            ' value through MaxOvertime_day_value's setter, which reads the new flag: checking
            ' stores the number, unchecking stores -1.
            nStr_giorno.DataBindings(0).WriteValue()
            ' Lets the bound checkbox follow assignments made in code, such as those in
            ' BindTimeTable.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Use_MaxOT_Day"))
            ScriviMaxStraordinari()
        End Set
    End Property

    Private _Bool_MaxOT_Week As Boolean = False
    ''' <summary>
    ''' Weekly counterpart of Use_MaxOT_Day, with the same ordering rule before WriteValue.
    ''' </summary>
    Property Use_MaxOT_Week As Boolean
        Get
            Return _Bool_MaxOT_Week
        End Get
        Set(Value As Boolean)
            If Not (_Bool_MaxOT_Week = Value) Then IsModified = True
            _Bool_MaxOT_Week = Value
            nStr_sett.DataBindings(0).WriteValue()
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Use_MaxOT_Week"))
            ScriviMaxStraordinari()
        End Set
    End Property
#End Region

#Region " Form Events "

    ''' <summary>
    ''' Offers to save pending edits, takes the combo's selection, reloads it through cn and rebinds
    ''' the whole editor. With no selected index, the editor is emptied.
    ''' </summary>
    Private Sub SelectedTimeTableChanged(ByRef cn As MySqlConnection)
        OfferPendingEditsForSaving()
        If Cb_SelectedTimetable.SelectedIndex < 0 Then
            selected_TT = Nothing
        Else
            selected_TT = CType(Cb_SelectedTimetable.SelectedItem, TS_TimeTable)
        End If
        If selected_TT IsNot Nothing Then selected_TT.Reload(cn)
        BindTimeTable()
        ' Cleared last because the flag assignments in BindTimeTable mark the form modified even
        ' though the user changed nothing.
        IsModified = False
    End Sub

    ''' <summary>Asks whether pending edits of selected_TT are saved; none are pending after it.</summary>
    Private Sub OfferPendingEditsForSaving()
        ' Save here skips the name, duplicate and dependency checks that Bu_SaveTimeTable_Click
        ' performs. Answering No leaves the edits only in memory.
        If IsModified Then
            If MessageBox.Show("L'orario è stato modificato, salvare le modifiche prima di cambiara la selezione?", "Modifiche in corso", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then selected_TT.Save()
            IsModified = False
        End If
    End Sub

    ''' <summary>
    ''' Opens its own connection for the overload above and disposes it afterwards.
    ''' </summary>
    Private Sub SelectedTimeTableChanged()
        Using cn As MySqlConnection = NewCN(False)
            SelectedTimeTableChanged(cn)
        End Using
    End Sub

    ''' <summary>
    ''' In free mode with no unsaved timetable, the list is rebuilt from the table, hiding archived
    ''' rows unless ChB_showHidden is checked. Otherwise the list holds only selected_TT, so the
    ''' user cannot switch away from a plan's timetable or from a new one that is not yet saved.
    ''' </summary>
    Private Sub LoadTimeTableCombo(ByRef cn As MySqlConnection)
        If IsFreeMode And Not IsNewTimeTable Then
            TimeTables.Clear()
            ' Clearing DataSource first makes the later assignment rebind, even when the same list
            ' instance is assigned again.
            Cb_SelectedTimetable.DataSource = Nothing
            Dim tt As DataTable
            If ChB_showHidden.Checked Then ' Mostra anche gli orari archiviati
                tt = FillDT(cn, "SELECT * FROM ts_timetables")
            Else
                tt = FillDT(cn, "SELECT * FROM ts_timetables WHERE hidden = 0")
            End If

            For Each dr As DataRow In tt.Rows
                TimeTables.Add(New TS_TimeTable(dr))
            Next
        Else
            TimeTables = New List(Of TS_TimeTable) From {selected_TT}
            Cb_SelectedTimetable.DataSource = Nothing
        End If
        ' Natural order, so a name ending in 2 sorts before one ending in 10.
        TimeTables.Sort(Function(x1, x2) StrCmpLogicalW(x1.Name, x2.Name))

        Cb_SelectedTimetable.DataSource = TimeTables
        Cb_SelectedTimetable.ValueMember = "ValueMember"
        Cb_SelectedTimetable.DisplayMember = "DisplayMember"

        If selected_TT IsNot Nothing Then
            ' Matched by id because a reloaded list holds new objects built from rows, not the
            ' instance held in selected_TT. If no match is found, for example because the
            ' timetable is now archived and hidden, the selection is cleared and the editor
            ' emptied.
            Dim res As TS_TimeTable = TimeTables.FirstOrDefault(Function(x) x.id = selected_TT.id)
            If res IsNot Nothing Then
                Cb_SelectedTimetable.SelectedItem = res
                ' Switches selected_TT to the list's instance before reloading it, so the combo
                ' item and the edited object are the same.
                selected_TT = CType(Cb_SelectedTimetable.SelectedItem, TS_TimeTable)
                SelectedTimeTableChanged()
            Else
                Cb_SelectedTimetable.SelectedIndex = -1
                SelectedTimeTableChanged()
            End If
        Else
            Cb_SelectedTimetable.SelectedIndex = -1
            SelectedTimeTableChanged()
        End If
        Cb_SelectedTimetable.AutoResizeComboBoxDropDown
    End Sub

    Private Sub LoadTimeTableCombo()
        Using cn As MySqlConnection = NewCN(False)
            LoadTimeTableCombo(cn)
        End Using
    End Sub

    ''' <summary>
    ''' In plan mode this closes the dialog with Cancel. In free mode a new timetable is dropped and
    ''' the list reloaded, while a stored one is reloaded and rebound.
    ''' </summary>
    Private Sub Bu_RevertTimeTable_Click(sender As Object, e As EventArgs) Handles Bu_RevertTimeTable.Click
        If IsFreeMode Then
            ' Cleared first so the reload does not ask to save the edits being reverted.
            IsModified = False
            If IsNewTimeTable Then
                selected_TT = Nothing
                LoadTimeTableCombo()
            Else
                SelectedTimeTableChanged()
            End If

            UpdateUI()
        Else
            DialogResult = DialogResult.Cancel
        End If
    End Sub

    ''' <summary>
    ''' The unsaved timetable becomes the only combo entry, and UpdateUI then locks the combo and
    ''' this button until it is saved or reverted.
    ''' </summary>
    Private Sub Bu_NewTimeTable_Click(sender As Object, e As EventArgs) Handles Bu_NewTimeTable.Click
        OfferPendingEditsForSaving()
        selected_TT = New TS_TimeTable
        LoadTimeTableCombo()
        UpdateUI()
    End Sub

    ''' <summary>
    ''' Adds an empty segment to both the panel and selected_TT. The handler lets the control's
    ''' delete request remove both again.
    ''' </summary>
    Private Sub BU_NewSegment_Click(sender As Object, e As EventArgs) Handles BU_NewSegment.Click
        Dim uc As New UC_TimeSegment
        FLP_Segmenti.Controls.Add(uc)
        uc.DeleteEnabled = True
        Dim seg As New TS_TimeSegment
        uc.LoadTS(seg)
        selected_TT.AddSegment(seg)
        AddHandler uc.DeleteRequested, AddressOf OnDeleteSegmentClicked
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only for user choices, not for SelectedItem or SelectedIndex
    ''' assignments in LoadTimeTableCombo, so those do not trigger a second reload.
    ''' </summary>
    Private Sub Cb_SelectedTimetable_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles Cb_SelectedTimetable.SelectionChangeCommitted
        SelectedTimeTableChanged()
        UpdateUI()
    End Sub

    Private Sub Cb_FlexType_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles Cb_FlexType.SelectionChangeCommitted
        UpdateUI()
    End Sub

    ''' <summary>
    ''' Trimming the text boxes pushes the trimmed text into Name and ShortName through their
    ''' OnPropertyChanged bindings before the empty-name check.
    ''' </summary>
    Private Sub Bu_SaveTimeTable_Click(sender As Object, e As EventArgs) Handles Bu_SaveTimeTable.Click
        Tb_TimeTableName.Text = Trim(Tb_TimeTableName.Text)
        Tb_TimeTableShortname.Text = Trim(Tb_TimeTableShortname.Text)

        If selected_TT.Name.Length = 0 Then
            MessageBox.Show("Nome Orario non impostato", "Campo obbligatorio", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If selected_TT.Hidden Then
            If MessageBox.Show(String.Format("Attenzione!{0}{1}E' stata selezionata l'opzione 'Archiviato'{2}L'orario non sarà selezionabile per nuove pianificazioni{3}{4}Continuare?",
                                  {NL, NL, NL, NL, NL}),
                                  "Archiviazione Orario",
                                  MessageBoxButtons.YesNo,
                                  MessageBoxIcon.Warning) = DialogResult.No Then Exit Sub
        End If

        ' Looks for another timetable with the same name, excluding this one's id. A returned id
        ' means the name is taken.
        Dim IDExists As Object = Scalar("SELECT idTime FROM ts_timetables WHERE timeName = @timeName AND idTime <> @id", {selected_TT.Name, selected_TT.id})
        If IDExists IsNot Nothing Then
            ' Se entro qui vuol dire che il nome è già utilizzato
            MessageBox.Show("Il Nome Orario selezionato è già in uso", "Nome orario già in uso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Else
            ' A new timetable cannot be referenced by any schedule yet, so the dependency check is
            ' skipped.
            If IsNewTimeTable Then
                selected_TT.Save()
            Else ' verify relations
                Dim str_info As New Text.StringBuilder
                ' At most 40 dependents are listed. Example: 55 matching schedules give 40 lines
                ' followed by "... ed altri 15".
                Dim myMax As Integer = 40
                Dim myCount As Integer = 0
                Dim strSQL As String
                Using cn As MySqlConnection = NewCN(False)

                    ' Check deps
                    strSQL = "SELECT idDept, deptName, startDate, endDate FROM ts_schedules s INNER JOIN ts_depts d ON s.idDeptUser = d.idDept WHERE typeDeptUser = 0 AND s.idTime = @idTime"
                    Dim r As DataTable = FillDT(cn, strSQL, selected_TT.id)
                    For Each ds As DataRow In r.Rows
                        ' The Subject's own schedule is left out of the list and out of the count,
                        ' because that change is the one being made.
                        If Subject Is Nothing OrElse Not _
                            (Subject.type = UserDeptType.Department AndAlso
                            Subject.id = CInt(ds("idDept").ToString)) Then
                            myCount += 1
                            If myCount <= myMax Then
                                str_info.Append(String.Format("{0}{1}", NL, ds("deptName").ToString))
                                str_info.Append(String.Format(" - dal {0} al {1}",
                                                              CType(ds.Field(Of Date)("Startdate"), Date).ToString("dd/MM/yyyy"),
                                                              CType(ds.Field(Of Date)("endDate"), Date).ToString("dd/MM/yyyy")))
                            End If
                        End If
                    Next ds
                    r.Dispose()

                    ' Check users (a user's plan names his row id, ts_users.id, not his number)
                    strSQL = "Select u.id AS idUser, CONCAT(name_last,' ',name_first) as FullName, startDate, endDate FROM ts_schedules s INNER JOIN ts_users u ON s.idDeptUser = u.id WHERE typeDeptUser = 1 AND s.idTime = @idTime"
                    Dim rU As DataTable = FillDT(cn, strSQL, selected_TT.id)

                    For Each dU As DataRow In rU.Rows
                        If Subject Is Nothing OrElse Not _
                            (Subject.type = UserDeptType.User AndAlso
                            Subject.id = CInt(dU("idUser").ToString)) Then
                            myCount += 1
                            If myCount <= myMax Then
                                str_info.Append(String.Format("{0}{1}", NL, dU("FullName").ToString))
                                str_info.Append(String.Format(" - dal {0} al {1}",
                                                              CType(dU.Field(Of Date)("startDate"), Date).ToString("dd/MM/yyyy"),
                                                              CType(dU.Field(Of Date)("endDate"), Date).ToString("dd/MM/yyyy")))
                            End If
                        End If
                    Next dU
                    rU.Dispose()
                End Using

                ' With no other department or user affected, the save goes ahead without asking.
                If str_info.Length > 0 Then
                    If myCount > myMax Then
                        str_info.Append(String.Format("{0}... ed altri {1}", NL, (myCount - myMax).ToString))
                    End If

                    If MessageBox.Show(String.Format("Le modifiche influenzeranno anche le pianificazioni dei seguenti reparti e utenti:{0}{1}{2}{3}Continuare?",
                                                     {NL, str_info.ToString, NL, NL}),
                                      "Attenzione!",
                                      MessageBoxButtons.YesNo,
                                      MessageBoxIcon.Exclamation) = DialogResult.No Then
                        Exit Sub
                    End If
                End If
                selected_TT.Save()
            End If
            ' Plan mode closes with OK. Free mode keeps the form open, re-derives the new flag
            ' from the id as it stands after Save, and reloads the list, which finds the saved
            ' timetable by id.
            SomethingModified = True
            If Not IsFreeMode Then
                DialogResult = DialogResult.OK
                Exit Sub
            Else
                IsNewTimeTable = selected_TT.id < 1
                IsModified = False
                LoadTimeTableCombo()
                UpdateUI()
            End If
        End If
    End Sub

#End Region

#Region "Timetable Editing"

    ''' <summary>
    ''' Receives the delete request of a segment control, whose Segment is removed from the
    ''' timetable.
    ''' </summary>
    Private Sub OnDeleteSegmentClicked(ByVal Sender As Object, ByVal e As EventArgs)
        Dim SenderUC As UC_TimeSegment = Sender
        DeleteSegment(SenderUC)
    End Sub

    Private Sub DeleteSegment(ByVal ControlSegment As UC_TimeSegment)
        selected_TT.RemoveSegment(ControlSegment.Segment)
        FLP_Segmenti.Controls.Remove(ControlSegment)
    End Sub

    ''' <summary>
    ''' Drops every binding and segment control of the previous selection, then binds the current
    ''' selected_TT. The form-level bindings to the overtime controls are on those controls, so they
    ''' survive Me.DataBindings.Clear.
    ''' </summary>
    Private Sub BindTimeTable()
        Me.DataBindings.Clear()
        Tb_TimeTableName.DataBindings.Clear()
        Tb_TimeTableShortname.DataBindings.Clear()
        Cb_FlexType.DataBindings.Clear()
        For Each ctrl As Control In FLP_Segmenti.Controls.Cast(Of Control).ToList()
            ctrl.Dispose()
        Next
        FLP_Segmenti.Controls.Clear()
        Nud_FlexPartialTime.DataBindings.Clear()
        ChB_HideTimeTable.DataBindings.Clear()
        ' Removing before adding keeps the handler from being attached twice when the same
        ' instance is bound again.
        If selected_TT IsNot Nothing Then RemoveHandler selected_TT.PropertyChanged, AddressOf OnTimeTablePropertyChanged
        If selected_TT IsNot Nothing Then
            ' Use timetable control
            Tb_TimeTableShortname.DataBindings.Add(New Binding("Text", selected_TT, "ShortName", False, DataSourceUpdateMode.OnPropertyChanged))
            Tb_TimeTableName.DataBindings.Add(New Binding("Text", selected_TT, "Name", False, DataSourceUpdateMode.OnPropertyChanged))
            Cb_FlexType.SafeBind("SelectedValue", selected_TT, "Flexibility", False, DataSourceUpdateMode.OnPropertyChanged, True, 0)
            ' A null value on either side maps to 0.
            Cb_FlexType.DataBindings(0).NullValue = 0
            Cb_FlexType.DataBindings(0).DataSourceNullValue = 0
            Nud_FlexPartialTime.SafeBind("Value", selected_TT, "PartialFlexAmount", False, DataSourceUpdateMode.OnPropertyChanged, True, 60)
            ChB_HideTimeTable.DataBindings.Add(New Binding("Checked", selected_TT, "Hidden", False, DataSourceUpdateMode.OnPropertyChanged))

            ' Massimali
            If selected_TT.MaxOvertime_day < 0 Then
                Use_MaxOT_Day = False
                _MaxOvertime_day_value = 120
                nStr_giorno.DataBindings(0).ReadValue
            Else
                ' The value is set before the flag. The flag setter's WriteValue then stores this
                ' value, whatever the value setter wrote while the flag was still off.
                nStr_giorno.Value = selected_TT.MaxOvertime_day
                Use_MaxOT_Day = True
            End If

            If selected_TT.MaxOvertime_week < 0 Then
                Use_MaxOT_Week = False
                _MaxOvertime_week_value = 600
                nStr_sett.DataBindings(0).ReadValue
            Else
                nStr_sett.Value = selected_TT.MaxOvertime_week
                Use_MaxOT_Week = True
            End If

            Pa_DataInput.Visible = True   ' Show data input panel

            ' One control per segment, each wired for deletion and validated as it is shown.
            For Each sg In selected_TT.Segments
                Dim uc As New UC_TimeSegment
                FLP_Segmenti.Controls.Add(uc)
                uc.LoadTS(sg)
                AddHandler uc.DeleteRequested, AddressOf OnDeleteSegmentClicked
                sg.Validate()
            Next
            AddHandler selected_TT.PropertyChanged, AddressOf OnTimeTablePropertyChanged
            ' Runs before TimeTable_validation, since the overview reads ValidatedDays.
            selected_TT.ValidateHours()
            TimeTable_validation()
            ' Once set, the flag keeps its value; a timetable that already contains an auto-break
            ' segment counts as already warned.
            AutoBreakMessageDisplayed = If(Not AutoBreakMessageDisplayed, selected_TT.autobreakSegmentExists, AutoBreakMessageDisplayed)
        End If
    End Sub

    ''' <summary>
    ''' Syncs enabled and visible states with the selection, the mode and the chosen flexibility.
    ''' The partial-flex amount and its label show only for Partial.
    ''' </summary>
    Private Sub UpdateUI()
        Dim HasTimeTable As Boolean = selected_TT IsNot Nothing
        Pa_DataInput.Visible = HasTimeTable
        Cb_FlexType.Enabled = HasTimeTable
        If Not HasTimeTable Then Cb_FlexType.SelectedIndex = -1
        ScriviMaxStraordinari()
        ' Only stored timetables can be deleted.
        Bu_DeleteTimeTable.Enabled = Not IsNewTimeTable AndAlso selected_TT IsNot Nothing
        Cb_SelectedTimetable.Enabled = IsFreeMode And Not IsNewTimeTable
        Bu_NewTimeTable.Enabled = IsFreeMode And Not IsNewTimeTable
        Nud_FlexPartialTime.Visible = If(Cb_FlexType.SelectedValue IsNot Nothing,
            CType(Cb_FlexType.SelectedItem, ComboElement(Of TimeFlexibility)).Value = TimeFlexibility.Partial,
            False)
        Lb_FlexPartialTime.Visible = Nud_FlexPartialTime.Visible
        ChB_showHidden.Visible = IsFreeMode
    End Sub

    ''' <summary>
    ''' Does nothing for an unsaved timetable. Otherwise it lists every schedule using this
    ''' timetable, without the cap Save applies, and asks for confirmation. It then strips matching
    ''' work code functions, deletes the schedules and the timetable, and either reloads the list or
    ''' closes with Abort.
    ''' </summary>
    Private Sub Bu_DeleteTimeTable_Click(sender As Object, e As EventArgs) Handles Bu_DeleteTimeTable.Click
        If Not IsNewTimeTable Then
            Dim InfoAdd As String = ""

            ' IdSched above 0 means the current plan is stored, and its timetable may not be
            ' deleted from here.
            If plan IsNot Nothing AndAlso plan.IdSched > 0 AndAlso plan.IdTime = selected_TT.id Then
                MessageBox.Show("Non è possibile eliminare l'orario assegnato all'attuale pianificazione", "Operazione negata", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            Using cn As MySqlConnection = NewCN(False)
                Dim strSQL As String

                strSQL = "SELECT idDept, deptName, startDate, endDate FROM ts_schedules s INNER JOIN ts_depts d ON s.idDeptUser = d.idDept WHERE typeDeptUser = 0 AND s.idTime = @idTime"
                Dim rD As DataTable = FillDT(cn, strSQL, selected_TT.id)

                For Each dr As DataRow In rD.Rows
                    InfoAdd &= NL & dr("deptName").ToString
                    If Subject IsNot Nothing AndAlso
                        Subject.type = UserDeptType.Department AndAlso
                        Subject.id = CInt(dr("idDept").ToString) Then InfoAdd &= " (Attuale)"
                    InfoAdd &= String.Format(" - dal {0} al {1}",
                                             CType(dr.Field(Of Date)("Startdate"), Date).ToString("dd/MM/yyyy"),
                                                              CType(dr.Field(Of Date)("endDate"), Date).ToString("dd/MM/yyyy"))
                Next dr

                rD.Dispose()

                strSQL = "SELECT u.id AS idUser, CONCAT(name_last,' ',name_first) as FullName, startDate, endDate FROM ts_schedules s INNER JOIN ts_users u ON s.idDeptUser = u.id WHERE typeDeptUser = 1 AND s.idTime = @idTime"
                Dim rU As DataTable = FillDT(cn, strSQL, selected_TT.id)

                For Each dr As DataRow In rU.Rows
                    InfoAdd &= NL & dr("FullName").ToString
                    If Subject IsNot Nothing AndAlso
                      Subject.type = UserDeptType.User AndAlso
                      Subject.id = CInt(dr("idUser").ToString) Then InfoAdd &= " (Attuale)"
                    InfoAdd &= String.Format(" - dal {0} al {1}",
                                             CType(dr.Field(Of Date)("startDate"), Date).ToString("dd/MM/yyyy"),
                                             CType(dr.Field(Of Date)("endDate"), Date).ToString("dd/MM/yyyy"))
                Next dr
                rU.Dispose()
            End Using

            If InfoAdd.Length > 0 Then
                If MessageBox.Show(
                    "Questa operazione comporterà anche la cancellazione delle seguenti pianificazioni associate a questo orario:" & NL &
                    InfoAdd & NL &
                    "Continuare?",
                    "Attenzione!",
                    MessageBoxButtons.YesNo,
                    MessageBoxIcon.Exclamation) = DialogResult.No Then Exit Sub
            Else
                If MessageBox.Show("Sicuri di voler eliminare questo orario?",
                                   "Confermare", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
            End If
            Dim P As TS_ProjectsManager
            Dim myWorkCodes As List(Of TS_WorkCode)
            Using cn As MySqlConnection = NewCN(False)
                P = TS_ProjectsManager.GetManager(cn, True)
                ' Selects work codes whose function with DelegateID 0 has a first parameter whose
                ' value equals this timetable's id. That function is removed from each of them and
                ' the work codes are saved.
                myWorkCodes = (From p1 In P.GetWorkcodes Where p1.Functions.Any(Function(x) x.DelegateID = 0 AndAlso CType(CType(x, TS_WorkCode_Function).Parameters(0), mdlComune.TS_ControlBinding).Value = selected_TT.id)).ToList
                For Each id In myWorkCodes
                    id.RemoveFunction(id.Functions.FirstOrDefault(Function(x) x.DelegateID = 0))
                Next
                P.SaveWorkcodes(cn)
            End Using


            Using cn As MySqlConnection = NewCN(False)
                ' Schedules go first, on the same connection, so none is left pointing at the
                ' deleted timetable.
                Execute(cn, "DELETE FROM ts_schedules WHERE idTime = @idTime", selected_TT.id)
                selected_TT.Delete(cn)
                If IsFreeMode Then
                    selected_TT = Nothing
                    ' Cleared so reloading the list does not ask to save the timetable just
                    ' deleted.
                    IsModified = False
                    LoadTimeTableCombo(cn)
                End If
            End Using
            SomethingModified = True
            If IsFreeMode Then
                UpdateUI()
            Else
                ' Abort tells the caller in plan mode that the timetable no longer exists.
                DialogResult = DialogResult.Abort
            End If

        End If
    End Sub

    ''' <summary>
    ''' Any timetable property change marks the form modified. A cap change only refreshes the cap
    ''' labels, and other changes redraw the overview. The auto-break warning appears the first time
    ''' an auto-break segment exists.
    ''' </summary>
    Private Sub OnTimeTablePropertyChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs)
        If e.PropertyName = "AutoBreakSegmentExists" Then
            If Not AutoBreakMessageDisplayed And selected_TT.autobreakSegmentExists Then
                MessageBox.Show(String.Format("Se la condizione di servizio minimo viene soddisfatta, la Pausa Automatica altererà i risultati giornalieri.{0}Consultare il manuale di Time Studio per i dettagli sull'uso della Pausa automatica.", {NL}),
                                                          "Attenzione!",
                                                          MessageBoxButtons.OK,
                                                          MessageBoxIcon.Exclamation)
                AutoBreakMessageDisplayed = True
            End If
        End If
        If e.PropertyName = "MaxOvertime_day" Or
                e.PropertyName = "MaxOvertime_week" Then
            ScriviMaxStraordinari()
        Else
            TimeTable_validation()
        End If
        IsModified = True
    End Sub

    Private Sub TimeTable_validation()
        UpdateOverView()
    End Sub

#End Region


    ''' <summary>
    ''' Days are added from Monday (DayOfWeek 1) to Saturday (6) and then Sunday (0), so the week
    ''' starts on Monday. BeginUpdate and EndUpdate avoid redrawing per item.
    ''' </summary>
    Private Sub UpdateOverView()
        Dim I As DayOfWeek
        If selected_TT Is Nothing Then
            Exit Sub
        End If
        LV_OverView.BeginUpdate()
        LV_OverView.Items.Clear()
        For LoopDay = 1 To 6
            I = CType(LoopDay, DayOfWeek)
            LV_OverView.Items.Add(DrawOverViewDay(I))
        Next
        I = DayOfWeek.Sunday
        LV_OverView.Items.Add(DrawOverViewDay(I))
        LV_OverView.EndUpdate()
    End Sub

    ''' <summary>
    ''' Builds one row of day name, service, pause and end of day from the validated day. Totals are
    ''' minutes turned into a TimeSpan; for example, a TotalService of 450 becomes 7 h 30 min. An
    ''' invalid day shows "/" in all three columns, and a day without service is greyed.
    ''' </summary>
    Private Function DrawOverViewDay(ByVal Day As DayOfWeek) As ListViewItem
        Dim iii As DayOfWeek = Day

        Dim TotService As String = (New TimeSpan(0, selected_TT.ValidatedDays(iii).TotalService, 0)).FormatTS()
        Dim TotPause As String = (New TimeSpan(0, selected_TT.ValidatedDays(iii).TotalPause, 0)).FormatTS()
        Dim Eod As TimeSpan = selected_TT.ValidatedDays(iii).EndTime
        Dim EodStr As String = Eod.FormatTS()

        Dim mLv As New ListViewItem
        mLv.SubItems(0).Text = APP.WriteDay(Day)
        If Not selected_TT.ValidatedDays(iii).Valid Then
            mLv.SubItems.Add("/")
            mLv.SubItems.Add("/")
            mLv.SubItems.Add("/")
        Else
            If selected_TT.ValidatedDays(iii).TotalService = 0 Then
                mLv.ForeColor = Color.LightGray
                mLv.SubItems.Add("/")
            Else
                mLv.SubItems.Add(TotService)
            End If
            If selected_TT.ValidatedDays(iii).TotalPause = 0 Then
                mLv.SubItems.Add("/")
            Else
                mLv.SubItems.Add(TotPause)
            End If
            ' End of day shows "/" when there is no service, or when daily flexibility leaves the
            ' end time at zero.
            If selected_TT.ValidatedDays(iii).TotalService = 0 _
        Or (Eod.TotalMinutes = 0 And selected_TT.Flexibility = TimeFlexibility.Daily) Then
                mLv.SubItems.Add("/")
            Else
                mLv.SubItems.Add(EodStr)
            End If
        End If
        Return mLv
    End Function

    ''' <summary>
    ''' Enables the cap controls and writes the cap labels. With HoursMins, 90 minutes gives "ore
    ''' 01:30". Otherwise the minutes are shown as hundredths of an hour: 90 gives 1 and
    ''' CInt(30*100/60) = 50, so "ore 1,50", and 100 gives "ore 1,67".
    ''' </summary>
    Private Sub ScriviMaxStraordinari()
        If selected_TT Is Nothing Then
            nStr_giorno.Enabled = False
            lStr_giorno.Visible = False
            nStr_sett.Enabled = False
            lStr_sett.Visible = False
            ckStr_giorno.Enabled = False
            ckStr_sett.Enabled = False
            Exit Sub
        End If
        ckStr_giorno.Enabled = True
        ckStr_sett.Enabled = True
        nStr_giorno.Enabled = Use_MaxOT_Day
        nStr_sett.Enabled = Use_MaxOT_Week
        lStr_giorno.Visible = Use_MaxOT_Day
        lStr_sett.Visible = Use_MaxOT_Week
        ' A negative cap leaves the label text as it was; the label is shown only while its flag
        ' is on.
        If selected_TT.MaxOvertime_day > -1 Then
            Dim specH = selected_TT.MaxOvertime_day \ 60
            If mdlComune.APP.TimeSettings.TimeFormat = TS_TimeSettings.TimeFormats.HoursMins Then
                Dim specM = selected_TT.MaxOvertime_day Mod 60
                lStr_giorno.Text = String.Format("ore {0}:{1}", specH.ToString.PadLeft(2, "0"c), specM.ToString.PadLeft(2, "0"c))
            Else
                Dim specM = CInt((selected_TT.MaxOvertime_day Mod 60) * 100 / 60)
                lStr_giorno.Text = String.Format("ore {0},{1}", specH, specM.ToString.PadLeft(2, "0"c))
            End If
        End If

        If selected_TT.MaxOvertime_week > -1 Then
            Dim specH = selected_TT.MaxOvertime_week \ 60
            If mdlComune.APP.TimeSettings.TimeFormat = TS_TimeSettings.TimeFormats.HoursMins Then
                Dim specM = selected_TT.MaxOvertime_week Mod 60
                lStr_sett.Text = String.Format("ore {0}:{1}", specH.ToString.PadLeft(2, "0"c), specM.ToString.PadLeft(2, "0"c))
            Else
                Dim specM = CInt((selected_TT.MaxOvertime_week Mod 60) * 100 / 60)
                lStr_sett.Text = String.Format("ore {0},{1}", specH, specM.ToString.PadLeft(2, "0"c))
            End If
        End If
        lStr_giorno.Visible = Use_MaxOT_Day
        lStr_sett.Visible = Use_MaxOT_Week
    End Sub

    ''' <summary>
    ''' Builds time lines from the timetable without its second flag and opens the element at index
    ''' 1 in a time-line window.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs)
        Dim tls = TS_CalculationEngine.GenerateTimeLinesFromTimeTable(selected_TT, False)
        Dim frm As New FrmTimeLine(tls(1))
        frm.Show()
    End Sub

    ''' <summary>
    ''' Copies two C# statements to the clipboard that rebuild this timetable and its segments from
    ''' JSON. Quotes are doubled because that is the escape inside a C# @"..." literal.
    ''' </summary>
    Private Sub Bu_ExportTimeTable_Click(sender As Object, e As EventArgs)
        If selected_TT Is Nothing Then Exit Sub
        Dim JS As New JsonSerializerSettings
        JS.ObjectCreationHandling = ObjectCreationHandling.Auto
        JS.NullValueHandling = NullValueHandling.Ignore
        JS.MissingMemberHandling = MissingMemberHandling.Ignore
        Dim str As String = common.ToJson(Of TS_TimeTable)(selected_TT, JS)
        str = str.Replace("""", """""")
        str = "TS_TimeTable TimeTable = WebCommBase.FromJson<TS_TimeTable>(@""" & str & """);"
        Dim str2 As String = selected_TT.Segments_to_Json
        str2 = str2.Replace("""", """""")
        str2 = "TimeTable.AddSegments(WebCommBase.FromJson<List<TS_TimeSegment>>(@""" & str2 & """));"
        Clipboard.SetText(str & Environment.NewLine & str2)
        MessageBox.Show("Calendar Exported to ClipBoard")
    End Sub

    ''' <summary>
    ''' Opens the online manual in the default handler; if the start fails, a message tells the user
    ''' to look the guide up by hand.
    ''' </summary>
    Private Sub bu_tt_help_Click(sender As Object, e As EventArgs) Handles bu_tt_help.Click
        Try
            Process.Start("https://docs.example/TimeStudio/manual/2-1-2-creazionemodifica-di-una-pianificazione/")
        Catch ex As Exception
            MessageBox.Show(String.Format("Aperta del manuale online fallita{0}Visitare il sito 'docs.example' per consultare la guida il linea di lanneVex Time Studio", NL),
                            "Apertura hyperlink fallita", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Cb_showHidden_CheckedChanged(sender As Object, e As EventArgs) Handles ChB_showHidden.CheckedChanged
        ' The reload replaces selected_TT with a fresh copy, so pending edits are offered for
        ' saving first.
        OfferPendingEditsForSaving()
        LoadTimeTableCombo()
        UpdateUI()
    End Sub

End Class
