' Declares the control and state fields of a partial Windows Forms window, builds its controls in
' the constructor through InitializeComponent, and releases the designer's component container
' when the form is disposed.
Imports CModule.Devices
Imports CModule.LanneVex
Imports MySql.Data.MySqlClient
Imports tscore
Imports TimeStudio.mdlTimeStudio
Imports TimeStudio.My.Resources

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDevices
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods attach to these controls with Handles clauses, and each
    ''' field stays Nothing until InitializeComponent assigns it.
    ''' </summary>
    Friend WithEvents dbg_smartsync_start_forced As Button
    Friend WithEvents Bu_DeleteDevice As Button
    Friend WithEvents Bu_Area_Save As Button
    Friend WithEvents Bu_Area_Undo As Button
    Friend WithEvents pictBG_LogoiA As PictureBox
    Friend WithEvents CB_Device_Area As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents FLP_Area_Selected As FlowLayoutPanel
    Friend WithEvents LA_Area_Name As Label
    Friend WithEvents TB_Area_Name As TextBox
    Friend WithEvents LA_Area_Parent As Label
    Friend WithEvents CB_Area_Parent As ComboBox
    Friend WithEvents tp_association As TabPage
    Friend WithEvents Tv_AreaUserDepartments As InheritanceTreeView
    Friend WithEvents Bu_Assoc_Save As Button
    Friend WithEvents Bu_Assoc_Undo As Button
    Friend WithEvents la_assoc_sel_name As Label
    Friend WithEvents rb_assoc_exclude As RadioButton
    Friend WithEvents rb_assoc_include As RadioButton
    Friend WithEvents rb_assoc_auto As RadioButton
    Friend WithEvents flp_assoc_sel As FlowLayoutPanel
    Friend WithEvents pb_assoc_sel_icon As PictureBox
    Friend WithEvents pa_assoc_sel_options As Panel
    Friend WithEvents la_assoc_sel_state As Label

    Friend Delay As Integer = 250
    Friend forceDrawDevices As Boolean = True
    ''' <summary>
    ''' The worker and positioner are created by field initializers, which run for each new form
    ''' before the constructor body calls InitializeComponent.
    ''' </summary>
    Friend BGRefresh As New System.ComponentModel.BackgroundWorker
    Friend ControlHandler As New mdlData.ControlPositioner
    Friend RestOfWorkCode As String = ""

    Private initialized As Boolean = False
    Private devList As List(Of IA_Device)
    Private ATree As AreaTree

    Private ImgTerminali As ImageList
    Private SEL As IAreaTreeObject

    ''' <summary>
    ''' Codice dell'area selezionata o caricata nel tab delle associazioni
    ''' </summary>
    Public Selected_Area As AreaTreeObject

    Private tv_userdept_firstload As Boolean = True

    ''' <summary>
    ''' InitializeComponent must run first, so that the control fields exist before any other code
    ''' touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form's Dispose still runs even if disposing the
        ' container throws.
        Try
            ' The container is released only on an explicit Dispose call rather than from
            ' finalization, and only if the designer created one.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
