' Shows enabled users from the MySQL tables ts_users and ts_depts in a sortable ListView and
' passes the selected ones to frmUdisk_Zk1 for export. On load, the form caches the whole
' department table, fills the department combo and builds the list. Popola_listUtenti rebuilds the
' list whenever a search runs, from the search box and the chosen department, including every
' department below it in the idUpDept hierarchy. Row selection enables Abbina, which rebuilds each
' selected user from the id stored in the row's Name and hands the list over for upload.
Imports tscore.MdlSorting
Imports CModule.TS_Zkeco
Imports ToolKit

Public Class frmUsersList

#Region "Variables"

    Dim query As String
    Dim dati As MySql.Data.MySqlClient.MySqlDataAdapter
    ''' <summary>
    ''' Copy of every ts_depts row, including idUpDept, filled on load; Popola_listUtenti walks it
    ''' to find sub-departments without querying again.
    ''' </summary>
    Dim dsDept As DataSet
    '
    Friend srcTerm As String = "" 'source terminal
    ''' <summary>
    ''' The caller must set this before showing the form; the load handler closes the form when it
    ''' is Nothing.
    ''' </summary>
    Friend device As CModule.Devices.TS_Device

#End Region

    Private Sub frmTerm_Utenti_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If IsNothing(device) Then
            Close()
        End If

        Using conn As New MySql.Data.MySqlClient.MySqlConnection(mysql.ConnectionString)

            dati = New MySql.Data.MySqlClient.MySqlDataAdapter("select * from ts_depts", conn)
            dsDept = New DataSet
            dati.Fill(dsDept, "ts_depts")

            'COMBODIPARTIMENTO 
            query = "SELECT idDept, deptName FROM ts_depts"

            Dim MyReaderDip As MySql.Data.MySqlClient.MySqlDataReader = mysql.Reader(query, conn)

            If MyReaderDip.IsValid Then
                While MyReaderDip.Read()
                    AddComboItem(comboDip, MyReaderDip("deptName").ToString, CInt(MyReaderDip("idDept")))
                End While
            End If

            ' Popola_listUtenti treats index 0 as "no department filter", so this starts with all
            ' departments shown.
            comboDip.SelectedIndex = 0

            MyReaderDip.Close()

        End Using

        ' Must run after dsDept and comboDip are filled, since the department filter reads both.
        Popola_listUtenti()

        '# sorting
        listUtentiDB.ListViewItemSorter = New listUtentiDBSorter

        '# Default sort
        With CType(listUtentiDB.ListViewItemSorter, listUtentiDBSorter)
            ' Default sort is column 0 (user id), descending.
            .SortColumn = 0
            .OrderOfSort = SortOrder.Descending
        End With

    End Sub

#Region "Functions"

    Private Sub Popola_listUtenti()

        'svuoto lista
        listUtentiDB.Clear()
        ' Clear() also removes the columns, which is why they are added again below on each
        ' rebuild.
        listUtentiDB.BeginUpdate()

        Dim cercaPizzico As String = Trim(Pulisci(textCerca.Text))
        ' Escaped so quotes in the search text cannot end the LIKE literals the text is pasted
        ' into.
        cercaPizzico = MySql.Data.MySqlClient.MySqlHelper.EscapeString(cercaPizzico)
        Dim idDept As Integer

        query = "SELECT ts_users.id, ts_depts.deptName" _
                & " FROM ts_users" _
                & " INNER JOIN ts_depts ON ts_users.idDept = ts_depts.idDept" _
                & " WHERE ts_users.Enabled = TRUE"
        ' Matches the text anywhere in the username or in "Last First", so "Rossi Ma" finds
        ' surname Rossi with first name Mario.
        query &= " AND (ts_users.Username Like '%" & cercaPizzico & "%'" _
                 & " OR Concat(ts_users.Name_Last,' ',ts_users.Name_First) LIKE '%" _
                 & cercaPizzico & "%')"

        'reparto selezionato
        If comboDip.SelectedIndex <> 0 Then
            idDept = comboDip.SelectedItem.value
            query &= " AND (ts_users.idDept = " & idDept

            ' Sized Rows.Count + 1 slots (VB upper bound), with unused slots left at 0. The For
            ' Each reads the array while it grows, so children appended at q are visited later: a
            ' breadth-first walk of the department tree. For example, choosing 3 where 5 and 7
            ' have idUpDept 3 and 9 has idUpDept 5 gives 3, 5, 7, 9, then the first 0 stops the
            ' walk with q = 4.
            Dim deptFilter(dsDept.Tables("ts_depts").Rows.Count) As Short : deptFilter(0) = idDept : Dim q As Integer = 1
            For Each dept As Short In deptFilter
                If dept = 0 Then Exit For
                For i As Integer = 0 To dsDept.Tables("ts_depts").Rows.Count - 1
                    If dept = dsDept.Tables("ts_depts").Rows(i)("idUpDept").ToString Then
                        deptFilter(q) = CShort(dsDept.Tables("ts_depts").Rows(i)("idDept").ToString)
                        q += 1
                    End If
                Next
            Next
            ' Trims the zero slots: with q = 4 this keeps indexes 0 to 3.
            ReDim Preserve deptFilter(q - 1)
            Array.Sort(deptFilter)
            For Each dept As Short In deptFilter
                If dept <> idDept Then
                    ' The selected id is already the first term of the group, so only the
                    ' descendants are added as OR terms.
                    query &= " OR ts_users.idDept = " & dept
                End If
            Next

            query &= ")"

        End If

        query &= " ORDER BY ts_users.name_Last, ts_users.name_First, ts_users.Username, ts_users.idUser"

        listUtentiDB.Columns.Add("ID Utente")
        listUtentiDB.Columns.Add("Cognome")
        listUtentiDB.Columns.Add("Nome")
        listUtentiDB.Columns.Add("Reparto")
        listUtentiDB.Columns.Add("Username")
        listUtentiDB.Columns.Add("Privilegi")
        listUtentiDB.Columns.Add("Card")
        listUtentiDB.Columns.Add("Pwd")
        listUtentiDB.Columns.Add("Gruppo TZ")

        Using conn As New MySql.Data.MySqlClient.MySqlConnection(mysql.ConnectionString)

            Dim MyReader2 As MySql.Data.MySqlClient.MySqlDataReader = mysql.Reader(query, conn)

            If MyReader2.IsValid Then
                While MyReader2.Read()

                    Dim itmX As New System.Windows.Forms.ListViewItem
                    ' Name holds the database id that Abbina_Click reads back; Text shows idUser
                    ' instead.
                    itmX.Name = MyReader2("id")

                    Dim u As New TS_User(CInt(MyReader2("id").ToString))
                    itmX.Text = u.idUser
                    itmX.SubItems.Add(u.Cognome)
                    itmX.SubItems.Add(u.Nome)
                    itmX.SubItems.Add(MyReader2("deptName").ToString)
                    itmX.SubItems.Add(u.Username)
                    ' The two checks are exclusive, so exactly one Privilegi subitem is added and
                    ' the column order stays aligned.
                    If Not u.isAdmin Then itmX.SubItems.Add("Utente")
                    If u.isAdmin Then itmX.SubItems.Add("Admin")
                    itmX.SubItems.Add(u.Card)
                    itmX.SubItems.Add(u.Pwd)
                    itmX.SubItems.Add(u.tzGroup)

                    listUtentiDB.Items.Add(itmX)

                End While
                MyReader2.Close()
            End If

        End Using 'conn

        ResizeColumns(listUtentiDB)

        listUtentiDB.EndUpdate()
        ' A rebuilt list has no selection, so export stays off until SelectedIndexChanged enables
        ' it.
        Abbina.Enabled = False

        If listUtentiDB.Items.Count = 0 Then
            Seleziona.Enabled = False
        Else
            Seleziona.Enabled = True
        End If

        listUtentiDB.Focus()

    End Sub

#End Region

#Region "Bottoni"

    Private Sub Chiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chiudi.Click
        Close()
    End Sub

    Private Sub Cerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cerca.Click
        Popola_listUtenti()
    End Sub

    Private Sub textCerca_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles textCerca.MouseClick
        ' Clicking the search box empties it, ready for a new term.
        textCerca.Text = ""
    End Sub

    Private Sub textCerca_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textCerca.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            ' Marking Enter as handled stops the key reaching the box and runs the search instead.
            e.Handled = True
            Cerca.PerformClick()
        Else
            e.Handled = False
        End If
    End Sub

    Private Sub comboDip_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles comboDip.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
            Cerca.PerformClick()
        Else
            e.Handled = False
        End If
    End Sub

    Private Sub listUtentiDB_ColumnClick(sender As Object, e As System.Windows.Forms.ColumnClickEventArgs) Handles listUtentiDB.ColumnClick
        '# ListViewItemSorter click handler
        With CType(listUtentiDB.ListViewItemSorter, listUtentiDBSorter)
            '# Determine whether the column is the same as the last column clicked.
            If e.Column = .SortColumn Then ' Reverse the current sort direction for this column.

                ' Clicking the sorted column again flips the direction; a new column always starts
                ' ascending.
                If .Order = SortOrder.Ascending Then
                    .Order = SortOrder.Descending
                Else
                    .Order = SortOrder.Ascending
                End If
            Else
                '# Set the column number that is to be sorted; default to ascending.
                .SortColumn = e.Column
                .Order = SortOrder.Ascending
            End If

            listUtentiDB.Sort()
        End With
    End Sub

    Private Sub Seleziona_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Seleziona.Click

        ' Selects every row; each change raises SelectedIndexChanged, which enables Abbina.
        listUtentiDB.Focus()
        For i As Integer = 0 To listUtentiDB.Items.Count - 1
            listUtentiDB.Items(i).Selected = True
        Next

    End Sub

    Private Sub listUtentiDB_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles listUtentiDB.SelectedIndexChanged

        Dim conta As Integer = listUtentiDB.SelectedItems.Count

        If conta = 0 Then
            Abbina.Enabled = False
        Else
            ' Any non-empty selection enables export; an empty one disables it.
            If Abbina.Enabled = False Then Abbina.Enabled = True
        End If

    End Sub

    Private Sub Abbina_Click(sender As Object, e As EventArgs) Handles Abbina.Click

        If listUtentiDB.SelectedItems.Count = 0 Then
            MessageBox.Show("Nessun utente selezionato", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Only Cancel aborts. Yes and No both continue, and this method does not read the answer
        ' any further.
        If MessageBox.Show("Elementi selezionati: " & listUtentiDB.SelectedItems.Count & NL & NL _
                           & "Si desidera caricare anche le informazioni sui volti?" & NL & NL _
                           & "Annulla: interrompe l'operazione",
                           "Esportazione utenti",
                           MessageBoxButtons.YesNoCancel,
                           MessageBoxIcon.Question) = DialogResult.Cancel Then Exit Sub

        Dim aux As New List(Of TS_User)

        For i As Integer = 0 To listUtentiDB.SelectedItems.Count - 1
            Try
                ' Each user is rebuilt from the database id kept in the row's Name. A user whose
                ' load throws is logged and skipped, and one with idUser_db not above 0 is left
                ' out, so the list passed on may be shorter than the selection.
                Dim u As New TS_User(CInt(listUtentiDB.SelectedItems(i).Name))
                If u.idUser_db > 0 Then
                    aux.Add(CType(u.Clone, TS_User))
                End If

            Catch ex As Exception
                'skip
                Console.WriteLine("EX frmUsersList>Abbina: " & ex.Message)
            End Try
        Next

        ' The form closes only when frmUdisk_Zk1 accepts the list; otherwise it stays open with
        ' the selection kept.
        If frmUdisk_Zk1.Upload_AddToList(aux) Then
            Me.Close()
        Else
            MessageBox.Show("Esportazione fallita", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    Private Sub listUtentiDB_DoubleClick(sender As Object, e As EventArgs) Handles listUtentiDB.DoubleClick

        ' A double-click exports only while Abbina is enabled, that is, when at least one row is
        ' selected.
        If Abbina.Enabled Then
            Abbina.PerformClick()
        End If

    End Sub

#End Region


End Class
