' Lists the pending remote clock-ins stored in MySQL, with user, time, action, work code, location
' accuracy, note and handling state, and lets the operator authorise, reject or restore them one
' at a time or in bulk. PopolaRecordRemoti rebuilds the whole list from the database and stores
' each row's record object in the item's Tag. The selection handler reads those Tags to enable the
' action buttons and to fill selectedTotals, which the bulk confirmations later show. Each
' successful action calls PopolaRecordRemoti again, so the list and its counts always come from
' the database.
Imports tscore
Imports tscore.mdlCloud
Imports ToolKit
Imports System.Windows.Forms
Imports MySql.Data.MySqlClient

Public Class frmRecordRemoti
    ''' <summary>
    ''' Stays False while Load runs, so PopolaRecordRemoti skips its own column resize on the first
    ''' fill and leaves it to Load; from then on every refresh resizes.
    ''' </summary>
    Dim form_pronto As Boolean = False
    ''' <summary>
    ''' Count of selected rows for each handling state, indexed by rec_state (0 pending, 1
    ''' authorised, 2 rejected). Filled only when more than one row is selected and read by the bulk
    ''' confirmation messages.
    ''' </summary>
    Dim selectedTotals(2) As Integer

    ''' <summary>
    ''' Sets up the image list and sorter before the first fill, because rows pick their images by
    ''' index and need the sorter in place. The columns are sized after the data arrives, and only
    ''' then is form_pronto set.
    ''' </summary>
    Private Sub frmRecordRemoti_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Icona
        Me.Icon = IconFromBitmap(My.Resources.record_download)

        ' Imagelist li_record
        Dim imgl As New ImageList()
        ' Indices 0 to 2 are the action images, selected directly by rec_direction. Indices 3 to 5
        ' repeat the same three resources and are used as 3 + rec_direction for rows that are
        ' already handled.
        imgl.ImageSize = New Drawing.Size(24, 24)
        imgl.ColorDepth = ColorDepth.Depth16Bit
        imgl.Images.Add(My.Resources.arrow_in)
        imgl.Images.Add(My.Resources.arrow_out)
        imgl.Images.Add(My.Resources.apriporta)
        ' Immagini in grigio (marcature autorizzate, rifiutate, ripristinate) 
        imgl.Images.Add(My.Resources.arrow_in)
        ' Indices 3 to 5 are filled here and reached as 3 + rec_direction.
        imgl.Images.Add(My.Resources.arrow_out)
        imgl.Images.Add(My.Resources.apriporta)
        li_record.SmallImageList = imgl

        ' smistamento lista
        Dim sorter As New ListViewColumnSorter()
        ' Sub-item 2 holds the date as text in dd/MM/yyyy, so the sorter must compare it as a
        ' date; plain text order would sort by day first.
        sorter.DateTimeColumns.Add(2)
        Me.li_record.ListViewItemSorter = sorter

        ' popolamento
        PopolaRecordRemoti()

        ' ridimensione le colonne al contenuto
        ToolKit.common.ResizeColumns(li_record)

        ' pronto
        form_pronto = True

    End Sub

    Private Sub quit_Click(sender As Object, e As EventArgs) Handles quit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears and reloads every pending remote record, then shows how many are still unhandled. It
    ''' hides the action panel, because clearing the list also drops the selection, and it disables
    ''' Refresh until the reload ends.
    ''' </summary>
    Private Sub PopolaRecordRemoti()

        ' no filtro
        la_da_gestire.Visible = False
        bu_refresh.Enabled = False
        pa_gestione.Visible = False

        ' pulisce la lista
        li_record.Items.Clear()

        ' popola i record remoti in sospeso (pending) con utente e codice lavoro
        ' - sort: time_mark verso il basso > utente

        Cursor.Current = Cursors.WaitCursor
        ' Paired with EndUpdate at the end of the method so the list repaints once instead of once
        ' per row.
        li_record.BeginUpdate()

        Using cn As New MySqlConnection(ToolKit.mysql.ConnectionString)

            ' recupera records
            Dim totaliDaGestire As Integer = 0

            ' The outer joins keep records whose user or work code has no match. Those rows get
            ' empty name and description fields, which the fallbacks below fill. Sorting puts the
            ' newest logTime first and breaks ties by user id.
            Dim rd = ToolKit.mysql.Reader("SELECT r.*, u.Username, CONCAT(u.name_last,' ',u.name_first) as AltName, w.WorkCode_Desc as codDesc, w.WorkCode_Number as codNum" &
                                  " FROM ts_records_pending r LEFT OUTER JOIN ts_users u ON r.idUser = u.idUser" &
                                  " LEFT OUTER JOIN ts_workcodes w ON r.logCode = w.WorkCode_Number" &
                                  " ORDER BY logTime DESC, idUser", cn)

            ' If the reader is not valid, the list stays empty and the counter label stays hidden.
            If rd.IsValid Then

                Dim newItems As ListViewItem() = Nothing

                Do While rd.Read()

                    ' nuovo record cloud dai dati sql
                    Dim rremoto As New ts_web_record
                    With rremoto
                        .rec_id = rd("id")
                        .rec_direction = rd("logAction")
                        .rec_date_creation = rd("logTime")
                        .rec_note = rd("logNote")
                        .rec_wrk_id = rd("logCode")
                        .rec_pro_usernumber = rd("idUser")
                        .rec_latitude = rd("logLatitude")
                        .rec_longitude = rd("logLongitude")
                        .rec_accuracy = rd("logAccuracy")
                        .rec_state = rd("gestito")
                    End With

                    ' prepara il listitem 
                    Dim li As New ListViewItem
                    ' Needed so each sub-item can have its own colours; the state column depends
                    ' on this for its background.
                    li.UseItemStyleForSubItems = False
                    li.Text = ""
                    ' immagine
                    If rremoto.rec_state > 0 Then
                        ' grigia ?
                        li.ImageIndex = 3 + rremoto.rec_direction
                        li.ForeColor = Color.DimGray
                    Else
                        totaliDaGestire += 1
                        li.ImageIndex = rremoto.rec_direction
                    End If
                    ' username > nome visualizzato
                    Dim nomeVisual As String = rd("AltName").ToString().Trim()
                    ' MySQL CONCAT returns NULL when either name part is NULL, and that reads back
                    ' as an empty string. The username is used instead in that case.
                    If String.IsNullOrEmpty(nomeVisual) Then
                        nomeVisual = rd("Username").ToString()
                    End If
                    ' The user id is always appended, for example "<name> [12]", so rows stay
                    ' distinct even when the name is empty.
                    nomeVisual = String.Format("{0} [{1}]", nomeVisual, rremoto.rec_pro_usernumber).Trim()
                    li.SubItems.Add(nomeVisual, li.ForeColor, li.BackColor, li.Font)
                    ' data
                    li.SubItems.Add(rremoto.rec_date_creation.ToString("dd/MM/yyyy HH:mm:ss"), li.ForeColor, li.BackColor, li.Font)
                    ' azione
                    Dim actionString As String = ""
                    ' Any direction other than Ingresso or Uscita, including unknown values, is
                    ' labelled Apriporta.
                    Select Case rremoto.rec_direction
                        Case ts_directions.Ingresso : actionString = "Ingresso"
                        Case ts_directions.Uscita : actionString = "Uscita"
                        Case Else : actionString = "Apriporta"
                    End Select
                    li.SubItems.Add(actionString, li.ForeColor, li.BackColor, li.Font)
                    ' lavoro
                    Dim workString As String = rd("codDesc").ToString()
                    ' Falls back to the work code number when the description is missing. If the
                    ' code had no match, both are empty and the cell stays blank.
                    If String.IsNullOrEmpty(workString) Then workString = rd("codNum").ToString()
                    li.SubItems.Add(workString, li.ForeColor, li.BackColor, li.Font)
                    ' geoloc
                    Dim geolocString As String = rremoto.rec_accuracy.ToString()
                    If String.IsNullOrEmpty(geolocString) Then geolocString = "n/a"
                    ' Cuts the accuracy text to at most 10 characters to keep the column narrow.
                    If geolocString.Length > 10 Then geolocString = geolocString.Substring(0, 10)
                    li.SubItems.Add(geolocString, li.ForeColor, li.BackColor, li.Font)
                    ' note
                    li.SubItems.Add(rremoto.rec_note, li.ForeColor, li.BackColor, li.Font)
                    ' stato
                    Dim statoString As String
                    ' These background colours match the button colours in colora_pulsanti:
                    ' pending uses PeachPuff, the colour of the restore button, authorised uses
                    ' PaleGreen and rejected uses IndianRed.
                    Select Case rremoto.rec_state
                        Case 0
                            statoString = "Da gestire"
                            li.SubItems.Add(statoString, li.ForeColor, Color.PeachPuff, li.Font)
                        Case 1
                            statoString = "Autorizzata"
                            li.SubItems.Add(statoString, li.ForeColor, Color.PaleGreen, li.Font)
                        Case 2
                            statoString = "Rifiutata"
                            li.SubItems.Add(statoString, li.ForeColor, Color.IndianRed, li.Font)
                        Case Else
                            statoString = "?"
                            li.SubItems.Add(statoString, li.ForeColor, li.BackColor, li.Font)
                    End Select
                    li.SubItems.Add("")
                    ' dati aggiuntivi
                    li.Tag = rremoto

                    ' accoda nuova riga
                    newItems.Add(li)

                Loop

                ' nuove righe nella listview
                If Not IsNothing(newItems) Then
                    ' All rows are added in one call, which also lets the sorter order them
                    ' together.
                    li_record.Items.AddRange(newItems)
                End If

                ' scrive label con il totale delle nuove marcature
                If totaliDaGestire > 0 Then
                    la_da_gestire.Text = String.Format("( nuove marcature: {0} )", totaliDaGestire.ToString)
                    la_da_gestire.ForeColor = Color.Black
                Else
                    la_da_gestire.Text = "( nessuna nuova marcatura )"
                    la_da_gestire.ForeColor = Color.DimGray
                End If
                la_da_gestire.Visible = True

            End If

        End Using

        ' ridimensiona colonne
        If form_pronto Then ToolKit.common.ResizeColumns(li_record)

        ' fine update
        li_record.EndUpdate()
        Cursor.Current = Cursors.Default
        bu_refresh.Enabled = True

    End Sub

    Private Sub bu_refresh_Click(sender As Object, e As EventArgs) Handles bu_refresh.Click
        PopolaRecordRemoti()
    End Sub

    ' selezione lista
    Private Sub li_record_SelectedIndexChanged(sender As Object, e As EventArgs) Handles li_record.SelectedIndexChanged

        ' Guards against events raised while Items.Clear empties the list during a refresh.
        If li_record.Items.Count = 0 Then Exit Sub

        If li_record.SelectedItems.Count > 0 Then

            ' abilita la gestione
            pa_gestione.Visible = True

            ' singolo record
            If li_record.SelectedItems.Count = 1 Then

                ' visible/enabled/checked/text
                Dim ris As mdlCloud.ts_web_record = CType(li_record.SelectedItems(0).Tag, mdlCloud.ts_web_record)

                ' ripristina
                bu_ripristina.Enabled = (ris.rec_state = 2)

                ' autorizza
                bu_accetta.Enabled = (ris.rec_state = 0)

                ' rifiuta
                bu_rifiuta.Enabled = (ris.rec_state = 0)

                ' geoloc
                bu_geoloc.Enabled = Not String.IsNullOrEmpty(ris.rec_accuracy.ToString)

                ' colora pulsanti / default fore
                colora_pulsanti()

            Else

                ' totali
                selectedTotals(0) = 0
                ' Resets all three counters, then counts each selected record by its state. For
                ' example, two pending and one rejected row give 2, 0, 1.
                selectedTotals(1) = 0
                selectedTotals(2) = 0

                ' calcolo totali
                For Each selRecord As ListViewItem In li_record.SelectedItems
                    Dim j As Integer = CType(selRecord.Tag, mdlCloud.ts_web_record).rec_state
                    selectedTotals(j) += 1
                Next

                ' geoloc piu records
                bu_geoloc.Enabled = False

                ' autorizza piu records ( da gestire )
                bu_accetta.Enabled = (selectedTotals(0) > 0)

                ' rifiuta piu records ( da gestire )
                bu_rifiuta.Enabled = (selectedTotals(0) > 0)

                ' ripristina piu records ( rifiutate )
                bu_ripristina.Enabled = (selectedTotals(2) > 0)

            End If


        Else

            ' selezione non utile > disabilita la gestione
            pa_gestione.Visible = False

        End If

    End Sub

    ''' <summary>
    ''' Colours each action button by its Enabled state, falling back to Gainsboro, so the panel
    ''' repeats the colour code of the state column.
    ''' </summary>
    Private Sub colora_pulsanti()

        ' background accetta
        If bu_accetta.Enabled Then
            bu_accetta.BackColor = Color.PaleGreen
        Else
            bu_accetta.BackColor = Color.Gainsboro
        End If

        ' background rifiuta
        If bu_rifiuta.Enabled Then
            bu_rifiuta.BackColor = Color.IndianRed
        Else
            bu_rifiuta.BackColor = Color.Gainsboro
        End If

        ' background ripristina
        If bu_ripristina.Enabled Then
            bu_ripristina.BackColor = Color.PeachPuff
        Else
            bu_ripristina.BackColor = Color.Gainsboro
        End If

    End Sub

    ' visualizza record geoloc
    Private Sub bu_geoloc_Click(sender As Object, e As EventArgs) Handles bu_geoloc.Click
        If li_record.SelectedItems.Count = 0 Then Exit Sub
        ' Uses the first selected row. If the record returns no location, nothing is shown.
        Dim by As ts_geoloc = CType(li_record.SelectedItems(0).Tag, ts_web_record).GetLocation()
        If IsNothing(by) Then Exit Sub
        by.Map()
    End Sub

    ' geolocalizza con doppio click
    Private Sub li_record_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles li_record.MouseDoubleClick
        ' Double-click goes through the button so it follows the same rules that enabled the
        ' button, and it acts only on a single selection.
        If pa_gestione.Visible And bu_geoloc.Enabled Then
            If li_record.SelectedItems.Count = 1 Then
                bu_geoloc.PerformClick()
            End If
        End If
    End Sub

    ''' <summary>
    ''' A single record is authorised through its own autorizza, and the list reloads only if that
    ''' returns True. Several records are authorised after a confirmation, each on one shared
    ''' connection, and the list always reloads afterwards.
    ''' </summary>
    Private Sub bu_accetta_Click(sender As Object, e As EventArgs) Handles bu_accetta.Click

        If li_record.Items.Count = 0 Then Exit Sub
        If li_record.SelectedItems.Count = 0 Then Exit Sub

        Dim abilitare As Boolean = False

        If li_record.SelectedItems.Count = 1 Then

            ' singola 
            abilitare = CType(li_record.SelectedItems(0).Tag, mdlCloud.ts_web_record).autorizza()

        Else

            ' conferma globale
            If MessageBox.Show(String.Format("Marcature remote in sospeso selezionate: {0}{1}{2}Autorizzarle?", selectedTotals(0).ToString, ToolKit.common.NL, ToolKit.common.NL),
                               "Autorizza marcature", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.Cancel Then
                Exit Sub
            End If

            ' marcature multiple su un'unica connessione
            Using cloudCN As MySqlConnection = ToolKit.mysql.NewCN(False)
                For Each selRecord As ListViewItem In li_record.SelectedItems
                    CType(selRecord.Tag, mdlCloud.ts_web_record).autorizza(cloudCN)
                Next
            End Using

            abilitare = True

        End If

        ' update in terminal
        If abilitare Then
            ' upload nel terminal alla rientro nel modulo
            refreshStato = True
            ' refresh lista
            PopolaRecordRemoti()
        End If

    End Sub

    ''' <summary>
    ''' Works like the authorise handler but calls rifiuta, and it reloads the list without setting
    ''' refreshStato.
    ''' </summary>
    Private Sub bu_rifiuta_Click(sender As Object, e As EventArgs) Handles bu_rifiuta.Click

        If li_record.Items.Count = 0 Then Exit Sub
        If li_record.SelectedItems.Count = 0 Then Exit Sub

        Dim abilitare As Boolean = False

        If li_record.SelectedItems.Count = 1 Then

            ' singola marcatura
            abilitare = CType(li_record.SelectedItems(0).Tag, mdlCloud.ts_web_record).rifiuta()

        Else

            If MessageBox.Show(String.Format("Marcature remote in sospeso selezionate: {0}{1}{2}Rifiutarle?", selectedTotals(0).ToString, ToolKit.common.NL, ToolKit.common.NL),
                               "Rifiuta marcature", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.Cancel Then
                Exit Sub
            End If

            ' marcature multiple su un'unica connessione
            Using cloudCN As MySqlConnection = ToolKit.mysql.NewCN(False)
                For Each selRecord As ListViewItem In li_record.SelectedItems
                    CType(selRecord.Tag, mdlCloud.ts_web_record).rifiuta(cloudCN)
                Next
            End Using

            abilitare = True

        End If

        ' update in terminal
        If abilitare Then
            ' refresh lista
            PopolaRecordRemoti()
        End If

    End Sub

    ''' <summary>
    ''' Restores records through ripristina, following the same single and bulk flow as the other
    ''' two actions. The confirmation counts rejected rows from selectedTotals(2).
    ''' </summary>
    Private Sub bu_ripristina_Click(sender As Object, e As EventArgs) Handles bu_ripristina.Click

        If li_record.Items.Count = 0 Then Exit Sub
        If li_record.SelectedItems.Count = 0 Then Exit Sub

        Dim abilitare As Boolean = False

        If li_record.SelectedItems.Count = 1 Then

            ' singola marcatura
            abilitare = CType(li_record.SelectedItems(0).Tag, mdlCloud.ts_web_record).ripristina()

        Else

            ' selectedTotals(2) holds the rejected rows counted at the last selection change.
            If MessageBox.Show(String.Format("Marcature remote rifiutate selezionate: {0}{1}{2}Ripristinarle?", selectedTotals(2).ToString, ToolKit.common.NL, ToolKit.common.NL),
                               "Ripristina marcature", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.Cancel Then
                Exit Sub
            End If

            ' marcature multiple su un'unica connessione
            Using cloudCN As MySqlConnection = ToolKit.mysql.NewCN(False)
                For Each selRecord As ListViewItem In li_record.SelectedItems
                    CType(selRecord.Tag, mdlCloud.ts_web_record).ripristina(cloudCN)
                Next
            End Using

            abilitare = True

        End If

        ' update in terminal
        If abilitare Then
            ' refresh lista
            PopolaRecordRemoti()
        End If

    End Sub

End Class
