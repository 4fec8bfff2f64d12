' Builds a per-user attendance grid in which each row is either a labelled hour category or a
' named absence, and each Day_n column holds that row's amount for one day. Initialize defines the
' table in Ds, and GenRecords fills it, so Initialize must run first because GenRecords finds the
' table by name. GenRecords loads the department tree, rules, calendars, absences and records,
' then runs the shared calculation engine once per user. It first adds empty category rows, then
' writes absence rows while walking the calculated days, and finally fills the category rows from
' per-day arrays. Day columns are offsets from Date1, so Day_1 is Date1 itself, not the first of a
' month.
Imports CModule
Imports CModule.tsglobal
Imports CustomControls
Imports System.IO
Imports Newtonsoft.Json
Imports galnoTo.tscore
Imports galnoTo.tscore.TS_CalcPeriod
Imports galnoTo.tscore.mdlData
Imports galnoTo.tscore.mdlExtensions
Imports System.Linq
Imports ToolKit

''' <summary>
''' Report schema whose rows carry a category in Causale, or an absence name in Mal_Rigga, plus 31
''' day columns and a row total.
''' </summary>
Public Class TS_ReportCalanderPeriodico
    Inherits TS_ReportDataSchema

#Region "New..."

    ''' <summary>
    ''' Only builds the empty table, and GenRecords must be called separately to fill it.
    ''' </summary>
    Public Sub New()
        _ReportUsesDeviceNames = False
        Me.Initialize()
    End Sub

    ''' <summary>
    ''' Builds the table and fills it at once, leaving _ReportUsesDeviceNames as the base class sets
    ''' it.
    ''' </summary>
    Public Sub New(DeptUserSelection As IUserDept, Date1 As Date, Date2 As Date)
        Me.Initialize()
        Me.GenRecords(DeptUserSelection, Date1, Date2)
    End Sub

#End Region
    ''' <summary>
    ''' Adds the table to Ds under a fixed name, so a second call on the same instance would add a
    ''' duplicate table name, which DataSet rejects.
    ''' </summary>
    Public Overrides Sub Initialize()

        Dim dt As New DataTable("CalanderReportPeriodico")

        Dim Col As New DataColumn With {
            .ColumnName = "IdUser",
            .DataType = Type.GetType("System.Int32")
        }
        dt.Columns.Add(Col)

        Col = New DataColumn With {
            .ColumnName = "IdDept",
            .DataType = Type.GetType("System.Int32")
        }
        dt.Columns.Add(Col)

        Col = New DataColumn With {
            .ColumnName = "DepartmentName",
            .DataType = Type.GetType("System.String")
        }
        dt.Columns.Add(Col)

        Col = New DataColumn With {
                .ColumnName = "UserName",
                .DataType = Type.GetType("System.String")
            }
        dt.Columns.Add(Col)

        Col = New DataColumn With {
            .ColumnName = "Causale",
            .DataType = Type.GetType("System.String")
        }
        dt.Columns.Add(Col)


        ' Day_1 to Day_31 hold integer amounts for day offsets 0 to 30 from Date1, and days with a
        ' zero amount stay DBNull.
        For i = 1 To 31
            Col = New DataColumn With {
                .ColumnName = "Day_" & i,
                .DataType = Type.GetType("System.Int32")
            }
            dt.Columns.Add(Col)
        Next

        Col = New DataColumn With {
            .ColumnName = "Totale_Ore",
            .DataType = Type.GetType("System.Int32")
        }
        dt.Columns.Add(Col)
        ' Set only on absence rows, and category rows leave it DBNull, which the absence-row
        ' lookup in GenRecords relies on to tell the two kinds apart.
        Col = New DataColumn With {
            .ColumnName = "Mal_Rigga",
            .DataType = Type.GetType("System.String")
        }
        dt.Columns.Add(Col)

        Col = New DataColumn With {
            .ColumnName = "RowOrder",
            .DataType = Type.GetType("System.Int32")
        }
        dt.Columns.Add(Col)

        Me.Ds.Tables.Add(dt)


    End Sub

    ''' <summary>
    ''' Produces the rows for every selected user: category rows first, then absence rows during the
    ''' day walk, then category values at the end.
    ''' </summary>
    Public Overrides Sub GenRecords(UserDeptSelection As IUserDept, Date1 As Date, Date2 As Date, Optional SerializePeriod As Boolean = False)

        ' Restarts the RowOrder source for this run, and STOP_ALL makes the call return before any
        ' data is loaded.
        Me.AutoIncrement = 0
        If STOP_ALL Then Return

        Using cn = mysql.NewCN(False)

            Dim DepartmentTree As New DepartmentTree(cn)

            ' IsMinimal is raised only while the tree is filled and is restored right after.
            UserDeptSelection.IsMinimal = True
            Dim SingleUser As Boolean = (UserDeptSelection.type = UserDeptType.User)
            ' A multi-user selection fills the tree downward (FillDirection.Bottom), and any other
            ' selection fills it upward.
            DepartmentTree.FillTree(UserDeptSelection, If(UserDeptSelection.type = UserDeptType.Users, FillDirection.Bottom, FillDirection.UP), True)
            UserDeptSelection.IsMinimal = False

            ' Data is loaded over the range from the TS_CalcPeriod helpers, while rows are limited
            ' to Date1..Date2 further down.
            Dim DateStart As Date = TS_CalcPeriod.GetCalcDateStart(Date1)
            Dim DateEnd As Date = TS_CalcPeriod.GetCalcDateEnd(Date2)

            DepartmentTree.FillRules()
            DepartmentTree.FillCalendars(DateStart, DateEnd)
            DepartmentTree.FillAbsences(DateStart, DateEnd)

            ' Records are grouped by idUser, which is looked up per user below.
            Dim Records As Dictionary(Of Integer, List(Of TS_Record)) = DepartmentTree.GetRecordsDividedByUser(DateStart, DateEnd, RecordDirections.Both, RecordExtraInformation.AbsenceInputImage)

            Dim CalcEngine As TS_CalculationEngine = APP.CreateCalculationEngine(True, Nothing, False)

            ' SingleUser is true only when the selection type is a single User.
            Dim Usrs As List(Of TS_User) = DepartmentTree.GetUsers(SingleUser)

            Me.UsersToProccess = Usrs.Count

            For Each Usr In Usrs

                Dim Rules As TS_Rule = DepartmentTree.GetRules(Usr)
                ' The shared engine takes this user's rule before NightActive is read, so the flag
                ' always reflects the current user.
                CalcEngine.RepOpts.LoadRule(Rules)

                Dim NightActive As Boolean = CalcEngine.RepOpts.NightActive

                Me.UsersProccessed += 1
                RaiseUserProccessed()

                Dim HasPresence As Boolean = False
                Dim HasExtra As Boolean = False

                Dim Overs As New List(Of TS_Record)
                Dim Unders As New List(Of TS_Record)

                ' underDT and TBL both name the same table, the one created by Initialize.
                Dim underDT As DataTable = Me.Ds.Tables.Item("CalanderReportPeriodico")

                Dim TBL As DataTable = Ds.Tables("CalanderReportPeriodico")

                Dim UserRecords As List(Of TS_Record) = Nothing
                ' A user with no records gets an empty list, so the engine still builds the period
                ' for them.
                If Records.ContainsKey(Usr.idUser) Then
                    UserRecords = Records(Usr.idUser)
                Else
                    UserRecords = New List(Of TS_Record)
                End If

                CalcEngine.SerializeResult = SerializePeriod

                ' The period is requested for the report range Date1..Date2, not for the wider
                ' load range.
                Dim CalcPeriod As TS_CalcPeriod = CalcEngine.GetReportData(DepartmentTree, UserRecords, Usr, Date1, Date2)

                ' Classification runs before Calc: an in-range day with a TimeLine sets HasExtra,
                ' one without sets HasPresence, and both flags can be true.
                For Each CalcDay As TS_CalcPeriodDay In CalcPeriod.Days.Values
                    If CalcDay.Day.Between(Date1, Date2) Then
                        If CalcDay.TimeLine IsNot Nothing Then
                            HasExtra = True
                        Else
                            HasPresence = True
                        End If
                    End If
                Next

                Dim underRW As DataRow = TBL.NewRow

                ' Category rows start with only identity fields and RowOrder; their day values are
                ' written after the day walk, by matching Causale.
                If HasPresence Then

                    underRW.Item("IdUser") = Usr.idUser
                    underRW.Item("UserName") = GetUserNameForPeriodico(Usr)
                    underRW.Item("IdDept") = Usr.idDept
                    underRW.Item("Causale") = "Presenza"
                    underRW.Item("RowOrder") = Me.AutoIncrement

                    TBL.Rows.Add(underRW)

                    underRW = TBL.NewRow

                End If


                If HasExtra Then

                    ' With night active the hours split into four rows (ordinary and overtime, day
                    ' and night); otherwise there are just Ordinario and Straordinario.
                    If NightActive Then

                        underRW.Item("IdUser") = Usr.idUser
                        underRW.Item("UserName") = GetUserNameForPeriodico(Usr)
                        underRW.Item("IdDept") = Usr.idDept
                        underRW.Item("Causale") = "Ord. Giorno"
                        underRW.Item("RowOrder") = Me.AutoIncrement

                        TBL.Rows.Add(underRW)

                        underRW = TBL.NewRow

                        underRW.Item("IdUser") = Usr.idUser
                        underRW.Item("UserName") = GetUserNameForPeriodico(Usr)
                        underRW.Item("IdDept") = Usr.idDept
                        underRW.Item("Causale") = "Ord. Notte"
                        underRW.Item("RowOrder") = Me.AutoIncrement

                        TBL.Rows.Add(underRW)

                        underRW = TBL.NewRow

                        underRW.Item("IdUser") = Usr.idUser
                        underRW.Item("UserName") = GetUserNameForPeriodico(Usr)
                        underRW.Item("IdDept") = Usr.idDept
                        underRW.Item("Causale") = "Straord. Giorno"
                        underRW.Item("RowOrder") = Me.AutoIncrement

                        TBL.Rows.Add(underRW)

                        underRW = TBL.NewRow

                        underRW.Item("IdUser") = Usr.idUser
                        underRW.Item("UserName") = GetUserNameForPeriodico(Usr)
                        underRW.Item("IdDept") = Usr.idDept
                        underRW.Item("Causale") = "Straord. Notte"
                        underRW.Item("RowOrder") = Me.AutoIncrement

                        TBL.Rows.Add(underRW)

                        underRW = TBL.NewRow

                    Else


                        underRW.Item("IdUser") = Usr.idUser
                        underRW.Item("UserName") = GetUserNameForPeriodico(Usr)
                        underRW.Item("IdDept") = Usr.idDept
                        underRW.Item("Causale") = "Ordinario"
                        underRW.Item("RowOrder") = Me.AutoIncrement

                        TBL.Rows.Add(underRW)

                        underRW = TBL.NewRow

                        underRW.Item("IdUser") = Usr.idUser
                        underRW.Item("UserName") = GetUserNameForPeriodico(Usr)
                        underRW.Item("IdDept") = Usr.idDept
                        underRW.Item("Causale") = "Straordinario"
                        underRW.Item("RowOrder") = Me.AutoIncrement

                        TBL.Rows.Add(underRW)

                        underRW = TBL.NewRow
                    End If

                    ' The Assenza row exists only when HasExtra is true, so a user with
                    ' presence-only days gets no Assenza row.
                    underRW.Item("IdUser") = Usr.idUser
                    underRW.Item("UserName") = GetUserNameForPeriodico(Usr)
                    underRW.Item("IdDept") = Usr.idDept
                    underRW.Item("Causale") = "Assenza"
                    underRW.Item("RowOrder") = Me.AutoIncrement

                    TBL.Rows.Add(underRW)

                End If

                ' Each array has 31 slots indexed by day offset from Date1, so Date1..Date2 must
                ' span at most 31 days or an index goes out of range.
                Dim ServCalcolata(30) As Date
                Dim HoursOT(30) As Integer
                Dim Ord(30) As Integer
                Dim Straord(30) As Integer
                Dim Ord_Day(30) As Integer
                Dim OT_Day(30) As Integer
                Dim Ord_Night(30) As Integer
                Dim OT_Night(30) As Integer
                Dim OrdSpec(30) As Integer
                Dim Absent(30) As Integer
                Dim Iters As New Dictionary(Of String, Integer())
                Dim InstantAbs(30) As Integer
                Dim DiscardedOver(30) As Integer

                ' TotalDays is converted to Integer; for midnight dates from 1 to 31 March it
                ' gives 30, so offsets 0..30 are set.
                Dim MaxDays As Integer = (Date2 - Date1).TotalDays

                For i As Integer = 0 To MaxDays
                    ServCalcolata(i) = Date1.AddDays(i)
                Next

                ' Calc runs after the HasPresence/HasExtra scan and before any totals are read
                ' from the days.
                CalcEngine.Calc(CalcPeriod)

                ' When requested, the calculated period is written as JSON to report_after.json in
                ' the SerializedReports folder under the application folder.
                If SerializePeriod Then TS_CalculationEngine.SerializeCalcPeriod(IO.Path.Combine(Folder.App, "SerializedReports") & "\report_after.json", CalcPeriod)

                Dim WorkSchedules As New Dictionary(Of Date, Integer)
                Dim AbsSpecs As New Dictionary(Of Integer, Integer)

                For Each CalcDay As TS_CalcPeriodDay In CalcPeriod.Days.Values

                    If CalcDay.Day >= Date1 And CalcDay.Day <= Date2 Then

                        ' Offset from Date1: with Date1 on 1 March, 5 March gives InDay 4 and
                        ' lands in Day_5.
                        Dim InDay As Integer = (CalcDay.Day - Date1).TotalDays
                        ServCalcolata(InDay) = CalcDay.Day

                        ' HoursOT adds with +=, while the other arrays take the last value written
                        ' for that offset.
                        HoursOT(InDay) += CalcDay.ServiceTotal
                        OrdSpec(InDay) = CalcDay.CalandarTime
                        ' Ord is the day plus night ordinary amount, Straord holds only day
                        ' overtime, and OT_Day holds the day plus night overtime total.
                        Ord(InDay) = CalcDay.Ordinary_Day + CalcDay.Ordinary_Night
                        Ord_Day(InDay) = CalcDay.Ordinary_Day
                        Ord_Night(InDay) = CalcDay.Ordinary_Night
                        Straord(InDay) = CalcDay.OverTime_Day
                        OT_Night(InDay) = CalcDay.Overtime_Night
                        OT_Day(InDay) = CalcDay.OverTime_Day + CalcDay.Overtime_Night
                        InstantAbs(InDay) = CalcDay.AbsenceNG
                        DiscardedOver(InDay) = CalcDay.DiscardedOverTime

                        ' Each calculated absence gets its own 31-slot array in Iters, keyed by
                        ' Code.
                        For Each absdayitem As CalcAbsence In CalcDay.CalculatedAbsences
                            If Not Iters.ContainsKey(absdayitem.Code) Then
                                Iters.Add(absdayitem.Code, New Integer(30) {})
                            End If
                            ' The amount goes to the CalcDay's offset, and only when the absence's
                            ' own Day is in range.
                            If absdayitem.Day >= Date1.Date And absdayitem.Day <= Date2.Date Then
                                Iters.Item(absdayitem.Code)(InDay) = absdayitem.Amount
                                Absent(InDay) += absdayitem.Amount
                            End If

                            Dim underRWPresence As DataRow = Nothing
                            Dim IsUpdatePresenza As Boolean = False

                            ' An existing absence row is found by user and by Mal_Rigga equal to
                            ' the absence Name; category rows have a null Mal_Rigga and are
                            ' skipped.
                            For Each underRWPresenzaItem As DataRow In underDT.Select("IdUser = " & Usr.idUser)
                                If Not IsDBNull(underRWPresenzaItem.Item("Mal_Rigga")) AndAlso underRWPresenzaItem.Item("Mal_Rigga") = absdayitem.Name Then
                                    IsUpdatePresenza = True
                                    underRWPresence = underRWPresenzaItem
                                    Exit For
                                End If
                            Next

                            If Not IsUpdatePresenza Then
                                underRWPresence = underDT.NewRow
                            End If


                            underRWPresence.Item("IdUser") = Usr.idUser
                            underRWPresence.Item("UserName") = GetUserNameForPeriodico(Usr)
                            underRWPresence.Item("IdDept") = Usr.idDept
                            underRWPresence.Item("Mal_Rigga") = absdayitem.Name

                            Dim Total As Integer = 0
                            ' The row is rewritten from the whole Code array each time, so
                            ' repeated updates recompute the same total. Zero entries are skipped
                            ' by the integer-to-Boolean test, leaving those cells DBNull.
                            For diff = 0 To (Date2 - Date1).TotalDays
                                If Iters.Item(absdayitem.Code)(diff) Then
                                    underRWPresence.Item("Day_" & (diff + 1).ToString) = Iters.Item(absdayitem.Code)(diff)
                                    Total += Iters.Item(absdayitem.Code)(diff)
                                End If
                            Next

                            underRWPresence.Item("Totale_Ore") = Total

                            ' A new absence row is added once and takes RowOrder then, and later
                            ' absences with the same Name edit it in place.
                            If Not IsUpdatePresenza Then
                                underRWPresence.Item("RowOrder") = Me.AutoIncrement
                                underDT.Rows.Add(underRWPresence)
                            End If


                        Next

                        ' A stop request checked after each in-range day leaves the rows already
                        ' written in the table.
                        If STOP_ALL Then Return
                    End If

                Next


                ' Each block fills only rows created above, and when the row was not created
                ' Select returns nothing and the block does nothing. Straordinario takes OT_Day,
                ' the combined day and night overtime.
                For Each underRWPresenza As DataRow In underDT.Select("Causale = 'Straordinario' and IdUser = " & Usr.idUser)
                    For diff = 0 To (Date2 - Date1).TotalDays
                        If OT_Day(diff) Then
                            underRWPresenza.Item("Day_" & (diff + 1).ToString) = OT_Day(diff)
                        End If
                    Next
                    underRWPresenza.Item("Totale_Ore") = OT_Day.Total
                Next

                ' Ordinario takes Ord, the combined day and night ordinary amount.
                For Each underRWPresenza As DataRow In underDT.Select("Causale = 'Ordinario' and IdUser = " & Usr.idUser)
                    For diff = 0 To (Date2 - Date1).TotalDays
                        If Ord(diff) Then
                            underRWPresenza.Item("Day_" & (diff + 1).ToString) = Ord(diff)
                        End If
                    Next
                    underRWPresenza.Item("Totale_Ore") = Ord.Total
                Next

                ' Ord. Giorno shows only the daytime ordinary amount.
                For Each underRWPresenza As DataRow In underDT.Select("Causale = 'Ord. Giorno' and IdUser = " & Usr.idUser)
                    For diff = 0 To (Date2 - Date1).TotalDays
                        If Ord_Day(diff) Then
                            underRWPresenza.Item("Day_" & (diff + 1).ToString) = Ord_Day(diff)
                        End If
                    Next
                    underRWPresenza.Item("Totale_Ore") = Ord_Day.Total
                Next

                ' Ord. Notte shows only the night ordinary amount.
                For Each underRWPresenza As DataRow In underDT.Select("Causale = 'Ord. Notte' and IdUser = " & Usr.idUser)
                    For diff = 0 To (Date2 - Date1).TotalDays
                        If Ord_Night(diff) Then
                            underRWPresenza.Item("Day_" & (diff + 1).ToString) = Ord_Night(diff)
                        End If
                    Next
                    underRWPresenza.Item("Totale_Ore") = Ord_Night.Total
                Next

                ' Straord. Notte shows only the night overtime amount.
                For Each underRWPresenza As DataRow In underDT.Select("Causale = 'Straord. Notte' and IdUser = " & Usr.idUser)
                    For diff = 0 To (Date2 - Date1).TotalDays
                        If OT_Night(diff) Then
                            underRWPresenza.Item("Day_" & (diff + 1).ToString) = OT_Night(diff)
                        End If
                    Next
                    underRWPresenza.Item("Totale_Ore") = OT_Night.Total
                Next

                ' Straord. Giorno takes Straord, which holds only daytime overtime.
                For Each underRWPresenza As DataRow In underDT.Select("Causale = 'Straord. Giorno' and IdUser = " & Usr.idUser)
                    For diff = 0 To (Date2 - Date1).TotalDays
                        If Straord(diff) Then
                            underRWPresenza.Item("Day_" & (diff + 1).ToString) = Straord(diff)
                        End If
                    Next
                    underRWPresenza.Item("Totale_Ore") = Straord.Total
                Next

                ' Presence shows the service total only on days with no ordinary, overtime or
                ' instant-absence amount. For example, ServiceTotal 60 with all those zero gives
                ' 60, while ServiceTotal 480 with Ord 480 leaves the cell empty.
                For Each underRWPresenza As DataRow In underDT.Select("Causale = 'Presenza' and IdUser = " & Usr.idUser)
                    Dim totale As Integer = 0
                    For diff = 0 To (Date2 - Date1).TotalDays
                        If Straord(diff) = 0 And OT_Night(diff) = 0 And Ord_Night(diff) = 0 And Ord_Day(diff) = 0 And Ord(diff) = 0 And OT_Day(diff) = 0 And InstantAbs(diff) = 0 AndAlso HoursOT(diff) Then
                            underRWPresenza.Item("Day_" & (diff + 1).ToString) = HoursOT(diff)
                            totale += HoursOT(diff)
                        End If
                    Next
                    underRWPresenza.Item("Totale_Ore") = totale
                Next

                ' Assenza shows the AbsenceNG amount per day, only where it is positive.
                For Each underRWPresenza As DataRow In underDT.Select("Causale = 'Assenza' and IdUser = " & Usr.idUser)
                    For diff = 0 To (Date2 - Date1).TotalDays
                        If InstantAbs(diff) > 0 Then
                            underRWPresenza.Item("Day_" & (diff + 1).ToString) = InstantAbs(diff)
                        End If
                    Next
                    underRWPresenza.Item("Totale_Ore") = InstantAbs.Total
                Next

                ' Checked after each user, so a stop request keeps the rows of the users already
                ' processed.
                If STOP_ALL Then Return

            Next

        End Using

    End Sub


End Class
