' Holds the designer-created controls of the UC_TimeSegment user control as Friend WithEvents
' fields, plus one private TS_TimeSegment_Day reference that any code in the partial class can
' share.
Imports tscore
Imports ToolKit

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class UC_TimeSegment
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents means that assigning a new control instance to one of these fields moves any
    ''' Handles-clause handlers onto that instance.
    ''' </summary>
    Friend WithEvents La_Servizio_MaxDurata As Label
    Friend WithEvents Panel8 As Panel
    Friend WithEvents TSB_Lun_MaxDurata As TimeSpanBox
    Friend WithEvents TP_Rules_Week As TabPage
    Friend WithEvents Label24 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Pa_Azioni As Panel
    Friend WithEvents Bu_Dom_Azione As Button
    Friend WithEvents Bu_Sab_Azione As Button
    Friend WithEvents Bu_Ven_Azione As Button
    Friend WithEvents Bu_Gio_Azione As Button
    Friend WithEvents Bu_Mer_Azione As Button
    Friend WithEvents Bu_Mar_Azione As Button
    Friend WithEvents Bu_Lun_Azione As Button
    Friend WithEvents TT_Azioni As ToolTip
    Friend WithEvents Label25 As Label
    Friend WithEvents NUD_fliprange As NumericUpDown
    Friend WithEvents Pa_precision_fliprange As Panel

#Region "Properties"

#End Region
#Region "Members"
    ''' <summary>
    ''' Starts as Nothing until assigned, so any code that reads it must handle Nothing.
    ''' </summary>
    Private _CopyDay_Selected As TS_TimeSegment_Day
#End Region

End Class
