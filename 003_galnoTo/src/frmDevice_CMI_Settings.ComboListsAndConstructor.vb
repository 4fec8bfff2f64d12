' Holds the per-instance state and the fixed drop-down option lists of a Windows Forms device
' settings dialog, along with its constructor and disposal. Every option list pairs a display
' label with an integer code that counts up from 0 in list order, so a code is the item's position
' and not a quantity read from its label. All these fields are instance initializers, which VB
' runs before the constructor body, so they already exist when InitializeComponent builds the
' controls. Dispose releases the designer's component container and always finishes with the base
' form's cleanup.
Imports TimeStudioCore
Imports tscore
Imports AlraTo.Client
Imports System.Drawing
Imports System.Xml.Serialization
Imports galnoTo.My.Resources
Imports Newtonsoft.Json
Imports CModule.Devices

Partial Public Class frmDevice_CMI_Settings
    Inherits System.Windows.Forms.Form

    'Richiesto da Progettazione Windows Form

#Region "DECLARATIONS"
    ''' <summary>
    ''' One configuration manager is created per form instance and lives as long as the form, since
    ''' nothing here replaces it.
    ''' </summary>
    Dim ConfigMan As New CMI_ConfigMan
    ''' <summary>
    ''' The three flags below all start False for each new form instance, so a freshly opened dialog
    ''' begins with saving not cancelled, no disconnect requested and sync time edits not allowed.
    ''' </summary>
    Dim CancelSave As Boolean = False
    Dim DisconnectDevice As Boolean = False
    Dim AllowModifySyncTime As Boolean = False
    ''' <summary>
    ''' Public and starts empty, so code outside the form can add controls to it before or after the
    ''' form is shown; a List does not stop the same control from being added twice.
    ''' </summary>
    Public ExcludedControls As New List(Of Control)
#End Region
#Region "DEVICE COMBOBOX SELECTION LIST"
    ''' <summary>
    ''' Each list below maps a label to a code equal to its index, so here "Box" is 1 because it is
    ''' the second entry.
    ''' </summary>
    Dim List_UserPostionInterface As New List(Of ComboElement) From {New ComboElement("Color Overlay", 0),
                                                     New ComboElement("Box", 1)}
    Dim List_PowerLineFreq As New List(Of ComboElement) From {New ComboElement("50Hz", 0),
                                                     New ComboElement("60Hz", 1)}

    ''' <summary>
    ''' The four combinations map to 0 through 3, so "Face and Iris" is code 3 because it is listed
    ''' last, not because it combines two earlier codes.
    ''' </summary>
    Dim List_BioSecurityLevel As New List(Of ComboElement) From {New ComboElement("Face or Iris", 0),
                                                     New ComboElement("Face only", 1),
                                                     New ComboElement("Iris only", 2),
                                                     New ComboElement("Face and Iris", 3)}

    ''' <summary>
    ''' The code is not the percentage: "80%" is code 3, which is (80 - 50) / 10.
    ''' </summary>
    Dim List_EnrollIrisArea As New List(Of ComboElement) From {New ComboElement("50%", 0),
                                                     New ComboElement("60%", 1),
                                                     New ComboElement("70%", 2),
                                                     New ComboElement("80%", 3),
                                                     New ComboElement("90%", 4)}

    ''' <summary>
    ''' Labels run from exponent 5 to 14 while codes run from 0 to 9, so a code is the exponent
    ''' minus 5; for example "10E–8" is code 3.
    ''' </summary>
    Dim List_FAR As New List(Of ComboElement) From {New ComboElement("10E–5", 0),
                                                     New ComboElement("10E–6", 1),
                                                     New ComboElement("10E–7", 2),
                                                     New ComboElement("10E–8", 3),
                                                     New ComboElement("10E–9", 4),
                                                     New ComboElement("10E–10", 5),
                                                     New ComboElement("10E–11", 6),
                                                     New ComboElement("10E–12", 7),
                                                     New ComboElement("10E–13", 8),
                                                     New ComboElement("10E–14", 9)}
    Dim List_Relay As New List(Of ComboElement) From {New ComboElement("Not used", 0),
                                                     New ComboElement("Internal Relay", 1),
                                                     New ComboElement("Smart Relay", 2),
                                                     New ComboElement("Common Relay", 3)} 'Not used/"Internal Relay"/"Smart Relay"/"Common Relay"

    ''' <summary>
    ''' Code 4 means disabled here, while several other lists use code 0 for "Not used", so a zero
    ''' in this list does not mean off.
    ''' </summary>
    Dim List_DrivenBy As New List(Of ComboElement) From {New ComboElement("Tutti Eventi", 0),
                                                     New ComboElement("Authentication", 1),
                                                     New ComboElement("T&A Event", 2),
                                                     New ComboElement("Authentication + T&A", 3),
                                                     New ComboElement("Disabled", 4)}

    ''' <summary>
    ''' Codes are positions, not seconds: "10 sec" is code 2 and "60 sec" is code 5.
    ''' </summary>
    Dim List_MatchTimeout As New List(Of ComboElement) From {New ComboElement("3 sec", 0),
                                                     New ComboElement("5 sec", 1),
                                                     New ComboElement("10 sec", 2),
                                                     New ComboElement("20 sec", 3),
                                                     New ComboElement("30 sec", 4),
                                                     New ComboElement("60 sec", 5)}

    Dim List_WiegandOutput As New List(Of ComboElement) From {New ComboElement("Wiegand", 0),
                                                     New ComboElement("Card", 1),
                                                     New ComboElement("ID", 2)}

    Dim List_StartMode As New List(Of ComboElement) From {New ComboElement("Bio", 0),
                                                     New ComboElement("ID", 1),
                                                     New ComboElement("Card", 2)}

    ''' <summary>
    ''' Unlike List_StartMode, code 0 here is "Not used", so "Bio" is 1 here but 0 in
    ''' List_StartMode, and the two lists cannot share codes.
    ''' </summary>
    Dim List_CombinationMode As New List(Of ComboElement) From {New ComboElement("Not used", 0),
                                                     New ComboElement("Bio", 1),
                                                     New ComboElement("ID", 2),
                                                     New ComboElement("Card", 3),
                                                     New ComboElement("PIN", 4)}

    Dim List_TAOrderList As New List(Of ComboElement) From {New ComboElement("Recognition > T&A", 0),
                                                     New ComboElement("T&A > Recognition", 1),
                                                     New ComboElement("T&A anytime", 2)}

    Dim List_TAMode As New List(Of ComboElement) From {New ComboElement("Fixded(by device)", 0),
                                                     New ComboElement("Manual(by key input)", 1),
                                                     New ComboElement("Auto(by time schedule)", 2),
                                                     New ComboElement("Manual Fix(by key input)", 3)}

    ''' <summary>
    ''' Shares several labels with List_FunctionList but in a different order, so the same label has
    ''' different codes: "Leave" is 2 here and 3 there, and "Other" is 5 here and 2 there.
    ''' </summary>
    Dim List_TAValue As New List(Of ComboElement) From {New ComboElement("In", 0),
                                                     New ComboElement("Out", 1),
                                                     New ComboElement("Leave", 2),
                                                     New ComboElement("Return", 3),
                                                     New ComboElement("Call", 4),
                                                     New ComboElement("Other", 5),
                                                     New ComboElement("Custom 1", 6),
                                                     New ComboElement("Custom 2", 7),
                                                     New ComboElement("Custom 3", 8),
                                                     New ComboElement("Custom 4", 9),
                                                     New ComboElement("Custom 5", 10)}

    ''' <summary>
    ''' Code 0 means no input is assigned, and each GPI number matches its code, so "GPI 2" is 2.
    ''' </summary>
    Dim List_RTE_Door_Alarm As New List(Of ComboElement) From {New ComboElement("Not used", 0),
                                                     New ComboElement("GPI 1", 1),
                                                     New ComboElement("GPI 2", 2)}

    ''' <summary>
    ''' Two-state contact type where N/O is 0 and N/C is 1.
    ''' </summary>
    Dim List_RTEType_DoorType_AlarmType As New List(Of ComboElement) From {New ComboElement("N/O", 0),
                                                     New ComboElement("N/C", 1)}

    ''' <summary>
    ''' Code 0 turns voice guidance off, 1 enables all of it, and 2 and 3 each leave out one
    ''' category.
    ''' </summary>
    Dim List_VoiceInstruction As New List(Of ComboElement) From {New ComboElement("Not used", 0),
                                                     New ComboElement("Use all", 1),
                                                     New ComboElement("Except for recognition position guide ", 2),
                                                     New ComboElement("Except for recognition result", 3)}

    ''' <summary>
    ''' Code 0 is "Infinity", so the timed choices start at 1 and "30 sec" is code 3.
    ''' </summary>
    Dim List_MenuTimeOut As New List(Of ComboElement) From {New ComboElement("Infinity", 0),
                                                     New ComboElement("10 sec", 1),
                                                     New ComboElement("20 sec", 2),
                                                     New ComboElement("30 sec", 3),
                                                     New ComboElement("60 sec", 4)}

    Dim List_TimerDisplayPos As New List(Of ComboElement) From {New ComboElement("Top", 0),
                                                     New ComboElement("Bottom", 1)}

    ''' <summary>
    ''' The "30 sec" label also gets code 3 in List_MenuTimeOut, but "10 sec" is 2 here and 1 there,
    ''' so one timeout list cannot stand in for another.
    ''' </summary>
    Dim List_WaitTime As New List(Of ComboElement) From {New ComboElement("3 sec", 0),
                                                     New ComboElement("5 sec", 1),
                                                     New ComboElement("10 sec", 2),
                                                     New ComboElement("30 sec", 3),
                                                     New ComboElement("60 sec", 4)}

    Dim List_PopUpTime As New List(Of ComboElement) From {New ComboElement("1 sec", 0),
                                                     New ComboElement("2 sec", 1),
                                                     New ComboElement("3 sec", 2),
                                                     New ComboElement("4 sec", 3),
                                                     New ComboElement("5 sec", 4)}

    ''' <summary>
    ''' Seven entries run from 0 ("Infinite") to 6 ("60 sec") in 10-second steps, so for codes 1 to
    ''' 6 the seconds equal code × 10; for example code 4 is 40 sec.
    ''' </summary>
    Dim List_BackLightTimeout As New List(Of ComboElement) From {New ComboElement("Infinite", 0),
                                                     New ComboElement("10 sec", 1),
                                                     New ComboElement("20 sec", 2),
                                                     New ComboElement("30 sec", 3),
                                                     New ComboElement("40 sec", 4),
                                                     New ComboElement("50 sec", 5),
                                                     New ComboElement("60 sec", 6)}
    ''' <summary>
    ''' Code 0 puts the year first and code 1 puts the day first.
    ''' </summary>
    Dim List_DateDisplay As New List(Of ComboElement) From {New ComboElement("YYYY/MM/DD", 0),
                                                    New ComboElement("DD/MM/YYYY", 1)}

    ''' <summary>
    ''' Six functions are coded 0 to 5, with "Custom" as a single entry at 5, whereas List_TAValue
    ''' has five custom entries coded 6 to 10.
    ''' </summary>
    Dim List_FunctionList As New List(Of ComboElement) From {New ComboElement("In", 0),
                                                    New ComboElement("Out", 1),
                                                    New ComboElement("Other", 2),
                                                    New ComboElement("Leave", 3),
                                                    New ComboElement("Return", 4),
                                                    New ComboElement("Custom", 5)}
#End Region

    ''' <summary>
    ''' The field initializers above have already run when this body starts, so InitializeComponent
    ''' can rely on the lists and ConfigMan existing, and any code that touches designer controls
    ''' must come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form's Dispose runs even if releasing the components
        ' throws.
        Try
            ' disposing is False on the finalizer path, where managed objects must not be touched,
            ' and components stays Nothing when the designer created none, so both checks are
            ' needed.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Passing disposing through lets the base form release its own handles and child
            ' controls on the same path.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
