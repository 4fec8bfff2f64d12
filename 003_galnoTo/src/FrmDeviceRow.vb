''' <summary>
''' This class represent a row of the FrmWaiting loading form with progress data and controls
''' </summary>
Public Class FrmDeviceRow
    Public Device As CModule.Devices.IA_Device
    Public LabelName As Label
    Public ProgBar As ProgressBar
    Public LabelDesc As Label
    Public PictureBox As PictureBox
    Public Sender As Windows.Forms.Form
    ''' <summary>
    ''' Both flags start False, and nothing in this class changes them.
    ''' </summary>
    Public ActionsRemain As Boolean = False
    ''' <summary>
    ''' Starts at zero; this class sets no upper limit and never resets it.
    ''' </summary>
    Public CompletedCounter As Integer = 0
    Public ErrorOccured As Boolean = False
End Class
