Imports CModule
Imports tscore

' Form per la gestione della lista delle aree
Partial Public Class frmDevices
    Inherits System.Windows.Forms.Form

    '' ricordiamo se e' la prima volta che inseriamo l'elenco dei reparti/utenti

    Private Enum term_icons As Integer
        area_attiva = 7
        area_inattiva = 7
        dev_inattivo = 1
        dev_verde = 2
        dev_arancio = 3
        dev_aqua = 6
        utenti = 8
    End Enum

    Private Sub LoadAreaData(ByVal AreaDept As AreaTreeObject, Optional ByVal Refresh As Boolean = False)
        ' Calls from a thread other than the UI thread return without doing anything, and nothing
        ' is marshaled.
        If Me.InvokeRequired Then Return
        ' Both buttons stay off until OnPropertiesModified enables them from RequiresSave.
        Bu_Assoc_Save.Enabled = False
        Bu_Assoc_Undo.Enabled = False


        '' mantiene lo stato dei nodi aperti
        Dim expanded_nodes = tsglobal.SaveTreeState(Tv_AreaUserDepartments)
        ' Expanded nodes and scroll position are taken before the tree is cleared and rebuilt,
        ' which would lose them.
        Dim currentscroll = ToolKit.extensions.GetControlScrollPos(Tv_AreaUserDepartments)


        '' rimuove gli eventi associati con l'altra area
        If Selected_Area IsNot Nothing Then RemoveHandler Selected_Area.OnPropertiesModified, AddressOf SelectedAreaDev_OnPropertiesModified

        '' ottiene l'area da usare
        Selected_Area = AreaDept

        '' memorizza il parent nel sotto-oggetto (funzione ricorsiva bottom-up)
        Selected_Area.Find_Parent(ATree)

        '' associa gli eventi 
        RemoveHandler Selected_Area.OnPropertiesModified, AddressOf SelectedAreaDev_OnPropertiesModified
        ' Removing first keeps a single handler when the same area is reloaded, as Save and Undo
        ' do with Selected_Area itself.
        AddHandler Selected_Area.OnPropertiesModified, AddressOf SelectedAreaDev_OnPropertiesModified


        ''--------------------- TAB REPARTI ----------------------------
        ' Riempie il tree con i reparti
        Tv_AreaUserDepartments.BeginUpdate()

        If Refresh Then
            RefreshUserDepartmentsForArea(Selected_Area)
        Else
            LoadUserDepartmentsForArea(Selected_Area)
        End If

        ' ripristina lo stato dei nodi e scroll, solo fino al secondo caricamento
        ' fra le prime aree può caricare lo stato dell'altra area!
        If tv_userdept_firstload Then
            ' On the first load there is no state from this area to restore, so the whole tree is
            ' expanded instead of applying a state taken from another area.
            tv_userdept_firstload = False
            Tv_AreaUserDepartments.ExpandAll()
            Tv_AreaUserDepartments.Nodes(0).EnsureVisible()
        Else
            tsglobal.RestoreTreeState(Tv_AreaUserDepartments, expanded_nodes)
        End If

        ToolKit.extensions.SetControlScrollPos(Tv_AreaUserDepartments, currentscroll)
        Tv_AreaUserDepartments.EndUpdate()

    End Sub


    ' crea il TreeView degli utenti e associazioni reparti
    Private Sub LoadUserDepartmentsForArea(ByVal Proj As AreaTreeObject)

        ' crea il tree
        Dim DTree = New DepartmentTree(False)
        Try

            ' riempie il tree
            RefreshUserDepartmentsForArea(Proj)
            Tv_AreaUserDepartments.ExpandAll()
            Tv_AreaUserDepartments.Nodes(0).EnsureVisible()
        Catch excp As Exception

            MessageBox.Show(excp.Message, "Oops!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Tv_AreaUserDepartments.Nodes.Clear()

        End Try

        ' Selecting the top node raises AfterSelect, which shows the options panel for it.
        Tv_AreaUserDepartments.SelectedNode = Tv_AreaUserDepartments.TopNode
    End Sub

#Region "Lista Reparti - Utenti Abilitati"

    ' refresh utenti abilitati per l'area
    Private Sub RefreshUserDepartmentsForArea(ByVal AreaOrDev As AreaTreeObject, Optional ByVal SelectedNodeName As String = "")

        ' The options panel is hidden while the tree is rebuilt, because the node it described is
        ' about to be cleared.
        ShowSelectedNodeOptions(False)

        ' completa il tree
        Try

            ' AfterCheck is detached while the nodes are rebuilt with their check states, and it
            ' is attached again only after the new root has been added.
            RemoveHandler Tv_AreaUserDepartments.AfterCheck, AddressOf Tv_AreaUserDepartments_AfterCheck

            Tv_AreaUserDepartments.Nodes.Clear()
            Dim DTree = New DepartmentTree(False)
            DTree.FillTree()

            '' riduce il tree all'ultimo reparto visibile
            DTree.HighestVisibileDepartment = APP.Profile.dept

            '' ritorna i reparti e gli utenti associati
            Dim auth_users_for_area(0) As List(Of Tree_UD_Association)
            Using cn As MySql.Data.MySqlClient.MySqlConnection = ToolKit.mysql.NewCN(False)
                Dim level As Integer = 0
                ' RecurseUp visits the selected area first, then its ancestors, and level counts
                ' the steps. For area A under P under G, slots 0, 1 and 2 hold A, P and G. The
                ' reverse after the loop turns that into G, P, A, so the list given to
                ' PopulateInheritanceUserAreaTreeView runs from the topmost area down to the
                ' selected one.
                AreaOrDev.RecurseUp(
                    Sub(n)
                        '' ottiene le associazioni
                        n.GetAssociations(cn, level)
                        '' ridimensiona 
                        If level > 0 Then ReDim Preserve auth_users_for_area(level)
                        ' The array is declared with one slot, so it grows only from the second
                        ' area on, and ReDim Preserve keeps the lists already stored.
                        auth_users_for_area(level) = n.AuthItems
                        level += 1
                    End Sub
                )
                '' inverte l'array
                Array.Reverse(auth_users_for_area)
            End Using


            ' aggiunge il tree degli utenti/reparti
            Dim node As TreeNode = InheritanceTreeView.PopulateInheritanceUserAreaTreeView(DTree.TopNodes(0), auth_users_for_area, _
                                                            AreaOrDev, Tv_AreaUserDepartments.Font, True, 0, False, False)

            Tv_AreaUserDepartments.Nodes.Add(node)
            AddHandler Tv_AreaUserDepartments.AfterCheck, AddressOf Tv_AreaUserDepartments_AfterCheck
        Catch excp As Exception
            MessageBox.Show(excp.Message, "Oops!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Tv_AreaUserDepartments.Nodes.Clear()

        End Try


    End Sub

#End Region ' reparti-utenti abilitati

#Region "SAVE"
    Private Sub SelectedAreaDev_OnPropertiesModified()
        ' Save and Undo are enabled together, and only while the area reports that it requires
        ' saving.
        Bu_Assoc_Save.Enabled = Selected_Area.RequiresSave
        Bu_Assoc_Undo.Enabled = Selected_Area.RequiresSave
    End Sub


    Private Sub Bu_Assoc_Save_Click(sender As System.Object, e As System.EventArgs) Handles Bu_Assoc_Save.Click
        If Selected_Area Is Nothing Then Return

        ' The pending changes are written first, then the area is reloaded with Refresh so the
        ' tree shows them and both buttons are disabled again.
        Selected_Area.UpdateAssociations()

        'aggiorna l'interfaccia
        LoadAreaData(Selected_Area, True)
    End Sub

    ''' <summary>
    ''' Undo reloads the area like Save does, but without calling UpdateAssociations first.
    ''' </summary>
    Private Sub Bu_Assoc_Undo_Click(sender As System.Object, e As System.EventArgs) Handles Bu_Assoc_Undo.Click
        If Selected_Area Is Nothing Then Return

        '' semplicemente ricarica i dati 
        LoadAreaData(Selected_Area, True)

    End Sub
#End Region ' save

    '' TAB REPARTI - UTENTI
#Region "Tab Reparti Utenti Abilitati"

    Private Sub Tv_AreaUserDepartments_AfterSelect(sender As System.Object, e As System.Windows.Forms.TreeViewEventArgs) Handles Tv_AreaUserDepartments.AfterSelect

        If Tv_AreaUserDepartments.SelectedNode Is Nothing Then

            ShowSelectedNodeOptions(False)
            Return
        End If

        Dim node = Tv_AreaUserDepartments.SelectedNode

        ' disegna le opzioni
        DrawNodeOptionPanel(node)
    End Sub

    Private Sub ShowSelectedNodeOptions(ByVal value As Boolean)
        flp_assoc_sel.Visible = value
        pa_assoc_sel_options.Visible = value
    End Sub

    Private Sub DrawNodeOptionPanel(ByVal n As TreeNode)
        ' The handlers are detached while the buttons are set to show the node's current state, so
        ' showing a node never writes into the area's auth and excl lists.
        RemoveHandler rb_assoc_include.CheckedChanged, AddressOf rb_assoc_include_CheckedChanged
        RemoveHandler rb_assoc_exclude.CheckedChanged, AddressOf rb_assoc_exclude_CheckedChanged
        RemoveHandler rb_assoc_auto.CheckedChanged, AddressOf rb_assoc_auto_CheckedChanged

        '' default
        rb_assoc_include.Checked = False
        ' All three are cleared first so that no choice from the previous node is left, including
        ' when the early return below is taken.
        rb_assoc_exclude.Checked = False
        rb_assoc_auto.Checked = False

        If Tv_AreaUserDepartments.SelectedNode Is Nothing Then
            ShowSelectedNodeOptions(False)
            Return
        End If

        '' ok posso procedere
        ShowSelectedNodeOptions(True)

        '' inserisce il nome del nodo e icona
        la_assoc_sel_name.Text = n.Text

        '' assegna come immagine quella del nodo
        If pb_assoc_sel_icon.BackgroundImage IsNot Nothing Then
            pb_assoc_sel_icon.BackgroundImage.Dispose()
        End If
        ' ImageList.Images returns a new bitmap on each read, so the previous one is disposed
        ' before it is replaced.
        pb_assoc_sel_icon.BackgroundImage = Tv_AreaUserDepartments.ImageList.Images(n.ImageIndex)

        ' DirectCast throws if the node's Tag is not an InheritanceNode.
        Dim inh = DirectCast(n.Tag, InheritanceNode)
        '' ora posiziona il flag "include - exclude - manual"
        Select Case inh.State

            Case EInheritanceNodeState.INC_MANUAL
                rb_assoc_include.Checked = True
                la_assoc_sel_state.Text = "Incluso"

            Case EInheritanceNodeState.EXC_MANUAL
                rb_assoc_exclude.Checked = True
                la_assoc_sel_state.Text = "Escluso"

            Case EInheritanceNodeState.INC_FROM_AREA
                rb_assoc_auto.Checked = True
                la_assoc_sel_state.Text = String.Format("Incluso - Eredita da area {0}", inh.UpperAreaName.ToUpper)

            Case EInheritanceNodeState.EXC_FROM_AREA
                rb_assoc_auto.Checked = True
                la_assoc_sel_state.Text = String.Format("Escluso - Eredita da area {0}", inh.UpperAreaName.ToUpper)

            Case EInheritanceNodeState.INC_FROM_DEPT
                rb_assoc_auto.Checked = True
                la_assoc_sel_state.Text = "Incluso - Eredita da reparto superiore"

            Case EInheritanceNodeState.EXC_FROM_DEPT
                rb_assoc_auto.Checked = True
                la_assoc_sel_state.Text = "Escluso - Eredita da reparto superiore"

            Case Else
                '' primo livelli, proviene da un'area superiore
                rb_assoc_auto.Checked = True
                la_assoc_sel_state.Text = "?? - Eredita da area superiore"

        End Select

        AddHandler rb_assoc_include.CheckedChanged, AddressOf rb_assoc_include_CheckedChanged
        AddHandler rb_assoc_exclude.CheckedChanged, AddressOf rb_assoc_exclude_CheckedChanged
        AddHandler rb_assoc_auto.CheckedChanged, AddressOf rb_assoc_auto_CheckedChanged
    End Sub

    ''-------------------------------------------------------------------------
    '' gestione toggle del flag includi-escludi-auto dell'oggetto selezionato
    Private Sub update_authlists(ByVal subject As IUserDept, ByVal auth As Boolean, ByVal excl As Boolean)
        ' Each choice sets both lists for the subject. Include puts the id in the auth list only,
        ' exclude puts it in the excl list only, and auto removes it from both so inheritance
        ' decides. After this call an id is never in both lists, and the Contains checks keep out
        ' duplicates.
        Dim al, el As EventList(Of Integer)

        ' Any type other than Users is handled as a department.
        If subject.type = UserDeptType.Users Then
            ' utente
            al = Selected_Area.AuthUsers
            el = Selected_Area.ExclUsers
        Else
            ' reparto
            al = Selected_Area.AuthDepartments
            el = Selected_Area.ExclDepartments
        End If


        ' aggiorna le liste auth - excl
        If auth Then
            ' inserisce se non presente
            If Not al.Contains(subject.id) Then al.Add(subject.id)
        Else
            ' rimuove se presente
            If al.Contains(subject.id) Then al.Remove(subject.id)
        End If

        If excl Then
            ' inserisce se non presente
            If Not el.Contains(subject.id) Then el.Add(subject.id)
        Else
            ' rimuove se presente
            If el.Contains(subject.id) Then el.Remove(subject.id)
        End If
    End Sub

    Private Sub rb_assoc_include_CheckedChanged(sender As Object, e As System.EventArgs) Handles rb_assoc_include.CheckedChanged

        ' CheckedChanged also fires on the button that loses its check when another one is chosen.
        ' Only the newly checked button updates the lists, so each switch runs one update.
        If rb_assoc_include.Checked Then
            Dim node = Tv_AreaUserDepartments.SelectedNode
            Dim inh = DirectCast(node.Tag, InheritanceNode)

            '' aggiorna le liste interne
            update_authlists(inh.subject, True, False)
            '' aggiorna il check a cascata obbediendo all'ereditarietà
            Tv_AreaUserDept_UpdateChecks(node)
        End If

    End Sub

    Private Sub rb_assoc_exclude_CheckedChanged(sender As Object, e As System.EventArgs) Handles rb_assoc_exclude.CheckedChanged

        If rb_assoc_exclude.Checked Then
            Dim node = Tv_AreaUserDepartments.SelectedNode
            Dim inh = DirectCast(node.Tag, InheritanceNode)

            ' aggiorna le liste interne
            update_authlists(inh.subject, False, True)
            ' aggiorna il check a cascata obbediendo all'ereditarietà
            Tv_AreaUserDept_UpdateChecks(node)
        End If
    End Sub

    Private Sub rb_assoc_auto_CheckedChanged(sender As Object, e As System.EventArgs) Handles rb_assoc_auto.CheckedChanged

        If rb_assoc_auto.Checked Then
            Dim node = Tv_AreaUserDepartments.SelectedNode
            Dim inh = DirectCast(node.Tag, InheritanceNode)

            ' aggiorna le liste interne
            update_authlists(inh.subject, False, False)
            ' aggiorna il check a cascata obbediendo all'ereditarietà
            Tv_AreaUserDept_UpdateChecks(node)
        End If
    End Sub


#End Region '' Tab Reparti Utenti Abilitati

End Class
