' Lets the user pick a database backup to restore, or a new empty database, from the backup
' folder. Loading fills the list with a fixed "empty database" entry at index 0, followed by every
' .sql or .tsz file in that folder. Selecting an entry shows its creation time and size, and
' reveals the restore panel. Restoring either writes the bundled default schema to a temporary
' restore.sql or passes the chosen file to RestoreBackupFromFile, and closes the dialog with OK on
' success.
Imports tscore.mdlComune
Imports CModule.tsglobal
Imports ToolKit

Public Class frmRestore
#Region "Costanti e variabili private"
    ''' <summary>
    ''' Sentinel list text; the code tests both this text and index 0, so a backup file with the
    ''' same name elsewhere is not taken for it.
    ''' </summary>
    Private Database_Vuoto As String = "Nuovo database vuoto"
#End Region

    Private Sub frmRestore_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Selezionare un salvataggio esistente dall'elenco"
        pRipristino.Visible = False

        ' A missing folder leaves the list completely empty, without even the empty-database
        ' entry.
        If Not IO.Directory.Exists(APP.Database.dumpPath) Then
            MessageBox.Show("Impossibile accedere alla cartella di backup", "Percorso non valido", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        listDB.Items.Add(Database_Vuoto)

        ' ricerca i backup esistenti
        Dim d As New IO.DirectoryInfo(APP.Database.dumpPath)
        For Each fname As IO.FileInfo In d.GetFiles
            ' Extension is lowercased, so "BACKUP.TSZ" matches too.
            If {".sql", ".tsz"}.Contains(fname.Extension.ToLower) Then listDB.Items.Add(fname.Name)
        Next
    End Sub

    Private Sub listDB_SelectedIndexChanged(sender As Object, e As EventArgs) Handles listDB.SelectedIndexChanged
        If listDB.SelectedItems.Count = 1 Then

            Try
                If listDB.SelectedIndex = 0 AndAlso listDB.SelectedItem = Database_Vuoto Then
                    labCreatoIl.Text = "/"
                    labDimensione.Text = "/"
                Else
                    ' Plain concatenation, so dumpPath must already end with a path separator.
                    Dim f As New IO.FileInfo(APP.Database.dumpPath & listDB.SelectedItems(0).ToString)
                    Select Case f.Extension.ToLower
                        Case ".sql", ".tsz"
                            labCreatoIl.Text = Format(f.CreationTime, "dd/MM/yyyy HH:mm")
                            ' Integer division truncates: 1,536,000 bytes gives 1500, shown as
                            ' "1,500.00 KB" under an English culture.
                            labDimensione.Text = (f.Length \ 1024).ToString("N") & " KB"
                        Case Else
                            labCreatoIl.Text = "?"
                            labDimensione.Text = "?"
                    End Select
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            ' Runs even after an exception, so the panel can show alongside stale labels.
            pRipristino.Visible = True
        Else
            pRipristino.Visible = False
        End If
    End Sub

    Private Sub restore_Click(sender As Object, e As EventArgs) Handles restore.Click
        If listDB.SelectedItems.Count = 0 Then
            ' Disables the button instead of restoring when nothing is selected.
            restore.Enabled = False
            Exit Sub
        End If

        ' Verifica se ripristinare oppure generare il db
        If listDB.SelectedIndex = 0 AndAlso listDB.SelectedItem = Database_Vuoto Then

            ' Chiede conferma
            Dim msg As String = "Il database attuale verrà completamente cancellato e sostituito con uno nuovo." & common.NL &
                "Tutti i dati andranno persi." & common.NL & common.NL & "Continuare?"

            If MessageBox.Show(msg, "Attenzione!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then Exit Sub

            Cursor.Current = Cursors.WaitCursor
            Dim err As String = ""
            Dim f As String = Folder.Tmp & "\restore.sql"
            Try
                ' elimina il file
                If IO.File.Exists(f) Then
                    ' The old file is deleted first so the schema is always written fresh.
                    IO.File.Delete(f)
                End If

                ' ricrea il file
                If Not IO.File.Exists(f) Then
                    FileWrite(f, My.Resources.ts_default_schema, False, False)
                End If

                ' Setting DialogResult closes the modal form with OK.
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Catch ex As Exception
                err = ex.Message
                Console.WriteLine("EX restore_Click: " & ex.Message)
            Finally
                Cursor.Current = Cursors.Default
                ' On failure the cursor is reset first, and DialogResult stays unset, so the form
                ' stays open.
                If err.Length > 0 Then
                    MessageBox.Show(err, "Ripristino fallito", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End Try


        ElseIf RestoreBackupFromFile(APP.Database.dumpPath & listDB.SelectedItems(0).ToString) Then
            ' A False return leaves the dialog open.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

End Class
