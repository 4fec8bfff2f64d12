/*
 * Builds one user's calculated period once, in CalcFixture, and checks its days and totals in
 * CalcTests, which share the fixture. The fixture temporarily swaps the static mysql connection
 * string and mdlComune.APP, writes a department, a user, rounding rules, two timetables with
 * calendars, absences and clockings into a fresh database, then loads them through DepartmentTree.
 * The load runs in a set order: tree, rules, absences and calendars, then records by user. It then
 * asks the engine for the report period and runs Calc on it. The statics are restored in finally,
 * so the tests read only the finished Period, Records, User and Engine.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using MySql.Data.MySqlClient;
using TestSupport;
using ToolKit;
using tscore;
using Xunit;

namespace tscore.Tests
{
    /// <summary>
    /// One user's March 2025 on the default schema, worked out once as the personal report does
    /// (tree, rules, absences, plans, clockings by user, engine from APP). Office timetable Mon-Fri:
    /// 8:00 for 8 h of service with a rigid break 12:30-13:30 (so until 17:00), overtime capped at
    /// 60 min a day, planned 3-11 March; a night shift 20:00 for 8 h planned on Friday 7 with a
    /// higher priority. The user's rule rounds entrances and exits to 15 min from 8 min up. Night
    /// hours 22:00-06:00. All figures in minutes.
    /// </summary>
    public class CalcFixture : IDisposable
    {
        public readonly TestDatabase db = new TestDatabase();
        public readonly TS_CalculationEngine Engine;
        public readonly TS_CalcPeriod Period;
        public readonly List<TS_Record> Records;
        public readonly TS_User User;

        /// <summary>
        /// Builds times in the fixture's month, so T(3, 7, 58) means day 3 at 7:58.
        /// </summary>
        private static DateTime T(int day, int h, int m)
        {
            return new DateTime(2025, 3, day, h, m, 0);
        }

        public CalcFixture()
        {
            // The previous connection string and APP are kept so that finally can put them back,
            // even if the setup throws.
            string old_cs = mysql.ConnectionString;
            TS_Application old_app = mdlComune.APP;
            mysql.ConnectionString = db.ConnectionString;
            mdlComune.APP = new TS_Application();
            // The night band starts at 22:00 and lasts 480 min, so it ends at 06:00.
            mdlComune.APP.DayNight = new TS_DayNight { Enabled = true, NightStart = TimeSpan.FromHours(22), NightLen = 480 };
            try
            {
                using (var cn = db.Open())
                {
                    int dept = mysql.Execute_ReturnInsert(cn, "INSERT INTO ts_depts (deptName, idUpDept) VALUES ('Ufficio', 0)");
                    // uid is the row id the rules and calendars refer to, while 7 is idUser, the
                    // number the clockings use.
                    int uid = mysql.Execute_ReturnInsert(cn, "INSERT INTO ts_users (idUser, idDept, Name_Last) VALUES (7, @d, 'Rossi')", dept);
                    var subject = new TS_User { idUser_db = uid, idUser = 7, idDept = dept };
                    // Minutes past the quarter hour: 8 or more rounds up, fewer rounds down, for
                    // both entrances and exits.
                    new TS_TimeSettings(uid, UserDeptType.User) { RoundIn = 15, RoundIn_Over = 8, RoundOut = 15, RoundOut_Over = 8 }.Save_Rounding(cn);

                    var office = new TS_TimeTable { Name = "Ufficio", MaxOvertime_day = 60 };
                    var seg = new TS_TimeSegment(SegmentType.TimeWithPauseSegment);
                    // Days 1 to 5 of the segment are the working weekdays. Index 5 is also the day
                    // the night segment uses.
                    for (int d = 1; d <= 5; d++)
                    {
                        seg.Days[d].ServiceChunk.StartTime = TimeSpan.FromHours(8);
                        seg.Days[d].ServiceChunk.Duration = TimeSpan.FromHours(8);
                        // 12.5 hours is 12:30, so the break runs 12:30 to 13:30.
                        seg.Days[d].BreakChunk.StartTime = TimeSpan.FromHours(12.5);
                        seg.Days[d].BreakChunk.Duration = TimeSpan.FromHours(1);
                    }
                    office.AddSegment(seg);
                    office.Save(cn);
                    var night = new TS_TimeTable { Name = "Notte" };
                    var nseg = new TS_TimeSegment(SegmentType.TimeSegment);
                    nseg.Days[5].ServiceChunk.StartTime = TimeSpan.FromHours(20);
                    nseg.Days[5].ServiceChunk.Duration = TimeSpan.FromHours(8);
                    night.AddSegment(nseg);
                    night.Save(cn);
                    new TS_Calendar { UserDept = subject, IdTime = office.id, StartDate = T(3, 0, 0), EndDate = T(11, 0, 0) }.Save(cn);
                    // Covers day 7 only. Priority 1 puts it ahead of the office plan, which also
                    // covers that day.
                    new TS_Calendar { UserDept = subject, IdTime = night.id, StartDate = T(7, 0, 0), EndDate = T(7, 0, 0), Priority = 1 }.Save(cn);

                    // holidays of the whole department on Monday 10, a 2 h leave of the user on Tuesday 11
                    new mdlData.UserSchedulesEx_Record { subject = new TS_Department(dept, "Ufficio", 0), exWhy = "Ferie", exCode = "FER", dayStart = T(10, 0, 0) }.Save(cn);
                    new mdlData.UserSchedulesEx_Record { subject = subject, exWhy = "Permesso", exCode = "PER", dayStart = T(11, 0, 0), exLen_time = 120 }.Save(cn);

                    // Each tuple is the time, the action (0 entrance, 1 exit, 4 the door opening
                    // the day-7 test mentions) and the valid flag. 0 marks the 10:00 clocking on
                    // day 6 as invalid.
                    var clockings = new[]
                    {
                        Tuple.Create(T(3, 7, 58), 0, 1), Tuple.Create(T(3, 12, 31), 1, 1), Tuple.Create(T(3, 13, 29), 0, 1), Tuple.Create(T(3, 17, 2), 1, 1),
                        Tuple.Create(T(4, 8, 24), 0, 1), Tuple.Create(T(4, 12, 30), 1, 1), Tuple.Create(T(4, 13, 30), 0, 1), Tuple.Create(T(4, 16, 50), 1, 1),
                        Tuple.Create(T(5, 7, 0), 0, 1), Tuple.Create(T(5, 12, 30), 1, 1), Tuple.Create(T(5, 13, 30), 0, 1), Tuple.Create(T(5, 19, 0), 1, 1),
                        Tuple.Create(T(6, 8, 0), 0, 1), Tuple.Create(T(6, 10, 0), 1, 0), Tuple.Create(T(6, 12, 30), 1, 1), Tuple.Create(T(6, 13, 30), 0, 1),
                        Tuple.Create(T(7, 20, 0), 0, 1), Tuple.Create(T(8, 5, 0), 1, 1), Tuple.Create(T(8, 9, 0), 4, 1),
                        Tuple.Create(T(11, 8, 0), 0, 1), Tuple.Create(T(11, 12, 30), 1, 1), Tuple.Create(T(11, 13, 30), 0, 1), Tuple.Create(T(11, 15, 0), 1, 1),
                        Tuple.Create(T(12, 9, 0), 0, 1), Tuple.Create(T(12, 13, 0), 1, 1)
                    };
                    // Every row gets idUser 7, which links it to the user through the idUser set
                    // above.
                    foreach (var c in clockings)
                        mysql.Execute(cn, "INSERT INTO ts_records (idUser, logTime, logAction, valid) VALUES (7, @t, @a, @v)", c.Item1, c.Item2, c.Item3);

                    DateTime d1 = T(3, 0, 0), d2 = T(12, 0, 0);
                    var tree = new DepartmentTree(cn);
                    tree.FillTree();
                    // Single fails unless exactly one user is loaded, which the fresh database
                    // guarantees.
                    User = tree.GetUsers(true).Single();
                    tree.FillRules();
                    // The same widened bounds from GetCalcDateStart and GetCalcDateEnd are used
                    // for absences, calendars and records, so all three cover the same window.
                    tree.FillAbsences(TS_CalcPeriod.GetCalcDateStart(d1), TS_CalcPeriod.GetCalcDateEnd(d2));
                    tree.FillCalendars(TS_CalcPeriod.GetCalcDateStart(d1), TS_CalcPeriod.GetCalcDateEnd(d2));
                    // The result is keyed by idUser, hence [7] and not the row id.
                    Records = tree.GetRecordsDividedByUser(TS_CalcPeriod.GetCalcDateStart(d1), TS_CalcPeriod.GetCalcDateEnd(d2), RecordDirections.AllDirections, RecordExtraInformation.Full)[7];
                    // Built after APP is set above, so the engine picks up the night band.
                    Engine = mdlComune.APP.CreateCalculationEngine(true, null, false);
                    Period = Engine.GetReportData(tree, Records, User, d1, d2);
                    Engine.Calc(Period);
                }
            }
            finally
            {
                // Runs even if setup fails, so other test classes see their own connection string
                // and APP.
                mysql.ConnectionString = old_cs;
                mdlComune.APP = old_app;
            }
        }

        public void Dispose()
        {
            db.Dispose();
        }
    }

    public class CalcTests : IClassFixture<CalcFixture>
    {
        private readonly CalcFixture f;

        public CalcTests(CalcFixture f)
        {
            this.f = f;
        }

        private TS_CalcPeriodDay Day(int d)
        {
            // Keys are dates at midnight; a day outside the period throws KeyNotFoundException.
            return f.Period.Days[new DateTime(2025, 3, d)];
        }

        [Fact]
        public void Regular_day_gives_the_planned_hours()
        {
            // 7:58 -> 8:00 (13 past the quarter >= 8: up), 12:31 -> 12:30, 13:29 -> 13:30, 17:02 -> 17:00:
            // 8:00-12:30 (270) + 13:30-17:00 (210) = 480, all inside the plan
            var day = Day(3);
            // With false, entrances show their rounded times.
            Assert.Equal(new[] { "08:00", "13:30" }, day.Presenses.Select(p => p.WriteRecordTime(ts_directions.IN, false)));
            // With true, the exit shows the clocked 12:31 rather than the rounded 12:30.
            Assert.Equal("12:31", day.Presenses[0].WriteRecordTime(ts_directions.OUT, true));
            // The eight values, in order, are service, planned, ordinary day, ordinary night,
            // overtime day, unexcused absence, pause and invalid clockings.
            Assert.Equal(new[] { 480, 480, 480, 0, 0, 0, 0, 0 }, new[] { day.ServiceTotal, day.CalandarTime, day.Ordinary_Day, day.Ordinary_Night, day.OverTime_Day, day.AbsenceNG, day.Pause, day.invalidRecords.Count });
            Assert.Empty(day.Observations.Alerts);
        }

        [Fact]
        public void Late_entry_and_early_exit_are_rounded()
        {
            // 8:24 -> 8:30 (9 past >= 8: up), 16:50 -> 16:45 (5 past: down):
            // 8:30-12:30 (240) + 13:30-16:45 (195) = 435 ordinary; 480 - 435 = 45 unexcused
            var day = Day(4);
            Assert.Equal(new[] { 435, 435, 0, 45 }, new[] { day.ServiceTotal, day.Ordinary_Day, day.OverTime_Day, day.AbsenceNG });
            // Lateness is measured from the rounded 8:30 against the plan's 8:00. The early exit
            // is 17:00 minus 16:45.
            Assert.Equal(new[] { "[08:30] entrata in ritardo di 30 min", "[16:45] uscita anticipata di 15 min" }, day.Observations.Alerts);
        }

        [Fact]
        public void Overtime_over_the_daily_cap_is_discarded()
        {
            // 7:00-12:30 (330) + 13:30-19:00 (330) = 660 present; 480 inside the plan;
            // 7:00-8:00 + 17:00-19:00 = 180 overtime, 60 counted (cap), 120 discarded
            var day = Day(5);
            // No overtime falls into the night band, since 19:00 is before 22:00.
            Assert.Equal(new[] { 660, 480, 60, 0, 120, 0 }, new[] { day.ServiceTotal, day.Ordinary_Day, day.OverTime_Day, day.Overtime_Night, day.DiscardedOverTime, day.AbsenceNG });
        }

        [Fact]
        public void Missing_exit_and_invalidated_clocking_are_reported()
        {
            // 8:00-12:30 pairs (270) over the clocking invalidated at 10:00; the 13:30 entrance is
            // followed by Friday's entrance: single. 480 - 270 = 210 unexcused
            var day = Day(6);
            // Only the 8:00-12:30 pair becomes a presence; the lone 13:30 entrance does not.
            Assert.Single(day.Presenses);
            Assert.Equal(new[] { "10:00", "13:30" }, day.invalidRecords.Select(r => r.WriteRecordTime()));
            Assert.Equal(new[] { "[10:00] errore di marcatura", "[13:30] trovata una singola marcatura" }, day.Observations.InvalidRecordMessages);
            Assert.Equal(new[] { 270, 270, 210 }, new[] { day.ServiceTotal, day.Ordinary_Day, day.AbsenceNG });
        }

        [Fact]
        public void Night_shift_across_midnight_is_split_into_day_and_night()
        {
            // Fri 20:00 - Sat 5:00 (540) belongs to Friday: planned 20:00-4:00 is ordinary, of it
            // 20:00-22:00 (120) day and 22:00-4:00 (360) night; 4:00-5:00 (60) night overtime.
            // The door opening on Saturday counts for nothing.
            var day = Day(7);
            // Planned time is the night shift's 480, since priority 1 replaces the office plan on
            // day 7.
            Assert.Equal(new[] { 540, 480, 120, 360, 0, 60, 0 }, new[] { day.ServiceTotal, day.CalandarTime, day.Ordinary_Day, day.Ordinary_Night, day.OverTime_Day, day.Overtime_Night, day.AbsenceNG });
            // The 5:00 exit went to day 7, and action 4 at 9:00 is neither counted nor reported as
            // invalid.
            Assert.Equal(new[] { 0, 0, 0 }, new[] { Day(8).ServiceTotal, Day(8).CalandarTime, Day(8).invalidRecords.Count });
        }

        [Fact]
        public void Excused_absences_cover_the_planned_time()
        {
            // Monday 10: the department's holiday covers the whole planned day (480)
            var mon = Day(10);
            Assert.Equal(new[] { 480, 480, 0 }, new[] { mon.CalandarTime, mon.AbsenceG, mon.AbsenceNG });
            // The absence reaches the user through the department, with the code set on the
            // department's record.
            Assert.Equal("FER", mon.CalculatedAbsences.Single().Code);
            // Tuesday 11: 8:00-12:30 (270) + 13:30-15:00 (90) = 360 worked, the 2 h leave covers the other 120
            var tue = Day(11);
            Assert.Equal(new[] { 360, 120, 0 }, new[] { tue.Ordinary_Day, tue.AbsenceG, tue.AbsenceNG });
            Assert.Equal(new[] { "Permesso (120 min)" }, tue.Observations.Observations);
        }

        [Fact]
        public void Day_without_plan_counts_presence_only()
        {
            // Wednesday 12 is after the plan: 9:00-13:00 = 240 present, nothing planned or owed
            var day = Day(12);
            // Without a plan the day has no TimeLine, so the engine only adds up presence.
            Assert.Null(day.TimeLine);
            Assert.Equal(new[] { 240, 0, 0, 0, 0 }, new[] { day.ServiceTotal, day.CalandarTime, day.Ordinary, day.OverTime, day.AbsenceNG });
        }

        [Fact]
        public void Period_sums_its_days()
        {
            // present 480+435+660+270+540+360+240 = 2985; planned 7 days x 480 = 3360;
            // ordinary 480+435+480+270+480+360 = 2505 (360 of it at night);
            // 2505 ordinary + 600 excused (480+120) + 255 unexcused (45+210) = 3360 planned
            var p = f.Period;
            // Days 3 to 12 inclusive make 10 days, planned or not.
            Assert.Equal(10, p.Days.Count);
            // The day ordinary figure is 2505 minus the 360 night minutes, which gives 2145.
            // Overtime comes only from day 5 (60 by day) and day 7 (60 by night), and 120 is
            // discarded on day 5.
            Assert.Equal(new[] { 2985, 3360, 2145, 360, 60, 60, 120, 600, 255 },
                new[] { p.ServiceTotal, p.CalandarTime, p.Ordinary_Day, p.Ordinary_Night, p.OverTime_Day, p.Overtime_Night, p.DiscardedOverTime, p.AbsenceG, p.AbsenceNG });
        }

        [Fact]
        public void User_is_in_service_after_an_entrance()
        {
            TS_Record end = null;
            // At 12:00 on day 12 the last clocking before that time is the 9:00 entrance, so the
            // user is in service and end is set to it.
            Assert.True(f.Engine.IsUserInService(f.User, new DateTime(2025, 3, 12, 12, 0, 0), f.Records, null, null, ref end));
            Assert.Equal("09:00", end.WriteRecordTime());
            // By 14:00 the 13:00 exit has been clocked, so the user is no longer in service.
            Assert.False(f.Engine.IsUserInService(f.User, new DateTime(2025, 3, 12, 14, 0, 0), f.Records, null, null, ref end));
        }
    }
}
