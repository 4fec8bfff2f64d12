' A Windows Forms editor for the ordered list of arithmetic steps attached to one object. The list
' view mirrors SelectedObject.AttachSums.Operations, and each row is tagged with its operation.
' The panel below edits a single CurrentOperation. Its left operand is the selected object, and
' its right operand is either an object picked by loop type and name or a fixed text. Add or
' Modify binds the controls to a new step or to a clone of the selected one, and the combo
' handlers write each change into CurrentOperation. Save then appends or replaces it in the list
' and rebuilds the rows, while hosts are told through EnableSave and ConditionalChanged.
Imports System.ComponentModel
Imports tscore
Imports ToolKit

''' <summary>
''' Edits SelectedObject.AttachSums.Operations in place. Each step's NextOperation holds the symbol
''' of that step's own type ("+", "-" or "=") while another step follows it, and is emptied when it
''' becomes the last step.
''' </summary>
Public Class ArithmeticViewer
    Public Delegate Sub ArithmaticChangedEventHandler(sender As Object, EventArgs As ArithmaticEventArgs)
    Public Delegate Sub ArithmaticSaveEventHandler(sender As Object, EventArgs As EventArgs)
    ''' <summary>
    ''' Raised with Added when the first save creates AttachSums, and with Removed when deleting the
    ''' last step sets AttachSums back to Nothing.
    ''' </summary>
    Public Event ConditionalChanged As ArithmaticChangedEventHandler
    ''' <summary>
    ''' Raised after each change to an operand, the operator or the list, so a host can enable its
    ''' own save.
    ''' </summary>
    Public Event EnableSave As ArithmaticSaveEventHandler
    Public Enum ConditionalState
        Added = 1
        Removed = 0
    End Enum
    Public Class ArithmaticEventArgs : Inherits EventArgs
        Public Property State As ConditionalState
        Public Sub New(State As ConditionalState)
            Me.State = State
        End Sub
    End Class
    ''' <summary>
    ''' True only while an existing row is being edited through Bu_StateModify; it gates the live
    ''' row preview in RefreshListViewItem and the numbered label in ChangeSelectedLabel.
    ''' </summary>
    Public AttachedToListView As Boolean = False
    Public ListViewItemIndex As Integer = -1
    Public SelectedObject As ISERepeatable
    Public ObjectLoopTypes As List(Of LoopType)
    Public AvailableLoops As New List(Of LoopType)
    ''' <summary>
    ''' The step the editor controls write into; it is Nothing between edits, and save or cancel
    ''' resets it.
    ''' </summary>
    Private CurrentOperation As Operation
    ''' <summary>
    ''' Recorded by UpdateButtonStates; Bu_StateNew reads it to choose between replacing the
    ''' selected step (ModifyAdded) and appending.
    ''' </summary>
    Private CurrentButtonState As ConV_ButtonState = ConV_ButtonState.None
    ''' <summary>
    ''' Set while RefreshListView clears and refills the rows, so the SelectedIndexChanged events
    ''' this fires are not taken as user selections.
    ''' </summary>
    Private RefreshingList As Boolean = False
    ''' <summary>
    ''' Index of the row being edited, or the row count plus one for a new step; any value above 0
    ''' makes the left label read as the previous operation's result.
    ''' </summary>
    Private OperationIndex As Integer = -1
    Private Enum ConV_ButtonState
        None = -1
        Selection = 0
        AddAfterFirst = 1
        Modify = 2
        ModifyAdded = 3
    End Enum
    Public Objects As New List(Of SE_Object)

    ''' <summary>
    ''' Builds the operator and right-object choices, fills the list from the object's current steps
    ''' and leaves the editor panel disabled until Add or Modify is used.
    ''' </summary>
    Public Sub New(Obj As ISERepeatable, LoopTypes As List(Of LoopType), Objects As List(Of SE_Object), AvailableData As TabControlDataContainer)
        InitializeComponent()
        SelectedObject = Obj
        ObjectLoopTypes = New List(Of LoopType)
        AvailableLoops.AddRange(LoopTypes)

        ' Each tab adds one loop type, parsed from its name, to the right-object choices.
        For Each item As TabControlDataItem In AvailableData.TabControlDataList
            ObjectLoopTypes.Add(StringToLoopType(item.TabName))
            For Each indivItems As TabItem In item.Itemlist
                Me.Objects.Add(indivItems.Value)
            Next
        Next
        ' From here on Me.Objects is the caller's list, and LoopTypeCombos_SelectedIndexChanged
        ' filters that list by loop type to fill the right-property combo.
        Me.Objects = Objects
        'Sets up the Operator combobox
        Dim OperationList As New BindingList(Of ComboElement(Of Operation))
        ' The combo keeps one operation instance per type, and StartPlus_SetupLeftOperand hands
        ' out that very instance, which is why saving stores a Clone.
        OperationList.Add(New ComboElement(Of Operation)(New OP_Plus().OperationName, New OP_Plus))
        OperationList.Add(New ComboElement(Of Operation)(New OP_Minus().OperationName, New OP_Minus))
        OperationList.Add(New ComboElement(Of Operation)(New OP_Assign().OperationName, New OP_Assign))

        Cb_Operator.DataSource = OperationList
        Cb_Operator.ValueMember = "Value"
        Cb_Operator.DisplayMember = "Text"

        'Sets up the Text Box Overlap 

        Tb_StaticText.Location = Cb_RightObject.Location
        ' The fixed-text box stays hidden until the -1 entry is chosen; it is then moved over the
        ' right-property combo, which is hidden in its place.
        Tb_StaticText.Visible = False

        'Sets up the Right Item Combobox
        Dim RightObjects As New BindingList(Of ComboElement(Of LoopType))
        Dim LoopOffSet As Integer = 0
        ObjectLoopTypes.ForEach(
            Sub(x As LoopType)
                RightObjects.Add(New ComboElement(Of LoopType)(LoopTypeToString(x), x))
                LoopOffSet += 1
            End Sub)
        ' Value -1 marks fixed text rather than a loop type, and every handler below tests for it.
        RightObjects.Add(New ComboElement(Of LoopType)("Testo Fisso", -1))

        Cb_RightObject.DataSource = RightObjects
        Cb_RightObject.ValueMember = "Value"
        Cb_RightObject.DisplayMember = "Text"
        Label8.Visible = False
        Label8.Text = False
        ' Nothing is selected, so the property list stays empty until the user or
        ' AttachGUIToOperation picks a right object.
        Cb_RightObject.SelectedIndex = -1

        Lb_LeftObject.Text = "Questo Oggetto"
        Dim Column1 As New ColumnHeader
        Column1.Width = 400
        Column1.Name = "Operation_Name"
        Column1.DisplayIndex = 0
        Column1.Text = "Sequenza"
        lv_OperationsList.Columns.Add(Column1)
        RefreshListView()
        AttachedToListView = False
        UpdateButtonStates(ConV_ButtonState.None)

        'Setup Eventhandlers
        AddHandler lv_OperationsList.SelectedIndexChanged, AddressOf lv_OperationsList_SelectedIndexChanged
        AddHandler lv_OperationsList.DoubleClick, AddressOf lv_OperationsList_DoubleClick

        ' Bu_Plus starts a new step, Bu_Add saves, Bu_Modify edits the selected row, Bu_Minus
        ' removes it and Bu_Cancel discards the edit; the operand handlers are hooked later, by
        ' AttachGUIToOperation.
        AddHandler Bu_Plus.Click, Sub() Bu_StateAdd()
        AddHandler Bu_Add.Click, Sub() Bu_StateNew()
        AddHandler Bu_Modify.Click, Sub() Bu_StateModify()
        AddHandler Bu_Minus.Click, Sub() Bu_StateRemove()
        AddHandler Bu_Cancel.Click, Sub() Bu_StateCancel()

    End Sub



    ''' <summary>
    ''' When the user selects an object selector (Right Team for instance) this is called, and sets up the comboboxes that come after it. Such as the FwItem or the RightItem
    ''' </summary>
    Private Sub LoopTypeCombos_SelectedIndexChanged(sender As Object, e As EventArgs)
        Dim InsertLoopTypeBox As ComboBox = sender
        Dim ValueChanged As Boolean = True
        If Not IsNothing(InsertLoopTypeBox.SelectedValue) Then
            Dim InsertItemBox As ComboBox = Nothing
            'Finds the item box that belongs to the box whose value was changed
            If sender Is Cb_RightObject Then InsertItemBox = Cb_RightProperty
            ' Makes sure CurrentOperation exists; when none is being edited it takes the instance
            ' selected in the operator combo, and it then refreshes the left operand.
            StartPlus_SetupLeftOperand(False)
            If InsertItemBox Is Cb_RightProperty Then
                ' The fixed-text entry swaps the property combo for the text box instead of
                ' listing objects.
                If DirectCast(InsertLoopTypeBox.SelectedItem, ComboElement(Of LoopType)).Value = -1 Then
                    Tb_StaticText.Location = Cb_RightProperty.Location
                    Tb_StaticText.Visible = True
                    ' With an empty box the operation keeps its previous right operand.
                    If Tb_StaticText.Text.Length > 0 Then
                        CurrentOperation.Obj2_Original = Tb_StaticText.Text
                        CurrentOperation.Obj2_ItemID = -1
                    End If
                    InsertItemBox.Visible = False
                    ' Skips the rebuild, because the hidden property combo is not used for fixed
                    ' text.
                    ValueChanged = False
                Else

                    Tb_StaticText.Visible = False
                    InsertItemBox.Visible = True
                End If

                If ValueChanged Then
                    ' The DataSource is cleared before rebinding so that the new list fully
                    ' replaces the old one; only objects of the chosen loop type are listed,
                    ' sorted by name.
                    InsertItemBox.DataSource = Nothing
                    Dim Box As New BindingList(Of ComboElement(Of SE_Object))
                    Objects.Where(Function(x) x.LoopType = DirectCast(InsertLoopTypeBox.SelectedItem, ComboElement(Of LoopType)).Value) _
                        .OrderBy(Function(Objs) Objs.Name).ToList().ForEach(Sub(x) Box.Add(New ComboElement(Of SE_Object)(x.Name, x)))
                    InsertItemBox.DataSource = Box
                    InsertItemBox.DisplayMember = "Text"
                    InsertItemBox.ValueMember = "Value"
                End If

            End If
            RaiseEvent EnableSave(Me, New EventArgs) 'Item is selected, enable save!

        End If
    End Sub

    ''' <summary>
    ''' Checks to see if everything is Ok, then adds the "setup right operand first" by activating StartPlus_SetupLeftOperand, then this section takes over to add the right operand
    ''' </summary>
    Private Sub Cb_RightProperty_SelectedIndexChanged(sender As Object, e As EventArgs)
        ' Does nothing until an operator is chosen and an operation is being edited, because every
        ' write below targets CurrentOperation.
        If Cb_Operator.SelectedIndex > -1 And Not IsNothing(CurrentOperation) Then
            StartPlus_SetupLeftOperand()
            CurrentOperation.Obj_Original = SelectedObject
            If TypeOf SelectedObject Is SE_Object Then
                CurrentOperation.Obj1_ItemID = DirectCast(SelectedObject, SE_Object).DelegateId
            Else
                ' -2 marks a left operand that is not an SE_Object and so has no DelegateId.
                CurrentOperation.Obj1_ItemID = -2
            End If
            ' In fixed-text mode only the text is copied; TextBox1_TextChanged is what sets
            ' Obj2_ItemID to -1.
            If DirectCast(Cb_RightObject.SelectedItem, ComboElement(Of LoopType)).Value = -1 Then
                CurrentOperation.Obj2_Original = Tb_StaticText.Text
            Else
                ' While the property list is being rebound, SelectedItem may match neither type,
                ' and the right operand is then left unchanged.
                If TypeOf Cb_RightProperty.SelectedItem Is ComboElement(Of SE_Object) Then
                    CurrentOperation.Obj2_Original = DirectCast(Cb_RightProperty.SelectedItem, ComboElement(Of SE_Object)).Value
                    CurrentOperation.Obj2_ItemID = DirectCast(Cb_RightProperty.SelectedItem, ComboElement(Of SE_Object)).Value.DelegateId
                ElseIf TypeOf Cb_RightProperty.SelectedItem Is ComboElement(Of LoopType) Then
                    Dim tSE_Obj As New SE_Loop() With {.DataType = DirectCast(Cb_RightProperty.SelectedItem, ComboElement(Of LoopType)).Value}
                    CurrentOperation.Obj2_Original = tSE_Obj
                End If
            End If
            ' Shows the unsaved edit in the selected row at once; the stored step changes only on
            ' save.
            If AttachedToListView Then RefreshListViewItem()

            RaiseEvent EnableSave(Me, New EventArgs) 'Item is selected, enable save!
        End If
    End Sub


    ''' <summary>
    ''' Runs as the user types fixed text and stores it as the right operand with ItemID -1.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs)
        If Cb_Operator.SelectedIndex > -1 And Not IsNothing(CurrentOperation) Then
            StartPlus_SetupLeftOperand()
            CurrentOperation.Obj_Original = SelectedObject
            If TypeOf SelectedObject Is SE_Object Then
                CurrentOperation.Obj1_ItemID = DirectCast(SelectedObject, SE_Object).DelegateId
            Else
                CurrentOperation.Obj1_ItemID = -2
            End If
            CurrentOperation.Obj2_Original = Tb_StaticText.Text
            CurrentOperation.Obj2_ItemID = -1

            If AttachedToListView Then RefreshListViewItem()

            RaiseEvent EnableSave(Me, New EventArgs) 'Item is selected, enable save!
        End If
    End Sub

    Private Sub Cb_Operator_SelectedIndexChanged(sender As Object, e As EventArgs)
        If Cb_Operator.SelectedIndex > -1 And Not IsNothing(CurrentOperation) Then

            ' Switching operator replaces CurrentOperation with the combo's instance of the new
            ' type, so the next call copies the right operand from the controls into it again.
            StartPlus_SetupLeftOperand(True)
            Cb_RightProperty_SelectedIndexChanged(Cb_RightProperty, New EventArgs)

            Dim Count As Integer = CurrentOperation.OperatorCount
            RaiseEvent EnableSave(Me, New EventArgs) 'Item is selected, enable save!
        End If

    End Sub

    Private Sub Bu_AddConditional_Click(sender As Object, e As EventArgs)
        If SelectedObject.AttachSums IsNot Nothing Then
            StartPlus_SetupLeftOperand()
        End If
    End Sub

    ''' <summary>
    ''' Activates the object selector. This is run after the plus is clicked, Sets the left most object selector and prepares creation
    ''' </summary>
    Private Sub StartPlus_SetupLeftOperand(Optional AssignFromCB As Boolean = False)
        ' A True argument forces the swap to the operator combo's instance even when an operation
        ' already exists.
        If IsNothing(CurrentOperation) OrElse AssignFromCB Then
            CurrentOperation = DirectCast(Cb_Operator.SelectedItem, ComboElement(Of Operation)).Value
        End If
        CurrentOperation.Obj_Original = SelectedObject
        If TypeOf SelectedObject Is SE_Object Then
            CurrentOperation.Obj1_ItemID = DirectCast(SelectedObject, SE_Object).DelegateId
        Else
            CurrentOperation.Obj1_ItemID = -2
        End If

    End Sub

    ''' <summary>
    ''' The list and its Add, Modify and Remove buttons are enabled or disabled together, so no
    ''' other row can be picked mid-edit.
    ''' </summary>
    Private Sub EnabledListView(SetEnabled As Boolean)
        lv_OperationsList.Enabled = SetEnabled
        Bu_Modify.Enabled = SetEnabled
        Bu_Minus.Enabled = SetEnabled
        Bu_Plus.Enabled = SetEnabled
    End Sub

    ''' <summary>
    ''' Used to attach a GUI state to a specific operation. current operation becomes that operator.
    ''' </summary>
    Private Sub AttachGUIToOperation(Oper As Operation)

        If Not IsNothing(Oper) Then
            ' Removing before adding keeps each handler attached once, however many times this
            ' runs.
            RemoveHandler Cb_RightObject.SelectedIndexChanged, AddressOf LoopTypeCombos_SelectedIndexChanged
            RemoveHandler Cb_Operator.SelectedIndexChanged, AddressOf Cb_Operator_SelectedIndexChanged
            RemoveHandler Cb_RightProperty.SelectedIndexChanged, AddressOf Cb_RightProperty_SelectedIndexChanged
            RemoveHandler Tb_StaticText.TextChanged, AddressOf TextBox1_TextChanged

            ' Only this handler is re-attached before values are set, so selecting the right
            ' object below rebuilds the property list before a matching item is searched for; the
            ' others stay detached so restoring does not write back or trigger previews.
            AddHandler Cb_RightObject.SelectedIndexChanged, AddressOf LoopTypeCombos_SelectedIndexChanged
            CurrentOperation = Oper
            ' The operator is matched by OperationName, not by instance, because the combo holds
            ' its own instances.
            For Each Oname In Cb_Operator.Items
                If DirectCast(Oname, ComboElement(Of Operation)).Value.OperationName = Oper.OperationName Then
                    Cb_Operator.SelectedItem = Oname
                    Exit For
                End If
            Next
            ' Sets up the right operand controls
            If TypeOf Oper.Obj2_Original Is SE_Object Then
                Cb_RightObject.SelectedValue = DirectCast(Oper.Obj2_Original, SE_Object).LoopType
                For Each PropItem In Cb_RightProperty.Items
                    If DirectCast(PropItem, ComboElement(Of SE_Object)).Value.DelegateId = DirectCast(Oper.Obj2_Original, SE_Object).DelegateId Then
                        Cb_RightProperty.SelectedItem = PropItem
                        Exit For
                    End If
                Next
            ElseIf TypeOf Oper.Obj2_Original Is String Then
                ' The text is set before the fixed-text entry is selected, so the handler that now
                ' runs copies this text rather than a stale one into the operation.
                Tb_StaticText.Text = Oper.Obj2_Original
                For Each ObjItem In Cb_RightObject.Items
                    If DirectCast(ObjItem, ComboElement(Of LoopType)).Value = -1 Then
                        Cb_RightObject.SelectedItem = ObjItem
                        Exit For
                    End If
                Next
                Tb_StaticText.Text = Oper.Obj2_Original
                Tb_StaticText.Location = Cb_RightProperty.Location
                Cb_RightProperty.Visible = False
                Tb_StaticText.Visible = True
            ElseIf Oper.Obj2_Original Is Nothing Then
                ' A step with no right operand starts on the first loop type, whose objects are
                ' then listed.
                Cb_RightObject.SelectedIndex = 0
            End If

            'In charge of setting up the word on the left (the first word in the conditional sentence)
            'Thatword appears different when it's not the first object on the list
            If OperationIndex > 0 Then
                Lb_LeftObject.Text = "{prima operazione}"
            Else
                Lb_LeftObject.Text = "Questo Oggetto"
            End If
            ChangeSelectedLabel()
            AddHandler Cb_Operator.SelectedIndexChanged, AddressOf Cb_Operator_SelectedIndexChanged
            AddHandler Cb_RightProperty.SelectedIndexChanged, AddressOf Cb_RightProperty_SelectedIndexChanged
            AddHandler Tb_StaticText.TextChanged, AddressOf TextBox1_TextChanged

        End If
    End Sub

    ''' <summary>
    ''' Refreshes a listview item, this is called when its attached to a listview item, to update what it shows, it also calls the ChangeSelectedLabel def
    ''' </summary>
    Private Sub RefreshListViewItem()
        ' Acts only when a row is selected and steps exist; otherwise there is no row to preview
        ' into.
        If AttachedToListView Then
            If lv_OperationsList.SelectedItems.Count > 0 AndAlso SelectedObject.AttachSums IsNot Nothing Then
                lv_OperationsList.BeginUpdate()
                ' The row shows CurrentOperation, the clone being edited, not the stored step.
                lv_OperationsList.SelectedItems(0).Text = FormatOperationName(CurrentOperation)
                lv_OperationsList.SelectedItems(0).SubItems(0).Text = FormatOperationName(CurrentOperation)
                lv_OperationsList.EndUpdate()
                ChangeSelectedLabel()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds every row from AttachSums.Operations, tagging each with its operation; with no
    ''' AttachSums the list stays empty.
    ''' </summary>
    Private Sub RefreshListView()
        'This block will re-setup the items list with the items from the conditional list.
        RefreshingList = True
        Dim OldIndex As Integer = -1
        If lv_OperationsList.SelectedItems.Count > 0 Then OldIndex = lv_OperationsList.SelectedItems(0).Index
        lv_OperationsList.Items.Clear()
        If SelectedObject.AttachSums IsNot Nothing Then
            lv_OperationsList.BeginUpdate()
            For Each indivConditional In SelectedObject.AttachSums.Operations
                lv_OperationsList.Items.Add(FormatOperationName(indivConditional))
                lv_OperationsList.Items(lv_OperationsList.Items.Count - 1).Tag = indivConditional
            Next
            lv_OperationsList.EndUpdate()
            ' The old selection is restored only if it still exists: after one of four rows is
            ' removed, an old index of 3 is dropped, since only 0 to 2 remain.
            If lv_OperationsList.Items.Count > OldIndex And OldIndex >= 0 Then
                lv_OperationsList.Items(OldIndex).Selected = True
            End If
        End If
        RefreshingList = False
    End Sub

    ''' <summary>
    ''' Builds "[Questo Oggetto] &lt;OperationName&gt; [right operand]"; the right part is the
    ''' object's name or the fixed text, and any other operand, such as an SE_Loop or Nothing, adds
    ''' nothing.
    ''' </summary>
    Private Function FormatOperationName(Op As Operation) As String
        Dim Tstr As String = ""
        Tstr &= "[Questo Oggetto]"
        Tstr &= String.Format(" {0} ", Op.OperationName)
        If TypeOf Op.Obj2_Original Is SE_Object Then
            Tstr &= (String.Format("[{0}]", DirectCast(Op.Obj2_Original, SE_Object).Name))
        ElseIf TypeOf Op.Obj2_Original Is String Then
            Tstr &= (String.Format("[{0}]", Op.Obj2_Original.ToString))
        End If

        Return Tstr
    End Function

    Private Sub lv_OperationsList_SelectedIndexChanged(sender As Object, e As EventArgs)
        ' Selecting a row only enables Modify and Remove; clearing the selection does not disable
        ' them.
        If RefreshingList = False Then
            If lv_OperationsList.SelectedItems.Count >= 1 Then
                UpdateButtonStates(ConV_ButtonState.Selection)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Double-clicking a row acts as the Modify button.
    ''' </summary>
    Private Sub lv_OperationsList_DoubleClick(sender As Object, e As EventArgs)
        If lv_OperationsList.SelectedItems.Count >= 1 Then
            Bu_Modify.PerformClick()
        End If

    End Sub

    ''' <summary>
    ''' Sets which controls are usable for a mode and records the mode; AddAfterFirst matches no
    ''' case, so it only records the state.
    ''' </summary>
    Private Sub UpdateButtonStates(ButtonState As ConV_ButtonState)
        Select Case ButtonState
            Case ConV_ButtonState.None
                'Enables the listview, sets the Add button to Add NOT Save and disables Modify and Remove
                EnabledListView(True)
                Bu_Plus.Text = "Aggiungi"
                Bu_Minus.Enabled = False
                Bu_Modify.Enabled = False
                Pa_OperatorViewer.Enabled = False

            Case ConV_ButtonState.Selection
                'Sets the Add button to Add NOT Save and enables Modify and Remove
                Bu_Plus.Text = "Aggiungi"
                Bu_Minus.Enabled = True
                Bu_Modify.Enabled = True

            ' Both edit modes lock the list and open the editor panel with Save and Cancel; they
            ' differ only in what Bu_StateNew does on save.
            Case ConV_ButtonState.Modify, ConV_ButtonState.ModifyAdded
                EnabledListView(False)
                Pa_OperatorViewer.Enabled = True
                Bu_Add.Enabled = True
                Bu_Cancel.Enabled = True
        End Select
        If ButtonState = ConV_ButtonState.Modify Then
            Bu_Add.Text = ""
            Bu_Cancel.Text = ""
        ElseIf ButtonState = ConV_ButtonState.ModifyAdded Then
            Bu_Add.Text = ""
            Bu_Cancel.Text = ""
        End If
        CurrentButtonState = ButtonState
    End Sub

    Private Sub ChangeSelectedLabel()
        Lb_SelectedItem.Text = "Oggetto Selezionato: Nuovo Operazione"
        For Each listviewItem As ListViewItem In lv_OperationsList.Items
            ' Shows the edited step's name with a 1-based position, so editing index 2 shows (3);
            ' with no rows the default text remains.
            If AttachedToListView Then Lb_SelectedItem.Text = String.Format("Oggetto Selezionato: {0} ({1})", CurrentOperation.Name, OperationIndex + 1)
        Next
    End Sub

    Private Sub Bu_StateAdd()
        CurrentOperation = New OP_Plus
        UpdateButtonStates(ConV_ButtonState.Modify)
        AttachedToListView = False
        ' With three rows listed this gives 4, and with none it gives 1; it is always above 0.
        OperationIndex = (lv_OperationsList.Items.Count + 1)
        AttachGUIToOperation(CurrentOperation)
    End Sub

    Private Sub Bu_StateModify()
        'Finds which item was selected and activates the attached to listview to TRUE. 
        If RefreshingList = False Then
            If lv_OperationsList.SelectedItems.Count >= 1 Then
                AttachedToListView = True
                OperationIndex = (lv_OperationsList.SelectedItems(0).Index)
                ' The editor works on a clone, so the stored step is untouched until save, and
                ' cancel simply drops the clone.
                AttachGUIToOperation(SelectedObject.AttachSums.Operations(OperationIndex).Clone)
                UpdateButtonStates(ConV_ButtonState.ModifyAdded)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Saves CurrentOperation as a clone, either as the first step, as a replacement for the edited
    ''' row or as a new last step.
    ''' </summary>
    Private Sub Bu_StateNew()
        If SelectedObject.AttachSums Is Nothing Then
            SelectedObject.AttachSums = New SE_Arithmatic_Attach
            SelectedObject.AttachSums.Operations.Add(CurrentOperation.Clone)
            RaiseEvent ConditionalChanged(Me, New ArithmaticEventArgs(ConditionalState.Added))
        Else

            Dim NewIndex As Integer = -1
            ' The list is disabled while editing, so the selected row is still the one that was
            ' opened for modification.
            If CurrentButtonState = ConV_ButtonState.ModifyAdded Then
                SelectedObject.AttachSums.Operations(lv_OperationsList.SelectedItems(0).Index) = CurrentOperation.Clone
                NewIndex = lv_OperationsList.SelectedItems(0).Index - 1
                ' Editing the first step has no predecessor whose NextOperation needs setting.
                If lv_OperationsList.SelectedItems(0).Index >= 1 Then
                    If TypeOf SelectedObject.AttachSums.Operations(NewIndex) Is OP_Plus Then
                        SelectedObject.AttachSums.Operations(NewIndex).NextOperation = "+"
                    ElseIf TypeOf SelectedObject.AttachSums.Operations(NewIndex) Is OP_Minus Then
                        SelectedObject.AttachSums.Operations(NewIndex).NextOperation = "-"
                    ElseIf TypeOf SelectedObject.AttachSums.Operations(NewIndex) Is OP_Assign Then
                        SelectedObject.AttachSums.Operations(NewIndex).NextOperation = "="
                    End If
                End If
            Else
                ' The current last step is about to get a follower, so it receives the symbol of
                ' its own type before the new step is appended.
                If SelectedObject.AttachSums.Operations.Count >= 1 Then
                    NewIndex = SelectedObject.AttachSums.Operations.Count - 1
                    If TypeOf SelectedObject.AttachSums.Operations(NewIndex) Is OP_Plus Then
                        SelectedObject.AttachSums.Operations(NewIndex).NextOperation = "+"
                    ElseIf TypeOf SelectedObject.AttachSums.Operations(NewIndex) Is OP_Minus Then
                        SelectedObject.AttachSums.Operations(NewIndex).NextOperation = "-"
                    ElseIf TypeOf SelectedObject.AttachSums.Operations(NewIndex) Is OP_Assign Then
                        SelectedObject.AttachSums.Operations(NewIndex).NextOperation = "="
                    End If
                End If

                SelectedObject.AttachSums.Operations.Add(CurrentOperation.Clone)

            End If

        End If
        ' The rows are rebuilt from the stored list, which replaces any previewed text, and the
        ' editor returns to its idle state.
        RefreshListView()
        RaiseEvent EnableSave(Me, New EventArgs)
        CurrentOperation = Nothing
        UpdateButtonStates(ConV_ButtonState.None)
        AttachedToListView = False
    End Sub

    Private Sub Bu_StateRemove()
        If lv_OperationsList.SelectedItems.Count < 1 Then Exit Sub
        ' Any answer other than No goes ahead with the removal.
        If MessageBox.Show("Rimuovere la condizione selezionata?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> DialogResult.No Then
            ' The predecessor's NextOperation is cleared when the removed step was the last.
            ' Example: removing index 2 of 3 clears it on index 1.
            Dim NewIndex As Integer = lv_OperationsList.SelectedItems(0).Index - 1
            If NewIndex >= 0 AndAlso NewIndex + 1 = SelectedObject.AttachSums.Operations.Count - 1 Then
                SelectedObject.AttachSums.Operations(NewIndex).NextOperation = ""
            End If
            ' The selected index is read before RefreshListView, while the rows still match the
            ' stored list.
            SelectedObject.AttachSums.Operations.Remove(SelectedObject.AttachSums.Operations(lv_OperationsList.SelectedItems(0).Index))
            CurrentOperation = Nothing
            ' With no steps left, AttachSums is dropped entirely, so the next save creates it
            ' again and raises Added.
            If SelectedObject.AttachSums.Operations.Count < 1 Then
                SelectedObject.AttachSums = Nothing
                RaiseEvent ConditionalChanged(Me, New ArithmaticEventArgs(ConditionalState.Removed))
                UpdateButtonStates(ConV_ButtonState.Selection)
            End If
            ' AddAfterFirst is not ModifyAdded, so a save from here appends.
            UpdateButtonStates(ConV_ButtonState.AddAfterFirst)
            RefreshListView()
            ' The controls are rebound to a fresh plus step, detached from any row.
            CurrentOperation = New OP_Plus
            AttachedToListView = False
            AttachGUIToOperation(CurrentOperation)

            RaiseEvent EnableSave(Me, New EventArgs)
        End If

    End Sub

    ''' <summary>
    ''' Drops the unsaved step and rebuilds the rows, undoing any preview shown by
    ''' RefreshListViewItem.
    ''' </summary>
    Private Sub Bu_StateCancel()
        CurrentOperation = Nothing
        RefreshListView()
        UpdateButtonStates(ConV_ButtonState.None)
        AttachedToListView = False
    End Sub

    Private Sub Pa_OperatorViewer_Paint(sender As Object, e As PaintEventArgs) Handles Pa_OperatorViewer.Paint

    End Sub
End Class
