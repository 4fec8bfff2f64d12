''' <summary>
''' The asynchronous operations under way (tsglobal.async_logs), refreshed every second; it runs
''' on its own thread and message loop (frmMain.thBagMethod).
''' </summary>
Public Class frmAsyncBag

    Private Sub frmAsyncBag_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If APP IsNot Nothing AndAlso APP.Icon IsNot Nothing Then Me.Icon = APP.Icon
        Aggiorna()
        tmAggiorna.Start()
    End Sub

    Private Sub tmAggiorna_Tick(sender As Object, e As EventArgs) Handles tmAggiorna.Tick
        Aggiorna()
    End Sub

    Private Sub Aggiorna()
        Dim bag = CModule.tsglobal.async_logs
        ' Rows are built from the array ToArray returns, not from the bag itself. A missing bag
        ' counts as zero operations.
        Dim logs As AsyncOperationLog() = If(bag Is Nothing, New AsyncOperationLog() {}, bag.ToArray())
        ' Repainting is held while the whole list is cleared and refilled on each tick.
        lvLogs.BeginUpdate()
        lvLogs.Items.Clear()
        ' Oldest first. Rows show no identity, so a row may move as operations end.
        For Each l As AsyncOperationLog In logs.OrderBy(Function(x) x.Started)
            Dim it As New ListViewItem(l.Started.ToString("HH:mm:ss"))
            ' CInt rounds the elapsed seconds, so an operation started 12.6 s ago shows "13 s".
            it.SubItems.Add(CInt((DateTime.Now - l.Started).TotalSeconds).ToString & " s")
            it.SubItems.Add(l.Operation)
            it.SubItems.Add(l.Owner)
            it.SubItems.Add(l.Phase)
            it.ToolTipText = l.StackTrace
            lvLogs.Items.Add(it)
        Next
        lvLogs.EndUpdate()
        labConteggio.Text = $"Operazioni in corso: {logs.Length}"
    End Sub

    Private Sub frmAsyncBag_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Once stopped, Tick no longer calls Aggiorna on a closed form.
        tmAggiorna.Stop()
    End Sub

End Class
