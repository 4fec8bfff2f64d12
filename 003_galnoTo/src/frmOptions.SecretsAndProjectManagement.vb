' Implements the project-management page of the options form, plus a small matcher that watches a
' sequence of integers. Selecting a node in Tv_ProjectSelection makes it the SelectedProject, then
' fills the user/department tree, the workcode list and the name fields, and subscribes to the
' project's OnPropertiesModified so the Save, Cancel and Refresh buttons follow its pending-change
' state. RefreshProjects reloads everything from the database and reselects the previous node,
' which runs AfterSelect again. Handlers are detached while controls are filled from code, so
' those fills do not write back into the project.
Imports System.Data.SqlClient
Imports tscore
Imports tscore.mdlComune
Imports System.ComponentModel
Imports Newtonsoft.Json
Imports ToolKit.Controls
Imports ToolKit.Crypto
Imports Newtonsoft.Json.Linq
Imports tscore.mdlExtensions

Partial Public Class frmOptions
    Inherits Form

    ''' <summary>
    ''' Matches a fixed six-value input sequence fed one value at a time and raises
    ''' SpecialSecretEvent once the last value matches.
    ''' </summary>
    Public Class Secrets

        Public Event SpecialSecretEvent()

        ''' <summary>
        ''' A VB upper bound of 5 gives six flags, one per element of Sequence.
        ''' </summary>
        Public switches(5) As Boolean
        Public Sequence As Integer() = {5, 5, 0, 5, 0, 0}
        Public ReadOnly SpecialKey As Integer = 131072

        ''' <summary>
        ''' Index of the next expected element in Sequence, from 0 to 5.
        ''' </summary>
        Dim count As Integer = 0

        ''' <summary>
        ''' A matching value sets its flag and advances count; any mismatch resets to the start. The
        ''' mismatching value is not re-tried as a first element, so 5,5,5 fails at step 2 and the
        ''' third 5 is discarded. Only the full run 5,5,0,5,0,0 raises the event.
        ''' </summary>
        Public Sub IsCorrect(val As Integer)
            Select Case count
                Case 0
                    If Sequence(count) = val Then
                        switches(count) = True
                        count = count + 1
                    Else
                        Reset()
                    End If

                Case 1
                    If Sequence(count) = val Then
                        switches(count) = True
                        count = count + 1
                    Else
                        Reset()
                    End If

                Case 2
                    If Sequence(count) = val Then
                        switches(count) = True
                        count = count + 1
                    Else
                        Reset()
                    End If

                Case 3
                    If Sequence(count) = val Then
                        switches(count) = True
                        count = count + 1
                    Else
                        Reset()
                    End If

                Case 4
                    If Sequence(count) = val Then
                        switches(count) = True
                        count = count + 1
                    Else
                        Reset()
                    End If

                Case 5
                    If Sequence(count) = val Then
                        switches(count) = True
                        ' Resetting right after the event means the next value starts a new match,
                        ' and all switches read False again.
                        RaiseEvent SpecialSecretEvent()
                        Reset()
                    Else
                        Reset()
                    End If
            End Select


        End Sub

        Private Sub Reset()

            For i As Integer = 0 To switches.Length - 1
                switches(i) = False
            Next

            count = 0

        End Sub

    End Class

#Region "Project Management"

    Private Sub Tv_ProjectSelection_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles Tv_ProjectSelection.AfterSelect

        If Tv_ProjectSelection.SelectedNode IsNot Nothing Then

            Try
                If SelectedProject IsNot Nothing Then
                    ' Only a project whose ID is not -1 is asked to Revert. If Revert returns
                    ' False, the lists are reloaded and the new selection is abandoned; otherwise
                    ' the old project's handler is detached before switching.
                    If SelectedProject.ProjectID <> -1 AndAlso Not SelectedProject.Revert() Then
                        RefreshProjects()
                        Exit Sub
                    Else
                        RemoveHandler SelectedProject.OnPropertiesModified, AddressOf SelectedProject_OnPropertiesModified
                    End If
                End If

                SelectedProject = CType(Tv_ProjectSelection.SelectedNode.Tag, TS_Project)

                ' Cleared first so LoadProjectData can fill the tree; it is set again below once
                ' the project kind is known.
                Tv_ProjectUserDepartments.IsReadOnly = False
                LoadProjectData()

                ' A project with ParentID -1 is the root. Its user/department mapping and name
                ' fields are locked, but its workcodes stay editable.
                If SelectedProject.ParentID = -1 Then

                    La_ProjectUserDepartments.Text = $"Abbinamento con Utenti e Reparti{ToolKit.common.NL}(progetto principale non modificabile)"
                    Tv_ProjectUserDepartments.IsReadOnly = True

                    Lv_WorkCodeSelectionProjects.Enabled = True

                    Tb_ProjectDesc.Enabled = False
                    Tb_ProjectName.Enabled = False
                    Tb_ProjectShortName.Enabled = False

                Else


                    La_ProjectUserDepartments.Text = "Abbinamento con Utenti e Reparti"
                    Tv_ProjectUserDepartments.IsReadOnly = False
                    Lv_WorkCodeSelectionProjects.Enabled = True

                    Tb_ProjectDesc.Enabled = True
                    Tb_ProjectName.Enabled = True
                    Tb_ProjectShortName.Enabled = True

                End If

                Lb_ProjectName.Text = $"Progetto Selezionato: {SelectedProject.Name}"

                AddHandler SelectedProject.OnPropertiesModified, AddressOf SelectedProject_OnPropertiesModified
                ' Called directly so the buttons match the new project's state without waiting for
                ' a property change.
                SelectedProject_OnPropertiesModified()

                WorkCodeSetAllowedActions()

            Catch ex As Exception
                ' When Debug_talk is off, the exception is swallowed and the page stays as far as
                ' it got.
                If APP.Debug_talk = True Then MessageBox.Show("[Debug] tUtenti_AfterSelect :" & ToolKit.common.NL & ex.Message, "Oops!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If

    End Sub

    Private Sub Tb_ProjectName_TextChanged(sender As Object, e As EventArgs) Handles Tb_ProjectName.TextChanged
        If SelectedProject Is Nothing Then Exit Sub
        ' Typing writes straight into the project, so the label tracks the edited name.
        SelectedProject.Name = Tb_ProjectName.Text
        Lb_ProjectName.Text = $"Progetto Selezionato: {SelectedProject.Name}"
    End Sub

    Private Sub Tb_ProjectShortName_TextChanged(sender As Object, e As EventArgs) Handles Tb_ProjectShortName.TextChanged
        If SelectedProject Is Nothing Then Exit Sub
        SelectedProject.ShortName = Tb_ProjectShortName.Text
    End Sub

    Private Sub Tb_ProjectDesc_TextChanged(sender As Object, e As EventArgs) Handles Tb_ProjectDesc.TextChanged
        If SelectedProject Is Nothing Then Exit Sub
        SelectedProject.Description = Tb_ProjectDesc.Text
    End Sub

    Private Sub TC_ProjectWorkcodes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TC_ProjectWorkcodes.SelectedIndexChanged
        ' Switching tabs reloads from the database only when nothing is pending, so unsaved edits
        ' are kept.
        If SelectedProject Is Nothing OrElse Not SelectedProject.RequiresSave Then RefreshProjects()
    End Sub

    Private Sub Bu_RefreshProjects_Click(sender As Object, e As EventArgs) Handles Bu_RefreshProjects.Click

        RefreshProjects()

    End Sub

    Private Sub Tv_ProjectSelection_BeforeSelect(sender As Object, e As TreeViewCancelEventArgs)

    End Sub

    ''' <summary>
    ''' Clearing SelectedProject first stops AfterSelect from calling Revert on the old project when
    ''' LoadProjectTreeView reselects a node. That reselection runs AfterSelect, which sets
    ''' SelectedProject again and attaches the handler.
    ''' </summary>
    Private Sub RefreshProjects()

        If SelectedProject IsNot Nothing Then RemoveHandler SelectedProject.OnPropertiesModified, AddressOf SelectedProject_OnPropertiesModified

        SelectedProject = Nothing

        LoadProjectTreeView()
        If SelectedProject IsNot Nothing Then LoadWorkCodesforProjects(SelectedProject)
        ' Removing and then adding leaves exactly one subscription, even though AfterSelect has
        ' already attached one.
        If SelectedProject IsNot Nothing Then RemoveHandler SelectedProject.OnPropertiesModified, AddressOf SelectedProject_OnPropertiesModified
        If SelectedProject IsNot Nothing Then AddHandler SelectedProject.OnPropertiesModified, AddressOf SelectedProject_OnPropertiesModified

    End Sub

    Private Sub SelectedProject_OnPropertiesModified()

        ' A project whose ID is -1 can always be cancelled; any other project only when it has
        ' pending changes.
        Bu_ProjectCancelChanges.Enabled = If(SelectedProject.ProjectID <> -1, SelectedProject.RequiresSave, True)
        Bu_ProjectSaveChanges.Enabled = SelectedProject.RequiresSave
        Bu_RefreshProjects.Enabled = Not SelectedProject.RequiresSave

    End Sub

    Private Sub LoadProjectData(Optional Refresh As Boolean = False)

        ' Off the UI thread this returns without doing anything.
        If InvokeRequired Then Exit Sub

        ' Controllo lo stato dei nodi
        Dim nodeState As Dictionary(Of String, Boolean) = CModule.tsglobal.SaveTreeState(Tv_ProjectUserDepartments)
        ' Tree expansion and scroll position are captured before the rebuild and restored after
        ' it, so refilling does not collapse or jump the view.
        Dim scrollPos As Point = Tv_ProjectUserDepartments.GetControlScrollPos
        Tv_ProjectUserDepartments.BeginUpdate()

        If Refresh Then RefreshUserDepartmentsForProjects(SelectedProject) Else LoadUserDepartmentsForProjects(SelectedProject)
        LoadWorkCodesforProjects(SelectedProject)
        ' Rispristino lo stato dei nodi dopo popolamento
        Call CModule.tsglobal.RestoreTreeState(Tv_ProjectUserDepartments, nodeState)
        Tv_ProjectUserDepartments.SetControlScrollPos(scrollPos)
        Tv_ProjectUserDepartments.EndUpdate()

        ' Detached so that assigning the fields below does not call the TextChanged handlers and
        ' write the same values back into the project.
        RemoveHandler Tb_ProjectName.TextChanged, AddressOf Tb_ProjectName_TextChanged
        RemoveHandler Tb_ProjectShortName.TextChanged, AddressOf Tb_ProjectShortName_TextChanged
        RemoveHandler Tb_ProjectDesc.TextChanged, AddressOf Tb_ProjectDesc_TextChanged

        Tb_ProjectName.Text = SelectedProject.Name
        Tb_ProjectShortName.Text = SelectedProject.ShortName
        Tb_ProjectDesc.Text = SelectedProject.Description

        AddHandler Tb_ProjectName.TextChanged, AddressOf Tb_ProjectName_TextChanged
        AddHandler Tb_ProjectShortName.TextChanged, AddressOf Tb_ProjectShortName_TextChanged
        AddHandler Tb_ProjectDesc.TextChanged, AddressOf Tb_ProjectDesc_TextChanged

    End Sub

    Private Sub LoadWorkCodesforProjects(SelProject As TS_Project)

        ' Reloads projects from the database before reading them, so authorisations reflect stored
        ' data.
        ProjectManager.RefreshFromDB(Nothing)

        Lb_SelectedWorkcode.Text = ""

        Lv_WorkCodeSelectionProjects.BeginUpdate()
        Lv_WorkCodeSelectionProjects.Items.Clear()
        ' Detached while items are built, so setting Checked does not fire ItemChecked.
        RemoveHandler Lv_WorkCodeSelectionProjects.ItemChecked, AddressOf Lv_WorkCodeSelectionProjects_ItemChecked

        Dim projects = ProjectManager.Projects
        Dim ProjectRoot = projects.TopNodes()(0)

        For Each workcode In ProjectManager.GetWorkcodes
            ' Workcodes with Number 0 are never listed.
            If workcode.Number = 0 Then Continue For

            Dim LvItem As New ListViewItem()
            With LvItem
                .Tag = workcode
                .Name = workcode.dbId
                .UseItemStyleForSubItems = True

                Dim SItem As New ListViewItem.ListViewSubItem(LvItem, workcode.OutputFullTitle)

                ' For any project whose ID is not 1, a workcode authorised on the root is shown
                ' checked and greyed, and its sub-item Tag is set True. The item selection label
                ' uses that Tag to add its suffix.
                If SelProject.ProjectID <> 1 AndAlso ProjectRoot.AuthWorkcodes.Contains(workcode.dbId) Then
                    .Checked = True
                    .ForeColor = Color.FromArgb(1, Color.DimGray)
                    SItem.Tag = True
                Else
                    ' Otherwise the check mirrors the project's own AuthWorkcodes, and the Tag
                    ' stays False.
                    .Checked = SelProject.AuthWorkcodes.Contains(workcode.dbId)
                    SItem.Tag = False
                End If

                .SubItems.Add(SItem)

                Lv_WorkCodeSelectionProjects.Items.Add(LvItem)

            End With
        Next

        Lv_WorkCodeSelectionProjects.EndUpdate()
        AddHandler Lv_WorkCodeSelectionProjects.ItemChecked, AddressOf Lv_WorkCodeSelectionProjects_ItemChecked

    End Sub

    Private Sub LoadUserDepartmentsForProjects(Proj As TS_Project)

        Dim DepTre As New tscore.DepartmentTree(False)

        Try

            RefreshUserDepartmentsForProjects(Proj)

            ' Espando tutti i nodi
            Tv_ProjectUserDepartments.ExpandAll()
            ' Nodes(0) throws if the rebuild left the tree empty. The Catch then reports it and
            ' leaves the tree cleared.
            Tv_ProjectUserDepartments.Nodes(0).EnsureVisible()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Oops!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Tv_ProjectUserDepartments.Nodes.Clear()
        End Try

        Tv_ProjectUserDepartments.SelectedNode = Tv_ProjectUserDepartments.TopNode

    End Sub

    Private Sub RefreshUserDepartmentsForProjects(Project As TS_Project, Optional SelectedNodeName As String = "")

        Try

            ' Detached during the rebuild so that checks set while populating do not reach
            ' Tv_ProjectUserDepartments_AfterCheck.
            RemoveHandler Tv_ProjectUserDepartments.AfterCheck, AddressOf Tv_ProjectUserDepartments_AfterCheck

            Tv_ProjectUserDepartments.Nodes.Clear()

            Dim dt As New DepartmentTree(False)
            dt.FillTree()
            ' The visible department limit is taken from the current profile after the full tree
            ' is filled.
            dt.HighestVisibileDepartment = APP.Profile.dept

            Dim UserRootNode As TreeNode = InheritanceTreeView.PopulateInheritanceUserProjectTreeView(dt.TopNodes(0), Project, Tv_ProjectUserDepartments,
                                                                                                       True, 0, False, False)

            Tv_ProjectUserDepartments.Nodes.Add(UserRootNode)

            AddHandler Tv_ProjectUserDepartments.AfterCheck, AddressOf Tv_ProjectUserDepartments_AfterCheck

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Oops!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Tv_ProjectUserDepartments.Nodes.Clear()
        End Try

    End Sub

    Private Sub LoadProjectTreeView()

        ProjectManager.RefreshFromDB(Nothing)

        Dim tsID As String = ""

        ' The selected node's Name is kept so the same project can be found again after the tree
        ' is rebuilt.
        If Tv_ProjectSelection.SelectedNode IsNot Nothing Then tsID = Tv_ProjectSelection.SelectedNode.Name

        Tv_ProjectSelection.BeginUpdate()
        Tv_ProjectSelection.Nodes.Clear()

        Dim ProjectRoot As TreeNode = InheritanceTreeView.PopulateProjectTreeView(ProjectManager.Projects.TopNodes()(0),
                                                                                  Tv_ProjectSelection, 0)
        Tv_ProjectSelection.Nodes.Add(ProjectRoot)

        ' The tree gets an image list with a single image.
        Dim ImgL As New ImageList

        ImgL.Images.Add(My.Resources.house_2_16x16)

        Tv_ProjectSelection.ImageList = ImgL
        Tv_ProjectSelection.ExpandAll()
        Tv_ProjectSelection.Nodes(0).EnsureVisible()
        Tv_ProjectSelection.EndUpdate()

        Tv_ProjectSelection.Enabled = True

        If Not String.IsNullOrEmpty(tsID) Then
            ' Find searches all levels by Name. If the project no longer exists, FirstOrDefault
            ' gives Nothing and no node is selected.
            Tv_ProjectSelection.SelectedNode = Tv_ProjectSelection.Nodes.Find(tsID, True).FirstOrDefault
        Else
            Tv_ProjectSelection.SelectedNode = Tv_ProjectSelection.Nodes(0)
        End If

    End Sub

    Private Sub WorkCodeSetAllowedActions()

        Dim hasSelProj As Boolean = SelectedProject IsNot Nothing
        ' SelectedNode must be set here; AfterSelect only calls this once it has checked that.
        ' Sub-projects can only be created under the level-0 node, and deletion is allowed only
        ' below it, so the two buttons are always opposite.
        Bu_CreateSubProject.Enabled = Tv_ProjectSelection.SelectedNode.Level = 0
        Bu_DeleteProject.Enabled = Not Bu_CreateSubProject.Enabled

        ' Same rule as SelectedProject_OnPropertiesModified, guarded for a missing project; with
        ' no project, Cancel is enabled.
        Bu_ProjectCancelChanges.Enabled = If(hasSelProj AndAlso SelectedProject.ProjectID <> -1, hasSelProj AndAlso SelectedProject.RequiresSave, True)
        Bu_ProjectSaveChanges.Enabled = hasSelProj AndAlso SelectedProject.RequiresSave

    End Sub

#End Region

    Private Sub Lv_WorkCodeSelectionProjects_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles Lv_WorkCodeSelectionProjects.ItemSelectionChanged
        ' SubItems(1) is the title sub-item added in LoadWorkCodesforProjects; its Tag True marks
        ' a workcode inherited from the root.
        Lb_SelectedWorkcode.Text = $"Codice Lavoro: {e.Item.SubItems.Item(1).Text}{If(e.Item.SubItems.Item(1).Tag = True, " - Registrato su TimeStudio", "")}"
    End Sub

    Private Sub Bu_CalcRules_Alert_Default_Click(sender As Object, e As EventArgs) Handles Bu_CalcRules_Alert_Default.Click
        ' Restores the alert range to 0 and 1080.
        Nud_maxinout_min.Value = 0
        Nud_maxinout_max.Value = 1080
    End Sub

    Private Sub bu_smartsync_options_Click(sender As Object, e As EventArgs) Handles bu_smartsync_options.Click

        ' The options dialog opens only when the SmartSync service reports itself valid; otherwise
        ' the click does nothing.
        If APP.Services.SmartSync.valid = True Then

            ' Using disposes the modal dialog once it closes.
            Using x As New frmSmartSync_Options
                x.ShowDialog()
            End Using

        End If

    End Sub

End Class
