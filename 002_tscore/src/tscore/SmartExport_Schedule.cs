using System;
using System.Data;
using MySql.Data.MySqlClient;
using ToolKit;

namespace tscore
{
    /// <summary>
    /// A scheduled SmartExport (ts_export_schedules): a schema (SE_id) run for a subject over a
    /// period relative to the run (export_period), once or every hour, day, week or month
    /// (export_when). With export_when_specific it runs at that time (for hours its minute, for
    /// weeks on the weekday export_when_specific_dow, for months on its day, the last of a shorter
    /// month); without it ("as soon as possible") once in each hour, day, week (from Monday) or
    /// month, as soon as it begins. A schedule never run counts from when it was made; a single
    /// run happens once, at its time.
    /// </summary>
    public class SmartExport_Schedule
    {
        public enum quando_esportare
        {
            singola_esecuzione = 0,
            ogni_ora = 1,
            ogni_giorno = 2,
            ogni_settimana = 3,
            ogni_mese = 4,
            /// <summary>The single run, at the date and time it is given (the page's name for it when saving).</summary>
            abilitazione = singola_esecuzione
        }

        public enum periodo_da_esportare
        {
            giorno_in_corso = 0,
            giorno_trascorso = 1,
            settimana_in_corso = 2,
            settimana_trascorsa = 3,
            mese_in_corso = 4,
            mese_trascorso = 5
        }

        public int id;
        public string name = "";
        public bool state = true;
        /// <summary>tp_id of the schema (0: none chosen).</summary>
        public int SE_id;
        public IUserDept Subject = new TS_Department(1, "", 0);
        public periodo_da_esportare export_period = periodo_da_esportare.mese_trascorso;
        public quando_esportare export_when = quando_esportare.ogni_mese;
        public DateTime? export_when_specific;
        /// <summary>The weekday of the weekly runs (System.DayOfWeek, Sunday = 0).</summary>
        public int export_when_specific_dow = 1;
        public DateTime? last_execution;
        public DateTime created = DateTime.Now;

        /// <summary>The schedule is due now.</summary>
        public bool must_execute
        {
            get { return IsDue(DateTime.Now); }
        }

        public bool IsDue(DateTime Now)
        {
            DateTime? next = NextExecution(Now);
            return state && next.HasValue && next.Value <= Now;
        }

        /// <summary>When the schedule is next due (a time already past when it is due; null when a single run has been done).</summary>
        public DateTime? NextExecution(DateTime Now)
        {
            if (export_when == quando_esportare.singola_esecuzione)
                return last_execution.HasValue ? (DateTime?)null : (export_when_specific ?? created);
            if (!export_when_specific.HasValue)
                return last_execution.HasValue ? Add(PeriodStart(last_execution.Value), 1) : created;
            return NextSlotAfter(last_execution ?? created);
        }

        /// <summary>The start of the hour, day, week (Monday) or month holding t.</summary>
        private DateTime PeriodStart(DateTime t)
        {
            switch (export_when)
            {
                case quando_esportare.ogni_ora:
                    return t.Date.AddHours(t.Hour);
                case quando_esportare.ogni_settimana:
                    return t.Date.AddDays(-(((int)t.DayOfWeek + 6) % 7));
                case quando_esportare.ogni_mese:
                    return new DateTime(t.Year, t.Month, 1);
                default:
                    return t.Date;
            }
        }

        private DateTime Add(DateTime t, int n)
        {
            switch (export_when)
            {
                case quando_esportare.ogni_ora:
                    return t.AddHours(n);
                case quando_esportare.ogni_settimana:
                    return t.AddDays(7 * n);
                case quando_esportare.ogni_mese:
                    return t.AddMonths(n);
                default:
                    return t.AddDays(n);
            }
        }

        /// <summary>The first time after t that the specific time names.</summary>
        private DateTime NextSlotAfter(DateTime t)
        {
            DateTime s = export_when_specific.Value;
            TimeSpan time = new TimeSpan(s.Hour, s.Minute, 0);
            DateTime slot;
            switch (export_when)
            {
                case quando_esportare.ogni_ora:
                    slot = t.Date.AddHours(t.Hour).AddMinutes(s.Minute);
                    return slot > t ? slot : slot.AddHours(1);
                case quando_esportare.ogni_settimana:
                    slot = t.Date.AddDays((export_when_specific_dow - (int)t.DayOfWeek + 7) % 7) + time;
                    return slot > t ? slot : slot.AddDays(7);
                case quando_esportare.ogni_mese:
                    slot = MonthSlot(t.Year, t.Month, s.Day) + time;
                    if (slot > t)
                        return slot;
                    DateTime next = new DateTime(t.Year, t.Month, 1).AddMonths(1);
                    return MonthSlot(next.Year, next.Month, s.Day) + time;
                default:
                    slot = t.Date + time;
                    return slot > t ? slot : slot.AddDays(1);
            }
        }

        private static DateTime MonthSlot(int Year, int Month, int Day)
        {
            return new DateTime(Year, Month, Math.Min(Day, DateTime.DaysInMonth(Year, Month)));
        }

        /// <summary>The days a run at Now exports (the whole day, week from Monday, or month).</summary>
        public void GetPeriod(DateTime Now, out DateTime DateStart, out DateTime DateEnd)
        {
            DateTime today = Now.Date;
            DateTime monday = today.AddDays(-(((int)today.DayOfWeek + 6) % 7));
            DateTime first = new DateTime(today.Year, today.Month, 1);
            switch (export_period)
            {
                case periodo_da_esportare.giorno_trascorso:
                    DateStart = DateEnd = today.AddDays(-1);
                    break;
                case periodo_da_esportare.settimana_in_corso:
                    DateStart = monday;
                    DateEnd = monday.AddDays(6);
                    break;
                case periodo_da_esportare.settimana_trascorsa:
                    DateStart = monday.AddDays(-7);
                    DateEnd = monday.AddDays(-1);
                    break;
                case periodo_da_esportare.mese_in_corso:
                    DateStart = first;
                    DateEnd = first.AddMonths(1).AddDays(-1);
                    break;
                case periodo_da_esportare.mese_trascorso:
                    DateStart = first.AddMonths(-1);
                    DateEnd = first.AddDays(-1);
                    break;
                default:
                    DateStart = DateEnd = today;
                    break;
            }
        }

        #region database

        public bool Load(int id)
        {
            using (var cn = mysql.NewCN())
                return Load(cn, id);
        }

        public bool Load(MySqlConnection cn, int id)
        {
            DataRow dr = mysql.FillDR(cn, "SELECT * FROM ts_export_schedules WHERE exs_id = @id", id);
            if (dr == null)
                return false;
            Load(dr);
            return true;
        }

        /// <summary>Takes the values of a ts_export_schedules row.</summary>
        public void Load(DataRow dr)
        {
            id = Convert.ToInt32(dr["exs_id"]);
            name = Convert.ToString(dr["exs_name"]);
            state = Convert.ToInt32(dr["exs_state"]) != 0;
            SE_id = Convert.ToInt32(dr["exs_tp_id"]);
            int subject = Convert.ToInt32(dr["exs_subject_id"]);
            if ((UserDeptType)Convert.ToInt32(dr["exs_subject_type"]) == UserDeptType.User)
                Subject = new TS_User { idUser_db = subject };
            else
                Subject = new TS_Department(subject, "", 0);
            export_period = (periodo_da_esportare)Convert.ToInt32(dr["exs_period"]);
            export_when = (quando_esportare)Convert.ToInt32(dr["exs_when"]);
            export_when_specific = dr["exs_when_specific"] is DBNull ? (DateTime?)null : Convert.ToDateTime(dr["exs_when_specific"]);
            export_when_specific_dow = Convert.ToInt32(dr["exs_when_specific_dow"]);
            last_execution = dr["exs_last_execution"] is DBNull ? (DateTime?)null : Convert.ToDateTime(dr["exs_last_execution"]);
            created = dr["exs_created"] is DBNull ? DateTime.Now : Convert.ToDateTime(dr["exs_created"]);
        }

        public bool save()
        {
            using (var cn = mysql.NewCN())
                return save(cn);
        }

        /// <summary>Writes the schedule (a new row when id is 0, whose id it takes).</summary>
        public bool save(MySqlConnection cn)
        {
            int subject = Subject == null ? 0 : Subject.id;
            int type = Subject == null ? 0 : (int)Subject.type;
            if (id > 0)
                return mysql.Execute(cn, "UPDATE ts_export_schedules SET exs_name = @name, exs_state = @state, exs_tp_id = @tp, exs_subject_id = @subject, exs_subject_type = @type, " +
                                         "exs_period = @period, exs_when = @when, exs_when_specific = @specific, exs_when_specific_dow = @dow WHERE exs_id = @id",
                                     name, state ? 1 : 0, SE_id, subject, type, (int)export_period, (int)export_when, export_when_specific, export_when_specific_dow, id);
            int newId = mysql.Execute_ReturnInsert(cn, "INSERT INTO ts_export_schedules (exs_name, exs_state, exs_tp_id, exs_subject_id, exs_subject_type, exs_period, exs_when, exs_when_specific, exs_when_specific_dow, exs_created) " +
                                                       "VALUES (@name, @state, @tp, @subject, @type, @period, @when, @specific, @dow, @created)",
                                                   name, state ? 1 : 0, SE_id, subject, type, (int)export_period, (int)export_when, export_when_specific, export_when_specific_dow, created);
            if (newId <= 0)
                return false;
            id = newId;
            return true;
        }

        public bool Delete(MySqlConnection cn)
        {
            return id > 0 && mysql.Execute(cn, "DELETE FROM ts_export_schedules WHERE exs_id = @id", id);
        }

        /// <summary>
        /// Runs the schedule now: its schema for its subject over its period, logged in
        /// ts_export_logs; the run time goes to exs_last_execution whatever the outcome.
        /// </summary>
        public bool Start(MySqlConnection cn)
        {
            DateTime now = DateTime.Now;
            bool ok = false;
            SmartExportManager se = SmartExportManager.LoadTemplate(SE_id, cn);
            if (se == null)
                mysql.Execute(cn, "INSERT INTO ts_export_logs (exl_schedule_id, exl_schedule, exl_start_time, exl_end_time, exl_result) VALUES (@id, @name, @start, @end, @result)",
                              id, name, now, DateTime.Now, "Schema non trovato");
            else
            {
                DateTime d0, d1;
                GetPeriod(now, out d0, out d1);
                se.Subject = Subject;
                se.DateStart = d0;
                se.DateEnd = d1;
                ok = new SmartExport_Process(se, SmartExport_Process.SE_mode.Scheduled, null) { ScheduleId = id, ScheduleName = name }.Run();
            }
            last_execution = now;
            mysql.Execute(cn, "UPDATE ts_export_schedules SET exs_last_execution = @last WHERE exs_id = @id", now, id);
            return ok;
        }

        #endregion
    }
}
