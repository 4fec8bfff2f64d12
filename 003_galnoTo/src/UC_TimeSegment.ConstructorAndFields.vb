Partial Public Class UC_TimeSegment
    Inherits UserControl

    'Required by the Windows Form Designer

    Private _BorderColor As Color = Color.Transparent
    ''' <summary>
    ''' Determines whether or not the segment can be deleted (or has already been deleted)
    ''' </summary>
    Private _DeleteEnabled As Boolean = True
    Private UC_ready As Boolean = False
    Private _DisplayedErrorMessage As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose, not from the finalizer path.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base dispose sits in Finally so it still runs if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
