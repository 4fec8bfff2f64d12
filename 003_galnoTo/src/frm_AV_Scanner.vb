' Captures a fingerprint from a scanner and stores it in one of two fingerprint slots for the user
' given by id_db_user and id_user. The scan button toggles between StartScan and StopScan.
' StartScan runs a preview thread (ip) that keeps capturing into bio until stop_scan or STOP_ALL
' is set, and a watcher thread that waits for the preview to end and then re-enables the UI or
' closes the form. Saving converts the last good capture into a tscore.bioInfo, asks before
' overwriting an existing row and saves it. Closing is two-phase: the first FormClosing stops
' everything and cancels while the watcher is alive, and the watcher's own Close call then goes
' through.
Imports CModule
Imports CModule.Devices
Imports CModule.CKT_AV_Bio
Imports tscore

Public Class frm_AV_Scanner
    ''' <summary>
    ''' Set by StopScan and FormClosing, and read by ip on another thread to end its capture loop.
    ''' </summary>
    Public stop_scan As Boolean = False
    ''' <summary>
    ''' Becomes True on the first FormClosing, so the watcher thread closes the form instead of
    ''' restoring the UI, and the second FormClosing skips the cleanup.
    ''' </summary>
    Public chiudi As Boolean = False
    Friend id_db_user As Integer = 0
    Friend id_user As Integer = 0
    Private Preview As Threading.Thread
    Private thScan As Threading.Thread
    ''' <summary>
    ''' Holds the most recent successful capture, and bu_save_Click reads its feature buffer; ip
    ''' replaces it from the preview thread.
    ''' </summary>
    Public bio As New CKT_AV_Bio.AV_scanner_bio

    Private Sub frm_AV_Scanner_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        la_log.Text = "Posizionare il dito ed avviare la scansione"
        ' Either id being 0 ends the form at once, because there would be no user to attach the
        ' fingerprint to.
        If id_db_user = 0 Or id_user = 0 Then Me.Close()
    End Sub

    Private Sub bu_scan_Click(sender As Object, e As EventArgs) Handles bu_scan.Click
        ' A running watcher thread means a scan is in progress, so the same button acts as stop.
        If Not IsNothing(thScan) AndAlso thScan.IsAlive Then

            StopScan()

        Else

            StartScan()

        End If
    End Sub

    Sub StartScan()
        ' Deletes leftover temporary bmp files with the avz_ prefix before a new scan produces
        ' fresh ones.
        mdlComune.clearFile("bmp", "avz_", IO.Path.GetTempPath)
        ' Saving stays disabled until the watcher thread sees the preview end.
        pa_save.Enabled = False
        stop_scan = False
        bu_scan.Text = "Cattura Impronta"
        la_log.Text = "In attesa di cattura..."
        la_log.ForeColor = Color.DimGray
        bu_scan.Image = My.Resources.fingerprint_blue_plus_32

        Preview = New Threading.Thread(AddressOf ip)
        Preview.Start()

        thScan = New Threading.Thread(Sub()
                                          Do
                                              ' First waits for the preview thread to report
                                              ' alive, then the next loop waits for it to finish,
                                              ' polling every 150 ms.
                                              If Preview.IsAlive Then Exit Do
                                              Threading.Thread.Sleep(150)
                                          Loop

                                          Do
                                              If Not Preview.IsAlive Then Exit Do
                                              Threading.Thread.Sleep(150)
                                          Loop

                                          ' The UI is touched only through Invoke because this
                                          ' runs on the watcher thread.
                                          If Not chiudi Then
                                              Invoke(Sub()
                                                         Me.pa_save.Enabled = True
                                                         la_log.Text = "Impronta catturata!"
                                                         la_log.ForeColor = Color.Goldenrod
                                                         bu_scan.Text = "Riavvia Scansione"
                                                         bu_scan.Image = My.Resources.play_32x32
                                                         bu_scan.Enabled = True
                                                     End Sub)
                                          Else
                                              Invoke(Sub() Me.Close())
                                          End If
                                      End Sub)
        thScan.Start()
    End Sub

    Sub StopScan()
        stop_scan = True
        ' The button stays disabled until the watcher re-enables it after the preview loop has
        ' actually exited.
        bu_scan.Enabled = False
    End Sub

    Private Sub bu_save_Click(sender As Object, e As EventArgs) Handles bu_save.Click
        Dim bInfo As New tscore.bioInfo With {
                .idUser = id_user,
                .bioType = tscore.bioType.FingerPrint
                }

        ' The radio buttons pick slot 1 or 2; with neither checked, nothing is saved.
        If rb_fp1.Checked Then
            bInfo.bioIndex = 1
        ElseIf rb_fp2.Checked Then
            bInfo.bioIndex = 2
        Else
            MessageBox.Show("Selezionare l'impronta di destinazione",
                            "Attenzione!",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        AV_CommonMethods.AV_FP_to_TS_FP(bio.gpFeatureBuf, bInfo)

        Dim r As Integer? = ToolKit.mysql.Scalar("SELECT id FROM ts_users_bio WHERE idUser = @idUser AND bioType = @bioType AND bioIndex = @bioIndex",
                 bInfo.idUser,
                 bInfo.bioType,
                 bInfo.bioIndex)

        ' A missing row comes back as Nothing and is treated as 0, so the overwrite prompt appears
        ' only when a row with this user, type and slot already exists.
        If (If(IsNothing(r), 0, r)) > 0 Then
            If MessageBox.Show(
                String.Format("Esiste già l'impronta {0} memorizzata per questo utente.{1}{2}Sovrascrivere?",
                    bInfo.bioIndex,
                    common.NL,
                    common.NL),
                "Attenzione!",
                MessageBoxButtons.YesNo,
                MessageBoxIcon.Exclamation) = DialogResult.No Then Exit Sub
        End If

        If bInfo.Save() Then
            ' Setting DialogResult closes the form when it was shown as a dialog.
            Me.DialogResult = DialogResult.OK
        Else
            MessageBox.Show("Salvataggio fallito!",
                "Oops!",
                MessageBoxButtons.OK,
                MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub frm_AV_Scanner_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If Not chiudi Then
            ' Removing the control box and setting chiudi keeps this cleanup from running twice.
            Me.ControlBox = False
            Debug.WriteLine("Chiusura in corso...")
            Cursor.Current = Cursors.WaitCursor
            chiudi = True
            stop_scan = True
            mdlComune.clearFile("bmp", "avz_", IO.Path.GetTempPath)
            Debug.WriteLine("     > pulizia temp")
            Try
                ' Device close errors are ignored so that closing continues.
                AvzCloseDevice(0)
            Catch ex As Exception

            End Try
            Debug.WriteLine("     > chiusura dispositivo")
            Cursor.Current = Cursors.Default
            If IsNothing(thScan) = False Then
                If thScan.IsAlive Then
                    ' Cancels only while the watcher is alive; once ip sees stop_scan, the watcher
                    ' calls Close again and, with chiudi True, the form closes.
                    e.Cancel = True
                End If
            End If
            Debug.WriteLine("ESCI")
        End If
    End Sub

    Private Sub ip()
        ' cCount starts equal to c, so the first pass captures at once; after that a capture
        ' happens every 7 passes of 100 ms, about every 700 ms plus capture time.
        Dim c = 7
        Dim cCount = c
        Do
            If stop_scan Or STOP_ALL Then Exit Do
            If cCount >= c Then
                cCount = 0
                ' Each attempt fills a new object, so a failed get_bio leaves the previous good
                ' capture in bio.
                Dim tmp_bio As New AV_scanner_bio
                If get_bio(tmp_bio) Then
                    bio = tmp_bio
                    Invoke(Sub()
                               pb_preview.Image = bio.preview
                               pb_keymap.Image = bio.keymap
                           End Sub)
                End If

            End If
            Threading.Thread.Sleep(100)
            cCount += 1
        Loop
    End Sub
End Class
