' Connects the CMI device settings form to its configuration object and guards its save buttons.
' AssignBindings ties each input control to a ConfigMan property by name. GetAllCMISettings later
' reuses those binding names to fetch each value through ConfigMan.GetSingleConfig, store it on
' ConfigMan by reflection and push it back into the control, so the bindings must exist before it
' runs. AssignCommonEvents starts each group's buttons disabled, routes them to SaveCMISettings or
' CancelChanges, and re-enables them when an input in the group changes. The per-section save
' checks validate IP fields and report their outcome only through the CancelSave and
' DisconnectDevice flags.
Imports galnoTo.GetClass
Imports System.Web
Imports System.ServiceProcess
Imports tscore.mdlComune
Imports System.Management
Imports galnoTo.SetClass
Imports System.Net
Imports CMI

Partial Public Class frmDevice_CMI_Settings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each data member string here is later read back verbatim by GetAllCMISettings and passed to
    ''' GetType.GetProperty, which matches case-sensitively. Names such as "start" or "f1Key" must
    ''' therefore match ConfigMan's property spelling exactly, even though the binding itself would
    ''' tolerate a case difference.
    ''' </summary>
    Private Sub AssignBindings()

        ' Formatting is off and the update mode is OnPropertyChanged, so a change in the control
        ' is written to ConfigMan at once rather than on validation. ComboBoxes bind
        ' SelectedValue, which only maps to property values when the combo has a value member to
        ' select by.
        Me.Cb_PowerLine.DataBindings.Add("SelectedValue", ConfigMan, "PowerLineFreq", False, DataSourceUpdateMode.OnPropertyChanged)
        ' NumericUpDown bindings use Value, so the ConfigMan property must hold a number the
        ' control's Minimum and Maximum allow.
        Me.Nud_SpeakerVoulme.DataBindings.Add("Value", ConfigMan, "DevVolume", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Nud_MicrophoneVolume.DataBindings.Add("Value", ConfigMan, "MicVolume", False, DataSourceUpdateMode.OnPropertyChanged)

        Me.Chb_IndividualAuth.DataBindings.Add("Checked", ConfigMan, "IndividualMode", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Chb_DualAuth.DataBindings.Add("Checked", ConfigMan, "DualAuth", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Cb_MatchTimeout.DataBindings.Add("SelectedValue", ConfigMan, "MatchTimeOut", False, DataSourceUpdateMode.OnPropertyChanged)

        '------Verification
        'Basic
        Me.Chb_FaceImageLog.DataBindings.Add("Checked", ConfigMan, "FaceImageLog", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Chb_ContRecog.DataBindings.Add("Checked", ConfigMan, "ContRecog", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Cb_WiegandOutputType.DataBindings.Add("SelectedValue", ConfigMan, "OutPutType", False, DataSourceUpdateMode.OnPropertyChanged)
        ' interphone
        Me.Tb_InterPhoneIP.DataBindings.Add("Text", ConfigMan, "InterphoneIP", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Chb_InterPhoneUse.DataBindings.Add("Checked", ConfigMan, "InterphoneUse", False, DataSourceUpdateMode.OnPropertyChanged)
        'Server
        Me.Chb_DHCP.DataBindings.Add("Checked", ConfigMan, "Dhcp", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Tb_Gateway.DataBindings.Add("Text", ConfigMan, "Gateway", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Tb_IPAddress.DataBindings.Add("Text", ConfigMan, "IPAddress", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Tb_Subnet.DataBindings.Add("Text", ConfigMan, "Subnet", False, DataSourceUpdateMode.OnPropertyChanged)
        'ip server
        Me.Chb_ServerEnable.DataBindings.Add("Checked", ConfigMan, "ServerUse", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Tb_ServerIP.DataBindings.Add("Text", ConfigMan, "ServerIP", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Tb_ServerPort.DataBindings.Add("Text", ConfigMan, "ServerPort", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Tb_ServerSyncUri.DataBindings.Add("Text", ConfigMan, "ServerSyncUri", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Tb_ServerCommuteUri.DataBindings.Add("Text", ConfigMan, "ServerCommuteUri", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Tb_ServerAcceptableUri.DataBindings.Add("Text", ConfigMan, "ServerAcceptableUri", False, DataSourceUpdateMode.OnPropertyChanged)
        ' Sync time
        Me.NUD_SyncTime.DataBindings.Add("Value", ConfigMan, "ServerSyncTime", False, DataSourceUpdateMode.OnPropertyChanged)
        '-- Time&Attendance
        ' Setting
        Me.Cb_StartMode.DataBindings.Add("SelectedValue", ConfigMan, "start", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Cb_CombinationMode.DataBindings.Add("SelectedValue", ConfigMan, "CombinationMode", False, DataSourceUpdateMode.OnPropertyChanged)

        Me.Chb_UsaTA.DataBindings.Add("Checked", ConfigMan, "EnableTA", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Cb_OrderInManuelMode.DataBindings.Add("SelectedValue", ConfigMan, "ManuelTA", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Cb_TAMode.DataBindings.Add("SelectedValue", ConfigMan, "TAMode", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Cb_TAValue.DataBindings.Add("SelectedValue", ConfigMan, "ValueTA", False, DataSourceUpdateMode.OnPropertyChanged)
        ' Biometrics
        Me.Cb_BioSecLevel.DataBindings.Add("SelectedValue", ConfigMan, "SecurityLevel", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Cb_IrisArea.DataBindings.Add("SelectedValue", ConfigMan, "IrisArea", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Cb_FAR.DataBindings.Add("SelectedValue", ConfigMan, "FalseAcceptRate", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Nud_MinDistance.DataBindings.Add("Value", ConfigMan, "MinDistance", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Chb_FastRecog.DataBindings.Add("Checked", ConfigMan, "FastRecogRate", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Chb_RecogAllowEye.DataBindings.Add("Checked", ConfigMan, "RecogEitherEye", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Chb_EnrollAllowEye.DataBindings.Add("Checked", ConfigMan, "EnrollEitherEye", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Chb_FakeFace.DataBindings.Add("Checked", ConfigMan, "FakeFace", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Chb_ColorCorrect.DataBindings.Add("Checked", ConfigMan, "FaceColorCorrect", False, DataSourceUpdateMode.OnPropertyChanged)
        '----------------------Output
        ' Control Relay

        Me.Cb_Relay.DataBindings.Add("SelectedValue", ConfigMan, "DoorRelay", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Tb_RelayID.DataBindings.Add("Text", ConfigMan, "DoorRelayID", False, DataSourceUpdateMode.OnPropertyChanged)
        'Relay Current
        Me.Cb_DrivenBy.DataBindings.Add("SelectedValue", ConfigMan, "RelayDrivenEvent", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Nud_Duration.DataBindings.Add("Value", ConfigMan, "RelayDuration", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Cb_RTE.DataBindings.Add("SelectedValue", ConfigMan, "RelayRTE", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Cb_RTEType.DataBindings.Add("SelectedValue", ConfigMan, "RelayRTEType", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Cb_DoorSensor.DataBindings.Add("SelectedValue", ConfigMan, "RelayDoorSensor", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Cb_DoorSensorType.DataBindings.Add("SelectedValue", ConfigMan, "RelayDoorSensorType", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Nud_HeldOpenPeriod.DataBindings.Add("Value", ConfigMan, "RelayHeldOpenDuration", False, DataSourceUpdateMode.OnPropertyChanged)

        'Allarm
        Me.Cb_AlarmSensor.DataBindings.Add("SelectedValue", ConfigMan, "AlarmSensor", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Cb_AlarmSensorType.DataBindings.Add("SelectedValue", ConfigMan, "AlarmSensorType", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Chb_TamperUse.DataBindings.Add("Checked", ConfigMan, "Tamper", False, DataSourceUpdateMode.OnPropertyChanged)


        '-----Interface
        'Led
        Me.Cb_VoiceInstruction.DataBindings.Add("SelectedValue", ConfigMan, "VoiceInstruction", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Chb_CentralTimer.DataBindings.Add("Checked", ConfigMan, "CentralTimeDisplay", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Chb_UseScreenSaver.DataBindings.Add("Checked", ConfigMan, "ScreenSaver", False, DataSourceUpdateMode.OnPropertyChanged)

        'Time and display
        Me.Cb_MenuTimeout.DataBindings.Add("SelectedValue", ConfigMan, "MenuTimeOut", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Cb_TimeDisplayPos.DataBindings.Add("SelectedValue", ConfigMan, "TimeDisplayPos", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Cb_WaitTime.DataBindings.Add("SelectedValue", ConfigMan, "WaitTime", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Cb_PopUpTime.DataBindings.Add("SelectedValue", ConfigMan, "PopUpTime", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Cb_BackLight.DataBindings.Add("SelectedValue", ConfigMan, "BackLightTimeout", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Cb_DateDisplay.DataBindings.Add("SelectedValue", ConfigMan, "DateDisplayed", False, DataSourceUpdateMode.OnPropertyChanged)

        'Basic message
        Me.Cb_F1.DataBindings.Add("SelectedValue", ConfigMan, "f1Key", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Cb_F2.DataBindings.Add("SelectedValue", ConfigMan, "f2Key", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Cb_F3.DataBindings.Add("SelectedValue", ConfigMan, "f3Key", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Cb_F4.DataBindings.Add("SelectedValue", ConfigMan, "f4Key", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Cb_F5.DataBindings.Add("SelectedValue", ConfigMan, "f5Key", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Tb_F1.DataBindings.Add("Text", ConfigMan, "f1Message", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Tb_F2.DataBindings.Add("Text", ConfigMan, "f2Message", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Tb_F3.DataBindings.Add("Text", ConfigMan, "f3Message", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Tb_F4.DataBindings.Add("Text", ConfigMan, "f4Message", False, DataSourceUpdateMode.OnPropertyChanged)
        Me.Tb_F5.DataBindings.Add("Text", ConfigMan, "f5Message", False, DataSourceUpdateMode.OnPropertyChanged)
        '---- Iot

        Me.Chb_MotionDetectUse.DataBindings.Add("Checked", ConfigMan, "MotionDetectUse")
        ' These last bindings use the three-argument overload, which leaves formatting off but
        ' falls back to the default OnValidation update mode. Their controls write to ConfigMan
        ' only when they are validated, not on each change like the ones above.
        Me.Nud_MotionDetectionWait.DataBindings.Add("Value", ConfigMan, "MotionDetectWait")

        '-------Cie
        Me.Nud_EnrollNotice.DataBindings.Add("Value", ConfigMan, "EnrollNoticeTimeOut")

        Me.Cb_UserPosInterface.DataBindings.Add("SelectedValue", ConfigMan, "UserPosInterface")

    End Sub
    ''' <summary>
    ''' Only group boxes that sit directly on a tab page and are enabled at call time are processed.
    ''' A group enabled later gets no button or change handlers. Calling this twice would attach
    ''' every handler twice.
    ''' </summary>
    Private Sub AssignCommonEvents()
        For Each tP As TabPage In TC_Main.TabPages
            For Each GB As GroupBox In (From G As GroupBox In tP.Controls.OfType(Of GroupBox) Where G.Enabled)
                Dim skip As Boolean = False
                ' A group matching any entry in ExcludedControls by Equals is left entirely
                ' untouched: its buttons keep their state and handlers, and its inputs do not
                ' enable anything.
                For Each ec In ExcludedControls
                    If GB.Equals(ec) Then
                        skip = True
                        Exit For
                    End If
                Next

                If skip = False Then
                    ' The exact-type test below also drops classes derived from Button, so only
                    ' plain Buttons are disabled and wired.
                    Dim a As IEnumerable(Of Control) = GB.Controls.OfType(Of Button)
                    For Each c As Control In a
                        If c.GetType = GetType(Button) Then
                            Dim cB As Button = c
                            ' Buttons start disabled so a group can only be saved or cancelled
                            ' after one of its inputs has changed.
                            cB.Enabled = False
                            ' The choice is made on the visible caption: a button captioned
                            ' exactly "Salva" saves, and every other plain button in the group,
                            ' whatever its caption, cancels.
                            If cB.Text = "Salva" Then
                                AddHandler cB.Click, AddressOf SaveCMISettings
                            Else
                                AddHandler cB.Click, AddressOf CancelChanges
                            End If
                        End If
                    Next

                    ' Only direct children are scanned, so each handler's sender has the group box
                    ' as Parent. The exact GetType comparisons mean subclasses of these control
                    ' types get no change handler.
                    For Each c As Control In GB.Controls
                        If Not (c.GetType = GetType(Button) Or c.GetType = GetType(Label)) Then
                            If c.GetType = GetType(CheckBox) Then
                                Dim Cb As CheckBox = c
                                ' Any change re-enables every button in the same group, both save
                                ' and cancel. This includes programmatic changes, such as a value
                                ' pushed into the control by its binding.
                                AddHandler Cb.CheckedChanged, Sub(o As Object, e As EventArgs)
                                                                  Dim cHB As Control = o
                                                                  For Each cbb As Button In cHB.Parent.Controls.OfType(Of Button)
                                                                      cbb.Enabled = True
                                                                  Next
                                                              End Sub
                            ElseIf c.GetType = GetType(DateTimePicker) Then
                                Dim DtP As DateTimePicker = c
                                AddHandler DtP.ValueChanged, Sub(o As Object, e As EventArgs)
                                                                 Dim cHB As Control = o
                                                                 For Each cbb As Button In cHB.Parent.Controls.OfType(Of Button)
                                                                     cbb.Enabled = True
                                                                 Next
                                                             End Sub
                            ElseIf c.GetType = GetType(ComboBox) Then
                                Dim cB As ComboBox = c
                                AddHandler cB.SelectedValueChanged, Sub(o As Object, e As EventArgs)
                                                                        Dim cHB As Control = o
                                                                        For Each cbb As Button In cHB.Parent.Controls.OfType(Of Button)
                                                                            cbb.Enabled = True
                                                                        Next
                                                                    End Sub
                            ElseIf c.GetType = GetType(TextBox) Then
                                Dim Tb As TextBox = c
                                AddHandler Tb.TextChanged, Sub(o As Object, e As EventArgs)
                                                               Dim cHB As Control = o
                                                               For Each cbb As Button In cHB.Parent.Controls.OfType(Of Button)
                                                                   cbb.Enabled = True
                                                               Next
                                                           End Sub
                            ElseIf c.GetType = GetType(NumericUpDown) Then
                                Dim nud As NumericUpDown = c
                                ' NumericUpDown is watched through TextChanged, which fires as the
                                ' user types as well as when Value changes.
                                AddHandler nud.TextChanged, Sub(o As Object, e As EventArgs)
                                                                Dim cHB As Control = o
                                                                For Each cbb As Button In cHB.Parent.Controls.OfType(Of Button)
                                                                    cbb.Enabled = True
                                                                Next
                                                            End Sub
                            End If
                        End If
                    Next
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Shows a function key's message box only when its combo's selected value equals 5 and hides
    ''' it for any other value. The sender identifies which of the five Cb_F/Tb_F pairs to update,
    ''' and a sender matching none of them changes nothing.
    ''' </summary>
    Private Sub CbF_SelectedValueChanged(sender As Object, e As EventArgs)
        Dim cB As ComboBox = sender
        ' The comparison is made on the Object SelectedValue, so it depends on late-bound equality
        ' with the integer 5.
        Dim AAA As Boolean = cB.SelectedValue = 5

        If cB Is Cb_F1 Then
            Tb_F1.Visible = AAA
        ElseIf cB Is Cb_F2 Then
            Tb_F2.Visible = AAA
        ElseIf cB Is Cb_F3 Then
            Tb_F3.Visible = AAA
        ElseIf cB Is Cb_F4 Then
            Tb_F4.Visible = AAA
        ElseIf cB Is Cb_F5 Then
            Tb_F5.Visible = AAA
        End If

    End Sub

#Region " Save"

    ''' <summary>
    ''' CancelSave is set first so that any failed check leaves the save cancelled. The three
    ''' addresses are tested in order, and the first invalid one stops the chain after TestIP has
    ''' focused it and shown its message. Only when all three pass and the user does not press
    ''' Cancel on the warning are DisconnectDevice raised and CancelSave cleared.
    ''' </summary>
    Private Sub Bu_Network_Save_Click(sender As Object, e As EventArgs)
        CancelSave = True
        If TestIP(Tb_IPAddress) Then
            If TestIP(Tb_Subnet) Then
                If TestIP(Tb_Gateway) Then
                    ' The warning is shown only after validation succeeds, so invalid input never
                    ' reaches the confirmation. Any result other than Cancel counts as approval.
                    If MessageBox.Show(String.Format("Cambiando i paramerti di rete del dispostivo {0} disconetterà timestudio dal dispostivo", NL), "Confirma", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) <> DialogResult.Cancel Then
                        DisconnectDevice = True
                        CancelSave = False
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern with a single field: CancelSave stays True unless the server IP passes TestIP.
    ''' </summary>
    Private Sub Bu_Server_Save_Click(sender As Object, e As EventArgs)
        CancelSave = True
        If TestIP(Tb_ServerIP) Then
            CancelSave = False
        End If
    End Sub
    ''' <summary>
    ''' Same single-field pattern for the interphone IP.
    ''' </summary>
    Private Sub Bu_Interphone_Save_Click(sender As Object, e As EventArgs)
        CancelSave = True
        If TestIP(Tb_InterPhoneIP) Then
            CancelSave = False
        End If
    End Sub
    Private Function TestIP(ByRef Tb As TextBox) As Boolean

        Dim RealIp As System.Net.IPAddress = Nothing
        If System.Net.IPAddress.TryParse(Tb.Text, RealIp) AndAlso (RealIp.AddressFamily <> System.Net.Sockets.AddressFamily.InterNetwork OrElse Tb.Text.Split("."c).Length = 4) Then
            Return True
        Else
            ' Focus moves to the offending box before the message, so the user lands on the field
            ' to correct once the dialog closes.
            Tb.Focus()
            MessageBox.Show("indirizzo ip non e valido!")
            Return False
        End If
    End Function

    ''' <summary>
    ''' Lets through only digits, control keys such as Backspace, and the dot; every other key is
    ''' swallowed. This blocks typing IPv6 colons into boxes using this handler. Pasted text
    ''' bypasses key filtering, so TestIP is still the check applied at save time.
    ''' </summary>
    Private Sub Tb_IP_KeyPress(sender As Object, e As KeyPressEventArgs)
        If Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Reloads every bound input from the configuration source, using the same enabled-group filter
    ''' as AssignCommonEvents. Each non-Button, non-Label control in those groups must already carry
    ''' at least one binding, since DataBindings(0) is read unconditionally.
    ''' </summary>
    Private Sub GetAllCMISettings()
        For Each Tp As TabPage In Me.TC_Main.TabPages
            For Each Gb As GroupBox In (From G As GroupBox In Tp.Controls.OfType(Of GroupBox) Where G.Enabled)
                For Each c As Control In Gb.Controls
                    If Not (c.GetType = GetType(Button) Or c.GetType = GetType(Label)) Then

                        ' The first binding's data member, as written in AssignBindings, is the
                        ' name used both as the ConfigMan property and as the key for
                        ' GetSingleConfig.
                        Dim PN As String = c.DataBindings(0).BindingMemberInfo.BindingField

                        ' GetProperty returns Nothing when no public property has exactly this
                        ' name, and SetValue then fails. The value returned by GetSingleConfig
                        ' must be assignable to the property's type. Writing the property first
                        ' and then reading the binding keeps ConfigMan and the control in step.
                        ConfigMan.GetType.GetProperty(PN).SetValue(ConfigMan, ConfigMan.GetSingleConfig(PN), Nothing)
                        ' Mono's bindings do not follow PropertyChanged: the control takes the value read here.
                        c.DataBindings(0).ReadValue()
                    End If
                Next
            Next
        Next
    End Sub


End Class
