Imports CModule
Imports CModule.Devices
Imports AlraTo.UMXClient
Imports System.Windows.Forms
Imports System.ServiceProcess
Imports System.Management

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDevice_CMI_Settings
    Inherits System.Windows.Forms.Form

    'Il componente Designer è richiesto da Windows Form Designer.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control field is declared WithEvents, so any method with a Handles clause naming the
    ''' field receives that control's events, and assigning a different control to the field moves
    ''' those handlers to it.
    ''' </summary>
    Friend WithEvents Lb_HeldOpenPeriodDesc As Label
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal kept between Minimum and Maximum, so storing it in an
    ''' integer setting needs an explicit conversion, and setting Value outside that range throws an
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents Nud_HeldOpenPeriod As NumericUpDown
    Friend WithEvents Lb_HeldOpenPeriod As Label
    ''' <summary>
    ''' A ComboBox reports SelectedIndex as -1 when no item is chosen, so code that turns the
    ''' selection into a setting has to handle that case before indexing anything with it.
    ''' </summary>
    Friend WithEvents Cb_DoorSensorType As ComboBox
    Friend WithEvents Lb_DoorSensorType As Label
    Friend WithEvents Cb_DoorSensor As ComboBox
    Friend WithEvents Lb_DoorSensor As Label
    Friend WithEvents Cb_RTEType As ComboBox
    Friend WithEvents Lb_RTEType As Label
    Friend WithEvents Lb_RTE As Label
    Friend WithEvents Cb_RTE As ComboBox
    Friend WithEvents Lb_DurationDesc As Label
    Friend WithEvents Nud_Duration As NumericUpDown
    Friend WithEvents Lb_Duration As Label
    ''' <summary>
    ''' The Interphone, Camera, Display, Auth, Mode and Server sections each declare a Save button
    ''' and a Revert button named after the section.
    ''' </summary>
    Friend WithEvents Gb_Interphone As GroupBox
    ''' <summary>
    ''' TextBox.Text is a plain string that the control does not check, so an address typed here may
    ''' be empty or malformed when it is read.
    ''' </summary>
    Friend WithEvents Tb_InterPhoneIP As TextBox
    Friend WithEvents Lb_InterPhoneUse As Label
    ''' <summary>
    ''' Checked is a Boolean, so it maps straight to an on/off setting with no conversion.
    ''' </summary>
    Friend WithEvents Chb_InterPhoneUse As CheckBox
    Friend WithEvents Bu_Interphone_Revert As Button
    Friend WithEvents Bu_Interphone_Save As Button
    Friend WithEvents Lb_InterPhoneIP As Label
    Friend WithEvents Gb_Camera As GroupBox
    Friend WithEvents Cb_PowerLine As ComboBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Bu_Camera_Revert As Button
    Friend WithEvents Bu_Camera_Save As Button
    Friend WithEvents Gb_Display As GroupBox
    Friend WithEvents Cb_DateDisplay As ComboBox
    Friend WithEvents Lb_DateDisplay As Label
    Friend WithEvents Cb_BackLight As ComboBox
    Friend WithEvents Lb_BackLight As Label
    Friend WithEvents Cb_PopUpTime As ComboBox
    Friend WithEvents Lb_PopUpTime As Label
    Friend WithEvents Cb_WaitTime As ComboBox
    Friend WithEvents Lb_WaitTime As Label
    Friend WithEvents Lb_TimeDisplayPos As Label
    Friend WithEvents Cb_TimeDisplayPos As ComboBox
    Friend WithEvents Chb_UseScreenSaver As CheckBox
    Friend WithEvents Lb_UseScreenSaver As Label
    Friend WithEvents Lb_MenuTimeout As Label
    Friend WithEvents Cb_MenuTimeout As ComboBox
    Friend WithEvents Chb_CentralTimer As CheckBox
    Friend WithEvents Lb_CentralTimer As Label
    Friend WithEvents Lb_VoiceInstruction As Label
    Friend WithEvents Cb_VoiceInstruction As ComboBox
    Friend WithEvents Bu_Display_Revert As Button
    Friend WithEvents Bu_Display_Save As Button
    Friend WithEvents Gb_Auth As GroupBox
    Friend WithEvents Cb_TAValue As ComboBox
    Friend WithEvents Lb_Value As Label
    Friend WithEvents Cb_TAMode As ComboBox
    Friend WithEvents Lb_TAMode As Label
    Friend WithEvents Lb_OrderInManuelMode As Label
    Friend WithEvents Cb_OrderInManuelMode As ComboBox
    Friend WithEvents Chb_UsaTA As CheckBox
    Friend WithEvents Lb_UseTA As Label
    Friend WithEvents Lb_CombinationMode As Label
    Friend WithEvents Cb_CombinationMode As ComboBox
    Friend WithEvents Lb_StartMode As Label
    Friend WithEvents Cb_StartMode As ComboBox
    Friend WithEvents Bu_Auth_Revert As Button
    Friend WithEvents Bu_Auth_Save As Button
    ''' <summary>
    ''' The five function-key rows F1 to F5 share one pattern: a name label, a ComboBox, a TextBox
    ''' and a second label with a C suffix, so code can handle the rows alike by their number.
    ''' </summary>
    Friend WithEvents Lb_F5C As Label
    Friend WithEvents Cb_F5 As ComboBox
    Friend WithEvents Tb_F5 As TextBox
    Friend WithEvents Lb_F5 As Label
    Friend WithEvents Lb_F4C As Label
    Friend WithEvents Cb_F4 As ComboBox
    Friend WithEvents Tb_F4 As TextBox
    Friend WithEvents Lb_F4 As Label
    Friend WithEvents Lb_F3C As Label
    Friend WithEvents Cb_F3 As ComboBox
    Friend WithEvents Tb_F3 As TextBox
    Friend WithEvents Lb_F3 As Label
    Friend WithEvents Lb_F2C As Label
    Friend WithEvents Cb_F2 As ComboBox
    Friend WithEvents Tb_F2 As TextBox
    Friend WithEvents Lb_F2 As Label
    Friend WithEvents Lb_F1C As Label
    Friend WithEvents Cb_F1 As ComboBox
    Friend WithEvents Tb_F1 As TextBox
    Friend WithEvents Lb_F1 As Label
    Friend WithEvents Lb_FaceImageLog As Label
    Friend WithEvents Gb_Group As GroupBox
    Friend WithEvents Lb_IndividualAuth As Label
    Friend WithEvents Bu_Mode_Revert As Button
    Friend WithEvents Bu_Mode_Save As Button
    Friend WithEvents Cb_WiegandOutputType As ComboBox
    Friend WithEvents Lb_WiegandOutputType As Label
    Friend WithEvents Chb_ContRecog As CheckBox
    Friend WithEvents Lb_ContRecog As Label
    Friend WithEvents Chb_FaceImageLog As CheckBox
    Friend WithEvents Cb_MatchTimeout As ComboBox
    Friend WithEvents Lb_MatchTimeout As Label
    Friend WithEvents Chb_DualAuth As CheckBox
    Friend WithEvents Lb_DualAuth As Label
    Friend WithEvents Chb_IndividualAuth As CheckBox
    ''' <summary>
    ''' TC_Main holds four TabPage fields; only the selected page is shown, but controls on the
    ''' other pages still exist and keep their values while hidden.
    ''' </summary>
    Friend WithEvents TC_Main As TabControl
    Friend WithEvents Tp_Device As TabPage
    Friend WithEvents Tp_Auth As TabPage
    Friend WithEvents Tp_Relay As TabPage
    Friend WithEvents Tp_Display As TabPage
    Friend WithEvents Gb_Server As GroupBox
    Friend WithEvents Lb_ServerAcceptableUri As Label
    Friend WithEvents Tb_ServerAcceptableUri As TextBox
    Friend WithEvents Lb_ServerSyncUri As Label
    Friend WithEvents Tb_ServerSyncUri As TextBox
    Friend WithEvents Lb_ServerCommuteUri As Label
    Friend WithEvents Tb_ServerCommuteUri As TextBox
    Friend WithEvents Chb_ServerEnable As CheckBox
    Friend WithEvents Lb_ServerPort As Label
    Friend WithEvents Lb_ServerIP As Label
    ''' <summary>
    ''' The port is held as text, so turning it into a number needs a parse that can fail on empty
    ''' or non-digit input.
    ''' </summary>
    Friend WithEvents Tb_ServerPort As TextBox
    Friend WithEvents Tb_ServerIP As TextBox
    Friend WithEvents Bu_Server_Revert As Button
    Friend WithEvents Bu_Server_Save As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents Lb_SyncTime As Label
    ''' <summary>
    ''' The PushCrypt group declares a Save button and no Revert button.
    ''' </summary>
    Friend WithEvents Gb_PushCrypt As GroupBox
    Friend WithEvents Bu_PushCrypt_Save As Button
    ''' <summary>
    ''' NUD_SyncTime uses an upper-case prefix, unlike the Nud_ fields, so a case-sensitive text
    ''' search for Nud_ misses it, although VB identifiers themselves ignore case.
    ''' </summary>
    Friend WithEvents NUD_SyncTime As NumericUpDown

    ''' <summary>
    ''' Friend lets other code in the same assembly assign the TS_Device this form works on; the
    ''' field holds Nothing until that assignment happens.
    ''' </summary>
    Friend device As TS_Device
    ''' <summary>
    ''' Shadows hides the inherited read-only Control.ParentForm for code that sees this type. The
    ''' same object read through a Form or Control reference still returns the base property,
    ''' meaning the containing form, not this frmDevice field.
    ''' </summary>
    Public Shadows ParentForm As frmDevice
End Class
