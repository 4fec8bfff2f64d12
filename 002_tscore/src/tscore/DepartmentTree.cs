using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using MySql.Data.MySqlClient;
using static tscore.mdlData;

namespace tscore
{
    /// <summary>
    /// The departments of ts_depts as a tree (department 1 at the top) with the users of
    /// ts_users hung on their departments, plus the absences loaded for a period.
    /// </summary>
    public class DepartmentTree : DataTree<TS_Department>
    {
        private MySqlConnection cn;
        private int _HighestVisibileDepartment;
        private readonly Dictionary<Tuple<UserDeptType, int>, List<UserSchedulesEx_Record>> Absences = new Dictionary<Tuple<UserDeptType, int>, List<UserSchedulesEx_Record>>();
        private Dictionary<Tuple<UserDeptType, int>, TS_Rule> Rules;
        private readonly Dictionary<Tuple<UserDeptType, int>, List<TS_Calendar>> Calendars = new Dictionary<Tuple<UserDeptType, int>, List<TS_Calendar>>();
        private DateTime CalendarsStart, CalendarsEnd;

        /// <param name="Fill">true fills the whole tree at once</param>
        public DepartmentTree(bool Fill)
        {
            if (Fill)
                FillTree();
        }

        /// <summary>A tree that runs its queries on the given connection.</summary>
        public DepartmentTree(MySqlConnection cn)
        {
            this.cn = cn;
        }

        private T OnConnection<T>(Func<MySqlConnection, T> work)
        {
            if (cn != null)
                return work(cn);
            using (var own = ToolKit.mysql.NewCN(false))
                return work(own);
        }

        /// <summary>
        /// Loads every department and every user (without picture). A user whose department no
        /// longer exists is hung on department 1, and a department whose parent is missing becomes
        /// a top node.
        /// </summary>
        public override void FillTree()
        {
            TopNodes.Clear();
            Absences.Clear();
            Calendars.Clear();
            Rules = null;
            OnConnection(c =>
            {
                var depts = new Dictionary<int, TS_Department>();
                foreach (DataRow dr in ToolKit.mysql.FillDT(c, "SELECT idDept, deptName, idUpDept FROM ts_depts ORDER BY deptName, idDept").Rows)
                {
                    var d = new TS_Department(dr);
                    depts[d.IdDept] = d;
                }
                foreach (var d in depts.Values)
                {
                    TS_Department parent;
                    if (d.IdUpDept != d.IdDept && depts.TryGetValue(d.IdUpDept, out parent))
                    {
                        d.Parent = parent;
                        parent.SubNodes.Add(d);
                    }
                    else
                        TopNodes.Add(d);
                }
                foreach (var d in depts.Values)
                    ((List<TS_Department>)d.SubNodes).Sort((a, b) => string.Compare(a.DeptName, b.DeptName, StringComparison.CurrentCultureIgnoreCase));
                // Department 1 (the company) leads, whatever its name.
                TopNodes.Sort((a, b) => a.IdDept == 1 ? -1 : b.IdDept == 1 ? 1 : string.Compare(a.DeptName, b.DeptName, StringComparison.CurrentCultureIgnoreCase));

                var q = "SELECT u.id, u.idUser, u.Username, u.Card, u.Pwd, u.isAdmin, u.tzGroup, u.idDept, u.bDay, u.dAssunzione, u.Name_Last, u.Name_First, u.Sex, u.cf, u.code, u.company_code, u.tax_code, u.bank_code, u.specialty, u.Nation, u.Tel1, u.Tel2, u.Email, u.enabled, NULL AS Pict, " +
                        "r.rls_id, r.rls_use_dept_plan, r.rls_use_dept_abs FROM ts_users u LEFT OUTER JOIN ts_users_rules r ON r.rls_user_index = u.id ORDER BY u.Name_Last, u.Name_First, u.idUser";
                foreach (DataRow dr in ToolKit.mysql.FillDT(c, q).Rows)
                {
                    var u = new TS_User(dr);
                    TS_Department d;
                    if (depts.TryGetValue(u.idDept, out d) || depts.TryGetValue(1, out d))
                        d.Users.Add(u);
                }
                return true;
            });
            HighestVisibileDepartment = _HighestVisibileDepartment;
        }

        /// <summary>
        /// The tree around a selection. DOWN from a department: that department with everything
        /// below it and their users (the departments above stay reachable as Parent, for what
        /// they pass on, but are not listed). UP: the chain of departments from the top down to
        /// the department of the selection, with only the selected user, or only the selected
        /// department's own users. Both: the chain, then everything below the department. A user
        /// always comes alone with his chain. Without WithUsers the departments carry no users.
        /// </summary>
        public void FillTree(IUserDept Subject, FillDirection Direction, bool WithUsers)
        {
            FillTree();
            bool isUser = Subject.type == UserDeptType.User;
            int deptId = isUser ? Subject.parent_id : Subject.id;
            var start = Find(d => d.IdDept == deptId) ?? (isUser ? Find(d => d.IdDept == 1) : null);
            if (start == null)
            {
                TopNodes.Clear();
                return;
            }
            bool down = !isUser && Direction != FillDirection.UP;
            bool up = isUser || Direction != FillDirection.DOWN;

            var below = new HashSet<TS_Department>();
            if (down)
                start.RecurseDown(d => { below.Add(d); });
            foreach (var d in ListAllNodes)
            {
                if (!WithUsers)
                    d.Users.Clear();
                else if (isUser)
                    d.Users.RemoveAll(u => u.idUser_db != Subject.id);
                else if (d != start && !below.Contains(d))
                    d.Users.Clear();
            }
            if (!down)
                start.SubNodes.Clear();

            var top = start;
            if (up)
            {
                while (top.Parent != null)
                {
                    top.Parent.SubNodes.Clear();
                    top.Parent.SubNodes.Add(top);
                    top = top.Parent;
                }
            }
            TopNodes.Clear();
            TopNodes.Add(top);
        }

        /// <summary>
        /// The department a profile may see (with everything below it). 0 or 1 shows the whole
        /// tree; an id that is not in the tree shows nothing.
        /// </summary>
        public int HighestVisibileDepartment
        {
            get { return _HighestVisibileDepartment; }
            set
            {
                _HighestVisibileDepartment = value;
                ForEach(d => { d.IsVisibile = value <= 1 || d.RecurseUp(x => x.IdDept == value); });
            }
        }

        /// <summary>Department names by idDept.</summary>
        public Dictionary<int, string> GetDepartmentNames()
        {
            var names = new Dictionary<int, string>();
            ForEach(d => { names[d.IdDept] = d.DeptName; });
            return names;
        }

        /// <summary>Every user of the tree; disabled users only with ShowInactive.</summary>
        public List<TS_User> GetUsers(bool ShowInactive)
        {
            var users = new List<TS_User>();
            ForEach(d => { users.AddRange(d.Users.Where(u => ShowInactive || u.enabled)); });
            return users;
        }

        /// <summary>
        /// The users a selection stands for: a user alone (enabled or not), or the users of a
        /// department and of all departments below it (disabled ones only with ShowInactive).
        /// </summary>
        public List<TS_User> GetUsers(IUserDept Subject, bool ShowInactive)
        {
            if (TopNodes.Count == 0)
                FillTree();
            if (Subject == null)
                return new List<TS_User>();
            if (Subject.type == UserDeptType.User)
            {
                var found = GetUsers(true).FirstOrDefault(u => u.idUser_db == Subject.id);
                if (found != null)
                    return new List<TS_User> { found };
                return Subject is TS_User ? new List<TS_User> { (TS_User)Subject } : new List<TS_User>();
            }
            var users = new List<TS_User>();
            var dept = Find(d => d.IdDept == Subject.id);
            if (dept != null)
                dept.RecurseDown(d => { users.AddRange(d.Users.Where(u => ShowInactive || u.enabled)); });
            return users;
        }

        #region Rules

        /// <summary>Loads the rounding rules (ts_rules) of every user and department.</summary>
        public void FillRules()
        {
            Rules = new Dictionary<Tuple<UserDeptType, int>, TS_Rule>();
            var dt = OnConnection(c => ToolKit.mysql.FillDT(c, "SELECT * FROM ts_rules WHERE rls_code = @code", (int)mdlTS.TS_Rules_Codes.TS_Rounding));
            if (dt == null)
                return;
            foreach (DataRow dr in dt.Rows)
            {
                var r = new TS_Rule(dr);
                Rules[Tuple.Create(r.SubjectType, r.SubjectId)] = r;
            }
        }

        /// <summary>Loads the rules; the subject's own and inherited ones come with them.</summary>
        public void FillRules(IUserDept Subject)
        {
            FillRules();
        }

        /// <summary>
        /// The rounding rule that applies to the subject: its own, else the nearest department
        /// above it that has one; when none has, a rule that does not exist (the global settings
        /// apply).
        /// </summary>
        public TS_Rule GetRules(IUserDept Subject)
        {
            if (Rules == null)
                FillRules();
            if (TopNodes.Count == 0)
                FillTree();
            TS_Rule found;
            if (Rules.TryGetValue(Tuple.Create(Subject.type, Subject.id), out found))
                return found;
            int deptId = Subject.type == UserDeptType.User ? Subject.parent_id : Subject.id;
            var dept = Find(d => d.IdDept == deptId);
            if (dept != null)
            {
                if (Subject.type == UserDeptType.Dept)
                    dept = dept.Parent;
                if (dept != null)
                    dept.RecurseUp(d => Rules.TryGetValue(Tuple.Create(UserDeptType.Dept, d.IdDept), out found));
            }
            return found ?? new TS_Rule { Code = mdlTS.TS_Rules_Codes.TS_Rounding, SubjectId = Subject.id, SubjectType = Subject.type };
        }

        #endregion

        #region Calendars

        /// <summary>Loads, for every user of the tree, the plans (own and inherited) that touch the period.</summary>
        public void FillCalendars(DateTime StartDate, DateTime EndDate)
        {
            if (TopNodes.Count == 0)
                FillTree();
            Calendars.Clear();
            CalendarsStart = StartDate;
            CalendarsEnd = EndDate;
            foreach (var u in GetUsers(true))
                GetCalendars(u, StartDate, EndDate);
        }

        /// <summary>Loads the plans of the subject (own and inherited) that touch the period.</summary>
        public void FillCalendars(IUserDept Subject, DateTime StartDate, DateTime EndDate)
        {
            Calendars.Clear();
            CalendarsStart = StartDate;
            CalendarsEnd = EndDate;
            GetCalendars(Subject, StartDate, EndDate);
        }

        public List<TS_Calendar> GetCalendars(TS_User User, DateTime StartDate, DateTime EndDate)
        {
            return GetCalendars((IUserDept)User, StartDate, EndDate);
        }

        public List<TS_Calendar> GetCalendars(TS_Department Department, DateTime StartDate, DateTime EndDate)
        {
            return GetCalendars((IUserDept)Department, StartDate, EndDate);
        }

        /// <summary>
        /// The plans that touch the period for the subject: its own, then those of the departments
        /// above it (for a user only when he uses the department's plans).
        /// </summary>
        private List<TS_Calendar> GetCalendars(IUserDept Subject, DateTime StartDate, DateTime EndDate)
        {
            if (StartDate < CalendarsStart || EndDate > CalendarsEnd)
                return OnConnection(c => TS_Calendar.Load(Subject, StartDate, EndDate, c));
            var key = Tuple.Create(Subject.type, Subject.id);
            List<TS_Calendar> cals;
            if (!Calendars.TryGetValue(key, out cals))
                Calendars[key] = cals = OnConnection(c => TS_Calendar.Load(Subject, CalendarsStart, CalendarsEnd, c));
            return cals.Where(c => c.StartDate <= EndDate && c.EndDate >= StartDate.Date).ToList();
        }

        #endregion

        #region Absences

        /// <summary>Loads the absences (ts_schedules_ex) that touch the period, for every subject.</summary>
        public void FillAbsences(DateTime StartDate, DateTime EndDate)
        {
            if (TopNodes.Count == 0)
                FillTree();
            Absences.Clear();
            var q = "SELECT * FROM ts_schedules_ex WHERE dayStart <= @end AND DATE_ADD(dayStart, INTERVAL GREATEST(exLen_days, 1) - 1 DAY) >= @start ORDER BY dayStart, idEx";
            var dt = OnConnection(c => ToolKit.mysql.FillDT(c, q, EndDate, StartDate.Date));
            if (dt == null)
                return;
            foreach (DataRow dr in dt.Rows)
            {
                var type = (UserDeptType)Convert.ToInt32(dr["typeDeptUser"]);
                int id = Convert.ToInt32(dr["idDeptUser"]);
                var key = Tuple.Create(type, id);
                if (!Absences.ContainsKey(key))
                    Absences[key] = new List<UserSchedulesEx_Record>();
                Absences[key].Add(new UserSchedulesEx_Record(dr, FindSubject(type, id)));
            }
        }

        /// <summary>Loads the absences of the period; the subject's own and inherited ones come with it.</summary>
        public void FillAbsences(IUserDept Subject, DateTime StartDate, DateTime EndDate)
        {
            FillAbsences(StartDate, EndDate);
        }

        /// <summary>
        /// The user's own absences in the period and, unless the user opted out
        /// (Rules.use_dept_abs), those of the departments above him, nearest first.
        /// </summary>
        public List<UserSchedulesEx> GetAbsences(TS_User User, DateTime StartDate, DateTime EndDate)
        {
            var list = new List<UserSchedulesEx> { AbsencesOf(User, StartDate, EndDate) };
            if (User.Rules == null || User.Rules.use_dept_abs)
            {
                var dept = Find(d => d.IdDept == User.idDept);
                if (dept != null)
                    dept.RecurseUp(d => list.Add(AbsencesOf(d, StartDate, EndDate)));
            }
            return list;
        }

        /// <summary>The department's own absences in the period and those of the departments above it.</summary>
        public List<UserSchedulesEx> GetAbsences(TS_Department Department, DateTime StartDate, DateTime EndDate)
        {
            var list = new List<UserSchedulesEx> { AbsencesOf(Department, StartDate, EndDate) };
            var dept = Find(d => d.IdDept == Department.IdDept);
            if (dept != null && dept.Parent != null)
                dept.Parent.RecurseUp(d => list.Add(AbsencesOf(d, StartDate, EndDate)));
            return list;
        }

        private UserSchedulesEx AbsencesOf(IUserDept Subject, DateTime StartDate, DateTime EndDate)
        {
            var ex = new UserSchedulesEx(Subject, StartDate, EndDate);
            List<UserSchedulesEx_Record> recs;
            if (Absences.TryGetValue(Tuple.Create(Subject.type, Subject.id), out recs))
                ex.Records.AddRange(recs.Where(r => r.dayStart.Date <= EndDate && r.dayStart.Date.AddDays(Math.Max(r.exLen_days, 1) - 1) >= StartDate.Date));
            return ex;
        }

        private IUserDept FindSubject(UserDeptType type, int id)
        {
            if (type == UserDeptType.User)
            {
                foreach (var d in ListAllNodes)
                    foreach (var u in d.Users)
                        if (u.idUser_db == id)
                            return u;
                return new TS_User { idUser_db = id };
            }
            return (IUserDept)Find(d => d.IdDept == id) ?? new TS_Department(id, "", 0);
        }

        #endregion

        #region Records

        /// <summary>
        /// The clockings of the tree's users in the period, oldest first, by user number. Invalid
        /// ones only with RecordExtraInformation.GetInvalid; notes and positions with GetExtra/GetGeo.
        /// </summary>
        public Dictionary<int, List<TS_Record>> GetRecordsDividedByUser(DateTime StartDate, DateTime EndDate, RecordDirections Directions, RecordExtraInformation Extra)
        {
            return RecordsOf(GetUsers(true), StartDate, EndDate, Directions, Extra);
        }

        /// <summary>The clockings of the users the selection stands for.</summary>
        public Dictionary<int, List<TS_Record>> GetRecordsDividedByUser(IUserDept Subject, DateTime StartDate, DateTime EndDate, RecordDirections Directions, RecordExtraInformation Extra)
        {
            return RecordsOf(GetUsers(Subject, true), StartDate, EndDate, Directions, Extra);
        }

        private Dictionary<int, List<TS_Record>> RecordsOf(List<TS_User> Users, DateTime StartDate, DateTime EndDate, RecordDirections Directions, RecordExtraInformation Extra)
        {
            var ret = new Dictionary<int, List<TS_Record>>();
            var numbers = new HashSet<int>(Users.Select(u => u.idUser));
            var q = "SELECT r.*, e.id AS ExtraID, e.logNote AS LogNote, e.showNote AS ShowNote, g.id AS GeoID, g.latitude, g.longitude, g.accuracy " +
                    "FROM ts_records r LEFT JOIN ts_records_extra e ON e.idLog = r.idLog LEFT JOIN ts_records_geoloc g ON g.idLog = r.idLog " +
                    "WHERE r.logTime >= @start AND r.logTime <= @end AND (r.valid = 1 OR @invalid = 1) ORDER BY r.logTime, r.idLog";
            var dt = OnConnection(c => ToolKit.mysql.FillDT(c, q, StartDate, EndDate, Extra.HasFlag(RecordExtraInformation.GetInvalid) ? 1 : 0));
            if (dt == null)
                return ret;
            foreach (DataRow dr in dt.Rows)
            {
                int num = Convert.ToInt32(dr["idUser"]);
                if (!numbers.Contains(num))
                    continue;
                var rec = new TS_Record();
                rec.FillFromDR(dr, Extra);
                RecordDirections dir = rec.logAction == ts_directions.Entrance ? RecordDirections.GetEntrance
                                     : rec.logAction == ts_directions.Exit ? RecordDirections.GetExits : RecordDirections.GetOpenDoor;
                if ((Directions & dir) == 0)
                    continue;
                if (!ret.ContainsKey(num))
                    ret[num] = new List<TS_Record>();
                ret[num].Add(rec);
            }
            return ret;
        }

        #endregion
    }
}
