' Builds a dialog that deletes time-clock records for one user or department over a chosen period.
' Load fills the period combo and the department/user tree, and only then wires the period and
' date-picker handlers so they cannot fire before the layout is ready. Selecting a tree node sets
' Subject, which enables the execute button only for a non-negative id. HandleDalAlPanel shows or
' hides the date panel and shifts the tree to fill the freed space. Bu_ExecuteClean_Click turns
' the combo value into a command and a date range, asks for several confirmations, and runs
' TS_RecordCleaner, logging each user it processes.
Imports System.ComponentModel
Imports ToolKit
Imports CModule.tsglobal
Imports tscore
Imports tscore.mdlComune
Imports tscore.mdlExtensions

Public Class dlgCleanRecords

    ''' <summary>
    ''' Values 0 to 6 are the codes that Bu_ExecuteClean_Click and HandleDalAlPanel switch on, so
    ''' their order and numbers must stay in step with those Select and If tests.
    ''' </summary>
    Private StartSelectionDataSource As BindingList(Of ComboElement)

    Private Property Subject As IUserDept
        Set(value As IUserDept)
            _Subject = value
            ' The setter dereferences the value, so it must never be assigned Nothing. A negative
            ' id keeps the execute button disabled.
            Bu_ExecuteClean.Enabled = (_Subject.id >= 0)
        End Set
        Get
            Return _Subject
        End Get
    End Property

    Private _Subject As IUserDept

    Private DeptTree As DepartmentTree
    ''' <summary>
    ''' Vertical offset, measured once at load, by which the tree and its label move when the date
    ''' panel is hidden or shown.
    ''' </summary>
    Private PanelTreeViewDifference As Integer
    ''' <summary>
    ''' Records whether the tree has already been stretched, so the offset is applied at most once
    ''' in each direction.
    ''' </summary>
    Private IsTreeViewFull As Boolean = False

    Private Sub dlgCleanRecords_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        StartSelectionDataSource = New BindingList(Of ComboElement) From {
            New ComboElement("Tutto eccetto l'anno in corso", 0),
            New ComboElement("Tutto eccetto gli ultimi 6 mesi", 1),
            New ComboElement("Tutto eccetto gli ultimi 3 mesi", 2),
            New ComboElement("Tutto eccetto il mese in corso", 3),
            New ComboElement("Tutto", 4),
            New ComboElement("Fino al ...", 5),
            New ComboElement("Selezione periodo ...", 6)
        }

        Cb_PeriodSelection.DataSource = StartSelectionDataSource
        Cb_PeriodSelection.DisplayMember = "Text"
        Cb_PeriodSelection.ValueMember = "Value"

        Tv_UserSelection.ImageList = ReturnStandardUserImageList()

        Lb_UserSelect.Text = "Selezionare un elemento"
        ' A placeholder user with idUser -1 is assigned before any node is selected.
        Subject = New TS_User With {.idUser = -1}

        Dtp_From.Value = Date.Today
        Dtp_To.Value = Date.Today

        Populate_TreeView()

        'Le azioni vengono handlate successivamente la prima volta, per evitare
        'grattacapi prima del caricamento della treeview.

        AddHandler Cb_PeriodSelection.SelectedValueChanged, AddressOf Cb_PeriodSelection_SelectedValueChanged
        AddHandler Dtp_From.ValueChanged, AddressOf Dtp_ValueChanged
        AddHandler Dtp_To.ValueChanged, AddressOf Dtp_ValueChanged

        ' Measured before HandleDalAlPanel first runs, so it reflects the designer layout.
        PanelTreeViewDifference = (la_sel_rep.Location.Y - Pa_Period.Location.Y)

        Cb_PeriodSelection.SelectedIndex = 0
        ' Runs the layout once for value 0. That value hides the date panel and can stretch the
        ' tree, even if setting the index raised no change event.
        Cb_PeriodSelection_SelectedValueChanged(Cb_PeriodSelection, New EventArgs)  'Inizializzazione coerente GUI
    End Sub

#Region "Treeview handling"

    ''' <summary>
    ''' Rebuilds the tree from a single root, taken from TopNodes(0) after the visible top is
    ''' limited to the logged-in profile's department. Any error is shown to the user, and the nodes
    ''' are cleared.
    ''' </summary>
    Private Sub Populate_TreeView()
        Try
            Tv_UserSelection.Enabled = False


            Tv_UserSelection.BeginUpdate()
            Tv_UserSelection.Nodes.Clear()

            DeptTree = New DepartmentTree(False)
            DeptTree.FillTree()
            DeptTree.HighestVisibileDepartment = APP.Profile.dept


            Dim MyNode = PopulateUserTreeView(DeptTree.TopNodes(0), Tv_UserSelection, True, 0, True)
            Tv_UserSelection.Nodes.Add(MyNode)


            Tv_UserSelection.ExpandAll()
            Tv_UserSelection.Nodes(0).EnsureVisible()
            Tv_UserSelection.EndUpdate()
            Tv_UserSelection.Enabled = True
            Tv_UserSelection.Enabled = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Oops!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Tv_UserSelection.Nodes.Clear()
        End Try
        ' Selecting the top node fires AfterSelect, so Subject and the label start out pointing at
        ' the root.
        Tv_UserSelection.SelectedNode = Tv_UserSelection.TopNode

    End Sub

    Public Sub Tv_UserSelection_SelectChanged(sender As Object, e As TreeViewEventArgs) Handles Tv_UserSelection.AfterSelect
        Dim tmpSubject As IUserDept
        ' A Tag that is not a TS_Department is cast to TS_User, so any other Tag type throws here.
        If (Not TypeOf e.Node.Tag Is TS_Department) Then
            tmpSubject = DirectCast(e.Node.Tag, TS_User)
        Else
            tmpSubject = DirectCast(e.Node.Tag, TS_Department)
        End If
        Me.Subject = tmpSubject
        ' A type of 0 gets the department label (Reparto), and any other type gets the user label.
        If Subject.type = 0 Then
            Lb_UserSelect.Text = $"Reparto selezionato: {e.Node.Text}"
        Else
            Lb_UserSelect.Text = $"Utente selezionato: {e.Node.Text}"
        End If

    End Sub


#End Region

    Private Sub Bu_ExecuteClean_Click(sender As Object, e As EventArgs) Handles Bu_ExecuteClean.Click
        ' Repeats the button's enable rule, so a click with a negative id does nothing.
        If Not Subject.id < 0 Then

            Dim ModeText As String

            Dim command As clear_command

            ' Both dates default to today. Only clean_range uses StartDate, and clean_all keeps
            ' both at today.
            Dim StartDate As Date = Today, EndDate As Date = Today

            Select Case Cb_PeriodSelection.SelectedValue
                Case 0
                    command = clear_command.keep_last_year
                    EndDate = (New Date(Date.Now.Year, 1, 1)).AddSeconds(-1)
                Case 1
                    command = clear_command.keep_last_year
                    ' "Keep last 6 months" example: if the current month is 8, the first of month
                    ' 8 minus 5 months is the first of month 3. One second earlier is the last
                    ' second of month 2, so months 3 to 8 survive.
                    EndDate = (New Date(Date.Now.Year, Date.Now.Month, 1).AddMonths(-5)).AddSeconds(-1)
                Case 2
                    command = clear_command.keep_last_year
                    ' "Keep last 3 months" example: with the current month at 8, the cut is the
                    ' last second of month 5, so months 6 to 8 are kept.
                    EndDate = (New Date(Date.Now.Year, Date.Now.Month, 1).AddMonths(-2)).AddSeconds(-1)
                Case 3
                    command = clear_command.keep_last_year
                    EndDate = (New Date(Date.Now.Year, Date.Now.Month, 1)).AddSeconds(-1)

                Case 4
                    command = clear_command.clean_all
                Case 5
                    command = clear_command.keep_last_year
                    ' Option 5 uses only the From picker. Adding one day and subtracting one
                    ' second gives 23:59:59 of that day, so the chosen day is included in the
                    ' deletion.
                    EndDate = Dtp_From.Value.Date.AddDays(1).AddSeconds(-1)
                Case 6
                    command = clear_command.clean_range
                    StartDate = Dtp_From.Value.Date
                    ' The range runs from midnight of the From day to 23:59:59 of the To day, so
                    ' both days are included.
                    EndDate = Dtp_To.Value.Date.AddDays(1).AddSeconds(-1)
                Case Else
                    Exit Sub
            End Select

            If command = clear_command.clean_range Then
                ModeText = $"{StartDate.ToString("dd/MM/yyyy")} - {EndDate.ToString("dd/MM/yyyy")}"
            ElseIf command = clear_command.keep_last_year Then
                ModeText = $"fino al {EndDate.ToString("dd/MM/yyyy")}"
            Else
                ' Only clean_all reaches this branch, and it shows the combo's own text.
                ModeText = Cb_PeriodSelection.Text
            End If

            Dim MsgText As String = $"{Lb_UserSelect.Text}{NL}" &
                                          $"Periodo: {ModeText}{NL}{NL}" &
                                          $"Tutte le marcature appartenenti alla selezione verranno eliminate.{NL}" &
                                          $"L'operazione sarà reversibile esclusivamente tramite un ripristino del database ad uno stato precedente."
            MsgText += $"{NL}{NL}Continuare?"

            If MessageBox.Show(MsgText, "Pulizia dati marcature", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                Dim MyCleaner As New TS_RecordCleaner
                MyCleaner.CommandType = command
                MyCleaner.StartDate = StartDate
                MyCleaner.EndDate = EndDate
                MyCleaner.DeleteShadow = Chb_DeleteShadow.Checked

                If Chb_DeleteShadow.Checked Then
                    MsgText = $"E' stata selezionata la pulizia della tracciatura dispositivi{NL}{NL}" &
                           $"Eliminando la tracciatura dispositivi assicuratevi di aver pulito anche la memoria dei marcatempo, in caso contrario le marcature ricompariranno al prossimo scarico dagli stessi"
                    MessageBox.Show(MsgText, "Pulizia tracciatura", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

                If MessageBox.Show("Avviare la procedura di pulizia?", "Avvio procedura", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub


                ' Looks for a login-status row from a different PC with Action '1' and a logTime
                ' within the last 30 seconds. A non-Nothing result triggers the extra warning
                ' about connected users.
                If ToolKit.mysql.Scalar("Select * from ts_loginstatus WHERE id_pc <> @TOKEN and (logTime > @maxTime AND Action LIKE '1')", APP.PCTOKEN, Now.AddSeconds(-30)) <> Nothing Then
                    If MessageBox.Show($"Il database sta per essere pulito{NL}{NL}Tutti gli utenti attualmente connessi verranno disconnessi. Procedere?", "Pulizia del database", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
                End If

                Cursor.Current = Cursors.WaitCursor

                ' The users to clear come from DeptTree for the selected user or department, so
                ' the tree must already be filled.
                MyCleaner.UsersToClear = DeptTree.GetUsers(Subject, False)

                Dim WaitDialog As New dlgWait
                WaitDialog.description = "Cleaning database ..."

                ' Called with the deletion action code, this form and the wait dialog before any
                ' records are removed.
                Call ButtaFuoriTutti(actions_BFT.xEliminazioneMarcature, Me, WaitDialog)

                ' Registered before Clean so that every UserDeleted event writes one log line. The
                ' lambda captures command and the dates and reuses MsgText. For clean_all it logs
                ' "fino al" with today's date.
                AddHandler MyCleaner.UserDeleted, Sub(Ev)
                                                      MsgText = $"Profilo {APP.Profile.name}[{APP.Profile.id}] eseguita pulizia marcature per utente {Ev.User.idUser}"
                                                      If command = clear_command.clean_range Then
                                                          MsgText += $"; periodo selezionato {StartDate.ToString("dd/MM/yy")} - {EndDate.ToString("dd/MM/yy")}"
                                                      Else
                                                          MsgText += $"; periodo selezionato fino al {EndDate.ToString("dd/MM/yy")}"
                                                      End If
                                                      If MyCleaner.DeleteShadow Then MsgText += "; eseguita pulizia tracciatura dispositivi"
                                                      WriteLog(MsgText, False)
                                                  End Sub
                MyCleaner.Clean()
                ' Raised after cleaning finishes, whatever the number of users processed.
                refreshStato = True

                Cursor.Current = Cursors.Default
                ' Re-enables the form and its control box after the cleaning run.
                Me.Enabled = True
                Me.ControlBox = True

                MessageBox.Show("Operazione completata!", "Fatto!", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If
        End If
    End Sub

    Private Sub Cb_PeriodSelection_SelectedValueChanged(sender As Object, e As EventArgs)
        HandleDalAlPanel()
    End Sub

    ''' <summary>
    ''' Keeps From no later than To by moving the opposite picker. The change this causes raises the
    ''' event again, but the condition is then false, so the handlers do not loop.
    ''' </summary>
    Private Sub Dtp_ValueChanged(sender As Object, e As EventArgs)
        'Just a check that FROM is behind of TO, if TO is ahead of FROM.
        Dim MyFrom As DateTimePicker = Me.Dtp_From
        Dim MyTo As DateTimePicker = Me.Dtp_To
        If sender Is MyFrom Then
            If MyFrom.Value > MyTo.Value Then
                MyTo.Value = MyFrom.Value
            End If
        ElseIf sender Is MyTo Then
            If MyTo.Value < MyFrom.Value Then
                MyFrom.Value = MyTo.Value
            End If
        End If
    End Sub

    Private Sub HandleDalAlPanel()
        Dim InitState = Pa_Period.Visible

        ' This is True for every value except 5, so only option 5 hides the To picker and relabels
        ' From as an inclusive end date.
        Dim ToVisible As Boolean = (Cb_PeriodSelection.SelectedValue <> 5 Or Cb_PeriodSelection.SelectedValue = 6)
        ' The panel is visible only for options 5 and 6, and these are the only values that read
        ' the pickers.
        Pa_Period.Visible = (Cb_PeriodSelection.SelectedValue = 5 Or Cb_PeriodSelection.SelectedValue = 6)
        Dtp_To.Visible = ToVisible
        Lb_To.Visible = ToVisible
        Lb_From.Text = If(ToVisible, "Dal", "Fino al (Incluso)")

        ' The tree moves only when panel visibility actually changes. Repeated selections with the
        ' same visibility leave the layout alone.
        If InitState <> Pa_Period.Visible Then 'StateChanged
            Me.SuspendDrawing
            If Pa_Period.Visible Then     'Contracted state
                If IsTreeViewFull Then
                    ' Showing the panel pushes the tree and its label down by the offset and
                    ' shortens the tree by the same amount, so its bottom edge stays fixed.
                    Tv_UserSelection.Location = New Point(Tv_UserSelection.Location.X, Tv_UserSelection.Location.Y + PanelTreeViewDifference)
                    Tv_UserSelection.Height -= PanelTreeViewDifference
                    la_sel_rep.Location = New Point(la_sel_rep.Location.X, la_sel_rep.Location.Y + PanelTreeViewDifference)
                    IsTreeViewFull = False
                End If
            Else   'Not Contracted
                If Not IsTreeViewFull Then
                    ' Hiding the panel moves the tree and label up and lengthens the tree,
                    ' reclaiming the panel's space.
                    Tv_UserSelection.Location = New Point(Tv_UserSelection.Location.X, Tv_UserSelection.Location.Y - PanelTreeViewDifference)
                    Tv_UserSelection.Height += PanelTreeViewDifference
                    la_sel_rep.Location = New Point(la_sel_rep.Location.X, la_sel_rep.Location.Y - PanelTreeViewDifference)
                    IsTreeViewFull = True
                End If
            End If
            Me.ResumeDrawing
        End If
    End Sub

End Class
