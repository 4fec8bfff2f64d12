' Holds the state shared across this partial class, covering window dragging, a date range,
' selection tracking and close and validation flags, and exposes PropertyChanged for bound
' listeners.
Imports System.ComponentModel
Imports Newtonsoft.Json
Imports OfficeOpenXml

Partial Public Class FrmSmartExport
    Implements INotifyPropertyChanged

#Region "window managemnent"
    Private drag As Boolean
    Private mousex As Integer
    Private mousey As Integer
    Private MainTabControl As TabControl
#End Region

#Region "simulated properties"
    Private PanelHeightPercent As Double
    Friend ID_UserDept As Integer
    Friend Type_UserDept As tscore.UserDeptType
    Private LastSelectedTabUpperIndex As Integer
    Private LastSelectedTabUpperName As String

#End Region


    ''' <summary>
    ''' Date is a value type, so both dates read as Date.MinValue until assigned.
    ''' </summary>
    Private _DateStart As Date
    Private _DateEnd As Date
    Private _LastSelectedObject As tscore.SE_Object
    Private _Looping As Boolean
    Private SmartExport As tscore.SmartExportManager
    ''' <summary>
    ''' Listeners subscribe here and receive the sender with the changed property's name.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
#Region "TRACK"
    Private LastSelectedNode As TreeNode
    Private GetLast As Boolean
    Private LastConditionalViewer As ConditionalViewer
    Private LastArithmaticViewer As ArithmeticViewer
#End Region


    Private close_request As Boolean

    Private ckValidated As Boolean
End Class
