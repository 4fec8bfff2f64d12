using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using System.Threading.Tasks;
using MySql.Data.MySqlClient;
using ToolKit;

namespace tscore
{
    /// <summary>Where a SmartExport stands while it writes: the user, period, day and presence in hand and the counters of the loops around.</summary>
    public class SE_Context
    {
        public DateTime ExportTime;
        public DateTime DateStart;
        public DateTime DateEnd;
        /// <summary>The calculated periods of the subject's users, in the order they are written.</summary>
        public List<TS_CalcPeriod> Periods = new List<TS_CalcPeriod>();
        public TS_User User;
        public TS_CalcPeriod Period;
        public TS_CalcPeriodDay Day;
        public TS_Presence Presence;
        /// <summary>Department names by idDept.</summary>
        public Dictionary<int, string> DeptNames = new Dictionary<int, string>();
        private readonly List<KeyValuePair<LoopType, int>> Counters = new List<KeyValuePair<LoopType, int>>();

        public string DeptName(int idDept)
        {
            string s;
            return DeptNames.TryGetValue(idDept, out s) ? s : "";
        }

        /// <summary>The turn (from 1) of the innermost loop of the kind around; 0 outside such a loop.</summary>
        public int Counter(LoopType Type)
        {
            for (int i = Counters.Count - 1; i >= 0; i--)
            {
                if (Counters[i].Key == Type)
                    return Counters[i].Value;
            }
            return 0;
        }

        /// <summary>The turn of the innermost loop around (0 outside loops).</summary>
        public int InnermostCounter
        {
            get { return Counters.Count == 0 ? 0 : Counters[Counters.Count - 1].Value; }
        }

        internal void Push(LoopType Type, int Turn)
        {
            Counters.Add(new KeyValuePair<LoopType, int>(Type, Turn));
        }

        internal void Pop()
        {
            Counters.RemoveAt(Counters.Count - 1);
        }
    }

    /// <summary>
    /// Runs a SmartExport: calculates the period of each user of the subject (the calculation
    /// engine over the users' clockings, plans, rules and absences), writes the schema over them
    /// and puts the text in the file of the file settings, then logs the run in ts_export_logs.
    /// Start runs it on a worker thread (UserProccessed and Completed are raised there), Run in the
    /// caller's thread. Outside a users loop the user and period fields are those of the first user
    /// (the only one when the subject is a user).
    /// </summary>
    public class SmartExport_Process
    {
        public enum SE_mode
        {
            /// <summary>Started from the SmartExport page.</summary>
            Normal = 0,
            /// <summary>Started by a schedule.</summary>
            Scheduled = 1
        }

        /// <summary>The line end of the files written.</summary>
        public const string NewLine = "\r\n";

        public readonly SmartExportManager SE;
        public readonly SE_mode Mode;
        /// <summary>The window that shows the run (none for a schedule).</summary>
        public readonly object Dialog;
        /// <summary>The schedule that started the run (0 from the page), for the log.</summary>
        public int ScheduleId;
        public string ScheduleName = "";

        public event EventHandler<UserProccessedEventArgs> UserProccessed;
        public event EventHandler Completed;

        public bool Success;
        /// <summary>What became of the run, as the log keeps it.</summary>
        public string Result = "";
        public string OutputFile = "";
        public int LinesWritten;
        /// <summary>The subject's name, for the log.</summary>
        private string SubjectName;

        public SmartExport_Process(SmartExportManager SE, SE_mode Mode, object Dialog)
        {
            this.SE = SE;
            this.Mode = Mode;
            this.Dialog = Dialog;
        }

        /// <summary>Runs the export on a worker thread.</summary>
        public Task Start()
        {
            return Task.Run(() => { Run(); });
        }

        /// <summary>Runs the export: true when the file was written.</summary>
        public bool Run()
        {
            DateTime start = DateTime.Now;
            SE_ExportFileSettings fs = SE.ExportFileSettings;
            OutputFile = fs.GetFullName(start);
            try
            {
                bool exists = File.Exists(OutputFile);
                if (!Directory.Exists(fs.FileFolder))
                    Result = "Cartella di destinazione inesistente";
                else if (exists && (fs.FileAction == FileActions.NoAction || fs.FileAction == FileActions.DontWrite))
                    Result = "File già esistente: non scritto";
                else
                {
                    var names = new Dictionary<int, string>();
                    List<TS_CalcPeriod> periods = Calculate(names);
                    if (SE.ThInterrupt)
                        Result = "Interrotta";
                    else
                    {
                        string text = Generate(periods, names, start);
                        if (fs.AddNewLine)
                            text += NewLine;
                        using (var w = new StreamWriter(OutputFile, exists && fs.FileAction == FileActions.Increment, fs.GetEncoding()))
                            w.Write(text);
                        LinesWritten = CountLines(text);
                        Success = true;
                        Result = "Completata";
                    }
                }
            }
            catch (Exception ex)
            {
                Result = "Errore: " + ex.Message;
            }
            Log(start);
            Completed?.Invoke(this, EventArgs.Empty);
            return Success;
        }

        private static int CountLines(string text)
        {
            if (text.Length == 0)
                return 0;
            int n = 0;
            for (int i = text.IndexOf('\n'); i >= 0; i = text.IndexOf('\n', i + 1))
                n++;
            return text.EndsWith("\n") ? n : n + 1;
        }

        private void Log(DateTime start)
        {
            mysql.Execute("INSERT INTO ts_export_logs (exl_schedule_id, exl_schedule, exl_template, exl_subject, exl_period_start, exl_period_end, exl_start_time, exl_end_time, exl_file, exl_lines, exl_result) " +
                          "VALUES (@sched, @sched_name, @tp, @subject, @p0, @p1, @start, @end, @file, @lines, @result)",
                          ScheduleId, ScheduleName ?? "", SE.SchemaName ?? "", SubjectName ?? (SE.Subject == null ? "" : SE.Subject.FullName ?? ""), SE.DateStart.Date, SE.DateEnd.Date,
                          start, DateTime.Now, OutputFile ?? "", LinesWritten, Result.Length > 255 ? Result.Substring(0, 255) : Result);
        }

        /// <summary>
        /// The calculated period of each user of the subject from DateStart to DateEnd, by name;
        /// the department names go to DeptNames. Stops early when ThInterrupt is set.
        /// </summary>
        public List<TS_CalcPeriod> Calculate(Dictionary<int, string> DeptNames)
        {
            var periods = new List<TS_CalcPeriod>();
            DateTime from = TS_CalcPeriod.GetCalcDateStart(SE.DateStart);
            DateTime to = TS_CalcPeriod.GetCalcDateEnd(SE.DateEnd);
            using (MySqlConnection cn = mysql.NewCN())
            {
                var tree = new DepartmentTree(cn);
                tree.FillTree();
                foreach (var kv in tree.GetDepartmentNames())
                    DeptNames[kv.Key] = kv.Value;
                List<TS_User> users = tree.GetUsers(SE.Subject, false).OrderBy(u => u.GetFullName).ThenBy(u => u.idUser).ToList();
                if (SE.Subject != null && SE.Subject.type == UserDeptType.Dept)
                    DeptNames.TryGetValue(SE.Subject.id, out SubjectName);
                else if (users.Count > 0)
                    SubjectName = users[0].GetFullName;
                tree.FillRules();
                tree.FillAbsences(from, to);
                tree.FillCalendars(from, to);
                Dictionary<int, List<TS_Record>> records = tree.GetRecordsDividedByUser(SE.Subject, from, to, RecordDirections.IN_and_OUT, RecordExtraInformation.Full);
                TS_CalculationEngine engine = mdlComune.APP != null ? mdlComune.APP.CreateCalculationEngine(false, null, false)
                                                                     : new TS_CalculationEngine(LoadTimeSettings(cn), null);
                int done = 0;
                foreach (TS_User user in users)
                {
                    if (SE.ThInterrupt)
                        break;
                    List<TS_Record> recs;
                    if (!records.TryGetValue(user.idUser, out recs))
                        recs = new List<TS_Record>();
                    TS_CalcPeriod period = engine.GetReportData(tree, recs, user, SE.DateStart, SE.DateEnd);
                    engine.Calc(period);
                    periods.Add(period);
                    UserProccessed?.Invoke(this, new UserProccessedEventArgs(users.Count, ++done));
                }
            }
            return periods;
        }

        private static TS_TimeSettings LoadTimeSettings(MySqlConnection cn)
        {
            var ts = new TS_TimeSettings();
            ts.Load(cn);
            return ts;
        }

        #region writing

        /// <summary>The text of the schema over the calculated periods.</summary>
        public string Generate(List<TS_CalcPeriod> Periods, Dictionary<int, string> DeptNames, DateTime ExportTime)
        {
            var ctx = new SE_Context
            {
                ExportTime = ExportTime,
                DateStart = SE.DateStart,
                DateEnd = SE.DateEnd,
                Periods = Periods,
                DeptNames = DeptNames ?? new Dictionary<int, string>()
            };
            if (Periods.Count > 0)
            {
                ctx.Period = Periods[0];
                ctx.User = Periods[0].User;
            }
            return Join(SE.ObjectExport_List, ctx, "");
        }

        /// <summary>The items written one after the other with the separator between them; items whose condition fails are left out.</summary>
        private string Join(List<ISERepeatable> Items, SE_Context ctx, string Separator)
        {
            var parts = new List<string>();
            foreach (var item in Items)
            {
                string s = Render(item, ctx);
                if (s != null)
                    parts.Add(s);
            }
            return string.Join(Separator, parts);
        }

        /// <summary>An item's text (null when its condition fails).</summary>
        private string Render(ISERepeatable Item, SE_Context ctx)
        {
            if (Item is SE_Object)
            {
                var o = (SE_Object)Item;
                object v = ApplySums(o, o.GetValue(ctx), ctx);
                return Test(o, v, ctx) ? o.Write(v) : null;
            }
            if (Item is SE_Conditional_Flow)
            {
                var f = (SE_Conditional_Flow)Item;
                return Join(Test(f, null, ctx) ? f.Items : f.ItemsFalse, ctx, "");
            }
            if (Item is SE_Loop)
                return RenderLoop((SE_Loop)Item, ctx);
            if (Item is SE_Group)
            {
                var g = (SE_Group)Item;
                SE_Rule sep = SE_Rule.Find(g.Rules, SE_Rule.RuleKind.Separator);
                object v = ApplySums(g, Join(g.GroupedObjects, ctx, sep == null ? "" : sep.Text(0)), ctx);
                if (!Test(g, v, ctx))
                    return null;
                string s = Convert.ToString(v, CultureInfo.InvariantCulture) ?? "";
                return SE_Rule.Find(g.Rules, SE_Rule.RuleKind.NewLine) != null && s.Length > 0 && !s.EndsWith(NewLine) ? s + NewLine : s;
            }
            return null;
        }

        /// <summary>The turns of a loop: users, days of the period, presences of the day (or of the period).</summary>
        private string RenderLoop(SE_Loop Loop, SE_Context ctx)
        {
            var saved = new { ctx.User, ctx.Period, ctx.Day, ctx.Presence };
            var turns = new List<Action>();
            switch (Loop.DataType)
            {
                case LoopType.Users:
                    foreach (var p in ctx.Periods)
                        turns.Add(() => { ctx.Period = p; ctx.User = p.User; ctx.Day = null; ctx.Presence = null; });
                    break;
                case LoopType.Days:
                    if (ctx.Period != null)
                    {
                        foreach (var d in ctx.Period.Days.Values.OrderBy(x => x.Day))
                            turns.Add(() => { ctx.Day = d; ctx.Presence = null; });
                    }
                    break;
                case LoopType.Records:
                    IEnumerable<TS_CalcPeriodDay> days = ctx.Day != null ? new[] { ctx.Day }
                                                       : ctx.Period != null ? ctx.Period.Days.Values.OrderBy(x => x.Day) : Enumerable.Empty<TS_CalcPeriodDay>();
                    foreach (var d in days)
                    {
                        foreach (var p in d.Presenses.OrderBy(x => x.Entrance))
                            turns.Add(() => { ctx.Day = d; ctx.Presence = p; });
                    }
                    break;
                default:
                    turns.Add(() => { });
                    break;
            }

            SE_Rule sep = SE_Rule.Find(Loop.Rules, SE_Rule.RuleKind.Separator);
            bool newLine = SE_Rule.Find(Loop.Rules, SE_Rule.RuleKind.NewLine) != null;
            var parts = new List<string>();
            int turn = 0;
            foreach (var set in turns)
            {
                if (SE.ThInterrupt)
                    break;
                set();
                turn++;
                ctx.Push(Loop.DataType, turn);
                try
                {
                    if (!Test(Loop, turn, ctx))
                        continue;
                    string s = Join(Loop.Items, ctx, "");
                    if (s.Length > 0)
                        parts.Add(newLine && !s.EndsWith(NewLine) ? s + NewLine : s);
                }
                finally
                {
                    ctx.Pop();
                }
            }
            ctx.User = saved.User;
            ctx.Period = saved.Period;
            ctx.Day = saved.Day;
            ctx.Presence = saved.Presence;
            return string.Join(sep == null ? "" : sep.Text(0), parts);
        }

        /// <summary>The value through the item's arithmetic, step by step.</summary>
        private static object ApplySums(ISERepeatable Item, object Value, SE_Context ctx)
        {
            if (Item.AttachSums == null)
                return Value;
            foreach (Operation op in Item.AttachSums.Operations)
                Value = op.Calculate(Value, Operand(op.Obj2_Original, Item, Value, ctx), Operand(op.Obj3_Original, Item, Value, ctx));
            return Value;
        }

        /// <summary>The item's condition (true when it has none), its steps joined from left to right by "&amp;" and "|".</summary>
        public static bool Test(ISERepeatable Item, object Value, SE_Context ctx)
        {
            if (Item.AttachConditonal == null || Item.AttachConditonal.Operations.Count == 0)
                return true;
            List<Operation> ops = Item.AttachConditonal.Operations;
            bool result = true;
            for (int i = 0; i < ops.Count; i++)
            {
                Operation op = ops[i];
                object r = op.Calculate(Operand(op.Obj_Original, Item, Value, ctx), Operand(op.Obj2_Original, Item, Value, ctx), Operand(op.Obj3_Original, Item, Value, ctx));
                bool b = r is bool && (bool)r;
                if (i == 0)
                    result = b;
                else if (ops[i - 1].NextOperation == "|")
                    result = result || b;
                else
                    result = result && b;
            }
            return result;
        }

        /// <summary>
        /// An operand's value: the item's own value when it is the item (or a field object of the
        /// item's field), a field's value where the export stands, the counter of a loop, or text.
        /// </summary>
        private static object Operand(object o, ISERepeatable Owner, object OwnValue, SE_Context ctx)
        {
            if (o == null || o is string)
                return o;
            if (ReferenceEquals(o, Owner))
                return OwnValue;
            if (o is SE_Object)
            {
                var so = (SE_Object)o;
                if (Owner is SE_Object && ((SE_Object)Owner).DelegateId == so.DelegateId)
                    return OwnValue;
                return so.GetValue(ctx);
            }
            if (o is SE_Loop)
                return ctx.Counter(((SE_Loop)o).DataType);
            return o is ISERepeatable ? null : o;
        }

        #endregion
    }
}
