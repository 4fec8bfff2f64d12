using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Linq;
using MySql.Data.MySqlClient;
using ToolKit;

namespace tscore
{
    /// <summary>
    /// A plan (pianificazione): the timetable IdTime applied to a user or department from
    /// StartDate to EndDate, optionally on alternate weeks, with a priority (0 normal, 1 high,
    /// 2 highest). One row of ts_schedules (idDeptUser/typeDeptUser: UserDept.id/type).
    /// </summary>
    public class TS_Calendar
    {
        /// <summary>WeekYes weeks on, then WeekNo weeks off, counted from the week (Monday) of StartDate.</summary>
        public class TS_AlternateWeeks
        {
            public bool Enabled;
            public int WeekYes = 1;
            public int WeekNo = 1;
        }

        /// <summary>Colours given to plans in turn by their timetable, when none is stored.</summary>
        private static readonly Color[] Palette =
        {
            Color.LightSkyBlue, Color.LightGreen, Color.Khaki, Color.LightSalmon, Color.Plum,
            Color.Aquamarine, Color.LightPink, Color.Wheat, Color.PaleTurquoise, Color.Thistle
        };

        public int IdSched;
        public int IdTime;
        public Color Color = Color.Empty;
        public DateTime StartDate = DateTime.Today;
        public DateTime EndDate = DateTime.Today;
        public int Priority;
        public TS_AlternateWeeks AlternateWeeks = new TS_AlternateWeeks();
        public IUserDept UserDept;
        /// <summary>0: the plan is the subject's own; 1, 2...: inherited from its department, that department's parent...</summary>
        public int InheritLevel;

        public TS_Calendar()
        {
        }

        /// <summary>The stored plan idPlan (IdSched stays 0 when there is none).</summary>
        public TS_Calendar(string idPlan, MySqlConnection cn)
        {
            DataRow dr = mysql.FillDR(cn, "SELECT * FROM ts_schedules WHERE idPlan = @id", Convert.ToInt32(idPlan));
            if (dr == null)
                return;
            Read(dr);
            int subj = Convert.ToInt32(dr["idDeptUser"]);
            if ((UserDeptType)Convert.ToInt32(dr["typeDeptUser"]) == UserDeptType.User)
            {
                UserDept = new TS_User(subj, true, cn);
            }
            else
            {
                DataRow d = mysql.FillDR(cn, "SELECT * FROM ts_depts WHERE idDept = @id", subj);
                UserDept = d != null ? new TS_Department(d) : new TS_Department(subj, "", 0);
            }
        }

        /// <summary>A row of ts_schedules of the subject UserDept.</summary>
        public TS_Calendar(DataRow dr, IUserDept UserDept, int InheritLevel = 0)
        {
            Read(dr);
            this.UserDept = UserDept;
            this.InheritLevel = InheritLevel;
        }

        private void Read(DataRow dr)
        {
            IdSched = Convert.ToInt32(dr["idPlan"]);
            IdTime = Convert.ToInt32(dr["idTime"]);
            StartDate = Convert.ToDateTime(dr["startDate"]).Date;
            EndDate = Convert.ToDateTime(dr["endDate"]).Date;
            Priority = Convert.ToInt32(dr["priority"]);
            int argb = Convert.ToInt32(dr["color"]);
            Color = argb == 0 ? DefaultColor(IdTime) : Color.FromArgb(argb);
            AlternateWeeks = new TS_AlternateWeeks
            {
                Enabled = Convert.ToBoolean(dr["altWeeks"]),
                WeekYes = Math.Max(1, Convert.ToInt32(dr["weekYes"])),
                WeekNo = Math.Max(1, Convert.ToInt32(dr["weekNo"]))
            };
        }

        private static Color DefaultColor(int idTime)
        {
            return Palette[Math.Abs(idTime) % Palette.Length];
        }

        /// <summary>True when the plan applies on the day: within its dates and, with alternate weeks, in an "on" week.</summary>
        public bool IsValid(DateTime day)
        {
            day = day.Date;
            if (day < StartDate.Date || day > EndDate.Date)
                return false;
            if (!AlternateWeeks.Enabled)
                return true;
            DateTime first_monday = StartDate.Date.AddDays(-(((int)StartDate.DayOfWeek + 6) % 7));
            int week = (int)((day - first_monday).TotalDays / 7);
            int cycle = Math.Max(1, AlternateWeeks.WeekYes) + Math.Max(1, AlternateWeeks.WeekNo);
            return week % cycle < Math.Max(1, AlternateWeeks.WeekYes);
        }

        /// <summary>The plan's timetable.</summary>
        public TS_TimeTable LoadTimeTable(MySqlConnection cn = null)
        {
            return new TS_TimeTable(IdTime, cn);
        }

        /// <summary>Stores the plan (a new one gets its IdSched); false when it has no subject or timetable or the database refuses it.</summary>
        public bool Save(MySqlConnection cn = null)
        {
            if (UserDept == null || IdTime < 1)
                return false;
            if (Color.IsEmpty)
                Color = DefaultColor(IdTime);
            var p = new object[]
            {
                IdTime, UserDept.id, (int)UserDept.type, StartDate.Date, EndDate.Date, Priority, Color.ToArgb(),
                AlternateWeeks.Enabled, AlternateWeeks.WeekYes, AlternateWeeks.WeekNo
            };
            if (IdSched > 0)
            {
                var list = p.ToList();
                list.Add(IdSched);
                return mysql.Execute(cn, "UPDATE ts_schedules SET idTime = @idTime, idDeptUser = @idDeptUser, typeDeptUser = @typeDeptUser, startDate = @startDate, endDate = @endDate, " +
                    "priority = @priority, color = @color, altWeeks = @altWeeks, weekYes = @weekYes, weekNo = @weekNo WHERE idPlan = @idPlan", list);
            }
            int id = mysql.Execute_ReturnInsert(cn, "INSERT INTO ts_schedules (idTime, idDeptUser, typeDeptUser, startDate, endDate, priority, color, altWeeks, weekYes, weekNo) " +
                "VALUES (@idTime, @idDeptUser, @typeDeptUser, @startDate, @endDate, @priority, @color, @altWeeks, @weekYes, @weekNo)", p);
            if (id > 0)
                IdSched = id;
            return id > 0;
        }

        public bool Delete(MySqlConnection cn = null)
        {
            return mysql.Execute(cn, "DELETE FROM ts_schedules WHERE idPlan = @idPlan", IdSched);
        }

        /// <summary>
        /// The plans that touch the period for the subject: its own, then those of its department
        /// and the departments above it (a user only when its rules let it use the department's
        /// plans), each with its InheritLevel.
        /// </summary>
        public static List<TS_Calendar> Load(IUserDept subject, DateTime from, DateTime to, MySqlConnection cn = null)
        {
            var list = new List<TS_Calendar>();
            AddPlans(list, subject, 0, from, to, cn);

            bool inherit = true;
            int dept = subject.type == UserDeptType.User ? subject.parent_id : subject.id;
            if (subject.type == UserDeptType.User)
            {
                var user = subject as CTS_User;
                inherit = user != null && user.Rules != null ? user.Rules.use_dept_plan : new TS_User_Rules(subject.id, ref cn).use_dept_plan;
            }
            else
            {
                dept = ParentOf(dept, cn);
            }

            var seen = new HashSet<int>();
            for (int level = 1; inherit && dept > 0 && seen.Add(dept); level++)
            {
                DataRow d = mysql.FillDR(cn, "SELECT * FROM ts_depts WHERE idDept = @id", dept);
                if (d == null)
                    break;
                var department = new TS_Department(d);
                AddPlans(list, department, level, from, to, cn);
                dept = department.IdUpDept;
            }
            return list;
        }

        private static int ParentOf(int idDept, MySqlConnection cn)
        {
            object up = mysql.Scalar(cn, "SELECT idUpDept FROM ts_depts WHERE idDept = @id", idDept);
            return up == null ? 0 : Convert.ToInt32(up);
        }

        private static void AddPlans(List<TS_Calendar> list, IUserDept subject, int level, DateTime from, DateTime to, MySqlConnection cn)
        {
            DataTable dt = mysql.FillDT(cn, "SELECT * FROM ts_schedules WHERE idDeptUser = @id AND typeDeptUser = @type AND startDate <= @to AND endDate >= @from ORDER BY startDate",
                subject.id, (int)subject.type, to.Date, from.Date);
            if (dt == null)
                return;
            foreach (DataRow dr in dt.Rows)
                list.Add(new TS_Calendar(dr, subject, level));
        }
    }

    public static class TS_CalendarExtensions
    {
        /// <summary>
        /// The plan that applies on the day: among those valid on it, the highest priority; then
        /// the nearest (own before inherited); then the latest start. Nothing when none applies.
        /// </summary>
        public static TS_Calendar GetValid(this IEnumerable<TS_Calendar> calendars, DateTime day)
        {
            if (calendars == null)
                return null;
            return calendars.Where(c => c.IsValid(day))
                .OrderByDescending(c => c.Priority)
                .ThenBy(c => c.InheritLevel)
                .ThenByDescending(c => c.StartDate)
                .ThenByDescending(c => c.IdSched)
                .FirstOrDefault();
        }
    }
}
