' Windows form that moves every user of one department, whose id the caller puts in idRep, to
' another department picked from a combo box. Load fills the combo and shows the source name;
' choosing an item enables the transfer button only when it differs from the source. The click
' confirms with the user, checks that both ids exist in ts_depts, then reassigns users with one
' UPDATE. The outcome goes back to the caller through DialogResult.
Imports tscore
Imports ToolKit

Public Class frmRep_trasfUtenti
    ''' <summary>
    ''' Must be set before the form loads, since 0 closes it at once.
    ''' </summary>
    Friend idRep As Integer = 0

    Private Sub frmRep_trasfUtenti_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            If idRep = 0 Then
                Me.Close()
            End If

            Dim nome As String

            '.............................................................................
            popola_comboReparti(cNewRep, idRep)
            ' I nomi possono essere mooolto lunghi
            ' per cui imposta un'auto-resize del dropdown
            ' a seconda della lunghezza delle descrizioni
            cNewRep.AutoResizeComboBoxDropDown()
            '.............................................................................
            'Label del reparto di origine
            nome = Scalar("SELECT deptName FROM ts_depts WHERE idDept = " & idRep)

            If nome <> Nothing Then
                ' A 20-character name keeps its first 17 characters plus "..", giving 19.
                If nome.Length > 18 Then nome = nome.Substring(0, 17) & ".."
                lRep.Text = nome
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Oops!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cNewRep_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cNewRep.SelectedIndexChanged
        Trasferisci_rep.Enabled = (cNewRep.SelectedItem.value <> idRep)
    End Sub

    Private Sub Trasferisci_rep_Click(sender As Object, e As EventArgs) Handles Trasferisci_rep.Click
        Try
            If IsNumeric(cNewRep.SelectedItem.value) Then
                If MessageBox.Show("Reparto di origine: " & lRep.Text & NL & _
                          "Reparto di destinazione: " & cNewRep.Text & NL & NL & _
                          "Tutti gli utenti appartenenti al reparto di origine verranno trasferiti" & NL & _
                          "Continuare?", "Trasferisci Utenti", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If

                Dim newRep As Integer = cNewRep.SelectedItem.value
                If idRep = 0 Or newRep = 0 Then Exit Sub
                ' If either id is missing from ts_depts, no rows change.
                If Scalar("SELECT idDept FROM ts_depts WHERE idDept = " & idRep) <> Nothing AndAlso Scalar("SELECT idDept FROM ts_Depts WHERE idDept = " & newRep) <> Nothing Then
                    Execute("UPDATE ts_users SET idDept = " & newRep & " WHERE idDept = " & idRep)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Oops!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Also reached after a caught error or a skipped update, so OK does not prove users moved.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Chiudi_Click(sender As Object, e As EventArgs) Handles Chiudi.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
