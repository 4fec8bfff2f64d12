' Keeps a dialog open while a background worker waits 500 ms, then polls the shared
' chiusura_finito flag every 100 ms, and closes the dialog with OK once the flag turns true.
Imports tscore.mdlComune

Public Class frmChiusura
    Private Sub frmChiusura_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Control.CheckForIllegalCrossThreadCalls = False

        bgChiudi.RunWorkerAsync()

    End Sub

    Private Sub bgChiudi_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgChiudi.DoWork

        'attendo che venga eseguita la fn per la chiusura
        System.Threading.Thread.Sleep(500)
        While Not chiusura_finito
            System.Threading.Thread.Sleep(100)
        End While

    End Sub

    Private Sub bgChiudi_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgChiudi.RunWorkerCompleted

        Me.DialogResult = DialogResult.OK
    End Sub

End Class
