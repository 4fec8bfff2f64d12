using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Newtonsoft.Json;
using static tscore.mdlData;

namespace tscore
{
    /// <summary>
    /// Works out a user's days from his clockings and plans (all figures in minutes):
    /// the valid entrances and exits are paired into presences and rounded by the user's rules;
    /// the presences are laid on the timetable of the plan of the day, giving ordinary time (inside
    /// the planned spans, or the first planned minutes with flexible hours) and overtime (the rest,
    /// rounded, capped per day and week, the excess discarded), less the breaks; with the night
    /// service on, both are split into day and night. Planned time neither worked nor covered by an
    /// excused absence (ts_schedules_ex) is unexcused absence. Clockings invalidated or left without
    /// a partner are reported on their day.
    /// </summary>
    public class TS_CalculationEngine
    {
        /// <summary>What the reports take from the settings: night split, device and real-time columns, the balance's terms, the rounding of the user in hand.</summary>
        public class ReportOptions
        {
            private readonly TS_CalculationEngine Engine;
            /// <summary>Hours are split into day and night (the night service is on).</summary>
            public bool NightActive;
            public bool ShowRecordDevice;
            /// <summary>Times are written as clocked, not rounded.</summary>
            public bool ShowRealRecordTimes;
            public bool UseOverTime = true;
            public bool UseUnexcusedAbasance = true;
            public bool UseExcusedAbsence = true;
            /// <summary>The rounding of the rule last loaded.</summary>
            public TS_TimeSettings Rounding;

            public ReportOptions(TS_CalculationEngine Engine)
            {
                this.Engine = Engine;
                LoadRule(null);
                UseOverTime = Engine.Settings.Saldo_UseOverTime;
                UseUnexcusedAbasance = Engine.Settings.Saldo_UseUnexcusedAbsence;
                UseExcusedAbsence = Engine.Settings.Saldo_UseExcusedAbsence;
            }

            /// <summary>The report choices of the users page (settings.ini [UserDept]).</summary>
            public void Load()
            {
                bool b;
                ShowRecordDevice = bool.TryParse(IniCommands.Read("UserDept", "ShowRecordDevice", "False", ""), out b) && b;
                ShowRealRecordTimes = bool.TryParse(IniCommands.Read("UserDept", "ShowRecordRealValues", "False", ""), out b) && b;
            }

            /// <summary>
            /// Takes a subject's rounding rule over the engine's settings (the settings alone when
            /// the rule is not stored) and reads the night service again.
            /// </summary>
            public void LoadRule(TS_Rule Rule)
            {
                Rounding = JsonConvert.DeserializeObject<TS_TimeSettings>(JsonConvert.SerializeObject(Engine.Settings));
                if (Rule != null && Rule.exist && Rule.Data.Length > 0)
                    JsonConvert.PopulateObject(Rule.Data, Rounding);
                NightActive = Engine.DayNight.Enabled;
            }
        }

        /// <summary>A stretch of time.</summary>
        private struct Iv
        {
            public DateTime S;
            public DateTime E;

            public Iv(DateTime S, DateTime E)
            {
                this.S = S;
                this.E = E;
            }

            public int Minutes
            {
                get { return E > S ? (int)(E - S).TotalMinutes : 0; }
            }
        }

        /// <summary>The global time settings: record limits, balance terms; the rounding rules go over them.</summary>
        public TS_TimeSettings Settings;
        public TS_DayNight DayNight;
        public ReportOptions RepOpts;
        /// <summary>GetReportData writes the period it prepared to SerializedReports\report_before.json.</summary>
        public bool SerializeResult;
        private readonly Dictionary<int, TS_TimeTable> TimeTables = new Dictionary<int, TS_TimeTable>();

        public TS_CalculationEngine(TS_TimeSettings Settings, TS_DayNight DayNight, bool LoadReportOptions = false)
        {
            this.Settings = Settings ?? new TS_TimeSettings();
            this.DayNight = DayNight ?? new TS_DayNight();
            RepOpts = new ReportOptions(this);
            if (LoadReportOptions)
                RepOpts.Load();
        }

        #region Preparing a period

        /// <summary>
        /// The user's period from Date1 to Date2, ready for Calc: each day with the plan that
        /// applies (its timetable and timeline) and the excused absences of the nearest subject
        /// that has any on it; the clockings given (from GetCalcDateStart to GetCalcDateEnd) and
        /// the rounding of the user's rule. The tree must hold the user, with its rules, plans
        /// and absences filled for the calculation dates.
        /// </summary>
        public TS_CalcPeriod GetReportData(DepartmentTree Tree, List<TS_Record> Records, TS_User User, DateTime Date1, DateTime Date2)
        {
            DateTime from = TS_CalcPeriod.GetCalcDateStart(Date1);
            DateTime to = TS_CalcPeriod.GetCalcDateEnd(Date2);
            RepOpts.LoadRule(Tree.GetRules(User));

            var period = new TS_CalcPeriod(User, Date1, Date2) { Rounding = RepOpts.Rounding };
            if (Records != null)
                period.Records.AddRange(Records);

            List<TS_Calendar> calendars = Tree.GetCalendars(User, from, to);
            var absences = Tree.GetAbsences(User, from, to).Select(a => a.GenerateDaysForReport()).ToList();

            foreach (var day in period.Days.Values)
            {
                TS_Calendar cal = calendars.GetValid(day.Day);
                TS_TimeTable tt = cal == null ? null : TimeTable(cal.IdTime);
                if (tt != null && tt.id > 0)
                {
                    day.Calendar = cal;
                    day.TimeTable = tt;
                    day.TimeLine = new TS_TimeLine(tt, day.Day.DayOfWeek) { Valid = tt.ValidatedDays(day.Day.DayOfWeek).Valid };
                }
                foreach (var subject in absences)
                {
                    var on_day = subject.Where(a => a.Giorno.Date == day.Day).ToList();
                    if (on_day.Count == 0)
                        continue;
                    day.Absences = on_day;
                    break;
                }
            }

            if (SerializeResult)
                SerializeCalcPeriod(Path.Combine(CModule.tsglobal.Folder.App, "SerializedReports", "report_before.json"), period);
            return period;
        }

        private TS_TimeTable TimeTable(int idTime)
        {
            TS_TimeTable tt;
            if (!TimeTables.TryGetValue(idTime, out tt))
                TimeTables[idTime] = tt = new TS_TimeTable(idTime);
            return tt;
        }

        #endregion

        #region Calculation

        /// <summary>Works out every day of the period (again from scratch when called twice).</summary>
        public void Calc(TS_CalcPeriod Period)
        {
            foreach (var day in Period.Days.Values)
                day.Clear();

            var records = Period.Records.Where(r => r.logAction != ts_directions.OpenDoor)
                .OrderBy(r => r.Corrections.logTime).ThenBy(r => r.idLog).ToList();
            var pairing = new List<TS_Record>();
            foreach (var r in records)
            {
                r.Corrections.CalculationState = RecordCalculationState.Valid;
                r.Corrections.Message = null;
                TS_CalcPeriodDay noted;
                if (r.ExtraInfo != null && r.ExtraInfo.ShowNote && Period.Days.TryGetValue(r.Day, out noted))
                    noted.Observations.Observations.Add("[" + r.WriteRecordTime() + "] " + r.ExtraInfo.LogNote);
                if (r.Valid)
                {
                    pairing.Add(r);
                }
                else
                {
                    r.ChangeRecordState(RecordStateUpdate.Invalidate);
                    Reject(Period, r);
                }
            }
            Pair(Period, pairing);

            foreach (var day in Period.Days.Values.OrderBy(d => d.Day))
                CalcDay(day, Period.Rounding);
            CapWeeks(Period);
        }

        /// <summary>
        /// Each entrance is closed by the next exit. An entrance followed by another entrance, an
        /// exit with no entrance open, a pair farther apart than MaxTimeBetweenRecords: single
        /// records. A pair closer than MinTimeBetweenRecords is a clocking error. A presence
        /// belongs to the day of its entrance.
        /// </summary>
        private static void Pair(TS_CalcPeriod Period, List<TS_Record> Records)
        {
            TS_TimeSettings s = Period.Rounding;
            TS_Record open = null;
            foreach (var r in Records)
            {
                if (r.Corrections.logAction == ts_directions.Entrance)
                {
                    if ((object)open != null)
                        Single(Period, open);
                    open = r;
                    continue;
                }
                if ((object)open == null)
                {
                    Single(Period, r);
                    continue;
                }
                double minutes = (r.Corrections.logTime - open.Corrections.logTime).TotalMinutes;
                if (minutes > s.MaxTimeBetweenRecords)
                {
                    Single(Period, open);
                    Single(Period, r);
                }
                else if (minutes < s.MinTimeBetweenRecords)
                {
                    open.ChangeRecordState(RecordStateUpdate.Invalidate);
                    r.ChangeRecordState(RecordStateUpdate.Invalidate);
                    Reject(Period, open);
                    Reject(Period, r);
                }
                else
                {
                    open.ChangeRecordState(RecordStateUpdate.Pair);
                    r.ChangeRecordState(RecordStateUpdate.Pair);
                    TS_CalcPeriodDay day;
                    if (Period.Days.TryGetValue(open.Day, out day))
                        day.Presenses.Add(new TS_Presence(open, r, s));
                }
                open = null;
            }
            if ((object)open != null)
                Single(Period, open);
        }

        private static void Single(TS_CalcPeriod Period, TS_Record r)
        {
            r.ChangeRecordState(RecordStateUpdate.SingleRecord);
            Reject(Period, r);
        }

        private static void Reject(TS_CalcPeriod Period, TS_Record r)
        {
            TS_CalcPeriodDay day;
            if (!Period.Days.TryGetValue(r.Day, out day))
                return;
            day.invalidRecords.Add(r);
            day.Observations.InvalidRecordMessages.Add(r.Corrections.Message);
        }

        private void CalcDay(TS_CalcPeriodDay Day, TS_TimeSettings s)
        {
            var worked = Day.Presenses.OrderBy(p => p.Entrance).Select(p => new Iv(p.Entrance, p.Exit)).Where(x => x.Minutes > 0).ToList();
            Day.ServiceTotal = s.ApplyRound(Sum(worked));
            foreach (var p in Day.Presenses)
                foreach (var r in new[] { p.EntranceRecord, p.ExitRecord })
                    if (r.logCode != 0)
                        Day.Observations.WorkCodeMessages.Add("[" + r.WriteRecordTime() + "] codice lavoro " + r.logCode);

            TS_TimeLine tl = Day.TimeLine;
            if (tl == null || !tl.Valid)
            {
                Absences(Day, 0);
                return;
            }
            Day.CalandarTime = tl.ServiceMinutes;

            List<Iv> ordinary, overtime;
            int pause = 0;
            if (tl.HasFixedTimes)
            {
                // partial flexibility moves the planned spans with the first entrance, by PartialFlexAmount at most
                TimeSpan shift = TimeSpan.Zero;
                if (tl.Flexibility == TimeFlexibility.Partial && worked.Count > 0)
                {
                    TimeSpan flex = TimeSpan.FromMinutes(Day.TimeTable.PartialFlexAmount);
                    shift = worked[0].S - (Day.Day + tl.Spans.First(x => !x.IsBreak).Start);
                    shift = shift > flex ? flex : shift < -flex ? -flex : shift;
                }
                var windows = tl.On(Day.Day, shift, false).Select(x => new Iv(x.Item1, x.Item2)).ToList();
                var breaks = tl.On(Day.Day, shift, true).Select(x => new Iv(x.Item1, x.Item2)).ToList();

                // time worked in a rigid break does not count
                foreach (var span in tl.Spans.Where(x => x.IsBreak))
                {
                    var b = new Iv(Day.Day + span.Start + shift, Day.Day + span.End + shift);
                    int in_break = Sum(Intersect(worked, new List<Iv> { b }));
                    pause += in_break;
                    if (in_break > 0 && span.Segment.Pause_PunchRequired)
                        Day.Observations.Alerts.Add("[" + b.S.ToString("HH:mm") + "] pausa non timbrata");
                }
                var counted = Subtract(worked, breaks);
                ordinary = Intersect(counted, windows);
                overtime = Subtract(counted, windows);

                if (worked.Count > 0)
                {
                    DateTime start = windows.Min(x => x.S), end = windows.Max(x => x.E);
                    if (worked[0].S > start && worked[0].S < end)
                        Day.Observations.Alerts.Add("[" + worked[0].S.ToString("HH:mm") + "] entrata in ritardo di " + (int)(worked[0].S - start).TotalMinutes + " min");
                    DateTime last = worked.Max(x => x.E);
                    if (last < end && last > start)
                        Day.Observations.Alerts.Add("[" + last.ToString("HH:mm") + "] uscita anticipata di " + (int)(end - last).TotalMinutes + " min");
                }
            }
            else
            {
                ordinary = null;
                overtime = null;
            }

            // breaks without set times (flexible, automatic) are taken off unless a gap between
            // presences at least as long was taken
            int need = 0;
            AutoBreakRemoveFrom from = AutoBreakRemoveFrom.auto;
            int present = Sum(worked) - pause;
            foreach (var seg in Day.TimeTable.Segments)
            {
                var sd = seg.Days[(int)Day.Day.DayOfWeek];
                if (sd.PauseMinutes <= 0)
                    continue;
                bool flexible_break = seg.Type == SegmentType.TimeWithPauseSegment && !seg.Pause_MustHaveStartTime;
                bool auto_break = seg.Type == SegmentType.PauseSegment && present >= (int)sd.BreakChunk.MinimumService.TotalMinutes;
                if (!flexible_break && !auto_break)
                    continue;
                need += sd.PauseMinutes;
                from = seg.Pause_AutoBreakRemoveFrom;
            }
            int deduct = worked.Count > 0 ? Math.Max(0, need - LongestGap(worked)) : 0;

            if (ordinary == null)
            {
                // flexible hours: the first planned minutes (and the break to take) are ordinary
                Split(worked, tl.ServiceMinutes + deduct, out ordinary, out overtime);
            }

            int ordN = NightMinutes(ordinary, Day.Day), ordD = Sum(ordinary) - ordN;
            int otN = NightMinutes(overtime, Day.Day), otD = Sum(overtime) - otN;

            int take = Math.Min(deduct, ordD + ordN);
            bool night_first = from == AutoBreakRemoveFrom.night || (from == AutoBreakRemoveFrom.auto && ordN > ordD);
            Take(ref ordD, ref ordN, take, night_first);
            pause += deduct;

            // ordinary beyond the plan is overtime
            int excess = ordD + ordN - Day.CalandarTime;
            if (excess > 0)
            {
                int d = Math.Min(excess, ordD);
                ordD -= d;
                otD += d;
                ordN -= excess - d;
                otN += excess - d;
            }

            int ot = otD + otN;
            int rounded = s.ApplyRoundOvertime(ot);
            if (rounded > ot)
            {
                if (otD > 0 || otN == 0)
                    otD += rounded - ot;
                else
                    otN += rounded - ot;
            }
            else
            {
                Take(ref otD, ref otN, ot - rounded, false);
            }

            int cap = Day.TimeTable.MaxOvertime_day;
            if (cap >= 0 && otD + otN > cap)
            {
                int cut = otD + otN - cap;
                Take(ref otD, ref otN, cut, false);
                Day.DiscardedOverTime += cut;
                Day.Observations.Alerts.Add("straordinario oltre il massimo giornaliero: " + cut + " min non conteggiati");
            }

            Day.Ordinary_Day = ordD;
            Day.Ordinary_Night = ordN;
            Day.OverTime_Day = otD;
            Day.Overtime_Night = otN;
            Day.Pause = pause;

            Absences(Day, ordD + ordN);
            Day.AbsenceNG = Math.Max(0, Day.CalandarTime - Day.Ordinary - Day.AbsenceG);
            if (Day.AbsenceNG > 0 && worked.Count == 0 && Day.AbsenceG == 0)
                Day.Observations.Alerts.Add("assenza non giustificata");
        }

        /// <summary>
        /// The excused absences of the day: a whole-day one covers the planned time, an hourly one
        /// its minutes, neither more than the planned time not worked; without a plan only hourly
        /// ones count. An absence of no minutes is a notice only.
        /// </summary>
        private static void Absences(TS_CalcPeriodDay Day, int Ordinary)
        {
            bool planned = Day.TimeLine != null && Day.TimeLine.Valid;
            int left = Math.Max(0, Day.CalandarTime - Ordinary);
            foreach (var a in Day.Absences)
            {
                int amount = a.type == DayTypeExSched.AUTOmatico ? Day.CalandarTime : a.LengthAsMinutes;
                if (planned)
                    amount = Math.Min(amount, left);
                left -= amount;
                Day.Observations.Observations.Add(a.type == DayTypeExSched.Ore ? a.exWhy + " (" + a.LengthAsMinutes + " min)" : a.exWhy);
                if (amount <= 0)
                    continue;
                Day.AbsenceG += amount;
                Day.CalculatedAbsences.Add(new CalcAbsence { Code = a.exCode, Name = a.exWhy, Day = a.Giorno.Date, Amount = amount });
            }
        }

        /// <summary>Overtime beyond the timetable's weekly cap (Monday to Sunday, days of the period) is discarded, later days first.</summary>
        private static void CapWeeks(TS_CalcPeriod Period)
        {
            foreach (var week in Period.Days.Values.OrderBy(d => d.Day).GroupBy(d => d.Day.AddDays(-(((int)d.Day.DayOfWeek + 6) % 7))))
            {
                int total = 0;
                foreach (var day in week)
                {
                    int ot = day.OverTime;
                    int cap = day.TimeTable == null ? -1 : day.TimeTable.MaxOvertime_week;
                    if (cap >= 0 && total + ot > cap)
                    {
                        int cut = Math.Min(ot, total + ot - cap);
                        Take(ref day.OverTime_Day, ref day.Overtime_Night, cut, false);
                        day.DiscardedOverTime += cut;
                        day.Observations.Alerts.Add("straordinario oltre il massimo settimanale: " + cut + " min non conteggiati");
                        ot -= cut;
                    }
                    total += ot;
                }
            }
        }

        /// <summary>Takes minutes off a day and a night figure, the day one first (or the night one).</summary>
        private static void Take(ref int DayPart, ref int NightPart, int Minutes, bool NightFirst)
        {
            if (NightFirst)
            {
                Take(ref NightPart, ref DayPart, Minutes, false);
                return;
            }
            int d = Math.Min(Minutes, DayPart);
            DayPart -= d;
            NightPart = Math.Max(0, NightPart - (Minutes - d));
        }

        /// <summary>Minutes of the stretches inside the night hours (none when the night service is off).</summary>
        private int NightMinutes(List<Iv> Ivs, DateTime Day)
        {
            if (!DayNight.Enabled)
                return 0;
            var nights = new List<Iv>();
            for (int k = -1; k <= 1; k++)
            {
                DateTime start = Day.Date.AddDays(k) + DayNight.NightStart;
                nights.Add(new Iv(start, start.AddMinutes(DayNight.NightLen)));
            }
            return Sum(Intersect(Ivs, nights));
        }

        private static int Sum(List<Iv> Ivs)
        {
            return Ivs.Sum(x => x.Minutes);
        }

        private static List<Iv> Intersect(List<Iv> A, List<Iv> B)
        {
            var ret = new List<Iv>();
            foreach (var a in A)
                foreach (var b in B)
                {
                    var x = new Iv(a.S > b.S ? a.S : b.S, a.E < b.E ? a.E : b.E);
                    if (x.Minutes > 0)
                        ret.Add(x);
                }
            return ret.OrderBy(x => x.S).ToList();
        }

        private static List<Iv> Subtract(List<Iv> A, List<Iv> B)
        {
            var ret = new List<Iv>();
            foreach (var a in A)
            {
                var pieces = new List<Iv> { a };
                foreach (var b in B)
                {
                    var next = new List<Iv>();
                    foreach (var p in pieces)
                    {
                        if (b.E <= p.S || b.S >= p.E)
                        {
                            next.Add(p);
                            continue;
                        }
                        if (b.S > p.S)
                            next.Add(new Iv(p.S, b.S));
                        if (b.E < p.E)
                            next.Add(new Iv(b.E, p.E));
                    }
                    pieces = next;
                }
                ret.AddRange(pieces.Where(x => x.Minutes > 0));
            }
            return ret.OrderBy(x => x.S).ToList();
        }

        /// <summary>The first minutes of the stretches (in time order), and the rest.</summary>
        private static void Split(List<Iv> Ivs, int Minutes, out List<Iv> First, out List<Iv> Rest)
        {
            First = new List<Iv>();
            Rest = new List<Iv>();
            int left = Minutes;
            foreach (var x in Ivs.OrderBy(i => i.S))
            {
                if (left >= x.Minutes)
                {
                    First.Add(x);
                    left -= x.Minutes;
                    continue;
                }
                if (left > 0)
                {
                    First.Add(new Iv(x.S, x.S.AddMinutes(left)));
                    Rest.Add(new Iv(x.S.AddMinutes(left), x.E));
                    left = 0;
                    continue;
                }
                Rest.Add(x);
            }
        }

        private static int LongestGap(List<Iv> Worked)
        {
            int gap = 0;
            for (int i = 1; i < Worked.Count; i++)
                gap = Math.Max(gap, new Iv(Worked[i - 1].E, Worked[i].S).Minutes);
            return gap;
        }

        #endregion

        #region Presence now, timelines, serialization

        /// <summary>
        /// True when the user is at work now: his last valid entrance or exit up to Now is an
        /// entrance no older than MaxTimeBetweenRecords; EndService is then that entrance.
        /// The plans and absences are those of the caller's tree around today.
        /// </summary>
        public bool IsUserInService(TS_User User, DateTime Now, List<TS_Record> Records, List<TS_Calendar> Calendars, List<UserSchedulesEx> Absences, ref TS_Record EndService)
        {
            TS_Record last = Records.Where(r => r.Valid && r.logAction != ts_directions.OpenDoor && r.Corrections.logTime <= Now)
                .OrderBy(r => r.Corrections.logTime).ThenBy(r => r.idLog).LastOrDefault();
            if ((object)last == null || last.Corrections.logAction != ts_directions.Entrance)
                return false;
            if ((Now - last.Corrections.logTime).TotalMinutes > Settings.MaxTimeBetweenRecords)
                return false;
            EndService = last;
            return true;
        }

        /// <summary>The timeline of each weekday of the timetable, by DayOfWeek (0 Sunday); with ValidOnly a day that does not hold gives none.</summary>
        public static TS_TimeLine[] GenerateTimeLinesFromTimeTable(TS_TimeTable TimeTable, bool ValidOnly)
        {
            var ret = new TS_TimeLine[7];
            for (int d = 0; d < 7; d++)
            {
                bool valid = TimeTable.ValidatedDays((DayOfWeek)d).Valid;
                if (valid || !ValidOnly)
                    ret[d] = new TS_TimeLine(TimeTable, (DayOfWeek)d) { Valid = valid };
            }
            return ret;
        }

        /// <summary>Writes the period as JSON (the folder is made when missing).</summary>
        public static void SerializeCalcPeriod(string FilePath, TS_CalcPeriod Period)
        {
            string dir = Path.GetDirectoryName(FilePath);
            if (!string.IsNullOrEmpty(dir))
                Directory.CreateDirectory(dir);
            File.WriteAllText(FilePath, JsonConvert.SerializeObject(Period, Formatting.Indented,
                new JsonSerializerSettings { ReferenceLoopHandling = ReferenceLoopHandling.Ignore }));
        }

        #endregion
    }
}
