' Reads and edits two kinds of schedule data on a device: the weekly time sections of a numbered
' segment and the four entries of a numbered group. On load it fills a seven-row day grid, reads
' the selected segment and group through device.AV, and hides frmDevice1 until the form closes.
' Changing either numeric selector reloads its grid. Typing digits enables the matching save
' button, which converts the grid back into an array and writes it to the device. A failed read
' shows a message and closes the form.
Imports CModule.Devices
Imports tscore

Public Class frmDevice_AV_TZ
    ''' <summary>
    ''' Must be set by the caller before the form is shown, since Load dereferences it at once; it
    ''' is cast to TS_Device for name, number and serial, and its AV member carries every device
    ''' call.
    ''' </summary>
    Friend device As AVOld_Device = Nothing

    Private Sub frmDevice_AV_TZ_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        lTitolo.Text &= " " & CType(device, TS_Device).devName & " [" & CType(device, TS_Device).devNum & "]"

        'disable elements
        dgGroup.Enabled = False
        dgTimeSection.Enabled = False

        'setting of TimeSection column
        dgTimeSection.Rows.Add(7)
        dgTimeSection.Rows(0).Cells(0).Value = "Lunedì"
        dgTimeSection.Rows(1).Cells(0).Value = "Martedì"
        dgTimeSection.Rows(2).Cells(0).Value = "Mercoledì"
        dgTimeSection.Rows(3).Cells(0).Value = "Giovedì"
        dgTimeSection.Rows(4).Cells(0).Value = "Venerdì"
        dgTimeSection.Rows(5).Cells(0).Value = "Sabato"
        dgTimeSection.Rows(6).Cells(0).Value = "Domenica"

        nTimeSection.Enabled = True
        nGroup.Enabled = True

        'retrieve data for segment 1
        Dim bOK As Boolean = CBool(LeggiTZ_TimeSection(device.AV, CInt(nTimeSection.Value)))

        'retrieve data for group 2
        bOK = bOK AndAlso LeggiTZ_Group(device.AV, CInt(nGroup.Value))
        If Not bOK Then
            ' Message
            MessageBox.Show("La raccolta informazioni dal dispositivo non è andata a buon fine", "Errore di lettura", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Exit Sub keeps the line below from hiding frmDevice1 again after FormClosing has
            ' made it visible.
            Me.Close()
            Exit Sub
        End If

        'Nasconde la maschera di comando
        frmDevice1.Visible = False
    End Sub

    ''' <summary>
    ''' Disables the grid while reading and re-enables it afterwards even on failure; on success the
    ''' grid matches the device, so the save button is turned off.
    ''' </summary>
    Private Function LeggiTZ_TimeSection(AV As IAVInterop, nTS As Integer)
        Me.Cursor = Cursors.WaitCursor

        Dim bOK As Boolean = True
        Dim t(6) As CKT_AV.TIMESECT

        dgTimeSection.Enabled = False

        If AV_CommonMethods.GetTimeSection(AV, t, nTS, CType(device, TS_Device).Serial) Then
            For i = 0 To t.Length - 1
                dgTimeSection.Rows(i).Cells(1).Value = t(i).bHour
                dgTimeSection.Rows(i).Cells(2).Value = t(i).bMinute
                dgTimeSection.Rows(i).Cells(3).Value = t(i).eHour
                dgTimeSection.Rows(i).Cells(4).Value = t(i).eMinute
            Next
            ' A reload replaces any unsaved edits in the grid, so there is nothing left to save.
            SalvaSegmento.Enabled = False
        Else
            bOK = False
        End If

        dgTimeSection.Enabled = True

        Me.Cursor = Cursors.Default

        Return bOK
    End Function

    Private Sub nTimeSection_ValueChanged(sender As Object, e As System.EventArgs) Handles nTimeSection.ValueChanged
        If nTimeSection.Enabled Then
            ' The Enabled check means reads only happen once Load has enabled the selector.
            If Not CBool(LeggiTZ_TimeSection(device.AV, CInt(nTimeSection.Value))) Then
                ' Message
                MessageBox.Show("La raccolta informazioni dal dispositivo non è andata a buon fine", "Errore di lettura", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
            End If
        End If
    End Sub

    Private Sub frmDevice_AV_TZ_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        frmDevice1.Visible = True
    End Sub

    Private Sub SalvaSegmento_Click(sender As System.Object, e As System.EventArgs) Handles SalvaSegmento.Click
        SalvaSegmento_sub(device.AV)
    End Sub

    ''' <summary>
    ''' Convert.ToByte throws on non-numeric text or values outside 0-255; any such cell aborts the
    ''' whole save with a message and nothing is written.
    ''' </summary>
    Private Sub SalvaSegmento_sub(ByRef AV As IAVInterop)
        Dim sMsg = "Verificare i valori inseriti" & NL & NL & "Nota: inserire esclusivamente valori numerici corrispondenti ad ore (0-23) o minuti (0-59)"
        Dim t(6) As CKT_AV.TIMESECT

        Try
            For i = 0 To t.Length - 1
                t(i).bHour = Convert.ToByte(dgTimeSection.Rows(i).Cells(1).Value)
                t(i).bMinute = Convert.ToByte(dgTimeSection.Rows(i).Cells(2).Value)
                t(i).eHour = Convert.ToByte(dgTimeSection.Rows(i).Cells(3).Value)
                t(i).eMinute = Convert.ToByte(dgTimeSection.Rows(i).Cells(4).Value)
            Next
        Catch ex As Exception
            MessageBox.Show(sMsg, "Salvataggio segmento fallito", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        ' Writes to the segment number currently shown in nTimeSection; a failed write leaves the
        ' save button enabled so the user can retry.
        If AV.CKT_SetTimeSection(CType(device, TS_Device).Serial, CInt(nTimeSection.Value), t) Then
            SalvaSegmento.Enabled = False
        Else
            MessageBox.Show(sMsg, "Salvataggio segmento fallito", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub dgTimeSection_EditingControlShowing(sender As Object, e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgTimeSection.EditingControlShowing
        If dgTimeSection.Enabled Then
            If dgTimeSection.CurrentCell.ColumnIndex > 0 Then
                ' The grid reuses one editing TextBox across cells, so removing the handler first
                ' keeps it attached once instead of once per edit; column 0, the day label, gets
                ' no filter.
                RemoveHandler CType(e.Control, TextBox).KeyPress, AddressOf SegmentColumn_KeyPress
                AddHandler CType(e.Control, TextBox).KeyPress, AddressOf SegmentColumn_KeyPress
            End If
        End If
    End Sub

    Private Sub SegmentColumn_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        If dgTimeSection.Enabled Then
            ' Letters and symbols are swallowed, while digits and control keys such as Backspace
            ' pass through and enable saving; typing "7" enables the button, typing "a" does
            ' nothing.
            If Not Char.IsDigit(CStr(e.KeyChar)) And Char.IsControl(CStr(e.KeyChar)) = False Then
                e.Handled = True
            Else
                SalvaSegmento.Enabled = True
            End If
        End If
    End Sub

    Private Sub dgGroup_EditingControlShowing(sender As Object, e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgGroup.EditingControlShowing
        If dgGroup.Enabled Then
            If dgGroup.CurrentCell.ColumnIndex > 0 Then
                RemoveHandler CType(e.Control, TextBox).KeyPress, AddressOf GroupColumn_KeyPress
                AddHandler CType(e.Control, TextBox).KeyPress, AddressOf GroupColumn_KeyPress
            End If
        End If
    End Sub

    Private Sub GroupColumn_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        If dgGroup.Enabled Then
            If Not Char.IsDigit(CStr(e.KeyChar)) And Char.IsControl(CStr(e.KeyChar)) = False Then
                e.Handled = True
            Else
                SalvaGruppo.Enabled = True
            End If
        End If
    End Sub

    Private Sub SalvaGruppo_Click(sender As System.Object, e As System.EventArgs) Handles SalvaGruppo.Click
        SalvaGruppo_sub(device.AV)
    End Sub

    Private Sub SalvaGruppo_sub(ByRef AV As IAVInterop)
        Dim sMsg = "Verificare i valori inseriti" & NL & NL & "Nota: inserire esclusivamente valori numerici corrispondenti ai segmenti (1-32), oppure 0"
        ' Four entries, read from columns 1-4 of the single group row; CInt throws on non-numeric
        ' text, which is caught below.
        Dim g(3) As Integer

        Try
            For i = 0 To g.Length - 1
                g(i) = CInt(dgGroup.Rows(0).Cells(i + 1).Value)
            Next
        Catch ex As Exception
            MessageBox.Show(sMsg, "Salvataggio pianifincazione fallita", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        ' Writes the four values to the group number currently shown in nGroup.
        If AV.CKT_SetGroup(CType(device, TS_Device).Serial, CInt(nGroup.Value), g) Then
            SalvaGruppo.Enabled = False
        Else
            MessageBox.Show(sMsg, "Salvataggio pianifincazione fallita", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Function LeggiTZ_Group(ByRef AV As IAVInterop, nGroup As Integer) As Boolean
        Me.Cursor = Cursors.WaitCursor

        Dim bOK As Boolean = True
        Dim g(3) As Integer

        dgGroup.Enabled = False
        ' The single row is added only on the first read; later reads overwrite it in place.
        If dgGroup.Rows.Count = 0 Then
            dgGroup.Rows.Add(1)
        End If

        If AV.CKT_GetGroup(CType(device, TS_Device).Serial, nGroup, g) Then
            ' Column 0 labels the row, e.g. group 2 becomes "TZ Group 2", and columns 1-4 take
            ' g(0) to g(3).
            dgGroup.Rows(0).Cells(0).Value = "TZ Group " & nGroup
            For i = 0 To g.Length - 1
                dgGroup.Rows(0).Cells(i + 1).Value = g(i)
            Next
            SalvaGruppo.Enabled = False
        Else
            bOK = False
        End If

        dgGroup.Enabled = True

        Me.Cursor = Cursors.Default

        Return bOK
    End Function

    Private Sub nGroup_ValueChanged(sender As Object, e As System.EventArgs) Handles nGroup.ValueChanged
        If nGroup.Enabled Then
            ' As with segments, a failed read closes the form rather than leaving stale values in
            ' the grid.
            If Not LeggiTZ_Group(device.AV, CInt(nGroup.Value)) Then
                ' Message
                MessageBox.Show("La raccolta informazioni dal dispositivo non è andata a buon fine", "Errore di lettura", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
            End If
        End If
    End Sub

    Private Sub Chiudi_Click(sender As System.Object, e As System.EventArgs) Handles Chiudi.Click
        ' Closing raises FormClosing, which shows frmDevice1 again.
        Me.Close()
    End Sub
End Class
