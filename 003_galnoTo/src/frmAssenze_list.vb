''' <summary>
''' Shows the rows of table Ts_Schedules_ex_list (exWhy and exCode, sorted by exWhy) in a ListView
''' and lets the user add, edit and delete them through the gItem editor group. popolaList reloads
''' everything and reselects the row whose id is idItem, and that selection fills the editor.
''' Nuovo_Click disables the list, and Ok_Click reads that to choose INSERT over UPDATE. Any write
''' sets modifiche, and on closing that makes frmUserDept reload its list.
''' </summary>
Public Class frmAssenze_list

    ''' <summary>
    ''' Id of the selected row, or 0 for none; it can be set before Load so that row starts
    ''' selected.
    ''' </summary>
    Friend idItem As Integer = 0
    Private modifiche As Boolean = False


    Private Sub frmTurni_Ex_List_Load(sender As Object, e As EventArgs) Handles Me.Load
        popolaList(idItem)
    End Sub

    Private Sub popolaList(Optional ByVal idSel As Integer = 0)
        list.Items.Clear()
        gItem.Visible = False
        Del.Enabled = False
        Using c As New MySql.Data.MySqlClient.MySqlConnection(ToolKit.mysql.ConnectionString)
            Dim r As MySql.Data.MySqlClient.MySqlDataReader = ToolKit.mysql.Reader("SELECT * FROM Ts_Schedules_ex_list ORDER BY exWhy", c)
            Do While r.Read
                Dim vItem As New ListViewItem
                ' The id is kept as a string; list_SelectedIndexChanged turns it back with CInt.
                vItem.Tag = r("id").ToString
                vItem.Text = r("exWhy").ToString
                vItem.SubItems.Add(r("exCode").ToString)
                ' Selecting here fires list_SelectedIndexChanged, which reopens the editor for the
                ' matching row.
                If r.GetValue(0) = idSel Then
                    vItem.Selected = True
                End If
                list.Items.Add(vItem)
            Loop
        End Using
        ToolKit.common.ResizeColumns(list)
        ' Re-enabling the list ends the insert mode started by Nuovo_Click.
        list.Enabled = True
    End Sub

    Private Sub list_SelectedIndexChanged(sender As Object, e As EventArgs) Handles list.SelectedIndexChanged
        If list.SelectedItems.Count = 0 Then
            gItem.Visible = False
            Del.Enabled = False
            idItem = 0
        Else
            idItem = CInt(list.SelectedItems(0).Tag)
            ' SubItems(0) is the item's own Text, so this is exWhy.
            txWhy.Text = list.SelectedItems(0).SubItems(0).Text
            txCode.Text = list.SelectedItems(0).SubItems(1).Text
            Del.Enabled = True
            ' This runs after the text boxes are filled, so it undoes the Ok and Undo enabling
            ' that their TextChanged events caused.
            Ok.Enabled = False
            Undo.Enabled = False
            gItem.Visible = True
        End If
    End Sub

    Private Sub Nuovo_Click(sender As Object, e As EventArgs) Handles Nuovo.Click
        ' A disabled list is the insert-mode flag that Ok_Click checks.
        list.Enabled = False
        txWhy.Text = ""
        txCode.Text = ""
        Undo.Enabled = True
        Ok.Enabled = False
        gItem.Visible = True
        txWhy.Focus()
    End Sub

    Private Sub Undo_Click(sender As Object, e As EventArgs) Handles Undo.Click
        ' idItem is not cleared by Nuovo_Click, so Undo reselects the row that was selected
        ' before.
        popolaList(idItem)
    End Sub

    Private Sub Ok_Click(sender As Object, e As EventArgs) Handles Ok.Click
        txWhy.Text = Trim(txWhy.Text)
        If Not list.Enabled Then
            If ToolKit.mysql.Execute("INSERT INTO Ts_Schedules_ex_list (exWhy, exCode) VALUES (@why, @code)", {txWhy.Text.Trim, txCode.Text.Trim}) Then modifiche = True
            ' The new row's id is unknown here, so no row is reselected after the reload.
            idItem = 0
        Else
            If ToolKit.mysql.Execute("UPDATE Ts_Schedules_ex_list SET exWhy = @why, exCode = @code WHERE id = @id", {txWhy.Text.Trim, txCode.Text.Trim, idItem}) Then modifiche = True
        End If
        popolaList(idItem)
        modifiche = True
    End Sub

    Private Sub Del_Click(sender As Object, e As EventArgs) Handles Del.Click
        If idItem = 0 Then
            Del.Enabled = False
        ElseIf MessageBox.Show("Eliminare la causale selezionata?", "Conferma eliminazione", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> Windows.Forms.DialogResult.No Then
            If ToolKit.mysql.Execute("DELETE FROM Ts_Schedules_ex_list WHERE id = @id", {idItem}) Then modifiche = True
            popolaList()
        End If
    End Sub

    Private Sub txItem_TextChanged(sender As Object, e As EventArgs) Handles txWhy.TextChanged, txCode.TextChanged
        If gItem.Visible Then
            ' Only exWhy is required, and exCode may be left empty.
            If Trim(txWhy.Text).Length > 0 Then
                Ok.Enabled = True
            Else
                Ok.Enabled = False
            End If
            Undo.Enabled = True
        End If
    End Sub

    Private Sub frmTurni_Ex_List_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' frmUserDept reloads its list only when a change was made.
        If modifiche Then frmUserDept.popolaCausaliEx()
    End Sub
End Class
