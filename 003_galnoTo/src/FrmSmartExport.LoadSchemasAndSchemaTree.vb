Partial Public Class FrmSmartExport
    Inherits System.Windows.Forms.Form

#Region "Avvio"

    ''' <summary>
    ''' Wires the form's own start and close (Shown loads the templates and selects the subject),
    ''' then fills what the tabs choose from: subjects, encodings, period, schedule lists.
    ''' </summary>
    Private Sub FrmSmartExport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AddHandler Me.Shown, AddressOf FrmSmartExport_Shown
        AddHandler Me.FormClosing, AddressOf FrmSmartExport_FormClosing
        AddHandler lw_templates.SelectedIndexChanged, AddressOf lw_templates_SelectedIndexChanged
        AddHandler tb_schema_name.TextChanged, Sub() If SmartExport IsNot Nothing Then SmartExport.SchemaName = tb_schema_name.Text.Trim
        AddHandler Tb_FileName.TextChanged, Sub() FileSettingChanged()
        AddHandler Chb_AddNewLine.CheckedChanged, Sub() FileSettingChanged()
        AddHandler Chb_RenameFile.CheckedChanged, Sub() FileSettingChanged()
        ckValidated = True

        SmartExport = New SmartExportManager

        lw_templates.View = View.Details
        lw_templates.FullRowSelect = True
        If lw_templates.Columns.Count = 0 Then lw_templates.Columns.Add("Schema", lw_templates.Width - 25)

        Tv_UserSelection.BeginUpdate()
        Tv_UserSelection.Nodes.Clear()
        Dim DeptTree As New DepartmentTree(True)
        DeptTree.HighestVisibileDepartment = APP.Profile.dept
        Tv_UserSelection.Nodes.Add(PopulateUserTreeView(DeptTree.TopNodes(0), Tv_UserSelection, True, 0, False))
        Tv_UserSelection.ExpandAll()
        Tv_UserSelection.EndUpdate()

        Cb_Encoding.Items.Clear()
        For i As Integer = 0 To SE_ExportFileSettings.Encodings.Length - 1
            AddComboItem(Cb_Encoding, SE_ExportFileSettings.Encodings(i), i)
        Next

        Pa_DateSelectionMonth.Visible = True
        Pa_PeriodSelectionPeriod.Visible = True
        DateSelected = Today

        Popola_TabSchedule_StaticCombos()
        RemoveHandler chb_schedule_enabled.CheckedChanged, AddressOf chb_schedule_enabled_CheckedChanged
        chb_schedule_enabled.Checked = APP.Mods.SmartExport_Pro.Enable_Scheduling
        AddHandler chb_schedule_enabled.CheckedChanged, AddressOf chb_schedule_enabled_CheckedChanged
    End Sub

    Private Sub lw_templates_SelectedIndexChanged(sender As Object, e As EventArgs)
        If lw_templates.SelectedItems.Count = 1 Then LoadSelectedTemplate()
    End Sub

    ''' <summary>Set while a template is put into the editor's controls, whose change handlers then leave the schema alone.</summary>
    Private LoadingSchema As Boolean = False

    Private Sub FileSettingChanged()
        If SmartExport Is Nothing OrElse LoadingSchema Then Return
        With SmartExport.ExportFileSettings
            If .FileName = Tb_FileName.Text AndAlso .AddNewLine = Chb_AddNewLine.Checked AndAlso .RenameFile = Chb_RenameFile.Checked Then Return
            .FileName = Tb_FileName.Text
            .AddNewLine = Chb_AddNewLine.Checked
            .RenameFile = Chb_RenameFile.Checked
        End With
        SaveNeeded = True
    End Sub

#End Region

#Region "Periodo"

    ''' <summary>The month shown: setting it selects the period from its first to its last day.</summary>
    Private Property DateSelected As Date
        Get
            Return _DateStart
        End Get
        Set(value As Date)
            _DateStart = New Date(value.Year, value.Month, 1)
            _DateEnd = _DateStart.AddMonths(1).AddDays(-1)
            Lb_DateSelection.Text = APP.WriteMonth(_DateStart.Month) & " " & _DateStart.Year
            Dtp_DateFrom.Value = _DateStart
            Dtp_DateTo.Value = _DateEnd
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs("DateSelected"))
        End Set
    End Property

    ''' <summary>First day of the export: the period as the pickers show it (the month chosen, or changed by hand).</summary>
    Private ReadOnly Property DateStart As Date
        Get
            Return Dtp_DateFrom.Value.Date
        End Get
    End Property

    Private ReadOnly Property DateEnd As Date
        Get
            Return Dtp_DateTo.Value.Date
        End Get
    End Property

#End Region

#Region "Schemi"

    ''' <summary>
    ''' The list of templates, the default in bold. id_sel picks the one to select (-1: the default,
    ''' else the first); selecting it loads it.
    ''' </summary>
    Private Sub popola_templates(id_sel As Integer)
        RemoveHandler lw_templates.SelectedIndexChanged, AddressOf lw_templates_SelectedIndexChanged
        lw_templates.BeginUpdate()
        lw_templates.Items.Clear()
        Dim ToSelect As ListViewItem = Nothing
        For Each dr As DataRow In mysql.FillDT("SELECT tp_id, tp_name, tp_default FROM ts_export_templates ORDER BY tp_name").Rows
            Dim it As New ListViewItem(dr("tp_name").ToString)
            it.Name = dr("tp_id").ToString
            If CBool(dr("tp_default")) Then
                it.Font = New Font(lw_templates.Font, FontStyle.Bold)
                If id_sel = -1 Then ToSelect = it
            End If
            If CInt(dr("tp_id")) = id_sel Then ToSelect = it
            lw_templates.Items.Add(it)
        Next
        If ToSelect Is Nothing AndAlso lw_templates.Items.Count > 0 Then ToSelect = lw_templates.Items(0)
        If ToSelect IsNot Nothing Then ToSelect.Selected = True
        lw_templates.EndUpdate()
        AddHandler lw_templates.SelectedIndexChanged, AddressOf lw_templates_SelectedIndexChanged

        Dim HasSchema As Boolean = ToSelect IsNot Nothing
        Bu_DeleteSchema.Enabled = HasSchema
        Bu_DefaultSchema.Enabled = HasSchema
        Bu_CopySchema.Enabled = HasSchema
        Bu_ExportSchema.Enabled = HasSchema
        Bu_Apply.Enabled = HasSchema
        pa_selected_tp_info.Visible = True
        LoadSelectedTemplate()
    End Sub

    ''' <summary>
    ''' Makes the selected template the schema in hand (a new empty one when none is selected or it
    ''' cannot be read) and shows it in the editor, with nothing left to save.
    ''' </summary>
    Private Sub LoadSelectedTemplate()
        Dim Loaded As SmartExportManager = Nothing
        If lw_templates.SelectedItems.Count = 1 Then Loaded = SmartExportManager.LoadTemplate(CInt(lw_templates.SelectedItems(0).Name))
        SmartExport = If(Loaded, New SmartExportManager)
        LoadingSchema = True

        la_sel_tp_name.Text = If(Loaded Is Nothing, "", SmartExport.SchemaName)
        Lb_SchemaName.Text = SmartExport.SchemaName
        RemoveHandler tb_schema_name.TextChanged, AddressOf tb_schema_name_TextChanged
        tb_schema_name.Text = SmartExport.SchemaName

        With SmartExport.ExportFileSettings
            la_file_folder.Text = .FileFolder
            Tb_FileName.Text = .FileName
            Chb_AddNewLine.Checked = .AddNewLine
            Chb_RenameFile.Checked = .RenameFile
            For Each item As mdlComune.ComboElement In Cb_Encoding.Items
                If item.Text = .FileEncoding Then Cb_Encoding.SelectedItem = item
            Next
            Select Case .FileAction
                Case FileActions.DontWrite
                    Rb_FileDontWrite.Checked = True
                Case FileActions.Increment
                    Rb_FileIncrement.Checked = True
                Case Else
                    Rb_FileOverWrite.Checked = True
            End Select
        End With
        AddHandler tb_schema_name.TextChanged, AddressOf tb_schema_name_TextChanged
        LoadingSchema = False

        LastSelectedNode = Nothing
        Populate_ObjectTreeView(False, Nothing)
        BuildTabPage()
        SaveNeeded = False
    End Sub

    Private Sub EnableSmartExportSave()
        SaveNeeded = True
    End Sub

    ''' <summary>Entering the schema tab: the selected template is read again from the database, a moment later, on the UI thread.</summary>
    Friend Class schema_select_dbphase
        Public parent As FrmSmartExport
        Public t01 As Threading.Timer

        Public Sub t01_DoWork(state As Object)
            If t01 IsNot Nothing Then t01.Dispose()
            If parent Is Nothing OrElse parent.IsDisposed Then Return
            parent.BeginInvoke(Sub() parent.LoadSelectedTemplate())
        End Sub
    End Class

#End Region

#Region "Albero dello schema"

    Private Sub AddNewLoop(Lo As LoopType)
        AddNewItem(If(Lo = LoopType.Conditional, New SE_Conditional_Flow, New SE_Loop(Lo)))
    End Sub

    Private Sub AddNewGroup(Name As String)
        AddNewItem(New SE_Group(If(Name.Trim = "", "Gruppo", Name.Trim)))
    End Sub

    Private Sub AddNewObject(ObjIndex As Integer)
        If ObjIndex < 0 OrElse ObjIndex >= SmartExport.InternalObject_List.Count Then Return
        AddNewItem(SmartExport.InternalObject_List(ObjIndex).Clone)
    End Sub

    ''' <summary>The new item goes where the editor stands (SmartExportManager.AddItem) and is selected.</summary>
    Private Sub AddNewItem(Item As ISERepeatable)
        SmartExport.AddItem(Item)
        SaveNeeded = True
        Populate_ObjectTreeView(False, Nothing)
        Dim Nod As TreeNode = SerachNodeByValue(Tv_SEObjectView, Function(x As TreeNode) x.Tag Is Item)
        If Nod IsNot Nothing Then Tv_SEObjectView.SelectedNode = Nod
    End Sub

    ''' <summary>
    ''' Builds the schema's tree: the items in order, each container with its items (a condition
    ''' with its true and false branches), every item with its rules. The node selected before (or
    ''' the one of SelectNode's item) is selected again.
    ''' </summary>
    Private Sub Populate_ObjectTreeView(RetainSelection As Boolean, SelectNode As TreeNode)
        Dim Keep As Object = Nothing
        If SelectNode IsNot Nothing Then
            Keep = SelectNode.Tag
        ElseIf RetainSelection AndAlso Tv_SEObjectView.SelectedNode IsNot Nothing Then
            Keep = Tv_SEObjectView.SelectedNode.Tag
        End If

        Tv_SEObjectView.BeginUpdate()
        Tv_SEObjectView.Nodes.Clear()
        Dim Root As New TreeNode(SmartExport.SchemaName)
        AddSchemaNodes(Root.Nodes, SmartExport.ObjectExport_List)
        Tv_SEObjectView.Nodes.Add(Root)
        Tv_SEObjectView.ExpandAll()
        Tv_SEObjectView.EndUpdate()

        If Keep IsNot Nothing Then
            Dim Nod As TreeNode = SerachNodeByValue(Tv_SEObjectView, Function(x As TreeNode) x.Tag Is Keep)
            If Nod IsNot Nothing Then Tv_SEObjectView.SelectedNode = Nod
        End If
    End Sub

    Private Sub AddSchemaNodes(Nodes As TreeNodeCollection, Items As List(Of ISERepeatable))
        For Each Item As ISERepeatable In Items
            Dim N As New TreeNode(Item.Name)
            N.Tag = Item
            If TypeOf Item Is SE_Conditional_Flow Then
                Dim Flow As SE_Conditional_Flow = Item
                Dim TrueNode As New TreeNode("Vero") With {.Tag = True}
                AddSchemaNodes(TrueNode.Nodes, Flow.Items)
                Dim FalseNode As New TreeNode("Falso") With {.Tag = False}
                AddSchemaNodes(FalseNode.Nodes, Flow.ItemsFalse)
                N.Nodes.Add(TrueNode)
                N.Nodes.Add(FalseNode)
            ElseIf TypeOf Item Is SE_Loop Then
                AddRuleNodes(N.Nodes, DirectCast(Item, SE_Loop).Rules)
                AddSchemaNodes(N.Nodes, DirectCast(Item, SE_Loop).Items)
            ElseIf TypeOf Item Is SE_Group Then
                AddRuleNodes(N.Nodes, DirectCast(Item, SE_Group).Rules)
                AddSchemaNodes(N.Nodes, DirectCast(Item, SE_Group).GroupedObjects)
            ElseIf TypeOf Item Is SE_Object Then
                AddRuleNodes(N.Nodes, DirectCast(Item, SE_Object).Rules)
            End If
            Nodes.Add(N)
        Next
    End Sub

    Private Sub AddRuleNodes(Nodes As TreeNodeCollection, Rules As List(Of SE_Rule))
        For Each R As SE_Rule In Rules
            Nodes.Add(New TreeNode(R.Name) With {.Tag = R, .ForeColor = Color.DimGray})
        Next
    End Sub

    ''' <summary>A condition was changed in its viewer: the item's caption follows it, and the schema needs saving.</summary>
    Private Sub RefreshConditionalTabPage()
        RefreshSelectedItemNode()
    End Sub

    ''' <summary>An operation was changed in its viewer: as for conditions.</summary>
    Private Sub RefreshArithmaticTabPage()
        RefreshSelectedItemNode()
    End Sub

    Private Sub RefreshSelectedItemNode()
        EnableSmartExportSave()
        Dim Nod As TreeNode = Tv_SEObjectView.SelectedNode
        If Nod IsNot Nothing AndAlso TypeOf Nod.Tag Is ISERepeatable Then Nod.Text = DirectCast(Nod.Tag, ISERepeatable).Name
    End Sub

#End Region

End Class
