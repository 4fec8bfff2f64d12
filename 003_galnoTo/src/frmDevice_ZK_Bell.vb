' Lets the user list and program timed bell schedules on a connected device through the shared ZK
' calls, in a borderless form that can be dragged by its body, title or main panel. Load decides
' from device.devType whether the simpler custom layout applies. RefreshBells then builds a
' DataTable whose columns follow that choice and has GetAllBells fill it. The add/edit button
' reads the inputs, packs the checked days into a wd bit mask and hands everything to SetBellInfo,
' which checks capacity and relay support before writing. A success triggers RefreshBells again,
' and the bulk read and the write are each bracketed by EnableDevice(1, False) and EnableDevice(1,
' True).
Imports ToolKit

Public Class frmDevice_ZK_Bell

    ''' <summary>
    ''' drag, mousex and mousey are shared by the three mouse handlers: MouseDown starts the drag,
    ''' MouseMove repositions the form while drag is True, and MouseUp ends it.
    ''' </summary>
    Private drag As Boolean
    Private mousex As Integer
    Private mousey As Integer
    ''' <summary>
    ''' Schedule limit used both for the capacity checks in SetBellInfo and as the denominator of
    ''' the count in the title.
    ''' </summary>
    Private MaxSchedules As Integer = 63
    ''' <summary>
    ''' Set once in Load; RefreshBells and GetAllBells both branch on it, so every row key
    ''' GetAllBells writes matches a column RefreshBells created.
    ''' </summary>
    Private show_custom As Boolean
    ''' <summary>
    ''' Each day is its own bit, so a day set is the sum of its days, e.g. Monday, Wednesday and
    ''' Friday give 1 + 4 + 16 = 21, and HasFlag tests one bit at a time.
    ''' </summary>
    <Flags>
    Private Enum wd As Integer
        Never = 0
        Monday = 1
        Tuesday = 2
        Wednesday = 4
        Thursday = 8
        Friday = 16
        Saturday = 32
        Sunday = 64
    End Enum

#Region "Properies"
    ''' <summary>
    ''' Must be assigned before the form loads, since Load reads device.devType and a Nothing value
    ''' there throws NullReferenceException.
    ''' </summary>
    Friend device As CModule.Devices.TS_Device
#End Region

#Region "Form events"
    Private Sub frmDevice_ZK_Bell_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp, lTitolo.MouseUp, pMain.MouseUp
        drag = False
    End Sub
    Private Sub frmDevice_ZK_Bell_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown, lTitolo.MouseDown, pMain.MouseDown
        drag = True
        ' Keeps the cursor's offset from the form's top-left corner, so moving preserves where the
        ' form was grabbed instead of snapping its corner to the cursor.
        mousex = Cursor.Position.X - Me.Left
        mousey = Cursor.Position.Y - Me.Top
    End Sub
    Private Sub frmDevice_ZK_Bell_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove, lTitolo.MouseMove, pMain.MouseMove
        If drag Then
            Me.Top = Cursor.Position.Y - mousey
            Me.Left = Cursor.Position.X - mousex
        End If
    End Sub


    Private Sub frmDevice_ZK_Bell_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        comb_waveIndex.SelectedIndex = 0
        comb_bellType.SelectedIndex = 0

        ' True only for the SRDEXT485 and SRD485 types; these get one duration column instead of
        ' the ring, type, buzzer and relay columns, and the ring type and relay panels are hidden.
        show_custom =
            (device.devType = CModule.Devices.ts_devices.SRDEXT485) Or
            (device.devType = CModule.Devices.ts_devices.SRD485)

        pa_tipologia_suoneria.Visible = Not show_custom
        pa_chiusura_rele.Visible = Not show_custom

        If show_custom Then la_cicalino.Text = "Durata(s)"

        ' Seeds the time picker with the current time; the add/edit button later parses its
        ' displayed text for hour and minute.
        dt_time.Value = Now

        RefreshBells()


    End Sub

    Private Sub Chiudi_Click(sender As Object, e As EventArgs) Handles Chiudi.Click
        Me.Close()
    End Sub

    Private Sub btn_getAllBell_Click(sender As Object, e As EventArgs) Handles btn_getAllBell.Click
        RefreshBells()
    End Sub
#End Region


#Region "Subs"
    Private Sub RefreshBells()
        ' Tag holds the base title and must not be Nothing; the trailing dots show while the read
        ' runs and the count replaces them afterwards.
        lTitolo.Text = $"{lTitolo.Tag.ToString()} ..."
        ' A new table is built on every refresh, so rows from an earlier read never linger, and
        ' clearing the grid columns lets AutoGenerateColumns rebuild them from the new schema.
        Dim dt_allBell As New DataTable("dt_allBell")
        gv_BellInfo.AutoGenerateColumns = True
        gv_BellInfo.Columns.Clear()

        With dt_allBell
            .Columns.Add("ID", Type.GetType("System.String"))
            .Columns.Add("Attiva", Type.GetType("System.Int32"))
            .Columns.Add("Orario", Type.GetType("System.String"))
            If show_custom Then
                .Columns.Add("Durata(s)", Type.GetType("System.Int32"))
            Else
                .Columns.Add("Suoneria", Type.GetType("System.Int32"))
                .Columns.Add("Tipologia", Type.GetType("System.Int32"))
                .Columns.Add("Cicalino(s)", Type.GetType("System.Int32"))
                .Columns.Add("Relè(s)", Type.GetType("System.Int32"))
            End If
            .Columns.Add("Lun", Type.GetType("System.Int32"))
            .Columns.Add("Mar", Type.GetType("System.Int32"))
            .Columns.Add("Mer", Type.GetType("System.Int32"))
            .Columns.Add("Gio", Type.GetType("System.Int32"))
            .Columns.Add("Ven", Type.GetType("System.Int32"))
            .Columns.Add("Sab", Type.GetType("System.Int32"))
            .Columns.Add("Dom", Type.GetType("System.Int32"))
        End With

        gv_BellInfo.DataSource = dt_allBell
        ' Widths are set after binding because the columns exist only once DataSource has
        ' generated them.
        For a As Integer = 0 To gv_BellInfo.ColumnCount - 1
            gv_BellInfo.Columns(a).Width = 60
        Next

        Me.Cursor = Cursors.WaitCursor
        GetAllBells(dt_allBell)
        Me.Cursor = Cursors.Default

        ' With 12 schedules read the title ends in (12/63).
        lTitolo.Text = $"{lTitolo.Tag.ToString()} ({dt_allBell.Rows.Count}/{MaxSchedules})"
        ' Focus moves to the ID box with its text selected so the next ID can be typed straight
        ' over it.
        nud_bellID.Focus()
        nud_bellID.Select(0, nud_bellID.Text.Length)

    End Sub
    Private Sub GetAllBells(ByRef dt_allBell As DataTable)
        ' Rows are added while GetEachBellInfo returns True; the closing EnableDevice(1, True)
        ' runs whether or not ReadAllBellSchData succeeds, and on failure the table stays empty.
        CModule.Devices.devices_shared.ZK.EnableDevice(1, False)
        'Listo tutte le campanelle nel dispositivo

        If CModule.Devices.devices_shared.ZK.ReadAllBellSchData(1) Then

            Dim campSuona As Integer
            Dim campAttiva As Integer
            Dim campOra As Integer
            Dim campMin As Integer
            Dim campSoundIndex As Integer
            Dim campType As Integer
            Dim campCicalinoTime As Integer
            Dim campReleTime As Integer
            Dim campDaysBinary As wd

            While CModule.Devices.devices_shared.ZK.GetEachBellInfo(1, campDaysBinary, campSuona, campAttiva, campOra, campMin, campSoundIndex, campType, campCicalinoTime, campReleTime)

                Dim tmp_row As DataRow = dt_allBell.NewRow
                tmp_row("ID") = campSuona
                tmp_row("Attiva") = campAttiva
                ' Minutes are padded to two digits and hours are not, so hour 8 and minute 5 show
                ' as 8:05.
                tmp_row("Orario") = $"{campOra}:{campMin.ToString().PadLeft(2, "0"c)}"
                If show_custom Then
                    ' In the custom layout a type 1 schedule shows a duration of 0 and any other
                    ' type shows the buzzer time.
                    If campType = 1 Then
                        tmp_row("Durata(s)") = 0
                    Else
                        tmp_row("Durata(s)") = campCicalinoTime
                    End If
                Else
                    tmp_row("Suoneria") = campSoundIndex
                    tmp_row("Tipologia") = campType
                    ' Only the timers matching the type are shown: type 0 keeps the buzzer time,
                    ' type 1 the relay time, any other type both, and an unused one reads 0.
                    If campType = 0 Then
                        tmp_row("Cicalino(s)") = campCicalinoTime
                        tmp_row("Relè(s)") = 0
                    ElseIf campType = 1 Then
                        tmp_row("Cicalino(s)") = 0
                        tmp_row("Relè(s)") = campReleTime
                    Else
                        tmp_row("Cicalino(s)") = campCicalinoTime
                        tmp_row("Relè(s)") = campReleTime
                    End If
                End If

                ' Each day column gets 1 or 0 from its bit, so a mask of 21 marks Lun, Mer and
                ' Ven.
                tmp_row("Lun") = If(campDaysBinary.HasFlag(wd.Monday), 1, 0)
                tmp_row("Mar") = If(campDaysBinary.HasFlag(wd.Tuesday), 1, 0)
                tmp_row("Mer") = If(campDaysBinary.HasFlag(wd.Wednesday), 1, 0)
                tmp_row("Gio") = If(campDaysBinary.HasFlag(wd.Thursday), 1, 0)
                tmp_row("Ven") = If(campDaysBinary.HasFlag(wd.Friday), 1, 0)
                tmp_row("Sab") = If(campDaysBinary.HasFlag(wd.Saturday), 1, 0)
                tmp_row("Dom") = If(campDaysBinary.HasFlag(wd.Sunday), 1, 0)
                dt_allBell.Rows.Add(tmp_row)

            End While
        End If
        CModule.Devices.devices_shared.ZK.EnableDevice(1, True)

    End Sub

    Private Sub btn_addEditBell_Click(sender As Object, e As EventArgs) Handles btn_addEditBell.Click

        Dim id As Integer = 0
        Dim stato As Integer = 0
        Dim ora As Integer = 0
        Dim min As Integer = 0
        Dim suoneria As Integer = 0
        Dim tipo As Integer = 0
        Dim durata_cicalino As Integer = 0
        Dim durata_rele As Integer = 0
        Dim m_w As wd = wd.Never


        ' IDs below 1 are refused before anything is sent to the device.
        If nud_bellID.Value < 1 Then
            MessageBox.Show("ID Sirena non valido", "Verificare i campi", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            nud_bellID.Focus()
            Exit Sub
        End If

        ' Hour and minute come from the picker's displayed text rather than its Value.
        Dim isTime As Date = Date.Parse(dt_time.Text)
        ora = isTime.Hour
        min = isTime.Minute
        id = Convert.ToInt32(nud_bellID.Value)
        stato = Convert.ToInt32(cb_status.Checked)
        ' Voice numbers start at 1, so the first wave entry sends 1, while the type is the raw
        ' index, so the bell type list must stay in 0, 1, 2 order.
        suoneria = comb_waveIndex.SelectedIndex + 1
        tipo = comb_bellType.SelectedIndex
        durata_cicalino = Convert.ToInt32(nud_InnerDelay.Value)
        durata_rele = Convert.ToInt32(nud__ExtDelay.Value)

        ' Each checkbox adds its own bit at most once, so the sum equals a bitwise Or; with none
        ' checked the mask stays wd.Never (0).
        If cb_Mon.Checked Then m_w += wd.Monday
        If cb_Tue.Checked Then m_w += wd.Tuesday
        If cb_Wed.Checked Then m_w += wd.Wednesday
        If cb_Thu.Checked Then m_w += wd.Thursday
        If cb_Fri.Checked Then m_w += wd.Friday
        If cb_Sat.Checked Then m_w += wd.Saturday
        If cb_Sun.Checked Then m_w += wd.Sunday

        Me.Cursor = Cursors.WaitCursor
        Dim resp As Integer = SetBellInfo(m_w, id, stato, ora, min, suoneria, tipo, durata_cicalino, durata_rele)
        Me.Cursor = Cursors.Default

        Dim releadRefresh As Boolean = False
        Select Case resp
            ' Values -3 to -1 are the refusals and write failures SetBellInfo returns, and each has
            ' already shown its own message.
            Case -3 To -1
                If tscore.mdlComune.APP.Debug Then MessageBox.Show($"Programmazione num. {id.ToString} fallita restituendo il seguente codice errore: {resp}", "[Debug] Oops!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Case Else
                ' Only 1 and 2 reach this branch: 2 means the index already held a schedule and
                ' was overwritten, 1 means a new one was written.
                releadRefresh = True
                MessageBox.Show($"Programmazione num. {id.ToString} {If(resp = 2, "MODIFICATA", "CREATA")} con successo!", "Successo!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Select


        Me.Cursor = Cursors.WaitCursor
        ' The grid is reloaded only after a success, so a failed attempt leaves the previous list
        ' on screen.
        If releadRefresh Then RefreshBells()
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub bu_delete_Click(sender As Object, e As EventArgs) Handles bu_delete.Click

    End Sub

    'Rinominando le opzioni di configurazione di SDK ZK, l'utente ci capisce di più ed evitiamo doppioni
    'La logica funzionante è invariata e prevede la sincronizzazione con la GUI
    Private Function SetBellInfo(weekday As Integer, index As Integer, enable As Integer, hour As Integer, min As Integer, voice As Integer, bellway As Integer, innerbelldelay As Integer, extbelldelay As Integer) As Integer
        'bellway = type (0=inner 1=external 2=inner&external)
        Dim result As Integer = 0

        ' These receive whatever GetBellSchDataEx reads for the index; only its True/False result
        ' is used.
        Dim bellID As Integer = 0
        Dim bellStato As Integer = 0
        Dim bellHour As Integer = 0
        Dim bellMIn As Integer = 0
        Dim bellSound As Integer = 0
        Dim bellType As Integer = 0
        Dim bellCicalino As Integer = 0
        Dim bellRele As Integer = 0
        Dim c_max_programmables As Integer

        Dim canWrite As Boolean
        Dim canUpdate As Boolean

        ' The value returned in c_max_programmables is compared with MaxSchedules: above 63
        ' neither adding nor editing is allowed, exactly 63 allows editing only, below 63 allows
        ' both.
        CModule.Devices.devices_shared.ZK.GetDayBellSchCount(1, c_max_programmables)
        If c_max_programmables > MaxSchedules Then
            canWrite = False
            canUpdate = False
        ElseIf c_max_programmables = MaxSchedules Then
            'Posso solo modificare
            canWrite = False
            canUpdate = True
        Else
            'Posso aggiungere
            canWrite = True
            canUpdate = True
        End If
        'Controllo lo stato della programmazione
        If CModule.Devices.devices_shared.ZK.GetBellSchDataEx(1, bellID, index, bellStato, bellHour, bellMIn, bellSound, bellType, bellCicalino, bellRele) Then

            ' Reaching here means GetBellSchDataEx found the index, so this is an edit, refused
            ' with -3 only when the stored total already exceeds the limit.
            If Not canUpdate Then
                MessageBox.Show($"La memoria delle programmazioni eccede il massimo consentito ({MaxSchedules}){common.NL}{common.NL}Eliminare le programmazioni in eccesso direttamente dal dispositivo hardware e riprovare", "Limite raggiunto", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return (-3)
            End If
            ' result becomes 1 here and rises to 2 after a successful write, which the caller
            ' reports as a modification.
            result += 1

        Else
            ' A new index needs free room, so at a total of 63 the call returns -2.
            If Not canWrite Then
                MessageBox.Show($"Raggingo il massimo numero di programmazioni possibili ({MaxSchedules})", "Limite raggiunto", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return (-2)
            End If

        End If

        'Controllo il supporto del dispositivo che ha richiesto la programmazione di una sirena esterna che funga da relè
        Dim iBellExtUse As Integer = 0
        CModule.Devices.devices_shared.ZK.GetDeviceInfo(1, 79, iBellExtUse)
        ' A value of zero or less in iBellExtUse rejects types 1 and 2 with -1, while type 0
        ' passes regardless.
        If iBellExtUse <= 0 AndAlso (bellway = 1 Or bellway = 2) Then
            MessageBox.Show("Il dispositivo non supporta la sirena esterna su relè", "Non supportato", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return (-1)
        End If

        CModule.Devices.devices_shared.ZK.EnableDevice(1, False)
        ' RefreshData(1) and the increment follow only a successful SetBellSchDataEx, and
        ' EnableDevice(1, True) runs afterwards on both outcomes.
        If CModule.Devices.devices_shared.ZK.SetBellSchDataEx(1, weekday, index, enable, hour, min, voice, bellway, innerbelldelay, extbelldelay) Then
            CModule.Devices.devices_shared.ZK.RefreshData(1)
            result += 1
        Else
            ' GetLastError fills result with a code that is shown if nonzero; either way result is
            ' then forced to -1 so the caller sees a failure.
            CModule.Devices.devices_shared.ZK.GetLastError(result)
            If result <> 0 Then
                MessageBox.Show($"Programmazione fallita restituendo il seguente codice errore:{common.NL}{common.NL}{result.ToString()}")
            Else
                MessageBox.Show("Comunicazione con il dispositivo fallita")
            End If
            result = -1
        End If
        CModule.Devices.devices_shared.ZK.EnableDevice(1, True)

        Return result

    End Function

#End Region


End Class
