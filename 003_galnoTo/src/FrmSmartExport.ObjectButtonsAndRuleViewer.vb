' Rebuilds the export editor's object-selection tabs and rule panel whenever the selection in the
' export tree changes, starts the export run, and deletes or moves items in that tree.
' Tv_SEObjectView_AfterSelect updates SmartExport.SelectedExportObject and the current loop
' through REC_FindSetParentLoop, then, when needed, calls BuildTabPage, which runs
' RefreshObjectButtons and then RefreshRuleViewer. RefreshObjectButtons builds a new TabControl on
' every call and swaps it into MainTabControl. It restores the previously selected tabs by their
' caption through the LastSelectedTabUpperName and LastSelectedTabUpperIndex fields. The tab
' buttons call AddNewLoop, AddNewGroup and AddNewObject, while the delete and move-up handlers
' edit SmartExport's lists, set SaveNeeded and repopulate the tree.
Imports galnoTo.tscore

Partial Public Class FrmSmartExport
    Inherits Form

    ''' <summary>
    ''' Builds the "Proprietà" tab hosting Pa_RuleSelection, the "Contenitori" tab with one button
    ''' per loop type plus a new-group row, and the "Oggetti" tab wrapping Tc_ObjectSelection with
    ''' one sub-tab per object category. When an export object is selected, it also adds condition
    ''' and arithmetic tabs.
    ''' </summary>
    Private Sub RefreshObjectButtons()
        ' The inner tab selection is remembered by index and caption so it can be restored after
        ' the pages are regenerated; with nothing selected both stay at 0 and empty.
        Dim Index As Integer = 0
        Dim Name As String = ""

        If Tc_ObjectSelection.TabPages.Count > 0 AndAlso
                Not IsNothing(Tc_ObjectSelection.SelectedTab) Then
            Index = Tc_ObjectSelection.TabPages.IndexOf(Tc_ObjectSelection.SelectedTab)
            Name = Tc_ObjectSelection.SelectedTab.Text
        End If

        ' The outer selection is kept in form fields because MainTabControl itself is replaced
        ' below.
        If Not IsNothing(MainTabControl) Then
            If MainTabControl.TabPages.Count > 0 AndAlso Not IsNothing(MainTabControl.SelectedTab) Then
                LastSelectedTabUpperIndex = MainTabControl.TabPages.IndexOf(MainTabControl.SelectedTab)
                LastSelectedTabUpperName = MainTabControl.SelectedTab.Text
            End If
            ' The old control is only detached here and is disposed near the end, after
            ' Pa_RuleSelection and Tc_ObjectSelection have been moved into the new pages, so those
            ' reused controls are not disposed along with it.
            MainTabControl.Parent.Controls.Remove(MainTabControl)
        End If

        Dim NewTabControl As New TabControl

        ' Old category pages are disposed explicitly, because Controls.Clear only removes them and
        ' does not release their buttons.
        DisposeChildren(Tc_ObjectSelection)
        Tc_ObjectSelection.Controls.Clear()
        NewTabControl.Controls.Clear()
        Pa_ObjectSelection.Controls.Clear()
        Pa_ObjectSelection.Controls.Add(NewTabControl)
        NewTabControl.Dock = DockStyle.Fill
        ' Drawing stays suspended while pages are added and is resumed at the end of the method;
        ' the two calls must stay paired.
        ToolKit.extensions.SuspendDrawing(NewTabControl)

        Dim RuleTab As New TabPage
        RuleTab.Controls.Add(Pa_RuleSelection)
        RuleTab.Text = "Proprietà"
        Pa_RuleSelection.Dock = DockStyle.Fill
        NewTabControl.TabPages.Add(RuleTab)

        Dim LoopTab As New TabPage
        Dim LoopCB As New FlowLayoutPanel
        LoopTab.Controls.Add(LoopCB)
        LoopTab.Text = "Contenitori"
        LoopCB.Dock = DockStyle.Fill
        ' Each lambda captures its own Lo, so each button adds the loop type it was created for.
        For Each Lo As LoopType In SmartExport.LoopSelection
            Dim Bu As New Button
            Bu.Text &= (LoopTypeToString(Lo))
            AddHandler Bu.Click,
                    Sub(sender As Object, e As EventArgs)
                        AddNewLoop(Lo)
                    End Sub
            LoopCB.Controls.Add(Bu)
        Next

        Dim btm_FlowPanel As New FlowLayoutPanel
        LoopTab.Controls.Add(btm_FlowPanel)
        ' SendToBack makes the bottom-docked strip claim its edge before the fill-docked LoopCB
        ' lays out, so the loop buttons do not cover it.
        btm_FlowPanel.SendToBack()
        btm_FlowPanel.Dock = DockStyle.Bottom
        btm_FlowPanel.FlowDirection = FlowDirection.LeftToRight
        If APP.Debug Then btm_FlowPanel.BorderStyle = BorderStyle.FixedSingle

        Dim Lab As New Label
        Lab.Text = "Nome:"
        Lab.AutoSize = False
        btm_FlowPanel.Controls.Add(Lab)


        Dim Text As New TextBox
        btm_FlowPanel.Controls.Add(Text)
        Text.Text = "Gruppo"

        Dim Bu_NewGroup As New Button
        Bu_NewGroup.Text = "Nuovo Gruppo"
        AddHandler Bu_NewGroup.Click,
                Sub(sender As Object, e As EventArgs)
                    ' The text box is read at click time, so the group gets whatever name is typed
                    ' then, "Gruppo" by default.
                    AddNewGroup(Text.Text)
                End Sub
        btm_FlowPanel.Controls.Add(Bu_NewGroup)

        For Each a As Control In LoopCB.Controls
            If TypeOf a Is Button Then
                a.Size = New Size(150, 30)
            End If
        Next

        NewTabControl.TabPages.Add(LoopTab)

        ' The label is sized after the text box exists so that its height matches the box.
        Lab.TextAlign = ContentAlignment.MiddleRight
        Lab.Height = Text.Height
        Lab.Width = 50


        Bu_NewGroup.Size = New Size(100, 24)
        btm_FlowPanel.Height = 30


        ' One sub-tab is built per entry of TabControlDataList, holding one button per item.
        For Each TabList In SmartExport.ObjectTabItems.TabControlDataList

            Dim TabPageItems As New TabPage
            TabPageItems.Text = TabList.TabName

            Dim Cc_FlowPanel As New FlowLayoutPanel
            TabPageItems.Controls.Add(Cc_FlowPanel)
            Cc_FlowPanel.Dock = DockStyle.Fill

            For Each Item In TabList.Itemlist
                Dim Bu As New Button
                ' The index is fixed when the button is built. DirectCast requires each Item.Value
                ' to be an SE_Object, and IndexOf gives -1 if it is not in InternalObject_List.
                Dim ObjIndex As Integer = SmartExport.InternalObject_List.IndexOf(DirectCast(Item.Value, SE_Object))
                Bu.Text = Item.Name
                AddHandler Bu.Click,
                        Sub(sender As Object, e As EventArgs)
                            AddNewObject(ObjIndex)
                        End Sub
                Cc_FlowPanel.Controls.Add(Bu)
            Next

            For Each cBu As Control In Cc_FlowPanel.Controls
                cBu.Size = (New Size(160, 30))
            Next

            Tc_ObjectSelection.TabPages.Add(TabPageItems)

        Next

        ' If a regenerated page has the remembered caption, its index wins; otherwise the old
        ' index is kept.
        For Each ctp As TabPage In Tc_ObjectSelection.TabPages
            If ctp.Text = Name Then Index = Tc_ObjectSelection.TabPages.IndexOf(ctp)
        Next

        ' This clamps to the last page: with 3 pages and a saved index of 5, page 2 is selected,
        ' and a saved index of 2 also lands on page 2 through the Else branch.
        If Index < Tc_ObjectSelection.TabPages.Count - 1 Then
            Tc_ObjectSelection.SelectTab(Index)
        Else
            Tc_ObjectSelection.SelectTab(Tc_ObjectSelection.TabPages.Count - 1)
        End If

        Dim Cont As New TabPage("Oggetti")
        Cont.Controls.Add(Tc_ObjectSelection)

        Tc_ObjectSelection.Dock = DockStyle.Fill
        Tc_ObjectSelection.Visible = True
        NewTabControl.TabPages.Add(Cont)

        ' The condition tab is added for any selected export object, the arithmetic tab only for
        ' an SE_Object; building them also sets LastConditionalViewer and LastArithmaticViewer.
        If Not IsNothing(SmartExport.SelectedExportObject) Then NewTabControl.TabPages.Add(BuildConditionalTabPage(SmartExport.SelectedExportObject))
        If Not IsNothing(SmartExport.SelectedExportObject) AndAlso TypeOf SmartExport.SelectedExportObject Is SE_Object Then NewTabControl.TabPages.Add(BuildArithmaticTabPage(SmartExport.SelectedExportObject))

        If Not IsNothing(MainTabControl) Then MainTabControl.Dispose()
        MainTabControl = NewTabControl

        ' The outer tab is restored the same way as the inner one: by caption first, then by the
        ' saved index clamped to the last page.
        If Not IsNothing(NewTabControl) Then
            For Each tb As TabPage In NewTabControl.TabPages
                If tb.Text = LastSelectedTabUpperName Then LastSelectedTabUpperIndex = NewTabControl.TabPages.IndexOf(tb)
            Next

            If LastSelectedTabUpperIndex < NewTabControl.TabPages.Count - 1 Then
                NewTabControl.SelectTab(LastSelectedTabUpperIndex)
            Else
                NewTabControl.SelectTab(NewTabControl.TabPages.Count - 1)
            End If
        End If

        ToolKit.extensions.ResumeDrawing(NewTabControl)

    End Sub

    ''' <summary>
    ''' Replaces the panel content with a new PropertiesViewer bound to the Rules of the selected
    ''' SE_Object, SE_Group or SE_Loop; any other selection leaves the panel empty. ObjectProperties
    ''' is assigned only when the object's ValueList has entries.
    ''' </summary>
    Private Sub RefreshRuleViewer()
        If Not IsNothing(Tv_SEObjectView.SelectedNode) AndAlso (TypeOf Tv_SEObjectView.SelectedNode.Tag Is SE_Object Or TypeOf Tv_SEObjectView.SelectedNode.Tag Is SE_Group Or TypeOf Tv_SEObjectView.SelectedNode.Tag Is SE_Loop) Then
            DisposeChildren(Pa_RuleSelection)
            Pa_RuleSelection.Controls.Clear()
            Dim Ru As New PropertiesViewer
            Pa_RuleSelection.Controls.Add(Ru)
            If TypeOf Tv_SEObjectView.SelectedNode.Tag Is SE_Object Then
                Dim Obj As SE_Object = Tv_SEObjectView.SelectedNode.Tag
                Ru.Rules = Obj.Rules
                If Obj.ValueList.Count > 0 Then
                    Ru.ObjectProperties = Obj.ValueList
                End If

            ElseIf TypeOf Tv_SEObjectView.SelectedNode.Tag Is SE_Group Then
                Dim Obj As SE_Group = Tv_SEObjectView.SelectedNode.Tag
                Ru.Rules = Obj.Rules
            ElseIf TypeOf Tv_SEObjectView.SelectedNode.Tag Is SE_Loop Then
                Dim Obj As SE_Loop = Tv_SEObjectView.SelectedNode.Tag
                Ru.Rules = Obj.Rules
            End If

            Ru.Dock = DockStyle.Fill
            Ru.Start()

            ' The handler is attached after Start, so an EnableSave raised synchronously inside
            ' Start does not reach EnableSmartExportSave.
            AddHandler Ru.EnableSave,
                Sub()
                    EnableSmartExportSave()
                End Sub
        Else
            DisposeChildren(Pa_RuleSelection)
            Pa_RuleSelection.Controls.Clear()
        End If
    End Sub

    Private Sub Bu_DateNext_Click(sender As Object, e As EventArgs) Handles Bu_DateNext.Click
        DateSelected = DateSelected.AddMonths(1)
    End Sub

    Private Sub Bu_DateBack_Click(sender As Object, e As EventArgs) Handles Bu_DateBack.Click
        DateSelected = DateSelected.AddMonths(-1)
    End Sub

    ''' <summary>
    ''' Stops if the target folder is missing, or if the file exists and FileAction is NoAction; any
    ''' other file action lets the export proceed.
    ''' </summary>
    Private Sub Bu_Apply_Click(sender As Object, e As EventArgs) Handles Bu_Apply.Click
        If Not IO.Directory.Exists(SmartExport.ExportFileSettings.FileFolder) Then
            MessageBox.Show("La cartella di destinazione del file non esiste", "Cartella non trovata", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If IO.File.Exists(SmartExport.ExportFileSettings.WriteFullName) Then
            If SmartExport.ExportFileSettings.FileAction = FileActions.NoAction Then
                MessageBox.Show("File già esistente, l'esportazione verrà interrotta", "File già esistente", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If


        Dim SEP As SmartExport_Process
        SmartExport.DateStart = DateStart
        SmartExport.DateEnd = DateEnd
        ' The subject is the tag of the selected node in the user tree, either a department or a
        ' user.
        SmartExport.Subject = If(TypeOf Tv_UserSelection.SelectedNode.Tag Is TS_Department, DirectCast(Tv_UserSelection.SelectedNode.Tag, TS_Department), DirectCast(Tv_UserSelection.SelectedNode.Tag, TS_User))
        SmartExport.Subject.IsMinimal = True

        ' The interrupt flag is cleared before each run so that a stop requested during an earlier
        ' export does not carry over.
        SmartExport.ThInterrupt = False

        Using SEP_Dialog As New frmSmartExport_Dialog
            SEP = New SmartExport_Process(SmartExport, SmartExport_Process.SE_mode.Normal, SEP_Dialog)
            SEP_Dialog.SE_Proc = SEP

            ' The form stays disabled while the modal dialog runs and is re-enabled only after the
            ' Using block has disposed the dialog.
            Me.Enabled = False
            SEP_Dialog.ShowDialog()
        End Using

        Me.Enabled = True

    End Sub

    Private Sub Cb_RuleSelect_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub
    ''' <summary>
    ''' Rules are removed from the Rules list of whichever parent type owns the node. Boolean nodes,
    ''' which are the branch children of a conditional flow, are ignored, and every other tagged
    ''' node goes to DeleteSelectedObject.
    ''' </summary>
    Private Sub Bu_Delete_Click(sender As Object, e As EventArgs) Handles Bu_Delete.Click

        Dim Parent As TreeNode
        If Not IsNothing(Tv_SEObjectView.SelectedNode) Then

            ' The parent is captured before the tree is repopulated, so it can be passed to
            ' Populate_ObjectTreeView as the node to return to.
            Parent = Tv_SEObjectView.SelectedNode.Parent

            If TypeOf Tv_SEObjectView.SelectedNode.Tag Is SE_Rule Then
                Dim SERule As SE_Rule = DirectCast(Tv_SEObjectView.SelectedNode.Tag, SE_Rule)
                If TypeOf Tv_SEObjectView.SelectedNode.Parent.Tag Is SE_Group Then
                    Dim Obj As SE_Group = DirectCast(Tv_SEObjectView.SelectedNode.Parent.Tag, SE_Group)
                    Obj.Rules.Remove(SERule)
                ElseIf TypeOf Tv_SEObjectView.SelectedNode.Parent.Tag Is SE_Object Then
                    Dim Obj As SE_Object = DirectCast(Tv_SEObjectView.SelectedNode.Parent.Tag, SE_Object)
                    Obj.Rules.Remove(SERule)
                ElseIf TypeOf Tv_SEObjectView.SelectedNode.Parent.Tag Is SE_Loop Then
                    Dim Obj As SE_Loop = DirectCast(Tv_SEObjectView.SelectedNode.Parent.Tag, SE_Loop)
                    Obj.Rules.Remove(SERule)
                End If
            ElseIf TypeOf Tv_SEObjectView.SelectedNode.Tag Is Boolean Then
                'if boolean do nothing
            Else
                SmartExport.DeleteSelectedObject(Tv_SEObjectView.SelectedNode.Tag)
            End If

            SaveNeeded = True
            Populate_ObjectTreeView(False, Parent)
            RefreshObjectButtons()
            Tv_SEObjectView.Focus()
        End If
    End Sub
    Private Sub Tv_UserSelection_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles Tv_UserSelection.AfterSelect
        If Not IsNothing(SmartExport) Then
            If (TypeOf e.Node.Tag Is TS_Department) Then
                Lb_UserSelect.Text = String.Format("Reparto Selezionato: {0}", e.Node.Text)
            Else
                Lb_UserSelect.Text = String.Format("Utente Selezionato: {0}", e.Node.Text)
            End If

        End If
    End Sub

    ''' <summary>
    ''' A node with an object or rule finds its enclosing loop and becomes SelectedExportObject; for
    ''' a rule, its Parent is used instead. A Boolean branch node selects its conditional flow, and
    ''' anything else clears both selection and current loop. The tabs are rebuilt only when Reb
    ''' ends up True.
    ''' </summary>
    Private Sub Tv_SEObjectView_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles Tv_SEObjectView.AfterSelect

        Dim Reb As Boolean = False

        ' Choosing the root node clears the selected loop before the tag-based branches run.
        If Tv_SEObjectView.SelectedNode Is Tv_SEObjectView.Nodes.Item(0) Then
            SmartExport.SelectedLoop = Nothing
        End If


        ToolKit.extensions.SuspendDrawing(Pa_ObjectSelection)


        If Not IsNothing(Tv_SEObjectView.SelectedNode.Tag) AndAlso Not TypeOf Tv_SEObjectView.SelectedNode.Tag Is Boolean Then
            REC_FindSetParentLoop(Tv_SEObjectView.SelectedNode)

            If Not IsNothing(Tv_SEObjectView.SelectedNode) Then
                If TypeOf Tv_SEObjectView.SelectedNode.Tag Is SE_Object OrElse TypeOf Tv_SEObjectView.SelectedNode.Tag Is SE_Rule Then Reb = True
            End If

            If Not TypeOf Tv_SEObjectView.SelectedNode.Tag Is SE_Rule Then
                SmartExport.SelectedExportObject = Tv_SEObjectView.SelectedNode.Tag
            Else
                SmartExport.SelectedExportObject = DirectCast(Tv_SEObjectView.SelectedNode.Tag, SE_Rule).Parent
            End If

            ' Any ISERepeatable tag, such as a group or loop, also triggers the rebuild.
            If TypeOf Tv_SEObjectView.SelectedNode.Tag Is ISERepeatable Then Reb = True


        ElseIf Not IsNothing(Tv_SEObjectView.SelectedNode.Parent) AndAlso
                Not IsNothing(Tv_SEObjectView.SelectedNode.Parent.Tag) AndAlso
                TypeOf Tv_SEObjectView.SelectedNode.Parent.Tag Is SE_Conditional_Flow Then

            ' Clicking a Boolean child of a conditional flow selects the flow and sets its AddTo
            ' to that child's value, for example True for the True branch.
            REC_FindSetParentLoop(Tv_SEObjectView.SelectedNode)
            SmartExport.SelectedExportObject = Tv_SEObjectView.SelectedNode.Parent.Tag

            If TypeOf Tv_SEObjectView.SelectedNode.Tag Is Boolean Then
                DirectCast(SmartExport.SelectedExportObject, SE_Conditional_Flow).AddTo = CBool(Tv_SEObjectView.SelectedNode.Tag)
            End If
        Else
            SmartExport.SelectedExportObject = Nothing
            SmartExport.SetCurrentLoop(Nothing)
            Reb = True
        End If

        ' The previous node goes back to a regular font and the new one becomes bold; replaced
        ' fonts are disposed unless they are the tree's own Font, which the tree still uses.
        If Not IsNothing(Tv_SEObjectView.SelectedNode) Then
            If Not IsNothing(LastSelectedNode) Then
                Dim OldFont As Font = LastSelectedNode.NodeFont
                LastSelectedNode.NodeFont = New Font(Tv_SEObjectView.Font, FontStyle.Regular)
                If Not IsNothing(OldFont) AndAlso OldFont IsNot Tv_SEObjectView.Font Then OldFont.Dispose()
            End If

            Dim OldSelFont As Font = Tv_SEObjectView.SelectedNode.NodeFont
            Tv_SEObjectView.SelectedNode.NodeFont = New Font(Tv_SEObjectView.Font, FontStyle.Bold)
            If Not IsNothing(OldSelFont) AndAlso OldSelFont IsNot Tv_SEObjectView.Font Then OldSelFont.Dispose()
            ' Reassigning the text makes the tree lay out the label again for the bold font.
            Tv_SEObjectView.SelectedNode.Text = Tv_SEObjectView.SelectedNode.Text
            LastSelectedNode = Tv_SEObjectView.SelectedNode
        End If

        If Reb Then
            BuildTabPage()
        End If

        ToolKit.extensions.ResumeDrawing(Pa_ObjectSelection)

    End Sub

    ''' <summary>
    ''' Wraps a ConditionalViewer built over the shared loop, object and tab lists. It keeps a
    ''' reference in LastConditionalViewer and rebuilds the condition tab through
    ''' RefreshConditionalTabPage when the viewer reports a change.
    ''' </summary>
    Public Function BuildConditionalTabPage(ByVal Obj As ISERepeatable, Optional ByVal GetLast As Boolean = False) As TabPage
        Dim RuleTab As New TabPage("Condizioni")

        Dim Criter As New ConditionalViewer(Obj, SmartExport.LoopSelection, SmartExport.InternalObject_List, SmartExport.ObjectTabItems)
        AddHandler Criter.ConditionalChanged,
            Sub(sender As Object, e As ConditionalViewer.ConditionalEventArgs)
                RefreshConditionalTabPage()
            End Sub

        AddHandler Criter.EnableSave,
            Sub()
                EnableSmartExportSave()
            End Sub

        RuleTab.Controls.Add(Criter)

        Criter.Dock = DockStyle.Fill

        LastConditionalViewer = Criter

        Return RuleTab

    End Function
    ''' <summary>
    ''' Same pattern as the condition tab, using an ArithmeticViewer, LastArithmaticViewer and
    ''' RefreshArithmaticTabPage.
    ''' </summary>
    Public Function BuildArithmaticTabPage(ByVal Obj As ISERepeatable, Optional ByVal GetLast As Boolean = False) As TabPage
        Dim ArthimTab As New TabPage("Operazioni")

        Dim Criter As New ArithmeticViewer(Obj, SmartExport.LoopSelection, SmartExport.InternalObject_List, SmartExport.ObjectTabItems)
        AddHandler Criter.ConditionalChanged,
            Sub(sender As Object, e As ArithmeticViewer.ArithmaticEventArgs)
                RefreshArithmaticTabPage()
            End Sub

        AddHandler Criter.EnableSave,
            Sub()
                EnableSmartExportSave()
            End Sub


        ArthimTab.Controls.Add(Criter)

        Criter.Dock = DockStyle.Fill

        LastArithmaticViewer = Criter


        Return ArthimTab

    End Function


    ''' <summary>
    ''' The tab strip is rebuilt first, which moves Pa_RuleSelection into the new "Proprietà" tab,
    ''' and then the panel's content is refilled.
    ''' </summary>
    Public Sub BuildTabPage()
        RefreshObjectButtons()
        RefreshRuleViewer()
    End Sub

    ''' <summary>
    ''' Iterates backwards because disposing a child removes it from Parent.Controls; a forward loop
    ''' would skip every other control.
    ''' </summary>
    Private Sub DisposeChildren(ByVal Parent As Control)
        For i As Integer = Parent.Controls.Count - 1 To 0 Step -1
            Parent.Controls(i).Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Walks up from the node until a tag is an SE_Loop or SE_Conditional_Flow, makes it the
    ''' current loop and sets its insert position to append. With 3 items in SeoToLoop,
    ''' InsertPositon becomes 3. Reaching the root without a match sets the current loop to Nothing.
    ''' </summary>
    Private Sub REC_FindSetParentLoop(ByVal TreeNode As TreeNode)
        If Not IsNothing(TreeNode) Then
            If Not TypeOf TreeNode.Tag Is SE_Loop AndAlso Not TypeOf TreeNode.Tag Is SE_Conditional_Flow Then
                If IsNothing(TreeNode.Parent) Then
                    SmartExport.SetCurrentLoop(Nothing)
                    Exit Sub
                Else
                    REC_FindSetParentLoop(TreeNode.Parent)
                End If
            Else
                SmartExport.SetCurrentLoop(TreeNode.Tag)
                ' Both container types must implement ISERepeatableContainer for this assignment.
                Dim Contenit As ISERepeatableContainer = TreeNode.Tag
                Contenit.InsertPositon = Contenit.SeoToLoop.Count
            End If
        End If
    End Sub

    ''' <summary>
    ''' Swaps the selected item with the previous one in the list that holds it: ObjectExport_List
    ''' for top-level items, SeoToLoop for items inside a loop, and GroupedObjects inside a group.
    ''' Index 0 does nothing; at index 2, items 1 and 2 trade places.
    ''' </summary>
    Private Sub Bu_TreeViewUp_Click(sender As Object, e As EventArgs) Handles Bu_TreeViewUp.Click
        If Not IsNothing(Tv_SEObjectView.SelectedNode) AndAlso
                Not IsNothing(Tv_SEObjectView.SelectedNode.Tag) AndAlso
                Not TypeOf Tv_SEObjectView.SelectedNode.Tag Is SE_Rule Then
            Dim ItemToMove As ISERepeatable
            Dim Index As Integer
            ' The guard above excludes rules, so every tag reaching this cast is expected to
            ' implement ISERepeatable.
            If IsNothing(DirectCast(Tv_SEObjectView.SelectedNode.Tag, ISERepeatable).Parent) Then
                ItemToMove = SmartExport.ObjectExport_List.Where(Function(x) (Tv_SEObjectView.SelectedNode.Tag Is x)).SingleOrDefault
                Index = SmartExport.ObjectExport_List.IndexOf(ItemToMove)
                If Index > 0 Then
                    Dim Item As ISERepeatable = SmartExport.ObjectExport_List.Item(Index - 1)
                    SmartExport.ObjectExport_List(Index - 1) = ItemToMove
                    SmartExport.ObjectExport_List(Index) = Item
                    ' The moved item's node is reselected before the tree is rebuilt with True.
                    Dim Nod As TreeNode = SerachNodeByValue(Tv_SEObjectView, Function(x As TreeNode) (x.Tag Is ItemToMove))
                    Tv_SEObjectView.SelectedNode = Nod
                    Populate_ObjectTreeView(True, Nothing)
                End If

            ElseIf TypeOf DirectCast(Tv_SEObjectView.SelectedNode.Tag, ISERepeatable).Parent Is SE_Loop Then
                ' For a nested loop or conditional flow, the list holding it is reached through
                ' SelectedLoop.Parent rather than SelectedLoop.
                If TypeOf Tv_SEObjectView.SelectedNode.Tag Is SE_Loop Then
                    Dim ObjParent As SE_Loop
                    ObjParent = DirectCast(SmartExport.SelectedLoop.Parent, SE_Loop)
                    ItemToMove = ObjParent.SeoToLoop.Find(Function(x) (Tv_SEObjectView.SelectedNode.Tag Is x))
                    Index = ObjParent.SeoToLoop.IndexOf(ItemToMove)
                    If Index > 0 Then
                        Dim Item As ISERepeatable = ObjParent.SeoToLoop.Item(Index - 1)
                        ObjParent.SeoToLoop(Index - 1) = ItemToMove
                        ObjParent.SeoToLoop(Index) = Item
                        Dim Nod As TreeNode = SerachNodeByValue(Tv_SEObjectView, Function(x As TreeNode) (x.Tag Is ItemToMove))
                        Tv_SEObjectView.SelectedNode = Nod
                        Populate_ObjectTreeView(True, Nothing)
                    End If
                ElseIf TypeOf Tv_SEObjectView.SelectedNode.Tag Is SE_Conditional_Flow Then

                    Dim ObjParent As SE_Loop
                    ObjParent = DirectCast(SmartExport.SelectedLoop.Parent, SE_Loop)
                    ItemToMove = ObjParent.SeoToLoop.Find(Function(x) (Tv_SEObjectView.SelectedNode.Tag Is x))
                    Index = ObjParent.SeoToLoop.IndexOf(ItemToMove)
                    If Index > 0 Then
                        Dim Item As ISERepeatable = ObjParent.SeoToLoop.Item(Index - 1)
                        ObjParent.SeoToLoop(Index - 1) = ItemToMove
                        ObjParent.SeoToLoop(Index) = Item
                        Dim Nod As TreeNode = SerachNodeByValue(Tv_SEObjectView, Function(x As TreeNode) (x.Tag Is ItemToMove))
                        Tv_SEObjectView.SelectedNode = Nod
                        Populate_ObjectTreeView(True, Nothing)
                    End If
                Else
                    ' An ordinary item inside a loop is searched directly in
                    ' SelectedLoop.SeoToLoop.
                    ItemToMove = SmartExport.SelectedLoop.SeoToLoop.Find(Function(x) (Tv_SEObjectView.SelectedNode.Tag Is x))
                    Index = SmartExport.SelectedLoop.SeoToLoop.IndexOf(ItemToMove)
                    If Index > 0 Then
                        Dim Item As ISERepeatable = SmartExport.SelectedLoop.SeoToLoop.Item(Index - 1)
                        SmartExport.SelectedLoop.SeoToLoop(Index - 1) = ItemToMove
                        SmartExport.SelectedLoop.SeoToLoop(Index) = Item
                        Dim Nod As TreeNode = SerachNodeByValue(Tv_SEObjectView, Function(x As TreeNode) (x.Tag Is ItemToMove))
                        Tv_SEObjectView.SelectedNode = Nod
                        Populate_ObjectTreeView(True, Nothing)
                    End If

                End If

            ElseIf TypeOf DirectCast(Tv_SEObjectView.SelectedNode.Tag, ISERepeatable).Parent Is SE_Group Then
                ' In a group, the containing list is taken from the item's own Parent.
                Dim ObjParent As SE_Group = DirectCast(DirectCast(Tv_SEObjectView.SelectedNode.Tag, ISERepeatable).Parent, SE_Group)
                ItemToMove = ObjParent.GroupedObjects.Find(Function(x) (Tv_SEObjectView.SelectedNode.Tag Is x))
                Index = ObjParent.GroupedObjects.IndexOf(ItemToMove)
                If Index > 0 Then
                    Dim Item As ISERepeatable = ObjParent.GroupedObjects.Item(Index - 1)
                    ObjParent.GroupedObjects(Index - 1) = ItemToMove
                    ObjParent.GroupedObjects(Index) = Item
                    Dim Nod As TreeNode = SerachNodeByValue(Tv_SEObjectView, Function(x As TreeNode) (x.Tag Is ItemToMove))
                    Tv_SEObjectView.SelectedNode = Nod
                    Populate_ObjectTreeView(True, Nothing)
                End If

            End If
            ' SaveNeeded is set even when the item was already first and nothing moved.
            SaveNeeded = True
            Tv_SEObjectView.Focus()
        End If
    End Sub

End Class
