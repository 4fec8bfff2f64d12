' Declares the field half of a designer-generated Windows Forms form: controls exposed with
' WithEvents, Crystal Reports viewer and document fields, background thread, timer and task
' fields, and a user32 SendMessage import for sending string messages to window handles.
Imports System.Drawing
Imports System.Threading.Tasks
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports tscore
Imports System.Drawing.Drawing2D
Imports System.Threading
Imports System.ComponentModel
Imports galnoTo.tscore.Headquarter

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmUserDept
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods in this class attach to these controls through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents Nud_RoundIn As NumericUpDown
    Friend WithEvents Label44 As Label
    Friend WithEvents Cb_Regole_RoundIn As ComboBox
    Friend WithEvents Label45 As Label
    Friend WithEvents Label53 As Label
    Friend WithEvents La_RoundOvertime_hint As Label
    Friend WithEvents La_RoundTotal_hint As Label
    Friend WithEvents La_RoundOut_hint As Label
    Friend WithEvents La_RoundIn_hint As Label
    Friend WithEvents txUser_qualifica As TextBox
    Friend WithEvents Label47 As Label
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents Panel13 As Panel
    Friend WithEvents Bu_Abs_prev As Button
    Friend WithEvents La_abs_year As Label
    Friend WithEvents Bu_Abs_next As Button
    Friend WithEvents Cb_user_abs_heritage As CheckBox
    Friend WithEvents Bu_serialize_report As Button

    Public SEL As IUserDept

    'Reports
    Dim cm_plan As ContextMenuStrip
    Dim crv As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Dim Rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument
    Dim thPresenze As System.Threading.Thread
    ''' <summary>
    ''' A System.Threading.Timer runs its callback on a thread-pool thread, so any control it
    ''' touches must be reached through Invoke.
    ''' </summary>
    Dim thTimedPresenze As Threading.Timer

    Dim command_panel_for_lw As Panel

    Dim FLP_RptOptions As FlowLayoutPanel
    Dim Cb_ShowRecordDevice As CheckBox
    Dim Cb_ShowRecordRealValues As CheckBox

    Dim Cb_rptApriPorta_UseIn As CheckBox
    Dim Cb_rptApriPorta_UseOut As CheckBox

    Dim PopUpCalendarInfo As Form
    Dim t_ubio As Task

    'Calendari

    Private CalendarPopUpFlp As FlowLayoutPanel
    Private LastHoverItem As SpecialArgs
    Private FrmUserDeptDepartmentTree As DepartmentTree
    ''' <summary>
    ''' Task fields stay Nothing until assigned, so they need a null check before Wait or Status is
    ''' read.
    ''' </summary>
    Private PopulateTreeViewTask As Threading.Tasks.Task

    Private BallRefreshTask As Task

    Private LastButtonClicked As EnumLastButtonClicked
    ''' <summary>
    ''' A Private event can only be raised and subscribed to from inside this class.
    ''' </summary>
    Private Event ThreadFinished As OnThreadFinishedEventHandler
    Private LastReportSource As DataSet
    ''' <summary>
    ''' Date fields start as Date.MinValue until assigned.
    ''' </summary>
    Private LastPeriod As Date
    Private LastPeriodEnd As Date

    ''' <summary>
    ''' With Auto and LPWStr, the string is passed as a UTF-16 pointer, which matches the wide
    ''' SendMessage entry point that Unicode platforms resolve.
    ''' </summary>
    Private Declare Auto Function SendMessage Lib "user32.dll" Alias "SendMessage" (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)> ByVal lParam As String) As Integer
End Class
