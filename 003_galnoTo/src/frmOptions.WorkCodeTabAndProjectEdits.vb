' Drives the work-code tab and the project-editing controls of the options form.
' HandleWorkCodeTabGUI sets button states and read-only flags from the selected work code, rebinds
' the detail editors to it, and then calls GenerateWorkCodeFunctionControls. That method rebuilds
' the rule panels: an "add rule" panel followed by one panel for each function of SelWorkCode, and
' the add and remove handlers on those panels call it again. RefreshWorkCodeListView reloads or
' reselects work codes and always ends in HandleWorkCodeTabGUI. The project handlers keep
' SelectedProject's authorised and excluded departments, users and work codes in step with tree
' and list checks, then save, revert or delete the project and reload the tree.
Imports System.ComponentModel
Imports ToolKit
Imports ToolKit.Controls
Imports tscore

Partial Public Class frmOptions
    Inherits System.Windows.Forms.Form

#Region "WorkCode"

    ''' <summary>
    ''' Holds a work code object; the methods below read and write SelWorkCode rather than this
    ''' field.
    ''' </summary>
    Private _SelWorkCode As TS_WorkCode

    ''' <summary>
    ''' Gestisce la visibilità o meno delle componenti di dettaglio workcode
    ''' </summary>
    Private Sub HandleWorkCodeTabGUI()
        ' With a selection, two flags decide the state: NotDeletable makes the detail editors
        ' read-only and blocks removal, and ExistsInDB being false (a code not yet saved) disables
        ' Add, Refresh and Remove.
        If Not IsNothing(SelWorkCode) Then
            ' Removal needs a code that is both deletable and already saved; for example,
            ' NotDeletable False with ExistsInDB False gives False.
            Bu_WorkCode_Remove.Enabled = Not SelWorkCode.NotDeletable And SelWorkCode.ExistsInDB
            Bu_WorkCode_Add.Enabled = SelWorkCode.ExistsInDB
            Bu_WorkCode_Refresh.Enabled = SelWorkCode.ExistsInDB
            Tb_WorkCode_Desc.ReadOnly = SelWorkCode.NotDeletable
            Tb_WorkCode_Title.ReadOnly = SelWorkCode.NotDeletable
            NuD_WorkCode_Number.ReadOnly = SelWorkCode.NotDeletable
            Chb_WorkcodeService.Enabled = Not SelWorkCode.NotDeletable
            Chb_WCWriteMessages.Enabled = Not SelWorkCode.NotDeletable
            Sc_EditWorkCode.Visible = True
            Pa_WorkCode_Edit.Visible = True
            Pa_WorkCode_SpecialFunctions.Visible = True
            ' While the selected code is unsaved, the list is disabled, so no other code can be
            ' picked until this method runs again with a saved code or with no selection.
            If Not SelWorkCode.ExistsInDB Then
                Lv_WorkCode.Enabled = False
                Lb_WorkCode_Display.Text = "Nuovo Codice Lavoro"
            Else
                Lv_WorkCode.Enabled = True
                Lb_WorkCode_Display.Text = "Descrizione del Codice Lavoro"
            End If

            ' The same controls are rebound on every selection change. Windows Forms rejects a
            ' second binding to the same property, so the old bindings are cleared first.
            ' Mono leaves a cleared binding listening to its control: it is set to write no more, so the
            ' next code's values do not go into the code selected before.
            For Each b As Binding In New Control() {Tb_WorkCode_Desc, Tb_WorkCode_Title, Chb_WorkcodeService, Chb_WCWriteMessages, NuD_WorkCode_Number}.SelectMany(Function(c) c.DataBindings.Cast(Of Binding))
                b.DataSourceUpdateMode = DataSourceUpdateMode.Never
            Next
            Tb_WorkCode_Desc.DataBindings.Clear()
            Tb_WorkCode_Title.DataBindings.Clear()
            Chb_WorkcodeService.DataBindings.Clear()
            Chb_WCWriteMessages.DataBindings.Clear()
            NuD_WorkCode_Number.DataBindings.Clear()
            ' Every binding uses OnPropertyChanged, so each edit is written into SelWorkCode as
            ' the control value changes, before any save.
            NuD_WorkCode_Number.DataBindings.Add(New Binding("Value", SelWorkCode, "Number",
                                                             True, DataSourceUpdateMode.OnPropertyChanged))
            Tb_WorkCode_Desc.DataBindings.Add(New Binding("Text", SelWorkCode, "Desc", True,
                                                          DataSourceUpdateMode.OnPropertyChanged))
            Tb_WorkCode_Title.DataBindings.Add(New Binding("Text", SelWorkCode, "Title", True,
                                                           DataSourceUpdateMode.OnPropertyChanged))
            Chb_WorkcodeService.DataBindings.Add(New Binding("Checked", SelWorkCode, "ValidForService", True,
                                                             DataSourceUpdateMode.OnPropertyChanged))
            Chb_WCWriteMessages.DataBindings.Add(New Binding("Checked", SelWorkCode, "WriteMessages", True,
                                                             DataSourceUpdateMode.OnPropertyChanged))

            ' Rule panels are rebuilt for the newly bound code. This call needs SelWorkCode to be
            ' non-null, which this branch ensures.
            GenerateWorkCodeFunctionControls()
        Else
            ' With no selection, only Add and Refresh stay usable, the detail panels are hidden
            ' and the list is enabled again.
            Bu_WorkCode_Remove.Enabled = False
            Bu_WorkCode_Add.Enabled = True
            Bu_WorkCode_Refresh.Enabled = True
            Sc_EditWorkCode.Visible = False
            Pa_WorkCode_Edit.Visible = False
            Pa_WorkCode_SpecialFunctions.Visible = False
            Lv_WorkCode.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Ricarica la listview contente i codici lavoro
    ''' </summary>
    ''' <param name="refreshProjects">Se TRUE tenta di mantenere la stessa selezione precedente</param>
    ''' <param name="fromNewButton">Selezione un nuovo workcode se esiste</param>
    Public Sub RefreshWorkCodeListView(Optional ByVal refreshProjects As Boolean = False, Optional ByVal fromNewButton As Boolean = False)
        ' Despite its name, refreshProjects only controls whether the previous selection is marked
        ' again after a full reload.
        Dim RetainSelection As Boolean = refreshProjects, NewWorkCode As Boolean = fromNewButton
        ' Only a saved code with pending changes triggers the prompt. Answering Yes saves the work
        ' codes and raises the SmartAccess update flag. The data are reloaded from the database
        ' whichever answer is given.
        If (Not IsNothing(SelWorkCode)) AndAlso SelWorkCode.IsModified AndAlso SelWorkCode.ExistsInDB Then
            If DialogResult.Yes = MessageBox.Show(
                "Il codice lavoro selezionato è stato modificato. Salvare le modifiche?", "Modifiche in corso",
                MessageBoxButtons.YesNo,
                MessageBoxIcon.Question) Then

                ProjectManager.SaveWorkcodes()
                APP.Services.SmartAccess.force_update_workcodes = True
            End If
            ProjectManager.RefreshFromDB(Nothing)
        End If

        ' The previous selection is remembered by Number, with -1 meaning none. For example, if
        ' code 5 was selected and RetainSelection is True, the rebuilt item whose Number is 5 is
        ' marked selected.
        Dim PrevSel As Integer = If(SelWorkCode IsNot Nothing, SelWorkCode.Number, -1)
        ' From the New button, the first work code not yet in the database becomes the selection
        ' and the list is not rebuilt. If no such code is found, the loop ends and SelWorkCode
        ' keeps its old value.
        If NewWorkCode Then
            For Each Itm As TS_WorkCode In ProjectManager.GetWorkcodes
                If Not Itm.ExistsInDB Then
                    If NewWorkCode Then
                        SelWorkCode = Itm
                        ' Jumps past the list rebuild, so the list keeps its old items;
                        ' HandleWorkCodeTabGUI then disables it because the new code is unsaved.
                        GoTo Jmp
                    Else
                        Throw New Exception("Error Workcode does Not exist in DB and not expecting a new Workcode")
                    End If
                End If
            Next
        Else
            ' A full rebuild clears both the items and SelWorkCode; the previous choice is shown
            ' again only through the Selected flag set on a matching item below.
            Lv_WorkCode.Items.Clear()
            SelWorkCode = Nothing
            ' BeginUpdate and EndUpdate bracket the fill, so the list redraws once instead of once
            ' per item.
            Lv_WorkCode.BeginUpdate()
            For Each Itm As TS_WorkCode In ProjectManager.GetWorkcodes
                If Itm.ExistsInDB Then
                    Dim NewItm As New ListViewItem
                    NewItm.Text = Itm.Title
                    ' The Number goes in the second column, and the Tag keeps the work code object
                    ' so a list item can be mapped back to it.
                    NewItm.SubItems.Add(New ListViewItem.ListViewSubItem(NewItm, Itm.Number))
                    NewItm.Tag = Itm
                    Lv_WorkCode.Items.Add(NewItm)

                    If RetainSelection AndAlso PrevSel = Itm.Number Then
                        NewItm.Selected = True
                    End If
                Else
                    ' A plain reload expects every work code to be saved already. A pending new
                    ' code therefore raises this exception unless it is saved or dropped before a
                    ' normal refresh.
                    Throw New Exception("Error Workcode does Not exist in DB and not expecting a new Workcode")
                End If
            Next
            Lv_WorkCode.EndUpdate()
        End If
Jmp:
        ' Both paths end here, so buttons, bindings and rule panels always match the final
        ' SelWorkCode.
        HandleWorkCodeTabGUI()
    End Sub

    ''' <summary>
    ''' Carica le azioni compibili per ogni codice lavoro
    ''' </summary>
    ''' <param name="Cb">Combo da caricare</param>
    Public Sub LoadWorkCodeFunctionSelectCB(ByRef Cb As ComboBox)
        ' The functions are copied into a BindingList that becomes the combo's source, showing
        ' Title and using DelegateID as the value. The add handler later parses that value as a
        ' Guid. With no functions, the source is cleared and the combo is disabled.
        Dim SetBindings As New BindingList(Of TS_WorkCode_Function)

        ProjectManager.GetWorkcodeFunctions.ForEach(Sub(x) SetBindings.Add(x))

        If SetBindings.Count > 0 Then
            Cb.DataSource = SetBindings
            Cb.DisplayMember = "Title"
            Cb.ValueMember = "DelegateID"
            Cb.Enabled = True
        Else
            Cb.DataSource = Nothing
            Cb.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Clears the flow panel and refills it with the add panel first and then one card for each
    ''' function, in the order of SelWorkCode.Functions, so the add panel stays on top.
    ''' </summary>
    Public Sub GenerateWorkCodeFunctionControls()
        Dim parent As Control

        Flp_WorkCodeFunctions.Controls.Clear()
        parent = Flp_WorkCodeFunctions
        GenerateAddWorkcodeControl(parent)
        Flp_WorkCodeFunctions = parent

        ' SelWorkCode must not be Nothing here. HandleWorkCodeTabGUI calls this only in its
        ' non-null branch, and the add handler checks for Nothing before calling.
        For Each WorkCodeFun As TS_WorkCode_Function In SelWorkCode.Functions
            parent = Flp_WorkCodeFunctions
            GenarateWorkcodeFunctionControl(WorkCodeFun, parent)
            Flp_WorkCodeFunctions = parent
        Next

    End Sub

    ''' <summary>
    ''' Builds the "new rule" panel: a 110-pixel background holding two AutoPositionPanels that both
    ''' fill it, with only one visible at a time. The picture button switches to the selector and
    ''' Cancel switches back. Cb_WorkcodeSelection is replaced with a new combo on every rebuild.
    ''' </summary>
    Public Sub GenerateAddWorkcodeControl(ByRef Parent As Control)
        Dim Lb_AddWorkCode As Label
        Dim Pa_Background As Panel
        Dim WorkCodeFunctionSelectorPanel As AutoPositionPanel
        Dim WorkCodeFunctionParameterPanel As AutoPositionPanel

        Dim Bu_WorkCode_AddFunc As Button
        Dim Bu_WorkCode_AddFuncPic As Button
        Dim Bu_WorkCode_AddFuncCancel As Button
        Dim LicCanUseWorkcodeFunctions As Boolean

        ' Rules are available only in demo mode or when the Planner module is active. Otherwise
        ' the picture button stays disabled and a notice is added below it.
        LicCanUseWorkcodeFunctions = APP.Demo Or APP.Mods.Planner.Active

        Pa_Background = New Panel
        WorkCodeFunctionSelectorPanel = New AutoPositionPanel
        WorkCodeFunctionParameterPanel = New AutoPositionPanel

        ' Drawing stays suspended while the controls are added; ResumeDrawing at the end of the
        ' method releases it.
        Flp_WorkCodeFunctions.SuspendDrawing
        Flp_WorkCodeFunctions.Controls.Add(Pa_Background)

        ' The card is 20 pixels narrower than the flow panel.
        Pa_Background.Width = Flp_WorkCodeFunctions.Width - 20
        Pa_Background.Height = 110
        Pa_Background.BackColor = Color.Honeydew

        Lb_AddWorkCode = New Label
        Cb_WorkcodeSelection = New ComboBox
        Bu_WorkCode_AddFunc = New Button
        Bu_WorkCode_AddFuncPic = New Button
        Bu_WorkCode_AddFuncCancel = New Button

        Bu_WorkCode_AddFunc.Text = "Aggiungi"
        Bu_WorkCode_AddFunc.TextImageRelation = TextImageRelation.ImageBeforeText
        Bu_WorkCode_AddFunc.Image = My.Resources.add_4_16x16

        Lb_AddWorkCode.Text = "Inserimento nuova regola"
        Lb_AddWorkCode.Font = New Font(Lb_Function_Display.Font, FontStyle.Regular)

        Bu_WorkCode_AddFuncCancel.Text = "Annulla"
        Bu_WorkCode_AddFuncCancel.TextImageRelation = TextImageRelation.ImageBeforeText
        Bu_WorkCode_AddFuncCancel.Image = My.Resources.reset_black_16x16

        Bu_WorkCode_AddFuncPic.Size = New Size(60, 60)
        Bu_WorkCode_AddFuncPic.Image = My.Resources.LPresenze_Aggiungi
        Bu_WorkCode_AddFuncPic.BackColor = SystemColors.ControlLight
        Bu_WorkCode_AddFuncPic.Enabled = LicCanUseWorkcodeFunctions


        Bu_WorkCode_AddFunc.BackColor = SystemColors.ControlLight
        Bu_WorkCode_AddFunc.Enabled = (Bu_WorkCode_AddFuncCancel.BackColor = SystemColors.ControlLight)

        Lb_AddWorkCode.AutoSize = True
        Bu_WorkCode_AddFunc.AutoSize = True
        ' The combo is filled before the EnabledChanged handler below is attached, so enabling or
        ' disabling it here does not fire that handler.
        LoadWorkCodeFunctionSelectCB(Cb_WorkcodeSelection)

        Bu_WorkCode_AddFuncCancel.AutoSize = True

        WorkCodeFunctionSelectorPanel.GroupFlowDirection = FlowDirection.TopDown
        WorkCodeFunctionSelectorPanel.ChildrenPadding = New AutoPositionPanel.AutoPositionPadding(0, 5, 0, 0)
        WorkCodeFunctionSelectorPanel.AddControlGroup(FlowDirection.LeftToRight, Lb_AddWorkCode)
        WorkCodeFunctionSelectorPanel.AddControlGroup(FlowDirection.LeftToRight,
                                                      Cb_WorkcodeSelection, Bu_WorkCode_AddFunc, Bu_WorkCode_AddFuncCancel)

        WorkCodeFunctionParameterPanel.GroupFlowDirection = FlowDirection.TopDown
        If Not LicCanUseWorkcodeFunctions Then
            Dim Lb_disabled As Label
            WorkCodeFunctionParameterPanel.ChildrenPadding = New AutoPositionPanel.AutoPositionPadding(5, 0)

            Lb_disabled = New Label
            Lb_disabled.Text =
                "Le regole del codice lavoro non sono accessibili poichè il modulo opzionale TimePro è inattivo"
            Lb_disabled.Font = New Font(Lb_Function_Display.Font, FontStyle.Regular)
            Lb_disabled.AutoSize = True
            WorkCodeFunctionParameterPanel.AddControlGroup(FlowDirection.TopDown, Bu_WorkCode_AddFuncPic, Lb_disabled)
        Else
            WorkCodeFunctionParameterPanel.AddControlGroup(FlowDirection.TopDown, Bu_WorkCode_AddFuncPic)
        End If

        Pa_Background.Controls.Add(WorkCodeFunctionSelectorPanel)
        Pa_Background.Controls.Add(WorkCodeFunctionParameterPanel)

        Bu_WorkCode_AddFunc.Anchor = AnchorStyles.None
        Lb_AddWorkCode.Anchor = AnchorStyles.None
        Bu_WorkCode_AddFuncCancel.Anchor = AnchorStyles.None
        Bu_WorkCode_AddFuncPic.Anchor = AnchorStyles.None

        Cb_WorkcodeSelection.Anchor = AnchorStyles.None

        WorkCodeFunctionSelectorPanel.Dock = DockStyle.Fill
        WorkCodeFunctionParameterPanel.Dock = DockStyle.Fill

        AddHandler Cb_WorkcodeSelection.EnabledChanged, Sub(sender, e)
                                                            Bu_WorkCode_AddFunc.Enabled = Cb_WorkcodeSelection.Items.Count > 0
                                                        End Sub
        ' This value replaces the one set earlier: Add is enabled only when the combo has items.
        ' The EnabledChanged handler keeps it in step whenever the combo's Enabled changes later.
        Bu_WorkCode_AddFunc.Enabled = Cb_WorkcodeSelection.Items.Count > 0

        ' The drop-down is widened to fit its items, and the combo's width is then set to match
        ' it.
        Cb_WorkcodeSelection.AutoResizeComboBoxDropDown
        Cb_WorkcodeSelection.Size = New Size(Cb_WorkcodeSelection.DropDownWidth, Size.Height)

        ' The panel starts collapsed, showing only the picture button and any licence notice.
        WorkCodeFunctionParameterPanel.Visible = True
        WorkCodeFunctionSelectorPanel.Visible = False

        ' Add needs both a selected work code and a combo value. The value string is passed to the
        ' Guid constructor, which throws FormatException if it is not in GUID format. When
        ' AddNewFunction returns Nothing, nothing is rebuilt. Otherwise the rebuild replaces this
        ' whole panel, so the selector is collapsed again.
        AddHandler Bu_WorkCode_AddFunc.Click, Sub(sender, e)
                                                  If Not IsNothing(SelWorkCode) AndAlso Not IsNothing(Cb_WorkcodeSelection.SelectedValue) Then
                                                      Dim NewWCFunc As TS_WorkCode_Function = SelWorkCode.AddNewFunction(New Guid(Cb_WorkcodeSelection.SelectedValue.ToString), Cb_WorkcodeSelection.Text)
                                                      If Not IsNothing(NewWCFunc) Then
                                                          NewWCFunc.Parameters.GenarateControls()
                                                          GenerateWorkCodeFunctionControls()
                                                      End If
                                                  End If
                                              End Sub
        ' Opening the selector clears the combo selection, so SelectedValue is Nothing and Add
        ' does nothing until the user picks a function.
        AddHandler Bu_WorkCode_AddFuncPic.Click, Sub(sender, e)
                                                     WorkCodeFunctionSelectorPanel.Visible = True
                                                     WorkCodeFunctionParameterPanel.Visible = False
                                                     Cb_WorkcodeSelection.SelectedIndex = -1
                                                     Cb_WorkcodeSelection.BackColor = SystemColors.Window
                                                     Bu_WorkCode_AddFunc.BackColor = SystemColors.Control
                                                 End Sub
        AddHandler Bu_WorkCode_AddFuncCancel.Click, Sub(sender, e)
                                                        WorkCodeFunctionSelectorPanel.Visible = False
                                                        WorkCodeFunctionParameterPanel.Visible = True
                                                    End Sub
        Flp_WorkCodeFunctions.ResumeDrawing
    End Sub

    ''' <summary>
    ''' Builds one rule card: a 28-pixel header with the centred title and a remove button. Below it
    ''' sits a parameter container when the function supplies parameter controls, making the card
    ''' 110 pixels tall; otherwise the card is 30 pixels tall.
    ''' </summary>
    Public Sub GenarateWorkcodeFunctionControl(WorkCodeFunction As TS_WorkCode_Function, ByRef ParentContainer As Control)
        Dim Lb_WorkcodeFunctiontitle As Label
        Dim Pa_Background As Panel
        Dim Pa_HeaderContainer As Panel
        Dim Bu_RemoveFunction As Button

        Lb_WorkcodeFunctiontitle = New Label
        Pa_Background = New Panel
        Pa_HeaderContainer = New Panel
        Bu_RemoveFunction = New Button

        ' The function is removed from SelWorkCode before the rebuild, so the new panels no longer
        ' include it. Its parameters are disposed only after that.
        AddHandler Bu_RemoveFunction.Click, Sub(sender, e)
                                                SelWorkCode.RemoveFunction(WorkCodeFunction)
                                                GenerateWorkCodeFunctionControls()
                                                WorkCodeFunction.Parameters.Dispose

                                            End Sub

        Pa_Background.BackColor = Color.White
        ParentContainer.Controls.Add(Pa_Background)

        Pa_Background.Width = Flp_WorkCodeFunctions.Width - 20
        Pa_Background.Controls.Add(Pa_HeaderContainer)

        Pa_HeaderContainer.Height = 28
        Pa_HeaderContainer.Controls.Add(Lb_WorkcodeFunctiontitle)
        Pa_HeaderContainer.Controls.Add(Bu_RemoveFunction)

        Pa_HeaderContainer.Location = New Point(1, 1)
        Pa_HeaderContainer.BackColor = Color.Honeydew
        Pa_HeaderContainer.BorderStyle = BorderStyle.FixedSingle
        Pa_HeaderContainer.Dock = DockStyle.Top

        Lb_WorkcodeFunctiontitle.Text = WorkCodeFunction.Title
        Lb_WorkcodeFunctiontitle.AutoSize = True

        ' The title is centred in the header, which already has the card's width because it is
        ' docked to the top. For example, a 500-pixel header and a 100-pixel label give x = 200.
        ' Anchor None keeps it centred when the header resizes.
        Lb_WorkcodeFunctiontitle.Location = New Point((Pa_HeaderContainer.Width / 2) - (Lb_WorkcodeFunctiontitle.Width / 2),
                                                      (Pa_HeaderContainer.Height / 2) - (Lb_WorkcodeFunctiontitle.Height / 2))

        Lb_WorkcodeFunctiontitle.Anchor = AnchorStyles.None

        Bu_RemoveFunction.Image = My.Resources.close

        Bu_RemoveFunction.ImageAlign = ContentAlignment.BottomCenter
        ' Sized to the image plus 3 pixels; AutoSize, set below, may enlarge it to fit.
        Bu_RemoveFunction.Size = New Point(Bu_RemoveFunction.Image.Size.Width + 3,
                                           Bu_RemoveFunction.Image.Size.Height + 3)

        Bu_RemoveFunction.Text = ""
        Bu_RemoveFunction.Cursor = Cursors.Hand
        Bu_RemoveFunction.FlatStyle = FlatStyle.Flat
        Bu_RemoveFunction.FlatAppearance.BorderSize = 0
        Bu_RemoveFunction.FlatAppearance.BorderColor = New Color
        Bu_RemoveFunction.FlatAppearance.MouseOverBackColor = SystemColors.ButtonHighlight

        Bu_RemoveFunction.AutoSize = True
        ' Placed 2 pixels from the header's right edge and centred vertically; the Right anchor
        ' keeps it at that edge.
        Bu_RemoveFunction.Location = New Point(Pa_HeaderContainer.Width - Bu_RemoveFunction.Width - 2,
                                               (Pa_HeaderContainer.Height / 2) - (Bu_RemoveFunction.Height / 2))
        Bu_RemoveFunction.Anchor = AnchorStyles.Right

        Dim Controls() As Control

        Controls = WorkCodeFunction.Parameters.GenarateControls().ToArray

        ' With no parameter controls, the card keeps only its header and drops to 30 pixels.
        If Controls.Count > 0 Then
            Dim Pa_FunctionParameterContainer As AutoPositionPanel


            Pa_Background.Height = 110
            Pa_FunctionParameterContainer = New AutoPositionPanel

            Pa_FunctionParameterContainer.GroupFlowDirection = FlowDirection.LeftToRight
            Pa_FunctionParameterContainer.ContainerPadding = New AutoPositionPanel.AutoPositionPadding(0)
            Pa_FunctionParameterContainer.ChildrenPadding = New AutoPositionPanel.AutoPositionPadding(0, 5, 0, 0)

            Pa_Background.Controls.Add(Pa_FunctionParameterContainer)

            Pa_FunctionParameterContainer.BackColor = Color.White
            Pa_FunctionParameterContainer.Height = 40
            Pa_FunctionParameterContainer.Width = 600

            Pa_FunctionParameterContainer.Dock = DockStyle.Fill
            Pa_FunctionParameterContainer.BorderStyle = BorderStyle.FixedSingle
            Pa_FunctionParameterContainer.BringToFront()

            Pa_FunctionParameterContainer.AddControlGroup(FlowDirection.LeftToRight, Controls)

            ' Each parameter control is resized to its content. The type checks compare exact
            ' types, so subclasses of ComboBox or NumericUpDown fall through to the last branch.
            For Each ctr As Control In Pa_FunctionParameterContainer.Controls

                If ctr.GetType Is GetType(ComboBox) Then
                    Dim cb As ComboBox

                    cb = ctr
                    ' A combo takes its drop-down width, capped at the container's current width
                    ' minus 10. For example, a 700-pixel drop-down in a 600-pixel container
                    ' becomes 590.
                    cb.AutoSizeDropDown
                    cb.Width = cb.DropDownWidth

                    If (cb.Width > Pa_FunctionParameterContainer.Width) Then
                        cb.Width = Pa_FunctionParameterContainer.Width - 10
                    End If
                ElseIf ctr.GetType Is GetType(TimeUpDown) Or ctr.GetType Is GetType(NumericUpDown) Then
                    Dim NewCtrSize As SizeF

                    ' Up-down controls get their measured text width plus 20 pixels, and other
                    ' controls get plus 10, with the height equal to the measured text height.
                    Using g As Graphics = ctr.CreateGraphics
                        NewCtrSize = g.MeasureString(ctr.Text, ctr.Font)
                    End Using
                    ctr.Height = NewCtrSize.Height
                    ctr.Width = NewCtrSize.Width + 20

                Else
                    Dim NewCtrSize As SizeF

                    Using g As Graphics = ctr.CreateGraphics
                        NewCtrSize = g.MeasureString(ctr.Text, ctr.Font)
                    End Using
                    ctr.Height = NewCtrSize.Height
                    ctr.Width = NewCtrSize.Width + 10
                End If
            Next

        Else
            Pa_Background.Height = 30

        End If
    End Sub

    ''' <summary>
    ''' Deletion works only on a tagged node below the root level whose project has a positive ID.
    ''' Any answer other than No proceeds. Afterwards the tree is reloaded, the root node is
    ''' selected, and the AfterSelect handler is invoked directly with it.
    ''' </summary>
    Private Sub Bu_DeleteProject_Click(sender As Object, e As EventArgs) Handles Bu_DeleteProject.Click
        If Not Tv_ProjectSelection.SelectedNode Is Nothing AndAlso Not Tv_ProjectSelection.SelectedNode.Tag Is Nothing AndAlso Tv_ProjectSelection.SelectedNode.Level > 0 Then
            SelectedProject = Tv_ProjectSelection.SelectedNode.Tag

            If SelectedProject.ProjectID > 0 AndAlso MessageBox.Show(
                            String.Format(
                                "Si sta per rimuovere il seguente progetto:{0}{1}{2}{3}{4}Procedere con la cancellazione?",
                                NL, NL, SelectedProject.Name, NL, NL), "Rimozione Progetto", MessageBoxButtons.YesNo,
                            MessageBoxIcon.Warning) <> DialogResult.No Then

                SelectedProject.Delete()
                SelectedProject = Nothing
                LoadProjectTreeView()

                Tv_ProjectSelection.SelectedNode = Tv_ProjectSelection.Nodes(0)
                WorkCodeSetAllowedActions()
                Tv_ProjectSelection_AfterSelect(Tv_ProjectSelection, New TreeViewEventArgs(Tv_ProjectSelection.SelectedNode))
            End If
        End If
    End Sub

    ''' <summary>
    ''' A ProjectID of -1 is treated as a project never saved: it is dropped and the root node is
    ''' selected. Any other project is reverted and its data reloaded. SelectedProject must be set
    ''' when this runs.
    ''' </summary>
    Private Sub Bu_ProjectCancelChanges_Click(sender As Object, e As EventArgs) Handles Bu_ProjectCancelChanges.Click

        If SelectedProject.ProjectID = -1 Then
            SelectedProject = Nothing
            LoadProjectTreeView()

            Tv_ProjectSelection.SelectedNode = Tv_ProjectSelection.Nodes(0)
            Tv_ProjectSelection_AfterSelect(Tv_ProjectSelection, New TreeViewEventArgs(Tv_ProjectSelection.SelectedNode))
        Else
            SelectedProject.Revert()
            LoadProjectData(True)
        End If

        WorkCodeSetAllowedActions()
    End Sub

    ''' <summary>
    ''' The text fields are copied into the project first. For a project already saved, a
    ''' parameterised query checks that its row still exists in ts_Projects. If it is gone, a
    ''' warning is shown and projects are refreshed instead of saved. New projects (ID -1) skip the
    ''' check.
    ''' </summary>
    Private Sub Bu_ProjectSaveChanges_Click(sender As Object, e As EventArgs) Handles Bu_ProjectSaveChanges.Click
        SelectedProject.ShortName = Tb_ProjectShortName.Text
        SelectedProject.Name = Tb_ProjectName.Text
        SelectedProject.Description = Tb_ProjectDesc.Text

        If SelectedProject.ProjectID <> -1 AndAlso IsDBNullOrNothing(
                    mysql.Scalar("SELECT prj_project_id FROM ts_Projects WHERE prj_project_id = @id",
                                 New Object() {SelectedProject.ProjectID})) Then
            MessageBox.Show(String.Format("Il progetto selezionato non esiste piu, {0} " &
                                               "Riagornamento dei dati in corso...", NL), "Raccolta progetti modificato",
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            RefreshProjects()
        Else
            SelectedProject.Save()

            LoadProjectTreeView()
            WorkCodeSetAllowedActions()
        End If
    End Sub

    ''' <summary>
    ''' Sub-projects can be created only from a tagged root-level node. The property-change handler
    ''' is moved from the parent to the new TS_Project built from it, then invoked once so the UI
    ''' reflects the new project. The project tree stays disabled until the new project is saved or
    ''' cancelled.
    ''' </summary>
    Private Sub Bu_CreateSubProject_Click(sender As Object, e As EventArgs) Handles Bu_CreateSubProject.Click
        If Not Tv_ProjectSelection.SelectedNode Is Nothing AndAlso Not Tv_ProjectSelection.SelectedNode.Tag Is Nothing AndAlso Tv_ProjectSelection.SelectedNode.Level = 0 Then
            SelectedProject = Tv_ProjectSelection.SelectedNode.Tag
            RemoveHandler SelectedProject.OnPropertiesModified, AddressOf SelectedProject_OnPropertiesModified
            SelectedProject = New TS_Project(SelectedProject)

            SelectedProject.Name = "Nuovo Progetto"

            La_ProjectUserDepartments.Text = "Abbinamento con Utenti e Reparti"
            Lb_ProjectName.Text = String.Format("Progetto Selezionato: {0}", SelectedProject.Name)
            Tv_ProjectUserDepartments.IsReadOnly = False

            LoadProjectData(False)

            Tv_ProjectSelection.Enabled = False

            Lv_WorkCodeSelectionProjects.Enabled = True
            Tb_ProjectDesc.Enabled = True

            Tb_ProjectName.Enabled = True
            Tb_ProjectShortName.Enabled = True

            Tb_ProjectName.SelectAll()
            Tb_ProjectName.Focus()
            WorkCodeSetAllowedActions()
            AddHandler SelectedProject.OnPropertiesModified, AddressOf SelectedProject_OnPropertiesModified
            SelectedProject_OnPropertiesModified()
        End If
    End Sub

    ''' <summary>
    ''' Keeps the project's authorised and excluded lists in step with a checkbox change; Node.Name
    ''' carries the numeric id. The handler detaches itself while RecheckNodes or RecheckNode adjust
    ''' check marks, so those changes do not re-enter it. Afterwards only the changed node's row is
    ''' repainted.
    ''' </summary>
    Private Sub Tv_ProjectUserDepartments_AfterCheck(sender As Object, e As TreeViewEventArgs) _
            Handles Tv_ProjectUserDepartments.AfterCheck
        Dim Node As TreeNode
        Dim NodeTag As InheritanceNode

        Node = e.Node
        NodeTag = e.Node.Tag

        ' Checking a department authorises it and removes any exclusion on it. Unchecking an
        ' authorised department removes it and recursively clears exclusions beneath it.
        If NodeTag.type = UserDeptType.Department Then
            If Not SelectedProject.AuthDepartments.Contains(ToolKit.extensions.ToInt(Node.Name)) And
               Node.Checked Then
                SelectedProject.AuthDepartments.Add(ToolKit.extensions.ToInt(Node.Name))

                If SelectedProject.ExclDepartments.Contains(ToolKit.extensions.ToInt(Node.Name)) Then
                    SelectedProject.ExclDepartments.Remove(ToolKit.extensions.ToInt(Node.Name))
                End If
            ElseIf SelectedProject.AuthDepartments.Contains(ToolKit.extensions.ToInt(Node.Name)) And
                    Not Node.Checked Then
                SelectedProject.AuthDepartments.Remove(ToolKit.extensions.ToInt(Node.Name))

                For Each Nd As TreeNode In Node.Nodes
                    RecUncheckExcludedUsers(Nd)
                Next
            End If
        ElseIf NodeTag.type = UserDeptType.User Then
            If Not SelectedProject.AuthUsers.Contains(Node.Name) And
               Node.Checked Then
                SelectedProject.AuthUsers.Add(ToolKit.extensions.ToInt(Node.Name))

                If SelectedProject.ExclUsers.Contains(ToolKit.extensions.ToInt(Node.Name)) Then
                    SelectedProject.ExclUsers.Remove(ToolKit.extensions.ToInt(Node.Name))
                End If
            ElseIf SelectedProject.AuthUsers.Contains(Node.Name) And
                    Not Node.Checked Then
                SelectedProject.AuthUsers.Remove(ToolKit.extensions.ToInt(Node.Name))
            End If
        End If

        ' An inheriting node that is unchecked stops inheriting and is added to the matching
        ' exclusion list. For example, a department checked only through its parent ends up in
        ' ExclDepartments.
        If Not Node.Checked And NodeTag.CanInherit Then
            NodeTag.CanInherit = False

            If NodeTag.type = UserDeptType.Department Then
                SelectedProject.ExclDepartments.Add(ToolKit.extensions.ToInt(Node.Name))
            ElseIf NodeTag.type = UserDeptType.User Then
                SelectedProject.ExclUsers.Add(ToolKit.extensions.ToInt(Node.Name))
            End If
        End If

        RemoveHandler Tv_ProjectUserDepartments.AfterCheck, AddressOf Tv_ProjectUserDepartments_AfterCheck
        Tv_ProjectUserDepartments.DisableClick = True

        If NodeTag.type = UserDeptType.Department Then
            Tv_ProjectUserDepartments.RecheckNodes(e.Node, SelectedProject, False)
        Else
            Tv_ProjectUserDepartments.RecheckNode(e.Node, SelectedProject, False)
        End If
        Tv_ProjectUserDepartments.DisableClick = False
        AddHandler Tv_ProjectUserDepartments.AfterCheck, AddressOf Tv_ProjectUserDepartments_AfterCheck
        Tv_ProjectUserDepartments.Invalidate(New Rectangle(0, e.Node.Bounds.Y, Tv_ProjectUserDepartments.Bounds.Width,
                                                           e.Node.Bounds.Height))
    End Sub

    ''' <summary>
    ''' Recursion goes through departments that are either excluded or inheriting, clearing their
    ''' exclusions and those of users inside them. A department that is neither stops the descent,
    ''' so its users keep their exclusions.
    ''' </summary>
    Private Sub RecUncheckExcludedUsers(Node As TreeNode)
        Dim NodeTag As InheritanceNode

        NodeTag = Node.Tag

        If NodeTag.type = UserDeptType.Department _
            And (SelectedProject.ExclDepartments.Contains(ToolKit.extensions.ToInt(Node.Name)) Or NodeTag.CanInherit) Then
            If SelectedProject.ExclDepartments.Contains(ToolKit.extensions.ToInt(Node.Name)) Then _
                SelectedProject.ExclDepartments.Remove(ToolKit.extensions.ToInt(Node.Name))

            For Each Nd As TreeNode In Node.Nodes
                RecUncheckExcludedUsers(Nd)
            Next
        ElseIf NodeTag.type = UserDeptType.User Then
            If SelectedProject.ExclUsers.Contains(ToolKit.extensions.ToInt(Node.Name)) Then _
                SelectedProject.ExclUsers.Remove(ToolKit.extensions.ToInt(Node.Name))
        End If
    End Sub

    ''' <summary>
    ''' AuthWorkcodes is keyed by item Name and changed only when it differs from the check state,
    ''' so no duplicates are added.
    ''' </summary>
    Private Sub Lv_WorkCodeSelectionProjects_ItemChecked(sender As Object, e As ItemCheckedEventArgs) _
            Handles Lv_WorkCodeSelectionProjects.ItemChecked
        If SelectedProject.AuthWorkcodes.Contains(e.Item.Name) And Not e.Item.Checked Then
            SelectedProject.AuthWorkcodes.Remove(e.Item.Name)
        ElseIf Not SelectedProject.AuthWorkcodes.Contains(e.Item.Name) And e.Item.Checked Then
            SelectedProject.AuthWorkcodes.Add(e.Item.Name)
        End If

    End Sub


    ''' <summary>
    ''' ItemCheck fires before the check changes. For any project other than the first top-level
    ''' project, a work code included in that root project is forced to stay checked.
    ''' </summary>
    Private Sub Lv_WorkCodeSelection_BeforeCheck(sender As Object, e As ItemCheckEventArgs) _
        Handles Lv_WorkCodeSelectionProjects.ItemCheck
        Dim ProjectRoot As TS_Project = ProjectManager.Projects.TopNodes.Item(0)

        If Not SelectedProject.ProjectID = ProjectRoot.ProjectID AndAlso
           ProjectRoot.WorkCodeInProject(Lv_WorkCodeSelectionProjects.Items.Item(e.Index).Tag) Then
            e.NewValue = CheckState.Checked
        End If
    End Sub

    Private Sub Lv_WorkCodeSelectionProjects_Resize(sender As Object, e As EventArgs) _
            Handles Lv_WorkCodeSelectionProjects.Resize
        ' The second column fills the width left by the first, minus 7 pixels. For example, a
        ' 400-pixel list with a 150-pixel first column gives 243.
        If Lv_WorkCodeSelectionProjects.Columns.Count > 0 Then
            Lv_WorkCodeSelectionProjects.Columns.Item(1).Width = Lv_WorkCodeSelectionProjects.Width -
                                                                 Lv_WorkCodeSelectionProjects.Columns.Item(0).Width - 7
        End If
    End Sub

#End Region

End Class
