' Shows a checklist of devices that have queued actions, lets the user choose which ones to upload
' to, and returns that choice through the shared device list. Load builds one pre-checked row per
' device whose action list, looked up by device id, is non-empty, with counts per action type. One
' shared delegate recomputes the button states after load, after each check change and after the
' bulk buttons. Upload fills the caller's list with the checked devices and closes with OK.
Imports CModule.Devices
Imports ToolKit
Imports tscore

Public Class frmDeviceSync_Select
    Public Actions As Dictionary(Of Int32, List(Of QueueAction))
    Public Devices As List(Of IA_Device)
    Sub New(ByRef Actions As Dictionary(Of Int32, List(Of QueueAction)), ByRef Devices As List(Of IA_Device))
        InitializeComponent()
        Me.Actions = Actions
        Me.Devices = Devices
    End Sub
    Private Sub frmDeviceSync_Select_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Icon = APP.Icon

        ' Setting DialogResult during Load closes a modally shown form right away, so the caller
        ' gets Cancel when there is nothing to sync.
        If Devices.Count = 0 OrElse Actions.Count = 0 Then
            DialogResult = DialogResult.Cancel
            Exit Sub
        End If

        For Each device As IA_Device In Devices
            ' Devices with no entry in the map or with an empty action list get no row.
            If Not Actions.ContainsKey(device.idDevice) Then Continue For
            Dim t_actions As List(Of QueueAction) = Actions(device.idDevice)
            If t_actions Is Nothing OrElse t_actions.Count = 0 Then Continue For
            Dim r_item As New ListViewItem(device.devName)
            r_item.SubItems.Add(devices_shared.devices_names(device.devType))
            r_item.SubItems.Add(t_actions.Count)
            Dim newUsers = t_actions.Where(Function(i) i.Action = QueueActionType.add_update_user).Count
            Dim updateusers = t_actions.Where(Function(i) i.Action = QueueActionType.FullBackup).Count
            Dim deleteusers = t_actions.Where(Function(i) i.Action = QueueActionType.delete_user).Count
            r_item.SubItems.Add(newUsers.ToString)
            r_item.SubItems.Add(updateusers.ToString)
            r_item.SubItems.Add(deleteusers.ToString)
            ' The tag carries the device object back out in Upload.
            r_item.Tag = device
            r_item.Checked = True
            Lv_Devices.Items.Add(r_item)
        Next

        ' Every device may be filtered out even when both inputs were non-empty.
        If Lv_Devices.Items.Count = 0 Then
            DialogResult = DialogResult.Cancel
            Exit Sub
        End If
        ' The handler is attached only after the rows are added, so adding pre-checked rows does
        ' not run the validation once per item.
        AddHandler Lv_Devices.ItemChecked, AddressOf validate_bu_event
        common.ResizeColumns(Lv_Devices)
        validate_bu.Invoke
    End Sub
    Private Sub Seleziona_Click(sender As Object, e As EventArgs) Handles Seleziona.Click
        ' Detaching the handler during the loop avoids one validation per row; the state is
        ' refreshed once afterward.
        RemoveHandler Lv_Devices.ItemChecked, AddressOf validate_bu_event
        For Each item As ListViewItem In Lv_Devices.Items
            item.Checked = True
        Next
        AddHandler Lv_Devices.ItemChecked, AddressOf validate_bu_event
        validate_bu.Invoke
    End Sub
    Private Sub Deseleziona_Click(sender As Object, e As EventArgs) Handles Deseleziona.Click
        RemoveHandler Lv_Devices.ItemChecked, AddressOf validate_bu_event
        For Each item As ListViewItem In Lv_Devices.Items
            item.Checked = False
        Next
        AddHandler Lv_Devices.ItemChecked, AddressOf validate_bu_event
        validate_bu.Invoke
    End Sub
    Private Sub Upload_Click(sender As Object, e As EventArgs) Handles Upload.Click
        If Lv_Devices.CheckedItems.Count = 0 Then
            ' None keeps the dialog open.
            DialogResult = DialogResult.None
            Exit Sub
        End If
        ' This clears the list object the caller passed in, so afterward the caller sees only the
        ' selected devices.
        Devices.Clear
        For Each item In Lv_Devices.CheckedItems
            Devices.Add(item.tag)
        Next
        DialogResult = DialogResult.OK
    End Sub
    Dim validate_bu As Action =
        Sub()
            Upload.Enabled = Lv_Devices.CheckedItems.Count > 0
            ' Select-all stays enabled while at least one row is unchecked, and deselect-all while
            ' at least one row is checked.
            Seleziona.Enabled = Lv_Devices.CheckedIndices.Count < Lv_Devices.Items.Count
            Deseleziona.Enabled = Lv_Devices.CheckedIndices.Count > 0
        End Sub
    Private Sub validate_bu_event(sender As Object, e As EventArgs)
        validate_bu.Invoke
    End Sub
End Class
