' On load, reads every row of ts_export_logs, newest exl_id first, into a grid that cannot add or
' delete rows, renaming the columns for display first.
Imports ToolKit
Imports tscore

Public Class frmSmartExport_Logs

    Private Sub frmSmartExport_Logs_Load(sender As Object, e As EventArgs) Handles Me.Load
        Icon = APP.Icon
        popola_dgv_logs()
    End Sub

    Private Sub popola_dgv_logs()

        With dgv_logs
            ' The source and columns are cleared so that auto-generation rebuilds the columns from
            ' the new table.
            .DataSource = Nothing
            .AutoGenerateColumns = True
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            .Columns.Clear()
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False

            Dim bs As New BindingSource
            Dim dt As DataTable

            Using cn As MySql.Data.MySqlClient.MySqlConnection = mysql.NewCN(False)
                dt = mysql.FillDT("SELECT * FROM ts_export_logs ORDER BY exl_id DESC", cn)
                ' Every "exl_" is removed and underscores become spaces before ToTitleCase. For
                ' example, "exl_start_time" becomes "start time".
                For Each col As DataColumn In dt.Columns
                    col.ColumnName = col.ColumnName.Replace("exl_", "")
                    col.ColumnName = col.ColumnName.Replace("_", " ")
                    col.ColumnName = mdlComune.ToTitleCase(col.ColumnName)
                Next
                bs.DataSource = dt
                dgv_logs.DataSource = bs

                dgv_logs.Refresh()

            End Using

        End With
    End Sub

End Class
