' Lets the user pick one enabled user from a database-filled list and hands it back through
' selected_user with an OK dialog result. On load it installs a column sorter and one column, then
' fills the list. Each edit of the search box refills the list, using the trimmed text as a
' filter. Each list item carries a TS_User in its Tag. Selecting exactly one item stores a clone
' of that user and enables OK, while a refill or any other selection clears it. Double-clicking a
' selected item acts like pressing OK.
Imports System.Windows.Forms
Imports System.Windows.Forms.ListView
Imports ToolKit
Imports tscore
Imports tscore.MdlSorting
Imports tscore.mdlExtensions

Public Class dlgSelUser

    Friend selected_user As TS_User
    Dim dt As DataTable

    Private Sub dlgSelUtente_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lvwColumnSorter As ListViewColumnSorter = New ListViewColumnSorter With {
            .Order = SortOrder.Ascending,
            .SortColumn = 0 'sort on full name
        }

        'impostazione della colonna 
        lwUtenti.ListViewItemSorter = lvwColumnSorter
        lwUtenti.Columns.Add("Elenco Utenti") ' First column No need to mention column width 
        ' Sizes the single column to fit inside the list without a horizontal scroll bar, e.g. a
        ' 300-pixel list with a 17-pixel scroll bar gives 278.
        lwUtenti.Columns.Item(0).Width = lwUtenti.Width - 5 - SystemInformation.VerticalScrollBarWidth

        popola_lwUtenti()
    End Sub

    Private Sub tbFind_TextChanged(sender As Object, e As EventArgs) Handles tbFind.TextChanged
        Call popola_lwUtenti(tbFind.Text.Trim)
    End Sub

    ''' <summary>
    ''' Rebuilds the whole list from the database. An empty cerca returns every enabled user. Any
    ''' earlier selection is dropped and OK is disabled until a new item is picked.
    ''' </summary>
    Sub popola_lwUtenti(Optional cerca As String = "")
        ' reset variables
        selected_user = Nothing
        bu_ok.BackColor = Color.LightGray
        bu_ok.Enabled = False
        lwUtenti.Items.Clear()

        ' Drawing stays suspended while items are rebuilt and is resumed at the end of the method,
        ' so the two calls must stay paired.
        ToolKit.extensions.SuspendDrawing(Me.lwUtenti)

        Dim sql As String = "SELECT idUser, CONCAT_WS(' ', name_last, name_first) AS fullname, username, Pwd FROM ts_users WHERE Enabled = True"
        If cerca.Length > 0 Then
            ' Matches the text anywhere in the full name, the username or the id read as text, so
            ' "12" also finds id 112.
            sql &= " AND (CONCAT_WS(' ', name_last, name_first) LIKE CONCAT('%',@cerca,'%') OR username LIKE CONCAT('%',@cerca,'%') OR CAST(idUser as CHAR) LIKE CONCAT('%',@cerca,'%'))"
            ' Sorts by full name, falling back to username when the full name is empty or null,
            ' with idUser breaking ties.
            sql &= " ORDER BY if(fullname = '' or fullname is null,username,fullname), idUser"
            dt = mysql.FillDT(sql, cerca)
        Else
            sql &= " ORDER BY if(fullname = '' or fullname is null,username,fullname), idUser"
            dt = mysql.FillDT(sql)
        End If
        Dim lstviews() As ListViewItem = Nothing

        For Each dr As DataRow In dt.Rows
            Dim u As New TS_User
            u.idUser = CInt(dr("idUser"))
            u.Pwd = dr("Pwd").ToString

            Dim lv As New ListViewItem
            Dim fullname = dr("fullname").ToString.Trim
            Dim username = dr("username").ToString.Trim
            ' The display name is the full name, or the username when the full name is blank, e.g.
            ' username ab with id 7 shows as "ab [7]".
            If fullname.Length > 0 Then
                u.Username = fullname
            Else
                u.Username = username
            End If
            lv.Text = String.Format("{0} [{1}]", u.Username, u.idUser).ToString.Trim
            lv.Tag = u
            lstviews.Add(lv)
        Next
        ' lstviews stays Nothing when the query returns no rows, so AddRange is skipped and the
        ' list stays empty.
        If Not IsNothing(lstviews) Then
            lwUtenti.Items.AddRange(lstviews)
        End If
        ToolKit.extensions.ResumeDrawing(Me.lwUtenti)
    End Sub

    Private Sub lwUtenti_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lwUtenti.SelectedIndexChanged
        If lwUtenti.SelectedItems.Count = 1 Then
            ' Stores a Clone of the tagged user rather than the Tag object itself.
            selected_user = DirectCast(DirectCast(lwUtenti.SelectedItems(0).Tag, TS_User).Clone(), TS_User)
            bu_ok.Enabled = True
            bu_ok.BackColor = Color.PaleGreen
        Else
            selected_user = Nothing
            bu_ok.Enabled = False
            bu_ok.BackColor = Color.LightGray
        End If
    End Sub

    Private Sub lUtenti_device_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lwUtenti.ColumnClick
        Dim lvwColumnSorter As ListViewColumnSorter = CType(lwUtenti.ListViewItemSorter, ListViewColumnSorter)
        ' Clicking the current sort column flips its direction, while a different column restarts
        ' at ascending.
        If e.Column = lvwColumnSorter.SortColumn Then
            ' Reverse the current sort direction for this column.
            If lvwColumnSorter.Order = SortOrder.Ascending Then
                lvwColumnSorter.Order = SortOrder.Descending
            Else
                lvwColumnSorter.Order = SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to ascending.
            lvwColumnSorter.SortColumn = e.Column
            lvwColumnSorter.Order = SortOrder.Ascending
        End If

        ' Perform the sort with these new sort options.
        lwUtenti.Sort()
    End Sub

    ''' <summary>
    ''' Setting DialogResult closes the modal dialog. The caller gets OK only when a user is
    ''' selected.
    ''' </summary>
    Private Sub bu_ok_Click(sender As Object, e As EventArgs) Handles bu_ok.Click
        If Not IsNothing(selected_user) Then
            Me.DialogResult = DialogResult.OK
        Else
            Me.DialogResult = DialogResult.Cancel
        End If
    End Sub

    Private Sub lwUtenti_DoubleClick(sender As Object, e As EventArgs) Handles lwUtenti.DoubleClick
        If lwUtenti.SelectedItems.Count = 1 Then
            ' Acts only when exactly one item is selected and OK is enabled, mirroring the rule in
            ' the selection handler.
            If bu_ok.Enabled Then
                bu_ok.PerformClick()
            End If
        End If
    End Sub
End Class
