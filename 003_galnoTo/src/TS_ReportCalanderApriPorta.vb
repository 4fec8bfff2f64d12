' Builds a monthly-grid report of access records. Initialize defines one table with a column for
' each day of the month, and GenRecords fills it for the users picked by a user or department
' selection. For each user, the records are grouped by the device that logged them. This gives one
' row per device, whose day cells list the times logged that day, followed by a per-day totals
' row, or a single empty row when the user has nothing to show. GenRecords relies on Initialize
' having added the table to Ds, which both constructors do first.
Imports System.Collections.Generic
Imports System.Data
Imports System.Linq
Imports CModule
Imports ToolKit.extensions
Imports ToolKit.mysql
Imports tscore
Imports tscore.mdlComune

Public Class TS_ReportCalanderApriPorta
    Inherits TS_ReportDataSchema
    ''' <summary>
    ''' Record directions used when GenRecords is called through the base signature; it defaults to
    ''' all directions.
    ''' </summary>
    Public Property RecordsToInclude As RecordDirections = RecordDirections.AllDirections

    Friend DevFilter As Integer = 0

#Region "New"
    Sub New()
        _ReportUsesDeviceNames = True
        Initialize()
    End Sub
    ''' <summary>
    ''' Builds the table and fills it straight away for the given selection and period, with
    ''' RecordsToInclude still at its default.
    ''' </summary>
    Sub New(UserDeptSelection As IUserDept, Date1 As Date, Date2 As Date)
        Initialize()
        GenRecords(UserDeptSelection, Date1, Date2)
    End Sub
#End Region

    Overrides Sub Initialize()

        Dim Dt As New DataTable("CalanderReportPeriodico")

        Dim Col As DataColumn = New DataColumn("IdUser", Type.GetType("System.Int32"))
        Dt.Columns.Add(Col)

        Col = New DataColumn("IdDept", Type.GetType("System.Int32"))
        Dt.Columns.Add(Col)

        Col = New DataColumn("DepartmentName", Type.GetType("System.String"))
        Dt.Columns.Add(Col)

        Col = New DataColumn("UserName", Type.GetType("System.String"))
        Dt.Columns.Add(Col)

        ' There are exactly 31 day columns, and GenRecords writes Day_1 up to Day_(days from Date1
        ' to Date2 plus one), so a period must cover at most 31 days.
        For d = 1 To 31
            Col = New DataColumn("Day_" & d, Type.GetType("System.String"))
            Dt.Columns.Add(Col)
        Next

        Col = New DataColumn("Totale", Type.GetType("System.Int32"))
        Dt.Columns.Add(Col)

        Col = New DataColumn("RowOrder", Type.GetType("System.Int32"))
        Dt.Columns.Add(Col)

        Col = New DataColumn("AlternateTitle", Type.GetType("System.String"))
        Dt.Columns.Add(Col)

        Ds.Tables.Add(Dt)

    End Sub

    ''' <summary>
    ''' Forwards to the full overload, taking the direction filter from RecordsToInclude.
    ''' </summary>
    Overrides Sub GenRecords(UserDeptSelection As IUserDept, Date1 As Date, Date2 As Date, Optional ByVal SerializePeriod As Boolean = False)
        GenRecords(UserDeptSelection, Date1, Date2, RecordsToInclude, SerializePeriod)
    End Sub

    ''' <summary>
    ''' Genera i Record del Report per un periodo e per dipendenti selzionati.
    ''' </summary>
    ''' <param name="Date1">Data iniziale del Periodo.</param>
    ''' <param name="Date2">Data finale del Periodo.</param>
    ''' <param name="SerializePeriod">Definisce se deve essere considerato un "Report Periodico"</param>
    Overloads Sub GenRecords(UserDeptSelection As IUserDept, Date1 As Date, Date2 As Date, RecordSelection As RecordDirections, Optional ByVal SerializePeriod As Boolean = False)

        If STOP_ALL Then Return

#Region "Read Devices"
        ' Maps a device number to its display label, which becomes the row title. For example,
        ' device 3 named Door becomes "Door [3]".
        Dim DevList As New Dictionary(Of Integer, String)
        Dim DevDt As DataTable = FillDT("SELECT devNum,devName FROM ts_devices")

        For Each rw As DataRow In DevDt.Rows
            DevList.Add(rw.Field(Of Integer)("devNum"), String.Format("{0} [{1}]", rw.Field(Of String)("devName"), rw.Field(Of Integer)("devNum").ToString))
        Next

#End Region


        Dim UserDept As New DepartmentTree(False)

        Dim MapRecs As New Dictionary(Of Integer, List(Of TS_Record))
        Dim isJustUsers As Boolean

        isJustUsers = UserDeptSelection.type = UserDeptType.atUser
        ' IsMinimal is switched on only while the tree is filled and the records are fetched, and
        ' it is switched off again right after.
        UserDeptSelection.IsMinimal = True
        ' A department selection fills the tree downwards only, while a user selection fills it in
        ' both directions.
        UserDept.FillTree(UserDeptSelection, (If(UserDeptSelection.type = UserDeptType.atDepartment, FillDirection.atBottom, FillDirection.atBoth)), True)

        Dim UsersSelected = UserDept.GetUsers(isJustUsers)
        ' Records are fetched with one extra day on each side of the period, but only records
        ' whose Day lies between Date1 and Date2 land in a cell.
        Dim Date0 = Date1.AddDays(-1)
        Dim Date3 = Date2.AddDays(+1)
        MapRecs = UserDept.GetRecordsDividedByUser(UserDeptSelection, Date0, Date3, RecordSelection, RecordExtraInformation.Corrections)
        UserDeptSelection.IsMinimal = False

        UsersToProccess = UsersSelected.Count

        ' These pseudo-devices are added after ts_devices is read, so manual (0) and cloud (-1)
        ' records also get a label.
        DevList.Add(0, "[nessun dispositivo]")
        DevList.Add(-1, "[Cloud]")

        For Each U In UsersSelected
            UsersProccessed += 1
            RaiseUserProccessed()

            Dim Dt As DataTable = Me.Ds.Tables("CalanderReportPeriodico")

            If STOP_ALL Then Return
            Dim MapDevToRec As New Dictionary(Of String, List(Of TS_Record))

            If MapRecs.ContainsKey(U.idUser) Then
                For Each r In MapRecs(U.idUser)
                    ' Records with a device number of 0 or below are dropped unless
                    ' ShowDeviceManualCloud is set. A device-0 record with logMode 6 is filed
                    ' under the cloud label instead of the manual one.
                    If r.deviceNum < 1 And Not ShowDeviceManualCloud Then Continue For
                    If DevList.ContainsKey(r.deviceNum) Then
                        Dim DeviceNum = r.deviceNum
                        If DeviceNum = 0 AndAlso r.logMode = 6 Then DeviceNum = -1
                        If Not MapDevToRec.ContainsKey(DevList(DeviceNum)) Then MapDevToRec.Add(DevList(DeviceNum), New List(Of TS_Record))
                        MapDevToRec(DevList(DeviceNum)).Add(r)
                    Else
                        ' Devices missing from ts_devices are grouped under their bare number, for
                        ' example "[7]".
                        Dim Key As String = String.Format("[{0}]", r.deviceNum)
                        If Not MapDevToRec.ContainsKey(Key) Then MapDevToRec.Add(Key, New List(Of TS_Record))
                        MapDevToRec(Key).Add(r)
                    End If
                Next
            End If

            Dim Span = Date2 - Date1
            Dim RepLength As Integer
            ' RepLength counts the days after Date1, so the loops below cover RepLength + 1 days.
            ' For example, the 1st to the 30th gives 29 and fills Day_1 to Day_30.
            RepLength = ToolKit.extensions.ToInt(Span.TotalDays)

            ' Holds per-day record counts summed over all of this user's devices. VB array bounds
            ' give RepLength + 1 slots, one per day column, and the array starts fresh for each
            ' user.
            Dim DevTotals(RepLength) As Integer

            For Each rd In MapDevToRec
                Dim CurDate As Date

                Dim R = Dt.NewRow
                R("IdUser") = U.idUser
                Dim StrUserName As String
                StrUserName = String.Join(" ", U.Cognome, U.Nome, String.Format("[{0}]", U.idUser))
                R("UserName") = StrUserName
                R("IdDept") = U.idDept
                R("DepartmentName") = Scalar("Select DeptName from Ts_Depts where IDDept = " & U.idDept)
                R("RowOrder") = AutoIncrement
                R("AlternateTitle") = rd.Key

                ' Despite its name, this counts every record of this device over the whole period,
                ' and that count becomes the row's Totale.
                Dim DailyTotal As Integer = 0
                CurDate = Date1
                For c = 0 To RepLength
                    If rd.Value.Any(Function(Ap) Ap.Day = CurDate) Then
                        For Each rx As TS_Record In rd.Value.Where(Function(Ap) Ap.Day = CurDate).ToList
                            ' The first time of a day fills the empty cell, and later times are
                            ' appended after NL. A cell with three records therefore holds three
                            ' lines.
                            If IsDBNull(R("Day_" & (c + 1))) OrElse (R("Day_" & (c + 1)) = "") Then
                                R("Day_" & (c + 1)) = R("Day_" & (c + 1)) + rx.Corrections.logTime.ToString("HH:mm")
                            Else
                                R("Day_" & (c + 1)) += NL & rx.Corrections.logTime.ToString("HH:mm")
                            End If
                            DailyTotal += 1
                            DevTotals(c) += 1
                        Next
                    End If
                    CurDate = CurDate.AddDays(1)
                Next
                R("Totale") = DailyTotal
                Dt.Rows.Add(R)
            Next

            ' A user with no reportable records still gets one row, with empty day cells and a
            ' Totale of 0.
            If MapDevToRec.Count = 0 Then
                Dim R = Dt.NewRow
                R("IdUser") = U.idUser
                Dim StrUserName As String
                StrUserName = String.Join(" ", U.Cognome, U.Nome, String.Format("[{0}]", U.idUser))
                R("UserName") = StrUserName
                R("IdDept") = U.idDept
                R("DepartmentName") = Scalar("Select DeptName from Ts_Depts where IDDept = " & U.idDept)
                R("RowOrder") = AutoIncrement
                R("AlternateTitle") = ""
                R("Totale") = 0
                Dt.Rows.Add(R)
            Else
                Dim R = Dt.NewRow
                R("IdUser") = U.idUser
                Dim StrUserName As String
                StrUserName = String.Join(" ", U.Cognome, U.Nome, String.Format("[{0}]", U.idUser))
                R("UserName") = StrUserName
                R("IdDept") = U.idDept
                R("DepartmentName") = Scalar("Select DeptName from Ts_Depts where IDDept = " & U.idDept)
                R("RowOrder") = AutoIncrement
                ' The totals row puts per-day counts in the day cells, and its Totale equals the
                ' sum of the Totale values of the device rows before it.
                R("AlternateTitle") = "Totali"
                Dim tot As Integer = 0
                For d = 0 To RepLength
                    R("Day_" & (d + 1)) = DevTotals(d)
                    tot += DevTotals(d)
                Next
                R("Totale") = tot
                Dt.Rows.Add(R)
            End If

            ' Stopping between users leaves the rows already added in the table.
            If STOP_ALL Then Return

        Next

    End Sub

End Class
