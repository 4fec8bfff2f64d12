' Shows the 30 bell ring times of the device in `device` in a grid, lets the user edit hour,
' minute and a seven-digit day mask, and writes all 30 back on save. `device` must be set before
' the form loads, because both load and save read its AV interface and Serial. Loading fills the
' grid and enables it only when the device read succeeds. Key filters and end-of-edit cleanup keep
' the cells in a form the save step can convert. Any accepted keystroke enables Salva, and a
' successful save disables it again.
Imports CModule.Devices

Public Class frmDevice_AV_bell

    Friend device As AVOld_Device = Nothing


    Private Sub frmDevice_AV_bell_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The device is read once, when the form opens. Later edits go only to the grid until
        ' Salva is pressed.
        frmDevice_AV_bell_Load_sub(device.AV)
    End Sub
    Private Sub frmDevice_AV_bell_Load_sub(ByVal AV As IAVInterop)

        frmDevice1.Visible = False

        Cursor = Cursors.WaitCursor

        dgSirena.Enabled = False

        ' Rows 0 to 29, one for each of the 30 entries of ringInfo (the new-row placeholder keeps no
        ' value).
        dgSirena.Rows.Add(30)
        Dim ringInfo(29) As CKT_AV.RINGTIME
        ' If the read fails, the rows stay blank and the grid stays disabled, so the edit handlers
        ' below do nothing.
        If AV_CommonMethods.GetHitRingInfo(AV, ringInfo, CInt(device.Serial)) Then
            For id As Integer = 0 To 29
                dgSirena.Rows(id).Cells(0).Value = "Bell " & id + 1
                dgSirena.Rows(id).Cells(1).Value = ringInfo(id).hour
                dgSirena.Rows(id).Cells(2).Value = ringInfo(id).minute
                Dim max As Integer = 7
                ' The week value becomes a binary string padded to 7 digits. Index 6 holds bit 0
                ' and index 0 holds bit 6 when the value fits in 7 bits.
                Dim night As String = Convert.ToString(ringInfo(id).week, 2).PadLeft(max, "0"c)
                ' The digits are reordered for display as bits 1 to 6 followed by bit 0. For
                ' example, week = 2 gives "0000010", which is shown as "1000000", and week = 1 is
                ' shown as "0000001". Salva_sub applies the inverse order.
                Dim s(7) As String
                s(0) = ""
                s(1) = night.Substring(5, 1)
                s(2) = night.Substring(4, 1)
                s(3) = night.Substring(3, 1)
                s(4) = night.Substring(2, 1)
                s(5) = night.Substring(1, 1)
                s(6) = night.Substring(0, 1)
                s(7) = night.Substring(6, 1)
                night = ""
                For ii As Integer = 1 To 7
                    night &= s(ii)
                Next
                dgSirena.Rows(id).Cells(3).Value = night
            Next
            dgSirena.Enabled = True
        End If

        ' Nothing has been edited yet, so there is nothing to save.
        Salva.Enabled = False

        Cursor = Cursors.Default

    End Sub
    Private Sub dgSirena_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles dgSirena.EditingControlShowing
        If dgSirena.Enabled Then
            ' Columns 1 and 2 (hour, minute) accept only digits. Column 3 (day mask) accepts only
            ' 0 and 1. Column 0 gets no filter.
            If dgSirena.CurrentCell.ColumnIndex > 0 And dgSirena.CurrentCell.ColumnIndex < 3 Then
                ' The grid reuses one TextBox editing control across cells, so both filters are
                ' detached first and each edit attaches one.
                RemoveHandler CType(e.Control, TextBox).KeyPress, AddressOf Column01_KeyPress
                RemoveHandler CType(e.Control, TextBox).KeyPress, AddressOf Column_KeyPress
                AddHandler CType(e.Control, TextBox).KeyPress, AddressOf Column_KeyPress
            ElseIf dgSirena.CurrentCell.ColumnIndex = 3 Then
                RemoveHandler CType(e.Control, TextBox).KeyPress, AddressOf Column_KeyPress
                RemoveHandler CType(e.Control, TextBox).KeyPress, AddressOf Column01_KeyPress
                AddHandler CType(e.Control, TextBox).KeyPress, AddressOf Column01_KeyPress
            End If
        End If
    End Sub


    Private Sub Column_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        If dgSirena.Enabled Then
            ' Rejected keys are swallowed and leave Salva unchanged. Backspace is allowed so the
            ' user can correct an entry.
            If Char.IsDigit(CChar(CStr(e.KeyChar))) = False AndAlso e.KeyChar <> ControlChars.Back Then e.Handled = True : Exit Sub
            Salva.Enabled = True
        End If
    End Sub

    Private Sub Column01_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        If dgSirena.Enabled Then
            Dim c As Char = CChar(CStr(e.KeyChar))
            Select Case c
                Case CChar("0"), CChar("1"), ControlChars.Back
                    Salva.Enabled = True
                Case Else
                    e.Handled = True
            End Select
        End If
    End Sub

    Private Sub dgSirena_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgSirena.CellEndEdit
        If dgSirena.Enabled Then
            If dgSirena.CurrentCell.ColumnIndex = 3 Then

                Dim night As String = Trim(dgSirena.CurrentCell.Value.ToString)
                ' The mask is forced to exactly 7 characters of 0 or 1, because Salva_sub reads
                ' fixed positions 0 to 6. For example, "101" becomes "1010000", and a pasted "12"
                ' becomes "1000000".
                If night.Length > 7 Then night = night.Substring(0, 7)
                While night.Length < 7
                    night &= "0"
                End While
                Dim s As String = ""
                For i As Integer = 0 To night.Length - 1
                    Dim c As String = night.Substring(i, 1)
                    If c <> "0" And c <> "1" Then c = "0"
                    s &= c
                Next
                dgSirena.CurrentCell.Value = s

            Else
                ' Pasted text can bypass the key filter, so non-digits are stripped here. An empty
                ' result becomes 0. For example, "7x5" becomes 75, and in the minute column that
                ' is clamped to 59.
                Dim id As String = Trim(dgSirena.CurrentCell.Value.ToString)
                If id.Length = 0 Then id = "0"
                Dim s As String = ""
                Dim idnum As Integer = 0

                If Not IsNumeric(id) Then
                    For i As Integer = 0 To id.Length - 1
                        Dim c As String = id.Substring(i, 1)
                        If Not IsNumeric(c) Then c = ""
                        s &= c
                    Next
                    If s.Length = 0 Then s = "0"
                    id = s
                End If

                idnum = CInt(id)
                If dgSirena.CurrentCell.ColumnIndex = 1 Then
                    ' Hours are capped at 23 and minutes at 59. Values are never raised, so the
                    ' lower bound comes only from the digit stripping.
                    If idnum > 23 Then idnum = 23
                ElseIf dgSirena.CurrentCell.ColumnIndex = 2 Then
                    If idnum > 59 Then idnum = 59
                End If
                dgSirena.CurrentCell.Value = idnum.ToString()
            End If
        End If
    End Sub

    Private Sub Chiudi_Click(sender As Object, e As EventArgs) Handles Chiudi.Click
        Me.Close()
    End Sub

    Private Sub frmDevice_AV_bell_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Shows the other form again whether the form is closed by Chiudi or by any other route.
        frmDevice1.Visible = True
    End Sub

    Private Sub Salva_Click(sender As Object, e As EventArgs) Handles Salva.Click
        Salva_sub(device.AV)
    End Sub
    Private Sub Salva_sub(ByVal AV As IAVInterop)
        Dim result As Boolean = True
        Cursor = Cursors.WaitCursor

        Try

            Dim sInfo(29) As CKT_AV.RINGTIME

            For idx As Integer = 0 To 29
                ' A cell that CInt cannot convert, or a mask shorter than 7 characters, throws
                ' here. The catch turns that into the failure message.
                sInfo(idx).hour = CInt(dgSirena.Rows(idx).Cells(1).Value)
                sInfo(idx).minute = CInt(dgSirena.Rows(idx).Cells(2).Value)
                Dim night As String = CStr(dgSirena.Rows(idx).Cells(3).Value)
                ' This restores the device bit order from the display order. For example,
                ' "1000000" is read as "0000010", which gives 2.
                Dim week As Integer = Convert.ToInt32(
                    night.Substring(5, 1) & night.Substring(4, 1) & night.Substring(3, 1) & night.Substring(2, 1) & _
                    night.Substring(1, 1) & night.Substring(0, 1) & night.Substring(6, 1), 2)
                sInfo(idx).week = week
            Next

            For idx As Integer = 0 To 29
                ' Slots are numbered 1 to 30 on the device. A return value of 0 counts as failure
                ' and stops the loop. Slots already sent before the failure keep their new values.
                If AV.CKT_SetHitRingInfo(CInt(device.Serial), idx + 1, sInfo(idx)) = 0 Then
                    result = False
                    Exit For
                End If
            Next
        Catch ex As Exception
            result = False
        End Try

        Cursor = Cursors.Default

        If Not result Then
            MessageBox.Show("Programmazione fallita", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' Salva stays enabled after a failure so the user can retry without editing again.
            Salva.Enabled = False
            MessageBox.Show("Pianificazione inviata correttamente al dispositivo", "Operazione completata", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

End Class
