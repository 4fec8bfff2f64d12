using System;
using System.Collections.Generic;
using System.Data;
using MySql.Data.MySqlClient;

namespace tscore
{
    [Microsoft.VisualBasic.CompilerServices.StandardModule]
    public static partial class mdlData
    {
        /// <summary>
        /// What a cell of the yearly plan carries for its pop-up: the absence days and the plan
        /// (calendar) that fall on it, and the subject selected in the tree.
        /// </summary>
        public class SpecialArgs
        {
            public int idSchedule;
            public int idTimeTable;
            public List<UserSchedulesExDay> DaysOff;
            public IUserDept selected_UserDept;
            public IUserDept UserDept;
            public string selected_name;
            public List<TS_Calendar> Calendars;
            /// <summary>True when a plan was laid on the cell (Calendars is set with it).</summary>
            public bool conitains_calendar { get { return Calendars != null; } }
        }

        /// <summary>
        /// The absences (ts_schedules_ex) registered on one user or department over a period.
        /// </summary>
        public class UserSchedulesEx
        {
            public IUserDept Subject;
            public DateTime PeriodStart;
            public DateTime PeriodEnd;
            public List<UserSchedulesEx_Record> Records = new List<UserSchedulesEx_Record>();

            public UserSchedulesEx(IUserDept Subject, DateTime PeriodStart, DateTime PeriodEnd)
            {
                this.Subject = Subject;
                this.PeriodStart = PeriodStart.Date;
                this.PeriodEnd = PeriodEnd;
            }

            public bool HasRecords { get { return Records.Count > 0; } }

            /// <summary>
            /// One entry per absent day that lies in the period: a record of 3 days from the 10th
            /// gives the 10th, 11th and 12th.
            /// </summary>
            public List<UserSchedulesExDay> GenerateDaysForReport()
            {
                var days = new List<UserSchedulesExDay>();
                foreach (var r in Records)
                {
                    for (int d = 0; d < Math.Max(r.exLen_days, 1); d++)
                    {
                        DateTime day = r.dayStart.Date.AddDays(d);
                        if (day < PeriodStart || day > PeriodEnd)
                            continue;
                        days.Add(new UserSchedulesExDay
                        {
                            Subject = r.subject,
                            exWhy = r.exWhy,
                            exCode = r.exCode,
                            type = r.exLen_time < 0 ? DayTypeExSched.AUTOmatico : DayTypeExSched.Ore,
                            LengthAsMinutes = Math.Max(r.exLen_time, 0),
                            Giorno = day
                        });
                    }
                }
                return days;
            }
        }

        /// <summary>
        /// One row of ts_schedules_ex: an absence of exLen_days days from dayStart, of exLen_time
        /// minutes a day (-1 the whole day, 0 a notice only).
        /// </summary>
        public class UserSchedulesEx_Record
        {
            public int idEx;
            public IUserDept subject;
            public string exWhy = "";
            public string exCode = "";
            public int exLen_time = -1;
            public int exLen_days = 1;
            public DateTime dayStart = DateTime.Today;

            public UserSchedulesEx_Record() { }

            public UserSchedulesEx_Record(DataRow dr, IUserDept subject)
            {
                idEx = Convert.ToInt32(dr["idEx"]);
                this.subject = subject;
                exWhy = dr["exWhy"].ToString();
                exCode = dr["exCode"].ToString();
                exLen_time = Convert.ToInt32(dr["exLen_time"]);
                exLen_days = Convert.ToInt32(dr["exLen_days"]);
                dayStart = Convert.ToDateTime(dr["dayStart"]);
            }

            /// <summary>Inserts a new record (idEx 0, which then gets its key) or updates it.</summary>
            public bool Save()
            {
                using (var cn = ToolKit.mysql.NewCN(false))
                    return Save(cn);
            }

            public bool Save(MySqlConnection cn)
            {
                if (subject == null)
                    return false;
                if (idEx == 0)
                {
                    idEx = ToolKit.mysql.Execute_ReturnInsert(cn, "INSERT INTO ts_schedules_ex (idDeptUser, typeDeptUser, exWhy, exCode, dayStart, exLen_days, exLen_time) VALUES (@id, @type, @why, @code, @start, @days, @time)",
                        subject.id, subject.type, exWhy, exCode, dayStart.Date, exLen_days, exLen_time);
                    if (idEx > 0)
                        return true;
                    idEx = 0;
                    return false;
                }
                return ToolKit.mysql.Execute(cn, "UPDATE ts_schedules_ex SET idDeptUser = @id, typeDeptUser = @type, exWhy = @why, exCode = @code, dayStart = @start, exLen_days = @days, exLen_time = @time WHERE idEx = @idEx",
                    subject.id, subject.type, exWhy, exCode, dayStart.Date, exLen_days, exLen_time, idEx);
            }

            public bool Delete()
            {
                if (idEx <= 0)
                    return false;
                return ToolKit.mysql.Execute("DELETE FROM ts_schedules_ex WHERE idEx = @idEx", idEx);
            }
        }

        /// <summary>One absent day of a user or department.</summary>
        public class UserSchedulesExDay
        {
            public IUserDept Subject;
            public string exWhy;
            public string exCode;
            public DayTypeExSched type;
            public int LengthAsMinutes;
            public DateTime Giorno;
        }
    }
}
