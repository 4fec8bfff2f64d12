/*
 * Checks timetables, calendar plans and time settings against a TestDatabase, with each test
 * sharing one connection opened in the constructor and passed to every call. Timetables are built
 * from segments whose per-day service and break chunks are validated into day totals. Plans
 * resolve per date by priority, alternate weeks and department inheritance. Rounding is checked
 * first on exact boundary minutes, then through saved global and department settings.
 */
using System;
using System.Data;
using MySql.Data.MySqlClient;
using TestSupport;
using ToolKit;
using tscore;
using Xunit;

namespace tscore.Tests
{
    /// <summary>
    /// Timetables, plans and time rules on a fresh database of the default schema; every call
    /// gets the test's own connection.
    /// </summary>
    public class TimeTests : IDisposable
    {
        private readonly TestDatabase db = new TestDatabase();
        private readonly MySqlConnection cn;

        public TimeTests()
        {
            cn = db.Open();
        }

        public void Dispose()
        {
            // Closes the connection before disposing of its database.
            cn.Dispose();
            db.Dispose();
        }

        private static TimeSpan H(double hours)
        {
            return TimeSpan.FromHours(hours);
        }

        /// <summary>A split segment as the editor fills it: Monday to Friday 8:00, 8 h of service, break at 12:30.</summary>
        private static TS_TimeSegment OfficeSegment()
        {
            var s = new TS_TimeSegment(SegmentType.Divisa) { SegmentName = "Ufficio" };
            for (int d = 1; d <= 5; d++)
            {
                // Day indexes follow DayOfWeek values: 1 to 5 are Monday to Friday, as the Monday
                // and Saturday checks below confirm.
                s.Days[d].ServiceChunk.StartTime = H(8);
                s.Days[d].ServiceChunk.Duration = H(8);
                s.Days[d].BreakChunk.StartTime = H(12.5);
                s.Days[d].BreakChunk.Duration = H(1);
            }
            return s;
        }

        [Fact]
        public void Timetable_round_trip_and_validation()
        {
            var tt = new TS_TimeTable { Name = "Ufficio", ShortName = "UFF", MaxOvertime_day = 120 };
            tt.AddSegment(OfficeSegment());
            Assert.True(tt.Valid);
            Assert.True(tt.Save(cn));

            var loaded = new TS_TimeTable(tt.id, cn);
            Assert.Equal("Ufficio (UFF)", loaded.DisplayMember);
            Assert.Equal(120, loaded.MaxOvertime_day);
            // The weekly maximum was never set and reads back as -1.
            Assert.Equal(-1, loaded.MaxOvertime_week);
            var mon = loaded.ValidatedDays(DayOfWeek.Monday);
            Assert.True(mon.Valid && loaded.Valid);
            // The end time adds service and break to the start: 8:00 + 8 h + 1 h = 17:00. Sunday
            // was never filled and has no service.
            Assert.Equal(480, mon.TotalService);
            Assert.Equal(60, mon.TotalPause);
            Assert.Equal(H(17), mon.EndTime);
            Assert.Equal(0, loaded.ValidatedDays(DayOfWeek.Sunday).TotalService);

            // a second segment on Monday from 16:00 overlaps the first
            var late = new TS_TimeSegment(SegmentType.TimeSegment);
            // Monday 16:00 to 18:00 overlaps 8:00 to 17:00. Only Monday fails, and one failing day
            // makes the whole timetable invalid.
            late.Days[1].ServiceChunk.StartTime = H(16);
            late.Days[1].ServiceChunk.Duration = H(2);
            loaded.AddSegment(late);
            Assert.False(loaded.ValidatedDays(DayOfWeek.Monday).Valid);
            Assert.True(loaded.ValidatedDays(DayOfWeek.Tuesday).Valid);
            Assert.False(loaded.Valid);

            // a break longer than the service fails the day and the segment tells why
            loaded.RemoveSegment(late);
            var seg = loaded.Segments[0];
            // Wednesday now has 30 minutes of service against a 1-hour break.
            seg.Days[3].ServiceChunk.Duration = H(0.5);
            Assert.False(loaded.ValidatedDays(DayOfWeek.Wednesday).Valid);
            Assert.Contains("pausa più lunga", seg.ErrorMessage);

            // an automatic break counts once the service reaches its minimum, taken from the service
            seg.Days[3].ServiceChunk.Duration = H(8);
            // The 8 hours of Monday service reach the 6-hour minimum, so 30 minutes move from
            // service to pause: 480 − 30 = 450 and 60 + 30 = 90. Saturday has only the automatic
            // break and stays valid.
            var auto = new TS_TimeSegment(SegmentType.PauseSegment);
            auto.Days[1].BreakChunk.Duration = H(0.5);
            auto.Days[1].BreakChunk.MinimumService = H(6);
            auto.Days[6].BreakChunk.Duration = H(0.5);
            auto.Days[6].BreakChunk.MinimumService = H(6);
            loaded.AddSegment(auto);
            Assert.True(loaded.autobreakSegmentExists);
            Assert.Equal(450, loaded.ValidatedDays(DayOfWeek.Monday).TotalService);
            Assert.Equal(90, loaded.ValidatedDays(DayOfWeek.Monday).TotalPause);
            Assert.True(loaded.ValidatedDays(DayOfWeek.Saturday).Valid);

            // unsaved changes are dropped by Reload; Delete removes the row
            loaded.Reload(cn);
            Assert.Single(loaded.Segments);
            Assert.Equal(480, loaded.ValidatedDays(DayOfWeek.Wednesday).TotalService);
            Assert.True(loaded.Delete(cn));
            Assert.Null(mysql.Scalar(cn, "SELECT idTime FROM ts_timetables WHERE idTime = @id", tt.id));
        }

        private int Dept(string name, int up)
        {
            return mysql.Execute_ReturnInsert(cn, "INSERT INTO ts_depts (deptName, idUpDept) VALUES (@n, @u)", name, up);
        }

        private TS_Calendar Plan(IUserDept subject, int idTime, DateTime start, DateTime end, int priority, int yes = 0, int no = 0)
        {
            var c = new TS_Calendar { UserDept = subject, IdTime = idTime, StartDate = start, EndDate = end, Priority = priority };
            c.AlternateWeeks.Enabled = yes > 0;
            // WeekYes and WeekNo are kept at 1 or more even when alternate weeks are off.
            c.AlternateWeeks.WeekYes = Math.Max(yes, 1);
            c.AlternateWeeks.WeekNo = Math.Max(no, 1);
            Assert.True(c.Save(cn));
            return c;
        }

        [Fact]
        public void Plan_that_applies_to_a_user_on_a_date()
        {
            int root = Dept("Azienda", 0);
            int office = Dept("Ufficio", root);
            int uid = mysql.Execute_ReturnInsert(cn, "INSERT INTO ts_users (idUser, idDept, Name_Last) VALUES (7, @d, 'Rossi')", office);
            var user = new TS_User { idUser_db = uid, idDept = office };

            // A whole-year plan on the root department with priority 0, reached by the user
            // through the office.
            var inherited = Plan(new TS_Department(root, "Azienda", 0), 1, new DateTime(2025, 1, 1), new DateTime(2025, 12, 31), 0);
            // own plan from Monday 6 January, one week on and one off
            var own = Plan(user, 2, new DateTime(2025, 1, 6), new DateTime(2025, 3, 31), 0, 1, 1);
            var urgent = Plan(new TS_Department(office, "Ufficio", root), 3, new DateTime(2025, 1, 20), new DateTime(2025, 1, 26), 2);

            // Loading January collects the user's own plan and both departments' plans.
            var cals = TS_Calendar.Load(user, new DateTime(2025, 1, 1), new DateTime(2025, 1, 31), cn);
            Assert.Equal(3, cals.Count);
            // The cycle starts on 6 January, so 8 January falls in the first ("on") week and 15
            // January in the "off" week.
            Assert.Equal(own.IdSched, cals.GetValid(new DateTime(2025, 1, 8)).IdSched);        // own, "on" week
            Assert.Equal(inherited.IdSched, cals.GetValid(new DateTime(2025, 1, 15)).IdSched); // "off" week
            // On 21 January the office plan's priority 2 beats the user's own plan.
            Assert.Equal(urgent.IdSched, cals.GetValid(new DateTime(2025, 1, 21)).IdSched);    // higher priority
            // The plan found on 15 January is the root department's, reported with InheritLevel 2.
            Assert.Equal(2, cals.GetValid(new DateTime(2025, 1, 15)).InheritLevel);
            Assert.Null(cals.GetValid(new DateTime(2026, 1, 1)));

            // without the department's plans only the own one is left
            user.Rules.use_dept_plan = false;
            var only = TS_Calendar.Load(user, new DateTime(2025, 1, 1), new DateTime(2025, 1, 31), cn);
            Assert.Null(only.GetValid(new DateTime(2025, 1, 15)));

            // Reloading by id brings back the end date, the alternate weeks, the subject and the
            // colour.
            var again = new TS_Calendar(own.IdSched.ToString(), cn);
            Assert.Equal(new DateTime(2025, 3, 31), again.EndDate);
            Assert.True(again.AlternateWeeks.Enabled);
            Assert.Equal(uid, again.UserDept.id);
            // Compared through ToArgb because Color equality also compares names.
            Assert.Equal(own.Color.ToArgb(), again.Color.ToArgb());
            Assert.True(again.Delete(cn));
            Assert.False(new TS_Calendar { IdTime = 1 }.Save(cn)); // no subject
        }

        [Fact]
        public void Rounding_modes_on_boundary_minutes()
        {
            // step 15, threshold 8: a remainder of 8 or more rounds up
            Assert.Equal(480, TS_TimeSettings.RoundMinutes(487, 15, 8));
            // 488 leaves a remainder of 8, which reaches the threshold, so it rounds up to 495.
            // 480 has no remainder and stays.
            Assert.Equal(495, TS_TimeSettings.RoundMinutes(488, 15, 8));
            Assert.Equal(480, TS_TimeSettings.RoundMinutes(480, 15, 8));
            Assert.Equal(495, TS_TimeSettings.RoundMinutes(481, 15, 0));  // threshold 0: always up
            Assert.Equal(480, TS_TimeSettings.RoundMinutes(494, 15, 15)); // threshold = step: always down
            Assert.Equal(487, TS_TimeSettings.RoundMinutes(487, 0, 8));   // no step

            var ts = new TS_TimeSettings { RoundIn = 15, RoundIn_Over = 8, RoundOut = 30, RoundOut_Over = 30, Round = 10, RoundOver = 5 };
            // Seconds are ignored: 8:07:59 leaves a remainder of 7, so it rounds down to 8:00.
            Assert.Equal(new DateTime(2025, 1, 6, 8, 0, 0), ts.ApplyRoundIn(new DateTime(2025, 1, 6, 8, 7, 59)));
            // A remainder of 8 at 23:53 rounds up past midnight into the next day.
            Assert.Equal(new DateTime(2025, 1, 7, 0, 0, 0), ts.ApplyRoundIn(new DateTime(2025, 1, 6, 23, 53, 0)));
            // RoundOut_Over equal to the 30-minute step always rounds down: 17:29 becomes 17:00.
            Assert.Equal(new DateTime(2025, 1, 6, 17, 0, 0), ts.ApplyRoundOut(new DateTime(2025, 1, 6, 17, 29, 0)));
            // Without special rounding, overtime uses Round 10 and RoundOver 5: 125 leaves 5, so
            // it becomes 130.
            Assert.Equal(130, ts.ApplyRoundOvertime(125));        // as the total
            ts.OT_UseSpecialRound = true;
            ts.OT_Round = 60;
            ts.OT_RoundOver = 45;
            // Special rounding with step 60 and threshold 45: 164 leaves 44 and goes down to 120,
            // while 165 leaves 45 and goes up to 180.
            Assert.Equal(120, ts.ApplyRoundOvertime(164));
            Assert.Equal(180, ts.ApplyRoundOvertime(165));
            Assert.Equal("Es. Ingresso: 08:07 → 08:00, 08:08 → 08:15", mdlTS.RoundHint(15, 8, mdlTS.rounding_nud_type.input));
        }

        [Fact]
        public void Time_settings_and_rounding_rules_saved_and_loaded()
        {
            var global = new TS_TimeSettings
            {
                Round = 15, RoundOver = 8, TimeFormat = TS_TimeSettings.TimeFormats.Decimals,
                ScrollFormat = TS_TimeSettings.ScrollFormats.Dates, Saldo_UseExcusedAbsence = false,
                MinTimeBetweenRecords = 3, MaxTimeBetweenRecords = 600
            };
            Assert.True(global.Save(cn));
            var read = new TS_TimeSettings();
            read.Load(cn);
            // Decimals reads back as HundredsOfHour and Dates as Period. The other values come
            // back as saved.
            Assert.Equal(TS_TimeSettings.TimeFormats.HundredsOfHour, read.TimeFormat);
            Assert.Equal(TS_TimeSettings.ScrollFormats.Period, read.ScrollFormat);
            Assert.False(read.Saldo_UseExcusedAbsence);
            Assert.Equal(600, read.MaxTimeBetweenRecords);

            // a department's own rounding is its TS_Rounding rule
            var dept = new TS_TimeSettings(5, UserDeptType.Dept) { Round = 30, RoundOver = 10, RoundIn = 5 };
            // Department 5's rounding is stored as an ArrotondamentoOre rule, which the TS_Rule
            // lookup then finds.
            Assert.True(dept.Save_Rounding(cn));
            var rule = new TS_Rule(mdlTS.TS_Rules_Codes.ArrotondamentoOre, 5, UserDeptType.Dept, cn);
            Assert.True(rule.exist);
            var back = new TS_TimeSettings(5, UserDeptType.Dept);
            // Only the rounding fields are filled from the rule.
            back.Load_Rounding(rule, cn);
            Assert.Equal(30, back.Round);
            Assert.Equal(5, back.RoundIn);
            Assert.Equal(TS_TimeSettings.TimeFormats.HoursAndMinutes, back.TimeFormat); // not part of the rule

            // without its rule it takes the global rounding
            Assert.True(rule.delete(cn));
            // With the rule deleted, department 5 has no rule under either code, and Load_Rounding
            // falls back to the global Round of 15.
            Assert.False(new TS_Rule(mdlTS.TS_Rules_Codes.TS_Rounding, 5, UserDeptType.Dept, cn).exist);
            back.Load_Rounding(rule, cn);
            Assert.Equal(15, back.Round);

            // department 1 has no rule: its rounding is the global one
            var root = new TS_TimeSettings(1, UserDeptType.Dept);
            root.Load(cn);
            root.RoundOut = 20;
            // For department 1, Save_Rounding writes the global settings: the global read sees
            // RoundOut 20 and ts_rules stays empty.
            Assert.True(root.Save_Rounding(cn));
            read.Load(cn);
            Assert.Equal(20, read.RoundOut);
            Assert.Equal(0L, Convert.ToInt64(mysql.Scalar(cn, "SELECT COUNT(*) FROM ts_rules")));
        }
    }
}
