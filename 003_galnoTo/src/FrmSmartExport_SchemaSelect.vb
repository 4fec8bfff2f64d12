' Lists the .tss files found in the SmartExport library folder. Choosing one enables the add
' button, and the add button imports that file through SmartExportManager.ImportFromFile. The form
' closes only when the import throws no exception; otherwise it stays open after an error message.
Imports System.IO
Imports tscore

Public Class frmSmartExport_SchemaSelect

    ''' <summary>
    ''' Holds the last single selection and stays Nothing until one is made. A later deselection
    ''' only disables the button and does not clear it.
    ''' </summary>
    Friend SelectedFileInfo As ListBoxFileItem = Nothing

    ''' <summary>
    ''' Wraps a FileInfo so that the list box shows the text from ToString for each file.
    ''' </summary>
    Public Class ListBoxFileItem

        Public File As FileInfo
        Public Overrides Function ToString() As String

            ' This shows the file name without its extension, so "report.tss" displays as
            ' "report". Only the trailing extension text is removed.
            Return File.Name.Remove(File.Name.Length - File.Extension.Length, File.Extension.Length)

        End Function

        Public Sub New(File As FileInfo)
            Me.File = File
        End Sub

    End Class

    Private Sub frmSmartExport_SchemaSelect_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim di As DirectoryInfo = New DirectoryInfo(APP.Mods.SmartExport.Settings.LibraryPath)

        ' Only the top level of the folder is read. The extension is lowercased, so ".TSS" files
        ' are listed too.
        For Each file As FileInfo In di.GetFiles
            If {".tss"}.Contains(file.Extension.ToLower) Then
                listSchema.Items.Add(New ListBoxFileItem(file))
            End If
        Next

        Bu_AddTemplate.Enabled = False

    End Sub

    Private Sub listSchema_SelectedIndexChanged(sender As Object, e As EventArgs) Handles listSchema.SelectedIndexChanged

        If listSchema.SelectedItems.Count = 1 Then

            ' The selected list item is assigned to the field as a ListBoxFileItem by implicit
            ' conversion.
            SelectedFileInfo = listSchema.SelectedItems(0)
            Bu_AddTemplate.Enabled = True

        Else
            Bu_AddTemplate.Enabled = False

        End If

    End Sub

    Private Sub Bu_AddTemplate_Click(sender As Object, e As EventArgs) Handles Bu_AddTemplate.Click

        If SelectedFileInfo IsNot Nothing Then

            Dim ok As Boolean = False

            ' Any exception from the import gets the same corrupt-file message, and ok stays False
            ' so the form remains open.
            Try
                SmartExportManager.ImportFromFile(SelectedFileInfo.File.FullName)
                ok = True
            Catch ex As Exception
                MessageBox.Show("Fallito il carricamento da file, il file risulta curotto")
                ok = False
            End Try

            If ok Then Me.Close()


        End If

    End Sub

End Class
