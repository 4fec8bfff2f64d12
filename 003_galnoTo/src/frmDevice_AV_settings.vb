' Reads and edits the settings of one AV device through its IAVInterop object. On load it reads
' the device info with CKT_GetDeviceInfoEx, fills the controls from it and only then enables
' pSettings. Each change handler checks pSettings.Enabled and, if it is set, enables the matching
' Set button. Each Set button writes that one value to the device by serial and disables itself
' when the call returns 1. The caller must assign device before the form loads. frmDevice1 stays
' hidden from load until this form closes.
Imports tscore.mdlComune
Imports CModule.Devices
Imports CModule

Public Class frmDevice_AV_settings
    ''' <summary>
    ''' Must be assigned by the caller before Show, because Load and every Set handler dereference
    ''' device.AV and device.Serial.
    ''' </summary>
    Friend device As AVOld_Device = Nothing
    ''' <summary>
    ''' Holds the result of the latest device call; every check in this form treats 1 as success and
    ''' any other value as failure.
    ''' </summary>
    Dim ret As Integer
    Private Sub frmDevice_AV_settings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Load passes the device's interop object into the worker, so the worker only calls the
        ' device through its AV parameter.
        frmDevice_AV_settings_Load_sub(device.AV)
    End Sub
    Private Sub frmDevice_AV_settings_Load_sub(ByVal AV As IAVInterop)
        ' frmDevice1 is hidden here and made visible again in FormClosing, so the two forms are
        ' never shown together.
        frmDevice1.Visible = False
        lTitolo.Text &= " " & device.devName & " [" & device.devNum & "]"

        ' For TS_IO8C devices the relay, FP, TfraReg and work code groups are disabled; every
        ' other type keeps all groups enabled.
        Select Case device.devType
            Case ts_devices.TS_IO8C
                gFunzRele.Enabled = False
                gFP.Enabled = False
                gTfraReg.Enabled = False
                gWorkCode.Enabled = False
        End Select

        ' AddComboItem pairs each label with the numeric value later read back through
        ' SelectedItem.value and sent to the device, so the 0 to 2 values must match what
        ' CKT_SetWG expects.
        AddComboItem(cSetWG, "Wiegand 26 bit", 0)
        AddComboItem(cSetWG, "Encrypted Wiegand", 1)
        AddComboItem(cSetWG, "Fixed Wiegand Area Code", 2)
        ' Setting SelectedIndex raises SelectedIndexChanged, so pWG_Fixed is updated right away.
        ' SetWG is enabled only if pSettings is already enabled at this point.
        cSetWG.SelectedIndex = 1

        AddComboItem(cSetPrecision, "Bassa precisione", 0)
        AddComboItem(cSetPrecision, "Precisione standard", 1)
        AddComboItem(cSetPrecision, "Alta precisione", 2)
        cSetPrecision.SelectedIndex = 1

        Dim _device_info As New CKT_AV.DEVICEINFO
        ' On success the DEVICEINFO fields overwrite the defaults chosen above, for example
        ' WGOption replaces the index 1 selection of cSetWG.
        ret = AV.CKT_GetDeviceInfoEx(device.Serial, _device_info)
        If ret = 1 Then
            Dim admin_pwd As String = ""
            ' AdminPassword is an array of character codes; each element is converted to a Char
            ' and appended, so an array holding 49, 50, 51 gives "123", and an empty array leaves
            ' the box empty.
            If _device_info.AdminPassword.Length > 0 Then For i = 0 To _device_info.AdminPassword.Length - 1 : admin_pwd &= Convert.ToChar(_device_info.AdminPassword(i)) : Next
            txAdminPWD.Text = admin_pwd
            nRele.Value = _device_info.LockDelayTime
            nVolume.Value = _device_info.SpeakerVolume
            ' Both settings are stored as integers; only 1 selects the ON or bell option, and any
            ' other value leaves the radio unchecked.
            rUpdateFP_ON.Checked = (_device_info.AutoUpdateAllow = 1)
            rRele_Bell.Checked = (_device_info.RingAllow = 1)
            SelectComboValue(cSetWG, _device_info.WGOption)
            nFixedWG.Value = _device_info.FixWGHead
        Else
            MessageBox.Show("Problemi di comunicazione con il dispositivo", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Close is requested when the device does not answer, but the rest of this method
            ' still runs afterwards.
            Me.Close()
        End If

        ' Enabling pSettings last makes the guards in the change handlers false while the loaded
        ' values are written into the controls, so no Set button starts enabled because of
        ' loading.
        pSettings.Enabled = True
    End Sub

    Private Sub frmDevice_AV_settings_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        frmDevice1.Visible = True
    End Sub

    Private Sub Chiudi_Click(sender As Object, e As EventArgs) Handles Chiudi.Click
        Me.Close()
    End Sub

    Private Sub cSetWG_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cSetWG.SelectedIndexChanged
        ' The fixed area code panel is usable only when the selected item's value is 2, the Fixed
        ' Wiegand Area Code option.
        pWG_Fixed.Enabled = (cSetWG.SelectedItem.value = 2)
        If pSettings.Enabled Then SetWG.Enabled = True
    End Sub

    Private Sub cSetPrecision_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cSetPrecision.SelectedIndexChanged
        If pSettings.Enabled Then SetComparePrecision.Enabled = True
    End Sub

    Private Sub nFixedWG_ValueChanged(sender As Object, e As EventArgs) Handles nFixedWG.ValueChanged
        If pSettings.Enabled Then SetFixWGHead.Enabled = True
    End Sub

    Private Sub txAdminPWD_TextChanged(sender As Object, e As EventArgs) Handles txAdminPWD.TextChanged
        If pSettings.Enabled Then SetDeviceAdminPassword.Enabled = True
    End Sub

    Private Sub rRele_CheckedChanged(sender As Object, e As EventArgs) Handles rRele_Door.CheckedChanged, rRele_Bell.CheckedChanged
        If pSettings.Enabled Then SetRingAllow.Enabled = True
    End Sub

    Private Sub nRele_ValueChanged(sender As Object, e As EventArgs) Handles nRele.ValueChanged
        If pSettings.Enabled Then SetDoor.Enabled = True
    End Sub

    Private Sub nStandBy_ValueChanged(sender As Object, e As EventArgs) Handles nStandBy.ValueChanged
        If pSettings.Enabled Then SetSleepTime.Enabled = True
    End Sub

    Private Sub nDelay_ValueChanged(sender As Object, e As EventArgs) Handles nDelay.ValueChanged
        If pSettings.Enabled Then SetRepeatKQ.Enabled = True
    End Sub

    Private Sub rUpdateFP_CheckedChanged(sender As Object, e As EventArgs) Handles rUpdateFP_OFF.CheckedChanged, rUpdateFP_ON.CheckedChanged
        If pSettings.Enabled Then SetAutoUpdate.Enabled = True
    End Sub

    Private Sub nVolume_ValueChanged(sender As Object, e As EventArgs) Handles nVolume.ValueChanged
        If pSettings.Enabled Then SetSpeakerVolume.Enabled = True
    End Sub

    Private Sub txAdminPWD_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txAdminPWD.KeyPress
        ' TrapKey receives the character code; a True result marks the key as handled, which keeps
        ' it out of the text box.
        e.Handled = TrapKey(Asc(e.KeyChar))
    End Sub

    Private Sub rWorkcode_CheckedChanged(sender As Object, e As EventArgs) Handles rWorkcode_OFF.CheckedChanged, rWorkcode_ON.CheckedChanged
        If pSettings.Enabled Then SetWorkCode.Enabled = True
    End Sub

    Private Sub nAlarmDelay_ValueChanged(sender As Object, e As EventArgs) Handles nAlarmDelay.ValueChanged
        ' Unlike the other change handlers, this one has no pSettings guard, so any change to
        ' nAlarmDelay enables DoorAlarmDelay.
        If Not DoorAlarmDelay.Enabled Then DoorAlarmDelay.Enabled = True
    End Sub

    Private Sub SetDeviceAdminPassword_Click(sender As Object, e As EventArgs) Handles SetDeviceAdminPassword.Click
        SetDeviceAdminPassword_sub(device.AV)
    End Sub

    Private Sub SetDeviceAdminPassword_sub(ByVal AV As IAVInterop)
        ' The trimmed text is written back to the box before the check, so the value sent is the
        ' same one the user sees.
        txAdminPWD.Text = Trim(txAdminPWD.Text)
        ' IsNumeric rejects empty text as well as letters, so the password must hold a number
        ' before anything is sent.
        If Not IsNumeric(txAdminPWD.Text) Then
            MessageBox.Show("Admin Password deve essere numerico!", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txAdminPWD.SelectAll()
            txAdminPWD.Focus()
            Exit Sub
        End If

        ' The password is sent as the box's string, not converted to a number.
        ret = AV.CKT_SetDeviceAdminPassword(device.Serial, txAdminPWD.Text)
        If ret = 1 Then
            SetDeviceAdminPassword.Enabled = False
        Else
            MessageBox.Show("Invio parametri non riuscito", "Fallito", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub SetSleepTime_Click(sender As Object, e As EventArgs) Handles SetSleepTime.Click
        SetSleepTime_sub(device.AV)
    End Sub

    Private Sub SetSleepTime_sub(ByVal AV As IAVInterop)
        Dim _pwd As String = txAdminPWD.Text
        ' The spin box value is passed directly as the sleep time.
        ret = AV.CKT_SetSleepTime(device.Serial, nStandBy.Value)
        If ret = 1 Then
            SetSleepTime.Enabled = False
            ' After a successful write the admin password in the box is sent again if it is not
            ' blank. The result of that call replaces ret and is not checked or reported.
            If Not String.IsNullOrWhiteSpace(_pwd) Then ret = AV.CKT_SetDeviceAdminPassword(device.Serial, _pwd)
        Else
            MessageBox.Show("Invio parametri non riuscito", "Fallito", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub SetDoor_Click(sender As Object, e As EventArgs) Handles SetDoor.Click
        SetDoor_sub(device.AV)
    End Sub

    Private Sub SetDoor_sub(ByVal AV As IAVInterop)
        ret = AV.CKT_SetDoor(device.Serial, nRele.Value)
        If ret = 1 Then
            SetDoor.Enabled = False
        Else
            MessageBox.Show("Invio parametri non riuscito", "Fallito", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub SetRepeatKQ_Click(sender As Object, e As EventArgs) Handles SetRepeatKQ.Click
        SetRepeatKQ_sub(device.AV)
    End Sub

    Private Sub SetRepeatKQ_sub(ByVal AV As IAVInterop)
        ret = AV.CKT_SetRepeatKQ(device.Serial, nDelay.Value)
        If ret = 1 Then
            SetRepeatKQ.Enabled = False
        Else
            MessageBox.Show("Invio parametri non riuscito", "Fallito", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub SetRingAllow_Click(sender As Object, e As EventArgs) Handles SetRingAllow.Click
        SetRingAllow_sub(device.AV)
    End Sub

    Private Sub SetRingAllow_sub(ByVal AV As IAVInterop)
        Dim _val As Integer = 0
        ' 1 is sent when the bell option is checked and 0 otherwise, which covers rRele_Door.
        If rRele_Bell.Checked Then _val = 1
        ret = AV.CKT_SetRingAllow(device.Serial, _val)
        If ret = 1 Then
            SetRingAllow.Enabled = False
        Else
            MessageBox.Show("Invio parametri non riuscito", "Fallito", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub SetSpeakerVolume_Click(sender As Object, e As EventArgs) Handles SetSpeakerVolume.Click
        SetSpeakerVolume_sub(device.AV)
    End Sub

    Private Sub SetSpeakerVolume_sub(ByVal AV As IAVInterop)
        Dim _pwd As String = txAdminPWD.Text
        ret = AV.CKT_SetSpeakerVolume(device.Serial, nVolume.Value)
        If ret = 1 Then
            SetSpeakerVolume.Enabled = False
            ' As with the sleep time, a non-blank password is sent again after the volume is
            ' written, and its result only replaces ret.
            If Not String.IsNullOrWhiteSpace(_pwd) Then ret = AV.CKT_SetDeviceAdminPassword(device.Serial, _pwd)
        Else
            MessageBox.Show("Invio parametri non riuscito", "Fallito", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub SetWG_Click(sender As Object, e As EventArgs) Handles SetWG.Click
        SetWG_sub(device.AV)
    End Sub

    Private Sub SetWG_sub(ByVal AV As IAVInterop)
        ' SelectedItem.value is late bound; it returns the number stored for the chosen entry, 0
        ' to 2.
        Dim _val As Integer = cSetWG.SelectedItem.value
        ret = AV.CKT_SetWG(device.Serial, _val)
        If ret = 1 Then
            SetWG.Enabled = False
        Else
            MessageBox.Show("Invio parametri non riuscito", "Fallito", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub SetWorkCode_Click(sender As Object, e As EventArgs) Handles SetWorkCode.Click
        SetWorkCode_sub(device.AV)
    End Sub

    Private Sub SetWorkCode_sub(ByVal AV As IAVInterop)
        Dim _val As Integer = 1
        ' 1 is sent unless the OFF option is checked, so the value is 1 even when neither radio is
        ' checked.
        If rWorkcode_OFF.Checked Then _val = 0
        ret = AV.CKT_SetWorkCode(device.Serial, _val)
        If ret = 1 Then
            SetWorkCode.Enabled = False
        Else
            MessageBox.Show("Invio parametri non riuscito", "Fallito", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub SetFixWGHead_Click(sender As Object, e As EventArgs) Handles SetFixWGHead.Click
        SetFixWGHead_sub(device.AV)
    End Sub

    Private Sub SetFixWGHead_sub(ByVal AV As IAVInterop)
        ' The fixed area code is sent whatever the Wiegand mode on the device is; pWG_Fixed only
        ' controls whether the box can be edited.
        ret = AV.CKT_SetFixWGHead(device.Serial, nFixedWG.Value)
        If ret = 1 Then
            SetFixWGHead.Enabled = False
        Else
            MessageBox.Show("Invio parametri non riuscito", "Fallito", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub SetComparePrecision_Click(sender As Object, e As EventArgs) Handles SetComparePrecision.Click
        SetComparePrecision_sub(device.AV)
    End Sub

    Private Sub SetComparePrecision_sub(ByVal AV As IAVInterop)
        ' The value sent is the precision level stored with the item: 0 for low, 1 for standard, 2
        ' for high.
        Dim _val As Integer = cSetPrecision.SelectedItem.value
        ret = AV.CKT_SetComparePrecision(device.Serial, _val)
        If ret = 1 Then
            SetComparePrecision.Enabled = False
        Else
            MessageBox.Show("Invio parametri non riuscito", "Fallito", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub SetAutoUpdate_Click(sender As Object, e As EventArgs) Handles SetAutoUpdate.Click
        SetAutoUpdate_sub(device.AV)
    End Sub

    Private Sub SetAutoUpdate_sub(ByVal AV As IAVInterop)
        Dim _val As Integer = 1
        ' Same rule as the work code: 0 only when OFF is checked, otherwise 1.
        If rUpdateFP_OFF.Checked Then _val = 0
        ret = AV.CKT_SetAutoUpdate(device.Serial, _val)
        If ret = 1 Then
            SetAutoUpdate.Enabled = False
        Else
            MessageBox.Show("Invio parametri non riuscito", "Fallito", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub DoorAlarmDelay_Click(sender As Object, e As EventArgs) Handles DoorAlarmDelay.Click
        SetDoorAlarmDelay_sub(device.AV)
    End Sub
    Private Sub SetDoorAlarmDelay_sub(ByVal AV As IAVInterop)
        Dim _pwd As String = txAdminPWD.Text
        ' On success the same password resend as for the sleep time and volume follows, and its
        ' result is not checked.
        ret = AV.CKT_SetDoorAlarmDelay(device.Serial, nAlarmDelay.Value)
        If ret = 1 Then
            DoorAlarmDelay.Enabled = False
            If Not String.IsNullOrWhiteSpace(_pwd) Then ret = AV.CKT_SetDeviceAdminPassword(device.Serial, _pwd)
        Else
            MessageBox.Show("Invio parametri non riuscito", "Fallito", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub GetDoorState_Click(sender As Object, e As EventArgs) Handles GetDoorState.Click
        ' The door state is read straight from device.AV here, and ret is not updated.
        Dim _state As Integer
        ' A state of 0 is normal and any other value is an alarm.
        If device.AV.CKT_GetDoorState(device.Serial, _state) = 1 Then
            MessageBox.Show(If(_state = 0, "Sensore in stato NORMALE", "Sensore in ALLARME"), "", MessageBoxButtons.OK, If(_state = 0, MessageBoxIcon.Information, MessageBoxIcon.Warning))
        Else
            MessageBox.Show("Lettura stato sensore fallita", "Fallito", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
End Class
