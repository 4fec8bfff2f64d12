' Fills the settings form's combo boxes from shared lists, keeps text boxes enabled or disabled
' according to three check boxes, and lets the user enter a new server encryption key and send it.
' The check box handlers run both when the user toggles a box and when CheckEnabledCheckBoxes
' calls them directly, so one routine decides each dependency. The key button validates the input,
' makes sure the encrypt method setting is 3, then saves the key through ConfigMan.
Imports AlraTo.Client
Imports tscore.mdlComune
Imports CModule.Devices.devices_shared

Partial Public Class frmDevice_CMI_Settings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Some lists feed more than one combo box: the RTE, door and alarm pairs share two lists, and
    ''' F1 to F5 share one.
    ''' </summary>
    Private Sub LoadCombos()
        AddComboItems(Cb_UserPosInterface, List_UserPostionInterface)
        AddComboItems(Cb_BioSecLevel, List_BioSecurityLevel)
        AddComboItems(Cb_IrisArea, List_EnrollIrisArea)
        AddComboItems(Cb_FAR, List_FAR)
        AddComboItems(Cb_Relay, List_Relay)
        AddComboItems(Cb_DrivenBy, List_DrivenBy)
        AddComboItems(Cb_PowerLine, List_PowerLineFreq)
        AddComboItems(Cb_MatchTimeout, List_MatchTimeout)
        AddComboItems(Cb_WiegandOutputType, List_WiegandOutput)
        AddComboItems(Cb_StartMode, List_StartMode)
        AddComboItems(Cb_CombinationMode, List_CombinationMode)
        AddComboItems(Cb_OrderInManuelMode, List_TAOrderList)
        AddComboItems(Cb_TAMode, List_TAMode)
        AddComboItems(Cb_TAValue, List_TAValue)
        AddComboItems(Cb_RTE, List_RTE_Door_Alarm)
        AddComboItems(Cb_RTEType, List_RTEType_DoorType_AlarmType)
        AddComboItems(Cb_DoorSensor, List_RTE_Door_Alarm)
        AddComboItems(Cb_DoorSensorType, List_RTEType_DoorType_AlarmType)
        AddComboItems(Cb_AlarmSensor, List_RTE_Door_Alarm)
        AddComboItems(Cb_AlarmSensorType, List_RTEType_DoorType_AlarmType)

        AddComboItems(Cb_VoiceInstruction, List_VoiceInstruction)
        AddComboItems(Cb_MenuTimeout, List_MenuTimeOut)
        AddComboItems(Cb_TimeDisplayPos, List_TimerDisplayPos)
        AddComboItems(Cb_WaitTime, List_WaitTime)
        AddComboItems(Cb_PopUpTime, List_PopUpTime)
        AddComboItems(Cb_BackLight, List_BackLightTimeout)
        AddComboItems(Cb_DateDisplay, List_DateDisplay)

        AddComboItems(Cb_F1, List_FunctionList)
        AddComboItems(Cb_F2, List_FunctionList)
        AddComboItems(Cb_F3, List_FunctionList)
        AddComboItems(Cb_F4, List_FunctionList)
        AddComboItems(Cb_F5, List_FunctionList)
    End Sub
    ''' <summary>
    ''' Calls each handler directly so the dependent text boxes match the current check state even
    ''' when no CheckedChanged event has fired, for example for a box that starts checked and is
    ''' never toggled.
    ''' </summary>
    Private Sub CheckEnabledCheckBoxes()
        Chb_InterPhoneUse_CheckedChanged(Chb_InterPhoneUse, New EventArgs)
        Chb_ServerEnable_CheckedChanged(Chb_ServerEnable, New EventArgs)
        Chb_DHCP_CheckedChanged(Chb_DHCP, New EventArgs)
    End Sub


    Private Sub Chb_InterPhoneUse_CheckedChanged(sender As Object, e As EventArgs) Handles Chb_InterPhoneUse.CheckedChanged
        Tb_InterPhoneIP.Enabled = Chb_InterPhoneUse.Checked
    End Sub
    Private Sub Chb_ServerEnable_CheckedChanged(sender As Object, e As EventArgs) Handles Chb_ServerEnable.CheckedChanged
        Tb_ServerAcceptableUri.Enabled = Chb_ServerEnable.Checked
        Tb_ServerCommuteUri.Enabled = Chb_ServerEnable.Checked
        Tb_ServerSyncUri.Enabled = Chb_ServerEnable.Checked
        Tb_ServerIP.Enabled = Chb_ServerEnable.Checked
        Tb_ServerPort.Enabled = Chb_ServerEnable.Checked
    End Sub
    Private Sub Chb_DHCP_CheckedChanged(sender As Object, e As EventArgs) Handles Chb_DHCP.CheckedChanged
        ' The logic is inverted here: checking DHCP disables the manual address, gateway and
        ' subnet fields, while the other two handlers enable their fields when checked.
        Tb_IPAddress.Enabled = Not Chb_DHCP.Checked
        Tb_Gateway.Enabled = Not Chb_DHCP.Checked
        Tb_Subnet.Enabled = Not Chb_DHCP.Checked
    End Sub


    Private Sub Bu_PushCrypt_Save_Click(sender As Object, e As EventArgs) Handles Bu_PushCrypt_Save.Click
        ' InputBox returns an empty string on cancel, and Trim strips outer spaces, so a cancelled
        ' or blank entry ends at the next line without a warning.
        Dim NewKey As String = InputBox($"Inserire la nuova Chiave di Crittografia Server{NL}{NL}Lunghezza consentita: 16 caratteri senza spazi").Trim
        If NewKey.Trim.Length = 0 Then Exit Sub
        ' After trimming, only inner spaces can remain; for example, a 16-character entry with a
        ' space in the middle, or a 15-character entry, shows the warning.
        If NewKey.Length <> 16 OrElse NewKey.Contains(" ") Then
            MessageBox.Show("La chiave deve essere lunga esattamente 16 caratteri, senza spazi", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Reads the value first and writes 3 only when it differs, so the device is not sent a
        ' redundant write.
        If CMI_Client.GetConfigInt("launcher.network.server.encrypt.method") <> 3 Then
            CMI_Client.SetConfigInt("launcher.network.server.encrypt.method", 3)
        End If
        ' If the save reports failure, the method returns silently with no message, and the method
        ' setting written above stays changed.
        If Not ConfigMan.SaveSingleConfig(NewKey, "ServerEncryptKey") Then Exit Sub
        MessageBox.Show("Nuova chiave inviata con successo al dispositivo", "Successo", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub
End Class
