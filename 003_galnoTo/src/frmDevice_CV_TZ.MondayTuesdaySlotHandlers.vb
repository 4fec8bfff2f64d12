' Forwards the ValueChanged event of twelve controls (lun1in to lun5in, lun1out to lun5out, mar1in
' and mar4out) to one parameterless call to attivaSalva. Sender and event data are ignored. Each
' handler is bound by a Handles clause, so these controls must be WithEvents members of the class.
Imports TimeStudioCore.转换
Imports System
Imports TimeStudioCore.MySql

Partial Public Class frmDevice_CV_TZ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Since nothing is passed on, attivaSalva cannot tell which control changed.
    ''' </summary>
    Private Sub mar4out_ValueChanged(sender As Object, e As EventArgs) Handles mar4out.ValueChanged
        attivaSalva()
    End Sub

    Private Sub mar1in_ValueChanged(sender As Object, e As EventArgs) Handles mar1in.ValueChanged
        attivaSalva()
    End Sub

    ''' <summary>
    ''' A new control needs its own handler, or can be added to an existing Handles clause.
    ''' </summary>
    Private Sub lun1in_ValueChanged(sender As Object, e As EventArgs) Handles lun1in.ValueChanged
        attivaSalva()
    End Sub

    Private Sub lun2in_ValueChanged(sender As Object, e As EventArgs) Handles lun2in.ValueChanged
        attivaSalva()
    End Sub

    Private Sub lun3in_ValueChanged(sender As Object, e As EventArgs) Handles lun3in.ValueChanged
        attivaSalva()
    End Sub

    Private Sub lun4in_ValueChanged(sender As Object, e As EventArgs) Handles lun4in.ValueChanged
        attivaSalva()
    End Sub

    Private Sub lun5in_ValueChanged(sender As Object, e As EventArgs) Handles lun5in.ValueChanged
        attivaSalva()
    End Sub

    ''' <summary>
    ''' The out handlers are not in numeric order, but their order has no effect.
    ''' </summary>
    Private Sub lun5out_ValueChanged(sender As Object, e As EventArgs) Handles lun5out.ValueChanged
        attivaSalva()
    End Sub

    Private Sub lun2out_ValueChanged(sender As Object, e As EventArgs) Handles lun2out.ValueChanged
        attivaSalva()
    End Sub

    Private Sub lun3out_ValueChanged(sender As Object, e As EventArgs) Handles lun3out.ValueChanged
        attivaSalva()
    End Sub

    Private Sub lun4out_ValueChanged(sender As Object, e As EventArgs) Handles lun4out.ValueChanged
        attivaSalva()
    End Sub

    Private Sub lun1out_ValueChanged(sender As Object, e As EventArgs) Handles lun1out.ValueChanged
        attivaSalva()
    End Sub

End Class
