' Implements a dialog window that the user can move by pressing the mouse on the form itself or on
' any of the listed child controls and dragging. The three mouse handlers share the drag flag and
' the stored cursor offset: MouseDown arms the drag and records the offset, MouseMove repositions
' the form while the drag is armed, and MouseUp disarms it. Three buttons end the dialog, either
' by closing it directly or by setting DialogResult. Every close then passes through FormClosing,
' which may clear APP.Advanced.PersonalInfo_notify and save the settings.
Imports tscore.mdlComune

Public Class dlgDatiPersonali

    ''' <summary>
    ''' True only between a MouseDown and the next MouseUp on one of the handled controls; MouseMove
    ''' ignores movement while it is False.
    ''' </summary>
    Private drag As Boolean
    ''' <summary>
    ''' Horizontal distance from the form's left edge to the cursor, in screen coordinates, taken at
    ''' MouseDown. Keeping it lets the form keep the same point under the cursor while it moves.
    ''' </summary>
    Private mousex As Integer
    Private mousey As Integer

    ''' <summary>
    ''' The same handler is attached to the form and to each listed control, so releasing the button
    ''' over any of them ends the drag.
    ''' </summary>
    Private Sub frm_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp, _
                                                                                                             pa_tutto.MouseUp, _
                                                                                                             la_titolo.MouseUp, _
                                                                                                             la_body.MouseUp, _
                                                                                                             pb1.MouseUp, _
                                                                                                             pb2.MouseUp, _
                                                                                                             pb3.MouseUp, _
                                                                                                             pb4.MouseUp, _
                                                                                                             la_stato.MouseUp, _
                                                                                                             la_titoletto.MouseUp

        drag = False
    End Sub

    Private Sub frm_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, _
                                                                                                               pa_tutto.MouseDown, _
                                                                                                               la_titolo.MouseDown, _
                                                                                                               la_body.MouseDown, _
                                                                                                               pb1.MouseDown, _
                                                                                                               pb2.MouseDown, _
                                                                                                               pb3.MouseDown, _
                                                                                                               pb4.MouseDown, _
                                                                                                               la_stato.MouseDown, _
                                                                                                               la_titoletto.MouseDown

        drag = True
        ' Worked example: the cursor is at screen (500,300) and the form is at Left 420, Top 250,
        ' so the stored offsets are 80 and 50.
        mousex = System.Windows.Forms.Cursor.Position.X - Me.Left
        mousey = System.Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    ''' <summary>
    ''' A control added to the dialog but left out of these Handles lists will not move the form
    ''' when the user drags on it.
    ''' </summary>
    Private Sub frm_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, _
                                                                                                               pa_tutto.MouseMove, _
                                                                                                               la_titolo.MouseMove, _
                                                                                                               la_body.MouseMove, _
                                                                                                               pb1.MouseMove, _
                                                                                                               pb2.MouseMove, _
                                                                                                               pb3.MouseMove, _
                                                                                                               pb4.MouseMove, _
                                                                                                               la_stato.MouseMove, _
                                                                                                               la_titoletto.MouseMove

        If drag Then
            ' Continuing the example, if the cursor moves to (600,340), Top becomes 290 and Left
            ' becomes 520, shifting the form by the same 100 and 40 as the cursor.
            Me.Top = System.Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = System.Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub dlgDatiPersonali_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Gives the dialog the same icon as the shared APP object.
        Me.Icon = tscore.mdlComune.APP.Icon
    End Sub

    Private Sub Annulla_Click(sender As System.Object, e As System.EventArgs) Handles Annulla.Click
        Me.Close()
    End Sub

    Private Sub dlgDatiPersonali_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' FormClosing fires whichever button or path closes the dialog, so the checkbox choice is
        ' honoured on OK, cancel and Annulla alike.
        If cb_nascondi_avviso.Checked Then
            ' The flag is only ever set to False here; leaving the box unchecked does not turn it
            ' back on.
            APP.Advanced.PersonalInfo_notify = False
            APP.Advanced.Save()
        End If
    End Sub

    Private Sub cancel_Click(sender As System.Object, e As System.EventArgs) Handles cancel.Click
        ' Setting DialogResult on a form shown modally closes it and returns this value to the
        ' caller; Annulla instead calls Close directly.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub ok_Click(sender As System.Object, e As System.EventArgs) Handles ok.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
