''' <summary>
''' Runs a SmartExport (SE_Proc, set by FrmSmartExport) on a worker thread and shows its progress
''' over the users; Interrompi stops it (ThInterrupt), and at the end the outcome and the file
''' written are shown.
''' </summary>
Public Class frmSmartExport_Dialog

    ''' <summary>
    ''' The export to run, set by the caller before the dialog is shown; if it is still Nothing at
    ''' Shown, the dialog closes at once with Cancel.
    ''' </summary>
    Public SE_Proc As SmartExport_Process
    ''' <summary>
    ''' True from Start until Completed is handled on the UI thread; the button and FormClosing
    ''' check it to choose between interrupting and closing.
    ''' </summary>
    Private running As Boolean = False

    Private Sub frmSmartExport_Dialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If APP IsNot Nothing AndAlso APP.Icon IsNot Nothing Then Me.Icon = APP.Icon
        labStato.Text = "Esportazione in corso ..."
        labFile.Text = ""
        pbProgresso.Value = 0
    End Sub

    Private Sub frmSmartExport_Dialog_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        If SE_Proc Is Nothing Then
            DialogResult = DialogResult.Cancel
            Exit Sub
        End If
        ' The handlers are attached before Start so that no event is lost, and are detached again
        ' when Completed is handled.
        AddHandler SE_Proc.UserProccessed, AddressOf SE_Proc_UserProccessed
        AddHandler SE_Proc.Completed, AddressOf SE_Proc_Completed
        running = True
        bu_interrompi.Text = "Interrompi"
        SE_Proc.Start()
    End Sub

    Private Sub SE_Proc_UserProccessed(sender As Object, e As UserProccessedEventArgs)
        ' Both events are handled off the UI thread here, so the control updates go through
        ' BeginInvoke; once the form is disposed they are skipped.
        If IsDisposed Then Exit Sub
        BeginInvoke(Sub()
                        ' Maximum is at least 1, so a count of 0 still gives a valid bar; Value is
                        ' kept within 0..Maximum, so 7 processed of 5 shows 5.
                        pbProgresso.Maximum = Math.Max(1, e.UsersCount)
                        pbProgresso.Value = Math.Min(pbProgresso.Maximum, Math.Max(0, e.UsersProccessed))
                        labStato.Text = $"Utenti elaborati: {e.UsersProccessed} di {e.UsersCount}"
                    End Sub)
    End Sub

    Private Sub SE_Proc_Completed(sender As Object, e As EventArgs)
        If IsDisposed Then Exit Sub
        BeginInvoke(Sub()
                        running = False
                        RemoveHandler SE_Proc.UserProccessed, AddressOf SE_Proc_UserProccessed
                        RemoveHandler SE_Proc.Completed, AddressOf SE_Proc_Completed
                        ' Only a successful run fills the bar; a failed or interrupted run leaves
                        ' it at the last progress.
                        If SE_Proc.Success Then pbProgresso.Value = pbProgresso.Maximum
                        labStato.Text = "Esportazione: " & SE_Proc.Result
                        labStato.ForeColor = If(SE_Proc.Success, Color.DarkGreen, Color.DarkRed)
                        labFile.Text = If(SE_Proc.Success, $"{SE_Proc.OutputFile} ({SE_Proc.LinesWritten} righe)", "")
                        bu_interrompi.Text = "Chiudi"
                    End Sub)
    End Sub

    Private Sub bu_interrompi_Click(sender As Object, e As EventArgs) Handles bu_interrompi.Click
        If running Then
            ' This only raises the flag, and running stays True until Completed has been handled,
            ' which also turns the button into Chiudi.
            SE_Proc.SE.ThInterrupt = True
            labStato.Text = "Interruzione in corso ..."
        Else
            ' The export ended successfully: OK, otherwise Cancel.
            DialogResult = If(SE_Proc IsNot Nothing AndAlso SE_Proc.Success, DialogResult.OK, DialogResult.Cancel)
        End If
    End Sub

    Private Sub frmSmartExport_Dialog_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' The window stays open until the run has ended; a close asks it to stop.
        If running Then
            ' The close is refused while the run is active, so the user must close again after
            ' Completed.
            e.Cancel = True
            SE_Proc.SE.ThInterrupt = True
            labStato.Text = "Interruzione in corso ..."
        End If
    End Sub

End Class
