' Runs a modal wait for a device's access queue. Load starts a background worker that polls
' device.CheckQueue until it returns True, then waits for and claims the devices_shared busy flag
' of the group that the device's devType belongs to. The worker reports progress codes 0, 1 and 2,
' which ProgressChanged turns into status text, with code 2 also updating the queue entry. The
' form closes with OK once resources are claimed. It closes with Abort when the close button or a
' close attempt cancels the worker, and in that case the queue entry and the resource may be
' handed back first.
Imports System.Runtime.InteropServices.ComTypes
Imports System.Threading
Imports CModule.Devices
Imports System.Linq
Imports tscore.mdlComune

Public Class frmConnQueue

    ''' <summary>
    ''' The device whose queue is polled; it must be assigned before the form loads, because the
    ''' worker started in Load uses it at once.
    ''' </summary>
    Friend device As CModule.Devices.IA_Device
    ''' <summary>
    ''' Holds the last value returned by CheckQueue, written by the worker; after the loop it
    ''' decides whether the queue entry and resource are handed back on cancel.
    ''' </summary>
    Dim dev_occupato As Boolean = False
    Dim cancelRequest As Boolean = False

    Private Sub frmConnQueue_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        labLog.Text = "Verifica per la coda di accesso ..."
        bgConnetti.RunWorkerAsync()

    End Sub

    Private Sub quit_Click(sender As Object, e As EventArgs) Handles chiudi.Click

        ' Cancellation is only seen between polls. Abort is returned only when the worker saw the
        ' cancel and released what it held.
        bgConnetti.CancelAsync()
        cancelRequest = True
        chiudi.Enabled = False

    End Sub

    ''' <summary>
    ''' The outer loop polls the queue every 350 ms. It ends on cancellation, or once res is True,
    ''' which is set after a shared-resource group has been waited for and claimed, or straight away
    ''' when devType is in no group.
    ''' </summary>
    Private Sub bgConnetti_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgConnetti.DoWork

        Dim res As Boolean = False
        Dim resource_check As Boolean = False

        While Not bgConnetti.CancellationPending And Not res

            ' A True result leads to the resource claim and the "DISPONIBILE" message; False
            ' reports code 0 and polls again after 350 ms.
            dev_occupato = device.CheckQueue(True, "ManualConnection")

            If Not dev_occupato Then
                bgConnetti.ReportProgress(0)

                Threading.Thread.Sleep(350)
            Else

                'devono farlo tutti i device_shared ... poi chi NON la usa può skipparla
                'prima di connettere controllo la disposizione delle risorse
                Select Case True

                    Case devices_shared.devList_ZK.Contains(device.devType)

                        ' checkIter throttles code 2 so it fires on iterations 1, 21, 41 and so
                        ' on, because the counter resets to 0 at 20. With 350 ms sleeps, the queue
                        ' entry is refreshed about every 7 seconds while waiting. The groups below
                        ' repeat this pattern with their own flag.
                        Dim checkIter As Integer = 0
                        While devices_shared.occupato_ZK And Not bgConnetti.CancellationPending

                            checkIter = checkIter + 1
                            If checkIter = 1 Then
                                bgConnetti.ReportProgress(2)
                            End If

                            Threading.Thread.Sleep(350)
                            If checkIter = 20 Then checkIter = 0

                        End While

                        ' The flag is set once the wait loop exits, whether the loop ended because
                        ' the flag cleared or because cancellation was requested.
                        devices_shared.occupato_ZK = True 'prenoto risorse per la mia threadSTART
                        Console.WriteLine("bgConnetti_DoWork > occupato_ZK = TRUE")

                    Case devices_shared.devList_AV_new.Contains(device.devType)

                        Dim checkIter As Integer = 0
                        While devices_shared.occupato_AV And Not bgConnetti.CancellationPending

                            checkIter = checkIter + 1
                            If checkIter = 1 Then
                                bgConnetti.ReportProgress(2)
                            End If

                            Threading.Thread.Sleep(350)
                            If checkIter = 20 Then checkIter = 0

                        End While

                        devices_shared.occupato_AV = True 'prenoto risorse per la mia threadSTART
                        Console.WriteLine("bgConnetti_DoWork > occupato_AV = TRUE")

                    Case devices_shared.devList_AV_old.Contains(device.devType)

                        Dim checkIter As Integer = 0
                        While devices_shared.occupato_AV_old And Not bgConnetti.CancellationPending

                            checkIter = checkIter + 1
                            If checkIter = 1 Then
                                bgConnetti.ReportProgress(2)
                            End If

                            Threading.Thread.Sleep(350)
                            If checkIter = 20 Then checkIter = 0

                        End While

                        devices_shared.occupato_AV_old = True 'prenoto risorse per la mia threadSTART
                        Console.WriteLine("bgConnetti_DoWork > occupato_AV_old = TRUE")

                    Case devices_shared.devList_CV.Contains(device.devType)

                        Dim checkIter As Integer = 0
                        While devices_shared.occupato_CV And Not bgConnetti.CancellationPending

                            checkIter = checkIter + 1
                            If checkIter = 1 Then
                                bgConnetti.ReportProgress(2)
                            End If

                            Threading.Thread.Sleep(350)
                            If checkIter = 20 Then checkIter = 0

                        End While

                        devices_shared.occupato_CV = True 'prenoto risorse per la mia threadSTART
                        Console.WriteLine("bgConnetti_DoWork > occupato_CV = TRUE")

                    Case devices_shared.devList_CMI.Contains(device.devType)

                        Dim checkIter As Integer = 0
                        While devices_shared.occupato_CMI And Not bgConnetti.CancellationPending

                            checkIter = checkIter + 1
                            If checkIter = 1 Then
                                bgConnetti.ReportProgress(2)
                            End If

                            Threading.Thread.Sleep(350)
                            If checkIter = 20 Then checkIter = 0

                        End While

                        devices_shared.occupato_CMI = True 'prenoto risorse per la mia threadSTART
                        Console.WriteLine("bgConnetti_DoWork > occupato_CMI = TRUE")

                End Select

                ' Setting res ends the outer loop after this pass; code 1 tells the user the
                ' connection is starting.
                res = True
                bgConnetti.ReportProgress(1)

            End If

        End While

        'rilascio le risorse se non posso attivare la connessione con device
        ' NOTA: siccome è abilitata la CancellationPending, devo verificare che ci sia ancora un accesso prioritario in coda
        e.Cancel = bgConnetti.CancellationPending
        ' Release runs only when the last CheckQueue result was True and cancellation is pending.
        ' A cancel that arrives while CheckQueue still returns False skips this block.
        If dev_occupato AndAlso e.Cancel Then

            'prima di tutto ... mi cancello dalla coda SEMPRE
            device.DeleteQueue()
            device.FreeResource()

            If res Then 'libero anche le risorse device_shared se erano occupate nella connessione

                ' Matched first-hit like the claim section; each case logs which group is being
                ' released.
                Select Case True

                    Case devices_shared.devList_ZK.Contains(device.devType)

                        Console.WriteLine("bgConnetti_DoWork > occupato_ZK = FALSE")

                    Case devices_shared.devList_AVCom.Contains(device.devType)

                        Console.WriteLine("bgConnetti_DoWork > occupato_AVCom = FALSE")

                    Case devices_shared.devList_AV_new.Contains(device.devType)

                        Console.WriteLine("bgConnetti_DoWork > occupato_AV = FALSE")

                    Case devices_shared.devList_AV_old.Contains(device.devType)

                        Console.WriteLine("bgConnetti_DoWork > occupato_AV_old = FALSE")

                    Case devices_shared.devList_CV.Contains(device.devType)

                        Console.WriteLine("bgConnetti_DoWork > occupato_CV = FALSE")

                    Case devices_shared.devList_CMI.Contains(device.devType)

                        Console.WriteLine("bgConnetti_DoWork > occupato_CMI = FALSE")

                End Select

            End If


        End If

    End Sub

    Private Sub bgConnetti_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgConnetti.RunWorkerCompleted

        ' Keyed on e.Cancelled, which DoWork sets only when it saw the cancel, after releasing what
        ' it held.
        If e.Cancelled Then
            'hasCancelled
            Me.DialogResult = DialogResult.Abort
        Else
            Me.DialogResult = DialogResult.OK
        End If

    End Sub

    ''' <summary>
    ''' BackgroundWorker raises this on the UI thread, so labLog is set here rather than in DoWork.
    ''' Code 0 means still queued, 1 means resources claimed and connecting, and 2 means waiting for
    ''' a shared group's busy flag to clear.
    ''' </summary>
    Private Sub bgConnetti_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles bgConnetti.ProgressChanged

        Select Case e.ProgressPercentage

            Case 0
                labLog.Text = device.devName & " [n." & device.devNum & "]" & NL & "Risorsa OCCUPATA" & NL & NL & "In coda per l'accesso prioritario ..."

            Case 1
                labLog.Text = device.devName & " [n." & device.devNum & "]" & NL & "Risorsa DISPONIBILE" & NL & NL & "Connessione in corso ..."

            Case 2
                labLog.Text = device.devName & " [n." & device.devNum & "]" & NL & "Risorsa OCCUPATA" & NL & NL & "Attesa disponibilità risorse ..."
                ' Marks the queue entry as waiting for the shared resource; because of checkIter,
                ' this runs at most once every 20 wait iterations.
                device.UpdateQueue("WaitingCOM")


            Case Else
                labLog.Text = "Attesa ..."

        End Select


    End Sub

    ''' <summary>
    ''' A close attempt while the worker runs is turned into a cancel. The close is refused and the
    ''' close button's handler requests cancellation, so the form closes later from
    ''' RunWorkerCompleted.
    ''' </summary>
    Private Sub frmConnTerm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        If bgConnetti.IsBusy Then
            If chiudi.Enabled Then
                'cancel
                e.Cancel = True
                chiudi.PerformClick()
            End If

        End If

    End Sub

End Class
