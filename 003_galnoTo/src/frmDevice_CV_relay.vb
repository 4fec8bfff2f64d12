' Shows and edits the lock, alarm and buzzer delay values that devices_shared.CV holds for five
' groups of events, with one row of three numeric controls per group. Load reads each group with
' CVGetOutputPointDelay and stops at the first nonzero returnVal. setRelay_Click writes the
' controls back with CVSetOutputPointDelay to seven indices. Any keypress or value change enables
' setRelay, and a fully successful load or write disables it again.
Imports CModule.Devices
Imports tscore

Public Class frmDevice_CV_relay
    ''' <summary>
    ''' Status of the most recent CV call, where zero means success; Load continues only while it
    ''' stays zero, and setRelay_Click overwrites it on every write.
    ''' </summary>
    Dim returnVal As Integer = 0

    Private Sub frmTerm_CV_relay_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Each block runs only while returnVal is still 0, so the first failed read skips all
        ' later groups; locals are declared per block, so one group's values cannot carry into the
        ' next.
        If returnVal = 0 Then
            Dim timeWork, timeAlarm, timeBuzzer As SByte
            With devices_shared.CV
                ' Only the work, alarm and buzzer outputs are used and the rest get Nothing. The
                ' second argument picks the group (0 here, then 1, 11, 6 and 5), matching indices
                ' written in setRelay_Click.
                .CVGetOutputPointDelay(0, 0, timeWork, timeAlarm, Nothing, Nothing, timeBuzzer, Nothing, Nothing, Nothing, returnVal)
                buzzerOk.Value = timeBuzzer
                alarmOk.Value = timeAlarm
                lockOk.Value = timeWork
            End With
        End If
        If returnVal = 0 Then
            Dim timeWork, timeAlarm, timeBuzzer As SByte
            With devices_shared.CV
                .CVGetOutputPointDelay(0, 1, timeWork, timeAlarm, Nothing, Nothing, timeBuzzer, Nothing, Nothing, Nothing, returnVal)
                buzzerError.Value = timeBuzzer
                alarmError.Value = timeAlarm
                lockError.Value = timeWork
            End With
        End If
        If returnVal = 0 Then
            Dim timeWork, timeAlarm, timeBuzzer As SByte
            With devices_shared.CV
                .CVGetOutputPointDelay(0, 11, timeWork, timeAlarm, Nothing, Nothing, timeBuzzer, Nothing, Nothing, Nothing, returnVal)
                buzzerTz.Value = timeBuzzer
                alarmTz.Value = timeAlarm
                lockTz.Value = timeWork
            End With
        End If
        If returnVal = 0 Then
            Dim timeWork, timeAlarm, timeBuzzer As SByte
            With devices_shared.CV
                .CVGetOutputPointDelay(0, 6, timeWork, timeAlarm, Nothing, Nothing, timeBuzzer, Nothing, Nothing, Nothing, returnVal)
                buzzerTamper.Value = timeBuzzer
                alarmTamper.Value = timeAlarm
                lockTamper.Value = timeWork
            End With
        End If
        If returnVal = 0 Then
            Dim timeWork, timeAlarm, timeBuzzer As SByte
            With devices_shared.CV
                .CVGetOutputPointDelay(0, 5, timeWork, timeAlarm, Nothing, Nothing, timeBuzzer, Nothing, Nothing, Nothing, returnVal)
                buzzerButton.Value = timeBuzzer
                alarmButton.Value = timeAlarm
                lockButton.Value = timeWork
            End With
        End If

        ' A failed read shows the error and leaves before setRelay is disabled.
        If returnVal <> 0 Then
            MessageBox.Show("Lettura impostazioni relè fallita!" & NL & NL & "Verificare lo stato della connessione",
                            "Richiesta fallita!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' Assigning Value above can raise ValueChanged, which enables setRelay through
        ' attivaSetRelay_ValueChanged; disabling it here makes a freshly loaded form start with
        ' nothing to apply.
        setRelay.Enabled = False
    End Sub

    Private Sub Chiudi_Click(sender As Object, e As EventArgs) Handles Chiudi.Click
        Me.Close()
        Exit Sub
    End Sub

    Private Sub setRelay_Click(sender As Object, e As EventArgs) Handles setRelay.Click
        Dim response As DialogResult
        ' Only the Ok group is checked for 99, so a 99 in any other group is written without
        ' asking; answering No leaves the controls and the button unchanged.
        If buzzerOk.Value = 99 Or lockOk.Value = 99 Or alarmOk.Value = 99 Then
            response = MessageBox.Show("Il valore '99' è riservato per mantenere il contatto permanentemente aperto." & NL & NL &
                           "Applicare comunque le impostazioni selezionate?",
                           "Attenzione!", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        Else
            response = DialogResult.Yes
        End If
        If response = DialogResult.No Then
            Exit Sub
        End If

        Cursor = Cursors.WaitCursor
        Dim anyFailed As Boolean = False

        ' The Ok values go to index 0 and again to index 9, and the Error values to 1 and 10, so
        ' seven writes cover five rows of controls.
        devices_shared.CV.CVSetOutputPointDelay(0, 0, lockOk.Value, alarmOk.Value, Nothing,
                                                Nothing, buzzerOk.Value, Nothing, Nothing, Nothing, returnVal)
        ' Writes are not stopped on failure: every call runs and anyFailed records whether any
        ' left a nonzero returnVal, e.g. if only the index 6 write fails, the other six still
        ' apply but the warning appears.
        If returnVal <> 0 Then anyFailed = True
        devices_shared.CV.CVSetOutputPointDelay(0, 9, lockOk.Value, alarmOk.Value, Nothing,
                                                Nothing, buzzerOk.Value, Nothing, Nothing, Nothing, returnVal)
        If returnVal <> 0 Then anyFailed = True
        devices_shared.CV.CVSetOutputPointDelay(0, 1, lockError.Value, alarmError.Value, Nothing,
                                                Nothing, buzzerError.Value, Nothing, Nothing, Nothing, returnVal)
        If returnVal <> 0 Then anyFailed = True
        devices_shared.CV.CVSetOutputPointDelay(0, 10, lockError.Value, alarmError.Value, Nothing,
                                                Nothing, buzzerError.Value, Nothing, Nothing, Nothing, returnVal)
        If returnVal <> 0 Then anyFailed = True
        devices_shared.CV.CVSetOutputPointDelay(0, 11, lockTz.Value, alarmTz.Value, Nothing,
                                                Nothing, buzzerTz.Value, Nothing, Nothing, Nothing, returnVal)
        If returnVal <> 0 Then anyFailed = True
        devices_shared.CV.CVSetOutputPointDelay(0, 6, lockTamper.Value, alarmTamper.Value, Nothing,
                                                Nothing, buzzerTamper.Value, Nothing, Nothing, Nothing, returnVal)
        If returnVal <> 0 Then anyFailed = True
        devices_shared.CV.CVSetOutputPointDelay(0, 5, lockButton.Value, alarmButton.Value, Nothing,
                                                Nothing, buzzerButton.Value, Nothing, Nothing, Nothing, returnVal)
        If returnVal <> 0 Then anyFailed = True

        Cursor = Cursors.Default

        ' On failure setRelay stays enabled so the values can be corrected and applied again.
        If anyFailed Then
            MessageBox.Show("Impossibile applicare i valori selezionati. Controllare i valori inseriti.",
                            "Attenzione!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' The button is disabled again only when every write reports status 0, so it waits for
        ' the next edit.
        setRelay.Enabled = False
    End Sub

    ''' <summary>
    ''' Handles KeyPress as well as ValueChanged, so typing in a control enables setRelay even
    ''' before its value is committed.
    ''' </summary>
    Private Sub attivaSetRelay_ValueChanged(sender As Object, e As EventArgs) Handles lockOk.KeyPress, alarmOk.KeyPress, buzzerOk.KeyPress,
                                    lockError.KeyPress, alarmError.KeyPress, buzzerError.KeyPress, lockTz.KeyPress, alarmTz.KeyPress, buzzerTz.KeyPress,
                                    lockTamper.KeyPress, alarmTamper.KeyPress, buzzerTamper.KeyPress, buzzerButton.KeyPress, alarmButton.KeyPress, lockButton.KeyPress,
                                    lockOk.ValueChanged, alarmOk.ValueChanged, buzzerOk.ValueChanged,
                                    lockError.ValueChanged, alarmError.ValueChanged, buzzerError.ValueChanged, lockTz.ValueChanged, alarmTz.ValueChanged, buzzerTz.ValueChanged,
                                    lockTamper.ValueChanged, alarmTamper.ValueChanged, buzzerTamper.ValueChanged, buzzerButton.ValueChanged, alarmButton.ValueChanged, lockButton.ValueChanged
        setRelay.Enabled = True
    End Sub
End Class
