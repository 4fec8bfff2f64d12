Partial Public Class frmUdisk_Zk

    ''' <summary>
    ''' Reads a ZK user.dat (72-byte records) into the list of users to import: number, name, card,
    ''' privilege, password and group of each. arrayUtenti keeps, for each row, the user's number and
    ''' his index in the file.
    ''' </summary>
    Private Sub ApriUtenti_Click(sender As Object, e As EventArgs)
        Dim ssruser As New Structs.UDisk
        OpenFileDialog1.Filter = "user(*.dat)|*.dat"
        OpenFileDialog1.FileName = "user.dat"
        If OpenFileDialog1.ShowDialog <> DialogResult.OK Then Exit Sub

        Dim data As Byte() = IO.File.ReadAllBytes(OpenFileDialog1.FileName)
        ' Only a non-empty file whose length is a whole number of 72-byte records is read; a
        ' 216-byte file gives three users, and a 100-byte file is refused before anything on the
        ' form changes.
        If data.Length = 0 OrElse data.Length Mod 72 <> 0 Then
            MsgBox("Data Error!Please check whether you have chosen the right file!", MsgBoxStyle.Exclamation, "Error")
            Exit Sub
        End If
        textLogs.Text &= NL & Now() & " Lettura utenti da file in corso..."
        Cursor.Current = Cursors.WaitCursor
        listUtenti_usb.Items.Clear()
        ImportaUtenti.Enabled = False

        ' Integer division is exact here because the check above rejects any remainder.
        Dim User_Count As Integer = data.Length \ 72
        ' Row 0 of each column holds the cleaned pin2 text and row 1 holds the numeric iPIN, one
        ' column per record.
        ReDim arrayUtenti(1, User_Count - 1)
        For k = 0 To User_Count - 1
            Dim buffer(71) As Byte
            ' Record k starts at byte k*72, so the third record (k = 2) is copied from offset 144.
            Array.Copy(data, k * 72, buffer, 0, 72)
            Dim iPIN, privilegio, card, group As Integer
            Dim pwd As String = "", username As String = "", timezones As String = "", pin2 As String = ""
            ssruser.GetSSRUserInfoFromDat(buffer, iPIN, privilegio, pwd, username, card, group, timezones, pin2)
            pin2 = EscludiNull(pin2).Trim
            arrayUtenti(0, k) = pin2
            arrayUtenti(1, k) = iPIN.ToString

            Dim LL As ListViewItem = listUtenti_usb.Items.Add(pin2)
            ' The item's Name is set to the same pin2, so the row can be looked up by that key.
            LL.Name = pin2
            LL.SubItems.Add(EscludiNull(username).Trim)
            LL.SubItems.Add(card.ToString)
            ' Only privilege 0 shows as a plain user; any other value shows as Admin.
            LL.SubItems.Add(If(privilegio = 0, "Utente", "Admin"))
            LL.SubItems.Add(EscludiNull(pwd).Trim)
            LL.SubItems.Add(group.ToString)
            ' The last column is added empty for every row.
            LL.SubItems.Add("")
        Next
        textLogs.Text &= "OK (letti: " & User_Count & ")"
        Cursor.Current = Cursors.Default
    End Sub

End Class
