' Keeps the unsaved-changes flag in the save button's enabled state, and ends dragging when the
' mouse is released over the container.
Imports System.ComponentModel

Partial Public Class FrmSmartExport
    Inherits System.Windows.Forms.Form
    Implements INotifyPropertyChanged

    Public Property SaveNeeded As Boolean
        Get
            ' There is no backing field, so reading the property returns whatever enabled state
            ' the button currently has.
            Return bu_schema_save.Enabled
        End Get
        Set(ByVal value As Boolean)
            bu_schema_save.Enabled = value
        End Set
    End Property

    Private Sub frmDatalink_MouseUp(sender As Object, e As MouseEventArgs) Handles pa_container.MouseUp
        drag = False
    End Sub

End Class
