' Reads a seven-day timetable for one time zone from the device into per-day tabs, lets the user
' edit it, validates it and writes it back. AggiornaTab pulls one 40-digit string per day through
' devices_shared.CV, logs it to TextBox1 and splits it into five start/end pairs of HHMM digits
' shown as HH:MM. Salvataggio rebuilds those strings from the controls' Text, checks them with
' checkOrari and sends them with CVSetTimeSegment. Both directions share one translation: a device
' segment of 00010000 is shown as 00:00-00:00, and an all-zero segment is sent back as 00010000.
' The occupato flag is raised for the whole fill so the ValueChanged handlers do not enable Salva,
' whose Enabled state then acts as the unsaved-changes flag that OkEsci_Click checks.
Imports CModule.Devices
Imports tscore.mdlComune

Partial Public Class frmDevice_CV_TZ
    Inherits Form

    ''' <summary>
    ''' Loads the zone selected in numericTZ. Day index 0 is Sunday and 1 to 6 are Monday to
    ''' Saturday, matching the dom, lun, mar, mer, gio, ven and sab controls. It reads all seven
    ''' days before touching any time control, so a failed read leaves the controls unchanged and
    ''' only hides the tabs.
    ''' </summary>
    Private Sub AggiornaTab()
        ' Raised before any control is written so that attivaSalva, reached from the ValueChanged
        ' handlers, ignores the programmatic fill. Both exit paths below lower it again.
        occupato = True
        Dim errore As Boolean = False
        For i = 0 To 6
            ' Reset before each read so that the length test below judges only this read's result.
            strTime(i) = ""
            ' Passes a leading 0, the output string, the zone number as a signed byte, the day
            ' index and the status code. CSByte throws OverflowException if numericTZ holds a
            ' value outside -128 to 127.
            devices_shared.CV.CVGetTimeSegment(0, strTime(i), CSByte(numericTZ.Value), CSByte(i), returnVal)
            If returnVal <> 0 Then errore = True
            ' A day string must be exactly 40 characters long: five 8-digit segments, each a start
            ' HHMM followed by an end HHMM. The Substring calls in the second loop depend on this
            ' length.
            If strTime(i).Length <> 40 Then errore = True
            ' Stops at the first failing day, so TextBox1 lists only the days read successfully
            ' before the failure.
            If errore Then Exit For
            TextBox1.Text += strTime(i) + NL
        Next
        ' The end marker is appended whether or not the read failed.
        TextBox1.Text += "*** FINE LETTURA ***" + NL
        ' On failure the method returns before any time control is filled, and the tabs stay
        ' hidden until a later successful read.
        If errore Then
            MessageBox.Show("Errore in lettura sul dispositivo. Verificare la connessione", "Errore!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            tabTZ.Visible = False
            occupato = False
            Exit Sub
        Else
            tabTZ.Visible = True
        End If
        ' Runs only when all seven strings have passed both checks, so every Substring below has
        ' 40 characters to work with.
        For i = 0 To 6
            ' Any 8-digit segment equal to 00010000 is shown as 00:00-00:00, the reverse of the
            ' mapping in Salvataggio. Example: 0800120013001700000100000001000000010000 keeps its
            ' first 16 digits, and its last three segments become zeros, giving 0800120013001700
            ' followed by 24 zeros.
            If strTime(i).Substring(0, 8) = "00010000" Then strTime(i) = "00000000" + strTime(i).Substring(8, strTime(i).Length - 8)
            If strTime(i).Substring(8, 8) = "00010000" Then strTime(i) = strTime(i).Substring(0, 8) + "00000000" + strTime(i).Substring(16, strTime(i).Length - 16)
            If strTime(i).Substring(16, 8) = "00010000" Then strTime(i) = strTime(i).Substring(0, 16) + "00000000" + strTime(i).Substring(24, strTime(i).Length - 24)
            If strTime(i).Substring(24, 8) = "00010000" Then strTime(i) = strTime(i).Substring(0, 24) + "00000000" + strTime(i).Substring(32, strTime(i).Length - 32)
            ' The fifth segment is the end of the string, so nothing is appended after the
            ' replacement.
            If strTime(i).Substring(32, 8) = "00010000" Then strTime(i) = strTime(i).Substring(0, 32) + "00000000"
            ' The day index picks the control set: 0 fills the dom controls, 1 lun and so on up to
            ' 6 sab.
            Select Case i
                Case 0
                    ' Segment n takes characters 8*(n-1) to 8*(n-1)+7. The first four are the
                    ' start and the last four the end, each shown as HH:MM. With the example
                    ' above, dom1in gets 08:00, dom1out 12:00, dom2in 13:00 and dom2out 17:00.
                    dom1in.Text = strTime(i).Substring(0, 2) + ":" + strTime(i).Substring(2, 2)
                    dom1out.Text = strTime(i).Substring(4, 2) + ":" + strTime(i).Substring(6, 2)
                    dom2in.Text = strTime(i).Substring(8, 2) + ":" + strTime(i).Substring(10, 2)
                    dom2out.Text = strTime(i).Substring(12, 2) + ":" + strTime(i).Substring(14, 2)
                    dom3in.Text = strTime(i).Substring(16, 2) + ":" + strTime(i).Substring(18, 2)
                    dom3out.Text = strTime(i).Substring(20, 2) + ":" + strTime(i).Substring(22, 2)
                    dom4in.Text = strTime(i).Substring(24, 2) + ":" + strTime(i).Substring(26, 2)
                    dom4out.Text = strTime(i).Substring(28, 2) + ":" + strTime(i).Substring(30, 2)
                    dom5in.Text = strTime(i).Substring(32, 2) + ":" + strTime(i).Substring(34, 2)
                    dom5out.Text = strTime(i).Substring(36, 2) + ":" + strTime(i).Substring(38, 2)
                    ' Each day's tab is selected after its ten controls are filled. The selection
                    ' after the loop decides which tab is left open.
                    tabTZ.SelectedTab = dom
                Case 1
                    lun1in.Text = strTime(i).Substring(0, 2) + ":" + strTime(i).Substring(2, 2)
                    lun1out.Text = strTime(i).Substring(4, 2) + ":" + strTime(i).Substring(6, 2)
                    lun2in.Text = strTime(i).Substring(8, 2) + ":" + strTime(i).Substring(10, 2)
                    lun2out.Text = strTime(i).Substring(12, 2) + ":" + strTime(i).Substring(14, 2)
                    lun3in.Text = strTime(i).Substring(16, 2) + ":" + strTime(i).Substring(18, 2)
                    lun3out.Text = strTime(i).Substring(20, 2) + ":" + strTime(i).Substring(22, 2)
                    lun4in.Text = strTime(i).Substring(24, 2) + ":" + strTime(i).Substring(26, 2)
                    lun4out.Text = strTime(i).Substring(28, 2) + ":" + strTime(i).Substring(30, 2)
                    lun5in.Text = strTime(i).Substring(32, 2) + ":" + strTime(i).Substring(34, 2)
                    lun5out.Text = strTime(i).Substring(36, 2) + ":" + strTime(i).Substring(38, 2)
                    tabTZ.SelectedTab = lun
                Case 2
                    mar1in.Text = strTime(i).Substring(0, 2) + ":" + strTime(i).Substring(2, 2)
                    mar1out.Text = strTime(i).Substring(4, 2) + ":" + strTime(i).Substring(6, 2)
                    mar2in.Text = strTime(i).Substring(8, 2) + ":" + strTime(i).Substring(10, 2)
                    mar2out.Text = strTime(i).Substring(12, 2) + ":" + strTime(i).Substring(14, 2)
                    mar3in.Text = strTime(i).Substring(16, 2) + ":" + strTime(i).Substring(18, 2)
                    mar3out.Text = strTime(i).Substring(20, 2) + ":" + strTime(i).Substring(22, 2)
                    mar4in.Text = strTime(i).Substring(24, 2) + ":" + strTime(i).Substring(26, 2)
                    mar4out.Text = strTime(i).Substring(28, 2) + ":" + strTime(i).Substring(30, 2)
                    mar5in.Text = strTime(i).Substring(32, 2) + ":" + strTime(i).Substring(34, 2)
                    mar5out.Text = strTime(i).Substring(36, 2) + ":" + strTime(i).Substring(38, 2)
                    tabTZ.SelectedTab = mar
                Case 3
                    mer1in.Text = strTime(i).Substring(0, 2) + ":" + strTime(i).Substring(2, 2)
                    mer1out.Text = strTime(i).Substring(4, 2) + ":" + strTime(i).Substring(6, 2)
                    mer2in.Text = strTime(i).Substring(8, 2) + ":" + strTime(i).Substring(10, 2)
                    mer2out.Text = strTime(i).Substring(12, 2) + ":" + strTime(i).Substring(14, 2)
                    mer3in.Text = strTime(i).Substring(16, 2) + ":" + strTime(i).Substring(18, 2)
                    mer3out.Text = strTime(i).Substring(20, 2) + ":" + strTime(i).Substring(22, 2)
                    mer4in.Text = strTime(i).Substring(24, 2) + ":" + strTime(i).Substring(26, 2)
                    mer4out.Text = strTime(i).Substring(28, 2) + ":" + strTime(i).Substring(30, 2)
                    mer5in.Text = strTime(i).Substring(32, 2) + ":" + strTime(i).Substring(34, 2)
                    mer5out.Text = strTime(i).Substring(36, 2) + ":" + strTime(i).Substring(38, 2)
                    tabTZ.SelectedTab = mer
                Case 4
                    gio1in.Text = strTime(i).Substring(0, 2) + ":" + strTime(i).Substring(2, 2)
                    gio1out.Text = strTime(i).Substring(4, 2) + ":" + strTime(i).Substring(6, 2)
                    gio2in.Text = strTime(i).Substring(8, 2) + ":" + strTime(i).Substring(10, 2)
                    gio2out.Text = strTime(i).Substring(12, 2) + ":" + strTime(i).Substring(14, 2)
                    gio3in.Text = strTime(i).Substring(16, 2) + ":" + strTime(i).Substring(18, 2)
                    gio3out.Text = strTime(i).Substring(20, 2) + ":" + strTime(i).Substring(22, 2)
                    gio4in.Text = strTime(i).Substring(24, 2) + ":" + strTime(i).Substring(26, 2)
                    gio4out.Text = strTime(i).Substring(28, 2) + ":" + strTime(i).Substring(30, 2)
                    gio5in.Text = strTime(i).Substring(32, 2) + ":" + strTime(i).Substring(34, 2)
                    gio5out.Text = strTime(i).Substring(36, 2) + ":" + strTime(i).Substring(38, 2)
                    tabTZ.SelectedTab = gio
                Case 5
                    ven1in.Text = strTime(i).Substring(0, 2) + ":" + strTime(i).Substring(2, 2)
                    ven1out.Text = strTime(i).Substring(4, 2) + ":" + strTime(i).Substring(6, 2)
                    ven2in.Text = strTime(i).Substring(8, 2) + ":" + strTime(i).Substring(10, 2)
                    ven2out.Text = strTime(i).Substring(12, 2) + ":" + strTime(i).Substring(14, 2)
                    ven3in.Text = strTime(i).Substring(16, 2) + ":" + strTime(i).Substring(18, 2)
                    ven3out.Text = strTime(i).Substring(20, 2) + ":" + strTime(i).Substring(22, 2)
                    ven4in.Text = strTime(i).Substring(24, 2) + ":" + strTime(i).Substring(26, 2)
                    ven4out.Text = strTime(i).Substring(28, 2) + ":" + strTime(i).Substring(30, 2)
                    ven5in.Text = strTime(i).Substring(32, 2) + ":" + strTime(i).Substring(34, 2)
                    ven5out.Text = strTime(i).Substring(36, 2) + ":" + strTime(i).Substring(38, 2)
                    tabTZ.SelectedTab = ven
                Case 6
                    sab1in.Text = strTime(i).Substring(0, 2) + ":" + strTime(i).Substring(2, 2)
                    sab1out.Text = strTime(i).Substring(4, 2) + ":" + strTime(i).Substring(6, 2)
                    sab2in.Text = strTime(i).Substring(8, 2) + ":" + strTime(i).Substring(10, 2)
                    sab2out.Text = strTime(i).Substring(12, 2) + ":" + strTime(i).Substring(14, 2)
                    sab3in.Text = strTime(i).Substring(16, 2) + ":" + strTime(i).Substring(18, 2)
                    sab3out.Text = strTime(i).Substring(20, 2) + ":" + strTime(i).Substring(22, 2)
                    sab4in.Text = strTime(i).Substring(24, 2) + ":" + strTime(i).Substring(26, 2)
                    sab4out.Text = strTime(i).Substring(28, 2) + ":" + strTime(i).Substring(30, 2)
                    sab5in.Text = strTime(i).Substring(32, 2) + ":" + strTime(i).Substring(34, 2)
                    sab5out.Text = strTime(i).Substring(36, 2) + ":" + strTime(i).Substring(38, 2)
                    tabTZ.SelectedTab = sab
            End Select
        Next
        ' Monday is always the tab left open, whichever day was filled last.
        tabTZ.SelectedTab = lun
        ' From here on, changes to the time controls can enable Salva again.
        occupato = False
    End Sub

    ''' <summary>
    ''' An enabled Salva means there are edits not yet written to the device. Yes saves and stays on
    ''' the form if the save fails, Cancel stays on the form, and No closes without saving.
    ''' </summary>
    Private Sub OkEsci_Click(sender As Object, e As EventArgs) Handles OkEsci.Click
        If Salva.Enabled Then
            ' returnVal holds a DialogResult here, not a device status code.
            returnVal = MessageBox.Show("Salvare le modifiche prima di uscire?", "Salvataggio dati", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            Select Case returnVal
                Case DialogResult.Cancel : Exit Sub
                ' A failed save leaves the form open with returnVal set to Cancel, so it reads the
                ' same as a user cancel.
                Case DialogResult.Yes : If Not Salvataggio() Then returnVal = DialogResult.Cancel : Exit Sub
                Case Else
            End Select
        End If
        Me.Close()
    End Sub

    Private Sub Salva_Click(sender As Object, e As EventArgs) Handles Salva.Click
        ' If validation or any device write fails, Salva stays enabled so the user can correct the
        ' values and try again.
        If Salvataggio() Then Salva.Enabled = False
    End Sub

    ''' <summary>
    ''' Returns True only when checkOrari reports nothing and every device write returns 0.
    ''' Validation finishes before the first write, so an invalid timetable sends nothing to the
    ''' device.
    ''' </summary>
    Private Function Salvataggio() As Boolean
        'Verifica della corretta compilazione
        Dim controllo As String = checkOrari()
        ' Non-empty text means at least one segment starts after it ends. Each problem appears on
        ' its own line because checkOrari puts NL before every message.
        If controllo <> "" Then
            MessageBox.Show("Sono presenti degli errori:" + controllo, "Controllare i valori inseriti", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Salvataggio = False
            Exit Function
        End If
        'Inserimento valori
        Dim orari(7) As String
        ' Removing the colons assumes each control's Text is HH:MM. That gives four digits per
        ' control and 40 per day, the length the Substring calls in the loop need. The array has
        ' eight slots: 0 is Sunday, 1 to 6 are Monday to Saturday, and 7 is filled below.
        orari(1) = Replace(lun1in.Text + lun1out.Text + lun2in.Text + lun2out.Text + lun3in.Text + lun3out.Text + lun4in.Text + lun4out.Text + lun5in.Text + lun5out.Text, ":", "")
        orari(2) = Replace(mar1in.Text + mar1out.Text + mar2in.Text + mar2out.Text + mar3in.Text + mar3out.Text + mar4in.Text + mar4out.Text + mar5in.Text + mar5out.Text, ":", "")
        orari(3) = Replace(mer1in.Text + mer1out.Text + mer2in.Text + mer2out.Text + mer3in.Text + mer3out.Text + mer4in.Text + mer4out.Text + mer5in.Text + mer5out.Text, ":", "")
        orari(4) = Replace(gio1in.Text + gio1out.Text + gio2in.Text + gio2out.Text + gio3in.Text + gio3out.Text + gio4in.Text + gio4out.Text + gio5in.Text + gio5out.Text, ":", "")
        orari(5) = Replace(ven1in.Text + ven1out.Text + ven2in.Text + ven2out.Text + ven3in.Text + ven3out.Text + ven4in.Text + ven4out.Text + ven5in.Text + ven5out.Text, ":", "")
        orari(6) = Replace(sab1in.Text + sab1out.Text + sab2in.Text + sab2out.Text + sab3in.Text + sab3out.Text + sab4in.Text + sab4out.Text + sab5in.Text + sab5out.Text, ":", "")
        orari(0) = Replace(dom1in.Text + dom1out.Text + dom2in.Text + dom2out.Text + dom3in.Text + dom3out.Text + dom4in.Text + dom4out.Text + dom5in.Text + dom5out.Text, ":", "")
        ' Slot 7 gets the same segments as Sunday, so eight day slots are written although only
        ' seven are read.
        orari(7) = orari(0)
        ' Sends slots in order 0 to 7 and stops at the first write that returns non-zero. Slots
        ' sent before that are not undone.
        For i = 0 To 7
            ' Reverse of the read mapping: a segment of all zeros (00:00-00:00) is sent as
            ' 00010000. Example: Monday 08:00-12:00, 13:00-17:00 and three empty segments give
            ' 0800120013001700 followed by 00010000 three times. A segment such as 00:00-12:00 is
            ' left as it is, because only a fully zero group matches.
            If orari(i).Substring(0, 8) = "00000000" Then orari(i) = "00010000" + orari(i).Substring(8, orari(i).Length - 8)
            If orari(i).Substring(8, 8) = "00000000" Then orari(i) = orari(i).Substring(0, 8) + "00010000" + orari(i).Substring(16, orari(i).Length - 16)
            If orari(i).Substring(16, 8) = "00000000" Then orari(i) = orari(i).Substring(0, 16) + "00010000" + orari(i).Substring(24, orari(i).Length - 24)
            If orari(i).Substring(24, 8) = "00000000" Then orari(i) = orari(i).Substring(0, 24) + "00010000" + orari(i).Substring(32, orari(i).Length - 32)
            If orari(i).Substring(32, 8) = "00000000" Then orari(i) = orari(i).Substring(0, 32) + "00010000"
            ' The zone number comes from the field newTZ, not from numericTZ.Value, which the read
            ' uses. The day index goes through CSByte as in the read.
            devices_shared.CV.CVSetTimeSegment(0, orari(i), newTZ, CSByte(i), returnVal)
            If returnVal <> 0 Then
                ' The message is shown once for the first failing slot, and the method returns at
                ' once.
                MessageBox.Show("Errore durante l'invio dati alla periferica. Verificare la connessione e i dati inseriti", "Operazione fallita", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        Next
        ' Disabling Salva marks the form as having no unsaved changes, which OkEsci_Click relies
        ' on when the user leaves.
        Salva.Enabled = False
        Return True
    End Function

    ''' <summary>
    ''' Checks all 35 segments, Monday to Sunday, comparing each start Value with its end Value.
    ''' Equal values pass, so an empty 00:00-00:00 segment is valid, and only a start later than its
    ''' end is reported. Returns an empty string when every segment passes.
    ''' </summary>
    Private Function checkOrari() As String
        Dim controllo As String = ""
        'LUNEDI
        If lun1in.Value > lun1out.Value Then controllo += NL + "Lunedì - Segmento 1: l'ora di inizio non può superare l'ora di fine"
        ' Each segment is judged alone: only its own start and end are compared, not its position
        ' relative to the other segments of the day.
        If lun2in.Value > lun2out.Value Then controllo += NL + "Lunedì - Segmento 2: l'ora di inizio non può superare l'ora di fine"
        If lun3in.Value > lun3out.Value Then controllo += NL + "Lunedì - Segmento 3: l'ora di inizio non può superare l'ora di fine"
        If lun4in.Value > lun4out.Value Then controllo += NL + "Lunedì - Segmento 4: l'ora di inizio non può superare l'ora di fine"
        If lun5in.Value > lun5out.Value Then controllo += NL + "Lunedì - Segmento 5: l'ora di inizio non può superare l'ora di fine"
        'MARTEDI
        If mar1in.Value > mar1out.Value Then controllo += NL + "Martedì - Segmento 1: l'ora di inizio non può superare l'ora di fine"
        ' Messages build up in the order checked, so the dialog lists days from Monday onward and
        ' segments from 1 to 5.
        If mar2in.Value > mar2out.Value Then controllo += NL + "Martedì - Segmento 2: l'ora di inizio non può superare l'ora di fine"
        If mar3in.Value > mar3out.Value Then controllo += NL + "Martedì - Segmento 3: l'ora di inizio non può superare l'ora di fine"
        If mar4in.Value > mar4out.Value Then controllo += NL + "Martedì - Segmento 4: l'ora di inizio non può superare l'ora di fine"
        If mar5in.Value > mar5out.Value Then controllo += NL + "Martedì - Segmento 5: l'ora di inizio non può superare l'ora di fine"
        'MERCOLEDI
        If mer1in.Value > mer1out.Value Then controllo += NL + "Mercoledì - Segmento 1: l'ora di inizio non può superare l'ora di fine"
        If mer2in.Value > mer2out.Value Then controllo += NL + "Mercoledì - Segmento 2: l'ora di inizio non può superare l'ora di fine"
        If mer3in.Value > mer3out.Value Then controllo += NL + "Mercoledì - Segmento 3: l'ora di inizio non può superare l'ora di fine"
        If mer4in.Value > mer4out.Value Then controllo += NL + "Mercoledì - Segmento 4: l'ora di inizio non può superare l'ora di fine"
        If mer5in.Value > mer5out.Value Then controllo += NL + "Mercoledì - Segmento 5: l'ora di inizio non può superare l'ora di fine"
        'GIOVEDI
        If gio1in.Value > gio1out.Value Then controllo += NL + "Giovedì - Segmento 1: l'ora di inizio non può superare l'ora di fine"
        If gio2in.Value > gio2out.Value Then controllo += NL + "Giovedì - Segmento 2: l'ora di inizio non può superare l'ora di fine"
        If gio3in.Value > gio3out.Value Then controllo += NL + "Giovedì - Segmento 3: l'ora di inizio non può superare l'ora di fine"
        If gio4in.Value > gio4out.Value Then controllo += NL + "Giovedì - Segmento 4: l'ora di inizio non può superare l'ora di fine"
        If gio5in.Value > gio5out.Value Then controllo += NL + "Giovedì - Segmento 5: l'ora di inizio non può superare l'ora di fine"
        'VENERDI
        If ven1in.Value > ven1out.Value Then controllo += NL + "Venerdì - Segmento 1: l'ora di inizio non può superare l'ora di fine"
        If ven2in.Value > ven2out.Value Then controllo += NL + "Venerdì - Segmento 2: l'ora di inizio non può superare l'ora di fine"
        If ven3in.Value > ven3out.Value Then controllo += NL + "Venerdì - Segmento 3: l'ora di inizio non può superare l'ora di fine"
        If ven4in.Value > ven4out.Value Then controllo += NL + "Venerdì - Segmento 4: l'ora di inizio non può superare l'ora di fine"
        If ven5in.Value > ven5out.Value Then controllo += NL + "Venerdì - Segmento 5: l'ora di inizio non può superare l'ora di fine"
        'SABATO
        If sab1in.Value > sab1out.Value Then controllo += NL + "Sabato - Segmento 1: l'ora di inizio non può superare l'ora di fine"
        If sab2in.Value > sab2out.Value Then controllo += NL + "Sabato - Segmento 2: l'ora di inizio non può superare l'ora di fine"
        If sab3in.Value > sab3out.Value Then controllo += NL + "Sabato - Segmento 3: l'ora di inizio non può superare l'ora di fine"
        If sab4in.Value > sab4out.Value Then controllo += NL + "Sabato - Segmento 4: l'ora di inizio non può superare l'ora di fine"
        If sab5in.Value > sab5out.Value Then controllo += NL + "Sabato - Segmento 5: l'ora di inizio non può superare l'ora di fine"
        'DOMENICA
        If dom1in.Value > dom1out.Value Then controllo += NL + "Domenica - Segmento 1: l'ora di inizio non può superare l'ora di fine"
        ' Sunday is checked last here, although it is slot 0 when reading and writing.
        If dom2in.Value > dom2out.Value Then controllo += NL + "Domenica - Segmento 2: l'ora di inizio non può superare l'ora di fine"
        If dom3in.Value > dom3out.Value Then controllo += NL + "Domenica - Segmento 3: l'ora di inizio non può superare l'ora di fine"
        If dom4in.Value > dom4out.Value Then controllo += NL + "Domenica - Segmento 4: l'ora di inizio non può superare l'ora di fine"
        If dom5in.Value > dom5out.Value Then controllo += NL + "Domenica - Segmento 5: l'ora di inizio non può superare l'ora di fine"

        ' When not empty, the text starts with NL, which puts the first problem on a new line
        ' below the heading in Salvataggio.
        Return controllo
    End Function

    ''' <summary>
    ''' The only route by which edits enable Salva. It does nothing while occupato is True, so
    ''' loading values from the device does not count as an edit.
    ''' </summary>
    Private Sub attivaSalva()
        If Not Salva.Enabled AndAlso Not occupato Then Salva.Enabled = True
    End Sub

    ''' <summary>
    ''' The Sunday controls feed device slots 0 and 7 on save. A change here only marks the form as
    ''' modified through attivaSalva.
    ''' </summary>
    Private Sub dom1in_ValueChanged(sender As Object, e As EventArgs) Handles dom1in.ValueChanged
        attivaSalva()
    End Sub

    Private Sub dom2in_ValueChanged(sender As Object, e As EventArgs) Handles dom2in.ValueChanged
        attivaSalva()
    End Sub

    Private Sub dom3in_ValueChanged(sender As Object, e As EventArgs) Handles dom3in.ValueChanged
        attivaSalva()
    End Sub

    Private Sub dom4in_ValueChanged(sender As Object, e As EventArgs) Handles dom4in.ValueChanged
        attivaSalva()
    End Sub

    Private Sub dom5in_ValueChanged(sender As Object, e As EventArgs) Handles dom5in.ValueChanged
        attivaSalva()
    End Sub

    Private Sub dom5out_ValueChanged(sender As Object, e As EventArgs) Handles dom5out.ValueChanged
        attivaSalva()
    End Sub

    Private Sub dom4out_ValueChanged(sender As Object, e As EventArgs) Handles dom4out.ValueChanged
        attivaSalva()
    End Sub

    Private Sub dom3out_ValueChanged(sender As Object, e As EventArgs) Handles dom3out.ValueChanged
        attivaSalva()
    End Sub

    Private Sub dom2out_ValueChanged(sender As Object, e As EventArgs) Handles dom2out.ValueChanged
        attivaSalva()
    End Sub

    Private Sub dom1out_ValueChanged(sender As Object, e As EventArgs) Handles dom1out.ValueChanged
        attivaSalva()
    End Sub

    ''' <summary>
    ''' Saturday edits are sent as device slot 6 on the next save.
    ''' </summary>
    Private Sub sab5out_ValueChanged(sender As Object, e As EventArgs) Handles sab5out.ValueChanged
        attivaSalva()
    End Sub

    Private Sub sab5in_ValueChanged(sender As Object, e As EventArgs) Handles sab5in.ValueChanged
        attivaSalva()
    End Sub

    Private Sub sab4in_ValueChanged(sender As Object, e As EventArgs) Handles sab4in.ValueChanged
        attivaSalva()
    End Sub

    Private Sub sab4out_ValueChanged(sender As Object, e As EventArgs) Handles sab4out.ValueChanged
        attivaSalva()
    End Sub

    Private Sub sab3out_ValueChanged(sender As Object, e As EventArgs) Handles sab3out.ValueChanged
        attivaSalva()
    End Sub

    Private Sub sab3in_ValueChanged(sender As Object, e As EventArgs) Handles sab3in.ValueChanged
        attivaSalva()
    End Sub

    Private Sub sab2in_ValueChanged(sender As Object, e As EventArgs) Handles sab2in.ValueChanged
        attivaSalva()
    End Sub

    Private Sub sab2out_ValueChanged(sender As Object, e As EventArgs) Handles sab2out.ValueChanged
        attivaSalva()
    End Sub

    Private Sub sab1in_ValueChanged(sender As Object, e As EventArgs) Handles sab1in.ValueChanged
        attivaSalva()
    End Sub

    Private Sub sab1out_ValueChanged(sender As Object, e As EventArgs) Handles sab1out.ValueChanged
        attivaSalva()
    End Sub

    ''' <summary>
    ''' Friday edits are sent as device slot 5 on the next save.
    ''' </summary>
    Private Sub ven1in_ValueChanged(sender As Object, e As EventArgs) Handles ven1in.ValueChanged
        attivaSalva()
    End Sub

    Private Sub ven2out_ValueChanged(sender As Object, e As EventArgs) Handles ven2out.ValueChanged
        attivaSalva()
    End Sub

    Private Sub ven3out_ValueChanged(sender As Object, e As EventArgs) Handles ven3out.ValueChanged
        attivaSalva()
    End Sub

    Private Sub ven4out_ValueChanged(sender As Object, e As EventArgs) Handles ven4out.ValueChanged
        attivaSalva()
    End Sub

    Private Sub ven5out_ValueChanged(sender As Object, e As EventArgs) Handles ven5out.ValueChanged
        attivaSalva()
    End Sub

    Private Sub ven5in_ValueChanged(sender As Object, e As EventArgs) Handles ven5in.ValueChanged
        attivaSalva()
    End Sub

    Private Sub ven4in_ValueChanged(sender As Object, e As EventArgs) Handles ven4in.ValueChanged
        attivaSalva()
    End Sub

    Private Sub ven3in_ValueChanged(sender As Object, e As EventArgs) Handles ven3in.ValueChanged
        attivaSalva()
    End Sub

    Private Sub ven2in_ValueChanged(sender As Object, e As EventArgs) Handles ven2in.ValueChanged
        attivaSalva()
    End Sub

    Private Sub ven1out_ValueChanged(sender As Object, e As EventArgs) Handles ven1out.ValueChanged
        attivaSalva()
    End Sub

    ''' <summary>
    ''' Thursday edits are sent as device slot 4 on the next save.
    ''' </summary>
    Private Sub gio5out_ValueChanged(sender As Object, e As EventArgs) Handles gio5out.ValueChanged
        attivaSalva()
    End Sub

    Private Sub gio2in_ValueChanged(sender As Object, e As EventArgs) Handles gio2in.ValueChanged
        attivaSalva()
    End Sub

    Private Sub gio3in_ValueChanged(sender As Object, e As EventArgs) Handles gio3in.ValueChanged
        attivaSalva()
    End Sub

    Private Sub gio4in_ValueChanged(sender As Object, e As EventArgs) Handles gio4in.ValueChanged
        attivaSalva()
    End Sub

    Private Sub gio5in_ValueChanged(sender As Object, e As EventArgs) Handles gio5in.ValueChanged
        attivaSalva()
    End Sub

    Private Sub gio1out_ValueChanged(sender As Object, e As EventArgs) Handles gio1out.ValueChanged
        attivaSalva()
    End Sub

    Private Sub gio2out_ValueChanged(sender As Object, e As EventArgs) Handles gio2out.ValueChanged
        attivaSalva()
    End Sub

    Private Sub gio3out_ValueChanged(sender As Object, e As EventArgs) Handles gio3out.ValueChanged
        attivaSalva()
    End Sub

    Private Sub gio4out_ValueChanged(sender As Object, e As EventArgs) Handles gio4out.ValueChanged
        attivaSalva()
    End Sub

    Private Sub gio1in_ValueChanged(sender As Object, e As EventArgs) Handles gio1in.ValueChanged
        attivaSalva()
    End Sub

    ''' <summary>
    ''' Wednesday edits are sent as device slot 3 on the next save.
    ''' </summary>
    Private Sub mer5in_ValueChanged(sender As Object, e As EventArgs) Handles mer5in.ValueChanged
        attivaSalva()
    End Sub

    Private Sub mer2out_ValueChanged(sender As Object, e As EventArgs) Handles mer2out.ValueChanged
        attivaSalva()
    End Sub

    Private Sub mer3out_ValueChanged(sender As Object, e As EventArgs) Handles mer3out.ValueChanged
        attivaSalva()
    End Sub

    Private Sub mer4out_ValueChanged(sender As Object, e As EventArgs) Handles mer4out.ValueChanged
        attivaSalva()
    End Sub

    Private Sub mer5out_ValueChanged(sender As Object, e As EventArgs) Handles mer5out.ValueChanged
        attivaSalva()
    End Sub

    Private Sub mer1in_ValueChanged(sender As Object, e As EventArgs) Handles mer1in.ValueChanged
        attivaSalva()
    End Sub

    Private Sub mer2in_ValueChanged(sender As Object, e As EventArgs) Handles mer2in.ValueChanged
        attivaSalva()
    End Sub

    Private Sub mer3in_ValueChanged(sender As Object, e As EventArgs) Handles mer3in.ValueChanged
        attivaSalva()
    End Sub

    Private Sub mer4in_ValueChanged(sender As Object, e As EventArgs) Handles mer4in.ValueChanged
        attivaSalva()
    End Sub

    Private Sub mer1out_ValueChanged(sender As Object, e As EventArgs) Handles mer1out.ValueChanged
        attivaSalva()
    End Sub

    ''' <summary>
    ''' Tuesday edits are sent as device slot 2 on the next save.
    ''' </summary>
    Private Sub mar5in_ValueChanged(sender As Object, e As EventArgs) Handles mar5in.ValueChanged
        attivaSalva()
    End Sub

    Private Sub mar2in_ValueChanged(sender As Object, e As EventArgs) Handles mar2in.ValueChanged
        attivaSalva()
    End Sub

    Private Sub mar3in_ValueChanged(sender As Object, e As EventArgs) Handles mar3in.ValueChanged
        attivaSalva()
    End Sub

    Private Sub mar4in_ValueChanged(sender As Object, e As EventArgs) Handles mar4in.ValueChanged
        attivaSalva()
    End Sub

    Private Sub mar5out_ValueChanged(sender As Object, e As EventArgs) Handles mar5out.ValueChanged
        attivaSalva()
    End Sub


    Private Sub mar1out_ValueChanged(sender As Object, e As EventArgs) Handles mar1out.ValueChanged
        attivaSalva()
    End Sub

    Private Sub mar2out_ValueChanged(sender As Object, e As EventArgs) Handles mar2out.ValueChanged
        attivaSalva()
    End Sub

    ''' <summary>
    ''' Like the other handlers, it does not store the value. Salvataggio reads the control's Text
    ''' when the save runs.
    ''' </summary>
    Private Sub mar3out_ValueChanged(sender As Object, e As EventArgs) Handles mar3out.ValueChanged
        attivaSalva()
    End Sub

End Class
