' Edits the list of comparison operations attached to an ISERepeatable object. The list view shows
' each operation with its AND/OR connector, and an editor panel holds the operand and operator
' combos. The constructor fills the operator combo, the operand-kind combos and the list columns
' from the given loop types and tab data. The list buttons switch between browsing and editing
' states, and AttachGUIToOperation binds the editor to a new or cloned operation, detaching some
' handlers so that restoring the combos does not rewrite it. Handlers write operands straight into
' CurrentOperation; confirming stores its Clone in SelectedObject.AttachConditonal.Operations,
' where the connector between two entries lives in the earlier entry's NextOperation. The host is
' told of changes through EnableSave, and through ConditionalChanged when the conditional is
' created or dropped.
Imports tscore

Public Class ConditionalViewer

    Public Delegate Sub ConditionalSaveEventHandler(ByVal sender As Object, ByVal EventArgs As EventArgs)

    ''' <summary>
    ''' Raised with Added when the first confirmed operation creates
    ''' SelectedObject.AttachConditonal, and with Removed when deleting the last operation sets it
    ''' back to Nothing.
    ''' </summary>
    Public Event ConditionalChanged(ByVal sender As Object, ByVal EventArgs As ConditionalEventArgs)
    ''' <summary>
    ''' Raised after operand, operator, confirm and remove handling, so the host can react to an
    ''' edit; the arguments carry no detail.
    ''' </summary>
    Public Event EnableSave As ConditionalSaveEventHandler

    ''' <summary>
    ''' Tracks the list/editor mode: None is plain browsing, Selection means a row is picked, Modify
    ''' is used for a new entry and ModifyAdded for editing an existing row; Bu_StateNew checks
    ''' ModifyAdded to choose between replacing and appending.
    ''' </summary>
    Private Enum ConV_ButtonState
        None = -1
        Selection = 0
        AddAfterFirst = 1
        Modify = 2
        ModifyAdded = 3
    End Enum
    ''' <summary>
    ''' Reported through ConditionalEventArgs when the attached conditional comes into being or is
    ''' removed.
    ''' </summary>
    Public Enum ConditionalState
        Added = 1
        Removed = 0
    End Enum

    ''' <summary>
    ''' Event data for ConditionalChanged, holding only whether the conditional was added or
    ''' removed.
    ''' </summary>
    Public Class ConditionalEventArgs : Inherits EventArgs
        Public Property State As ConditionalState

        Public Sub New(State As ConditionalState)
            Me.State = State
        End Sub
    End Class

    ''' <summary>
    ''' True while the editor is bound to a clone of an existing row (set in Bu_StateModify), so
    ''' edits refresh that row live and ChangeSelectedLabel shows its position.
    ''' </summary>
    Public AttachedToListView As Boolean = False
    Public ListViewItemIndex As Integer = -1

    ''' <summary>
    ''' Object whose AttachConditonal holds the edited operations; it is also the operand offered by
    ''' the left "Questo Oggetto" entry.
    ''' </summary>
    Public SelectedObject As ISERepeatable

    ''' <summary>
    ''' Loop types built from the tab names of the constructor's data container; they fill both
    ''' operand-kind combos.
    ''' </summary>
    Public ObjectLoopTypes As List(Of LoopType)
    ''' <summary>
    ''' Loop types listed in the left property combo when the left "Loop" entry (-3) is chosen.
    ''' </summary>
    Public AvailableLoops As New List(Of LoopType)
    ''' <summary>
    ''' Candidate operands; the property combos list the entries whose LoopType matches the chosen
    ''' kind.
    ''' </summary>
    Public Objects As New List(Of SE_Object)


    ''' <summary>
    ''' Operation shown in the editor; handlers write operands into it, and Bu_StateNew,
    ''' Bu_StateCancel and Bu_StateRemove set it to Nothing after storing or discarding it.
    ''' </summary>
    Private CurrentOperation As Operation
    ''' <summary>
    ''' Last state passed to UpdateButtonStates, read by Bu_StateNew to tell an edit of an existing
    ''' row from an append.
    ''' </summary>
    Private CurrentButtonState As ConV_ButtonState = ConV_ButtonState.None
    ''' <summary>
    ''' Set while RefreshListView rebuilds the rows, so selection changes raised by clearing and
    ''' reselecting do not switch button states or start a modify.
    ''' </summary>
    Private RefreshingList As Boolean = False

    ''' <summary>
    ''' Builds the editor for Obj and shows Obj's current operations. Object and property combo
    ''' handlers are not attached here, only in AttachGUIToOperation, and the editor panel stays
    ''' disabled in the None state until an entry is added or modified.
    ''' </summary>
    Public Sub New(ByVal Obj As ISERepeatable, ByVal LoopTypes As List(Of LoopType), ByVal Objects As List(Of SE_Object), ByVal AvailableData As TabControlDataContainer)
        InitializeComponent()


        SelectedObject = Obj
        ObjectLoopTypes = New List(Of LoopType)


        AvailableLoops.AddRange(LoopTypes)


        ' Each tab contributes one loop type, converted from its tab name by StringToLoopType, in
        ' tab order.
        For Each item In AvailableData.TabControlDataList
            ObjectLoopTypes.Add(StringToLoopType(item.TabName))
            For Each Items In item.Itemlist
                Me.Objects.Add(Items.Value)
            Next
        Next

        ' From here on the property combos filter the Objects argument passed in.
        Me.Objects = Objects

        'Setta la lista degli operatori 
        Dim itemlist As New System.ComponentModel.BindingList(Of ToolKit.ComboElement(Of Operation))
        ' Each operator is a single instance owned by its combo item, and choosing it makes a copy
        ' of that instance the current operation.
        itemlist.Add(New ToolKit.ComboElement(Of Operation)((New OP_Equals).OperationName, New OP_Equals))
        itemlist.Add(New ToolKit.ComboElement(Of Operation)((New OP_NotEquals).OperationName, New OP_NotEquals))
        itemlist.Add(New ToolKit.ComboElement(Of Operation)((New OP_GreaterThan).OperationName, New OP_GreaterThan))
        itemlist.Add(New ToolKit.ComboElement(Of Operation)((New OP_LessThan).OperationName, New OP_LessThan))
        itemlist.Add(New ToolKit.ComboElement(Of Operation)((New OP_Mod).OperationName, New OP_Mod))
        ' Bound through the ComboElement's Value and Text members, so SelectedItem.Value is the
        ' operator instance that Cb_Operator_SelectedIndexChanged clones.
        Cb_Operator.DataSource = itemlist
        Cb_Operator.ValueMember = "Value"
        Cb_Operator.DisplayMember = "Text"

        ' The fixed-text box sits over a property combo and is hidden, together with the
        ' third-operand box and its label, until an operation needs them.
        Tb_StaticText.Location = Cb_LeftProperty.Location
        Tb_StaticText.Visible = False
        'mod
        Tb_OperatorThree.Visible = False
        Lb_mod.Visible = False
        'end mod


        Dim ValueListLeft As New System.ComponentModel.BindingList(Of ToolKit.ComboElement(Of LoopType))
        Dim ValueListRight As New System.ComponentModel.BindingList(Of ToolKit.ComboElement(Of LoopType))
        ' Negative values mark entries that are not loop types: -2 "Questo Oggetto" (the selected
        ' object itself), -3 "Loop" and -1 "Testo Fisso". The handlers test for these values.
        ValueListRight.Add(New ToolKit.ComboElement(Of LoopType)("Questo Oggetto", -2))
        Dim Offset As Integer = 0
        ObjectLoopTypes.ForEach(Sub(x As LoopType)
                                    ValueListLeft.Add(New ToolKit.ComboElement(Of LoopType)(LoopTypeToString(x), x))
                                    ValueListRight.Add(New ToolKit.ComboElement(Of LoopType)(LoopTypeToString(x), x))
                                    Offset += 1
                                End Sub)
        ValueListRight.Add(New ToolKit.ComboElement(Of LoopType)("Loop", -3))
        ValueListLeft.Add(New ToolKit.ComboElement(Of LoopType)("Testo Fisso", -1))
        ' Cb_RightObject gets the loop types followed by the -1 fixed-text entry, and
        ' Cb_LeftObject gets -2 first, then the loop types, then -3. Index 0 of the left combo is
        ' therefore "Questo Oggetto", which AttachGUIToOperation relies on.
        Cb_RightObject.DataSource = ValueListLeft
        Cb_RightObject.ValueMember = "Value"
        Cb_RightObject.DisplayMember = "Text"
        Cb_LeftObject.DataSource = ValueListRight
        Cb_LeftObject.ValueMember = "Value"
        Cb_LeftObject.DisplayMember = "Text"


        Label8.Visible = False
        Label8.Text = False
        ' Both kind combos start with no selection; their handlers are attached later, so these
        ' assignments trigger nothing.
        Cb_RightObject.SelectedIndex = -1
        Cb_LeftObject.SelectedIndex = -1


        ' The first column shows each operation's Name; the second shows the connector to the next
        ' entry, filled as AND or OR by RefreshListView.
        Dim ColumnL As New ColumnHeader

        ColumnL.Width = 320
        ColumnL.Name = "Operation_Name"
        ColumnL.DisplayIndex = 0
        ColumnL.Text = "Sequenza"
        lv_OperationsList.Columns.Add(ColumnL)

        ColumnL = New ColumnHeader

        ColumnL.Width = 60
        ColumnL.Name = "Operation_Next"
        ColumnL.DisplayIndex = 1
        ColumnL.Text = "Prossimo"
        lv_OperationsList.Columns.Add(ColumnL)


        ' Fills the rows from SelectedObject and puts the buttons in browsing mode before any
        ' handler is wired.
        RefreshListView()
        AttachedToListView = False
        UpdateButtonStates(ConV_ButtonState.None)


        ' List and button events are wired once here; the editor's combo and text handlers are
        ' managed by AttachGUIToOperation.
        AddHandler lv_OperationsList.SelectedIndexChanged, AddressOf lv_OperationsList_SelectedIndexChanged
        AddHandler lv_OperationsList.DoubleClick, AddressOf lv_OperationsList_DoubleClick
        AddHandler Bu_Plus.Click, Sub() Bu_StateAdd()
        AddHandler Bu_Add.Click, Sub() Bu_StateNew()
        AddHandler Bu_Modify.Click, Sub() Bu_StateModify()
        AddHandler Bu_Minus.Click, Sub() Bu_StateRemove()
        AddHandler Bu_Cancel.Click, Sub() Bu_StateCancel()

        ' The AND/OR choice appears only when the new or edited entry has a predecessor to link
        ' from.
        Gb_BoolOperators.Visible = False
    End Sub


    ''' <summary>
    ''' Runs when either operand-kind combo changes. It uses the sender to find the linked property
    ''' combo, shows the fixed-text box or the "this object" label in its place, and fills it with
    ''' matching objects or with AvailableLoops. It also shows the third-operand box only when
    ''' CurrentOperation is an OP_Mod, and it expects CurrentOperation to be set whenever the -2
    ''' entry, or -1 with non-empty text, is chosen.
    ''' </summary>
    Private Sub LoopTypeCombos_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim RefreshCB As Boolean = True

        Dim SendCB As ComboBox = CType(sender, ComboBox)

        ' SelectedValue is Nothing while the combo has no selection, such as index -1, and there
        ' is nothing to link then.
        If IsNothing(SendCB.SelectedValue) Then Exit Sub

        Dim LinkedPropCB As ComboBox = Nothing

        If sender Is Cb_RightObject Then
            LinkedPropCB = Cb_RightProperty
        ElseIf sender Is Cb_LeftObject Then
            LinkedPropCB = Cb_LeftProperty
        End If

        'MOD added handling for StaticText Mod
        Tb_OperatorThree.Visible = (Not (CurrentOperation Is Nothing) AndAlso CurrentOperation.GetType() Is GetType(OP_Mod))

        If LinkedPropCB Is Cb_RightProperty Then


            ' Fixed text replaces the right property combo with Tb_StaticText, and no object list
            ' is needed.
            If CType(SendCB.SelectedItem, ToolKit.ComboElement(Of LoopType)).Value = -1 Then

                Tb_StaticText.Location = Cb_RightProperty.Location
                Tb_StaticText.Visible = True
                'MOD
                If Tb_StaticText.Text.Length > 0 Then
                    ' Text already typed becomes the right operand at once, with ItemID -1 marking
                    ' fixed text; empty text waits for TextChanged.
                    CurrentOperation.Obj2_Original = Tb_StaticText.Text
                    CurrentOperation.Obj2_ItemID = -1
                End If
                LinkedPropCB.Visible = False

                RefreshCB = False
            Else
                Tb_StaticText.Visible = False
                LinkedPropCB.Visible = True
            End If
        Else
            '#Property 
            'check if it's an object from the data containers use datacontainer Objectlist 
            If CType(SendCB.SelectedItem, ToolKit.ComboElement(Of LoopType)).Value = -2 Then

                ' "Questo Oggetto" hides the property combo and shows the object's name in Label8
                ' at the same spot.
                LinkedPropCB.Enabled = False
                LinkedPropCB.Visible = False
                Label8.Text = SelectedObject.Name
                Label8.Location = LinkedPropCB.Location
                Label8.Visible = True

                ' The ItemID stored with the left operand is what AttachGUIToOperation later
                ' matches: the DelegateId for an SE_Object, or -2 otherwise.
                CurrentOperation.Obj_Original = SelectedObject
                ' Set ItemID 
                If TypeOf SelectedObject Is SE_Object Then
                    CurrentOperation.Obj1_ItemID = CType(SelectedObject, SE_Object).DelegateId
                Else
                    CurrentOperation.Obj1_ItemID = -2
                End If
            Else
                ' Any other kind restores the property combo and clears the label.
                LinkedPropCB.Enabled = True
                LinkedPropCB.Visible = True
                Label8.Visible = False
                Label8.Text = ""
            End If

            ' "Loop" lists AvailableLoops in the property combo; choosing one there makes
            ' Cb_LeftProperty_SelectedIndexChanged store an SE_Loop with that DataType.
            If CType(SendCB.SelectedItem, ToolKit.ComboElement(Of LoopType)).Value = -3 Then

                RefreshCB = False


                Dim tmpType As New System.ComponentModel.BindingList(Of ToolKit.ComboElement(Of LoopType))

                For Each item In AvailableLoops
                    tmpType.Add(New ToolKit.ComboElement(Of LoopType)(LoopTypeToString(item), item))
                Next

                LinkedPropCB.DataSource = tmpType

                LinkedPropCB.DisplayMember = "Text"
                LinkedPropCB.ValueMember = "Value"

            End If
        End If

        ' Reached for real loop-type entries and for -2; -1 and -3 have already set up or hidden
        ' their own control.
        If RefreshCB = True Then


            ' Unbinding first drops the previous list and its selection before the filtered list
            ' is bound.
            LinkedPropCB.DataSource = Nothing

            '#Oggetti e Proprieta
            Dim CB_Oggetti As New System.ComponentModel.BindingList(Of ToolKit.ComboElement(Of SE_Object))

            ' Keeps objects whose LoopType equals the chosen value, sorted by Name; objects named
            ' "b" and "a" of that type appear as "a", "b".
            Dim Objs = From itm In Objects Where itm.LoopType = CType(SendCB.SelectedItem, ToolKit.ComboElement(Of LoopType)).Value Order By (itm.Name)

            Objs.ToList.ForEach(Sub(x As SE_Object) CB_Oggetti.Add(New ToolKit.ComboElement(Of SE_Object)(x.Name, x)))


            LinkedPropCB.DataSource = CB_Oggetti
            LinkedPropCB.DisplayMember = "Text"
            LinkedPropCB.ValueMember = "Value"

        End If

        ' Raised even when only the operand kind changed and no operand was written.
        RaiseEvent EnableSave(Me, New EventArgs())
    End Sub

    ''' <summary>
    ''' Writes the left operand into CurrentOperation from the current selections; it does nothing
    ''' without a chosen operator and a current operation. Cb_Operator_SelectedIndexChanged also
    ''' calls it directly to carry the left choice over to a new operator.
    ''' </summary>
    Private Sub Cb_LeftProperty_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        If Cb_Operator.SelectedIndex > -1 And Not IsNothing(CurrentOperation) Then
            If CurrentOperation Is Nothing Then
                CurrentOperation = CType(Cb_Operator.SelectedItem, ToolKit.ComboElement(Of Operation)).Value
            End If
            ' The kind combo decides first: -2 means the selected object itself, whatever the
            ' property combo holds; otherwise the type of the property item tells an object from a
            ' loop type.
            If CType(Cb_LeftObject.SelectedItem, ToolKit.ComboElement(Of LoopType)).Value = -2 Then
                CurrentOperation.Obj_Original = SelectedObject
                ' Set ItemID 
                If TypeOf SelectedObject Is SE_Object Then
                    CurrentOperation.Obj1_ItemID = CType(SelectedObject, SE_Object).DelegateId
                Else
                    CurrentOperation.Obj1_ItemID = -2
                End If
            ElseIf TypeOf Cb_LeftProperty.SelectedItem Is ToolKit.ComboElement(Of SE_Object) Then
                CurrentOperation.Obj_Original = CType(Cb_LeftProperty.SelectedItem, ToolKit.ComboElement(Of SE_Object)).Value
                CurrentOperation.Obj1_ItemID = CType(Cb_LeftProperty.SelectedItem, ToolKit.ComboElement(Of SE_Object)).Value.DelegateId
            ElseIf TypeOf Cb_LeftProperty.SelectedItem Is ToolKit.ComboElement(Of LoopType) Then
                ' A loop operand is stored as a new SE_Loop carrying only the chosen DataType,
                ' with ItemID -3 so AttachGUIToOperation can select the "Loop" entry again.
                CurrentOperation.Obj_Original = New SE_Loop With {.DataType = CType(Cb_LeftProperty.SelectedItem, ToolKit.ComboElement(Of LoopType)).Value}
                CurrentOperation.Obj1_ItemID = -3
            End If


            ' When editing an existing row, its name and connector in the list view follow the
            ' edit at once.
            If AttachedToListView = True Then
                RefreshListViewItem()
            End If

            RaiseEvent EnableSave(Me, New EventArgs())
        End If
    End Sub
    ''' <summary>
    ''' Mirror of the left handler for the right operand; for the -1 kind it takes Tb_StaticText's
    ''' text, and it is replayed by Cb_Operator_SelectedIndexChanged as well.
    ''' </summary>
    Private Sub Cb_RightProperty_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        If Cb_Operator.SelectedIndex > -1 And Not IsNothing(CurrentOperation) Then
            If CurrentOperation Is Nothing Then
                CurrentOperation = CType(Cb_Operator.SelectedItem, ToolKit.ComboElement(Of Operation)).Value
            End If

            If CType(Cb_RightObject.SelectedItem, ToolKit.ComboElement(Of LoopType)).Value = -1 Then
                CurrentOperation.Obj2_Original = Tb_StaticText.Text
            ElseIf TypeOf Cb_RightProperty.SelectedItem Is ToolKit.ComboElement(Of SE_Object) Then
                CurrentOperation.Obj2_Original = CType(Cb_RightProperty.SelectedItem, ToolKit.ComboElement(Of SE_Object)).Value
                CurrentOperation.Obj2_ItemID = CType(Cb_RightProperty.SelectedItem, ToolKit.ComboElement(Of SE_Object)).Value.DelegateId
            ElseIf TypeOf Cb_RightProperty.SelectedItem Is ToolKit.ComboElement(Of LoopType) Then
                CurrentOperation.Obj2_Original = New SE_Loop With {.DataType = CType(Cb_RightProperty.SelectedItem, ToolKit.ComboElement(Of LoopType)).Value}
            End If

            If AttachedToListView = True Then
                RefreshListViewItem()
            End If

            RaiseEvent EnableSave(Me, New EventArgs())
        End If
    End Sub
    ''' <summary>
    ''' Attached to Tb_StaticText by AttachGUIToOperation; each text change becomes the right
    ''' operand, with ItemID -1 marking fixed text.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        If Cb_Operator.SelectedIndex > -1 And Not IsNothing(CurrentOperation) Then
            If CurrentOperation Is Nothing Then
                CurrentOperation = CType(Cb_Operator.SelectedItem, ToolKit.ComboElement(Of Operation)).Value
            End If
            CurrentOperation.Obj2_Original = Tb_StaticText.Text
            CurrentOperation.Obj2_ItemID = -1

            If AttachedToListView = True Then
                RefreshListViewItem()
            End If

            RaiseEvent EnableSave(Me, New EventArgs())
        End If
    End Sub


    ''' <summary>
    ''' Wired through its Handles clause rather than by AttachGUIToOperation; it stores the third
    ''' operand as plain text with ItemID -1.
    ''' </summary>
    Private Sub Tb_OperatorThree_TextChanged(sender As Object, e As EventArgs) Handles Tb_OperatorThree.TextChanged
        If Cb_Operator.SelectedIndex > -1 And Not IsNothing(CurrentOperation) Then
            If CurrentOperation Is Nothing Then
                CurrentOperation = CType(Cb_Operator.SelectedItem, ToolKit.ComboElement(Of Operation)).Value
            End If
            CurrentOperation.Obj3_Original = Tb_OperatorThree.Text
            CurrentOperation.Obj3_ItemID = -1

            If AttachedToListView = True Then
                RefreshListViewItem()
            End If

            RaiseEvent EnableSave(Me, New EventArgs())
        End If


    End Sub
    Private Sub Cb_Operator_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        If Cb_Operator.SelectedIndex > -1 And Not IsNothing(CurrentOperation) Then
            ' The new current operation is a copy of the instance held by the operator combo,
            ' keeping the connector to the next entry. The stored
            ' left and right selections are then replayed into it, so the chosen objects carry
            ' over to the new operator.
            Dim PreviousOperation As Operation = CurrentOperation
            CurrentOperation = CType(CType(Cb_Operator.SelectedItem, ToolKit.ComboElement(Of Operation)).Value.Clone, Operation)
            CurrentOperation.NextOperation = PreviousOperation.NextOperation
            ' The third operand comes from the box because Tb_OperatorThree_TextChanged wrote it
            ' only into the operation current at that time.
            If CurrentOperation.OperatorCount = 3 Then
                CurrentOperation.Obj3_Original = Tb_OperatorThree.Text
                CurrentOperation.Obj3_ItemID = -1
            End If
            Cb_LeftProperty_SelectedIndexChanged(Cb_LeftProperty, New EventArgs)
            Cb_RightProperty_SelectedIndexChanged(Cb_RightProperty, New EventArgs)

            'MOD controlla che durante il cambio operatore se l'operatore è costruito con 3 valori
            Dim isOperatorThreeValues = (CurrentOperation.OperatorCount = 3)
            ' The third-operand box and its label follow OperatorCount, so switching from a
            ' three-operand operator to a two-operand one hides them.
            Tb_OperatorThree.Visible = isOperatorThreeValues
            Lb_mod.Visible = isOperatorThreeValues
            'END MOD

            RaiseEvent EnableSave(Me, New EventArgs())
        End If
    End Sub

    Private Sub Bu_AddConditional_Click(ByVal sender As Object, ByVal e As EventArgs)
        If SelectedObject.AttachConditonal Is Nothing = False Then
            CurrentOperation = CType(Cb_Operator.SelectedItem, ToolKit.ComboElement(Of Operation)).Value
        End If
    End Sub

    ''' <summary>
    ''' Locks the list and its buttons during editing, so the selected row, whose index Bu_StateNew
    ''' uses to replace the entry, cannot change.
    ''' </summary>
    Private Sub EnabledListView(ByVal SetEnabled As Boolean)
        lv_OperationsList.Enabled = SetEnabled
        Bu_Modify.Enabled = SetEnabled
        Bu_Minus.Enabled = SetEnabled
        Bu_Plus.Enabled = SetEnabled
    End Sub

    ''' <summary>
    ''' Binds the editor to Oper without changing Oper through the handlers. It detaches the
    ''' handlers, keeps CurrentOperation as Oper, selects its operator, then restores the left,
    ''' right and third operands. Finally it re-attaches the operator, property and text handlers so
    ''' user edits write into Oper from then on. A Nothing Oper leaves everything untouched.
    ''' </summary>
    Private Sub AttachGUIToOperation(ByVal Oper As Operation)
        If Not IsNothing(Oper) Then

            ' Each handler is removed before being added, so repeated calls never leave it
            ' subscribed twice.
            RemoveHandler Cb_LeftObject.SelectedIndexChanged, AddressOf LoopTypeCombos_SelectedIndexChanged
            RemoveHandler Cb_RightObject.SelectedIndexChanged, AddressOf LoopTypeCombos_SelectedIndexChanged

            RemoveHandler Cb_Operator.SelectedIndexChanged, AddressOf Cb_Operator_SelectedIndexChanged
            RemoveHandler Cb_LeftProperty.SelectedIndexChanged, AddressOf Cb_LeftProperty_SelectedIndexChanged
            RemoveHandler Cb_RightProperty.SelectedIndexChanged, AddressOf Cb_RightProperty_SelectedIndexChanged
            RemoveHandler Tb_StaticText.TextChanged, AddressOf TextBox1_TextChanged


            ' The kind combos are re-attached at once because selecting a kind below must refill
            ' the property combos before their items can be searched.
            AddHandler Cb_LeftObject.SelectedIndexChanged, AddressOf LoopTypeCombos_SelectedIndexChanged
            AddHandler Cb_RightObject.SelectedIndexChanged, AddressOf LoopTypeCombos_SelectedIndexChanged

            ' The operator is chosen while its handler is detached, so Oper stays current instead
            ' of being replaced by a Clone of the combo's instance.
            CurrentOperation = Oper
            For Each item In Cb_Operator.Items
                If CType(item, ToolKit.ComboElement(Of Operation)).Value.OperationName = Oper.OperationName Then
                    Cb_Operator.SelectedItem = item
                    Exit For
                End If
            Next

            Dim isOperatorThreeValues As Boolean = (Oper.OperatorCount = 3)
            Tb_OperatorThree.Visible = isOperatorThreeValues
            Lb_mod.Visible = isOperatorThreeValues
            If isOperatorThreeValues Then
                ' The text handler is removed while the stored third operand is loaded, so loading
                ' does not write it back with ItemID -1.
                RemoveHandler Tb_OperatorThree.TextChanged, AddressOf Tb_OperatorThree_TextChanged
                Tb_OperatorThree.Text = CStr(Oper.Obj3_Original)
                AddHandler Tb_OperatorThree.TextChanged, AddressOf Tb_OperatorThree_TextChanged
            End If

            ' An SE_Object left operand is either the selected object itself, recognised by equal
            ' DelegateId, or an object found through its loop type.
            If TypeOf Oper.Obj_Original Is SE_Object Then

                ' Index 0 of the left kind combo is "Questo Oggetto"; when the index changes, its
                ' handler stores SelectedObject as the operand.
                If TypeOf SelectedObject Is SE_Object AndAlso CType(SelectedObject, SE_Object).DelegateId = CType(Oper.Obj_Original, SE_Object).DelegateId Then
                    Cb_LeftObject.SelectedIndex = 0
                    Cb_LeftProperty.Visible = False
                    Label8.Visible = True
                    Label8.Text = CType(Oper.Obj_Original, SE_Object).Name
                    Label8.Location = Cb_LeftProperty.Location
                Else

                    ' Setting the kind by value fills Cb_LeftProperty with objects of that
                    ' LoopType, and the matching DelegateId is then picked from them.
                    Cb_LeftObject.SelectedValue = CType(Oper.Obj_Original, SE_Object).LoopType
                    For Each item In Cb_LeftProperty.Items
                        If CType(item, ToolKit.ComboElement(Of SE_Object)).Value.DelegateId = CType(Oper.Obj_Original, SE_Object).DelegateId Then
                            Cb_LeftProperty.SelectedItem = item
                            Exit For
                        End If
                    Next
                End If
            ElseIf TypeOf Oper.Obj_Original Is SE_Loop Then
                ' For an SE_Loop operand, ItemID -3 selects the "Loop" entry and -2 selects
                ' "Questo Oggetto" with the loop's name shown in Label8.
                For Each item In Cb_LeftObject.Items
                    If CType(item, ToolKit.ComboElement(Of LoopType)).Value = -3 And Oper.Obj1_ItemID = -3 Then
                        Cb_LeftObject.SelectedItem = item
                        Exit For
                    ElseIf CType(item, ToolKit.ComboElement(Of LoopType)).Value = -2 And Oper.Obj1_ItemID = -2 Then
                        Cb_LeftProperty.Visible = False

                        Label8.Visible = True
                        Label8.Text = CType(Oper.Obj_Original, SE_Loop).Name
                        Label8.Location = Cb_LeftProperty.Location
                        Cb_LeftObject.SelectedItem = item
                        Exit For
                    End If
                Next

                ' Picks the entry whose loop type equals the stored DataType from the list the
                ' kind selection just bound.
                For Each item In Cb_LeftProperty.Items
                    If CType(item, ToolKit.ComboElement(Of LoopType)).Value = CType(Oper.Obj_Original, SE_Loop).DataType Then
                        Cb_LeftProperty.SelectedItem = item
                        Exit For
                    End If
                Next

            ElseIf Oper.Obj_Original Is Nothing Then
                ' With no left operand, the editor starts on the first entry, the selected object.
                Cb_LeftObject.SelectedIndex = 0
            End If

            ' Same lookup as on the left: the kind by LoopType, then the object by DelegateId.
            If TypeOf Oper.Obj2_Original Is SE_Object Then
                Cb_RightObject.SelectedValue = CType(Oper.Obj2_Original, SE_Object).LoopType
                For Each item In Cb_RightProperty.Items
                    If CType(item, ToolKit.ComboElement(Of SE_Object)).Value.DelegateId = CType(Oper.Obj2_Original, SE_Object).DelegateId Then
                        Cb_RightProperty.SelectedItem = item
                        Exit For
                    End If
                Next


            ElseIf TypeOf Oper.Obj2_Original Is String Then
                ' A string operand is loaded into the box before the -1 entry is chosen, so the
                ' kind handler finds non-empty text and stores it with ItemID -1.
                Tb_StaticText.Text = CType(Oper.Obj2_Original, String)
                For Each item In Cb_RightObject.Items
                    If CType(item, ToolKit.ComboElement(Of LoopType)).Value = -1 Then
                        Cb_RightObject.SelectedItem = item
                        Exit For
                    End If
                Next

                Tb_StaticText.Text = CType(Oper.Obj2_Original, String)
                Tb_StaticText.Location = Cb_RightProperty.Location
                Cb_RightProperty.Visible = False
                Tb_StaticText.Visible = True

            ElseIf Oper.Obj2_Original Is Nothing Then
                ' With no right operand, the first entry of the right kind list is selected.
                Cb_RightObject.SelectedIndex = 0

            End If

            ChangeSelectedLabel()

            ' Handlers are re-attached only after all restoring, so only user edits reach them.
            AddHandler Cb_Operator.SelectedIndexChanged, AddressOf Cb_Operator_SelectedIndexChanged
            AddHandler Cb_LeftProperty.SelectedIndexChanged, AddressOf Cb_LeftProperty_SelectedIndexChanged
            AddHandler Cb_RightProperty.SelectedIndexChanged, AddressOf Cb_RightProperty_SelectedIndexChanged
            AddHandler Tb_StaticText.TextChanged, AddressOf TextBox1_TextChanged


        End If
    End Sub
    ''' <summary>
    ''' Updates only the selected row, and only while editing an existing entry, by copying the
    ''' current operation's Name and connector into it.
    ''' </summary>
    Private Sub RefreshListViewItem()
        If AttachedToListView = True Then

            If lv_OperationsList.SelectedItems.Count > 0 Then
                If Not SelectedObject.AttachConditonal Is Nothing Then

                    lv_OperationsList.BeginUpdate()

                    lv_OperationsList.SelectedItems(0).Text = CurrentOperation.Name
                    ' SubItems(0) is the row's own text, so both assignments set the same cell.
                    lv_OperationsList.SelectedItems(0).SubItems(0).Text = CurrentOperation.Name

                    ' The last row may have no connector cell, because RefreshListView adds one
                    ' only for "|" or "&".
                    If lv_OperationsList.SelectedItems(0).SubItems.Count > 1 Then
                        If CurrentOperation.NextOperation = "|" Then
                            lv_OperationsList.SelectedItems(0).SubItems(1).Text = "OR"
                        ElseIf CurrentOperation.NextOperation = "&" Then
                            lv_OperationsList.SelectedItems(0).SubItems(1).Text = "AND"
                        End If
                    End If

                    lv_OperationsList.EndUpdate()


                    ChangeSelectedLabel()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds all rows from SelectedObject.AttachConditonal and restores the previous selection
    ''' by index. With no conditional the list stays empty.
    ''' </summary>
    Private Sub RefreshListView()
        RefreshingList = True
        Dim ItemIndex As Integer = -1
        If lv_OperationsList.SelectedItems.Count > 0 Then
            ItemIndex = lv_OperationsList.SelectedItems(0).Index
        End If

        lv_OperationsList.Items.Clear()

        If Not SelectedObject.AttachConditonal Is Nothing Then
            lv_OperationsList.BeginUpdate()
            For Each Item In SelectedObject.AttachConditonal.Operations
                lv_OperationsList.Items.Add(Item.Name)
                ' "|" shows OR and "&" shows AND; for example, operations A("&"), B("|"), C("")
                ' give rows "A AND", "B OR", "C", and any other value adds no cell.
                If Item.NextOperation.Length >= 1 Then

                    If Item.NextOperation = "|" Then
                        lv_OperationsList.Items(lv_OperationsList.Items.Count - 1).SubItems.Add("OR")
                    ElseIf Item.NextOperation = "&" Then
                        lv_OperationsList.Items(lv_OperationsList.Items.Count - 1).SubItems.Add("AND")
                    End If
                End If
                ' Each row's Tag keeps its operation.
                lv_OperationsList.Items(lv_OperationsList.Items.Count - 1).Tag = Item
            Next
            lv_OperationsList.EndUpdate()

            ' The old index is reselected only if it still exists: with index 2 selected and 2
            ' rows left after a removal, 2 > 2 fails and nothing is selected.
            If lv_OperationsList.Items.Count > ItemIndex And ItemIndex >= 0 Then
                lv_OperationsList.Items(ItemIndex).Selected = True
            End If
        End If

        RefreshingList = False

    End Sub
    ''' <summary>
    ''' Picking a row enables Modify and Minus; selections made by RefreshListView itself are
    ''' ignored.
    ''' </summary>
    Private Sub lv_OperationsList_SelectedIndexChanged(sender As Object, e As EventArgs)
        If Not RefreshingList Then
            If lv_OperationsList.SelectedItems.Count >= 1 Then
                UpdateButtonStates(ConV_ButtonState.Selection)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a row runs the same path as the Modify button.
    ''' </summary>
    Private Sub lv_OperationsList_DoubleClick(sender As Object, e As EventArgs)
        If lv_OperationsList.SelectedItems.Count >= 1 Then
            Bu_Modify.PerformClick()
        End If
    End Sub


    ''' <summary>
    ''' Sets which controls work in each mode and records the mode in CurrentButtonState.
    ''' AddAfterFirst matches no case here, so passing it changes only the recorded state.
    ''' </summary>
    Private Sub UpdateButtonStates(ByVal ButtonState As ConV_ButtonState)
        Select Case ButtonState
            Case ConV_ButtonState.None
                EnabledListView(True)
                Bu_Plus.Text = "Aggiungi"
                Bu_Minus.Enabled = False
                Bu_Modify.Enabled = False
                Pa_OperatorViewer.Enabled = False
            Case ConV_ButtonState.Selection
                Bu_Plus.Text = "Aggiungi"
                Bu_Minus.Enabled = True
                Bu_Modify.Enabled = True
            ' While editing, the list is locked and the editor with its confirm and cancel buttons
            ' is enabled.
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
    ''' <summary>
    ''' Shows the edited row's name and 1-based position, so row index 2 reads "(3)"; for a new
    ''' entry it keeps the new-operation text.
    ''' </summary>
    Private Sub ChangeSelectedLabel()
        Lb_SelectedItem.Text = "Oggetto Selezionato: Nuovo Operazione"
        For Each item As ListViewItem In lv_OperationsList.SelectedItems
            If AttachedToListView = True Then
                Lb_SelectedItem.Text = String.Format("Oggetto Selezionato: {0} ({1})", CurrentOperation.Name, item.Index + 1)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Starts a new entry with an OP_Equals operation that is not tied to any row.
    ''' </summary>
    Private Sub Bu_StateAdd()
        CurrentOperation = New OP_Equals
        UpdateButtonStates(ConV_ButtonState.Modify)
        AttachedToListView = False

        ' A new entry is appended after the current last one, so a connector is offered only when
        ' rows exist, defaulting to AND.
        If lv_OperationsList.Items.Count > 0 Then
            Gb_BoolOperators.Visible = True
            RB_And.Checked = True
        Else
            Gb_BoolOperators.Visible = False
        End If

        AttachGUIToOperation(CurrentOperation)
    End Sub

    ''' <summary>
    ''' Edits the selected row through a Clone of its stored operation, so the stored entry changes
    ''' only when Bu_StateNew writes the edit back.
    ''' </summary>
    Private Sub Bu_StateModify()
        If Not RefreshingList Then
            If lv_OperationsList.SelectedItems.Count >= 1 Then
                AttachedToListView = True

                AttachGUIToOperation(CType(SelectedObject.AttachConditonal.Operations.Item(lv_OperationsList.SelectedItems(0).Index), Operation).Clone)
                ' The connector leading to row i is stored on row i-1, so the radio buttons show
                ' the previous entry's NextOperation, and the first row has none.
                If lv_OperationsList.SelectedItems(0).Index > 0 Then
                    Gb_BoolOperators.Visible = True
                    If SelectedObject.AttachConditonal.Operations.Item(lv_OperationsList.SelectedItems(0).Index - 1).NextOperation = "|" Then
                        Rb_OR.Checked = True
                    Else
                        RB_And.Checked = True
                    End If
                Else
                    Gb_BoolOperators.Visible = False
                End If
                UpdateButtonStates(ConV_ButtonState.ModifyAdded)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Confirms the editor. It stores the Clone of CurrentOperation as the first operation of a new
    ''' conditional, as a replacement for the edited row, or appended at the end, then returns to
    ''' browsing with no current operation.
    ''' </summary>
    Private Sub Bu_StateNew()
        If SelectedObject.AttachConditonal Is Nothing Then
            ' The first operation creates the conditional; no connector is involved yet.
            SelectedObject.AttachConditonal = New SE_Conditional_Attach

            SelectedObject.AttachConditonal.Operations.Add(CurrentOperation.Clone)
            RaiseEvent ConditionalChanged(Me, New ConditionalEventArgs(ConditionalState.Added))
        Else

            Dim SetLastOperation As Integer = -1

            Gb_BoolOperators.Visible = False


            ' Editing an existing row replaces it at the list's selected index, which stays fixed
            ' because the list is locked while editing.
            If CurrentButtonState = ConV_ButtonState.ModifyAdded Then
                SelectedObject.AttachConditonal.Operations.Item(lv_OperationsList.SelectedItems(0).Index) = CurrentOperation.Clone
                SetLastOperation = lv_OperationsList.SelectedItems(0).Index - 1

                ' The chosen connector goes on the previous entry: editing row 2 with OR sets
                ' Operations(1).NextOperation to "|".
                If lv_OperationsList.SelectedItems(0).Index >= 1 Then
                    If RB_And.Checked Then
                        SelectedObject.AttachConditonal.Operations.Item(SetLastOperation).NextOperation = "&"
                    ElseIf Rb_OR.Checked Then
                        SelectedObject.AttachConditonal.Operations.Item(SetLastOperation).NextOperation = "|"
                    End If
                End If
            Else
                ' Appending writes the connector on the current last entry first; with 2 entries
                ' and AND checked, Operations(1) gets "&" and the new entry lands at index 2.
                If SelectedObject.AttachConditonal.Operations.Count >= 1 Then
                    SetLastOperation = SelectedObject.AttachConditonal.Operations.Count - 1
                    If RB_And.Checked Then
                        SelectedObject.AttachConditonal.Operations.Item(SetLastOperation).NextOperation = "&"
                    ElseIf Rb_OR.Checked Then
                        SelectedObject.AttachConditonal.Operations.Item(SetLastOperation).NextOperation = "|"
                    End If
                End If
                SelectedObject.AttachConditonal.Operations.Add(CurrentOperation.Clone)
            End If
        End If
        RefreshListView()

        RaiseEvent EnableSave(Me, New EventArgs)

        CurrentOperation = Nothing
        UpdateButtonStates(ConV_ButtonState.None)
        AttachedToListView = False
    End Sub
    ''' <summary>
    ''' Deletes the selected row after a confirmation; any answer other than No proceeds.
    ''' </summary>
    Private Sub Bu_StateRemove()
        If MessageBox.Show("Rimuovere la condizione selezionata?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> DialogResult.No Then

            ' Clears the connector on the entry that pointed to the removed one when that one was last.
            Dim SetLastOperation As Integer = lv_OperationsList.SelectedItems(0).Index - 1
            ' Removing index 2 of 3 gives 1 = 3 - 2, so Operations(1) loses its connector;
            ' removing index 1 gives 0, which differs from 1, and Operations(0) keeps its
            ' connector.
            If SetLastOperation >= 0 AndAlso SetLastOperation = SelectedObject.AttachConditonal.Operations.Count - 2 Then
                SelectedObject.AttachConditonal.Operations.Item(SetLastOperation).NextOperation = ""
            End If

            Gb_BoolOperators.Visible = False
            ' The entry is removed by the instance found at the selected row's index.
            SelectedObject.AttachConditonal.Operations.Remove(SelectedObject.AttachConditonal.Operations(lv_OperationsList.SelectedItems(0).Index))
            CurrentOperation = Nothing
            ' An emptied list drops the conditional altogether, and the host is told through
            ' ConditionalChanged.
            If SelectedObject.AttachConditonal.Operations.Count < 1 Then
                SelectedObject.AttachConditonal = Nothing
                RaiseEvent ConditionalChanged(Me, New ConditionalEventArgs(ConditionalState.Removed))
                UpdateButtonStates(ConV_ButtonState.Selection)
            End If

            UpdateButtonStates(ConV_ButtonState.AddAfterFirst)
            RefreshListView()
            If lv_OperationsList.SelectedItems.Count < 1 Then
                Bu_Minus.Enabled = False
                Bu_Modify.Enabled = False
            End If
            ' After a removal the editor is bound to a fresh OP_Equals that is not tied to any
            ' row.
            CurrentOperation = New OP_Equals
            AttachedToListView = False

            AttachGUIToOperation(CurrentOperation)

            RaiseEvent EnableSave(Me, New EventArgs)
        End If

    End Sub
    ''' <summary>
    ''' Drops the edited operation; stored entries are untouched because edits went to a Clone or to
    ''' a new operation.
    ''' </summary>
    Private Sub Bu_StateCancel()
        CurrentOperation = Nothing
        RefreshListView()
        UpdateButtonStates(ConV_ButtonState.None)
        AttachedToListView = False
    End Sub

    Private Sub Bu_StateAnd()
        If SelectedObject.AttachConditonal Is Nothing Then
            SelectedObject.AttachConditonal = New SE_Conditional_Attach
        End If
        Dim SetLastOperation As Integer = SelectedObject.AttachConditonal.Operations.Count - 1
        SelectedObject.AttachConditonal.Operations.Item(SetLastOperation).NextOperation = "&"

        SelectedObject.AttachConditonal.Operations.Add(CurrentOperation.Clone)

        RefreshListView()

        UpdateButtonStates(ConV_ButtonState.AddAfterFirst)
        CurrentOperation = New OP_Equals
        AttachedToListView = False

        AttachGUIToOperation(CurrentOperation)
    End Sub
    Private Sub Bu_StateOR()
        If SelectedObject.AttachConditonal Is Nothing Then
            SelectedObject.AttachConditonal = New SE_Conditional_Attach
        End If
        Dim SetLastOperation As Integer = SelectedObject.AttachConditonal.Operations.Count - 1
        SelectedObject.AttachConditonal.Operations.Item(SetLastOperation).NextOperation = "|"

        SelectedObject.AttachConditonal.Operations.Add(CurrentOperation.Clone)

        RefreshListView()

        UpdateButtonStates(ConV_ButtonState.AddAfterFirst)
        CurrentOperation = New OP_Equals
        AttachedToListView = False

        AttachGUIToOperation(CurrentOperation)
    End Sub

End Class
