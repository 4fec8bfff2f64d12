Partial Public Class frmDevice_CMI_Settings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills a combo with a list of codes, the code as SelectedValue. Each combo gets its own copy,
    ''' so combos filled from the same list keep their own selection.
    ''' </summary>
    Private Sub AddComboItems(Cb As ComboBox, Items As List(Of tscore.mdlComune.ComboElement))
        Cb.DropDownStyle = ComboBoxStyle.DropDownList
        Cb.DisplayMember = "Text"
        Cb.ValueMember = "Value"
        Cb.DataSource = New List(Of tscore.mdlComune.ComboElement)(Items)
    End Sub

    ''' <summary>
    ''' "Salva" of a group: writes to the device every setting bound to a control of the group. A
    ''' check of the group that failed (CancelSave, set by its own handler just before) writes
    ''' nothing; the next save starts clean. A setting the device did not take stops the save and
    ''' leaves the group's buttons on.
    ''' </summary>
    Private Sub SaveCMISettings(sender As Object, e As EventArgs)
        Dim Bu As Button = sender
        If CancelSave Then
            CancelSave = False
            Return
        End If
        For Each PN As String In GroupBoundFields(Bu.Parent)
            Dim Value As Object = ConfigMan.GetType.GetProperty(PN).GetValue(ConfigMan, Nothing)
            If Not ConfigMan.SaveSingleConfig(Value, PN) Then Return
        Next
        GroupButtonsEnabled(Bu.Parent, False)
    End Sub

    ''' <summary>The other button of a group: its settings are read again from the device.</summary>
    Private Sub CancelChanges(sender As Object, e As EventArgs)
        Dim Bu As Button = sender
        For Each PN As String In GroupBoundFields(Bu.Parent)
            ConfigMan.GetType.GetProperty(PN).SetValue(ConfigMan, ConfigMan.GetSingleConfig(PN), Nothing)
        Next
        ' Mono's bindings do not follow PropertyChanged: the controls take the values read here.
        For Each c As Control In Bu.Parent.Controls
            If c.DataBindings.Count > 0 Then c.DataBindings(0).ReadValue()
        Next
        CheckEnabledCheckBoxes()
        GroupButtonsEnabled(Bu.Parent, False)
    End Sub

    ''' <summary>The ConfigMan properties bound to the controls of a group (its values pushed first).</summary>
    Private Function GroupBoundFields(Gb As Control) As List(Of String)
        Dim Fields As New List(Of String)
        For Each c As Control In Gb.Controls
            If TypeOf c Is Button OrElse TypeOf c Is Label OrElse c.DataBindings.Count = 0 Then Continue For
            c.DataBindings(0).WriteValue()
            Fields.Add(c.DataBindings(0).BindingMemberInfo.BindingField)
        Next
        Return Fields
    End Function

    Private Sub GroupButtonsEnabled(Gb As Control, Enabled As Boolean)
        For Each b As Button In Gb.Controls.OfType(Of Button)
            If b.GetType = GetType(Button) Then b.Enabled = Enabled
        Next
    End Sub

End Class
