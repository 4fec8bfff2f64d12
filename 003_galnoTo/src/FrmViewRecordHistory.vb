' Shows the change history of one log entry, chosen by IdLog, in a read-only grid. When the form
' is first shown, it reads the entry's current row from ts_records and its saved versions from
' ts_records_History. It converts both into one display table with Italian column names and binds
' that table through a BindingSource to DGV and BN. The current row goes first and carries a
' hidden CurrantRecord flag, which the row-paint handler uses to colour it green. IdLog must be
' set before the form is shown, since the query reads it only then.
Imports tscore
Imports MySql.Data

Public Class FrmViewRecordHistory
    Private BS As BindingSource
    Private DT As DataTable
    Friend IdLog As Integer = 0
    Private Sub FrmViewRecordHistory_Show(sender As Object, e As EventArgs) Handles Me.Shown
        ' EditBy is joined to ts_profiles to get the editor's name. Ordering by EditTime DESC
        ' lists the most recent replaced version first, right under the current row.
        Dim DTAudit As DataTable = ToolKit.mysql.FillDT("SELECT Concat(u.Name_Last ,' ', u.Name_First) AS UserName, r.LogTime, r.LogAction, r.logcode, r.DeviceNum, r.Valid, r.EditTime, p.pro_name" _
                                        & " FROM ts_records_History r LEFT OUTER JOIN ts_users u USING (iduser)" _
                                        & " LEFT OUTER JOIN ts_profiles p ON r.EditBy = p.pro_id" _
                                        & " WHERE r.idLog = @Idlog ORDER BY r.EditTime DESC", IdLog)

        Dim cU As DataColumn
        Dim cD As DataColumn
        Dim cA As DataColumn
        Dim cC As DataColumn
        Dim cDv As DataColumn
        Dim cS As DataColumn
        Dim cT As DataColumn
        Dim cE As DataColumn
        Dim cCr As DataColumn

        DT = New DataTable

        ' ColumnName overwrites the name given to the constructor, so rows are indexed by the
        ' Italian names. Those names also become the grid headers.
        cU = New DataColumn("Who", GetType(System.String))
        cU.ColumnName = "Associata_a"
        DT.Columns.Add(cU)

        cD = New DataColumn("When", GetType(DateTime))
        cD.ColumnName = "Data/Ora"
        DT.Columns.Add(cD)

        cA = New DataColumn("Action", GetType(System.String))
        cA.ColumnName = "Azione"
        DT.Columns.Add(cA)

        cC = New DataColumn("Cause", GetType(System.String))
        cC.ColumnName = "Causale"
        DT.Columns.Add(cC)

        cDv = New DataColumn("Device", GetType(System.String))
        cDv.ColumnName = "Dispositivo"
        DT.Columns.Add(cDv)

        cS = New DataColumn("State", GetType(System.String))
        cS.ColumnName = "Stato"
        DT.Columns.Add(cS)

        cT = New DataColumn("ChangedOn", GetType(DateTime))
        cT.ColumnName = "Sostituita_il"
        DT.Columns.Add(cT)

        cE = New DataColumn("ChangedBy", GetType(System.String))
        cE.ColumnName = "Sostituita_da"
        DT.Columns.Add(cE)

        cCr = New DataColumn("CurrantRecord", GetType(Boolean))
        cCr.ColumnName = "CurrantRecord"
        DT.Columns.Add(cCr)


        BS = New BindingSource

        Dim drT As DataRow = DT.NewRow

        Using ConnHst As New MySql.Data.MySqlClient.MySqlConnection(ToolKit.mysql.ConnectionString)
            Dim rd As MySqlClient.MySqlDataReader = ToolKit.mysql.Reader("SELECT Concat(ts_Users.Name_Last , ' ', ts_Users.Name_First) AS UserName,LogTime,LogAction,logcode,DeviceNum,Valid FROM ts_records LEFT OUTER JOIN Ts_Users ON Ts_Records.IdUser = Ts_Users.Iduser  WHERE idLog = @Idlog", ConnHst, IdLog)

            ' Only the first row returned is read, since idLog selects a single entry.
            rd.Read()

            drT("Associata_a") = rd.Item("UserName")
            drT("Data/Ora") = rd.Item("LogTime")

            ' LogAction codes 0, 1 and 4 map to labels. Any other code, for example 2, leaves
            ' Azione empty.
            Dim A As String = ""
            If rd.Item("LogAction") = 0 Then A = "Ingresso"
            If rd.Item("LogAction") = 1 Then A = "Uscita"
            If rd.Item("LogAction") = 4 Then A = "ApriPorta"

            drT("Azione") = A
            drT("Causale") = rd.Item("logcode")
            drT("Dispositivo") = rd.Item("DeviceNum")

            ' A Valid value that is neither True nor False leaves Stato empty.
            Dim S As String = ""
            If rd.Item("Valid") = True Then S = "Valido"
            If rd.Item("Valid") = False Then S = "Invalidato"

            drT("Stato") = S
            ' The current version has not been replaced, so the replacement time and editor stay
            ' null.
            drT("Sostituita_il") = DBNull.Value
            drT("Sostituita_da") = DBNull.Value
            drT("CurrantRecord") = True

        End Using

        ' Adding this row before the loop makes it row 0, at the top of the grid.
        DT.Rows.Add(drT)

        For Each dr As DataRow In DTAudit.Rows
            Dim drN As DataRow = DT.NewRow

            drN("Associata_a") = dr("Username")
            drN("Data/Ora") = dr("LogTime")

            Dim A As String = ""
            If dr("LogAction") = 0 Then A = "Ingresso"
            If dr("LogAction") = 1 Then A = "Uscita"
            If dr("LogAction") = 4 Then A = "ApriPorta"

            drN("Azione") = A
            drN("Causale") = dr("logcode")
            drN("Dispositivo") = dr("DeviceNum")

            Dim S As String = ""
            If dr("Valid") = True Then S = "Valido"
            If dr("Valid") = False Then S = "Invalidato"

            drN("Stato") = S
            drN("Sostituita_il") = dr("EditTime")
            ' When EditBy matched no profile, a fixed entry of profile_names for the current
            ' APP.Lang is shown instead.
            drN("Sostituita_da") = If(IsDBNull(dr("Pro_name")), profile_names(APP.Lang)(6).ToString, dr("Pro_name").ToString)
            drN("CurrantRecord") = False

            DT.Rows.Add(drN)
        Next
        BS.DataSource = DT

        DGV.DataSource = BS

        DGV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        DGV.AllowUserToAddRows = False
        DGV.AllowUserToDeleteRows = False
        DGV.ReadOnly = True

        ' Underscores become spaces in the headers, so "Sostituita_il" shows as "Sostituita il".
        ' CurrantRecord is hidden but kept, because the paint handler reads it.
        For Each C As DataGridViewColumn In DGV.Columns
            C.HeaderText = C.HeaderText.Replace("_", " ")
            If C.Name = "CurrantRecord" Then C.Visible = False
        Next

        ' BN shares the grid's BindingSource, so moving through the navigator moves the grid's
        ' current row.
        BN.BindingSource = DGV.DataSource
    End Sub

    Private Sub DGV_RowPostPaint(ByVal sender As Object, ByVal e As DataGridViewRowPostPaintEventArgs) Handles DGV.RowPostPaint

        ' This runs after each row is painted. Only the row flagged as the current record, row 0,
        ' gets the green background.
        If DGV.Rows(e.RowIndex).Cells("CurrantRecord").Value = True Then
            DGV.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.LightGreen
        End If

    End Sub

End Class
