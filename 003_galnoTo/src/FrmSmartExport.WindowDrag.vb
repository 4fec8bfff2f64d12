Partial Public Class FrmSmartExport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The window is dragged by its background: the cursor's offset from the form's corner is kept
    ''' so it moves without jumping; frmDatalink_MouseUp ends the drag.
    ''' </summary>
    Private Sub frmDatalink_MouseDown(sender As Object, e As MouseEventArgs) Handles pa_container.MouseDown
        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub frmDatalink_MouseMove(sender As Object, e As MouseEventArgs) Handles pa_container.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

End Class
