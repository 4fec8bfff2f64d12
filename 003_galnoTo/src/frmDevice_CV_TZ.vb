' Declares a Windows Forms dialog as a partial class, holding pairs of DateTimePicker fields with
' "in" and "out" suffixes, their labels, a debug group box and two buttons. The constructor builds
' these controls through InitializeComponent, and the private fields hold per-instance state that
' starts from fixed defaults. Disposal releases the components container before the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDevice_CV_TZ
    Inherits System.Windows.Forms.Form

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers bind to these controls through Handles clauses; the sab pickers are
    ''' numbered 1 to 4 and the dom pickers 1 to 5, each number having one in and one out picker.
    ''' </summary>
    Friend WithEvents sab4in As System.Windows.Forms.DateTimePicker
    Friend WithEvents lab6_4 As System.Windows.Forms.Label
    Friend WithEvents sab4out As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents sab3in As System.Windows.Forms.DateTimePicker
    Friend WithEvents lab6_3 As System.Windows.Forms.Label
    Friend WithEvents sab3out As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents sab2in As System.Windows.Forms.DateTimePicker
    Friend WithEvents lab6_2 As System.Windows.Forms.Label
    Friend WithEvents sab2out As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents sab1in As System.Windows.Forms.DateTimePicker
    Friend WithEvents lab6_1 As System.Windows.Forms.Label
    Friend WithEvents sab1out As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents dom5in As System.Windows.Forms.DateTimePicker
    Friend WithEvents lab7_5 As System.Windows.Forms.Label
    Friend WithEvents dom5out As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents dom4in As System.Windows.Forms.DateTimePicker
    Friend WithEvents lab7_4 As System.Windows.Forms.Label
    Friend WithEvents dom4out As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents dom3in As System.Windows.Forms.DateTimePicker
    Friend WithEvents lab7_3 As System.Windows.Forms.Label
    Friend WithEvents dom3out As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents dom2in As System.Windows.Forms.DateTimePicker
    Friend WithEvents lab7_2 As System.Windows.Forms.Label
    Friend WithEvents dom2out As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents dom1in As System.Windows.Forms.DateTimePicker
    Friend WithEvents lab7_1 As System.Windows.Forms.Label
    Friend WithEvents dom1out As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents groupDebug As System.Windows.Forms.GroupBox
    Friend WithEvents OkEsci As System.Windows.Forms.Button
    Friend WithEvents setDebug As System.Windows.Forms.Button

    ''' <summary>
    ''' VB array bounds are inclusive, so an upper bound of 6 gives seven elements, indices 0
    ''' through 6.
    ''' </summary>
    Private strTime(6) As String
    Private returnVal As Short
    Private oldTZ As Short
    Private newTZ As Short
    ''' <summary>
    ''' The three flags start in different states: avviato and saltacontrolli start False, occupato
    ''' starts True.
    ''' </summary>
    Private avviato As Boolean = False
    Private occupato As Boolean = True
    Private saltacontrolli As Boolean = False

    ''' <summary>
    ''' Every WithEvents control above stays Nothing until InitializeComponent has run.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes MyBase.Dispose run even if disposing the container throws.
        Try
            ' The container is released only on an explicit Dispose call (disposing True), not
            ' during finalization, and only when it was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
