Imports System.Data.OleDb
Imports System.Drawing.Drawing2D

Imports System.Threading

Imports Newtonsoft.Json

Partial Public Class frmUserDept
    Inherits System.Windows.Forms.Form

#Region "Declarations"
    'Richiesto da Progettazione Windows Form

    Private labPresenze_Wait As Label = New Label
    Private StartFindUbio As Boolean = False 'serve se sono stato chiamato dal pulsate discovery cliccato da un altra form
    Private mut As Mutex = New Mutex
    Private calColors As New List(Of Color)
    Private loadPB As Label = New Label
    Private hide_storico_e_invalida As Boolean = False
    Private La_WhosSelected As Label = New Label
    Private rules_dontsave As Boolean = True
    Private absences_initialized As Boolean = False

    'ALLARMI

    'FERIE E GIORNI OFF
    Private LastDaysOff As New List(Of tscore.mdlData.UserSchedulesExDay)

    Private ListViewItemsListOFNotEditableItems As New List(Of Integer)

    'REPORT
    Private ReportDt As New DataSet
    ''' <summary>
    ''' Starts unsignaled, and each Set releases one waiting thread and then resets by itself.
    ''' </summary>
    Private WaitEvent As New AutoResetEvent(False)
    Public SelectedRptButton As RptType = RptType.Undefined

#End Region

    '<--------------------(Aggiunto Timed Presenze---------------------------->

    Private TimedPresenzeAvviato As Boolean = False

    Private Params As New Dictionary(Of String, Object)

    '<---------( unico munerato per sapere in quale controllo renderizzare )

    Private Num As Integer = 1

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Only an explicit Dispose call may release the designer components, because from the
            ' finalizer they may already be collected. The components field stays Nothing when the
            ' designer added none.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Kept in Finally so the base form is still released if a component throws while
            ' disposing.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
