' A modal dialog for editing and testing database connection settings. It also lets the user drag
' the window by its body or labels. Load copies the current values from APP.Database into the
' fields. Check Connection trims and validates the fields, then tests them through
' TS_Database.checkDB and, on success, enables Connect. Editing any field disables Connect again.
' Connect tests once more, writes the trimmed values back, saves them and closes the dialog with
' OK.
Imports System.Runtime.InteropServices
Imports tscore
Imports tscore.mdlComune

Public Class frmDatalink

    ''' <summary>
    ''' When True, Connect asks for confirmation before overwriting the stored parameters. Answering
    ''' No leaves them unchanged and keeps the dialog open.
    ''' </summary>
    Friend startVal As Boolean = False
    ''' <summary>
    ''' Titolo and Avviso are copied into the two labels only at Load, so the caller must set them
    ''' before showing the form.
    ''' </summary>
    Public Titolo As String = ""
    Public Avviso As String = ""

    ''' <summary>
    ''' Drag state shared by the three mouse handlers: the cursor's offset from the form's top-left
    ''' corner, captured at mouse down.
    ''' </summary>
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer

    Private Declare Auto Function SendMessage Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, <MarshalAs(UnmanagedType.LPWStr)> ByVal lParam As String) As Int32

    Private Sub frmDatalink_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp, La_Titolo.MouseUp, La_Avviso.MouseUp
        drag = False
    End Sub

    Private Sub frmDatalink_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown, La_Titolo.MouseDown, La_Avviso.MouseDown
        drag = True
        ' Example: with the cursor at (500,300) and the form at (450,280), the offsets are 50 and
        ' 20. Moving the cursor to (600,350) then places the form at (550,330).
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub frmDatalink_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove, La_Titolo.MouseMove, La_Avviso.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub frmDatalink_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Icon = APP.Icon

        La_Titolo.Text = Titolo
        La_Avviso.Text = Avviso

        txServ.Text = APP.Database.Addr
        nPort.Value = APP.Database.Port
        txDb.Text = APP.Database.Name
        txUser.Text = APP.Database.User
        txPsw.Text = APP.Database.Psw

        ' Each text field receives a window message that carries its label text.
        SendMessage(txServ.Handle, &H1501, 0, "Server")
        SendMessage(txDb.Handle, &H1501, 0, "Nome database")
        SendMessage(txUser.Handle, &H1501, 0, "User")
        SendMessage(txPsw.Handle, &H1501, 0, "Password")
    End Sub

    Private Sub Connect_Click(sender As Object, e As EventArgs) Handles Connect.Click
        Cursor = Cursors.WaitCursor
        ' The result is compared to False, so zero counts as failure and any other value as
        ' success.
        Dim i As Integer = TS_Database.checkDB(txDb.Text, txServ.Text, nPort.Value, txUser.Text, txPsw.Text)
        Cursor = Cursors.Default
        If i = False Then
            MessageBox.Show("Verificare i parametri inseriti", "Connessione fallita", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            If startVal Then
                If MessageBox.Show("Dal prossimo avvio, TimeStudio utilizzerà i nuovi parametri di connessione." & NL & NL & "Continuare?", "Conferma nuovi parametri", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then Exit Sub
            End If
            ' Values are trimmed before storing. Setting DialogResult closes the modal dialog.
            APP.Database.Addr = Trim(txServ.Text)
            APP.Database.Port = nPort.Value
            APP.Database.Name = Trim(txDb.Text)
            APP.Database.User = Trim(txUser.Text)
            APP.Database.Psw = Trim(txPsw.Text)
            APP.Database.Save()
            DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub CheckConn_Click(sender As Object, e As EventArgs) Handles CheckConn.Click
        txDb.Text = Trim(txDb.Text)
        txServ.Text = Trim(txServ.Text)
        txUser.Text = Trim(txUser.Text)
        txPsw.Text = Trim(txPsw.Text)

        ' The password may be empty, but the database, server and user fields are required.
        If String.IsNullOrEmpty(txDb.Text) Or String.IsNullOrEmpty(txServ.Text) Or String.IsNullOrEmpty(txUser.Text) Then
            MessageBox.Show("Compilare correttamente tutti i campi", "Manca qualcosa!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor
        Dim i As Integer = TS_Database.checkDB(txDb.Text, txServ.Text, nPort.Value, txUser.Text, txPsw.Text)
        Cursor = Cursors.Default
        If i = False Then
            MessageBox.Show("Verificare i parametri inseriti", "Connessione fallita", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Else
            ' After a successful test, Connect becomes the only enabled action until a field
            ' changes.
            CheckConn.Enabled = False
            Connect.Enabled = True
            Connect.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Any edit, including the port, forces a new test before the values can be saved.
    ''' </summary>
    Private Sub tx_TextChanged(sender As Object, e As EventArgs) Handles txDb.TextChanged, txPsw.TextChanged, txServ.TextChanged, txUser.TextChanged, nPort.TextChanged
        CheckConn.Enabled = True
        Connect.Enabled = False
    End Sub

    Private Sub quit_Click(sender As Object, e As EventArgs) Handles quit.Click
        ' Closes without saving anything.
        DialogResult = DialogResult.Cancel
    End Sub
End Class
