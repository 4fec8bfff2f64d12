''' <summary>
''' Asks for the password Pw before a protected operation (frmOptions' SQL console): OK when the
''' typed text matches, Retry when it does not (the caller asks again), Ignore on Annulla (the
''' operation is dropped).
''' </summary>
Public Class FormPassword

    ''' <summary>The password that lets the operation through.</summary>
    Public Pw As String = ""

    Private Sub FormPassword_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If APP IsNot Nothing AndAlso APP.Icon IsNot Nothing Then Me.Icon = APP.Icon
        txPassword.Text = ""
        txPassword.Focus()
    End Sub

    Private Sub ok_Click(sender As Object, e As EventArgs) Handles ok.Click
        If SecureStringEqual(ToSecure(txPassword.Text), ToSecure(Pw)) Then
            DialogResult = DialogResult.OK
        Else
            MessageBox.Show("Password errata", "Password", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            DialogResult = DialogResult.Retry
        End If
        txPassword.Text = ""
    End Sub

    Private Sub annulla_Click(sender As Object, e As EventArgs) Handles annulla.Click
        DialogResult = DialogResult.Ignore
    End Sub

    Private Sub FormPassword_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing the window drops the operation like Annulla.
        If e.CloseReason = CloseReason.UserClosing AndAlso DialogResult = DialogResult.Cancel Then DialogResult = DialogResult.Ignore
    End Sub

End Class
