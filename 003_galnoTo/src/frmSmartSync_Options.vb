' Options dialog for the shared SmartSync service. It loads the service's settings into checkboxes
' and numeric fields, writes each user edit straight back to the service and saves it, and shows
' the live sync state. On load it fills the controls first and attaches the change handlers only
' afterwards. It subscribes to the service's sync events while open and detaches them on closing.
' Each event handler hands its label and button updates to the UI thread through Invoke.
Imports tscore
Imports CModule.Devices

Public Class frmSmartSync_Options
    ''' <summary>
    ''' Set once on load and used by every handler, so no handler may run before the form has
    ''' loaded.
    ''' </summary>
    Dim ss As TS_SmartSync

    Private Sub frmSmartSync_Options_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Me.Icon = APP.Icon

        ss = APP.Services.SmartSync

        ckSmartSync_Logger.Checked = ss.Logger

        ' A stored zero is shown as the control's minimum. Nothing is saved here, because the
        ' ValueChanged handler is not attached yet, so the stored zero stays until the user edits
        ' the field.
        nSmartSync_delay.Value = If(ss.Delay = 0, nSmartSync_delay.Minimum, ss.Delay)


        nSmartSync_clear.Value = If(ss.ClearAfter = 0, nSmartSync_clear.Minimum, ss.ClearAfter)


        ckSmartSync_Clear.Checked = ss.Clear
        pa_clear.Enabled = ss.Clear

        ckSmartSync_Download.Checked = ss.BackgroundActions.HasFlag(ESyncAction.ClockData)
        ' Upload is shown checked only when the Pro module can be activated and the UserData flag
        ' is set. Otherwise the box is also disabled and a notice is shown.
        ckSmartSync_Upload.Checked = APP.Mods.SmartSync_Pro.Activable AndAlso ss.BackgroundActions.HasFlag(ESyncAction.UserData)
        If Not APP.Mods.SmartSync_Pro.Activable Then
            ckSmartSync_Upload.Enabled = False
            la_missing_pro.Visible = True
        End If

        ' Active and Initialized shows the initialized state, then running or ended depending on
        ' Running. Active without Initialized shows pending. Not Active shows stopped. SyncPending
        ' has no Invoke wrapper because it is only called here, on the UI thread.
        If ss.State.HasFlag(ESmartSyncState.Active) Then
            If ss.State.HasFlag(ESmartSyncState.Initialized) Then
                SyncInitialized()

                If ss.State.HasFlag(ESmartSyncState.Running) Then
                    SyncStarted()
                Else
                    SyncEnded()
                End If

            Else
                SyncPending()
            End If
        Else
            SyncStopped()
        End If

        ' Attached only after the controls are filled, so filling them does not write values back
        ' or call Save.
        AddHandler ckSmartSync_Logger.CheckedChanged, AddressOf ckSmartSync_Logger_CheckedChanged
        AddHandler ckSmartSync_Clear.CheckedChanged, AddressOf ckSmartSync_Clear_CheckedChanged
        AddHandler nSmartSync_clear.ValueChanged, AddressOf nSmartSync_clear_ValueChanged
        AddHandler nSmartSync_delay.ValueChanged, AddressOf nSmartSync_delay_ValueChanged
        AddHandler ckSmartSync_Download.CheckedChanged, AddressOf ckSmartSync_Download_CheckedChanged
        AddHandler ckSmartSync_Upload.CheckedChanged, AddressOf ckSmartSync_Upload_CheckedChanged

        AddHandler ss.SyncStopped, AddressOf SyncStopped
        AddHandler ss.SyncInitialized, AddressOf SyncInitialized
        AddHandler ss.SyncStarted, AddressOf SyncStarted
        AddHandler ss.SyncEnded, AddressOf SyncEnded
        AddHandler ss.SyncDelay, AddressOf SyncDelay
    End Sub

    ''' <summary>
    ''' Detaches the service events so the service no longer calls into a form that is closing.
    ''' </summary>
    Private Sub frmSmartSync_Options_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        RemoveHandler ss.SyncDelay, AddressOf SyncDelay
        RemoveHandler ss.SyncEnded, AddressOf SyncEnded
        RemoveHandler ss.SyncStarted, AddressOf SyncStarted
        RemoveHandler ss.SyncInitialized, AddressOf SyncInitialized
        RemoveHandler ss.SyncStopped, AddressOf SyncStopped
    End Sub

    Private Sub SyncInitialized()
        ' Service events may arrive on another thread. Invoke runs the update on the UI thread and
        ' waits for it to finish.
        If Me.InvokeRequired Then
            Me.Invoke(Sub() SyncInitialized_ui())
        Else
            SyncInitialized_ui()
        End If
    End Sub

    Private Sub SyncInitialized_ui()
        la_ss_state.Text = "Attivo, in esecuzione"
        la_ss_state.ForeColor = Color.DarkGreen
    End Sub

    Private Sub SyncStopped()
        If Me.InvokeRequired Then
            Me.Invoke(Sub() SyncStopped_ui())
        Else
            SyncStopped_ui()
        End If
    End Sub

    Private Sub SyncStopped_ui()
        la_ss_state.Text = "Inattivo su questa postazione"
        la_ss_state.ForeColor = Color.Red

        la_delay_action.Text = "Prossimo avvio tra ..."
        la_delay.Text = "/"

        bu_force_delay.Enabled = False
    End Sub

    Private Sub SyncStarted()
        If Me.InvokeRequired Then
            Me.Invoke(Sub() SyncStarted_ui())
        Else
            SyncStarted_ui()
        End If
    End Sub

    Private Sub SyncStarted_ui()
        la_delay_action.Text = "Sincronizzazione in corso ..."
        la_delay.Text = ""

        bu_force_delay.Enabled = False
    End Sub

    Private Sub SyncEnded()
        If Me.InvokeRequired Then
            Me.Invoke(Sub() SyncEnded_ui())
        Else
            SyncEnded_ui()
        End If
    End Sub

    Private Sub SyncEnded_ui()
        la_delay_action.Text = "Prossimo avvio tra ..."

        la_delay.Text = ""

        bu_force_delay.Enabled = True
    End Sub

    Private Sub SyncPending()
        la_ss_state.Text = "Attivo, in esecuzione su un altra postazione"
        la_ss_state.ForeColor = Color.DarkOrange

        bu_force_delay.Enabled = False

        la_delay_action.Text = "Prossimo avvio tra ..."
        la_delay.Text = "/"
    End Sub

    ''' <summary>
    ''' The delay is taken as milliseconds and cut to whole seconds by integer division. For
    ''' example, 2500 gives 2 and the plural word, while anything under 2000 gives the singular.
    ''' </summary>
    Private Sub SyncDelay(delay As Integer)
        Dim seconds As Integer = delay \ 1000
        Dim strSeconds As String = ""

        If seconds > 1 Then
            strSeconds = "secondi"
        Else
            strSeconds = "secondo"
        End If

        If Me.InvokeRequired Then
            Me.Invoke(Sub() SyncDelay_ui(delay, strSeconds))
        Else
            SyncDelay_ui(delay, strSeconds)
        End If
    End Sub

    Private Sub SyncDelay_ui(delay As Integer, strSeconds As String)
        ' Recomputes the whole seconds from the raw delay instead of passing the already computed
        ' value.
        la_delay.Text = $"{(delay \ 1000).ToString} {strSeconds}"
    End Sub

    Private Sub ckSmartSync_Logger_CheckedChanged(sender As Object, e As EventArgs)
        ' Every setting handler updates the service and saves at once, so there is no separate
        ' confirm step.
        ss.Logger = ckSmartSync_Logger.Checked

        ss.Save()
    End Sub

    Private Sub nSmartSync_clear_ValueChanged(sender As Object, e As EventArgs)
        ss.ClearAfter = CInt(nSmartSync_clear.Value)
        ss.Save()
    End Sub

    Private Sub nSmartSync_delay_ValueChanged(sender As Object, e As EventArgs)
        ss.Delay = CInt(nSmartSync_delay.Value)
        ss.Save()
    End Sub

    Private Sub bu_force_delay_Click(sender As Object, e As EventArgs) Handles bu_force_delay.Click
        ' Passes an unsigned zero. The button is enabled only in the ended state and disabled in
        ' every other state.
        ss.ForceDelay(0UI)
    End Sub

    Private Sub ckSmartSync_Clear_CheckedChanged(sender As Object, e As EventArgs)
        ' The clear-after panel is usable only while Clear is checked, matching what load sets.
        pa_clear.Enabled = ckSmartSync_Clear.Checked
        ss.Clear = ckSmartSync_Clear.Checked
        ss.Save()
    End Sub

    Private Sub ckSmartSync_Download_CheckedChanged(sender As Object, e As EventArgs)
        If ckSmartSync_Download.Checked Then
            ' Or sets only the ClockData bit, and And Not clears only that bit, so the UserData
            ' bit is left as it was.
            ss.BackgroundActions = ss.BackgroundActions Or ESyncAction.ClockData
        Else
            ss.BackgroundActions = ss.BackgroundActions And Not ESyncAction.ClockData
        End If

        ss.Save()
    End Sub

    Private Sub ckSmartSync_Upload_CheckedChanged(sender As Object, e As EventArgs)
        If ckSmartSync_Upload.Checked Then
            ' Same bit handling for UserData. This box can only change when the Pro module can be
            ' activated, since it is disabled otherwise.
            ss.BackgroundActions = ss.BackgroundActions Or ESyncAction.UserData
        Else
            ss.BackgroundActions = ss.BackgroundActions And Not ESyncAction.UserData
        End If

        ss.Save()
    End Sub
End Class
