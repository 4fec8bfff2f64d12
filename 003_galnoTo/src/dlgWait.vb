' Shows a modal wait message that stays visible for at least MinTimeToShow milliseconds. Load
' starts a stopwatch and, when Task is set, starts it and closes the dialog with OK on the UI
' thread once it ends. FormClosing blocks user closes that are not OK. When a close comes too
' early, it is cancelled and a background task closes the dialog again after the remaining time.
Imports System.Windows.Forms

Public Class dlgWait
    Public IsOpen As Boolean = False
    Public description As String = ""
    Dim sw As Stopwatch
    Dim force_close As Boolean = False
    Dim started As Boolean = False

    ''' <summary>
    ''' Milliseconds, e.g. a close after 200 ms with 500 is cancelled and redone 300 ms later.
    ''' </summary>
    Public MinTimeToShow As Int32 = 500
    Public Task As Threading.Tasks.Task = Nothing

    Private Sub DlgWait_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' started is set only in Load, so closes before Load are never delayed.
        If started Then
            If Not force_close Then
                ' Mono reports a close by DialogResult as UserClosing too; the program closes with OK.
                If e.CloseReason = CloseReason.UserClosing AndAlso MyBase.DialogResult <> DialogResult.OK Then
                    e.Cancel = True
                    Exit Sub
                End If

                If sw.IsRunning Then
                    sw.Stop()
                End If
                If sw.ElapsedMilliseconds < MinTimeToShow Then
                    Dim ms = MinTimeToShow - sw.ElapsedMilliseconds  'sleep for delay time
                    If ms > 0 Then
                        e.Cancel = True
                        WaitAndClose(CInt(ms), MyBase.DialogResult)  'wait before close in a different thread, so that can continue
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub DlgWait_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = tscore.mdlComune.APP.Icon
        labOperation.Text = description

        sw = New Stopwatch()
        sw.Start()
        started = True

        ' Task must be passed unstarted, because Load starts it.
        If Not Task Is Nothing Then
            ' the dialog closes with OK once its task has ended
            Task.ContinueWith(Sub(t) BeginInvoke(Sub() Me.DialogResult = DialogResult.OK))
            Task.Start()
        End If
    End Sub

    ''' <summary>
    ''' Carries the result of the cancelled close so the delayed close reports the same one.
    ''' </summary>
    Private Sub WaitAndClose(Milliseconds As Integer, DialogResult As DialogResult)
        Dim t As New Threading.Tasks.Task(Sub()
                                   ToolKit.common.Sleep(Milliseconds)
                                   ' Lets the second close pass FormClosing without being checked
                                   ' again.
                                   force_close = True
                                   Me.DialogResult = DialogResult
                               End Sub)
        t.Start()
    End Sub

End Class
