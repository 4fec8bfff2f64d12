' Builds a calendar report with one row per user per day. GenRecords first lays out the rows for
' the requested dates, with the user and department names, the weekday and the week numbers.
' GeneraDataPerReport then runs the calculation engine for each user and writes punches, alerts,
' device summaries and the service, overtime and absence totals into those rows. The second pass
' finds rows by IdUser and Date, so both passes must use the same user list and date range.
' Initialize must run first, because it creates the table in Ds that both passes write to.
Imports tscore.TS_Log
Imports tscore.TS_Utility
Imports OfficeOpenXml
Imports tscore
Imports CModule

Public Class TS_ReportCalendar
   Inherits TS_ReportDataSchema

   ''' <summary>
   ''' Running sum of every day's ServiceTotal written by GeneraDataPerReport. Nothing in this class
   ''' resets it, so it keeps adding across repeated GenRecords calls on the same instance.
   ''' </summary>
   Public TotleTime As Integer = 0
   ''' <summary>
   ''' When False, FillEntranceExitLists lists only the valid presences and leaves out the invalid
   ''' punches.
   ''' </summary>
   Public ShowInvalidRecordTime As Boolean = True
   ''' <summary>
   ''' When False, the day's InvalidRecordMessages are not added to the Avvisi column, while its
   ''' normal alerts still are.
   ''' </summary>
   Public ShowInvalidRecordMessage As Boolean = True

   ''' <summary>
   ''' Parameterless form that builds only the empty table and sets the inherited
   ''' _ReportUsesDeviceNames flag; the caller fills it later with GenRecords.
   ''' </summary>
   Sub New()
      _ReportUsesDeviceNames = True
      Initialize()
   End Sub

   ''' <summary>
   ''' Builds the schema and fills it at once. This form does not set _ReportUsesDeviceNames.
   ''' </summary>
   Sub New(DeptUserSelection As IUserDept, Date1 As Date, Date2 As Date)
      Initialize()
      GenRecords(DeptUserSelection, Date1, Date2)
   End Sub

   ''' <summary>
   ''' Creates the "CalanderReport" table and adds it to Ds. A second call on the same Ds adds
   ''' another table with the same name, which DataTableCollection rejects, so this runs once per
   ''' instance.
   ''' </summary>
   Public Overrides Sub Initialize()
      Dim DTable As DataTable = New DataTable("CalanderReport")
      Dim DColumn As DataColumn

      ' IdUser is stored as a string, but GeneraDataPerReport converts it back with CInt to key
      ' its row lookup, so it must always hold an integer id.
      DColumn = New DataColumn("IdUser", System.Type.GetType("System.String"))
      DTable.Columns.Add(DColumn)
      DColumn = New DataColumn("IdUserName", System.Type.GetType("System.String"))
      DTable.Columns.Add(DColumn)
      DColumn = New DataColumn("UserRptID", System.Type.GetType("System.Int32"))
      DTable.Columns.Add(DColumn)
      DColumn = New DataColumn("IdDept", System.Type.GetType("System.String"))
      DTable.Columns.Add(DColumn)
      DColumn = New DataColumn("IdDeptName", System.Type.GetType("System.String"))
      DTable.Columns.Add(DColumn)
      DColumn = New DataColumn("Date", System.Type.GetType("System.DateTime"))
      DTable.Columns.Add(DColumn)
      DColumn = New DataColumn("Giorno", System.Type.GetType("System.String"))
      DTable.Columns.Add(DColumn)
      DColumn = New DataColumn("Entrata", System.Type.GetType("System.String"))
      DTable.Columns.Add(DColumn)
      DColumn = New DataColumn("Uscita", System.Type.GetType("System.String"))
      DTable.Columns.Add(DColumn)
      DColumn = New DataColumn("Servizio", System.Type.GetType("System.Int32"))
      DTable.Columns.Add(DColumn)
      DColumn = New DataColumn("Calandario", System.Type.GetType("System.Int32"))
      DTable.Columns.Add(DColumn)
      DColumn = New DataColumn("Ordinario_Day", System.Type.GetType("System.Int32"))
      DTable.Columns.Add(DColumn)
      DColumn = New DataColumn("Ordinario_Night", System.Type.GetType("System.Int32"))
      DTable.Columns.Add(DColumn)
      DColumn = New DataColumn("Strordinario_Day", System.Type.GetType("System.Int32"))
      DTable.Columns.Add(DColumn)
      DColumn = New DataColumn("Strordinario_Night", System.Type.GetType("System.Int32"))
      DTable.Columns.Add(DColumn)
      DColumn = New DataColumn("AssenzeG", System.Type.GetType("System.Int32"))
      DTable.Columns.Add(DColumn)
      DColumn = New DataColumn("AssenzeNG", System.Type.GetType("System.Int32"))
      DTable.Columns.Add(DColumn)
      DColumn = New DataColumn("Observationi", System.Type.GetType("System.String"))
      DTable.Columns.Add(DColumn)
      DColumn = New DataColumn("Avvisi", System.Type.GetType("System.String"))
      DTable.Columns.Add(DColumn)
      ' Saldo is the derived balance; it is computed only after all the other numeric columns have
      ' been cleaned up.
      DColumn = New DataColumn("Saldo", System.Type.GetType("System.Int32"))
      DTable.Columns.Add(DColumn)
      DColumn = New DataColumn("NoteCodiceLa", System.Type.GetType("System.String"))
      DTable.Columns.Add(DColumn)
      ' SettimanaOrd counts weeks from 1 within the report range, while Settimana holds the ISO
      ' week number of the year.
      DColumn = New DataColumn("SettimanaOrd", System.Type.GetType("System.Int32"))
      DTable.Columns.Add(DColumn)
      DColumn = New DataColumn("Settimana", System.Type.GetType("System.Int32"))
      DTable.Columns.Add(DColumn)
      ' MaxStro is reset to 0 for every row before the calculation, so days skipped by
      ' ValidatePlan still show a value.
      DColumn = New DataColumn("MaxStro", System.Type.GetType("System.Int32"))
      DTable.Columns.Add(DColumn)
      Ds.Tables.Add(DTable)
   End Sub

   ''' <summary>
   ''' The first pass writes the skeleton rows and the second pass fills them. The connection stays
   ''' open across both because the DepartmentTree built on it is used again in GeneraDataPerReport.
   ''' </summary>
   Public Overrides Sub GenRecords(UserDeptSelection As IUserDept, Date1 As Date, Date2 As Date, Optional SerializePeriod As Boolean = False)
      Using MyCn As MySql.Data.MySqlClient.MySqlConnection = ToolKit.mysql.NewCN(True)
         Dim RecordsFound As Boolean = False
         Dim TempRecordsDT = Ds.Tables("CalanderReport")
         Dim IsUser As Boolean = UserDeptSelection.type = UserDeptType.user
         Dim DTree = New DepartmentTree(MyCn)
         ' IsMinimal is turned on only for the FillTree call and is cleared again afterwards.
         UserDeptSelection.IsMinimal = True
         ' A department selection is filled downward to take in its sub-departments, and a user
         ' selection is filled upward.
         DTree.FillTree(UserDeptSelection, If(UserDeptSelection.type = UserDeptType.department, FillDirection.DOWN, FillDirection.UP), True)
         UserDeptSelection.IsMinimal = False
         ' The same IsUser flag is passed to GetUsers here and again in GeneraDataPerReport. This
         ' keeps the two user lists equal, so TempRecordsDict(User.idUser) finds rows for every
         ' user it processes.
         Dim UserList = DTree.GetUsers(IsUser)
         Dim DeptNames As Dictionary(Of Integer, String) = DTree.GetDepartmentNames()
         ' Sorting by full name and then by id fixes the row order and the UserRptID numbering.
         ' The cast assumes every entry is a CTS_User.
         UserList = UserList.OrderBy(Function(x) CType(x, CTS_User).GetFullName).ThenBy(Function(x) x.idUser).ToList

         ' Gives users sequential numbers from 1 in sorted order. Every row of one user shares the
         ' same number.
         Dim Temp_userRptId As Integer = 1
         For Each User In UserList
            Dim TempDate As Date = Date1
            Dim Temp_weekOrd As Integer = 1
            Dim Temp_week As Integer = 0
            ' Both ends are inclusive. For example, Date1 on the 1st and Date2 on the 7th gives k
            ' from 0 to 6, which is 7 rows. If Date2 is before Date1, no rows are added.
            For k = 0 To (Date2 - Date1).TotalDays
               Dim Row As DataRow = TempRecordsDT.NewRow
               ' On the first day this seeds Temp_week with that day's ISO week, so the first week
               ' gets ordinal 1.
               If Temp_week = 0 Then
                  Temp_week = GetIso8601WeekOfYear(Date1.AddDays(k))
               End If

               Row("UserRptID") = Temp_userRptId
               Row("IdUser") = User.idUser
               ' Falls back to the raw id when both name parts are blank. Otherwise the label is
               ' "Cognome Nome".
               Row("IdUserName") = If(String.IsNullOrWhiteSpace(CType(User, CTS_User).Cognome & CType(User, CTS_User).Nome), User.idUser, CType(User, CTS_User).Cognome & " " & CType(User, CTS_User).Nome)
               ' Throws a KeyNotFoundException if the user's department is missing from the tree's
               ' name map.
               Row("IdDeptName") = DeptNames(User.idDept)
               Row("IdDept") = User.idDept
               Row("Date") = TempDate.Date

               ' Takes the culture's short weekday name and upper-cases its first character: the
               ' upper-cased copy is inserted at position 0 and the original character removed.
               ' The whole name is then lowered and title-cased, so for example "lun" becomes
               ' "Lun".
               Dim ggg As String = TempDate.Date.ToString("ddd")
               ggg = ggg.Insert(0, Char.ToUpper(ggg.ToArray.First))
               ggg = ggg.Remove(1, 1)
               Row("Giorno") = Threading.Thread.CurrentThread.CurrentCulture.TextInfo.ToTitleCase(ggg.ToLower)

               ' A change of ISO week moves to the next ordinal. For example, a range starting on
               ' a Wednesday of week 10 gives ordinal 1 up to Sunday and ordinal 2 from the Monday
               ' of week 11.
               If Temp_week <> GetIso8601WeekOfYear(Date1.AddDays(k)) Then
                  Temp_weekOrd += 1
                  Temp_week = GetIso8601WeekOfYear(Date1.AddDays(k))
               End If
               Row("SettimanaOrd") = Temp_weekOrd
               Row("Settimana") = GetIso8601WeekOfYear(Date1.AddDays(k))
               TempDate = TempDate.AddDays(1)
               TempRecordsDT.Rows.Add(Row)
               If Not RecordsFound Then RecordsFound = True
            Next
            Temp_userRptId += 1
         Next
         GeneraDataPerReport(DTree, Date1, Date2, IsUser, SerializePeriod)
      End Using
   End Sub

   ''' <summary>
   ''' Builds two parallel lists, index by index, of the day's entrance and exit texts, for display
   ''' on separate lines. When invalid punches are shown, they are merged in time order among the
   ''' valid presences, wrapped in "!", and paired with a " " placeholder in the other list. Device
   ''' times are gathered into DeviceNumbers at the same time.
   ''' </summary>
   Private Sub FillEntranceExitLists(RepDay As TS_CalcPeriodDay, ByRef EntranceList As List(Of String), ByRef ExitList As List(Of String), ByRef DeviceNumbers As Dictionary(Of Integer, List(Of String)), ShowDevices As Boolean, ShowRealRecordTimes As Boolean)
      If RepDay.invalidRecords.Count > 0 And ShowInvalidRecordTime Then
         ' i is the index of the next presence not yet written. It stays at -1 when the day has no
         ' presences.
         Dim i As Integer = -1
         Dim k As TS_Presence = Nothing

         If RepDay.Presenses.Count > 0 Then i = 0

         ' Example: presences P1 and P2 with an invalid IN punch between them. P1 does not satisfy
         ' the bound test, so it is written and i moves to P2. P2 satisfies it, so the loop stops,
         ' and the "!punch!" entry is written with " " under Uscita. P2 is written by the tail
         ' loop after all invalid punches are done.
         For Each m In RepDay.invalidRecords.OrderBy(Function(r) r.logTime)
            k = Nothing
            Dim IsBound As Boolean = False

            If i >= 0 AndAlso i < RepDay.Presenses.Count Then k = RepDay.Presenses(i)

            ' Writes every presence until reaching the first one whose entrance and exit are not
            ' earlier than the invalid record, using TS_Record's comparison operators. That
            ' presence stays pending for the next invalid record or for the tail loop.
            Do While k IsNot Nothing AndAlso Not IsBound
               If m <= k.EntranceRecord AndAlso m <= k.ExitRecord Then
                  IsBound = True
               Else
                  EntranceList.Add(k.WriteRecordTime(ts_directions.IN, ShowRealRecordTimes))
                  ExitList.Add(k.WriteRecordTime(ts_directions.OUT, ShowRealRecordTimes))
                  If ShowDevices Then HandleDeviceName(k, DeviceNumbers)
                  i += 1
                  k = If(i >= RepDay.Presenses.Count, Nothing, RepDay.Presenses(i))
               End If
            Loop

            Dim Temp_Record As String = "!" & m.WriteRecordTime & "!"
            If m.logAction = ts_directions.IN Then
               EntranceList.Add(Temp_Record)
               ExitList.Add(" ")
            Else
               EntranceList.Add(" ")
               ExitList.Add(Temp_Record)
            End If
            If ShowDevices Then HandleDeviceName(m, DeviceNumbers)
         Next

         ' Writes the presences that still follow the last invalid record. When there were no
         ' presences, i is -1 and k stays Nothing.
         If i > -1 Then k = If(i >= RepDay.Presenses.Count, Nothing, RepDay.Presenses(i))
         Do While k IsNot Nothing
            EntranceList.Add(k.WriteRecordTime(ts_directions.IN, ShowRealRecordTimes))
            ExitList.Add(k.WriteRecordTime(ts_directions.OUT, ShowRealRecordTimes))
            If ShowDevices Then HandleDeviceName(k, DeviceNumbers)
            i += 1
            k = If(i >= RepDay.Presenses.Count, Nothing, RepDay.Presenses(i))
         Loop
      Else
         For Each Pres In RepDay.Presenses
            EntranceList.Add(Pres.WriteRecordTime(ts_directions.IN, ShowRealRecordTimes))
            ExitList.Add(Pres.WriteRecordTime(ts_directions.OUT, ShowRealRecordTimes))
            If ShowDevices Then HandleDeviceName(Pres, DeviceNumbers)
         Next
      End If

   End Sub

   ''' <summary>
   ''' A presence adds both its entrance and its exit time under their own devices.
   ''' </summary>
   Private Shared Sub HandleDeviceName(Presence As TS_Presence, ByRef DeviceNumbers As Dictionary(Of Integer, List(Of String)))
      HandleDeviceName(Presence.EntranceRecord, DeviceNumbers)
      HandleDeviceName(Presence.ExitRecord, DeviceNumbers)
   End Sub

   Private Shared Sub HandleDeviceName(Record As TS_Record, ByRef DeviceNumbers As Dictionary(Of Integer, List(Of String)))
      Dim RealDevNum = Record.deviceNum
      ' A record with device 0 and logMode 6 is filed under -1, which GeneraDataPerReport names
      ' "cloud" instead of "nessun Dispositivo".
      If Record.deviceNum = 0 AndAlso Record.logMode = 6 Then
         RealDevNum = -1
      End If
      ' The next line indexes DeviceNumbers(RealDevNum) directly, so a list must be under that key
      ' once IfExistsAdd returns.
      DeviceNumbers.IfExistsAdd(RealDevNum, New List(Of String))
      DeviceNumbers(RealDevNum).Add(Record.Corrections.logTime.ToString("HH:mm"))
   End Sub

   ''' <summary>
   ''' Fills the rows created by GenRecords. It loads rules, absences, calendars and punches over
   ''' the calculation period for the whole tree once, then calculates each user in turn and writes
   ''' that user's days. Afterwards it blanks zero totals and computes Saldo for each row.
   ''' </summary>
   Private Sub GeneraDataPerReport(ByRef DeptTree As DepartmentTree, Date1 As Date, Date2 As Date,
                                   ShowInactive As Boolean, Optional SerializePeriod As Boolean = False)

      ' The calculation period boundaries come from TS_CalcPeriod and can be wider than Date1 to
      ' Date2. The data is loaded for that wider span, but only days inside Date1 to Date2 are
      ' written.
      Dim Period0 = TS_CalcPeriod.GetCalcDateStart(Date1)
      Dim Period1 = TS_CalcPeriod.GetCalcDateEnd(Date2)

      Dim Users As List(Of TS_User) = DeptTree.GetUsers(ShowInactive)
      DeptTree.FillRules()
      DeptTree.FillAbsences(Period0, Period1)
      DeptTree.FillCalendars(Period0, Period1)

      ' UsersToProccess and UsersProccessed feed the progress events raised by
      ' RaiseUserProccessed.
      UsersToProccess = Users.Count

      Dim TempRecordsDT = Ds.Tables("CalanderReport")
      Dim TempRecordsDict As New Dictionary(Of Integer, List(Of DataRow))

      ' Groups the skeleton rows by integer user id, so each user's days are found without
      ' scanning the whole table.
      For Each Row As DataRow In TempRecordsDT.Rows
         Row("MaxStro") = 0
         TempRecordsDict.IfExistsAdd(CInt(Row("IdUser")), New List(Of DataRow))
         TempRecordsDict(CInt(Row("IdUser"))).Add(Row)
      Next

      Dim dict_Devices = New Dictionary(Of Integer, String)
      Dim DevicesDT As DataTable = ToolKit.mysql.FillDT("SELECT devNum,devName FROM ts_devices")
      For Each DevDR As DataRow In DevicesDT.Rows
         Dim DevNum = DevDR.Field(Of Integer)("devNum")
         ' If ts_devices has the same devNum twice, the first name read is kept.
         If Not dict_Devices.ContainsKey(DevNum) Then
            dict_Devices.Add(DevNum, DevDR.Field(Of String)("devName"))
         End If
      Next
      ' Keys 0 and -1 are added with Add, which throws if ts_devices already supplied either
      ' number.
      dict_Devices.Add(0, "nessun Dispositivo")
      dict_Devices.Add(-1, "cloud")

      Dim DevicesDict As Dictionary(Of Integer, List(Of TS_Record)) = DeptTree.GetRecordsDividedByUser(Period0, Period1, RecordDirections.IN_and_OUT, RecordExtraInformation.Full)

      ' A single engine is created and reused for every user. Its RepOpts decide device display,
      ' real record times, the night split and which parts make up Saldo.
      Dim CalcEngine As TS_CalculationEngine = APP.CreateCalculationEngine(True, Nothing, False)
      For Each User In Users
         UsersProccessed += 1
         RaiseUserProccessed()
         ' Stopping leaves the method at once, so users not yet reached keep their skeleton rows
         ' with no totals.
         If tsglobal.STOP_ALL Then Exit Sub

         Dim DevicesList As List(Of TS_Record) = Nothing
         ' A user with no punches in the period still gets calculated, using an empty list.
         If DevicesDict.ContainsKey(User.idUser) Then
            DevicesList = DevicesDict(User.idUser)
         Else
            DevicesList = New List(Of TS_Record)
         End If

         CalcEngine.SerializeResult = SerializePeriod
         Dim CalcPeriod As TS_CalcPeriod = CalcEngine.GetReportData(DeptTree, DevicesList, User, Date1, Date2)
         CalcEngine.Calc(CalcPeriod)

         If SerializePeriod Then TS_CalculationEngine.SerializeCalcPeriod(IO.Path.Combine(tsglobal.Folder.App, "SerializedReports") & "\report_after.json", CalcPeriod)

         Dim UserRows As List(Of DataRow) = TempRecordsDict(User.idUser)

         For Each RepDay In CalcPeriod.Days.Values
            ' Days of the calculation period outside the requested range are calculated but not
            ' written.
            If Not (RepDay.Day < Date1 Or RepDay.Day > Date2) Then
               Dim RepDayRow As DataRow
               Try
                  ' The DataRow lookup by column name ignores case, so "date" finds the Date
                  ' column. Single throws on zero or several matches, and the Catch turns both
                  ' cases into Nothing.
                  RepDayRow = UserRows.Single(Function(x) x("date") = RepDay.Day)
               Catch
                  RepDayRow = Nothing
               End Try

               ' A missing row stops writing the remaining days for this user, not only the
               ' current day.
               If IsNothing(RepDayRow) Then Exit For

               Dim EntranceList As New List(Of String)
               Dim ExitList As New List(Of String)
               Dim DeviceNumbers As New Dictionary(Of Integer, List(Of String))

               FillEntranceExitLists(RepDay, EntranceList, ExitList, DeviceNumbers, CalcEngine.RepOpts.ShowRecordDevice, CalcEngine.RepOpts.ShowRealRecordTimes)

               ' The first entry goes into an empty cell as is, and each later one follows a NL
               ' separator. The same pattern is used for Uscita, Avvisi, NoteCodiceLa and
               ' Observationi.
               For Each Entry In EntranceList
                  If If(IsDBNull(RepDayRow("Entrata")), "", RepDayRow("Entrata")) = "" Then
                     RepDayRow("Entrata") += Entry
                  Else
                     RepDayRow("Entrata") += NL & Entry
                  End If
               Next

               For Each Exitt In ExitList
                  If If(IsDBNull(RepDayRow("Uscita")), "", RepDayRow("Uscita")) = "" Then
                     RepDayRow("Uscita") += Exitt
                  Else
                     RepDayRow("Uscita") += NL & Exitt
                  End If
               Next
               For Each Avviso In RepDay.Observations.Alerts
                  If If(IsDBNull(RepDayRow("Avvisi")), "", RepDayRow("Avvisi")) = "" Then
                     RepDayRow("Avvisi") += Avviso
                  Else
                     RepDayRow("Avvisi") += NL & Avviso
                  End If
               Next
               If ShowInvalidRecordMessage Then
                  For Each Avviso In RepDay.Observations.InvalidRecordMessages
                     If If(IsDBNull(RepDayRow("Avvisi")), "", RepDayRow("Avvisi")) = "" Then
                        RepDayRow("Avvisi") += Avviso
                     Else
                        RepDayRow("Avvisi") += NL & Avviso
                     End If
                  Next
               End If
               For Each Manoalert In RepDay.Observations.WorkCodeMessages
                  If If(IsDBNull(RepDayRow("NoteCodiceLa")), "", RepDayRow("NoteCodiceLa")) = "" Then
                     RepDayRow("NoteCodiceLa") += Manoalert
                  Else
                     RepDayRow("NoteCodiceLa") += NL & Manoalert
                  End If
               Next

               For Each Observation In RepDay.Observations.Observations
                  If If(IsDBNull(RepDayRow("Observationi")), "", RepDayRow("Observationi")) = "" Then
                     RepDayRow("Observationi") += Observation
                  Else
                     RepDayRow("Observationi") += NL & Observation
                  End If
               Next

               ' Adds one line per device to Observationi in the form "name (t1,t2)". Keys below
               ' 1, meaning no device (0) and cloud (-1), are skipped unless ShowDeviceManualCloud
               ' is set. Unknown device numbers are shown as "[n]".
               If CalcEngine.RepOpts.ShowRecordDevice Then
                  Dim lsttmp As New List(Of String)
                  For Each KVpair As KeyValuePair(Of Integer, List(Of String)) In DeviceNumbers
                     Dim devName As String = ""
                     Dim sb As New System.Text.StringBuilder
                     If KVpair.Key < 1 And Not ShowDeviceManualCloud Then
                        Continue For
                     End If

                     devName = If(dict_Devices.Keys.Contains(KVpair.Key),
                           String.Format("{0}", dict_Devices(KVpair.Key)), String.Format("[{0}]", KVpair.Key))

                     sb.Append(devName)
                     sb.Append(String.Format(" ({0})", String.Join(",", KVpair.Value)))
                     lsttmp.Add(sb.ToString())
                  Next
                  If IsDBNull(RepDayRow("Observationi")) Then
                     RepDayRow("Observationi") = ""
                  End If
                  If RepDayRow("Observationi").length > 0 Then
                     RepDayRow("Observationi") += NL
                  End If
                  RepDayRow("Observationi") += String.Join(NL, lsttmp)
               End If

               RepDayRow("Servizio") = RepDay.ServiceTotal
               TotleTime += RepDay.ServiceTotal

               ' Days that fail ValidatePlan get only the AssenzeG value. Their calendar, ordinary
               ' and overtime columns stay DBNull, which later also blanks Saldo.
               If Not ValidatePlan(RepDay) Then
                  RepDayRow("AssenzeG") = RepDay.AbsenceG
               Else
                  Dim ShowCalendartime As Boolean = True

                  ' A VIRTUAL_PUNCTUAL timeline writes 0 as the calendar time instead of the day's
                  ' CalandarTime.
                  If RepDay.TimeLine IsNot Nothing AndAlso
                     RepDay.TimeLine.Flexibility = TimeFlexibility.VIRTUAL_PUNCTUAL Then
                     ShowCalendartime = False
                  End If

                  RepDayRow("Calandario") = If(ShowCalendartime, RepDay.CalandarTime, 0)
                  RepDayRow("Ordinario_Day") = RepDay.Ordinary_Day
                  RepDayRow("Ordinario_Night") = RepDay.Ordinary_Night
                  RepDayRow("Strordinario_Day") = RepDay.OverTime_Day
                  RepDayRow("Strordinario_Night") = RepDay.Overtime_Night
                  RepDayRow("MaxStro") = RepDay.DiscardedOverTime
                  RepDayRow("AssenzeG") = RepDay.AbsenceG
                  RepDayRow("AssenzeNG") = RepDay.AbsenceNG
               End If
            End If
         Next

         ' This second loop works on all of the user's rows, including those the first loop never
         ' reached.
         Dim UserRowsForEachWeek As New List(Of String)
         Dim DaysUserRows As List(Of DataRow) = TempRecordsDict(User.idUser)

         For Each rw In DaysUserRows
            If Not UserRowsForEachWeek.Contains(rw("Settimana")) Then
               UserRowsForEachWeek.Add(rw("Settimana"))
            End If
            Dim rwDate As Date = rw("Date")
            ' Throws if a report date has no entry in CalcPeriod.Days, so the calculation period
            ' must cover Date1 to Date2.
            Dim day = CalcPeriod.Days(rwDate)
            ' Zero values are replaced with DBNull so that the report shows an empty cell rather
            ' than 0.
            If Not IsDBNull(rw("Servizio")) AndAlso rw("Servizio") = 0 Then
               rw("Servizio") = DBNull.Value
            End If

            ' With NightActive, the day and night columns are blanked one by one. Otherwise a pair
            ' is blanked only when both of its parts are 0, so a pair with one non-zero part keeps
            ' both values.
            If CalcEngine.RepOpts.NightActive Then
               If Not IsDBNull(rw("Ordinario_Day")) AndAlso rw("Ordinario_Day") = 0 Then
                  rw("Ordinario_Day") = DBNull.Value
               End If
               If Not IsDBNull(rw("Ordinario_Night")) AndAlso rw("Ordinario_Night") = 0 Then
                  rw("Ordinario_Night") = DBNull.Value
               End If
               If Not IsDBNull(rw("Strordinario_Day")) AndAlso rw("Strordinario_Day") = 0 Then
                  rw("Strordinario_Day") = DBNull.Value
               End If
               If Not IsDBNull(rw("Strordinario_Night")) AndAlso rw("Strordinario_Night") = 0 Then
                  rw("Strordinario_Night") = DBNull.Value
               End If
            Else
               If Not IsDBNull(rw("Ordinario_Day")) AndAlso rw("Ordinario_Day") = 0 AndAlso
                  Not IsDBNull(rw("Ordinario_Night")) AndAlso rw("Ordinario_Night") = 0 Then
                  rw("Ordinario_Night") = DBNull.Value
                  rw("Ordinario_Day") = DBNull.Value
               End If
               If Not IsDBNull(rw("Strordinario_Day")) AndAlso rw("Strordinario_Day") = 0 AndAlso
                  Not IsDBNull(rw("Strordinario_Night")) AndAlso rw("Strordinario_Night") = 0 Then
                  rw("Strordinario_Night") = DBNull.Value
                  rw("Strordinario_Day") = DBNull.Value
               End If
            End If

            If Not IsDBNull(rw("AssenzeG")) AndAlso rw("AssenzeG") = 0 Then
               rw("AssenzeG") = DBNull.Value
            End If

            If Not IsDBNull(rw("AssenzeNG")) AndAlso rw("AssenzeNG") = 0 Then
               rw("AssenzeNG") = DBNull.Value
            End If

            ' A day with a timeline but no calendar value gets 0 here, so its Saldo is still
            ' computed below.
            If Not (day.TimeLine Is Nothing) Then
               If IsDBNull(rw("Calandario")) Then rw("Calandario") = 0
            End If

            Dim TColumn1 As Integer = If(Not IsDBNull(rw("AssenzeG")), rw("AssenzeG"), 0)
            Dim TColumn2 As Integer = If(Not IsDBNull(rw("AssenzeNG")), rw("AssenzeNG"), 0)

            Dim TColumn3 As Integer = If(Not IsDBNull(rw("Calandario")), rw("Calandario"), 0)

            Dim TColumn4 As Integer = If(Not IsDBNull(rw("Ordinario_Day")), rw("Ordinario_Day"), 0)
            Dim TColumn5 As Integer = If(Not IsDBNull(rw("Ordinario_Night")), rw("Ordinario_Night"), 0)

            Dim TColumn6 As Integer = If(Not IsDBNull(rw("Strordinario_Day")), rw("Strordinario_Day"), 0)
            Dim TColumn7 As Integer = If(Not IsDBNull(rw("Strordinario_Night")), rw("Strordinario_Night"), 0)

            ' Example with every RepOpts flag on: Strordinario_Day 30, Strordinario_Night 15,
            ' AssenzeNG 20 and AssenzeG 60 give 45 - 20 - 60 = -35. Blanked cells count as 0, and
            ' a flag that is off drops its term.
            rw("Saldo") = If(CalcEngine.RepOpts.UseOverTime, TColumn6 + TColumn7, 0) - If(CalcEngine.RepOpts.UseUnexcusedAbasance, TColumn2, 0) - If(CalcEngine.RepOpts.UseExcusedAbsence, TColumn1, 0)
            ' Saldo is left empty when the day has no calendar value or when the smart planner is
            ' not active.
            If IsDBNull(rw("Calandario")) OrElse Not IsSmartPlannerActive() Then
               rw("Saldo") = DBNull.Value
            End If
         Next
      Next

   End Sub

End Class
