Partial Public Class frmUserDept
    Inherits System.Windows.Forms.Form

#Region " ________ ASSENZE: ANNO "
    Private Sub Bu_Abs_prev_Click(sender As Object, e As EventArgs) Handles Bu_Abs_prev.Click
        ' As for the plan: the year stays above 2000 and La_abs_year_TextChanged reloads the list.
        If IsNumeric(La_abs_year.Text) AndAlso CInt(La_abs_year.Text) > 2000 Then La_abs_year.Text = CInt(La_abs_year.Text) - 1
    End Sub
    Private Sub Bu_Abs_next_Click(sender As Object, e As EventArgs) Handles Bu_Abs_next.Click
        If IsNumeric(La_abs_year.Text) AndAlso CInt(La_abs_year.Text) < 3000 Then La_abs_year.Text = CInt(La_abs_year.Text) + 1
    End Sub
    Private Sub La_abs_year_TextChanged(sender As Object, e As EventArgs) Handles La_abs_year.TextChanged
        ' Only once the absences page has been loaded (the form sets the year while it starts).
        If absences_initialized AndAlso IsNumeric(La_abs_year.Text) Then popola_lAssenze(SEL, CInt(La_abs_year.Text))
    End Sub
#End Region

#Region " ________ PIANO, REGOLE, INFO "
    Private Sub Bu_ManageTimeTables_Click(sender As Object, e As EventArgs) Handles Bu_ManageTimeTables.Click
        If tscore.mdlComune.CheckPrivilegi(profile_level.AMMINISTRATORE, True) Then
            ' Without a plan the timetable form edits every timetable freely.
            Using f As New frmTimeTable
                f.Subject = SEL
                f.ShowDialog()
                ' The plan shows the timetables' names and colours: it is drawn again after a change.
                If f.SomethingModified AndAlso pPlan.Visible Then prepara_pPlan(lTurnoAnno.Text.ToInt)
            End Using
        End If
    End Sub

    Private Sub Bu_serialize_report_Click(sender As Object, e As EventArgs) Handles Bu_serialize_report.Click
        ' Reloads the report as Presenze_refresh does, saving the calculated period as well.
        StartTimedPresenze(True)
    End Sub

    Private Sub nCalcoliOrari_arrotondamento_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Nud_RoundTotal.KeyPress, Nud_RoundOvertime.KeyPress, Nud_RoundOut.KeyPress, Nud_RoundIn.KeyPress
        ' Only digits and control keys such as Backspace are accepted, as in the options' rounding
        ' boxes.
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar))
    End Sub

    Private Sub bu_info_qrcard_Click(sender As Object, e As EventArgs) Handles bu_info_qrcard.Click
        ' The QR card form starts with the selected user among the recipients.
        Using f As New frmDevice_QVisio_QR With {.from_dbid_user = SEL.id}
            f.ShowDialog()
        End Using
    End Sub
#End Region

End Class
