' Loads the CMI settings form and attaches its form-specific events. On load it hides frmDevice1,
' fills the combos, binds and reads the settings, then runs the F-combo handler once for each
' combo before attaching any events. Closing the form makes frmDevice1 visible again.
Imports AlraToADMS.model
Imports AlraTo.Client
Imports galnoTo.mdlCommon

Partial Public Class frmDevice_CMI_Settings
    Inherits System.Windows.Forms.Form

    Private Sub frmDevice_CMI_Settings_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ExcludedControls.Add(Gb_PushCrypt)

        frmDevice1.Visible = False

        LoadCombos()

        AssignBindings()
        GetAllCMISettings()
        CheckEnabledCheckBoxes()

        ' Each tab is selected once before the form is shown, and Tp_Device is selected last, so
        ' it is the tab the user sees first.
        TC_Main.SelectedTab = Tp_Relay
        TC_Main.SelectedTab = Tp_Display
        TC_Main.SelectedTab = Tp_Auth
        TC_Main.SelectedTab = Tp_Device

        ' The handler is called directly because AssignBespokeEvents attaches it only later. These
        ' calls apply the values that were loaded into each F combo.
        CbF_SelectedValueChanged(Cb_F1, New EventArgs)
        CbF_SelectedValueChanged(Cb_F2, New EventArgs)
        CbF_SelectedValueChanged(Cb_F3, New EventArgs)
        CbF_SelectedValueChanged(Cb_F4, New EventArgs)
        CbF_SelectedValueChanged(Cb_F5, New EventArgs)


        AssignBespokeEvents()
        AssignCommonEvents()

        ' Bu_Network_Save now has two Click handlers. .NET runs them in the order they were added,
        ' so Bu_Network_Save_Click runs before this DisconnectDevice check.
        AddHandler Bu_Network_Save.Click,
            Sub(s, e2)
                If DisconnectDevice Then
                    Close()
                    ParentForm.Close()
                End If
            End Sub

    End Sub

    Private Sub frmDevice_CMI_Settings_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        frmDevice1.Visible = True
    End Sub

    Private Sub AssignBespokeEvents()
        AddHandler Bu_Server_Save.Click, AddressOf Bu_Server_Save_Click
        AddHandler Bu_Network_Save.Click, AddressOf Bu_Network_Save_Click
        AddHandler Bu_Interphone_Save.Click, AddressOf Bu_Interphone_Save_Click

        AddHandler Tb_IPAddress.KeyPress, AddressOf Tb_IP_KeyPress
        AddHandler Tb_Gateway.KeyPress, AddressOf Tb_IP_KeyPress
        AddHandler Tb_Subnet.KeyPress, AddressOf Tb_IP_KeyPress
        AddHandler Tb_InterPhoneIP.KeyPress, AddressOf Tb_IP_KeyPress
        AddHandler Tb_ServerIP.KeyPress, AddressOf Tb_IP_KeyPress

        AddHandler Cb_F1.SelectedValueChanged, AddressOf CbF_SelectedValueChanged
        AddHandler Cb_F2.SelectedValueChanged, AddressOf CbF_SelectedValueChanged
        AddHandler Cb_F3.SelectedValueChanged, AddressOf CbF_SelectedValueChanged
        AddHandler Cb_F4.SelectedValueChanged, AddressOf CbF_SelectedValueChanged
        AddHandler Cb_F5.SelectedValueChanged, AddressOf CbF_SelectedValueChanged
    End Sub

End Class
