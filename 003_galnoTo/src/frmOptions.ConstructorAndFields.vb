Imports System.ComponentModel

Partial Public Class frmOptions
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

    Friend Secret As New Secrets
    ''' <summary>
    ''' Starts True, so saving stays blocked until this is cleared.
    ''' </summary>
    Friend dontsave As Boolean = True

    ' vars for User DataSource
    Dim EnableButtons As New System.ComponentModel.PropertyChangedEventHandler(
        Sub(s As Object, e As System.ComponentModel.PropertyChangedEventArgs)
            ' Any property change on a bound item enables both buttons, whichever property
            ' changed.
            Bu_WorkCode_Save.Enabled = True
            Bu_WorkCode_Undo.Enabled = True
        End Sub)

    ''' <summary>
    ''' UTC keeps resize timing unaffected by daylight-saving shifts; it starts at the form's
    ''' construction time.
    ''' </summary>
    Private LastResize As DateTime = DateTime.UtcNow

End Class
