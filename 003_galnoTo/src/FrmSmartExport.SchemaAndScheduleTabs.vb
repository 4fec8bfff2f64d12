' Runs the schema editor and schedule tabs of the smart export form. Handlers here move export
' objects up the tree's lists, edit the file settings of the shared SmartExport object, and save,
' copy, delete, import or export templates; each edit that really changes a value sets SaveNeeded.
' Leaving the schema tab or closing the form goes through Tp_Schema_Leave_method, which asks
' whether to save, discard or cancel, and resets close_request, ckValidated and SaveNeeded.
' Template and schedule lists are refilled from ts_export_templates and ts_export_schedules after
' changes. Schedule loaders come in pairs: the overload without a connection gets one from
' mysql.NewCN inside a Using block and passes it to the overload taking a MySqlConnection.
Imports galnoTo.tscore
Imports CModule.tsglobal
Imports ToolKit
Imports ToolKit.MySql
Imports System.IO
Imports Newtonsoft.Json
Imports MySql.Data.MySqlClient
Imports System.ComponentModel

Partial Public Class FrmSmartExport
    Inherits System.Windows.Forms.Form
    Implements Global.System.ComponentModel.INotifyPropertyChanged

#Region "Tv_SEObjectView"


    ''' <summary>
    ''' Moves the selected object one place down by swapping it with the next element of the list
    ''' that holds it. Top-level objects live in SmartExport.ObjectExport_List, children of a loop
    ''' in SeoToLoop and children of a group in GroupedObjects. When the object is already last, the
    ''' list is left as is.
    ''' </summary>
    Private Sub Bu_TreeViewDown_Click(sender As Object, e As EventArgs) Handles Bu_TreeViewDown.Click
        'sposta il nodo selezionato in giu
        'come modificare SmartExport.ObjectExport_List

        'FASE 1 : trovare il padre del nodo da spostare
        If Not IsNothing(Tv_SEObjectView.SelectedNode) AndAlso Not IsNothing(Tv_SEObjectView.SelectedNode.Tag) Then

            ' Rule nodes are ignored entirely, so for them neither the order nor SaveNeeded
            ' changes.
            If Not TypeOf (Tv_SEObjectView.SelectedNode.Tag) Is SE_Rule Then
                Dim ogg_sel As ISERepeatable
                Dim pos As Integer
                If IsNothing(DirectCast(Tv_SEObjectView.SelectedNode.Tag, ISERepeatable).Parent) Then
                    ' Matching uses Is, so the exact instance stored in the node's Tag is found,
                    ' not an equal copy.
                    ogg_sel = SmartExport.ObjectExport_List.Where(Function(x) CBool(Tv_SEObjectView.SelectedNode.Tag Is x)).SingleOrDefault()
                    pos = SmartExport.ObjectExport_List.IndexOf(ogg_sel)

                    ' Swap example: in [A, B, C] with A at pos 0, item becomes B, slot 1 gets A
                    ' and slot 0 gets B, giving [B, A, C]; at pos = Count - 1 nothing happens.
                    If pos < SmartExport.ObjectExport_List.Count - 1 Then
                        Dim item As ISERepeatable = SmartExport.ObjectExport_List(pos + 1)
                        SmartExport.ObjectExport_List(pos + 1) = ogg_sel
                        SmartExport.ObjectExport_List(pos) = item

                        ' The node holding the moved object is found again by reference on its Tag
                        ' and made the selection before the tree is repopulated with
                        ' Populate_ObjectTreeView.
                        Tv_SEObjectView.SelectedNode = mdlExtensions.SerachNodeByValue(Tv_SEObjectView, Function(x) CBool(x.Tag Is ogg_sel))
                        Populate_ObjectTreeView(True, Nothing)
                    End If
                Else
                    'this object has a parent, so I need to find it
                    If TypeOf DirectCast(Tv_SEObjectView.SelectedNode.Tag, ISERepeatable).Parent Is SE_Loop Then

                        If TypeOf Tv_SEObjectView.SelectedNode.Tag Is SE_Loop Then
                            ' A selected loop is searched in the SeoToLoop of
                            ' SmartExport.SelectedLoop.Parent, so SelectedLoop must be the
                            ' selected loop itself for the swap to hit the right list.
                            Dim parent_loop = DirectCast(SmartExport.SelectedLoop.Parent, SE_Loop)
                            ogg_sel = parent_loop.SeoToLoop.Find(Function(x) CBool(Tv_SEObjectView.SelectedNode.Tag Is x))
                            pos = parent_loop.SeoToLoop.IndexOf(ogg_sel)

                            If pos < parent_loop.SeoToLoop.Count - 1 Then
                                Dim item As ISERepeatable = parent_loop.SeoToLoop(pos + 1)
                                parent_loop.SeoToLoop(pos + 1) = ogg_sel
                                parent_loop.SeoToLoop(pos) = item

                                Tv_SEObjectView.SelectedNode = mdlExtensions.SerachNodeByValue(Tv_SEObjectView, Function(x) CBool(x.Tag Is ogg_sel))
                                Populate_ObjectTreeView(True, Nothing)
                            End If
                        Else
                            ' For a plain child of a loop the list is
                            ' SmartExport.SelectedLoop.SeoToLoop, which requires SelectedLoop to
                            ' be that child's parent loop.
                            ogg_sel = SmartExport.SelectedLoop.SeoToLoop.Find(Function(x) CBool(Tv_SEObjectView.SelectedNode.Tag Is x))
                            pos = SmartExport.SelectedLoop.SeoToLoop.IndexOf(ogg_sel)

                            If pos < SmartExport.SelectedLoop.SeoToLoop.Count - 1 Then
                                Dim item As ISERepeatable = SmartExport.SelectedLoop.SeoToLoop(pos + 1)
                                SmartExport.SelectedLoop.SeoToLoop(pos + 1) = ogg_sel
                                SmartExport.SelectedLoop.SeoToLoop(pos) = item

                                Tv_SEObjectView.SelectedNode = mdlExtensions.SerachNodeByValue(Tv_SEObjectView, Function(x) CBool(x.Tag Is ogg_sel))
                                Populate_ObjectTreeView(True, Nothing)
                            End If
                        End If
                    ElseIf TypeOf DirectCast(Tv_SEObjectView.SelectedNode.Tag, ISERepeatable).Parent Is SE_Group Then
                        ' Group children are found through the object's own Parent, without
                        ' relying on SelectedLoop.
                        Dim grp = DirectCast(DirectCast(Tv_SEObjectView.SelectedNode.Tag, ISERepeatable).Parent, SE_Group)
                        ogg_sel = grp.GroupedObjects.Find(Function(x) CBool(Tv_SEObjectView.SelectedNode.Tag Is x))
                        pos = grp.GroupedObjects.IndexOf(ogg_sel)

                        If pos < grp.GroupedObjects.Count - 1 Then
                            Dim item As ISERepeatable = grp.GroupedObjects(pos + 1)
                            grp.GroupedObjects(pos + 1) = ogg_sel
                            grp.GroupedObjects(pos) = item

                            Tv_SEObjectView.SelectedNode = mdlExtensions.SerachNodeByValue(Tv_SEObjectView, Function(x) CBool(x.Tag Is ogg_sel))
                            Populate_ObjectTreeView(True, Nothing)
                        End If
                    End If
                End If

                ' The flag is raised even when the object was last and no swap took place.
                Me.SaveNeeded = True 'devo lanciare inoltre il simbolo che indica la necessita di salvataggio 

                Tv_SEObjectView.Focus()

            End If

        End If
    End Sub

    ''' <summary>
    ''' Clears both the tree selection and the selected loop, then runs the AfterSelect handler by
    ''' hand with a fresh empty node, so the handler sees a node with no Tag.
    ''' </summary>
    Private Sub Bu_GoUp_Click(sender As Object, e As EventArgs)
        Tv_SEObjectView.SelectedNode = Nothing
        SmartExport.SelectedLoop = Nothing
        Tv_SEObjectView_AfterSelect(Me, New TreeViewEventArgs(New TreeNode))
    End Sub

#End Region

#Region "Tp_Schema"

    Private Sub lw_templates_DoubleClick(sender As Object, e As EventArgs) Handles lw_templates.DoubleClick
        ' Switching tabs here raises Tc_Main_Selecting, which runs the schema tab's loading.
        Tc_Main.SelectedTab = Tp_Schema
    End Sub

    Private Sub bu_schema_save_Click(sender As Object, e As EventArgs) Handles bu_schema_save.Click
        ' Only a successful save clears the flag, returns to the selection tab and reloads the
        ' template list with the saved template's id_db.
        If SmartExport.Save Then
            SaveNeeded = False
            Tc_Main.SelectedTab = Tp_Selection 'rimando alla tab di selezione
            popola_templates(SmartExport.id_db)
        End If
    End Sub

    Private Sub bu_schema_default_Click(sender As Object, e As EventArgs) Handles Bu_DefaultSchema.Click
        'aggiorno il db in modo che questo template sia il default
        If SmartExport.id_db > 0 Then
            ' First clears the default flag on every template that has it, then sets it on this
            ' one, so after both statements only the current template is marked.
            mysql.Execute("UPDATE ts_export_templates SET tp_default = 0 WHERE tp_default = 1")
            ' The current id_db is passed as the value for @tp_id.
            mysql.Execute("UPDATE ts_export_templates SET tp_default = 1 WHERE tp_id = @tp_id", {SmartExport.id_db})
            popola_templates(SmartExport.id_db)
        End If
    End Sub

    Private Sub pa_container_Paint(sender As Object, e As PaintEventArgs) Handles pa_container.Paint
    End Sub

    Private Sub Bu_FileLocation_Click(sender As Object, e As EventArgs) Handles Bu_FileLocation.Click
        ' The old folder is kept so the flag is set only on a real change; a cancelled dialog
        ' leaves FileFolder as it was.
        Dim old_folder As String = SmartExport.ExportFileSettings.FileFolder
        Dim fbd As New FolderBrowserDialog
        fbd.SelectedPath = SmartExport.ExportFileSettings.FileFolder
        If fbd.ShowDialog = DialogResult.OK Then
            Dim temppath As String = fbd.SelectedPath
            ' Adds a trailing backslash when the last character is not one: "C:\Export" becomes
            ' "C:\Export\", while "C:\" is kept as it is.
            If temppath.Length > 0 AndAlso temppath.LastIndexOf("\") <> temppath.Length - 1 Then
                temppath = temppath + "\"
            End If
            SmartExport.ExportFileSettings.FileFolder = temppath
        End If

        If old_folder <> SmartExport.ExportFileSettings.FileFolder Then
            'si vuole salvare
            Me.SaveNeeded = True
        End If
    End Sub

    Private Sub Cb_Encoding_SelectedValueChanged(sender As Object, e As EventArgs) Handles Cb_Encoding.SelectedValueChanged

        'questo metodo seleziona una nuova codifica, in caso sia diversa da quella che era selezionata segnala la necessita di salvataggio

        If Not IsNothing(Cb_Encoding.SelectedItem) AndAlso Not IsNothing(SmartExport) Then
            ' The encoding is stored as the text of the chosen ComboElement, and the flag is
            ' raised only if that text differs from the previous one.
            Dim old_encod As String = SmartExport.ExportFileSettings.FileEncoding
            SmartExport.ExportFileSettings.FileEncoding = DirectCast(Cb_Encoding.SelectedItem, mdlComune.ComboElement).text
            If old_encod <> SmartExport.ExportFileSettings.FileEncoding Then
                'si vuole salvare
                Me.SaveNeeded = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Shared by the three file-action radio buttons. CheckedChanged fires both for the button
    ''' being cleared and for the one being checked, and only the checked one writes FileAction, so
    ''' the clearing event changes nothing.
    ''' </summary>
    Private Sub Rb_File_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_FileDontWrite.CheckedChanged, Rb_FileIncrement.CheckedChanged, Rb_FileOverWrite.CheckedChanged
        'mette la giusta modalita di esportazione
        Dim old_state As FileActions = SmartExport.ExportFileSettings.FileAction
        If sender Is Rb_FileDontWrite Then
            If Rb_FileDontWrite.Checked Then SmartExport.ExportFileSettings.FileAction = FileActions.DontWrite
        ElseIf sender Is Rb_FileIncrement Then
            If Rb_FileIncrement.Checked Then SmartExport.ExportFileSettings.FileAction = FileActions.Increment
        ElseIf sender Is Rb_FileOverWrite Then
            If Rb_FileOverWrite.Checked Then SmartExport.ExportFileSettings.FileAction = FileActions.Overwrite
        End If
        If old_state <> SmartExport.ExportFileSettings.FileAction Then
            'si vuole salvare
            Me.SaveNeeded = True
        End If
    End Sub

    ''' <summary>
    ''' Keeps From not later than To by moving the other picker. Example: From set to 10 while To is
    ''' 5 makes To 10; the resulting To event then finds 10 &lt; 10 false and stops.
    ''' </summary>
    Private Sub Dtp_DateTo_ValueChanged(sender As Object, e As EventArgs) Handles Dtp_DateTo.ValueChanged, Dtp_DateFrom.ValueChanged
        ' controlla la coerenza delle date: dateFrom deve essere minore della dateTo ( <= )
        If sender Is Dtp_DateFrom AndAlso Dtp_DateFrom.Value > Dtp_DateTo.Value Then
            Dtp_DateTo.Value = Dtp_DateFrom.Value
        ElseIf sender Is Dtp_DateTo AndAlso Dtp_DateTo.Value < Dtp_DateFrom.Value Then
            Dtp_DateFrom.Value = Dtp_DateTo.Value
        End If
    End Sub

    Private Sub bu_schema_delete_Click(sender As Object, e As EventArgs) Handles Bu_DeleteSchema.Click
        'tenta la cancellazione del template
        If MessageBox.Show("Lo schema selezionato verrà rimosso" & NL & NL & "Continuare?", "Conferma operazione", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> DialogResult.No Then
            SmartExportManager.DeleteTemplate(SmartExport)
            popola_templates(-1)
        End If
    End Sub

#End Region

#Region "Schema loading"
    Private Sub FrmSmartExport_Shown(sender As Object, e As EventArgs)
        ' Loads the templates, then selects the current user's department node, matched on both
        ' the node Name and the Type of its IUserDept tag.
        popola_templates(-1)

        'seleziono il reparto di appartenenza dell'utente corrente presente nella lista (può ritornare null)
        If ID_UserDept <> -1 Then
            Tv_UserSelection.SelectedNode = SerachNodeByValue(Tv_UserSelection, Function(x) x.Name = ID_UserDept AndAlso CType(x.Tag, IUserDept).type = Type_UserDept) 'if none.. null
        Else
            ' Without a department the first root node is used, so the tree must hold at least one
            ' node here.
            Tv_UserSelection.SelectedNode = Tv_UserSelection.Nodes(0)
        End If

        ' AfterSelect is called directly with the chosen node. SaveNeeded is cleared afterwards so
        ' that setting up the form does not leave a pending save.
        Me.Tv_UserSelection_AfterSelect(Me, New TreeViewEventArgs(Tv_UserSelection.SelectedNode))
        SaveNeeded = False

    End Sub


    Private Sub Tp_Schema_Leave(sender As Object, e As EventArgs) Handles Tp_Schema.Leave
        Tp_Schema_Leave_method()
    End Sub

    ''' <summary>
    ''' Returns False only when the user picks Cancel. In that case close_request is reset so the
    ''' form stays open, and ckValidated is cleared so that Tc_Main_Selecting cancels the next tab
    ''' change. The flag and the name handler are left untouched on that path. Yes saves without
    ''' checking the result. No reloads the selected template, dropping the edits, unless the form
    ''' is closing.
    ''' </summary>
    Private Function Tp_Schema_Leave_method() As Boolean
        Dim cancel As Boolean = False
        If SaveNeeded Then
            Dim res As DialogResult = MessageBox.Show("I cambiamenti in sospeso non sono stati salvati e andranno persi" & NL & NL & "Salvare ora ?", "Salvataggio modifiche", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)
            If res = DialogResult.Cancel Then
                close_request = False
                ckValidated = False
                cancel = True
                Return False
            ElseIf res = DialogResult.Yes Then
                SmartExport.Save()
            Else
                'no cancel save.. proceeding.. 
                If Not close_request Then
                    'carica lo schema selezionato
                    LoadSelectedTemplate()
                End If
            End If
        End If
        If Not cancel Then SaveNeeded = False
        ' Detaches the name box's change handler, so later edits to tb_schema_name no longer set
        ' SaveNeeded until it is attached again.
        RemoveHandler tb_schema_name.TextChanged, AddressOf tb_schema_name_TextChanged
        Return True
    End Function

    Private Sub Tc_Main_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles Tc_Main.Selecting

        ' When ckValidated is False, this one tab change is cancelled and the flag is set again,
        ' so only the next change goes through. The Select Case below still runs.
        If Not ckValidated Then
            Me.ckValidated = True
            e.Cancel = True
        End If

        Select Case True
            Case Tc_Main.SelectedTab.Equals(Tp_Schema)
                Dim temp As New schema_select_dbphase
                temp.parent = Me
                temp.t01 = Nothing
                ' Timeout.Infinite as period makes a one-shot timer: t01_DoWork runs once, about
                ' 1000 ms later, on a thread-pool thread. The timer is kept in temp.t01.
                temp.t01 = New System.Threading.Timer(AddressOf temp.t01_DoWork, Nothing, 1000, Threading.Timeout.Infinite)
            Case Tc_Main.SelectedTab.Equals(tp_schedule)
                ' Passing 0 lets Popola_TabSchedule keep the schedule currently selected in the
                ' list.
                Popola_TabSchedule(0)
        End Select

    End Sub

#End Region

#Region "tp schedule"
    Private Sub Popola_TabSchedule(Optional sched_sel As Integer = 0)
        Using cn = mysql.NewCN(False)
            Popola_TabSchedule(cn, sched_sel)
        End Using

    End Sub

    ''' <summary>
    ''' Resets the schedule tab: hides the combination panel and Delete, and enables New again after
    ''' bu_schedule_new_Click disabled it.
    ''' </summary>
    Private Sub Popola_TabSchedule(ByRef cn As MySqlConnection, Optional sched_sel As Integer = 0)

        'popolo la lista schedules
        pa_schedule_combi.Visible = False

        'abilito il pulsante nuovo
        bu_schedule_new.Enabled = True

        bu_schedule_del.Visible = False

        ' The item Name holds exs_id as text. If one item is selected and no id is given, its id
        ' is reused; for example, a selected item named "7" is selected again after the reload.
        If sched_sel = 0 AndAlso lv_schedule.SelectedItems.Count = 1 Then sched_sel = lv_schedule.SelectedItems.Item(0).Name
        popola_lv_schedule(cn, sched_sel)


    End Sub

    Private Sub Popola_TabSchedule_ComboTemplates(Optional id_schema As Integer = 0)
        Using cn = mysql.NewCN(False)
            Popola_TabSchedule_ComboTemplates(cn, id_schema)
        End Using

    End Sub

    Private Sub Popola_TabSchedule_ComboTemplates(ByRef cn As MySqlConnection, Optional id_schema As Integer = 0)

        ' The placeholder item has value 0. If id_schema matches no template, for example one that
        ' was deleted, the placeholder at index 0 is selected.
        cb_schedule_schema.Items.Clear()
        AddComboItem(cb_schedule_schema, "Selezionare uno schema", 0)
        Dim found As Boolean = False
        Dim dt As DataTable = mysql.FillDT("SELECT tp_id, tp_name FROM ts_export_templates")
        For Each dr As DataRow In dt.Rows
            AddComboItem(cb_schedule_schema, dr.Item("tp_name").ToString, CInt(dr.Item("tp_id")))
            If CInt(dr.Item("tp_id")) = id_schema Then found = True
        Next
        If found Then
            SelectComboValue(cb_schedule_schema, id_schema)
        Else
            cb_schedule_schema.SelectedIndex = 0
        End If

    End Sub

    Private Sub Popola_TabSchedule_StaticCombos()
        cb_schedule_when.Items.Clear()

        ' Values are read back as SmartExport_Schedule.quando_esportare in this file, so they must
        ' match that enum. They are listed in display order, not numeric order.
        AddComboItem(cb_schedule_when, "Singola esecuzione", 0)
        AddComboItem(cb_schedule_when, "Ogni mese", 4)
        AddComboItem(cb_schedule_when, "Ogni settimana", 3)
        AddComboItem(cb_schedule_when, "Ogni giorno", 2)
        AddComboItem(cb_schedule_when, "Ogni ora", 1)


        cb_schedule_period.Items.Clear()
        AddComboItem(cb_schedule_period, "Giorno in corso", 0)
        AddComboItem(cb_schedule_period, "Giorno trascorso", 1)
        AddComboItem(cb_schedule_period, "Settimana in corso", 2)
        AddComboItem(cb_schedule_period, "Settimana trascorsa", 3)
        AddComboItem(cb_schedule_period, "Mese in corso", 4)
        AddComboItem(cb_schedule_period, "Mese trascorso", 5)

        cb_schedule_when_dayofweek.Items.Clear()
        ' Values follow System.DayOfWeek numbering, Sunday 0 to Saturday 6, while the list starts
        ' at Monday. Names come from APP.WriteDay in the current language.
        AddComboItem(cb_schedule_when_dayofweek, APP.WriteDay(DayOfWeek.Monday, APP.CurrentLanguage), 1)
        AddComboItem(cb_schedule_when_dayofweek, APP.WriteDay(DayOfWeek.Tuesday, APP.CurrentLanguage), 2)
        AddComboItem(cb_schedule_when_dayofweek, APP.WriteDay(DayOfWeek.Wednesday, APP.CurrentLanguage), 3)
        AddComboItem(cb_schedule_when_dayofweek, APP.WriteDay(DayOfWeek.Thursday, APP.CurrentLanguage), 4)
        AddComboItem(cb_schedule_when_dayofweek, APP.WriteDay(DayOfWeek.Friday, APP.CurrentLanguage), 5)
        AddComboItem(cb_schedule_when_dayofweek, APP.WriteDay(DayOfWeek.Saturday, APP.CurrentLanguage), 6)
        AddComboItem(cb_schedule_when_dayofweek, APP.WriteDay(DayOfWeek.Sunday, APP.CurrentLanguage), 0)
    End Sub

    Private Sub popola_lv_schedule(Optional se_schedule_sel As Integer = 0)
        Using cn = mysql.NewCN(False)
            popola_lv_schedule(cn, se_schedule_sel)
        End Using

    End Sub


    Private Sub popola_lv_schedule(ByRef cn As MySqlConnection, Optional se_schedule_sel As Integer = 0)

        ' Each item shows exs_name, keeps exs_id in Name and uses exs_state as ImageIndex, so the
        ' state value picks the icon. Items are built in a list and added in one AddRange.
        lv_schedule.Items.Clear()
        lv_schedule.BeginUpdate()
        Dim dt As DataTable = mysql.FillDT("SELECT exs_id, exs_name, exs_state FROM ts_export_schedules")
        Dim items As New List(Of ListViewItem)
        For Each dr As DataRow In dt.Rows
            Dim it As New ListViewItem(dr.Item(1).ToString)
            it.Name = CInt(dr.Item(0))
            ' The item whose id equals se_schedule_sel is marked selected before it is added.
            If CInt(it.Name) = se_schedule_sel Then it.Selected = True
            it.ImageIndex = CInt(dr.Item(2))
            items.Add(it)


        Next
        lv_schedule.Items.AddRange(items.ToArray)
        lv_schedule.EndUpdate()
        ' Re-enables the list that bu_schedule_new_Click disables.
        lv_schedule.Enabled = True
    End Sub

#End Region

#Region "bottoni menù"

    ''' <summary>
    ''' Attached and detached with AddHandler/RemoveHandler, not Handles; any name change marks the
    ''' schema as needing a save.
    ''' </summary>
    Private Sub tb_schema_name_TextChanged(sender As Object, e As EventArgs)
        Me.SaveNeeded = True
    End Sub

    Private Sub Bu_CopySchema_Click(sender As Object, e As EventArgs) Handles Bu_CopySchema.Click
        If Not IsNothing(SmartExport) Then

            ' Name and id are changed only for the copy. For example, "Ore" becomes "Ore - Copia"
            ' and id_db -1 before the manager adjusts the name and saves. Both values are then
            ' restored, so the open template stays as it was.
            Dim beckup_schemaname As String = SmartExport.SchemaName
            Dim beckup_id_db As Integer = SmartExport.id_db

            SmartExport.SchemaName &= " - Copia"
            SmartExport.id_db = -1
            SmartExportManager.Rec_IncrementcopiedTemplateName(SmartExport, "", 1)
            SmartExportManager.SaveTemplate(SmartExport)

            SmartExport.SchemaName = beckup_schemaname
            SmartExport.id_db = beckup_id_db
            ' The list is reloaded with one more than the current item count.
            popola_templates(lw_templates.Items.Count + 1)
        End If

    End Sub

    Private Sub Bu_ExportSchema_Click(sender As Object, e As EventArgs) Handles Bu_ExportSchema.Click
        Dim d As New SaveFileDialog
        d.DefaultExt = "tss"
        d.Filter = "TimeStudio SmartExport Schema (.tss)|*.tss"
        d.Title = "Esporta Schema"
        d.FileName = $"{SmartExport.SchemaName}"

        ' Or evaluates both sides; the export stops on cancel or when no file name is set. The
        ' file name defaults to the schema name.
        If d.ShowDialog <> DialogResult.OK Or d.FileName.Length = 0 Then Exit Sub

        ' The serialized template text is written as the whole file, replacing any existing file.
        Dim repres As String = SmartExportManager.SerializeTemplate(SmartExport)
        File.WriteAllText(d.FileName, repres)
    End Sub

    Private Sub Bu_ImportSchema_Click(sender As Object, e As EventArgs) Handles Bu_ImportSchema.Click
        Dim k As New OpenFileDialog
        k.DefaultExt = "tss"
        k.Filter = "TimeStudio SmartExport Schema (.tss)|*.tss"
        k.Title = "Seleziona lo schema da importare"
        k.Multiselect = False
        k.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile)

        If k.ShowDialog = DialogResult.OK Then
            Try

                ' Any failure is caught. The message depends on the extension: ".tss" reports an
                ' incompatible schema, anything else a failed or corrupt load. The comparison is
                ' case-sensitive, so ".TSS" gets the second message.
                SmartExportManager.ImportFromFile(k.FileName)
            Catch ex As Exception
                If New IO.FileInfo(k.FileName).Extension = ".tss" Then
                    MessageBox.Show("Il file selezionato non è uno schema compatibile Smart Export", "", MessageBoxButtons.OK,
                                    MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("Caricamento del file fallito" & NL & "Il file selezionato potrebbe essere corrotto", "", MessageBoxButtons.OK,
                                    MessageBoxIcon.Hand)
                End If

            End Try
        End If

        ' Runs on every path, including a cancelled dialog.
        popola_templates(-1)
    End Sub

    Private Sub Bu_SchemaLibrary_Click(sender As Object, e As EventArgs) Handles Bu_SchemaLibrary.Click
        Dim frm As New frmSmartExport_SchemaSelect
        frm.ShowDialog()
        ' The modal library dialog may change the stored templates, hence the reload.
        popola_templates(-1) 'update templates
    End Sub


#End Region

#Region "bottoni 2"

    ''' <summary>
    ''' Acts only on the first close attempt, with the schema tab active and pending edits.
    ''' close_request is set first so that choosing No skips reloading the template. Cancel in the
    ''' dialog cancels the close and resets close_request.
    ''' </summary>
    Private Sub FrmSmartExport_FormClosing(sender As Object, e As FormClosingEventArgs)

        If Not close_request AndAlso Tc_Main.SelectedTab.Name = Tp_Schema.Name AndAlso SaveNeeded Then
            close_request = True
            e.Cancel = Not Tp_Schema_Leave_method()
        End If

    End Sub


#End Region

#Region "tp schedule"
    Private Sub chb_schedule_enabled_CheckedChanged(sender As Object, e As EventArgs) Handles chb_schedule_enabled.CheckedChanged

        ' The option is saved at once. The worker is started only when Scheduling is on and the
        ' worker is not running, since RunWorkerAsync throws on a busy BackgroundWorker.
        APP.Mods.SmartExport_Pro.Enable_Scheduling = chb_schedule_enabled.Checked
        APP.Mods.SmartExport_Pro.Save()
        If APP.Mods.SmartExport_Pro.Scheduling AndAlso Not bgSmartExport.IsBusy Then bgSmartExport.RunWorkerAsync()

    End Sub

    Private Sub bu_schedule_logs_Click(sender As Object, e As EventArgs) Handles bu_schedule_logs.Click
        Dim frm As New frmSmartExport_Logs
        frm.ShowDialog()
    End Sub

    Private Sub bu_schedule_new_Click(sender As Object, e As EventArgs) Handles bu_schedule_new.Click
        ' New and the list stay disabled while the new schedule is edited. Popola_TabSchedule
        ' enables New again, and popola_lv_schedule enables the list.
        bu_schedule_new.Enabled = False
        lv_schedule.Enabled = False
        popola_schedule(sched:=Nothing)
        tb_schedule_name.SelectAll()
        tb_schedule_name.Focus()
    End Sub

    Private Sub cb_schedule_when_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_schedule_when.SelectedIndexChanged

        'popola flp
        If cb_schedule_when.SelectedItem.value = SmartExport_Schedule.quando_esportare.singola_esecuzione Then
            rb_schedule_when_asap.Enabled = False
            If rb_schedule_when_asap.Checked Then
                rb_schedule_when_specify.Checked = True
            End If
        Else
            rb_schedule_when_asap.Enabled = True
        End If
        ' With "as soon as possible" there is no time to enter, so the panel is hidden and the
        ' fields are left as they are.
        If rb_schedule_when_asap.Checked Then
            flp_schedule_when.Visible = False
            Exit Sub
        End If
        Dim quando As SmartExport_Schedule.quando_esportare = CInt(cb_schedule_when.SelectedItem.value)
        init_flp_schedule_when(quando)
    End Sub

    ''' <summary>
    ''' Enables Save and Undo after any edit. Those already enabled are left alone.
    ''' </summary>
    Private Sub save_undo_ON()
        If Not bu_schedule_save.Enabled Then bu_schedule_save.Enabled = True
        If Not bu_schedule_undo.Enabled Then bu_schedule_undo.Enabled = True
    End Sub


    Private Sub chb_schedule_state_CheckedChanged(sender As Object, e As EventArgs) Handles chb_schedule_state.CheckedChanged
        save_undo_ON()
    End Sub

    ''' <summary>
    ''' Shared by both radio buttons. Only the newly checked one changes the panel, but Save and
    ''' Undo are enabled on both events.
    ''' </summary>
    Private Sub rb_schedule_when_CheckedChanged(sender As Object, e As EventArgs) Handles rb_schedule_when_specify.CheckedChanged, rb_schedule_when_asap.CheckedChanged
        Dim r = DirectCast(sender, RadioButton)
        If r.Checked Then
            If r.Name = rb_schedule_when_asap.Name Then
                flp_schedule_when.Visible = False
            Else
                Dim quando As SmartExport_Schedule.quando_esportare = CInt(cb_schedule_when.SelectedItem.value)
                init_flp_schedule_when(quando)
            End If
        End If
        save_undo_ON()
    End Sub

    Private Sub init_flp_schedule_when(quando As SmartExport_Schedule.quando_esportare, Optional sched As SmartExport_Schedule = Nothing)
        ' The date shows only for a single run, the day of week only for weekly, and the day
        ' number only for monthly. Daily and hourly show only the time.
        pa_schedule_when_date.Visible = (quando = SmartExport_Schedule.quando_esportare.singola_esecuzione)
        pa_schedule_when_dayofweek.Visible = (quando = SmartExport_Schedule.quando_esportare.ogni_settimana)
        pa_schedule_when_day_num.Visible = (quando = SmartExport_Schedule.quando_esportare.ogni_mese)

        If quando = SmartExport_Schedule.quando_esportare.ogni_ora Then
            ''Ogni ora value = 1
            dtp_schedule_when_time.CustomFormat = "mm"
            la_schedule_when_time.Text = "Minuto"

        Else
            dtp_schedule_when_time.CustomFormat = "HH:mm"
            la_schedule_when_time.Text = "Orario"
        End If

        pa_schedule_when_time.Visible = True
        ' With a schedule given, the stored date fills every field; for example, a date on day 15
        ' sets the day number to 15. Without one, the date and time default to tomorrow at
        ' midnight and the day number to 1. The day of week comes from export_when_specific_dow in
        ' both cases.
        If Not IsNothing(sched) Then
            If sched.export_when_specific.HasValue Then
                Dim dt As Date = sched.export_when_specific.Value
                dtp_schedule_when_date.Value = dt
                dtp_schedule_when_time.Value = dt

                nud_schedule_when_day_num.Value = dt.Day

                SelectComboValue(cb_schedule_when_dayofweek, sched.export_when_specific_dow)
            Else
                dtp_schedule_when_date.Value = Today.AddDays(1)
                dtp_schedule_when_time.Value = Today.AddDays(1)
                nud_schedule_when_day_num.Value = 1

                SelectComboValue(cb_schedule_when_dayofweek, sched.export_when_specific_dow)
            End If
        End If

        ' The panel is shown only when Specify is checked.
        flp_schedule_when.Visible = rb_schedule_when_specify.Checked


    End Sub

    Private Sub popola_schedule(Optional sched As SmartExport_Schedule = Nothing)
        ' Same connection pattern as the other loaders: the schedule is filled by the overload
        ' taking the connection, which is disposed when the Using block ends.
        Using cn = mysql.NewCN(False)
            popola_schedule(cn, sched)
        End Using

    End Sub

#End Region

End Class
